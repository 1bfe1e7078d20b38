Namespace ItemEvents
Partial Public Class ItemEventArgs
    Public ReadOnly Property ChangeFrom As Sessions.SessionHandle
    Public ReadOnly Property Result As Items.ItemRecord
End Class
End Namespace
