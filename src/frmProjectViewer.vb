''' <summary>
''' Lets the user pick, open or delete a project, where each project is a subfolder of the data
''' folder beside the application. Loading fills the list with those folder names. Choosing one with
''' OK or a double-click stores the path of that folder's ".project" file in
''' frmWizardInterface.g_SSPProjectFilePath for the wizard to read, then closes the form. Deleting
''' removes the chosen folder from disk and its entry from the list.
''' </summary>
Public Class frmProjectViewer

    Private Sub frmProjectViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dataPath As String 
        dataPath = My.Application.Info.DirectoryPath & "\data"
        lstProjects.Items.Clear()

        ' The data folder must already exist, since GetDirectories throws if it doesn't.
        Dim files As String() = System.IO.Directory.GetDirectories(dataPath)
        Dim index As Integer
        For index = 0 To files.Length - 1
            ' Strips the data folder prefix so only the folder name shows, e.g. "...\data\Alpha"
            ' becomes "Alpha".
            lstProjects.Items.Add(Replace(files(index), dataPath & IO.Path.DirectorySeparatorChar, ""))
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' OK closes the form even with nothing selected, leaving the stored path unchanged.
        If lstProjects.SelectedItem <> "" Then
            frmWizardInterface.g_SSPProjectFilePath = My.Application.Info.DirectoryPath & "\data\" & lstProjects.SelectedItem.ToString & "\.project"
        End If
        Close()
    End Sub

    Private Sub lstProjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProjects.DoubleClick
        If lstProjects.SelectedItem <> "" Then
            frmWizardInterface.g_SSPProjectFilePath = My.Application.Info.DirectoryPath & "\data\" & lstProjects.SelectedItem.ToString & "\.project"
            Close()
        End If
    End Sub

    Private Sub btnDeleteProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProject.Click
        If lstProjects.SelectedIndex <> -1 Then
            Dim reply As DialogResult = MessageBox.Show("Are you sure you want to delete " & lstProjects.SelectedItem.ToString & "?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If reply = DialogResult.No Then
                Return
            End If

            Try
                If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\data\" & lstProjects.SelectedItem.ToString) = True Then
                    ' True removes the folder along with all its contents.
                    System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\data\" & lstProjects.SelectedItem.ToString, True)
                End If
            Catch ex As Exception
                MessageBox.Show("Project file could not be deleted" & Chr(13) & _
                                "Windows Specific Error: " & Chr(13) & ex.ToString, "Project File Not Deleted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            ' Reached only when deletion didn't throw, so the list keeps matching the folders on
            ' disk.
            lstProjects.Items.Remove(lstProjects.SelectedItem)
        Else
            MessageBox.Show("Select a Project to delete.")
        End If
    End Sub
End Class
