' Event data carrying bytes done, total bytes and bytes per second, assigned in that order from
' the constructor's three arguments.
Namespace TransferEvents
Public Class ProgressEventArgs : Inherits EventArgs


    Public Sub New(ByVal comp As ULong, ByVal tot As ULong, ByVal speed As ULong)
        BytesDone = comp
        BytesTotal = tot
        BytesPerSecond = speed
    End Sub

    Public BytesDone As ULong

    Public BytesTotal As ULong

    Public BytesPerSecond As ULong
End Class
End Namespace
