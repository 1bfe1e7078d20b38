Imports System.Reflection

''' <summary>
''' Reaches the main window's parts, clicks what the ribbon stand-in shows, and answers the next
''' modal window.
''' </summary>
Friend Module TestSupport
    Friend Function Part(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim field As FieldInfo = owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        If field IsNot Nothing Then Return CType(field.GetValue(owner), T)
        Return CType(owner.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Resets what earlier main windows left in the program's shared state.
    ''' </summary>
    Friend Function NewMainForm() As MainApp.Shell.MainForm
        o.PanelRegistry.Panels.Clear()
        o.DocumentSet.Notes.Clear()
        GetType(o.ConfigWatcher).GetField("RequestedEvent", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        Return New MainApp.Shell.MainForm()
    End Function

    Friend Sub Click(ByVal owner As Control, ByVal caption As String)
        For Each strip As ToolStrip In If(TypeOf owner Is ToolStrip, {CType(owner, ToolStrip)}, owner.Controls.OfType(Of ToolStrip)().ToArray())
            Dim item As ToolStripItem = Find(strip.Items, caption)
            If item IsNot Nothing Then
                item.PerformClick()
                Return
            End If
        Next
        Throw New InvalidOperationException("No item " & caption)
    End Sub

    Private Function Find(ByVal items As ToolStripItemCollection, ByVal caption As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Text = caption Then Return item
            Dim dropDown As ToolStripDropDownItem = TryCast(item, ToolStripDropDownItem)
            If dropDown IsNot Nothing AndAlso Find(dropDown.DropDownItems, caption) IsNot Nothing Then Return Find(dropDown.DropDownItems, caption)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Closes the next modal windows that open (but the modal runner, which closes itself) with
    ''' the given results in turn, and records their types.
    ''' </summary>
    Friend Function Answer(ByVal ParamArray results As DialogResult()) As List(Of Type)
        Dim seen As New List(Of Type)
        OnNextModals(results.Length, Sub(form)
                                         seen.Add(form.GetType())
                                         form.DialogResult = results(seen.Count - 1)
                                     End Sub)
        Return seen
    End Function

    ''' <summary>
    ''' Hands each of the next count modal windows that open (but the modal runner) to the action.
    ''' </summary>
    Friend Sub OnNextModals(ByVal count As Integer, ByVal action As Action(Of Form))
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If form.Modal AndAlso Not TypeOf form Is o.ModalRunner AndAlso answered.Add(form) Then
                                           If answered.Count = count Then timer.Stop()
                                           action(form)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub
End Module
