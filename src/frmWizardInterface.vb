''' <summary>
''' The main window: opens a project through the Project Manager and lists its SCO entries, and
''' lists the files of a course directory.
''' </summary>
Public Class frmWizardInterface

    ' Set by frmProjectViewer to <app>\data\<course title>\.project.
    Public g_SSPProjectFilePath As String

    Private Sub btnOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenProject.Click
        ' A new Project Manager each time lists the projects afresh.
        Using frmProjects As New frmProjectViewer
            frmProjects.ShowDialog(Me)
        End Using
        If g_SSPProjectFilePath <> "" Then
            ' The path is built with "\", which System.IO.Path does not split under Mono.
            Dim arrParts() As String = Split(g_SSPProjectFilePath, "\")
            Dim objSCOs As New SCOObjectCollection
            objSCOs.importSCOData(arrParts(arrParts.Length - 2))
            lstSCOs.Items.Clear()
            For Each objSCO As SCO In objSCOs.GetList()
                lstSCOs.Items.Add(objSCO.Title)
            Next
        End If
    End Sub

    Private Sub btnCourseDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCourseDirectory.Click
        Dim strPath As String = OpenDirectoryTV(Me, "Select the course directory")
        If strPath <> "" Then
            Dim objLogger As New pathLogger
            objLogger.logPathRootPath(strPath)
            lstFiles.Items.Clear()
            For Each strFile As String In objLogger.getFilePaths()
                lstFiles.Items.Add(strFile)
            Next
        End If
    End Sub
End Class
