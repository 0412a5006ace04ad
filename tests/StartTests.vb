''' <summary>Each program's window loads from its real frmMain and connects to the stand-in mount.</summary>
Public Class ApTimerStartTests
    Inherits FormTest

    ''' <summary>
    ''' Clears ApTimer's saved settings around the test, so only the four written below are loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New("ApTimer")
    End Sub

    <Fact>
    Public Sub LoadsSavedSettingsAndConnects()
        ' Hours, minutes, seconds and action index 0 are read back into the controls, the action
        ' showing as Stop Tracking.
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

        ' Once connected, the button becomes a green Disconnect, the countdown can start and
        ' driver settings are off; vbLf joins the two mount lines, so the version query comes
        ' straight after connecting.
        Assert.Equal("Disconnect", f.btnConnectScope.Text)
        Assert.Equal(Color.LightGreen, f.btnConnectScope.BackColor)
        Assert.True(f.btnStartCountdown.Enabled)
        Assert.False(f.btnDriverSettings.Enabled)
        Assert.Contains("Connected True" & vbLf & "CommandString V", Log.ToString)
        Assert.Empty(Boxes)
    End Sub

End Class

''' <summary>
''' The same check for APJog, with its own settings section and controls.
''' </summary>
Public Class APJogStartTests
    Inherits FormTest

    Public Sub New()
        MyBase.New("APJog")
    End Sub

    <Fact>
    Public Sub LoadsSavedSettingsAndConnects()
        ' Index 2 should load as Seconds; _Util is created at load, and the moves stay off until
        ' connected.
        SaveSetting("APJog", "Settings", "nudMoveDistance", "2.5")
        SaveSetting("APJog", "Settings", "cbxMoveUnits", "2")
        SaveSetting("APJog", "Settings", "chkOnTop", "True")
        Dim f As New APJog.frmMain
        f.Show()
        Assert.StartsWith("Astro-Physics Jog Scope - v", f.Text)
        Assert.Equal(2.5D, f.nudMoveDistance.Value)
        Assert.Equal("Seconds", f.cbxMoveUnits.Text)
        Assert.True(f.chkOnTop.Checked)
        Assert.NotNull(PrivateField(f, "_Util"))
        Assert.False(f.btnNorth.Enabled Or f.btnStop.Enabled)

        f.btnConnect.PerformClick()

        Assert.Contains("Connected True", Log.ToString)
        ' The mount starts at 0, 0, with a sign on Dec; every move button and Disconnect are then
        ' on, Connect is off, and the position timer runs.
        Assert.Equal("00h  00m  00.0s", f.lblRA.Text)
        Assert.Equal("+00d  00m  00s", f.lblDec.Text)
        For Each b As Button In {f.btnNorth, f.btnNorthEast, f.btnEast, f.btnSouthEast, f.btnSouth, f.btnSouthWest, f.btnWest, f.btnNorthWest, f.btnStop, f.btnCalibrateNSEW, f.btnDisconnect}
            Assert.True(b.Enabled, b.Name)
        Next
        Assert.False(f.btnConnect.Enabled)
        Assert.True(f.tmrQueryRADec.Enabled)
        Assert.Empty(Boxes)
    End Sub

End Class
