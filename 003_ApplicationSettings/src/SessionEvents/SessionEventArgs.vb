' Event data whose constructor stores a session handle in _session.
Namespace SessionEvents
Partial Public Class SessionEventArgs : Inherits EventArgs
    Public Sub New(ByVal handle As Sessions.SessionHandle)
        _session = handle
    End Sub
End Class
End Namespace
