''' <summary>
''' Drives the Project Manager form with data\ holding the Demo and Other folders. It checks the
''' listed folder names and that OK or a double-click with a selection writes
''' &lt;app&gt;\data\&lt;name&gt;\.project into the main window's g_SSPProjectFilePath and disposes
''' the form. With nothing selected, the path is left alone. Delete must ask before removing a
''' folder. Its MessageBoxes are answered through ModalAnswer, whose timer must start before the
''' click that blocks.
''' </summary>
Public Class frmProjectViewerTests
    Implements IDisposable

    Private ReadOnly frmProjects As New frmProjectViewer

    Public Sub New()
        ResetData("Demo", "Other")
        ' A marker value, so a test can tell whether the form changed the path.
        MainWindow.g_SSPProjectFilePath = "kept"
        frmProjects.Show()
    End Sub

    Private ReadOnly Property MainWindow As frmWizardInterface
        Get
            Return Global.SSP.My.MyProject.Forms.frmWizardInterface
        End Get
    End Property

    Private Function ListedProjects() As String()
        ' Sorted, as the tests do not rely on the order in which the form lists folders.
        Dim arrNames() As String = Listed(frmProjects.lstProjects)
        Array.Sort(arrNames)
        Return arrNames
    End Function

    Private Sub DoubleClickList(ByVal frmShown As frmProjectViewer)
        ' OnDoubleClick is protected, so reflection raises the list's DoubleClick as a user's
        ' double-click would.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmShown.lstProjects, {EventArgs.Empty})
    End Sub

    Private Function ClickDelete(ByVal objReply As DialogResult) As String
        Using objAnswer As ModalAnswer = ModalAnswer.MessageBoxWith(objReply)
            frmProjects.btnDeleteProject.PerformClick()
            Return objAnswer.strMessage
        End Using
    End Function

    <Fact>
    Public Sub ListsProjectFolderNames()
        Assert.Equal({"Demo", "Other"}, ListedProjects())
    End Sub

    <Fact>
    Public Sub OkAndDoubleClickOpenTheSelectedProject()
        frmProjects.lstProjects.SelectedItem = "Demo"
        frmProjects.btnOk.PerformClick()
        ' The path is joined with \ even under Mono, so the expected value is built the same way
        ' rather than with Path.Combine.
        Assert.Equal(strAppDir & "\data\Demo\.project", MainWindow.g_SSPProjectFilePath)
        Assert.True(frmProjects.IsDisposed)

        Using frmAgain As New frmProjectViewer
            frmAgain.Show()
            frmAgain.lstProjects.SelectedItem = "Other"
            DoubleClickList(frmAgain)
            Assert.Equal(strAppDir & "\data\Other\.project", MainWindow.g_SSPProjectFilePath)
            Assert.True(frmAgain.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub OpenWithNothingSelectedKeepsThePath()
        ' With nothing selected, a double-click leaves the form open, while OK still closes it.
        DoubleClickList(frmProjects)
        Assert.False(frmProjects.IsDisposed)

        frmProjects.btnOk.PerformClick()
        Assert.Equal("kept", MainWindow.g_SSPProjectFilePath)
        Assert.True(frmProjects.IsDisposed)
    End Sub

    <Fact>
    Public Sub DeleteOnYesRemovesFolderAndEntry()
        frmProjects.lstProjects.SelectedItem = "Demo"

        Assert.Equal("Are you sure you want to delete Demo?", ClickDelete(DialogResult.Yes))
        Assert.False(Directory.Exists(Path.Combine(strDataDir, "Demo")))
        Assert.Equal({"Other"}, ListedProjects())
    End Sub

    <Fact>
    Public Sub DeleteOnNoOrWithNothingSelectedKeepsProjects()
        frmProjects.lstProjects.SelectedItem = "Demo"
        ClickDelete(DialogResult.No)
        Assert.True(Directory.Exists(Path.Combine(strDataDir, "Demo")))
        Assert.Equal({"Demo", "Other"}, ListedProjects())

        ' Clearing the selection makes Delete show a warning instead of the confirmation.
        frmProjects.lstProjects.SelectedIndex = -1
        Assert.Equal("Select a Project to delete.", ClickDelete(DialogResult.OK))
        Assert.Equal({"Demo", "Other"}, ListedProjects())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmProjects.Dispose()
    End Sub
End Class
