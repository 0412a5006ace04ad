Public Class frmMain

    ''' <summary>
    ''' Both objects are late bound, so every member call on them is resolved at run time.
    ''' </summary>
    Dim _Util = Nothing
    Dim _Scope = Nothing
    ''' <summary>
    ''' Stays False while settings are restored, so the change handlers do not write the values they
    ''' are loading back to the registry.
    ''' </summary>
    Dim _FormLoaded As Boolean = False

#Region "Form startup/shutdown code"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the UI thread's culture setting to en-US so we don't go into comma for decimal world
        ' which causes some drivers to fail due to us passing in the floating point numbers only
        ' expecting periods.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        ' Set before any driver value is read or formatted.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("en-US")

        ' Update the main form with the current version
        Dim myFileVer As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Me.Text = Me.Text & " - v" & myFileVer.FileMajorPart & "." & myFileVer.FileMinorPart & "." & myFileVer.FileBuildPart & "." & myFileVer.FilePrivatePart

        ' Restore the settings from last execution
        RestoreSettings()

        ' Disable the buttons (until we successfully connect)
        EnableMoveButtons(False, True)

        ' Create a helper object
        Try
            _Util = CreateObject("DriverHelper.Util")
        Catch Ex As Exception
            MsgBox("Error Creating Driverhelper.Util (is the ASCOM platform installed?): " & Ex.Message)
        End Try

        ' ** Parse command line
        For Each s As String In My.Application.CommandLineArgs
            ' Runs before _FormLoaded is set, so a connect from the command line happens during
            ' form load.
            If s.ToLower = "-connect" Then btnConnect_Click(btnConnect, EventArgs.Empty)
        Next

        ' Let the rest of the form know that loading is done
        _FormLoaded = True

    End Sub

    Private Sub RestoreSettings()
        ' Restore the settings from last execution

        ' Units
        Try
            ' A stored index outside the list throws, and the catch falls back to Degrees.
            Me.cbxMoveUnits.SelectedIndex = Val(GetSetting("APJog", "Settings", Me.cbxMoveUnits.Name, "0"))
        Catch ex As Exception
            Me.cbxMoveUnits.SelectedIndex = 0
        End Try

        ' Always on top
        Try
            ' Any stored text other than "false" (in any case) counts as checked.
            Me.chkOnTop.Checked = IIf(GetSetting("APJog", "Settings", Me.chkOnTop.Name, "False").ToLower = "false", False, True)
        Catch ex As Exception
            Me.chkOnTop.Checked = True
        End Try

        ' Move distance
        Try
            ' A stored value outside 0 to 90 throws, and the catch falls back to 1.
            Me.nudMoveDistance.Value = Val(GetSetting("APJog", "Settings", Me.nudMoveDistance.Name, "1"))
        Catch ex As Exception
            Me.nudMoveDistance.Value = 1
        End Try


    End Sub
#End Region

#Region "FormatText"

    ''' <summary>
    ''' Formats signed degrees by truncating each field, with no rounding. For example, -12.5 gives
    ''' "-12d  30m  00s", and 12.5 with bShowPlus gives "+12d  30m  00s".
    ''' </summary>
    Private Function FmtHMS(ByVal dHMS As Double, ByVal bShowPlus As Boolean) As String

        Dim sH As String, sM As String, sS As String, sHMS As String
        Dim nLng As Long
        Dim s As String = "+"

        If dHMS < 0 Then
            dHMS = -dHMS
            s = "-"
        End If

        nLng = Fix(dHMS)
        sH = nLng.ToString.PadLeft(2, "0")
        dHMS = (dHMS - nLng) * 60

        nLng = Fix(dHMS)
        sM = nLng.ToString.PadLeft(2, "0")
        dHMS = (dHMS - nLng) * 60

        nLng = Fix(dHMS)
        sS = nLng.ToString.PadLeft(2, "0")

        sHMS = sH & "d  " & sM & "m  " & sS & "s"

        If bShowPlus Or s = "-" Then sHMS = s & sHMS

        Return sHMS

    End Function

    Private Function FmtHMSFrac(ByVal dHMS As Double) As String

        Dim sH As String, sM As String, sS As String, sHMS As String
        Dim nH As Long, nM As Long
        Dim dS As Double
        Dim sNeg As String = ""

        If dHMS < 0 Then
            dHMS = -dHMS
            sNeg = "-"
        End If

        ' Rounds to the nearest tenth of a second (36000 tenths per hour) before splitting, so
        ' 59.96s carries into the next minute instead of printing 60.0. For example, 1.5 hours
        ' gives 54000, which prints as "01h  30m  00.0s".
        dHMS = Fix(0.5 + 36000 * dHMS)

        nH = Fix(dHMS / 36000)
        dHMS = dHMS - (nH * 36000)

        nM = Fix(dHMS / 600)
        dS = (dHMS - (nM * 600)) / 10

        sH = nH.ToString.PadLeft(2, "0")
        sM = nM.ToString.PadLeft(2, "0")

        sS = dS.ToString("0.0").PadLeft(4, "0")
        sHMS = sH & "h  " & sM & "m  " & sS & "s"

        If sNeg = "-" Then sHMS = sNeg & sHMS

        Return sHMS

    End Function
#End Region

#Region "Buttons"

    Private Sub EnableMoveButtons(ByVal bEnable As Boolean, Optional ByVal bDoStopButtonToo As Boolean = False)

        ' Enable/Disable the STOP button
        If bDoStopButtonToo Then btnStop.Enabled = bEnable

        ' If the move buttons already match bEnable, nothing else changes.
        If btnNorth.Enabled = bEnable Then Return

        ' Enable/Disable the move buttons
        btnNorth.Enabled = bEnable
        btnSouth.Enabled = bEnable
        btnEast.Enabled = bEnable
        btnWest.Enabled = bEnable
        btnNorthWest.Enabled = bEnable
        btnNorthEast.Enabled = bEnable
        btnSouthEast.Enabled = bEnable
        btnSouthWest.Enabled = bEnable
        btnCalibrateNSEW.Enabled = bEnable


    End Sub

#End Region

#Region "Connect/Disconnect"

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        ' Disable the Connect button so users don't try it more than once
        Me.btnConnect.Enabled = False

        Try

            ' Create us a new telescope
            _Scope = CreateObject("AstroPhysicsV2.Telescope")
            _Scope.Connected = True

            ' Get the current ra/dec
            QueryRaDec()

            btnDisconnect.Enabled = True

            ' Enable the Move buttons if we connected successfully
            EnableMoveButtons(True, True)

            tmrQueryRADec.Start()

        Catch ex As Exception
            MsgBox("Error connecting to the AP V2 Driver: " & ex.Message)
            ' Release a half-set-up object so the next Connect starts from a new one.
            If _Scope IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(_Scope) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Scope)
            _Scope = Nothing

            ' Re-enabled this to let them mess with things
            btnConnect.Enabled = True

        End Try

    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click

        ' Disable the Disconnect button so user's don't try again while we're processing this request (or to prevent
        ' them from trying to do it again).
        btnDisconnect.Enabled = False

        ' Try to disconnect the COM object
        If Not _Scope Is Nothing Then
            Try

                ' Un-Ref the telescope so we disconnect from it, being good shepherds and all that.
                Try
                    _Scope.Connected = False
                    ' Releases the COM reference now rather than waiting for garbage collection.
                    If System.Runtime.InteropServices.Marshal.IsComObject(_Scope) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Scope)
                Catch ex As Exception
                    MsgBox("Error occurred when disconnecting from the AP V2 Driver: " & ex.Message)
                End Try

            Finally
                ' Cleared even if the driver throws, so the timers and moves treat the scope as
                ' gone.
                _Scope = Nothing
            End Try
        End If

        ' Disable the move buttons on the main form
        EnableMoveButtons(False, True)

        ' Re-enable the connect button
        btnConnect.Enabled = True

    End Sub


#End Region

#Region "RA/Dec"

    Private Sub tmrQueryRADec_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrQueryRADec.Tick

        QueryRaDec()

    End Sub

    Private _InRaDec As Boolean = False
    Private Sub QueryRaDec()

        ' No reentrancy
        If Not _InRaDec Then
            ' Stops a second tick from running while a driver call is still in progress.
            _InRaDec = True

            Try

                If Not _Scope Is Nothing Then

                    Dim dRA As Double, dDec As Double

                    dRA = _Scope.RightAscension
                    dDec = _Scope.Declination

                    Me.lblDec.Text = FmtHMS(dDec, True)
                    Me.lblRA.Text = FmtHMSFrac(dRA)
                Else

                    ' The query timer keeps ticking after a disconnect, and this branch blanks the
                    ' labels.
                    Me.lblDec.Text = ""
                    Me.lblRA.Text = ""

                End If

            Catch ex As Exception

                System.Console.WriteLine("Error getting RA/Dec: " & ex.Message)
                Me.lblDec.Text = "Error"
                Me.lblRA.Text = "Error"

            End Try

            _InRaDec = False
        End If

        ' Reapplies the on-top choice on every call, about once a second while the timer runs.
        Me.TopMost = chkOnTop.Checked

    End Sub


#End Region

#Region "MoveButtons"

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

        ' Abort any slewing
        Try
            If Not _Scope Is Nothing Then _Scope.AbortSlew()
        Catch exAbort As Exception
            MsgBox("Error aborting slew: " & exAbort.Message)
        End Try

    End Sub

    Private Sub btnNorthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorthWest.Click
        ' -RA, +Dec
        MoveScope(-1, 1)
    End Sub

    Private Sub btnSouth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouth.Click
        ' 0 RA, - Dec
        MoveScope(0, -1)
    End Sub

    Private Sub btnSouthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouthWest.Click
        ' -RA, - Dec
        MoveScope(-1, -1)
    End Sub

    Private Sub btnEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEast.Click
        ' +RA,  0 Dec
        MoveScope(1, 0)
    End Sub

    Private Sub btnWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWest.Click
        ' -RA, 0 Dec
        MoveScope(-1, 0)
    End Sub

    Private Sub btnNorthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorthEast.Click
        ' +RA, + Dec
        MoveScope(1, 1)
    End Sub

    Private Sub btnNorth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorth.Click
        ' 0 RA, + Dec
        MoveScope(0, 1)
    End Sub

    Private Sub btnSouthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouthEast.Click
        ' + RA, - Dec
        MoveScope(1, -1)
    End Sub


    Private Sub MoveScope(ByVal EastDir As Double, ByVal NorthDir As Double)

        If _Scope IsNot Nothing Then

            Try

                Dim dRA As Double, dDec As Double
                Dim dCurRA As Double, dCurDec As Double
                Dim dConvFactor As Double

                ' Grab the current RA/Dec
                dCurRA = _Scope.RightAscension
                dCurDec = _Scope.Declination

                ' Figure out the conversion factor
                dConvFactor = 1
                ' Index 0 is Degrees, 1 is Minutes and 2 is Seconds, matching the order of the
                ' designer's item list. Any other index, including -1, is treated as degrees.
                If cbxMoveUnits.SelectedIndex = 1 Then
                    dConvFactor = 1 / 60
                ElseIf cbxMoveUnits.SelectedIndex = 2 Then
                    dConvFactor = 1 / 3600
                End If

                ' Update the RA/Dec based upon the convert factor and which direction we're going
                dRA = dCurRA + EastDir * dConvFactor * Convert.ToDouble(nudMoveDistance.Value) / 15 ' RA is in hours, so we do /15
                dDec = dCurDec + NorthDir * dConvFactor * Convert.ToDouble(nudMoveDistance.Value)

                ' Sanity checks
                Do While dRA < 0 : dRA = dRA + 24 : Loop : dRA = dRA Mod 24
                ' Dec is clamped rather than wrapped, so a move past a pole stops at the pole.
                If dDec > 90 Then
                    dDec = 90
                ElseIf dDec < -90 Then
                    dDec = -90
                End If

                ' Move the scope
                _Scope.SlewToCoordinatesAsync(dRA, dDec)

                ' Disable the move buttons on the main form until the slew is complete
                EnableMoveButtons(False, False)

                ' Start checking for our slewing to be complete.
                tmrCheckSlew.Start()

            Catch ex As Exception
                MsgBox("Error slewing scope: " & ex.Message)
            End Try

        End If

    End Sub

    Private Sub tmrCheckSlew_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckSlew.Tick

        If Not _Scope Is Nothing Then

            Try

                ' Errors are swallowed and the timer keeps polling. The move buttons stay disabled
                ' until Slewing reads False.
                If _Scope.Slewing = False Then

                    ' Enable the move buttons
                    EnableMoveButtons(True, False)

                    ' No need to check again
                    tmrCheckSlew.Stop()

                End If

            Catch ex As Exception
            End Try

        End If

    End Sub


    Private Sub chkOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnTop.CheckedChanged
        Me.TopMost = chkOnTop.Checked

        ' The registry key is the control name, the same key RestoreSettings reads.
        If _FormLoaded Then SaveSetting("APJog", "Settings", sender.Name.ToString, chkOnTop.Checked.ToString)

    End Sub
#End Region

    Private Sub nudMoveDistance_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMoveDistance.ValueChanged

        If _FormLoaded Then SaveSetting("APJog", "Settings", sender.Name.ToString, sender.Value.ToString)

    End Sub

    Dim _TopMostSave As Boolean
    Private Sub cbxMoveUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxMoveUnits.Click
        ' While the unit list is in use, the on-top option is saved, unchecked and disabled.
        ' Unchecking fires CheckedChanged, which saves False to the registry until the state is
        ' restored.
        If Me.chkOnTop.Enabled Then
            _TopMostSave = Me.chkOnTop.Checked
            Me.chkOnTop.Checked = False
            Me.chkOnTop.Enabled = False
        End If
    End Sub

    Private Sub cbxMoveUnits_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxMoveUnits.MouseLeave
        ' Restores the on-top state saved on click and re-enables the checkbox. This save also
        ' goes through CheckedChanged.
        If Not Me.chkOnTop.Enabled Then
            Me.chkOnTop.Checked = _TopMostSave
            Me.chkOnTop.Enabled = True
        End If
    End Sub

    Private Sub cbxMoveUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMoveUnits.SelectedIndexChanged

        If _FormLoaded Then SaveSetting("APJog", "Settings", sender.Name.ToString, cbxMoveUnits.SelectedIndex.ToString)

    End Sub


    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        ' Only acts after a combo click has disabled the checkbox, so ordinary mouse moves do
        ' nothing.
        If Not Me.chkOnTop.Enabled Then
            Me.chkOnTop.Enabled = True
            Me.chkOnTop.Checked = _TopMostSave
        End If

    End Sub

    Private Sub btnCalibrateNSEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibrateNSEW.Click
        Try
            ' Send the command
            _Scope.CommandString("RAW,AutoCalibrateNSEW", True)

        Catch ex As Exception
            MsgBox("Error sending command: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)

            Return
        End Try
    End Sub
End Class
