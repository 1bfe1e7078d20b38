' Event data carrying one message string, assigned by the constructor.
Namespace Notifications
Public Class MessageEventArgs : Inherits EventArgs

    Public Message As String

    Public Sub New(ByVal text As String)
        Message = text
    End Sub

End Class
End Namespace
