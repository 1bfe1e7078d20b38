Namespace o
''' <summary>
''' The notes: loaded and saved by the notes pane, shown by every registered pane.
''' </summary>
Friend Class DocumentSet
    Friend Shared ReadOnly Notes As New List(Of String)

    ''' <summary>
    ''' True when there is any note.
    ''' </summary>
    Friend Shared Function HasNotes() As Boolean
        Return Notes.Count > 0
    End Function

    Friend Shared Sub Clear()
        Notes.Clear()
        RefreshPanels()
    End Sub

    ''' <summary>
    ''' Shows the notes as they are now in every registered pane.
    ''' </summary>
    Friend Shared Sub RefreshPanels()
        For Each panel As DataPanel In PanelRegistry.Panels
            panel.ShowNotes()
        Next
    End Sub
End Class

''' <summary>
''' The panes that a change of the notes reaches.
''' </summary>
Friend Class PanelRegistry
    Friend Shared ReadOnly Panels As New List(Of DataPanel)

    Friend Shared Sub Register(ByVal panel As DataPanel)
        Panels.Add(panel)
    End Sub
End Class

''' <summary>
''' The notes pane: lists the notes, one a line, and raises its added event each time it shows them.
''' </summary>
Friend Class DataPanel
    Inherits UserControl

    Private ReadOnly notesList As New ListBox() With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}
    Private Event NotesShown As EventHandler

    Public Sub New()
        Controls.Add(notesList)
        AddHandler notesList.Click, Sub() OnClick(EventArgs.Empty)
    End Sub

    Friend Sub AddNotesShownHandler(ByVal handler As EventHandler)
        AddHandler NotesShown, handler
    End Sub

    ''' <summary>
    ''' Adds the notes stored in the file, if there is one, and shows them.
    ''' </summary>
    Friend Sub LoadNotes(ByVal path As String)
        If IO.File.Exists(path) Then DocumentSet.Notes.AddRange(IO.File.ReadAllLines(path))
        ShowNotes()
    End Sub

    Friend Sub SaveNotes(ByVal path As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        IO.File.WriteAllLines(path, DocumentSet.Notes)
    End Sub

    Friend Function NoteCount() As Integer
        Return notesList.Items.Count
    End Function

    Friend Sub ShowNotes()
        notesList.Items.Clear()
        notesList.Items.AddRange(DocumentSet.Notes.ToArray())
        RaiseEvent NotesShown(Me, EventArgs.Empty)
    End Sub
End Class
End Namespace
