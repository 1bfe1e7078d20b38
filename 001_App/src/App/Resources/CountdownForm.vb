' Shows a message above a continue button whose caption counts down once per timer tick and
' enables the button at zero, while a link button opens a web page.
Imports DevExpress.XtraBars

Namespace App.Resources
Public Class CountdownForm

    ''' <summary>
    ''' Count shown in the caption, lowered once per tick and never below zero.
    ''' </summary>
    Dim secondsLeft As Integer = 5

    Public Sub New(ByVal message As String)
        InitializeComponent()
        continueButton.Text = EncodedStringTable.ReadTextAt3468Len14() & secondsLeft & EncodedStringTable.ReadTextAt3326Len2()
        messageLabel.Text = message
        countdownTimer.Start()
    End Sub

    Private Sub linkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
        ' A failed launch goes to the error reporter instead of propagating.
        Try
            System.Diagnostics.Process.Start(Definitions.WebSiteReminderBeta)
        Catch ex As Exception
            ErrorReporter.Report(ex)
        End Try
    End Sub

    Private Sub continueButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub countdownTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Starting at 5, ticks one to five show 4 down to 0, and the sixth tick enables the
        ' button.
        If secondsLeft = 0 Then
            continueButton.Enabled = True
            continueButton.Text = EncodedStringTable.ReadTextAt2622Len10()
            Exit Sub
        End If
        secondsLeft -= 1
        continueButton.Text = EncodedStringTable.ReadTextAt3468Len14() & secondsLeft & EncodedStringTable.ReadTextAt3500Len10()
    End Sub

End Class
End Namespace
