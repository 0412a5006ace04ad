''' <summary>ApTimer's jobs, driven through its real frmMain on the stand-in mount.</summary>
Public Class ApTimerTests
    Inherits FormTest

    ''' <summary>
    ''' Passing "ApTimer" clears that program's saved settings around each test, so the time starts
    ''' at zero and the action at Park Mount.
    ''' </summary>
    Public Sub New()
        MyBase.New("ApTimer")
    End Sub

    ''' <summary>
    ''' The same button connects and, clicked again, disconnects.
    ''' </summary>
    Private Function Connected() As ApTimer.frmMain
        Dim f As New ApTimer.frmMain
        f.Show()
        f.btnConnectScope.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SavedValuesThatDoNotFitLeaveTheDefaults()
        ' A word, 60 minutes and action index 2 are each ignored, and each control keeps its
        ' default.
        SaveSetting("ApTimer", "Timer", "Hours", "soon")
        SaveSetting("ApTimer", "Timer", "Minutes", "60")
        SaveSetting("ApTimer", "Timer", "Action", "2")
        Dim f As New ApTimer.frmMain
        f.Show()
        Assert.Equal({0D, 0D}, {f.nudHours.Value, f.nudMins.Value})
        Assert.Equal("Park Mount", f.cbxTimerAction.Text)
    End Sub

    <Fact>
    Public Sub ConnectArgumentConnectsAtStart()
        ' "CommandString V" is the version query sent right after connecting, so the program got
        ' through its connect.
        Dim output As String = StartWithConnect("ApTimer.exe", "CommandString V")
        Assert.Contains("Connected True", output)
        Assert.Contains("CommandString V", output)
    End Sub

    <Fact>
    Public Sub DisconnectRestoresTheButtons()
        Dim f As ApTimer.frmMain = Connected()

        f.btnConnectScope.PerformClick()

        Assert.Equal("Connect", f.btnConnectScope.Text)
        Assert.False(f.btnStartCountdown.Enabled)
        Assert.True(f.btnDriverSettings.Enabled)
        Assert.Contains("Connected False", Log.ToString)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub DriverSettingsShowsTheSetupDialogOfATemporaryDriver()
        Dim f As New ApTimer.frmMain
        f.Show()

        ' With no connection the click makes a driver only for the dialog; its one message box is
        ' closed and counted by the base class's timer, and no driver is left in _Telescope.
        f.btnDriverSettings.PerformClick()

        Assert.Contains("SetupDialog", Log.ToString)
        Assert.Single(Boxes)
        Assert.True(f.btnDriverSettings.Enabled)
        Assert.Null(PrivateField(f, "_Telescope"))
    End Sub

    <Fact>
    Public Sub CountdownStopsTrackingAtZero()
        Dim f As ApTimer.frmMain = Connected()
        f.nudSecs.Value = 2
        f.cbxTimerAction.SelectedIndex = 0

        ' With Stop Tracking and 2 s, halfway through the bar and the taskbar share one value out
        ' of 100 and tracking is still on; at zero tracking stops and the form resets, without
        ' parking.
        f.btnStartCountdown.PerformClick()

        Assert.False(f.btnStartCountdown.Enabled)
        Assert.True(WaitFor(Function() f.ProgressBar1.Value >= 50))
        Assert.Contains("SetProgressValue " & f.ProgressBar1.Value & " 100", Log.ToString)
        Assert.DoesNotContain("Tracking False", Log.ToString)
        Assert.True(WaitFor(Function() f.btnStartCountdown.Enabled))
        Assert.Contains("Tracking False", Log.ToString)
        Assert.DoesNotContain("Park", Log.ToString)
        Assert.Equal("00 : 00 : 00", f.lblCountdown.Text)
        Assert.Equal(Color.LightGreen, f.lblCountdown.BackColor)
        Assert.False(f.btnStopCountdown.Enabled)
    End Sub

    <Fact>
    Public Sub ZeroTimeParksAtOnce()
        Dim f As ApTimer.frmMain = Connected()
        ' All times are zero after the settings are cleared, so Park happens within the click and
        ' the buttons are already back.
        f.cbxTimerAction.SelectedIndex = 1

        f.btnStartCountdown.PerformClick()

        Assert.Contains("Park", Log.ToString)
        Assert.True(f.btnStartCountdown.Enabled)
        Assert.False(f.btnStopCountdown.Enabled)
    End Sub

    <Fact>
    Public Sub StopHaltsTheCountdownBeforeTheAction()
        Dim f As ApTimer.frmMain = Connected()
        f.nudSecs.Value = 2
        f.btnStartCountdown.PerformClick()
        ' The default action Park Mount is left in place, so the 2 s wait after Stop shows the
        ' countdown ended without acting.
        WaitFor(Function() f.ProgressBar1.Value > 0)

        f.btnStopCountdown.PerformClick()

        Assert.Equal(0, f.ProgressBar1.Value)
        Assert.True(f.btnStartCountdown.Enabled)
        Assert.False(f.btnStopCountdown.Enabled)
        WaitFor(Function() False, 2)
        Assert.DoesNotContain("Park", Log.ToString)
    End Sub

    <Fact>
    Public Sub LockDisablesTheTimeAndActionAndIsKept()
        Dim f As New ApTimer.frmMain
        f.Show()

        ' The lock disables time and action, and survives into a new form through the saved
        ' settings.
        f.chkLock.Checked = True
        Assert.False(f.nudHours.Enabled Or f.nudMins.Enabled Or f.nudSecs.Enabled Or f.cbxTimerAction.Enabled)
        f.Dispose()
        f = New ApTimer.frmMain
        f.Show()
        Assert.True(f.chkLock.Checked)
        Assert.False(f.nudHours.Enabled)

        f.chkLock.Checked = False
        Assert.True(f.nudHours.Enabled And f.nudMins.Enabled And f.nudSecs.Enabled And f.cbxTimerAction.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingIsRefusedWhileTheCountdownRuns()
        Dim f As ApTimer.frmMain = Connected()
        f.nudMins.Value = 1
        f.btnStartCountdown.PerformClick()

        ' While counting down, Close shows one message box and the form stays open; once stopped,
        ' Close disposes it.
        f.Close()
        Assert.Single(Boxes)
        Assert.False(f.IsDisposed)

        f.btnStopCountdown.PerformClick()
        f.Close()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub EachChangeIsSavedForTheNextStart()
        Dim f As New ApTimer.frmMain
        f.Show()
        f.nudHours.Value = 1
        f.nudMins.Value = 2
        f.nudSecs.Value = 3
        f.cbxTimerAction.SelectedIndex = 0
        ' The new form reads back each value set before Dispose.
        f.Dispose()

        f = New ApTimer.frmMain
        f.Show()
        Assert.Equal({1D, 2D, 3D}, {f.nudHours.Value, f.nudMins.Value, f.nudSecs.Value})
        Assert.Equal(0, f.cbxTimerAction.SelectedIndex)
    End Sub

End Class
