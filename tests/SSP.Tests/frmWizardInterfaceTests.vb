''' <summary>
''' Runs the main window. It checks that the program starts and stays up under Mono, and that
''' opening a project through the Project Manager lists the saved entries by CurrentIndex. It also
''' checks that choosing a course directory lists its files, keeping the old list when no folder
''' comes back.
''' </summary>
Public Class frmWizardInterfaceTests
    Implements IDisposable

    ''' <summary>
    ''' The My.Forms default instance, disposed after each test; the next access gives a fresh one.
    ''' </summary>
    Private ReadOnly frmMain As frmWizardInterface = Global.SSP.My.MyProject.Forms.frmWizardInterface

    Public Sub New()
        ResetData("Demo")
        frmMain.Show()
    End Sub

    <Fact>
    Public Sub StartOpensMainWindow()
        Using objProcess As Process = Process.Start(New ProcessStartInfo("mono", "SSP.exe") With {.WorkingDirectory = strAppDir, .UseShellExecute = False})
            ' A start that fails ends the process; a main window keeps it running.
            Assert.False(objProcess.WaitForExit(5000))
            objProcess.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub OpenProjectListsEntriesInCurrentIndexOrder()
        Dim objSaved As New SCOObjectCollection
        ' Filled in reverse, so a listing in fill order would fail.
        objSaved.Fill("b", "", "b.htm", "Second", "", "", "", 1)
        objSaved.Fill("a", "", "a.htm", "First", "", "", "", 0)
        objSaved.exportSCOData("Demo")

        ' The Project Manager opens as a modal dialog, which would block PerformClick; the timer
        ' finds it by type name, picks Demo and clicks OK.
        Using New ModalAnswer("frmProjectViewer", Sub(frmProjects As frmProjectViewer)
                                                      frmProjects.lstProjects.SelectedItem = "Demo"
                                                      frmProjects.btnOk.PerformClick()
                                                  End Sub)
            frmMain.btnOpenProject.PerformClick()
        End Using

        Assert.Equal({"First", "Second"}, Listed(frmMain.lstSCOs))
    End Sub

    <Fact>
    Public Sub CourseDirectoryListsFilesSubfoldersFirstUnlessCancelled()
        Dim strCourse As String = Path.Combine(strDataDir, "course")
        Directory.CreateDirectory(Path.Combine(strCourse, "sub"))
        File.WriteAllText(Path.Combine(strCourse, "index.htm"), "")
        File.WriteAllText(Path.Combine(strCourse, "sub", "page.htm"), "")
        ' Paths are joined with \, and the subfolder's file comes before the root's.
        Dim arrExpected() As String = {strCourse & "\sub\page.htm", strCourse & "\index.htm"}

        Environment.SetEnvironmentVariable("SSP_BROWSE_FOLDER", strCourse)
        frmMain.btnCourseDirectory.PerformClick()
        Assert.Equal(arrExpected, Listed(frmMain.lstFiles))

        Environment.SetEnvironmentVariable("SSP_BROWSE_FOLDER", Nothing)
        frmMain.btnCourseDirectory.PerformClick()
        Assert.Equal(arrExpected, Listed(frmMain.lstFiles))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmMain.Dispose()
    End Sub
End Class
