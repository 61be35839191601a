Module mSystemUtility

    '****************************************************
    'Returns the computer's name that's running
    'the application. Requires that all computers have
    'a unique name.
    '****************************************************
    Private Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Int32) As Int32

    '****************************************************
    'Returns the name of the Windows directory
    '****************************************************
    Private Declare Function GetWindowsDirectory Lib "kernel32.dll" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    'Returns the name of the computer running the application
    Public Function GetTheComputerName() As String
        On Error GoTo ThisFuncError
        Dim strComputerName As String
        Dim lngSize As Int32

        ' 250-character buffer; lngSize passes its length and is updated by the call.
        strComputerName = Space$(250)
        lngSize = Len(strComputerName)

        Call GetComputerName(strComputerName, lngSize)

        strComputerName = Trim(strComputerName)
        ' After Trim the name still ends in the null terminator, which this drops. A 4-character
        ' name leaves 5 characters after Trim, and Mid keeps the first 4.
        strComputerName = Mid(strComputerName, 1, Len(strComputerName) - 1)
        GetTheComputerName = strComputerName
        Exit Function

ThisFuncError:
        ' Re-raises the same error with this function's name added to the source.
        Err.Raise(Err.Number, Err.Source & "/Utils.GetTheComputerName", Err.Description)
    End Function

    'Returns the name of the Windows directory
    Public Function GetTheWindowsDirectory() As String
        On Error GoTo ThisFuncError
        Dim strWinDir As String
        Dim intLength As Integer

        strWinDir = Space$(250)
        ' The return value is the number of characters copied, without the null. It is 0 on
        ' failure, which yields an empty string.
        intLength = GetWindowsDirectory(strWinDir, 250)
        strWinDir = Left$(strWinDir, intLength)
        GetTheWindowsDirectory = strWinDir
        Exit Function

ThisFuncError:
        Err.Raise(Err.Number, Err.Source & "/Utils.GetTheWindowsDirectory", Err.Description)
    End Function

End Module
