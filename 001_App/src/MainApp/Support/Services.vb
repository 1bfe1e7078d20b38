Namespace o
''' <summary>
''' The running sessions. Nothing in the files starts one.
''' </summary>
Friend Class SessionManager
    Private Shared running As Integer
    Private Shared Event Changed As EventHandler

    Friend Shared Sub AddChangedHandler(ByVal handler As EventHandler)
        AddHandler Changed, handler
    End Sub

    ''' <summary>
    ''' Stops every running session; True when any was running.
    ''' </summary>
    Friend Shared Function StopAll() As Boolean
        If running = 0 Then Return False
        running = 0
        RaiseEvent Changed(Nothing, EventArgs.Empty)
        Return True
    End Function

    Friend Shared Function RunningCount() As Integer
        Return running
    End Function
End Class

''' <summary>
''' Whether the background tasks may run; no task in the files runs in the background.
''' </summary>
Friend Class BackgroundTasks
    Friend Shared Running As Boolean

    Friend Shared Sub Start()
        Running = True
    End Sub

    Friend Shared Sub [Stop]()
        Running = False
    End Sub
End Class

''' <summary>
''' Watches the program's settings for a display request: the type name of a display, stored by
''' another run. Each request is taken away and raises the event once, with that Type as sender.
''' </summary>
Friend Class ConfigWatcher
    Private Shared ReadOnly poll As New Timer() With {.Interval = 500}
    Private Shared Event Requested As EventHandler

    Friend Shared Sub Start()
        AddHandler poll.Tick, AddressOf CheckRequest
        poll.Start()
    End Sub

    Friend Shared Sub AddRequestedHandler(ByVal handler As EventHandler)
        AddHandler Requested, handler
    End Sub

    Friend Shared Sub CheckRequest(ByVal sender As Object, ByVal e As EventArgs)
        Dim typeName As String
        Using key As Microsoft.Win32.RegistryKey = u.ConfigStore.OpenKey()
            typeName = CStr(key.GetValue(NameOf(ConfigWatcher)))
            If typeName Is Nothing Then Return
            key.DeleteValue(NameOf(ConfigWatcher))
        End Using
        Dim requested As Type = GetType(ConfigWatcher).Assembly.GetType(typeName)
        If requested IsNot Nothing Then RaiseEvent Requested(requested, EventArgs.Empty)
    End Sub
End Class

Friend Class LicenseStatus
    Friend Shared Uwa As Boolean
End Class

''' <summary>
''' Runs an action while a modal window shows its text; a failure of the action is reported.
''' </summary>
Friend Class ModalRunner
    Inherits Form

    Friend Shared Sub Run(ByVal owner As IWin32Window, ByVal text As String, ByVal invoker As MethodInvoker)
        Using window As New ModalRunner() With {.Text = text, .ControlBox = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(320, 60)}
            window.Controls.Add(New Label() With {.Text = text, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            AddHandler window.Shown, Sub()
                                         Try
                                             invoker()
                                         Catch ex As Exception
                                             ErrorReporter.Report(ex)
                                         End Try
                                         window.Close()
                                     End Sub
            window.ShowDialog(owner)
        End Using
    End Sub
End Class

''' <summary>
''' The options window; its content is not in the files.
''' </summary>
Friend Class OptionsDialog
    Inherits Form

    Friend Shared Function ShowModal() As DialogResult
        Using dialog As New OptionsDialog()
            Return dialog.ShowDialog()
        End Using
    End Function
End Class

''' <summary>
''' The Help About window: the program's name and version, and OK, which closes it.
''' </summary>
Friend Class SettingsForm
    Inherits Form

    Friend Sub New()
        Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Me.ClientSize = New Size(320, 90)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(New Label() With {.Text = Application.ProductName & " " & Application.ProductVersion, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        Me.Controls.Add(ok)
        Me.AcceptButton = ok
        Me.CancelButton = ok
    End Sub
End Class

''' <summary>
''' Closes the program's log, which ErrorReporter writes.
''' </summary>
Friend Class LogCloser
    Friend Shared Sub Close()
        ErrorReporter.Close()
    End Sub
End Class
End Namespace

Namespace k
''' <summary>
''' Ends the user's session through the system.
''' </summary>
Friend Class SessionControl
    Friend Enum ExitMode
        LogOff = 0
        ShutDown = 1
        Reboot = 2
    End Enum

    Private Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As Integer, ByVal dwReason As Integer) As Boolean

    Friend Shared Sub EndSession(ByVal mode As ExitMode)
        ExitWindowsEx(mode, 0)
    End Sub
End Class

''' <summary>
''' Starts a command line.
''' </summary>
Friend Class Launcher
    Private ReadOnly commandLine As String

    Friend Sub New(ByVal commandLine As String)
        Me.commandLine = commandLine
    End Sub

    Friend Sub Launch()
        Interaction.Shell(commandLine, AppWinStyle.NormalFocus)
    End Sub
End Class
End Namespace
