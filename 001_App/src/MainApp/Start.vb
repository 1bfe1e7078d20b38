Namespace My
''' <summary>
''' The start: the splash shows while the main window and its groups are built, then closes.
''' </summary>
Partial Friend Class MyApplication
    Protected Overrides Sub OnCreateMainForm()
        Global.SplashScreen.SplashForm.ShowSplash()
        Me.MainForm = New MainApp.Shell.MainForm()
        Global.SplashScreen.SplashForm.CloseSplash()
    End Sub
End Class
End Namespace
