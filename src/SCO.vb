''' <summary>
''' One SCO entry of a course project. SCOObjectCollection keeps these and XmlSerializer writes
''' each to data\&lt;course title&gt;\sco\&lt;n&gt;.xml.
''' </summary>
Public Class SCO
    Public ActivityId As String
    Public DataFromLMS As String
    Public Href As String
    Public Title As String
    Public Parameters As String
    Public PassingScore As String
    Public TimeLimitAction As String
    Public CurrentIndex As Integer
End Class
