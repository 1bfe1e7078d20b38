' The constructor stores the session handle in _ChangeFrom and the item record in _result.
Namespace ItemEvents
Partial Public Class ItemEventArgs : Inherits EventArgs
    Public Sub New(ByVal changeFrom As Sessions.SessionHandle, ByVal result As Items.ItemRecord)
        _ChangeFrom = changeFrom
        _result = result
    End Sub

End Class
End Namespace
