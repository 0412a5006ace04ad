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
        Me.btnNorth = New System.Windows.Forms.Button()
        Me.btnNorthWest = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnNorthEast = New System.Windows.Forms.Button()
        Me.btnEast = New System.Windows.Forms.Button()
        Me.btnWest = New System.Windows.Forms.Button()
        Me.btnSouthWest = New System.Windows.Forms.Button()
        Me.btnSouth = New System.Windows.Forms.Button()
        Me.btnSouthEast = New System.Windows.Forms.Button()
        Me.nudMoveDistance = New System.Windows.Forms.NumericUpDown()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.lblRA = New System.Windows.Forms.Label()
        Me.cbxMoveUnits = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDec = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tmrQueryRADec = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCheckSlew = New System.Windows.Forms.Timer(Me.components)
        Me.chkOnTop = New System.Windows.Forms.CheckBox()
        Me.btnCalibrateNSEW = New System.Windows.Forms.Button()
        CType(Me.nudMoveDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNorth
        '
        Me.btnNorth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnNorth.Enabled = False
        Me.btnNorth.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNorth.Location = New System.Drawing.Point(292, 12)
        Me.btnNorth.Name = "btnNorth"
        Me.btnNorth.Size = New System.Drawing.Size(64, 64)
        Me.btnNorth.TabIndex = 0
        Me.btnNorth.Text = "North"
        Me.btnNorth.UseVisualStyleBackColor = False
        '
        'btnNorthWest
        '
        Me.btnNorthWest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNorthWest.Enabled = False
        Me.btnNorthWest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNorthWest.Location = New System.Drawing.Point(222, 12)
        Me.btnNorthWest.Name = "btnNorthWest"
        Me.btnNorthWest.Size = New System.Drawing.Size(64, 64)
        Me.btnNorthWest.TabIndex = 1
        Me.btnNorthWest.Text = "North West"
        Me.btnNorthWest.UseVisualStyleBackColor = False
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStop.Enabled = False
        Me.btnStop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.Location = New System.Drawing.Point(292, 82)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(64, 64)
        Me.btnStop.TabIndex = 2
        Me.btnStop.Text = "STOP"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'btnNorthEast
        '
        Me.btnNorthEast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNorthEast.Enabled = False
        Me.btnNorthEast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNorthEast.Location = New System.Drawing.Point(362, 13)
        Me.btnNorthEast.Name = "btnNorthEast"
        Me.btnNorthEast.Size = New System.Drawing.Size(64, 64)
        Me.btnNorthEast.TabIndex = 3
        Me.btnNorthEast.Text = "North East"
        Me.btnNorthEast.UseVisualStyleBackColor = False
        '
        'btnEast
        '
        Me.btnEast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnEast.Enabled = False
        Me.btnEast.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEast.Location = New System.Drawing.Point(362, 83)
        Me.btnEast.Name = "btnEast"
        Me.btnEast.Size = New System.Drawing.Size(64, 64)
        Me.btnEast.TabIndex = 4
        Me.btnEast.Text = "East"
        Me.btnEast.UseVisualStyleBackColor = False
        '
        'btnWest
        '
        Me.btnWest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnWest.Enabled = False
        Me.btnWest.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWest.Location = New System.Drawing.Point(222, 82)
        Me.btnWest.Name = "btnWest"
        Me.btnWest.Size = New System.Drawing.Size(64, 64)
        Me.btnWest.TabIndex = 5
        Me.btnWest.Text = "West"
        Me.btnWest.UseVisualStyleBackColor = False
        '
        'btnSouthWest
        '
        Me.btnSouthWest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSouthWest.Enabled = False
        Me.btnSouthWest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSouthWest.Location = New System.Drawing.Point(222, 152)
        Me.btnSouthWest.Name = "btnSouthWest"
        Me.btnSouthWest.Size = New System.Drawing.Size(64, 64)
        Me.btnSouthWest.TabIndex = 6
        Me.btnSouthWest.Text = "South West"
        Me.btnSouthWest.UseVisualStyleBackColor = False
        '
        'btnSouth
        '
        Me.btnSouth.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSouth.Enabled = False
        Me.btnSouth.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSouth.Location = New System.Drawing.Point(292, 152)
        Me.btnSouth.Name = "btnSouth"
        Me.btnSouth.Size = New System.Drawing.Size(64, 64)
        Me.btnSouth.TabIndex = 7
        Me.btnSouth.Text = "South"
        Me.btnSouth.UseVisualStyleBackColor = False
        '
        'btnSouthEast
        '
        Me.btnSouthEast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSouthEast.Enabled = False
        Me.btnSouthEast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSouthEast.Location = New System.Drawing.Point(362, 152)
        Me.btnSouthEast.Name = "btnSouthEast"
        Me.btnSouthEast.Size = New System.Drawing.Size(64, 64)
        Me.btnSouthEast.TabIndex = 8
        Me.btnSouthEast.Text = "South East"
        Me.btnSouthEast.UseVisualStyleBackColor = False
        '
        'nudMoveDistance
        '
        Me.nudMoveDistance.DecimalPlaces = 2
        Me.nudMoveDistance.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMoveDistance.Location = New System.Drawing.Point(12, 120)
        Me.nudMoveDistance.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudMoveDistance.Name = "nudMoveDistance"
        Me.nudMoveDistance.Size = New System.Drawing.Size(92, 26)
        Me.nudMoveDistance.TabIndex = 9
        Me.nudMoveDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMoveDistance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnConnect
        '
        Me.btnConnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(12, 13)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(97, 23)
        Me.btnConnect.TabIndex = 10
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Enabled = False
        Me.btnDisconnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisconnect.Location = New System.Drawing.Point(12, 42)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(97, 23)
        Me.btnDisconnect.TabIndex = 11
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'lblRA
        '
        Me.lblRA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRA.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRA.Location = New System.Drawing.Point(44, 152)
        Me.lblRA.Name = "lblRA"
        Me.lblRA.Size = New System.Drawing.Size(172, 28)
        Me.lblRA.TabIndex = 12
        Me.lblRA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxMoveUnits
        '
        Me.cbxMoveUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMoveUnits.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxMoveUnits.FormattingEnabled = True
        Me.cbxMoveUnits.Items.AddRange(New Object() {"Degrees", "Minutes", "Seconds"})
        Me.cbxMoveUnits.Location = New System.Drawing.Point(110, 120)
        Me.cbxMoveUnits.Name = "cbxMoveUnits"
        Me.cbxMoveUnits.Size = New System.Drawing.Size(106, 26)
        Me.cbxMoveUnits.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Move Distance"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(130, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Units"
        '
        'lblDec
        '
        Me.lblDec.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDec.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDec.Location = New System.Drawing.Point(44, 188)
        Me.lblDec.Name = "lblDec"
        Me.lblDec.Size = New System.Drawing.Size(172, 28)
        Me.lblDec.TabIndex = 16
        Me.lblDec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "RA"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Dec"
        '
        'tmrQueryRADec
        '
        Me.tmrQueryRADec.Interval = 1000
        '
        'tmrCheckSlew
        '
        Me.tmrCheckSlew.Interval = 200
        '
        'chkOnTop
        '
        Me.chkOnTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnTop.Location = New System.Drawing.Point(12, 71)
        Me.chkOnTop.Name = "chkOnTop"
        Me.chkOnTop.Size = New System.Drawing.Size(190, 33)
        Me.chkOnTop.TabIndex = 19
        Me.chkOnTop.Text = "Keep this window on top"
        Me.chkOnTop.UseVisualStyleBackColor = True
        '
        'btnCalibrateNSEW
        '
        Me.btnCalibrateNSEW.Enabled = False
        Me.btnCalibrateNSEW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalibrateNSEW.Location = New System.Drawing.Point(145, 13)
        Me.btnCalibrateNSEW.Name = "btnCalibrateNSEW"
        Me.btnCalibrateNSEW.Size = New System.Drawing.Size(71, 63)
        Me.btnCalibrateNSEW.TabIndex = 20
        Me.btnCalibrateNSEW.Text = "Calibrate N/S/E/W"
        Me.btnCalibrateNSEW.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(437, 226)
        Me.Controls.Add(Me.btnCalibrateNSEW)
        Me.Controls.Add(Me.chkOnTop)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblDec)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbxMoveUnits)
        Me.Controls.Add(Me.lblRA)
        Me.Controls.Add(Me.btnDisconnect)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.nudMoveDistance)
        Me.Controls.Add(Me.btnSouthEast)
        Me.Controls.Add(Me.btnSouth)
        Me.Controls.Add(Me.btnSouthWest)
        Me.Controls.Add(Me.btnWest)
        Me.Controls.Add(Me.btnEast)
        Me.Controls.Add(Me.btnNorthEast)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnNorthWest)
        Me.Controls.Add(Me.btnNorth)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Astro-Physics Jog Scope"
        CType(Me.nudMoveDistance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNorth As System.Windows.Forms.Button
    Friend WithEvents btnNorthWest As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnNorthEast As System.Windows.Forms.Button
    Friend WithEvents btnEast As System.Windows.Forms.Button
    Friend WithEvents btnWest As System.Windows.Forms.Button
    Friend WithEvents btnSouthWest As System.Windows.Forms.Button
    Friend WithEvents btnSouth As System.Windows.Forms.Button
    Friend WithEvents btnSouthEast As System.Windows.Forms.Button
    Friend WithEvents nudMoveDistance As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents lblRA As System.Windows.Forms.Label
    Friend WithEvents cbxMoveUnits As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDec As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tmrQueryRADec As System.Windows.Forms.Timer
    Friend WithEvents tmrCheckSlew As System.Windows.Forms.Timer
    Friend WithEvents chkOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents btnCalibrateNSEW As System.Windows.Forms.Button

End Class
