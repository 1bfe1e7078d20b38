Namespace Sessions
''' <summary>
''' The session handle carried by SessionEventArgs and ItemEventArgs; nothing reads its content.
''' </summary>
Public Class SessionHandle
End Class
End Namespace

Namespace Items
''' <summary>
''' The item carried by ItemEventArgs and ReportEventArgs; nothing reads its content.
''' </summary>
Public Class ItemRecord
End Class
End Namespace

Namespace Slots
''' <summary>
''' The slot carried by StatusEventArgs; nothing reads its content.
''' </summary>
Public Class SlotIndex
End Class
End Namespace
