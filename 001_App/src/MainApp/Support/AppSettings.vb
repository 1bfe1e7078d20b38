Imports Microsoft.Win32

Namespace u
''' <summary>
''' Fixed values of the main window.
''' </summary>
Friend Class AppConstants
    ''' <summary>
    ''' The file of the notes pane, loaded at start and saved on close and by Save.
    ''' </summary>
    Friend Shared Function NotesFilePath() As String
        Return IO.Path.Combine(Application.LocalUserAppDataPath, "notes.txt")
    End Function

    ''' <summary>
    ''' Back colour of the panel that shows the displays.
    ''' </summary>
    Friend Shared ReadOnly PanelBackColor As Color = SystemColors.GradientActiveCaption

    ''' <summary>
    ''' The two values formatted into the launcher's command.
    ''' </summary>
    Friend Shared ReadOnly StartupPath As String = Application.StartupPath
    Friend Shared ReadOnly ProductVersion As String = Application.ProductVersion
End Class

''' <summary>
''' The main window and the messages shown over it.
''' </summary>
Friend Class AppState
    Friend Shared MainWindow As Form

    Friend Shared Sub ShowMessage(ByVal text As String, ByVal caption As String)
        MessageBox.Show(MainWindow, text, caption)
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question.
    ''' </summary>
    Friend Shared Function AskYesNo(ByVal text As String) As DialogResult
        Return MessageBox.Show(MainWindow, text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
End Class

''' <summary>
''' The program's settings: string values under the current user's registry key of the program.
''' Each use opens the key and closes it again, so values that another run stored are read.
''' </summary>
Friend Class ConfigStore
    Friend Shared Function OpenKey() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("Software\" & Application.ProductName)
    End Function

    ''' <summary>
    ''' A missing value gives the default; a stored value that is no number throws.
    ''' </summary>
    Friend Shared Function GetInteger(ByVal name As String, ByVal defaultValue As Integer) As Integer
        Using key As RegistryKey = OpenKey()
            Return CInt(key.GetValue(name, defaultValue))
        End Using
    End Function

    Friend Shared Sub SetValue(ByVal name As String, ByVal value As String)
        Using key As RegistryKey = OpenKey()
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' False unless the stored value reads as True.
    ''' </summary>
    Friend Shared Function GetBoolean(ByVal name As String) As Boolean
        Dim value As Boolean
        Using key As RegistryKey = OpenKey()
            Boolean.TryParse(CStr(key.GetValue(name)), value)
        End Using
        Return value
    End Function

    Friend Shared Sub Flush()
        Using key As RegistryKey = OpenKey()
            key.Flush()
        End Using
    End Sub
End Class
End Namespace

Namespace F
Public Interface ISaveable
    Sub Save()
End Interface

''' <summary>
''' A display with a run to start; no display in the files has one.
''' </summary>
Public Interface IRunnable
    Sub StartRun()
End Interface
End Namespace
