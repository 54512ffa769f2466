Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmProperty
#Region "Windows 窗体设计器生成的代码"
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Public WithEvents TextControllerID As System.Windows.Forms.TextBox
	Public WithEvents CmdRelease As System.Windows.Forms.Button
	Public WithEvents CmdIsolation As System.Windows.Forms.Button
	Public WithEvents CmdStop As System.Windows.Forms.Button
	Public WithEvents CmdStart As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents TextDescription As System.Windows.Forms.TextBox
	Public WithEvents TextStatus As System.Windows.Forms.TextBox
	Public WithEvents TextZone As System.Windows.Forms.TextBox
	Public WithEvents TextLoop As System.Windows.Forms.TextBox
	Public WithEvents TextOneCode As System.Windows.Forms.TextBox
	Public WithEvents TextDeviceNumber As System.Windows.Forms.TextBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProperty))
        Me.TextControllerID = New System.Windows.Forms.TextBox
        Me.CmdRelease = New System.Windows.Forms.Button
        Me.CmdIsolation = New System.Windows.Forms.Button
        Me.CmdStop = New System.Windows.Forms.Button
        Me.CmdStart = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.TextDescription = New System.Windows.Forms.TextBox
        Me.TextStatus = New System.Windows.Forms.TextBox
        Me.TextZone = New System.Windows.Forms.TextBox
        Me.TextLoop = New System.Windows.Forms.TextBox
        Me.TextOneCode = New System.Windows.Forms.TextBox
        Me.TextDeviceNumber = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TextControllerID
        '
        Me.TextControllerID.AcceptsReturn = True
        Me.TextControllerID.BackColor = System.Drawing.SystemColors.Window
        Me.TextControllerID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextControllerID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextControllerID.Location = New System.Drawing.Point(92, 7)
        Me.TextControllerID.MaxLength = 0
        Me.TextControllerID.Name = "TextControllerID"
        Me.TextControllerID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextControllerID.Size = New System.Drawing.Size(173, 22)
        Me.TextControllerID.TabIndex = 18
        '
        'CmdRelease
        '
        Me.CmdRelease.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRelease.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdRelease.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdRelease.Location = New System.Drawing.Point(162, 238)
        Me.CmdRelease.Name = "CmdRelease"
        Me.CmdRelease.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdRelease.Size = New System.Drawing.Size(82, 24)
        Me.CmdRelease.TabIndex = 16
        Me.CmdRelease.Text = "Realease"
        Me.CmdRelease.UseVisualStyleBackColor = False
        '
        'CmdIsolation
        '
        Me.CmdIsolation.BackColor = System.Drawing.SystemColors.Control
        Me.CmdIsolation.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdIsolation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdIsolation.Location = New System.Drawing.Point(26, 237)
        Me.CmdIsolation.Name = "CmdIsolation"
        Me.CmdIsolation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdIsolation.Size = New System.Drawing.Size(82, 24)
        Me.CmdIsolation.TabIndex = 15
        Me.CmdIsolation.Text = "Isolation"
        Me.CmdIsolation.UseVisualStyleBackColor = False
        '
        'CmdStop
        '
        Me.CmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.CmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdStop.Location = New System.Drawing.Point(162, 211)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdStop.Size = New System.Drawing.Size(82, 24)
        Me.CmdStop.TabIndex = 14
        Me.CmdStop.Text = "Stop"
        Me.CmdStop.UseVisualStyleBackColor = False
        '
        'CmdStart
        '
        Me.CmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.CmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdStart.Location = New System.Drawing.Point(26, 210)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdStart.Size = New System.Drawing.Size(82, 24)
        Me.CmdStart.TabIndex = 13
        Me.CmdStart.Text = "Start"
        Me.CmdStart.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 198)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(257, 68)
        Me.Frame1.TabIndex = 12
        Me.Frame1.TabStop = False
        '
        'TextDescription
        '
        Me.TextDescription.AcceptsReturn = True
        Me.TextDescription.BackColor = System.Drawing.SystemColors.Window
        Me.TextDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextDescription.Location = New System.Drawing.Point(92, 172)
        Me.TextDescription.MaxLength = 0
        Me.TextDescription.Name = "TextDescription"
        Me.TextDescription.ReadOnly = True
        Me.TextDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDescription.Size = New System.Drawing.Size(173, 22)
        Me.TextDescription.TabIndex = 11
        '
        'TextStatus
        '
        Me.TextStatus.AcceptsReturn = True
        Me.TextStatus.BackColor = System.Drawing.SystemColors.Window
        Me.TextStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextStatus.Location = New System.Drawing.Point(92, 143)
        Me.TextStatus.MaxLength = 0
        Me.TextStatus.Name = "TextStatus"
        Me.TextStatus.ReadOnly = True
        Me.TextStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextStatus.Size = New System.Drawing.Size(173, 22)
        Me.TextStatus.TabIndex = 10
        '
        'TextZone
        '
        Me.TextZone.AcceptsReturn = True
        Me.TextZone.BackColor = System.Drawing.SystemColors.Window
        Me.TextZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextZone.Location = New System.Drawing.Point(92, 115)
        Me.TextZone.MaxLength = 0
        Me.TextZone.Name = "TextZone"
        Me.TextZone.ReadOnly = True
        Me.TextZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextZone.Size = New System.Drawing.Size(173, 22)
        Me.TextZone.TabIndex = 9
        '
        'TextLoop
        '
        Me.TextLoop.AcceptsReturn = True
        Me.TextLoop.BackColor = System.Drawing.SystemColors.Window
        Me.TextLoop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextLoop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextLoop.Location = New System.Drawing.Point(92, 88)
        Me.TextLoop.MaxLength = 0
        Me.TextLoop.Name = "TextLoop"
        Me.TextLoop.ReadOnly = True
        Me.TextLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextLoop.Size = New System.Drawing.Size(173, 22)
        Me.TextLoop.TabIndex = 8
        '
        'TextOneCode
        '
        Me.TextOneCode.AcceptsReturn = True
        Me.TextOneCode.BackColor = System.Drawing.SystemColors.Window
        Me.TextOneCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextOneCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextOneCode.Location = New System.Drawing.Point(92, 61)
        Me.TextOneCode.MaxLength = 0
        Me.TextOneCode.Name = "TextOneCode"
        Me.TextOneCode.ReadOnly = True
        Me.TextOneCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextOneCode.Size = New System.Drawing.Size(173, 22)
        Me.TextOneCode.TabIndex = 7
        '
        'TextDeviceNumber
        '
        Me.TextDeviceNumber.AcceptsReturn = True
        Me.TextDeviceNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TextDeviceNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextDeviceNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextDeviceNumber.Location = New System.Drawing.Point(92, 35)
        Me.TextDeviceNumber.MaxLength = 0
        Me.TextDeviceNumber.Name = "TextDeviceNumber"
        Me.TextDeviceNumber.ReadOnly = True
        Me.TextDeviceNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextDeviceNumber.Size = New System.Drawing.Size(173, 22)
        Me.TextDeviceNumber.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(82, 19)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Panel ID"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(63, 18)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Contend"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(9, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Status"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(85, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Zone"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(72, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Loop"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(88, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Onecode"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Device Code"
        '
        'FrmProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(270, 268)
        Me.Controls.Add(Me.TextControllerID)
        Me.Controls.Add(Me.CmdRelease)
        Me.Controls.Add(Me.CmdIsolation)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.TextDescription)
        Me.Controls.Add(Me.TextStatus)
        Me.Controls.Add(Me.TextZone)
        Me.Controls.Add(Me.TextLoop)
        Me.Controls.Add(Me.TextOneCode)
        Me.Controls.Add(Me.TextDeviceNumber)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(172, 157)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProperty"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Device Property"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
