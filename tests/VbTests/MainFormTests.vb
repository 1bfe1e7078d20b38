Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports Navigation

Public Class MainFormTests
    Private ReadOnly notesPath As String = u.AppConstants.NotesFilePath()

    Public Sub New()
        If IO.File.Exists(notesPath) Then IO.File.Delete(notesPath)
        Registry().DeleteSubKeyTree("Software\" & Application.ProductName, False)
    End Sub

    Private Shared Function Registry() As Microsoft.Win32.RegistryKey
        Return Microsoft.Win32.Registry.CurrentUser
    End Function

    Private Shared Function Shown(ByVal form As MainApp.Shell.MainForm) As Control
        Return Part(Of Panel)(form, "m_panel1").Controls(0)
    End Function

    <Fact>
    Public Sub StartShowsTheSplashThenTheMainWindowWithFourGroupsAndTheFirstItem()
        Dim start As Object = Activator.CreateInstance(GetType(MainApp.Shell.MainForm).Assembly.GetType("My.MyApplication"))
        start.GetType().GetMethod("OnCreateMainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(start, Nothing)
        Using form As MainApp.Shell.MainForm = Part(Of MainApp.Shell.MainForm)(start, "MainForm")
            Dim groups As NavGroup() = Part(Of NavGroup())(form, "m_pageList")
            Assert.Equal(New Integer() {9, 8, 6, 10}, groups.Select(Function(g) g.Items.Length).ToArray())
            Assert.Equal(4, Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon").Pages.Count)
            Assert.Same(groups(0).Items(0), Shown(form))
            Assert.Same(groups(0).Items(0).GetHandlers()(0), groups(0).Items(0).Controls.OfType(Of NavHandler)().Single())
            Assert.Equal(3, SplashScreen.SplashForm.GetProgressTextLength())
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnItemShowsItsDisplayAndPressesOnlyItsButton()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Dim ribbon As DevExpress.XtraBars.Ribbon.RibbonControl = Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon")
            Dim group As NavGroup = Part(Of NavGroup())(form, "m_pageList")(0)
            Click(ribbon, App.Resources.EncodedStringTable.ReadText05())
            Assert.Same(group.Items(1), Shown(form))
            Assert.True(group.Buttons(1).Down)
            Assert.False(group.Buttons(0).Down)
            Click(ribbon, App.Resources.EncodedStringTable.ReadText03())
            Assert.Same(group.Items(0), Shown(form))
            Assert.Single(group.Items(0).Controls.OfType(Of NavHandler)())
            Assert.False(group.Buttons(1).Down)
        End Using
    End Sub

    <Fact>
    Public Sub EntriesShowTheirIconTitleAndWidgets()
        Dim entries As NavItem = NavigationBuilder.BuildGroups()(1).Items(2)
        entries.Size = New Size(600, 400)
        entries.LayoutHandlers()
        Dim entry As NavEntry = CType(entries.GetHandlers()(0), NavEntry)
        Assert.Equal(App.Resources.EncodedStringTable.ReadText31(), entry.headerBar.Controls(0).Text)
        Assert.NotNull(entry.headerBar.Image)
        Assert.Equal(9, entry.Controls.Count)
        Assert.Equal(4, entries.Controls.Count)
        Assert.Equal(entries.GetHandlers()(0).Bottom, entries.GetHandlers()(1).Top)
    End Sub

    <Fact>
    Public Sub NotesLoadAtStartCaptionFollowsTheCountAndSaveWritesThem()
        IO.File.WriteAllLines(notesPath, {"one", "two"})
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Dim pane As DockPanel = Part(Of DockPanel)(form, "m_dock3")
            Assert.Equal(2, Part(Of o.DataPanel)(form, "m_notesPanel").NoteCount())
            Assert.Equal(ResourceStrings.Ј(), pane.Text)
            Dim asked As List(Of Type) = Answer(DialogResult.No)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.eu())
            Assert.Single(asked)
            Assert.Equal(ResourceStrings.Ј(), pane.Text)
            Answer(DialogResult.Yes)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.eu())
            Assert.Equal(ResourceStrings.ε(), pane.Text)
            form.Save()
            Assert.Empty(IO.File.ReadAllLines(notesPath))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingSavesNotesBoundsAndPaneAndTheNextStartRestoresThem()
        u.ConfigStore.SetValue(ResourceStrings.ό(), CInt(DockVisibility.AutoHide).ToString())
        u.ConfigStore.SetValue(ResourceStrings.ώ(), "220")
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Assert.Equal(DockVisibility.AutoHide, Part(Of DockPanel)(form, "m_dock3").Visibility)
            Assert.Equal(New Size(930, 220), Part(Of DockPanel)(form, "m_dock3").Size)
            Assert.Equal(New Rectangle(50, 50, 938, 663), form.Bounds)
            o.DocumentSet.Notes.Add("kept")
            form.Show()
            form.Bounds = New Rectangle(70, 80, 700, 500)
            Answer(DialogResult.Yes)
            form.Close()
        End Using
        Assert.Equal({"kept"}, IO.File.ReadAllLines(notesPath))
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Assert.Equal(New Rectangle(70, 80, 700, 500), form.Bounds)
            Assert.Equal(1, Part(Of o.DataPanel)(form, "m_notesPanel").NoteCount())
        End Using
        u.ConfigStore.SetValue(ResourceStrings.χ(), CInt(FormWindowState.Maximized).ToString())
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Assert.Equal(FormWindowState.Maximized, form.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingWithNotesClearsThemUnlessTheAnswerIsYes()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            o.DocumentSet.Notes.Add("dropped")
            form.Show()
            Answer(DialogResult.No)
            form.Close()
        End Using
        Assert.Empty(IO.File.ReadAllLines(notesPath))
    End Sub

    <Fact>
    Public Sub StoredSettingsThatAreNoNumbersAreReportedAndTheDefaultsStay()
        u.ConfigStore.SetValue(ResourceStrings.ψ(), "wide")
        u.ConfigStore.SetValue(ResourceStrings.ύ(), "wide")
        Dim logged As Long = LogLength()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Assert.Equal(New Size(930, 132), Part(Of DockPanel)(form, "m_dock3").Size)
            Assert.True(LogLength() > logged)
        End Using
    End Sub

    <Theory>
    <InlineData("em")>
    <InlineData("ep")>
    <InlineData("es")>
    <InlineData("ej")>
    Public Sub ExitAndSessionCommandsCloseTheWindow(ByVal command As String)
        Dim form As MainApp.Shell.MainForm = NewMainForm()
        form.Show()
        Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), CStr(GetType(ResourceStrings).GetMethod(command, Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, Nothing)))
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub HelpAboutShowsNameAndVersionUntilOkAndOptionsOpens()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Dim shownText As String = Nothing
            Dim result As DialogResult
            Dim opened As Type = Nothing
            OnNextModals(1, Sub(about)
                                opened = about.GetType()
                                shownText = String.Join(" ", about.Controls.OfType(Of Label)().Select(Function(l) l.Text))
                                about.AcceptButton?.PerformClick()
                                result = about.DialogResult
                                If result = DialogResult.None Then about.Close()
                            End Sub)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.Ή())
            Assert.Equal(GetType(o.SettingsForm), opened)
            Assert.Contains(Application.ProductName, shownText)
            Assert.Contains(Application.ProductVersion, shownText)
            Assert.Equal(DialogResult.OK, result)
            Dim options As List(Of Type) = Answer(DialogResult.OK)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonStatusBar)(form, "m_StatusBar"), ResourceStrings.Γ())
            Assert.Equal({GetType(o.OptionsDialog)}, options)
        End Using
    End Sub

    <Fact>
    Public Sub UserGuideAndLauncherReportAFailedStart()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Dim logged As Long = LogLength()
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.ι())
            Assert.True(LogLength() > logged)
            logged = LogLength()
            Dim asked As List(Of Type) = Answer(DialogResult.No)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.ew())
            Assert.Single(asked)
            Assert.Equal(logged, LogLength())
            asked = Answer(DialogResult.Yes, DialogResult.OK)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), ResourceStrings.ew())
            Assert.Equal(2, asked.Count)
            Assert.True(LogLength() > logged)
        End Using
    End Sub

    <Fact>
    Public Sub ADisplayRequestShowsTheFirstDisplayOfThatTypeOnce()
        Using form As MainApp.Shell.MainForm = NewMainForm()
            Dim groups As NavGroup() = Part(Of NavGroup())(form, "m_pageList")
            u.ConfigStore.SetValue(NameOf(o.ConfigWatcher), GetType(NavEntry).FullName)
            o.ConfigWatcher.CheckRequest(Nothing, EventArgs.Empty)
            Assert.Same(groups(1).Items(0), Shown(form))
            Assert.Same(groups(1), Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon").SelectedPage)
            Click(Part(Of DevExpress.XtraBars.Ribbon.RibbonControl)(form, "m_Ribbon"), groups(1).Buttons(2).Caption)
            o.ConfigWatcher.CheckRequest(Nothing, EventArgs.Empty)
            Assert.Same(groups(1).Items(2), Shown(form))
            u.ConfigStore.SetValue(NameOf(o.ConfigWatcher), GetType(NavHandler).FullName)
            o.ConfigWatcher.CheckRequest(Nothing, EventArgs.Empty)
            Assert.Same(groups(1).Items(2), Shown(form))
        End Using
    End Sub

    Private Shared Function LogLength() As Long
        App.Strings.ErrorReporter.Close()
        Return If(IO.File.Exists(App.Strings.ErrorReporter.LogPath), New IO.FileInfo(App.Strings.ErrorReporter.LogPath).Length, 0)
    End Function
End Class
