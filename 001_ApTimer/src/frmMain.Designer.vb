<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.nudHours = New System.Windows.Forms.NumericUpDown()
        Me.nudMins = New System.Windows.Forms.NumericUpDown()
        Me.nudSecs = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxTimerAction = New System.Windows.Forms.ComboBox()
        Me.btnStartCountdown = New System.Windows.Forms.Button()
        Me.lblCountdown = New System.Windows.Forms.Label()
        Me.btnStopCountdown = New System.Windows.Forms.Button()
        Me.btnDriverSettings = New System.Windows.Forms.Button()
        Me.btnConnectScope = New System.Windows.Forms.Button()
        Me.grpTimer = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkLock = New System.Windows.Forms.CheckBox()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSecs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTimer.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudHours
        '
        Me.nudHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHours.Location = New System.Drawing.Point(169, 30)
        Me.nudHours.Name = "nudHours"
        Me.nudHours.Size = New System.Drawing.Size(47, 20)
        Me.nudHours.TabIndex = 0
        Me.nudHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudMins
        '
        Me.nudMins.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMins.Location = New System.Drawing.Point(219, 30)
        Me.nudMins.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudMins.Name = "nudMins"
        Me.nudMins.Size = New System.Drawing.Size(47, 20)
        Me.nudMins.TabIndex = 1
        Me.nudMins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudSecs
        '
        Me.nudSecs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSecs.Location = New System.Drawing.Point(272, 30)
        Me.nudSecs.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nudSecs.Name = "nudSecs"
        Me.nudSecs.Size = New System.Drawing.Size(47, 20)
        Me.nudSecs.TabIndex = 2
        Me.nudSecs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(175, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Hours"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Minutes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Seconds"
        '
        'cbxTimerAction
        '
        Me.cbxTimerAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTimerAction.FormattingEnabled = True
        Me.cbxTimerAction.Items.AddRange(New Object() {"Stop Tracking", "Park Mount"})
        Me.cbxTimerAction.Location = New System.Drawing.Point(322, 30)
        Me.cbxTimerAction.Name = "cbxTimerAction"
        Me.cbxTimerAction.Size = New System.Drawing.Size(104, 21)
        Me.cbxTimerAction.TabIndex = 6
        '
        'btnStartCountdown
        '
        Me.btnStartCountdown.Enabled = False
        Me.btnStartCountdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartCountdown.Location = New System.Drawing.Point(20, 26)
        Me.btnStartCountdown.Name = "btnStartCountdown"
        Me.btnStartCountdown.Size = New System.Drawing.Size(78, 39)
        Me.btnStartCountdown.TabIndex = 7
        Me.btnStartCountdown.Text = "Start"
        Me.btnStartCountdown.UseVisualStyleBackColor = True
        '
        'lblCountdown
        '
        Me.lblCountdown.BackColor = System.Drawing.Color.Gainsboro
        Me.lblCountdown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCountdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountdown.Location = New System.Drawing.Point(231, 65)
        Me.lblCountdown.Name = "lblCountdown"
        Me.lblCountdown.Size = New System.Drawing.Size(195, 48)
        Me.lblCountdown.TabIndex = 8
        Me.lblCountdown.Text = "00 : 00 : 00"
        Me.lblCountdown.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStopCountdown
        '
        Me.btnStopCountdown.Enabled = False
        Me.btnStopCountdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopCountdown.Location = New System.Drawing.Point(20, 71)
        Me.btnStopCountdown.Name = "btnStopCountdown"
        Me.btnStopCountdown.Size = New System.Drawing.Size(78, 37)
        Me.btnStopCountdown.TabIndex = 9
        Me.btnStopCountdown.Text = "Stop"
        Me.btnStopCountdown.UseVisualStyleBackColor = True
        '
        'btnDriverSettings
        '
        Me.btnDriverSettings.Location = New System.Drawing.Point(116, 19)
        Me.btnDriverSettings.Name = "btnDriverSettings"
        Me.btnDriverSettings.Size = New System.Drawing.Size(100, 23)
        Me.btnDriverSettings.TabIndex = 98
        Me.btnDriverSettings.Text = "Driver Settings..."
        Me.btnDriverSettings.UseVisualStyleBackColor = True
        '
        'btnConnectScope
        '
        Me.btnConnectScope.Location = New System.Drawing.Point(20, 19)
        Me.btnConnectScope.Name = "btnConnectScope"
        Me.btnConnectScope.Size = New System.Drawing.Size(78, 23)
        Me.btnConnectScope.TabIndex = 96
        Me.btnConnectScope.Text = "Connect"
        Me.btnConnectScope.UseVisualStyleBackColor = True
        '
        'grpTimer
        '
        Me.grpTimer.Controls.Add(Me.chkLock)
        Me.grpTimer.Controls.Add(Me.ProgressBar1)
        Me.grpTimer.Controls.Add(Me.Label5)
        Me.grpTimer.Controls.Add(Me.Label4)
        Me.grpTimer.Controls.Add(Me.btnStartCountdown)
        Me.grpTimer.Controls.Add(Me.nudHours)
        Me.grpTimer.Controls.Add(Me.nudMins)
        Me.grpTimer.Controls.Add(Me.nudSecs)
        Me.grpTimer.Controls.Add(Me.lblCountdown)
        Me.grpTimer.Controls.Add(Me.btnStopCountdown)
        Me.grpTimer.Controls.Add(Me.Label1)
        Me.grpTimer.Controls.Add(Me.Label2)
        Me.grpTimer.Controls.Add(Me.Label3)
        Me.grpTimer.Controls.Add(Me.cbxTimerAction)
        Me.grpTimer.Location = New System.Drawing.Point(12, 73)
        Me.grpTimer.Name = "grpTimer"
        Me.grpTimer.Size = New System.Drawing.Size(433, 148)
        Me.grpTimer.TabIndex = 99
        Me.grpTimer.TabStop = False
        Me.grpTimer.Text = "Timer"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(137, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 37)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Countdown Timer"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(347, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Action"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDriverSettings)
        Me.GroupBox1.Controls.Add(Me.btnConnectScope)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 55)
        Me.GroupBox1.TabIndex = 100
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connect"
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Interval = 1000
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Lime
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 117)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(423, 25)
        Me.ProgressBar1.TabIndex = 13
        '
        'chkLock
        '
        Me.chkLock.AutoSize = True
        Me.chkLock.Location = New System.Drawing.Point(113, 32)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(50, 17)
        Me.chkLock.TabIndex = 14
        Me.chkLock.Text = "Lock"
        Me.chkLock.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 228)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpTimer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Astro-Physics V2 Driver Timer"
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSecs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTimer.ResumeLayout(False)
        Me.grpTimer.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMins As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSecs As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbxTimerAction As System.Windows.Forms.ComboBox
    Friend WithEvents btnStartCountdown As System.Windows.Forms.Button
    Friend WithEvents lblCountdown As System.Windows.Forms.Label
    Friend WithEvents btnStopCountdown As System.Windows.Forms.Button
    Friend WithEvents btnDriverSettings As System.Windows.Forms.Button
    Friend WithEvents btnConnectScope As System.Windows.Forms.Button
    Friend WithEvents grpTimer As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkLock As System.Windows.Forms.CheckBox

End Class
