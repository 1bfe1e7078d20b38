Namespace ItemEvents
Partial Public Class ItemEventArgs : Inherits EventArgs
    ''' <summary>
    ''' changeFrom goes to _ChangeFrom and result goes to _result.
    ''' </summary>
    Public Sub New(ByVal changeFrom As __n9400f1b21cb527d7fa3d3eab.SessionHandle, ByVal result As __n4ec9599fc203d176a301536c.ItemRecord)
        _ChangeFrom = changeFrom
        _result = result
    End Sub

End Class
End Namespace
