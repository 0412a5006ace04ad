''' <summary>Each program's window loads from its real frmMain and connects to the stand-in mount.</summary>
Public Class ApTimerStartTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("ApTimer")
    End Sub

    <Fact>
    Public Sub LoadsSavedSettingsAndConnects()
        SaveSetting("ApTimer", "Timer", "Hours", "2")
        SaveSetting("ApTimer", "Timer", "Minutes", "25")
        SaveSetting("ApTimer", "Timer", "Seconds", "7")
        SaveSetting("ApTimer", "Timer", "Action", "0")
        Dim f As New ApTimer.frmMain
        f.Show()
        Assert.StartsWith("Astro-Physics V2 Driver Timer - v", f.Text)
        Assert.Equal({2D, 25D, 7D}, {f.nudHours.Value, f.nudMins.Value, f.nudSecs.Value})
        Assert.Equal("Stop Tracking", f.cbxTimerAction.Text)

        f.btnConnectScope.PerformClick()

        Assert.Equal("Disconnect", f.btnConnectScope.Text)
        Assert.Equal(Color.LightGreen, f.btnConnectScope.BackColor)
        Assert.True(f.btnStartCountdown.Enabled)
        Assert.False(f.btnDriverSettings.Enabled)
        Assert.Contains("Connected True" & vbLf & "CommandString V", Log.ToString)
        Assert.Empty(Boxes)
    End Sub

End Class

Public Class APJogStartTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("APJog")
    End Sub

    <Fact>
    Public Sub LoadsSavedSettingsAndConnects()
        SaveSetting("APJog", "Settings", "nudMoveDistance", "2.5")
        Dim f As New APJog.frmMain
        f.Show()
        Assert.StartsWith("Astro-Physics Jog Scope - v", f.Text)
        Assert.Equal(2.5D, f.nudMoveDistance.Value)

        f.btnConnect.PerformClick()

        Assert.True(f.btnNorth.Enabled)
        Assert.Contains("Connected True", Log.ToString)
        Assert.Empty(Boxes)
    End Sub

End Class
