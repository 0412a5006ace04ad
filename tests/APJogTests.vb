''' <summary>APJog's jobs, driven through its real frmMain on the stand-in mount.</summary>
Public Class APJogTests
    Inherits FormTest

    ''' <summary>
    ''' Passing "APJog" has the base class clear that program's saved settings around each test, so
    ''' each form starts at Degrees and a distance of 1.
    ''' </summary>
    Public Sub New()
        MyBase.New("APJog")
    End Sub

    ''' <summary>
    ''' The form is shown first because PerformClick raises Click only on a visible, enabled button;
    ''' the mount starts at RA 0 h, Dec 0°.
    ''' </summary>
    Private Function Connected() As APJog.frmMain
        Dim f As New APJog.frmMain
        f.Show()
        f.btnConnect.PerformClick()
        Return f
    End Function

    ''' <summary>Raises a control's event as the mouse would, through its protected On... method.</summary>
    Private Shared Sub Raise(c As Control, onEvent As String, e As EventArgs)
        ' Looking the name up on Control lets one helper reach a Form's OnMouseMove as well as a
        ' combo box's OnClick.
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>The RA (hours) and Dec (degrees) of the last slew the mount was told.</summary>
    Private Function LastSlew() As Double()
        ' Only the most recent slew counts, and Last throws if none was logged;
        ' "SlewToCoordinatesAsync 0 0.5" gives {0, 0.5} once Skip(1) drops the method name.
        Dim line As String = Log.ToString.Split({vbLf}, StringSplitOptions.None).Last(Function(l) l.StartsWith("SlewToCoordinatesAsync "))
        Return line.Split(" "c).Skip(1).Select(Function(x) Double.Parse(x, Globalization.CultureInfo.InvariantCulture)).ToArray
    End Function

    Private Shared Function Format(f As APJog.frmMain, name As String, ParamArray args() As Object) As String
        Return f.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    <Fact>
    Public Sub SavedValuesThatDoNotFitFallBack()
        ' Index 3 is past the three units and 91 does not fit the distance, so the test expects
        ' Degrees and 1 instead, with no message box.
        SaveSetting("APJog", "Settings", "cbxMoveUnits", "3")
        SaveSetting("APJog", "Settings", "nudMoveDistance", "91")
        Dim f As New APJog.frmMain
        f.Show()
        Assert.Equal("Degrees", f.cbxMoveUnits.Text)
        Assert.Equal(1D, f.nudMoveDistance.Value)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub ConnectArgumentConnectsAtStart()
        ' The mount writes "Declination" only when the position is read, so seeing it means the
        ' program connected without any click.
        Dim output As String = StartWithConnect("APJog.exe", "Declination")
        Assert.Contains("Connected True", output)
    End Sub

    <Fact>
    Public Sub DisconnectBlanksThePositionAndDisablesTheMoves()
        Dim f As APJog.frmMain = Connected()

        f.btnDisconnect.PerformClick()

        Assert.Empty(Boxes)
        Assert.Contains("Connected False", Log.ToString)
        Assert.False(f.btnNorth.Enabled Or f.btnStop.Enabled Or f.btnDisconnect.Enabled)
        Assert.True(f.btnConnect.Enabled)
        Assert.True(WaitFor(Function() f.lblRA.Text = "" AndAlso f.lblDec.Text = ""))
    End Sub

    <Fact>
    Public Sub JogSlewsByTheDistanceAndShowsTheNewPosition()
        Dim f As APJog.frmMain = Connected()

        ' With the defaults of 1°, Dec goes to 0 + 1 and RA to 0 + 1/15 h, which is 4 minutes; at
        ' 4°/s the slew takes about a quarter second.
        f.btnNorthEast.PerformClick()

        Assert.False(f.btnNorth.Enabled)
        Assert.True(f.btnStop.Enabled)
        Assert.True(WaitFor(Function() f.btnNorth.Enabled))
        Assert.True(WaitFor(Function() f.lblDec.Text = "+01d  00m  00s"))
        Assert.Equal("00h  04m  00.0s", f.lblRA.Text)
    End Sub

    <Fact>
    Public Sub MovesConvertUnitsWrapRAAndHoldDecAtThePole()
        Dim f As APJog.frmMain = Connected()
        f.cbxMoveUnits.SelectedIndex = 1
        f.nudMoveDistance.Value = 30
        ' 30' is 0.5°; each wait lets the mount arrive and the buttons come back, since
        ' PerformClick ignores a disabled button.
        f.btnNorth.PerformClick()
        Assert.Equal({0, 0.5}, LastSlew())
        WaitFor(Function() f.btnNorth.Enabled)

        f.cbxMoveUnits.SelectedIndex = 2
        f.nudMoveDistance.Value = 36
        ' 36" is 0.01°, so from Dec 0.5 the target is 0.49 and RA is 0.01/15 h; nine places absorb
        ' floating-point error.
        f.btnSouthEast.PerformClick()
        Assert.Equal(0.01 / 15, LastSlew()(0), 9)
        Assert.Equal(0.49, LastSlew()(1), 9)
        WaitFor(Function() f.btnNorth.Enabled)

        f.cbxMoveUnits.SelectedIndex = 0
        f.nudMoveDistance.Value = 90
        ' 90° west is 6 h, so RA wraps from 0.01/15 − 6 to 24 − 6 + 0.01/15, and Dec 0.49 + 90 is
        ' held at 90.
        f.btnNorthWest.PerformClick()
        Assert.Equal(24 - 6 + 0.01 / 15, LastSlew()(0), 9)
        Assert.Equal(90, LastSlew()(1))
    End Sub

    <Fact>
    Public Sub StopAbortsTheSlewWhereTheMountIs()
        Dim f As APJog.frmMain = Connected()
        f.nudMoveDistance.Value = 90
        f.btnNorth.PerformClick()
        ' This wait never succeeds; it pumps messages for half a second of a 22.5 s slew, so Stop
        ' arrives mid-slew.
        WaitFor(Function() False, 0.5)

        f.btnStop.PerformClick()

        Assert.Contains("AbortSlew", Log.ToString)
        Assert.True(WaitFor(Function() f.btnNorth.Enabled))
        Dim scope As AstroPhysicsV2.Telescope = PrivateField(f, "_Scope")
        Dim dDec As Double = scope.Declination
        ' The wide range tolerates slow runs; a second later the Dec must be unchanged, so the
        ' mount really stopped.
        Assert.InRange(dDec, 0.5, 80)
        Assert.True(WaitFor(Function() f.lblDec.Text = Format(f, "FmtHMS", dDec, True)))
        WaitFor(Function() False, 1)
        Assert.Equal(dDec, scope.Declination)
    End Sub

    <Fact>
    Public Sub CalibrateSendsTheRawCommand()
        Dim f As APJog.frmMain = Connected()

        f.btnCalibrateNSEW.PerformClick()

        Assert.Contains("CommandString RAW,AutoCalibrateNSEW", Log.ToString)
        Assert.Empty(Boxes)
    End Sub

    <Fact>
    Public Sub OnTopIsKeptAndStepsAsideWhileTheUnitsAreChosen()
        Dim f As New APJog.frmMain
        f.Show()
        f.chkOnTop.Checked = True
        Assert.True(f.TopMost)

        Raise(f.cbxMoveUnits, "OnMouseLeave", EventArgs.Empty)
        Assert.True(f.chkOnTop.Checked)

        ' The click clears the check, disables it and drops TopMost; leaving the list, or moving
        ' over the form after a click, restores the check and enables it.
        Raise(f.cbxMoveUnits, "OnClick", EventArgs.Empty)
        Assert.False(f.chkOnTop.Checked Or f.chkOnTop.Enabled Or f.TopMost)
        Raise(f.cbxMoveUnits, "OnMouseLeave", EventArgs.Empty)
        Assert.True(f.chkOnTop.Checked And f.chkOnTop.Enabled)

        Raise(f.cbxMoveUnits, "OnClick", EventArgs.Empty)
        Raise(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        Assert.True(f.chkOnTop.Checked And f.chkOnTop.Enabled)
        f.Dispose()

        ' Starting checked shows the temporary clearing was not saved as False.
        f = New APJog.frmMain
        f.Show()
        Assert.True(f.chkOnTop.Checked)
    End Sub

    <Fact>
    Public Sub DistanceAndUnitsAreSavedForTheNextStart()
        Dim f As New APJog.frmMain
        f.Show()
        f.nudMoveDistance.Value = 12.25D
        f.cbxMoveUnits.SelectedIndex = 1
        f.Dispose()

        f = New APJog.frmMain
        f.Show()
        Assert.Equal(12.25D, f.nudMoveDistance.Value)
        Assert.Equal("Minutes", f.cbxMoveUnits.Text)
    End Sub

    <Fact>
    Public Sub PositionFormatting()
        Dim f As New APJog.frmMain
        Assert.Equal("-12d  30m  00s", Format(f, "FmtHMS", -12.5, False))
        Assert.Equal("+12d  30m  00s", Format(f, "FmtHMS", 12.5, True))
        Assert.Equal("12d  30m  00s", Format(f, "FmtHMS", 12.5, False))
        ' 0.99999° is 59' 59.964", shown as 59s: the seconds are dropped, not rounded up to 60.
        Assert.Equal("+00d  59m  59s", Format(f, "FmtHMS", 0.99999, True))
        Assert.Equal("05h  30m  00.0s", Format(f, "FmtHMSFrac", 5.5))
        Assert.Equal("-01h  30m  00.0s", Format(f, "FmtHMSFrac", -1.5))
        ' 59.96 s rounds to 60.0 at one decimal and carries into the minutes.
        Assert.Equal("01h  01m  00.0s", Format(f, "FmtHMSFrac", 1 + 59.96 / 3600))
    End Sub

End Class
