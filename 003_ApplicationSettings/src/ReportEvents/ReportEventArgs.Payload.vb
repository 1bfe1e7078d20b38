Namespace ReportEvents
Partial Public Class ReportEventArgs
    Public ReadOnly Property Record As __n4ec9599fc203d176a301536c.ItemRecord
End Class
End Namespace
