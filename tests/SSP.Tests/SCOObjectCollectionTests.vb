Imports System.Xml.Serialization

''' <summary>
''' Builds entries in memory and checks the files written under data\Course\sco\ by reading them
''' back with XmlSerializer.
''' </summary>
Public Class SCOObjectCollectionTests

    Private ReadOnly strScoDir As String = Path.Combine(strDataDir, "Course", "sco")

    ''' <summary>
    ''' xunit makes a new instance per test, so each test starts with data\ empty.
    ''' </summary>
    Public Sub New()
        ResetData()
    End Sub

    Private Function NewCollection(ByVal ParamArray arrEntries() As String) As SCOObjectCollection
        ' Each entry is "ActivityId:Title:CurrentIndex"; the Href is the ActivityId & ".htm".
        Dim objSCOs As New SCOObjectCollection
        For Each strEntry As String In arrEntries
            ' A colon cannot appear in an id or title here, and CInt throws if the third part is
            ' not a whole number.
            Dim arrParts() As String = strEntry.Split(":"c)
            objSCOs.Fill(arrParts(0), "", arrParts(0) & ".htm", arrParts(1), "", "80", "exit", CInt(arrParts(2)))
        Next
        Return objSCOs
    End Function

    ' The entries saved in the folder, file by file: 0.xml, 1.xml, ...
    Private Function SavedEntries() As List(Of SCO)
        Dim objSerializer As New XmlSerializer(GetType(SCO))
        Dim lstSaved As New List(Of SCO)
        ' Files are opened by name, from 0.xml up to the file count less one, so any other file in
        ' the folder makes FileMode.Open throw on a missing name.
        For intFile As Integer = 0 To Directory.GetFiles(strScoDir).Length - 1
            Using objReader As New FileStream(Path.Combine(strScoDir, intFile & ".xml"), FileMode.Open)
                lstSaved.Add(CType(objSerializer.Deserialize(objReader), SCO))
            End Using
        Next
        Return lstSaved
    End Function

    <Fact>
    Public Sub LookUpByActivityIdGivesHrefOrError()
        Dim objSCOs As SCOObjectCollection = NewCollection("a:A:0", "b:B:1")

        Assert.Equal("b.htm", objSCOs.LookUpByActivityId("b", "href"))
        ' An unknown id, or a field name other than href, is expected to give the text error.
        Assert.Equal("error", objSCOs.LookUpByActivityId("z", "href"))
        Assert.Equal("error", objSCOs.LookUpByActivityId("b", "title"))
    End Sub

    <Fact>
    Public Sub UpdateChangesEveryMatchAndSavesInCurrentIndexOrder()
        ' The saved order must be B, A2, A by CurrentIndex, both a entries must get new.htm, and
        ' the -1 passed to Update must not replace the stored indexes.
        Dim objSCOs As SCOObjectCollection = NewCollection("a:A:2", "b:B:0", "a:A2:1")

        objSCOs.Update("a", "new.htm", "Course", "", "", "", "", "", -1)

        Dim lstSaved As List(Of SCO) = SavedEntries()
        Assert.Equal({"B", "A2", "A"}, lstSaved.ConvertAll(Function(objSCO) objSCO.Title))
        Assert.Equal({"b.htm", "new.htm", "new.htm"}, lstSaved.ConvertAll(Function(objSCO) objSCO.Href))
        Assert.Equal({0, 1, 2}, lstSaved.ConvertAll(Function(objSCO) objSCO.CurrentIndex))
    End Sub

    <Fact>
    Public Sub UpdateWithBlankCourseTitleShowsErrorAndWritesNothing()
        Dim objSCOs As SCOObjectCollection = NewCollection("a:A:0")

        ' Made before Update, so its timer is already running while the error box blocks the call.
        Using objAnswer As ModalAnswer = ModalAnswer.MessageBoxWith(DialogResult.OK)
            objSCOs.Update("a", "new.htm", "", "", "", "", "", "", -1)
            Assert.Equal("Error: Course title can not be blank.", objAnswer.strMessage)
        End Using
        ' Not even the course folder may be written.
        Assert.Empty(Directory.GetFileSystemEntries(strDataDir))
    End Sub

    <Fact>
    Public Sub RemoveDropsFirstMatchAndRewritesFolder()
        Dim objSCOs As SCOObjectCollection = NewCollection("a:A:0", "b:B:1", "c:C:2", "b:B2:3")
        ' Exporting first leaves 0.xml to 3.xml; three files afterwards shows the old 3.xml was
        ' removed, and B2 surviving shows only the first b goes.
        objSCOs.exportSCOData("Course")

        objSCOs.Remove("b", "Course")

        Assert.Equal({"A", "C", "B2"}, SavedEntries().ConvertAll(Function(objSCO) objSCO.Title))
        Assert.Equal(3, Directory.GetFiles(strScoDir).Length)
    End Sub

    <Fact>
    Public Sub ExportClearsFolderAndImportAddsSortedEntries()
        Directory.CreateDirectory(strScoDir)
        File.WriteAllText(Path.Combine(strScoDir, "stale.txt"), "")
        Dim objSaved As New SCOObjectCollection
        ' Filled from 10 down to 0, so reading t0 to t10 after import, with t10 after t9, shows a
        ' numeric sort by CurrentIndex rather than fill order.
        For intIndex As Integer = 10 To 0 Step -1
            objSaved.Fill("id" & intIndex, "", "", "t" & intIndex, "", "", "", intIndex)
        Next

        objSaved.exportSCOData("Course")
        ' Eleven files means the export cleared stale.txt.
        Assert.Equal(11, Directory.GetFiles(strScoDir).Length)

        Dim objSCOs As SCOObjectCollection = NewCollection("held:held:20")
        ' A project with no folder is expected to give an empty string; held, already in the
        ' collection at CurrentIndex 20, must end the list after the real import.
        Assert.Equal("", objSCOs.importSCOData("Missing"))
        objSCOs.importSCOData("Course")

        Dim lstTitles As New List(Of String)
        For Each objSCO As SCO In objSCOs.GetList()
            lstTitles.Add(objSCO.Title)
        Next
        Assert.Equal({"t0", "t1", "t2", "t3", "t4", "t5", "t6", "t7", "t8", "t9", "t10", "held"}, lstTitles)
    End Sub
End Class
