Namespace MainApp.Shell
Partial Public Class MainForm
    Implements F.ISaveable

    Public Sub New()
        InitializeComponent()
        Me.m_BarAndDockingController.LookAndFeel.SkinName = ResourceStrings.Ό()
        Me.m_consoleForm.MG(New System.EventHandler(AddressOf m_consoleForm_MessageAdded))
        Me.m_consoleForm.ME(u.AppConstants.__n49958ca2e72a5dc877c0fa9f())
        o.PanelRegistry.pE(Me.m_consoleForm)
        Me.m_dock3.HideImmediately()
        Dim titleFormat As String = ResourceStrings.Љ()
        Dim titleArgs As Object() = New Object(3) {}
        titleArgs(0) = ResourceStrings.dy()
        titleArgs(1) = ResourceStrings.Њ()
        titleArgs(2) = ResourceStrings.Ћ()
        titleArgs(3) = ResourceStrings.Ќ()
        Me.Text = String.Format(titleFormat, titleArgs)
        u.AppState.__nb5649c14bc8c83a12eceb4bb = Me
        o.BackgroundTasks.__n3992d774a594668a20d1216e()
        o.SessionManager.__n1a0f0970417dae190017e5fc(New System.EventHandler(AddressOf OnSessionChanged))
        Me.m_Ribbon.Pages.Clear()
        Me.m_pageList = NavigationBuilder.BuildGroups()
        For Each nav As NavGroup In Me.m_pageList
            Me.m_Ribbon.Pages.Add(nav)
            Me.m_Ribbon.Items.AddRange(nav.ai.ToArray())
        Next
        ' Needs at least one page group whose first entry exists; an empty list throws here. This
        ' runs before the handlers below are attached, so the first display is shown directly and
        ' not through OnRunChanged.
        Me.HandleSelectedRunChanged(Me.m_pageList(0).ag(0))
        For Each nav As NavGroup In Me.m_pageList
            nav.b3(New System.EventHandler(Of PageEventArgs)(AddressOf OnRunChanged))
        Next
        Me.m_panel1.BackColor = u.AppConstants.__n5929a153adbb8714061fe89c
        AddHandler Me.Shown, New System.EventHandler(AddressOf OnShown)
        AddHandler Me.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf OnFormClosed)
        ' StartPosition is Manual in the designer, so the stored Location is used as is.
        Me.SetLastPositionFromSettings()
        Me.HideProgressItems()
        ' AutoSize is turned off first; otherwise the bar sizes itself and the 50-pixel height
        ' does not hold.
        Me.m_StatusBar.AutoSize = False
        Me.m_StatusBar.Height = 50
        o.ConfigWatcher.__n879f954eda8169ee1e3e25f0()
        ' Replaces the designer size of the notes pane (930 x 132) with the stored size, or 930 x
        ' 170 when nothing is stored.
        Me.SetMessageWindowSize()
        o.ConfigWatcher.__n908cb12e3e020ee3076c0bae(New System.EventHandler(AddressOf OnMessageClicked))
    End Sub

    ''' <summary>
    ''' The caption shows one of two texts, depending on whether the panel's count is above zero.
    ''' </summary>
    Private Sub m_consoleForm_MessageAdded(ByVal s As Object, ByVal e As System.EventArgs)
        If m_consoleForm.__n8ec051a8bbae1cb1d97e69d2() > 0 Then
            Me.m_dock3.Text = ResourceStrings.Ј()
        Else
            Me.m_dock3.Text = ResourceStrings.ε()
        End If
    End Sub
    ''' <summary>
    ''' The sender must be a Type, or the cast throws. The first entry whose first element has
    ''' exactly that type wins; subclasses do not match. When nothing matches, nothing happens.
    ''' </summary>
    Private Sub OnMessageClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim messageType As Type = CType(sender, Type)
        For Each nav As NavGroup In m_pageList
            For Each lr As NavItem In nav.ag
                If lr.AF()(0).GetType() Is messageType Then
                    Me.HandleSelectedRunChanged(lr)
                    ' Lets the newly placed display paint before its run starts.
                    System.Windows.Forms.Application.DoEvents()
                    Dim c As F.IRunnable = TryCast(lr.AF()(0), F.IRunnable)
                    If c IsNot Nothing Then
                        ' A disabled entry is still shown, but its run is not started.
                        If lr.Enabled Then c.StartRun()
                    End If
                    Me.m_Ribbon.SelectedPage = nav
                    Return
                End If
            Next
        Next
    End Sub
    Private Sub SetMessageWindowSize()
        Try
            Dim width As Integer = u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ύ(), 930)
            Dim height As Integer = u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ώ(), 170)
            Me.m_dock3.Size = New System.Drawing.Size(width, height)
            ' A stored 0 gives Visible and a stored AutoHide gives AutoHide; any other value, Hidden
            ' among them, also gives Visible. An error is only reported, and whatever was set before
            ' it stays.
            Dim visibility As Integer = u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ό(), 0)
            If visibility = 0 Then
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            ElseIf visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide Then
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
            Else
                Me.m_dock3.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            End If
        Catch err As System.Exception
            ErrorReporter.dd(err)
        End Try
    End Sub
    ''' <summary>
    ''' While Uwa is true, each tick swaps the status item between two glyph and caption pairs. With
    ''' the 500 ms interval, each pair shows for 0.5 s, a full cycle takes 1 s. When Uwa is false,
    ''' the timer is stopped and the resting glyph is set.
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
            ErrorReporter.dd(err)
        End Try
    End Sub
    Private Sub OnSessionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.HideProgressItems()
    End Sub
    ''' <summary>
    ''' Runs at construction and on every session change, so both items stay hidden after each
    ''' change.
    ''' </summary>
    Private Sub HideProgressItems()
        Me.m_changeLookAndFeel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.m_minimizeRibbonBarStaticItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
    End Sub
    Private Sub OnShown(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Activate()
        ' The value is read before it is overwritten, so m_canExit reflects what the previous run
        ' left under this key.
        Me.m_canExit = u.ConfigStore.__nd477058861c879002a6dc907(ResourceStrings.Є())
        u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.Є(), ResourceStrings.Ѕ())
    End Sub
    Private Shared Sub WatchForKnownExitErrorThread()
        ' A new Thread is a foreground thread by default, so the process keeps running until this
        ' procedure returns.
        Dim thread As New System.Threading.Thread(AddressOf WatchForKnownExitErrorThreadProc)
        thread.Start()
    End Sub
    Private Shared Sub WatchForKnownExitErrorThreadProc()
        Try
            Dim what As String = ResourceStrings.Ѓ()
            ' The delegate is created once and kept in a shared field for all later calls.
            If Watchdog Is Nothing Then
                Watchdog = AddressOf WatchForKnownExitError
            End If
            o.ModalRunner.IA(Nothing, what, Watchdog)
        Catch exc As Exception
            ErrorReporter.dd(exc)
        End Try
        ' Runs whether or not the call above threw.
        u.AppState.__n2e47d2b0954699c1426e4e71(ResourceStrings.υ(), ResourceStrings.φ())
    End Sub

    ''' <summary>
    ''' Returns True only when it has called Application.Exit. A Yes answer followed by OK in the
    ''' options dialog keeps the application running and returns False.
    ''' </summary>
    Private Shared Function KnownExit() As Boolean
        If Not o.SessionManager.__n6e230f9a633ffc94ee357763() AndAlso o.SessionManager.__ndffc5883aeb580c84ea339b2() <= 0 Then
            If u.AppState.__n50399c5699fb033d026dcd8a(ResourceStrings.Ђ()) = DialogResult.Yes Then
                If o.OptionsDialog.Ml() <> DialogResult.OK Then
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
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Microsoft.Win32.Registry.ClassesRoot.Close()
        Microsoft.Win32.Registry.CurrentUser.Close()
        Microsoft.Win32.Registry.LocalMachine.Close()
        Microsoft.Win32.Registry.Users.Close()
        Microsoft.Win32.Registry.CurrentConfig.Close()
        ' Writes the same target as Save, so closing saves the panel without an explicit Save
        ' call.
        Me.m_consoleForm.__nd30e26ff1ddae5f236ac2ca9(u.AppConstants.__n49958ca2e72a5dc877c0fa9f())

        o.LogCloser.gM()

        o.BackgroundTasks.ps()
    End Sub
    Private Sub OnRunChanged(ByVal sender As Object, ByVal selection As PageEventArgs)
        Me.HandleSelectedRunChanged(selection.am)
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
                ' Buttons are matched to the display by reference through Tag; buttons without a
                ' matching Tag are released.
                If button.Tag Is display Then
                    button.Down = True
                Else
                    button.Down = False
                End If
            End If
        Next
        ' Controls.Clear detaches the previous display without disposing it, so the cached page
        ' can be added again later.
        Me.m_panel1.Controls.Clear()
        display.Size = Me.m_panel1.Size
        display.Location = New System.Drawing.Point(0, 0)
        display.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_panel1.Controls.Add(display)
        ' Recorded before Aj and Initialize run, so a nested call for the same display returns at
        ' the guard.
        Me.m_selectedDisplay = display
        display.Aj()
        display.Initialize()
    End Sub
    ''' <summary>
    ''' The close is never cancelled here; e.Cancel is left untouched.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Dim ok As Boolean = Not Me.m_canExit
        If Not ok Then
            o.SessionManager.__n6e230f9a633ffc94ee357763()
        End If
        ' The clear and gM steps run only when gQ is true and the answer is anything but Yes.
        If o.DocumentSet.gQ() AndAlso _
           u.AppState.__n50399c5699fb033d026dcd8a(ResourceStrings.Ё()) <> DialogResult.Yes Then
            o.DocumentSet.__n8945f8909dea8eaa8ebab8a6()
            o.DocumentSet.gM()
        End If
        ' Runs on every close path, after the prompts.
        Me.SavePositionSettings()
    End Sub
    Private Sub SavePositionSettings()
        ' Bounds are stored only in the Normal state, so a maximized window keeps the last normal
        ' bounds for the next run.
        If Me.WindowState = FormWindowState.Normal Then
            u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ϊ(), MyBase.Location.X.ToString())
            u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ϋ(), MyBase.Location.Y.ToString())
            u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ψ(), MyBase.Width.ToString())
            u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ω(), MyBase.Height.ToString())
        End If
        ' Minimized is never stored. A window closed while maximized stores 2 and opens maximized
        ' next time.
        If Me.WindowState <> FormWindowState.Minimized Then
            u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.χ(), CInt(Me.WindowState).ToString())
        End If
        u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ό(), CInt(Me.m_dock3.Visibility).ToString())
        u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ύ(), (Me.m_dock3.Size.Width).ToString())
        u.ConfigStore.__naa76da1bbe4c1999d2327cb5(ResourceStrings.ώ(), (Me.m_dock3.Size.Height).ToString())
        u.ConfigStore.__n1ec54301a0cff4ce0f5ebc03()
    End Sub
    Private Sub SetLastPositionFromSettings()
        Try
            ' A missing value gives 0, which is FormWindowState.Normal. Without stored bounds, the
            ' window opens at 938 x 663 at (50, 50).
            MyBase.WindowState = CType(u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.χ(), 0), System.Windows.Forms.FormWindowState)
            If Me.WindowState = FormWindowState.Normal Then
                Me.Width = u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ψ(), 938)
                Me.Height = u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ω(), 663)
                Me.Location = New System.Drawing.Point(u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ϊ(), 50), u.ConfigStore.__n150650dd8a145139e4d3681d(ResourceStrings.ϋ(), 50))
            End If
        Catch err As System.Exception
            ErrorReporter.dd(err)
        End Try
    End Sub
    Private Sub OnBarButtonItemHelpAbout(ByVal obj As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Dim form As Form = New o.SettingsForm()
        form.ShowDialog()
        form.Dispose()
    End Sub
    Private Sub OnLaunchWishForm(ByVal s As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim what As DialogResult = u.AppState.__n50399c5699fb033d026dcd8a(ResourceStrings.σ())
        If what = DialogResult.Yes Then
            Dim info As String = ResourceStrings.τ()
            ' The delegate is created once and reused in a shared field.
            If m_setDisplayWatchdog Is Nothing Then
                m_setDisplayWatchdog = AddressOf LaunchWishFormThread
            End If
            o.ModalRunner.IA(Nothing, info, m_setDisplayWatchdog)
            u.AppState.__n2e47d2b0954699c1426e4e71(ResourceStrings.υ(), ResourceStrings.φ())
        End If
    End Sub
    Private Sub OnBarButtonClearNotes(ByVal s As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim what As DialogResult = u.AppState.__n50399c5699fb033d026dcd8a(ResourceStrings.ς())
        If what = DialogResult.Yes Then
            o.DocumentSet.__n8945f8909dea8eaa8ebab8a6()
        End If
    End Sub
    Private Sub OnBarButtonItemExit(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemLogOff(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        k.SessionControl.__ne30b35860c1937b8b4ea2e5b(k.SessionControl.ExitMode.LogOff)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemReboot(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        k.SessionControl.__ne30b35860c1937b8b4ea2e5b(k.SessionControl.ExitMode.Reboot)
        Me.Close()
    End Sub
    Private Sub OnBarButtonItemShutDown(ByVal sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        k.SessionControl.__ne30b35860c1937b8b4ea2e5b(k.SessionControl.ExitMode.ShutDown)
        Me.Close()
    End Sub
    Private Sub m_changeLookAndFeel_ItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        o.OptionsDialog.Ml()
    End Sub
    Private Sub M_timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.OnTimeChanged()
    End Sub
    Public Sub HandleStatusItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Me.OnTimerTick()
    End Sub
    ''' <summary>
    ''' Clicks on the status item, the notes pane and the console all end the swapping through this
    ''' method.
    ''' </summary>
    Private Sub OnTimerTick()
        Me.m_timer1.[Stop]()
        Me.m_minimizeRibbonBarStaticItem.Glyph = ResourceImages.LoadBitmapResource(ResourceStrings.ρ())
        Me.m_minimizeRibbonBarStaticItem.Caption = ResourceStrings.dz()
    End Sub
    Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Public Sub Save() Implements F.ISaveable.Save
        Me.m_consoleForm.__nd30e26ff1ddae5f236ac2ca9(u.AppConstants.__n49958ca2e72a5dc877c0fa9f())
    End Sub
    Private Sub OnNotesAreaCLicked(ByVal obj As System.Object, ByVal args As System.EventArgs)
        Me.OnTimerTick()
    End Sub
    Private Sub OnUIControlClicked(ByVal obj As System.Object, ByVal args As System.EventArgs)
        Me.OnTimerTick()
    End Sub
    Private Sub OnMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    Private Sub m_btnHelp_SplitOpened(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim strExePath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            Dim strUserGuideCmdLine As String = [String].Format(ResourceStrings.π(), strExePath)
            ' The formatted string is started as given. A failure is reported and not thrown.
            System.Diagnostics.Process.Start(strUserGuideCmdLine)
        Catch exc As System.Exception
            ErrorReporter.dd(exc)
        End Try
    End Sub
    Private Sub m_barButtonItemHelpUserGuide_ItemClick(ByVal obj As System.Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            Dim strExePath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            Dim strUserGuideCmdLine As String = [String].Format(ResourceStrings.π(), strExePath)
            System.Diagnostics.Process.Start(strUserGuideCmdLine)
        Catch exc As System.Exception
            ErrorReporter.dd(exc)
        End Try
    End Sub
    Private Shared Sub WatchForKnownExitError()
        ' Pending messages are handled before the launcher starts.
        System.Windows.Forms.Application.DoEvents()
        Call New k.Launcher(String.Format(ResourceStrings.dx(), ResourceStrings.dy(), u.AppConstants.__naab9d1dd2a6ecfce783dd49f, u.AppConstants.__n3907db9dea43b11c69ee1fcd)).Launch()
    End Sub
    Private Shared Sub LaunchWishFormThread()
        Call New k.Launcher(String.Format(ResourceStrings.dx(), ResourceStrings.dy(), u.AppConstants.__naab9d1dd2a6ecfce783dd49f, u.AppConstants.__n3907db9dea43b11c69ee1fcd)).Launch()
    End Sub

    Private Shared Watchdog As System.Windows.Forms.MethodInvoker = Nothing
    Private Shared m_setDisplayWatchdog As System.Windows.Forms.MethodInvoker = Nothing
    Private m_canExit As Boolean
    Private m_startBarButtonItem As Boolean = True
    Private m_selectedDisplay As NavItem
    Private m_pageList As NavGroup()
End Class
End Namespace
