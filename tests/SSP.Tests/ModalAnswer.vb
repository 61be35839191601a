''' <summary>
''' Answers a modal form that a call under test shows (a MessageBox or a dialog), which would
''' otherwise block: its timer, started before the call, finds the form among the open forms.
''' </summary>
Friend Class ModalAnswer
    Implements IDisposable

    Private WithEvents tmrPoll As New Timer With {.Interval = 50, .Enabled = True}
    Private ReadOnly strTypeName As String
    Private ReadOnly answerWith As Action(Of Form)
    ' The answered MessageBox's text; Nothing while no form was answered.
    Public strMessage As String

    Public Sub New(ByVal strTypeName As String, ByVal answerWith As Action(Of Form))
        Me.strTypeName = strTypeName
        Me.answerWith = answerWith
    End Sub

    Public Shared Function MessageBoxWith(ByVal objResult As DialogResult) As ModalAnswer
        Return New ModalAnswer("MessageBoxForm", Sub(frmBox) frmBox.DialogResult = objResult)
    End Function

    Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
        For Each frmOpen As Form In Application.OpenForms
            If frmOpen.GetType().Name = strTypeName AndAlso frmOpen.Visible Then
                tmrPoll.Stop()
                Dim objTextField = frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                strMessage = If(objTextField Is Nothing, frmOpen.Text, objTextField.GetValue(frmOpen))
                answerWith(frmOpen)
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrPoll.Dispose()
    End Sub
End Class

Friend Module TestData
    ' Where the program keeps data\: the test output's folder, as xunit.runner.json turns off
    ' shadow copying.
    Public ReadOnly strAppDir As String = Global.SSP.My.MyProject.Application.Info.DirectoryPath
    Public ReadOnly strDataDir As String = Path.Combine(strAppDir, "data")

    ' Empties data\ and makes the given project folders in it.
    Public Sub ResetData(ByVal ParamArray arrProjects() As String)
        If Directory.Exists(strDataDir) Then Directory.Delete(strDataDir, True)
        Directory.CreateDirectory(strDataDir)
        For Each strProject As String In arrProjects
            Directory.CreateDirectory(Path.Combine(strDataDir, strProject))
        Next
    End Sub

    ' The items that a list shows, in its order.
    Public Function Listed(ByVal lstShown As ListBox) As String()
        Dim arrItems(lstShown.Items.Count - 1) As String
        lstShown.Items.CopyTo(arrItems, 0)
        Return arrItems
    End Function
End Module
