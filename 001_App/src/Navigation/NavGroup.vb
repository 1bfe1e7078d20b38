Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

Namespace Navigation
''' <summary>
''' A ribbon page for one group of items: one button per item (caption = the item's title, Tag =
''' the item). A click on a button, or an item's Initialize, raises the group's selection event.
''' </summary>
Public Class NavGroup
    Inherits RibbonPage

    Public ReadOnly Items As NavItem()
    Public ReadOnly Buttons As New List(Of BarButtonItem)
    Private Event Selected As EventHandler(Of PageEventArgs)

    Public Sub New(ByVal title As String, ByVal description As String, ByVal items As NavItem())
        Text = title
        Me.Items = items
        Dim buttons As New RibbonPageGroup() With {.Text = description}
        For Each item As NavItem In items
            item.Group = Me
            Dim button As New BarButtonItem() With {.Caption = item.Title, .Description = item.Description, .Tag = item}
            AddHandler button.ItemClick, AddressOf OnButtonClick
            Me.Buttons.Add(button)
            buttons.ItemLinks.Add(button)
        Next
        Groups.Add(buttons)
    End Sub

    Public Sub AddSelectedHandler(ByVal handler As EventHandler(Of PageEventArgs))
        AddHandler Selected, handler
    End Sub

    Friend Sub SelectItem(ByVal item As NavItem)
        RaiseEvent Selected(Me, New PageEventArgs(item))
    End Sub

    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        SelectItem(CType(e.Item.Tag, NavItem))
    End Sub
End Class

Public Class PageEventArgs : Inherits EventArgs
    ''' <summary>
    ''' The item chosen.
    ''' </summary>
    Public ReadOnly Item As NavItem

    Public Sub New(ByVal item As NavItem)
        Me.Item = item
    End Sub
End Class
End Namespace
