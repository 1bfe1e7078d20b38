Namespace Navigation
''' <summary>
''' The display of one item, placed in the main window's panel: its handlers stacked from the top,
''' laid out the first time it is shown.
''' </summary>
Public Class NavItem
    Inherits UserControl

    Friend ReadOnly Title As String
    Friend ReadOnly Description As String
    ''' <summary>
    ''' Kept as given; nothing in the files reads it.
    ''' </summary>
    Private ReadOnly flag As Boolean
    Private ReadOnly handlers As NavHandler()
    Private laidOut As Boolean
    Friend Group As NavGroup

    Public Sub New(ByVal title As String, ByVal description As String, ByVal handlers As NavHandler())
        Me.New(title, description, False, handlers)
    End Sub

    Public Sub New(ByVal title As String, ByVal description As String, ByVal flag As Boolean, ByVal handlers As NavHandler())
        Me.Title = title
        Me.Description = description
        Me.flag = flag
        Me.handlers = handlers
        AutoScroll = True
    End Sub

    Public Function GetHandlers() As NavHandler()
        Return handlers
    End Function

    Public Sub LayoutHandlers()
        If laidOut Then Return
        laidOut = True
        Dim top As Integer = 0
        For Each handler As NavHandler In handlers
            handler.SetBounds(0, top, ClientSize.Width, handler.Height)
            handler.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(handler)
            top += handler.Height
        Next
    End Sub

    ''' <summary>
    ''' Tells the group that this item is the selected one.
    ''' </summary>
    Public Sub Initialize()
        Group.SelectItem(Me)
    End Sub
End Class
End Namespace
