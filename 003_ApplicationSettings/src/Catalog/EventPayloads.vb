Namespace __n9400f1b21cb527d7fa3d3eab
''' <summary>
''' The session handle carried by SessionEventArgs and ItemEventArgs; nothing reads its content.
''' </summary>
Public Class SessionHandle
End Class
End Namespace

Namespace __n4ec9599fc203d176a301536c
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
