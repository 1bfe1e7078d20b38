Namespace ItemEvents
Partial Public Class ItemEventArgs
    Public ReadOnly Property ChangeFrom As __n9400f1b21cb527d7fa3d3eab.SessionHandle
    Public ReadOnly Property Result As __n4ec9599fc203d176a301536c.ItemRecord
End Class
End Namespace
