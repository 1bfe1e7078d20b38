' Panel that loads its header image from a named bitmap resource.
Namespace Shell
Public Class ShellPanel

    Public Sub New()
        InitializeComponent()
        MyBase.SetHeaderImage(ResourceImages.LoadBitmapResource(App.Resources.EncodedStringTable.ReadTextAt5030Len18()))
    End Sub

End Class
End Namespace
