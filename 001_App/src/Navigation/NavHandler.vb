Namespace Navigation
''' <summary>
''' Base control of a handler in an item's display, with a header bar across its top.
''' </summary>
Public Class NavHandler
    Inherits UserControl

    Protected Friend headerBar As New Label() With {.Dock = DockStyle.Top, .Height = 18, .ImageAlign = ContentAlignment.MiddleLeft}

    Public Sub New()
        Controls.Add(headerBar)
    End Sub

    Public Sub SetHeaderImage(ByVal image As Image)
        headerBar.Image = image
    End Sub
End Class

''' <summary>
''' A handler whose header shows an icon and a title, with its controls stacked below.
''' </summary>
Public Class NavEntry
    Inherits NavHandler

    Public Sub New(ByVal title As String, ByVal icon As Icon, ByVal items As Control())
        SetHeaderImage(icon.ToBitmap())
        headerBar.Controls.Add(New Label() With {.Text = title, .Location = New Point(18, 2), .AutoSize = True})
        Dim top As Integer = headerBar.Height
        For Each item As Control In items
            item.Location = New Point(18, top)
            Controls.Add(item)
            top += item.Height
        Next
        Height = top
    End Sub

    ''' <summary>
    ''' Nothing in the files says what the number does; the entry is built as without it.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal number As Integer, ByVal icon As Icon, ByVal items As Control())
        Me.New(title, icon, items)
    End Sub
End Class

''' <summary>
''' Gives the control of a widget, with the width applied when one is given.
''' </summary>
Public Module NavControlFactory
    Public Function CreateControl(ByVal widget As Control) As Control
        Return widget
    End Function

    Public Function CreateControl(ByVal widget As Control, ByVal width As Integer) As Control
        widget.Width = width
        Return widget
    End Function

    Public Function CreateControls(ByVal widgets As Control()) As Control()
        Return widgets
    End Function
End Module

''' <summary>
''' The widget sets of some entries; their contents are not in the files.
''' </summary>
Public Module ControlCatalog
    Public Function GetControlSet1() As Control()
        Return New Control() {}
    End Function
    Public Function GetControlSet2() As Control()
        Return New Control() {}
    End Function
    Public Function GetControlSet3() As Control()
        Return New Control() {}
    End Function
    Public Function GetControlSet4() As Control()
        Return New Control() {}
    End Function
    Public Function GetControlSet5() As Control()
        Return New Control() {}
    End Function
End Module

''' <summary>
''' State shared through NavigationBuilder.State; nothing reads it.
''' </summary>
Public Class SharedState
End Class
End Namespace
