Namespace App.Resources
''' <summary>
''' The program's dialog window: a title bar over a body panel, with the caption icons.
''' </summary>
Public Class BaseDialog
    Inherits BaseForm

    Friend titleBar As New Label() With {.Dock = DockStyle.Top}
    Friend bodyPanel As New Panel() With {.Dock = DockStyle.Fill}
    Friend closeIcon As New PictureBox() With {.Size = New Size(18, 18)}
    Friend minimizeIcon As New PictureBox() With {.Size = New Size(18, 18)}
    Friend captionImage As New PictureBox() With {.Size = New Size(18, 18)}
    Friend optionsIcon As New PictureBox() With {.Size = New Size(18, 18)}

    Public Sub New()
        Controls.AddRange(New Control() {bodyPanel, titleBar, closeIcon, minimizeIcon, captionImage, optionsIcon})
    End Sub

    Protected Sub ApplyClientSize(ByVal size As Size)
        ClientSize = size
    End Sub
End Class

''' <summary>
''' Addresses the program opens, from its settings file (App.exe.config).
''' </summary>
Friend Class Definitions
    Friend Shared ReadOnly Property WebSiteReminderBeta As String
        Get
            Return Configuration.ConfigurationManager.AppSettings(NameOf(WebSiteReminderBeta))
        End Get
    End Property
End Class
End Namespace
