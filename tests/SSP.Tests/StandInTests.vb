''' <summary>
''' Checks that OpenDirectoryTV returns the folder named in SSP_BROWSE_FOLDER, GetTheComputerName
''' returns the machine name, and GetTheWindowsDirectory returns WINDIR, each giving an empty string
''' when its variable is unset; setting a variable to Nothing deletes it.
''' </summary>
Public Class StandInTests

    <Fact>
    Public Sub OpenDirectoryTVGivesNamedFolderOrNothing()
        Using frmOwner As New Form
            Environment.SetEnvironmentVariable("SSP_BROWSE_FOLDER", "/tmp/course")
            Assert.Equal("/tmp/course", OpenDirectoryTV(frmOwner))

            Environment.SetEnvironmentVariable("SSP_BROWSE_FOLDER", Nothing)
            Assert.Equal("", OpenDirectoryTV(frmOwner))
        End Using
    End Sub

    <Fact>
    Public Sub GetTheComputerNameGivesHostName()
        Assert.Equal(Environment.MachineName, GetTheComputerName())
    End Sub

    <Fact>
    Public Sub GetTheWindowsDirectoryGivesWindirOrNothing()
        Dim strWindir As String = Environment.GetEnvironmentVariable("WINDIR")
        ' The Finally puts the old WINDIR back even when an assertion fails, so later tests in the
        ' process still see it.
        Try
            Environment.SetEnvironmentVariable("WINDIR", "/opt/windows")
            Assert.Equal("/opt/windows", GetTheWindowsDirectory())

            Environment.SetEnvironmentVariable("WINDIR", Nothing)
            Assert.Equal("", GetTheWindowsDirectory())
        Finally
            Environment.SetEnvironmentVariable("WINDIR", strWindir)
        End Try
    End Sub
End Class
