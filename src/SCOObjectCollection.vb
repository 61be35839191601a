' Keeps a course's SCO records in memory and mirrors them to numbered XML files under the
' application folder, one folder per course title. Fill and Add build the list, Update edits
' matching records, and Remove deletes one. Update and Remove then rewrite the whole folder
' through exportSCOData. importSCOData appends records read back from that folder. Update and
' importSCOData both sort by CurrentIndex, so the list order and the file numbers follow that
' index.
Option Explicit On
Public Class SCOObjectCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Late-bound and replaced by a new XmlSerializer on every export and import.
    ''' </summary>
    Private serializer As Object
    ''' <summary>
    ''' Shared cursor used by Update, LookUpByActivityId, exportSCOData and importSCOData, so after
    ''' any of them it holds the last record that call touched.
    ''' </summary>
    Private objSCO As SCO
    'Add - adds an object to the collection
    Public Sub Add(ByVal ThisNewObject As SCO)
        List.Add(ThisNewObject)
    End Sub

    ''' <summary>
    ''' Always returns True; an empty string argument (or -1 for the index) leaves that field
    ''' unchanged.
    ''' </summary>
    Public Function Update(ByVal strActivityId As String, ByVal strHref As String, ByVal strCourseTitle As String, ByVal strDataFromLms As String, ByVal strTitle As String, ByVal strParameters As String, ByVal strPassingScore As String, ByVal strTimeLimitAction As String, ByVal intCurrentIndex As Integer) As Boolean
        Dim objThisEnum As IEnumerator

        ' The message does not stop the update, but exportSCOData skips writing when the title is
        ' empty, so the change then stays only in memory.
        If strCourseTitle = "" Then
            MessageBox.Show("Error: Course title can not be blank.", "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        objThisEnum = GetEnumerator()
        'Standard search algorithm with enumerator.MoveNext
        While objThisEnum.MoveNext
            objSCO = CType(objThisEnum.Current, SCO)
            ' The loop has no early exit, so every record with this ActivityId gets the same
            ' changes.
            If strActivityId = objSCO.ActivityId Then
                With objSCO
                    If strActivityId <> "" Then .ActivityId = strActivityId
                    If strDataFromLms <> "" Then .DataFromLMS = strDataFromLms
                    If strHref <> "" Then .Href = strHref
                    If strTitle <> "" Then .Title = strTitle
                    If strParameters <> "" Then .Parameters = strParameters
                    If strPassingScore <> "" Then .PassingScore = strPassingScore
                    If strTimeLimitAction <> "" Then .TimeLimitAction = strTimeLimitAction
                    ' -1 is the "no change" value for the index.
                    If intCurrentIndex <> -1 Then .CurrentIndex = intCurrentIndex
                End With
            End If
        End While
        ' Sorting before export makes file 0.xml the record with the lowest CurrentIndex.
        SortByCurrentIndex()
        exportSCOData(strCourseTitle)
        Return True
    End Function

    'Remove - removes an object from the collection
    Public Function Remove(ByVal strActivityId As String, ByVal strCourseTitle As String) As Boolean
        ' Records are matched late-bound on ActivityId, and only the first match is removed before
        ' leaving the loop.
        Dim found As Object
        For Each found In List
            If strActivityId = found.ActivityId Then
                List.Remove(found)
                Exit For
            End If
        Next
        ' Runs even when nothing matched, rewriting the course folder from the current list.
        exportSCOData(strCourseTitle)
    End Function

    Public Function LookUpByActivityId(ByVal strActivityId As String, ByVal strReturn As String) As String
        Dim objThisEnum As IEnumerator

        objThisEnum = GetEnumerator()

        'Standard search algorithm with enumerator.MoveNext
        Try
            While objThisEnum.MoveNext
                objSCO = CType(objThisEnum.Current, SCO)
                If strActivityId = objSCO.ActivityId Then
                    ' Only "href" is answered; any other key, no match, or an exception during the
                    ' search falls through to "error".
                    Select Case strReturn
                        Case Is = "href"
                            Return objSCO.Href
                    End Select
                End If
            End While
        Catch ex As Exception
        End Try

        Return "error"
    End Function

    Public Function GetList() As Object
        ' Returns the live inner list, so changes made through it alter this collection directly.
        Return List
    End Function

    Public Function Fill(ByVal strActivityId As String, ByVal strDataFromLms As String, ByVal strHref As String, ByVal strTitle As String, ByVal strParameters As String, ByVal strPassingScore As String, ByVal strTimeLimitAction As String, ByVal intCurrentIndex As Integer) As Integer
        Dim objLocal As SCO

        objLocal = New SCO
        With objLocal
            .ActivityId = strActivityId
            .DataFromLMS = strDataFromLms
            .Href = strHref
            .Title = strTitle
            .Parameters = strParameters
            .PassingScore = strPassingScore
            .TimeLimitAction = strTimeLimitAction
            .CurrentIndex = intCurrentIndex
        End With
        Add(objLocal)
        ' Returns 1 whatever the input; duplicate ActivityIds are accepted.
        Return 1
    End Function

    Public Function exportSCOData(ByVal strFileName As String) As String
        Dim objFileWriter As Object
        Dim strMainPath As String
        Dim fil As String
        ' An empty title skips all disk work and still returns "True".
        If strFileName <> "" Then
            ' For title "Intro" this is <app folder>\data\Intro\sco.
            strMainPath = My.Application.Info.DirectoryPath + "\data\" + strFileName + "\sco"
            If Not IO.Directory.Exists(strMainPath) Then
                IO.Directory.CreateDirectory(strMainPath)
            Else
                ' Old files are cleared first so a shorter list leaves no stale numbered files
                ' behind; a file that cannot be deleted is silently kept.
                For Each fil In IO.Directory.GetFiles(strMainPath)
                    Try
                        IO.File.Delete(fil)
                    Catch ex As Exception
                    End Try
                Next
            End If

            If Not (List.Count = 0) Then
                Dim inc As Integer
                ' Iterates with the objSCO field as the loop variable, so the field ends on the
                ' last record.
                For Each objSCO In Me
                    Console.WriteLine("   {0}", objSCO)
                    serializer = New System.Xml.Serialization.XmlSerializer(objSCO.GetType())
                    ' inc starts at 0, giving 0.xml, 1.xml, ... in list order.
                    If IO.File.Exists(strMainPath + "\" + inc.ToString() + ".xml") Then
                        Try
                            IO.File.Delete(strMainPath + "\" + inc.ToString() + ".xml")
                        Catch ex As Exception
                        End Try

                    End If
                    ' Opened in append mode, which is why any existing file with this name is
                    ' deleted just above.
                    objFileWriter = New IO.StreamWriter(strMainPath + "\" + inc.ToString() + ".xml", True)
                    serializer.Serialize(objFileWriter, objSCO)
                    objFileWriter.Close()
                    inc += 1
                Next

            End If
        End If

        ' The string "True", not a Boolean.
        Return CStr(True)

    End Function

    Public Function importSCOData(ByVal strFileName As String) As String
        Dim arrFiles As Array
        Dim objFileReader As Object
        Dim strMainPath As String
        Dim i As Integer

        strMainPath = My.Application.Info.DirectoryPath + "\data\" + strFileName + "\sco"
        If IO.Directory.Exists(strMainPath) Then
        Else
            ' A course with no sco folder returns "" without touching the list.
            Return ""
        End If

        serializer = New System.Xml.Serialization.XmlSerializer(GetType(SCO))
        arrFiles = IO.Directory.GetFiles(strMainPath)

        ' The list is not cleared first, so importing twice duplicates every record.
        For i = 0 To arrFiles.Length - 1
            objFileReader = New IO.FileStream(CStr(arrFiles(i)), IO.FileMode.Open)
            Try
                ' The Finally closes the stream, but a file that fails to deserialize raises an
                ' error out of this method.
                Me.objSCO = CType(serializer.Deserialize(objFileReader), SCO)
                Me.Add(objSCO)
            Finally
                objFileReader.Close()
            End Try
        Next i

        ' Restores CurrentIndex order regardless of the order GetFiles returned.
        SortByCurrentIndex()
        Return ""
    End Function

    'Custom Sort Helper Code
    Private Class SortHelper
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                   Implements IComparer.Compare
            ' CurrentIndex is read late-bound; the sort is ascending.
            If (x.CurrentIndex > y.CurrentIndex) Then
                Return 1
            ElseIf (x.CurrentIndex < y.CurrentIndex) Then
                Return -1
            End If
            Return 0
        End Function
    End Class

    ' This method is called to sort by current index
    Public Sub SortByCurrentIndex()
        ' ArrayList.Sort is not stable, so records with equal CurrentIndex may change order.
        InnerList.Sort(New SortHelper())
    End Sub

End Class
