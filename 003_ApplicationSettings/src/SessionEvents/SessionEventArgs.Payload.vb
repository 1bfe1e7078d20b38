Namespace SessionEvents
Partial Public Class SessionEventArgs
    Public ReadOnly Property Session As __n9400f1b21cb527d7fa3d3eab.SessionHandle
End Class
End Namespace
