Imports App.Resources

Public Class CountdownFormTests
    <Fact>
    Public Sub ContinueIsEnabledOnlyAfterTheCountdownAndCloses()
        Dim form As New CountdownForm("some text")
        form.Show()
        Assert.Equal("some text", form.messageLabel.Text)
        Assert.False(form.continueButton.Enabled)
        Assert.Equal(EncodedStringTable.ReadTextAt3468Len14() & "5" & EncodedStringTable.ReadTextAt3326Len2(), form.continueButton.Text)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While Not form.continueButton.Enabled AndAlso clock.ElapsedMilliseconds < 9000
            Application.DoEvents()
            Threading.Thread.Sleep(50)
            If clock.ElapsedMilliseconds < 5500 Then Assert.False(form.continueButton.Enabled)
        End While
        Assert.True(form.continueButton.Enabled)
        Assert.Equal(EncodedStringTable.ReadTextAt2622Len10(), form.continueButton.Text)
        form.continueButton.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheLinkClosesTheDialogAndAFailedStartIsLogged()
        ' The test run has no App.exe.config, so the site address is missing and its start fails.
        App.Strings.ErrorReporter.Close()
        Dim logged As Long = If(IO.File.Exists(App.Strings.ErrorReporter.LogPath), New IO.FileInfo(App.Strings.ErrorReporter.LogPath).Length, 0)
        Dim form As New CountdownForm("some text")
        form.Show()
        form.linkButton.PerformClick()
        Assert.True(form.IsDisposed)
        App.Strings.ErrorReporter.Close()
        Assert.True(New IO.FileInfo(App.Strings.ErrorReporter.LogPath).Length > logged)
    End Sub
End Class
