' Runs a countdown timer for a COM telescope driver and, when the countdown reaches zero, either
' stops the mount's tracking or parks it. The form connects through a late-bound COM object kept
' in _Telescope, and that object is shared by the connect, settings and action code. The connect
' button's caption is the connection state that UpdateButtons reads. A Stopwatch started on Start
' is compared on every timer tick against the duration in the spinners. The duration, action and
' lock settings persist through SaveSetting and GetSetting under the Timer section.
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.Globalization
Imports System.Threading

Public Class frmMain

    Dim _Telescope As Object = Nothing
    Dim _MountVersion As String = ""
    Dim m_cButtonBackColor As Color
    Dim _AppName As String = "ApTimer"
    Dim _StopWatch As Stopwatch
    Dim m_cOriginalBackColor As Color
    Dim m_cButtonForeColor As System.Drawing.Color
    Dim g_sAppVersion As String

    ''' <summary>
    ''' Refuses to close while the tick timer is enabled, because closing then would drop the
    ''' pending mount action.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If tmrUpdate.Enabled Then
            MsgBox("Please stop timer before exiting!", vbExclamation)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim myversion As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        ' Builds the caption suffix from all four file-version parts, for example v1.2.0.5.
        g_sAppVersion = "v" & myversion.FileMajorPart & "." & myversion.FileMinorPart & "." & myversion.FileBuildPart & "." & myversion.FilePrivatePart
        Me.Text = Me.Text + " - " + g_sAppVersion

        'make sure the period is used as a decimal seperator!
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")

        m_cOriginalBackColor = lblCountdown.BackColor
        m_cButtonForeColor = btnStopCountdown.ForeColor

        ' Restoring values into the controls can raise their change handlers, which write the same
        ' values straight back to the stored settings.
        RestoreSettings()
        'if -connect parameter is given then auto connect on application start
        For Each s As String In My.Application.CommandLineArgs
            ' Lower-casing makes the switch match case-insensitively; it simulates a click so it
            ' runs the same path as a manual connect.
            Select Case s.ToLower
                Case "-connect"
                    btnConnectScope_Click(btnConnectScope, EventArgs.Empty)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Each value is loaded in its own Try so one bad or out-of-range stored value leaves only that
    ''' control at its designer value.
    ''' </summary>
    Private Sub RestoreSettings()
        Try
            nudHours.Value = GetSetting(_AppName, "Timer", "Hours", "0")
        Catch ex As Exception

        End Try

        Try
            nudMins.Value = GetSetting(_AppName, "Timer", "Minutes", "0")
        Catch ex As Exception

        End Try

        Try
            nudSecs.Value = GetSetting(_AppName, "Timer", "Seconds", "0")
        Catch ex As Exception

        End Try

        Try
            ' The stored string converts implicitly to an index; a missing or invalid entry falls
            ' back to index 1, the park action.
            cbxTimerAction.SelectedIndex = GetSetting(_AppName, "Timer", "Action", "1")
        Catch ex As Exception
            cbxTimerAction.SelectedIndex = 1
        End Try

        Try
            ' chkLock_CheckedChanged stores the flag as "True" or "False", so anything other than
            ' exactly "False" restores as checked.
            chkLock.Checked = IIf(GetSetting(_AppName, "Timer", "LockSettings", "False") = "False", False, True)
        Catch ex As Exception
            chkLock.Checked = False
        End Try
    End Sub

    Private Sub btnConnectScope_Click(sender As System.Object, e As System.EventArgs) Handles btnConnectScope.Click
        ' Both buttons are disabled while the COM calls run so a second click cannot start a
        ' parallel connect or setup dialog.
        btnConnectScope.Enabled = False
        btnDriverSettings.Enabled = False

        ' The caption is the only record of whether a connection is open, so it decides between
        ' the connect and disconnect paths.
        If btnConnectScope.Text = "Connect" Then
            Try

                _Telescope = CreateObject("AstroPhysicsV2.Telescope")

                If _Telescope Is Nothing Then
                    Throw New Exception("Failed to create telescope object (is Null!)")
                End If

                _Telescope.Connected = True
                ' The reply to the "V" command string is stored in _MountVersion.
                _MountVersion = _Telescope.CommandString("V")

                'we succeeded so lets color the connect button and change its caption
                m_cButtonBackColor = sender.BackColor
                btnConnectScope.Text = "Disconnect"

                btnConnectScope.BackColor = Color.LightGreen

                btnStartCountdown.BackColor = Color.LightGreen

            Catch ex As Exception
                MsgBox("Error connecting to Telescope: " & ex.Message)
                ' On failure the partly created object is released and cleared so the next connect
                ' starts from a fresh object.
                If _Telescope IsNot Nothing Then
                    If System.Runtime.InteropServices.Marshal.IsComObject(_Telescope) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Telescope)
                    _Telescope = Nothing
                End If
                btnConnectScope.Enabled = True
            End Try
        Else
            Try
                If Not _Telescope Is Nothing Then
                    ' A failing disconnect is ignored so the COM reference below is still
                    ' released.
                    Try
                        _Telescope.Connected = False
                    Catch ex As Exception
                        'ignore any exceptions here
                    End Try
                    If System.Runtime.InteropServices.Marshal.IsComObject(_Telescope) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Telescope)
                End If
            Catch ex As Exception
                If System.Runtime.InteropServices.Marshal.IsComObject(_Telescope) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(_Telescope)
                MsgBox("Error releasing telescope COM object: " & ex.Message)
                btnConnectScope.Enabled = True
            Finally
                ' Clearing the reference in Finally means the form treats the mount as gone even
                ' if releasing it failed.
                _Telescope = Nothing
            End Try
            btnConnectScope.Text = "Connect"
            btnConnectScope.BackColor = m_cButtonBackColor
        End If
        btnConnectScope.Enabled = True

        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Start is enabled only while connected; the driver settings button is enabled only while
    ''' disconnected.
    ''' </summary>
    Private Sub UpdateButtons()
        Dim bIsConnected As Boolean = False

        If btnConnectScope.Text = "Disconnect" Then
            bIsConnected = True
        End If
        btnStartCountdown.Enabled = bIsConnected
        btnDriverSettings.Enabled = Not bIsConnected
    End Sub

    Private Sub btnDriverSettings_Click(sender As System.Object, e As System.EventArgs) Handles btnDriverSettings.Click
        btnDriverSettings.Enabled = False
        Dim scope_progid As String = "AstroPhysicsV2.Telescope"
        Dim obj As Object = Nothing
        Try
            ' With no connection, a temporary object is created just to show the dialog, and the
            ' Finally block releases it afterwards.
            If _Telescope Is Nothing Then
                'create a temporary scope to display the settings
                obj = CreateObject(scope_progid)
            Else
                obj = _Telescope
            End If
            If obj Is Nothing Then
                MsgBox("Error opening ASCOM setup dialog. Please check that the AstroPhysicsV2.Telescope driver is installed!", MsgBoxStyle.Exclamation)
            Else
                'call the settings dialog
                obj.SetupDialog()
            End If
        Catch ex As Exception
            MsgBox("Error opening ASCOM setup dialog. Please check that the AstroPhysicsV2.Telescope driver is installed: " + ex.Message, MsgBoxStyle.Exclamation)
        Finally
            'release  the created object, is not pefromed on the already connected object that we received as a paramter!
            If _Telescope Is Nothing Then ReleaseCOMObject(obj)
        End Try
        btnDriverSettings.Enabled = True
    End Sub

    Private Sub btnStartCountdown_Click(sender As System.Object, e As System.EventArgs) Handles btnStartCountdown.Click

        btnStopCountdown.Enabled = True
        btnStartCountdown.Enabled = False

        btnStopCountdown.BackColor = Color.Red
        btnStopCountdown.ForeColor = Color.Black
        btnStartCountdown.BackColor = m_cButtonBackColor
        lblCountdown.BackColor = m_cOriginalBackColor

        ' Each start creates a new stopwatch, so a restarted countdown always begins from the full
        ' duration.
        _StopWatch = Stopwatch.StartNew
        ' Started before the first update, so with 00:00:00 set the update stops it again.
        tmrUpdate.Start()
        UpdateTimer()

    End Sub

    Private Sub btnStopCountdown_Click(sender As System.Object, e As System.EventArgs) Handles btnStopCountdown.Click
        ' The timer is stopped first so no later tick can reach zero and run the mount action
        ' after the user has cancelled.
        tmrUpdate.Stop()
        btnStopCountdown.Enabled = False
        UpdateButtons()


        btnStartCountdown.BackColor = Color.LightGreen
        btnStopCountdown.ForeColor = m_cButtonForeColor
        btnStopCountdown.BackColor = m_cButtonBackColor

        ProgressBar1.Value = 0

    End Sub

    Private Sub nudHours_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudHours.ValueChanged
        Try
            SaveSetting(_AppName, "Timer", "Hours", nudHours.Value)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub nudMins_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudMins.ValueChanged
        Try
            SaveSetting(_AppName, "Timer", "Minutes", nudMins.Value)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub nudSecs_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudSecs.ValueChanged
        Try
            SaveSetting(_AppName, "Timer", "Seconds", nudSecs.Value)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbxTimerAction_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbxTimerAction.SelectedIndexChanged
        Try
            SaveSetting(_AppName, "Timer", "Action", cbxTimerAction.SelectedIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tmrUpdate_Tick(sender As System.Object, e As System.EventArgs) Handles tmrUpdate.Tick
        UpdateTimer()
    End Sub

    Private Sub UpdateTimer()

        ' The duration is rebuilt from the spinners on every call, so any change made while the
        ' countdown runs takes effect on the next tick.
        Dim CountdownTime As New System.TimeSpan(Convert.ToInt32(nudHours.Value), Convert.ToInt32(nudMins.Value), Convert.ToInt32(nudSecs.Value))

        Dim CurrentTime As System.TimeSpan = CountdownTime.Subtract(_StopWatch.Elapsed)

        ' A zero duration or an elapsed time at or past the duration goes to the else branch, so
        ' the division below never has a zero divisor.
        If CurrentTime.TotalSeconds > 0.0 Then

            ' Hours come from TotalHours rather than Hours, so 26 hours 5 minutes shows as "26 :
            ' 05 : 00" and does not wrap at a day.
            lblCountdown.Text = _
                Fix(CurrentTime.TotalHours).ToString.PadLeft(2, "0") & " : " & _
                CurrentTime.Minutes.ToString.PadLeft(2, "0") & " : " & _
                CurrentTime.Seconds.ToString.PadLeft(2, "0")

            ' Progress is the elapsed share of the duration; for example, with a one-hour
            ' countdown, 45 minutes left and a Maximum of 100, (3600 - 2700) / 3600 * 100 gives
            ' 25.
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * (CountdownTime.TotalSeconds - CurrentTime.TotalSeconds) / CountdownTime.TotalSeconds)
            Try
                ' Failures of the Windows taskbar progress call are ignored so they cannot
                ' interrupt the countdown.
                TaskbarManager.Instance.SetProgressValue(ProgressBar1.Value, ProgressBar1.Maximum)
            Catch ex As Exception

            End Try

        Else

            'stop timer, display time and mount action
            ProgressBar1.Value = ProgressBar1.Maximum
            lblCountdown.Text = "00 : 00 : 00"
            ' The timer is stopped before the action because a message box from PerformAction
            ' still lets timer ticks run, which would repeat the action.
            tmrUpdate.Stop()

            PerformAction()

            btnStopCountdown.Enabled = False
            UpdateButtons()
            btnStartCountdown.BackColor = Color.LightGreen
            btnStopCountdown.BackColor = m_cButtonBackColor
            btnStopCountdown.ForeColor = m_cButtonForeColor
            lblCountdown.BackColor = Color.LightGreen

        End If
    End Sub

    Private Sub PerformAction()
        If _Telescope Is Nothing Then Exit Sub
        Try
            ' Index 0 turns tracking off; any other index, including -1 when nothing is selected,
            ' parks the mount.
            If cbxTimerAction.SelectedIndex = 0 Then
                _Telescope.Tracking = False
            Else
                _Telescope.Park()
            End If
        Catch ex As Exception
            MsgBox("Error executing action: " & ex.Message)
        End Try
    End Sub

    Private Sub chkLock_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLock.CheckedChanged
        Try
            ' The Boolean is stored as the text "True" or "False", the form that RestoreSettings
            ' compares against.
            SaveSetting(_AppName, "Timer", "LockSettings", chkLock.Checked)
            ' A checked lock disables the duration spinners and the action list, so the countdown
            ' settings cannot be changed by accident.
            EnableTimerControls(Not chkLock.Checked)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub EnableTimerControls(bEnable As Boolean)
        nudHours.Enabled = bEnable
        nudMins.Enabled = bEnable
        nudSecs.Enabled = bEnable
        cbxTimerAction.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' FinalReleaseComObject drops every runtime reference to the COM object. Its exceptions, such
    ''' as a Nothing or non-COM argument, are swallowed, and ByRef clears the caller's variable in
    ''' every case.
    ''' </summary>
    Public Sub ReleaseCOMObject(ByRef pobj As Object)
        Try
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(pobj)
        Catch
        Finally
            pobj = Nothing
        End Try
    End Sub

End Class
