''' <summary>Each program's window loads from its real frmMain and connects to the stand-in mount.</summary>
Public Class ApTimerStartTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("ApTimer")
    End Sub

    <Fact>
    Public Sub LoadsSavedSettingsAndConnects()
        SaveSetting("ApTimer", "Timer", "Minutes", "25")
        Dim f As New ApTimer.frmMain
        f.Show()
        Assert.StartsWith("Astro-Physics V2 Driver Timer - v", f.Text)
        Assert.Equal(25D, f.nudMins.Value)

        f.btnConnectScope.PerformClick()

        Assert.Equal("Disconnect", f.btnConnectScope.Text)
        Assert.Contains("Connected True", Log.ToString)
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
