' Hosts the main window: a ribbon of navigation groups whose selected item is shown in a central
' panel, a docked notes pane, and a status item whose glyph a timer alternates. The constructor
' builds the ribbon, selects the first display, wires the handlers, and restores window and pane
' geometry from the config store. SavePositionSettings writes the same keys that
' SetLastPositionFromSettings and SetMessageWindowSize read, so a closed window reopens as it was
' left. Notes are loaded at construction and saved to the same path by Save and on close. The
' shared launcher delegates are created on first use.
Namespace MainApp.Shell
Partial Public Class MainForm
    Implements F.ISaveable

    Public Sub New()
        InitializeComponent()
        Me.m_BarAndDockingController.LookAndFeel.SkinName = ResourceStrings.Ό()
        Me.m_notesPanel.AddNotesShownHandler(New System.EventHandler(AddressOf m_notesPanel_NotesShown))
        Me.m_notesPanel.LoadNotes(u.AppConstants.NotesFilePath())
        o.PanelRegistry.Register(Me.m_notesPanel)
        Me.m_dock3.HideImmediately()
        Me.Text = String.Format(ResourceStrings.Љ(), ResourceStrings.dy(), ResourceStrings.Њ(), ResourceStrings.Ћ(), ResourceStrings.Ќ())
        u.AppState.MainWindow = Me
        o.BackgroundTasks.Start()
        o.SessionManager.AddChangedHandler(New System.EventHandler(AddressOf OnSessionChanged))
        Me.m_Ribbon.Pages.Clear()
        Me.m_pageList = NavigationBuilder.BuildGroups()
        For Each nav As NavGroup In Me.m_pageList
            Me.m_Ribbon.Pages.Add(nav)
            Me.m_Ribbon.Items.AddRange(nav.Buttons.ToArray())
        Next
        ' The first display is shown here, before any selection handler is attached, so this call
        ' does not go through OnRunChanged. It needs at least one group holding at least one item.
        Me.HandleSelectedRunChanged(Me.m_pageList(0).Items(0))
        For Each nav As NavGroup In Me.m_pageList
            nav.AddSelectedHandler(New System.EventHandler(Of PageEventArgs)(AddressOf OnRunChanged))
        Next
        Me.m_panel1.BackColor = u.AppConstants.PanelBackColor
        AddHandler Me.Shown, New System.EventHandler(AddressOf OnShown)
        AddHandler Me.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf OnFormClosed)
        Me.SetLastPositionFromSettings()
        Me.HideProgressItems()
        Me.m_StatusBar.AutoSize = False
        Me.m_StatusBar.Height = 50
        o.ConfigWatcher.Start()
        Me.SetMessageWindowSize()
        o.ConfigWatcher.AddRequestedHandler(New System.EventHandler(AddressOf OnMessageClicked))
    End Sub

    Private Sub m_notesPanel_NotesShown(ByVal s As Object, ByVal e As System.EventArgs)
        ' The pane caption depends only on whether NoteCount is above zero.
        If m_notesPanel.NoteCount() > 0 Then
            Me.m_dock3.Text = ResourceStrings.Ј()
        Else
            Me.m_dock3.Text = ResourceStrings.ε()
        End If
    End Sub
    ''' <summary>
    ''' The sender must be a Type. The first item whose first handler has exactly that runtime type
    ''' is selected, then its page. Subclasses do not match, and if nothing matches, nothing
    ''' changes. DoEvents lets the new display paint before StartRun, which is called only for an
    ''' IRunnable handler on an enabled item.
    ''' </summary>
    Private Sub OnMessageClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim messageType As Type = CType(sender, Type)
        For Each nav As NavGroup In m_pageList
            For Each item As NavItem In nav.Items
                If item.GetHandlers()(0).GetType() Is messageType Then
                    Me.HandleSelectedRunChanged(item)
                    System.Windows.Forms.Application.DoEvents()
                    Dim runnable As F.IRunnable = TryCast(item.GetHandlers()(0), F.IRunnable)
                    If runnable IsNot Nothing Then
                        If item.Enabled Then runnable.StartRun()
                    End If
                    Me.m_Ribbon.SelectedPage = nav
                    Return
                End If
            Next
        Next
    End Sub
    Private Sub SetMessageWindowSize()
        Try
            ' Size defaults to 930 by 170 when nothing is stored. SavePositionSettings writes
            ' these keys on closing.
            Dim width As Integer = u.ConfigStore.GetInteger(ResourceStrings.ύ(), 930)
            Dim height As Integer = u.ConfigStore.GetInteger(ResourceStrings.ώ(), 170)
            Me.m_dock3.Size = New System.Drawing.Size(width, height)
            ' A stored 0 gives Visible and a stored AutoHide gives AutoHide; any other value, Hidden
            ' among them, also gives Visible. An error is only reported, and whatever was set before
            ' it stays.
            Dim visibility As Integer = u.ConfigStore.GetInteger(ResourceStrings.ό(), 0)
            If visibility = 0 Then
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            ElseIf visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide Then
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
            Else
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            End If
        Catch err As System.Exception
            ErrorReporter.Report(err)
        End Try
    End Sub
    ''' <summary>
    ''' Each timer tick lands here. When Uwa is false, OnTimerTick stops the timer and leaves the
    ''' first glyph. Otherwise the flag alternates the two glyph and caption pairs: starting from
    ''' True, ticks 1, 2 and 3 show ρ/dz, І/Ї, then ρ/dz again.
    ''' </summary>
    Private Sub OnTimeChanged()
        Try
            If Not o.LicenseStatus.Uwa Then
                Me.OnTimerTick()
            ElseIf Me.m_startBarButtonItem Then
                Me.m_minimizeRibbonBarStaticItem.Glyph = ResourceImages.LoadBitmapResource(ResourceStrings.ρ())
                Me.m_minimizeRibbonBarStaticItem.Caption = ResourceStrings.dz()
                Me.m_startBarButtonItem = False
            Else
                Me.m_minimizeRibbonBarStaticItem.Glyph = ResourceImages.LoadBitmapResource(ResourceStrings.І())
                Me.m_minimizeRibbonBarStaticItem.Caption = ResourceStrings.Ї()
                Me.m_startBarButtonItem = True
            End If
            System.Windows.Forms.Application.DoEvents()
        Catch err As System.Exception
            ErrorReporter.Report(err)
        End Try
    End Sub
    Private Sub OnSessionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A session change hides both status items again, the same as at startup.
        Me.HideProgressItems()
    End Sub
    Private Sub HideProgressItems()
        Me.m_changeLookAndFeel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.m_minimizeRibbonBarStaticItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    End Sub
    Private Sub OnShown(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Activate()
        ' The stored flag is read before being overwritten, so m_canExit holds the value from
        ' before this show.
        Me.m_canExit = u.ConfigStore.GetBoolean(ResourceStrings.Є())
        u.ConfigStore.SetValue(ResourceStrings.Є(), ResourceStrings.Ѕ())
    End Sub
    Private Shared Sub StartLauncherThread()
        Dim thread As New System.Threading.Thread(AddressOf LauncherThreadProc)
        thread.Start()
    End Sub
    ''' <summary>
    ''' The delegate is cached in a shared field on first use. The closing message is outside the
    ''' Try, so it is shown even when the run fails and is reported.
    ''' </summary>
    Private Shared Sub LauncherThreadProc()
        Try
            If m_runLauncherAfterEvents Is Nothing Then
                m_runLauncherAfterEvents = AddressOf RunLauncherAfterEvents
            End If
            o.ModalRunner.Run(Nothing, ResourceStrings.Ѓ(), m_runLauncherAfterEvents)
        Catch exc As Exception
            ErrorReporter.Report(exc)
        End Try
        u.AppState.ShowMessage(ResourceStrings.υ(), ResourceStrings.φ())
    End Sub

    ''' <summary>
    ''' Returns True, after calling Application.Exit, only when StopAll returns False, RunningCount
    ''' is zero or less, and either the question is answered No or it is answered Yes and the
    ''' options dialog does not return OK. StopAll runs on every call, but RunningCount is checked
    ''' only when StopAll is False. For example, False, 0, Yes, OK gives False.
    ''' </summary>
    Private Shared Function KnownExit() As Boolean
        If Not o.SessionManager.StopAll() AndAlso o.SessionManager.RunningCount() <= 0 Then
            If u.AppState.AskYesNo(ResourceStrings.Ђ()) = DialogResult.Yes Then
                If o.OptionsDialog.ShowModal() <> DialogResult.OK Then
                    System.Windows.Forms.Application.Exit()
                    Return True
                End If
            Else
                System.Windows.Forms.Application.Exit()
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Saves notes to the path they were loaded from and stops the background tasks the constructor
    ''' started.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Microsoft.Win32.Registry.ClassesRoot.Close()
        Microsoft.Win32.Registry.CurrentUser.Close()
        Microsoft.Win32.Registry.LocalMachine.Close()
        Microsoft.Win32.Registry.Users.Close()
        Microsoft.Win32.Registry.CurrentConfig.Close()
        Me.m_notesPanel.SaveNotes(u.AppConstants.NotesFilePath())

        o.LogCloser.Close()

        o.BackgroundTasks.[Stop]()
    End Sub
    Private Sub OnRunChanged(ByVal sender As Object, ByVal selection As PageEventArgs)
        Me.HandleSelectedRunChanged(selection.Item)
    End Sub
    Private Sub HandleSelectedRunChanged(ByVal display As NavItem)
        'if this is the same display as before, then dont reset it
        If Me.m_selectedDisplay Is display Then
            Return
        End If

        'Set the ribbon button down if it belongs to the chosen display
        For i As Integer = 0 To Me.m_Ribbon.Items.Count - 1
            Dim button As DevExpress.XtraBars.BarButtonItem = TryCast(Me.m_Ribbon.Items(i), DevExpress.XtraBars.BarButtonItem)
            If button IsNot Nothing Then
                If button.Tag Is display Then
                    button.Down = True
                Else
                    button.Down = False
                End If
            End If
        Next
        ' Only one display is ever in the panel. Size and location are set before Dock takes over
        ' the fill.
        Me.m_panel1.Controls.Clear()
        display.Size = Me.m_panel1.Size
        display.Location = New System.Drawing.Point(0, 0)
        display.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_panel1.Controls.Add(display)
        ' Recorded before LayoutHandlers and Initialize run, so a nested call for the same display
        ' returns at the guard.
        Me.m_selectedDisplay = display
        display.LayoutHandlers()
        display.Initialize()
    End Sub
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Sessions are stopped only when m_canExit is True. e.Cancel is never set, so closing
        ' always proceeds.
        Dim ok As Boolean = Not Me.m_canExit
        If Not ok Then
            o.SessionManager.StopAll()
        End If
        ' Clear and RefreshPanels run only when HasNotes is true and the answer is anything but Yes.
        If o.DocumentSet.HasNotes() AndAlso _
           u.AppState.AskYesNo(ResourceStrings.Ё()) <> DialogResult.Yes Then
            o.DocumentSet.Clear()
            o.DocumentSet.RefreshPanels()
        End If
        ' Saved last, after any sessions have been stopped and any notes cleared.
        Me.SavePositionSettings()
    End Sub
    Private Sub SavePositionSettings()
        ' Bounds are saved only in Normal state, so a maximized window keeps its last normal
        ' bounds in the store. A minimized state is never stored, so the previous state is kept
        ' for the next start.
        If Me.WindowState = FormWindowState.Normal Then
            u.ConfigStore.SetValue(ResourceStrings.ϊ(), MyBase.Location.X.ToString())
            u.ConfigStore.SetValue(ResourceStrings.ϋ(), MyBase.Location.Y.ToString())
            u.ConfigStore.SetValue(ResourceStrings.ψ(), MyBase.Width.ToString())
            u.ConfigStore.SetValue(ResourceStrings.ω(), MyBase.Height.ToString())
        End If
        If Me.WindowState <> FormWindowState.Minimized Then
            u.ConfigStore.SetValue(ResourceStrings.χ(), CInt(Me.WindowState).ToString())
        End If
        ' The pane's visibility and size are stored in every window state. Flush then writes
        ' everything at once.
        u.ConfigStore.SetValue(ResourceStrings.ό(), CInt(Me.m_dock3.Visibility).ToString())
        u.ConfigStore.SetValue(ResourceStrings.ύ(), Me.m_dock3.Size.Width.ToString())
        u.ConfigStore.SetValue(ResourceStrings.ώ(), Me.m_dock3.Size.Height.ToString())
        u.ConfigStore.Flush()
    End Sub
    Private Sub SetLastPositionFromSettings()
        Try
            ' A missing value gives 0, which is Normal. Bounds are applied only in that state,
            ' defaulting to 938 by 663 at (50, 50).
            MyBase.WindowState = CType(u.ConfigStore.GetInteger(ResourceStrings.χ(), 0), System.Windows.Forms.FormWindowState)
            If Me.WindowState = FormWindowState.Normal Then
                Me.Width = u.ConfigStore.GetInteger(ResourceStrings.ψ(), 938)
                Me.Height = u.ConfigStore.GetInteger(ResourceStrings.ω(), 663)
                Me.Location = New System.Drawing.Point(u.ConfigStore.GetInteger(ResourceStrings.ϊ(), 50), u.ConfigStore.GetInteger(ResourceStrings.ϋ(), 50))
            End If
        Catch err As System.Exception
            ErrorReporter.Report(err)
        End Try
    End Sub
    Private Sub OnBarButtonItemHelpAbout(ByVal obj As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        ' The form is disposed as soon as the modal dialog returns.
        Dim form As Form = New o.SettingsForm()
        form.ShowDialog()
        form.Dispose()
    End Sub
    Private Sub OnBarButtonItemLauncher(ByVal s As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' This is the same run as LauncherThreadProc, but it runs on the UI thread, needs a Yes
        ' answer first, and uses the delegate without DoEvents.
        If u.AppState.AskYesNo(ResourceStrings.σ()) = DialogResult.Yes Then
            If m_runLauncher Is Nothing Then
                m_runLauncher = AddressOf RunLauncher
            End If
            o.ModalRunner.Run(Nothing, ResourceStrings.τ(), m_runLauncher)
            u.AppState.ShowMessage(ResourceStrings.υ(), ResourceStrings.φ())
        End If
    End Sub
    Private Sub OnBarButtonClearNotes(ByVal s As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Notes are cleared only on Yes. The closing handler clears them on any other answer.
        If u.AppState.AskYesNo(ResourceStrings.ς()) = DialogResult.Yes Then
            o.DocumentSet.Clear()
        End If
    End Sub
    Private Sub OnBarButtonItemExit(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemLogOff(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        ' The session call comes before Close, so the closing handlers still run afterwards.
        k.SessionControl.EndSession(k.SessionControl.ExitMode.LogOff)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemReboot(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        k.SessionControl.EndSession(k.SessionControl.ExitMode.Reboot)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemShutDown(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        k.SessionControl.EndSession(k.SessionControl.ExitMode.ShutDown)
        Me.Close()
    End Sub
    Private Sub m_changeLookAndFeel_ItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        ' The dialog's result is ignored.
        o.OptionsDialog.ShowModal()
    End Sub
    Private Sub m_timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.OnTimeChanged()
    End Sub
    Public Sub HandleStatusItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        ' A click stops the glyph alternation at once, whatever the timer's phase.
        Me.OnTimerTick()
    End Sub
    ''' <summary>
    ''' Clicks on the status item, the notes pane and its list all end the swapping through this
    ''' method.
    ''' </summary>
    Private Sub OnTimerTick()
        ' With the timer stopped, OnTimeChanged is no longer called. The glyph is reset to the
        ' ρ/dz pair, but the flag is not, so if the timer restarts, the next tick starts from the
        ' last flag value.
        Me.m_timer1.[Stop]()
        Me.m_minimizeRibbonBarStaticItem.Glyph = ResourceImages.LoadBitmapResource(ResourceStrings.ρ())
        Me.m_minimizeRibbonBarStaticItem.Caption = ResourceStrings.dz()
    End Sub
    Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub Save() Implements F.ISaveable.Save
        ' Uses the same notes path as the constructor and OnFormClosed.
        Me.m_notesPanel.SaveNotes(u.AppConstants.NotesFilePath())
    End Sub
    Private Sub OnNotesAreaClicked(ByVal obj As System.Object, ByVal args As System.EventArgs)
        Me.OnTimerTick()
    End Sub
    Private Sub OnNotesPanelClicked(ByVal obj As System.Object, ByVal args As System.EventArgs)
        Me.OnTimerTick()
    End Sub
    Private Sub OnMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    Private Sub OnHelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' The executable's directory is substituted into the π format, and the result is
            ' handed to Process.Start. Any failure is only reported, and e.Cancel is left
            ' unchanged.
            Dim strExePath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            Dim strUserGuideCmdLine As String = String.Format(ResourceStrings.π(), strExePath)
            System.Diagnostics.Process.Start(strUserGuideCmdLine)
        Catch exc As System.Exception
            ErrorReporter.Report(exc)
        End Try
    End Sub
    Private Sub m_barButtonItemHelpUserGuide_ItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            ' Same command as OnHelpButtonClicked: the executable directory is formatted into π
            ' and started, and errors are reported.
            Dim strExePath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            Dim strUserGuideCmdLine As String = String.Format(ResourceStrings.π(), strExePath)
            System.Diagnostics.Process.Start(strUserGuideCmdLine)
        Catch exc As System.Exception
            ErrorReporter.Report(exc)
        End Try
    End Sub
    Private Shared Sub RunLauncherAfterEvents()
        ' DoEvents lets pending UI messages run before the launcher is built. Apart from that, it
        ' matches RunLauncher.
        System.Windows.Forms.Application.DoEvents()
        Call New k.Launcher(String.Format(ResourceStrings.dx(), ResourceStrings.dy(), u.AppConstants.StartupPath, u.AppConstants.ProductVersion)).Launch()
    End Sub
    Private Shared Sub RunLauncher()
        Call New k.Launcher(String.Format(ResourceStrings.dx(), ResourceStrings.dy(), u.AppConstants.StartupPath, u.AppConstants.ProductVersion)).Launch()
    End Sub

    ''' <summary>
    ''' Both delegates are shared and created lazily by the launcher paths that use them.
    ''' </summary>
    Private Shared m_runLauncherAfterEvents As System.Windows.Forms.MethodInvoker = Nothing
    Private Shared m_runLauncher As System.Windows.Forms.MethodInvoker = Nothing
    ''' <summary>
    ''' Loaded in OnShown, and decides whether OnFormClosing stops all sessions.
    ''' </summary>
    Private m_canExit As Boolean
    ''' <summary>
    ''' Holds the alternation phase used by OnTimeChanged. True means the next tick shows the ρ/dz
    ''' pair.
    ''' </summary>
    Private m_startBarButtonItem As Boolean = True
    ''' <summary>
    ''' Used by HandleSelectedRunChanged to skip reselecting the display already shown.
    ''' </summary>
    Private m_selectedDisplay As NavItem
    ''' <summary>
    ''' Filled once in the constructor and searched by OnMessageClicked.
    ''' </summary>
    Private m_pageList As NavGroup()
End Class
End Namespace
