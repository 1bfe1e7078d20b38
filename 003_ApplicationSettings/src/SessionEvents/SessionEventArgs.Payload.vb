Namespace SessionEvents
Partial Public Class SessionEventArgs
    Public ReadOnly Property Session As Sessions.SessionHandle
End Class
End Namespace
