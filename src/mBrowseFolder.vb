''' <summary>
''' Wraps the shell folder picker and returns the chosen folder's full path, or an empty string if
''' the user cancels.
''' </summary>
Module mBrowseFolder

    'This is the struct needed for the SHBrowseForFolder function
    Private Structure BrowseInfo
        Dim hwndOwner As Integer
        Dim pIDLRoot As Integer
        Dim pszDisplayName As Integer
        Dim lpszTitle As String
        Dim ulFlags As Integer
        Dim lpfnCallback As Integer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    'These are the constants used for the SHBrowseForFolder function
    Private Const BIF_RETURNONLYFSDIRS As Short = &H1s
    Private Const BIF_DONTGOBELOWDOMAIN As Short = &H2s
    Private Const MAX_PATH As Short = 260s

    Private Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Integer
    Private Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Integer, ByVal lpBuffer As String) As Integer
    Private Declare Sub CoTaskMemFree Lib "ole32" (ByVal pv As Integer)
    Private Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer

    'This will open the file dialog to start in the My Computer selection
    Public Function OpenDirectoryTV(ByRef frmMe As Form,
                                    Optional ByRef odtvTitle As String = "") As String


        Dim lpIDList As Integer


        Dim sPath As String
        Dim udtBI As BrowseInfo


        With udtBI
            .hwndOwner = frmMe.Handle.ToInt32 ' Important so the dialog sits on top of the form calling it
            .lpszTitle = odtvTitle
            ' Only file-system folders can be picked, so the returned ID list always maps to a
            ' real path.
            .ulFlags = BIF_RETURNONLYFSDIRS
        End With

        lpIDList = SHBrowseForFolder(udtBI)

        ' SHBrowseForFolder returns 0 when the dialog is cancelled.
        If lpIDList Then
            ' Room for MAX_PATH (260) characters; the path is written null-terminated, and the
            ' next line cuts at the first null.
            sPath = Space$(MAX_PATH)
            SHGetPathFromIDList(lpIDList, sPath)
            ' The shell allocates the ID list, and the caller frees it.
            CoTaskMemFree(lpIDList)
            sPath = Left$(sPath, InStr(sPath, vbNullChar) - 1)
        Else
            sPath = ""
        End If

        OpenDirectoryTV = sPath

    End Function

End Module
