Imports Microsoft.Win32

Namespace u
''' <summary>
''' Fixed values of the main window.
''' </summary>
Friend Class AppConstants
    ''' <summary>
    ''' The file of the notes pane, loaded at start and saved on close and by Save.
    ''' </summary>
    Friend Shared Function __n49958ca2e72a5dc877c0fa9f() As String
        Return IO.Path.Combine(Application.LocalUserAppDataPath, "notes.txt")
    End Function

    ''' <summary>
    ''' Back colour of the panel that shows the displays.
    ''' </summary>
    Friend Shared ReadOnly __n5929a153adbb8714061fe89c As Color = SystemColors.GradientActiveCaption

    ''' <summary>
    ''' The two values formatted into the launcher's command.
    ''' </summary>
    Friend Shared ReadOnly __naab9d1dd2a6ecfce783dd49f As String = Application.StartupPath
    Friend Shared ReadOnly __n3907db9dea43b11c69ee1fcd As String = Application.ProductVersion
End Class

''' <summary>
''' The main window and the messages shown over it.
''' </summary>
Friend Class AppState
    Friend Shared __nb5649c14bc8c83a12eceb4bb As Form

    Friend Shared Sub __n2e47d2b0954699c1426e4e71(ByVal text As String, ByVal caption As String)
        MessageBox.Show(__nb5649c14bc8c83a12eceb4bb, text, caption)
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question.
    ''' </summary>
    Friend Shared Function __n50399c5699fb033d026dcd8a(ByVal text As String) As DialogResult
        Return MessageBox.Show(__nb5649c14bc8c83a12eceb4bb, text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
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
    Friend Shared Function __n150650dd8a145139e4d3681d(ByVal name As String, ByVal defaultValue As Integer) As Integer
        Using key As RegistryKey = OpenKey()
            Return CInt(key.GetValue(name, defaultValue))
        End Using
    End Function

    Friend Shared Sub __naa76da1bbe4c1999d2327cb5(ByVal name As String, ByVal value As String)
        Using key As RegistryKey = OpenKey()
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' False unless the stored value reads as True.
    ''' </summary>
    Friend Shared Function __nd477058861c879002a6dc907(ByVal name As String) As Boolean
        Dim value As Boolean
        Using key As RegistryKey = OpenKey()
            Boolean.TryParse(CStr(key.GetValue(name)), value)
        End Using
        Return value
    End Function

    Friend Shared Sub __n1ec54301a0cff4ce0f5ebc03()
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
