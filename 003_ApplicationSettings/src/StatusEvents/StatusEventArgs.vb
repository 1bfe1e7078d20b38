' Event data for scan status: the constructor puts its first argument in Total, its second in
' Count, and the slot index in State.
Namespace StatusEvents
Public Class StatusEventArgs : Inherits EventArgs
    Public Sub New(ByVal scanned As ULong, ByVal overall As ULong, ByVal slot As Slots.SlotIndex)
        Total = scanned
        Count = overall
        State = slot
    End Sub

    Public State As Slots.SlotIndex

    Public Count As ULong

    Public Total As ULong

End Class
End Namespace
