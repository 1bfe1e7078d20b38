Namespace SessionEvents
Partial Public Class SessionEventArgs : Inherits EventArgs
    ''' <summary>
    ''' The session handle is stored in _session as the event payload.
    ''' </summary>
    Public Sub New(ByVal handle As __n9400f1b21cb527d7fa3d3eab.SessionHandle)
        _session = handle
    End Sub
End Class
End Namespace
