' Walks a directory tree and collects every file's full path into one Collection. logPathRootPath
' clears the list and starts the walk. getFilePaths then hands out that same Collection instance,
' so a later walk also empties the one a caller holds.
Option Explicit On
Imports System.IO
Class pathLogger

    Private colFileName As Collection

    Sub New()
        colFileName = New Collection
    End Sub

    Private Sub loopNodes(ByVal strPath As String)
        ' A missing directory, including the root, shows a message and ends the whole application.
        If (Not Directory.Exists(strPath)) Then
            MessageBox.Show(strPath & " does not exist. Please change the course directory path to an existing path on your hard drive and restart SSP." & vbCr & "The application will now close. No data will be lost.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        Dim objDirectory As DirectoryInfo = New DirectoryInfo(strPath & "\")

        Try
            ' Depth-first: a folder's subfolder files are listed before its own files.
            For Each dirInfo As DirectoryInfo In objDirectory.GetDirectories()
                loopNodes(strPath & "\" & dirInfo.Name)
            Next

            For Each fInfo As FileInfo In objDirectory.GetFiles
                colFileName.Add(strPath & "\" & fInfo.Name)
            Next

        Catch ex As Exception
            ' After this message, the rest of this folder is skipped, but paths already added are
            ' kept.
            MessageBox.Show("One of the paths within the course directory no longer exists. Please verify the contents of the course directory and try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Public Function getFilePaths() As Collection
        Return colFileName
    End Function

    Public Sub logPathRootPath(ByVal rootPath As String)
        colFileName.Clear()
        loopNodes(rootPath)
    End Sub
End Class
