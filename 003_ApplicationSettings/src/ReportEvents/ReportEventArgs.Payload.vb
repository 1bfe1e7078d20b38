Namespace ReportEvents
Partial Public Class ReportEventArgs
    Public ReadOnly Property Record As Items.ItemRecord
End Class
End Namespace
