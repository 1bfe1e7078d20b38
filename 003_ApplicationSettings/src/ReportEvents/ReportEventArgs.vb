' Event data carrying a severity level, an item record kept in _record, and report text, all
' assigned by the constructor.
Namespace ReportEvents
Partial Public Class ReportEventArgs : Inherits EventArgs
    Public Severity As Integer
    Public Report As String

    Public Sub New(ByVal level As Integer, ByVal item As Items.ItemRecord, ByVal text As String)
        Severity = level
        _record = item
        Report = text
    End Sub

End Class
End Namespace
