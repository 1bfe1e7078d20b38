using System;
using System.Diagnostics;
using System.Drawing;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using SplashScreen;
using Xunit;

public class SplashFormTests
{
    static void WaitFor(Func<bool> condition)
    {
        Stopwatch clock = Stopwatch.StartNew();
        while (!condition() && clock.ElapsedMilliseconds < 5000) { Application.DoEvents(); Thread.Sleep(50); }
        Assert.True(condition());
    }

    static Label Message(SplashForm splash)
    {
        return (Label)typeof(SplashForm).GetField("messageLabel", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(splash);
    }

    [Fact]
    public void SplashShowsOnItsOwnThreadWithProgressAndStatusThenCloses()
    {
        SplashForm.ShowSplash();
        SplashForm splash = SplashForm.GetInstance();
        WaitFor(() => splash.Visible);
        SplashForm.SetProgressValue(40);
        Assert.Equal(2, SplashForm.GetProgressTextLength());
        SplashForm.SetStatusText("loading");
        Assert.Equal("loading", SplashForm.GetStatusText());
        SplashForm.SetStatusColor(Color.Red);
        Assert.Equal(Color.Red, Message(splash).ForeColor);
        Assert.Equal(SplashColors.LabelBackColor, Message(splash).BackColor);
        SplashForm.CloseSplash();
        WaitFor(() => !splash.Visible);
    }

    [Fact]
    public void ShowingWithAMaximumShowsANewCurrentSplash()
    {
        SplashForm before = new SplashForm();
        Assert.Same(before, SplashForm.GetInstance());
        SplashForm.ShowSplash(50);
        SplashForm splash = SplashForm.GetInstance();
        Assert.NotSame(before, splash);
        WaitFor(() => splash.Visible);
        SplashForm.SetProgressValue(100);
        Assert.Equal(3, SplashForm.GetProgressTextLength());
        splash.Close();
        WaitFor(() => !splash.Visible);
    }
}
