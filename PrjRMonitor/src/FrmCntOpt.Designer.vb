<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCntOpt
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 Dispose，以清理组件列表。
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
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents CmdCntStat As System.Windows.Forms.Button
	Public WithEvents CmdSysLog As System.Windows.Forms.Button
	Public WithEvents CmdReset As System.Windows.Forms.Button
	Public WithEvents CmbControllerID As System.Windows.Forms.ComboBox
	Public WithEvents CmdMute As System.Windows.Forms.Button
	Public WithEvents CmdSysTime As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Command1 = New System.Windows.Forms.Button
        Me.CmdCntStat = New System.Windows.Forms.Button
        Me.CmdSysLog = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.btnTime = New System.Windows.Forms.Button
        Me.btnDevInfo = New System.Windows.Forms.Button
        Me.btnBkDb = New System.Windows.Forms.Button
        Me.btExit = New System.Windows.Forms.Button
        Me.btnAddUser = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.btnChangeUser = New System.Windows.Forms.Button
        Me.btnService = New System.Windows.Forms.Button
        Me.CmdReset = New System.Windows.Forms.Button
        Me.CmbControllerID = New System.Windows.Forms.ComboBox
        Me.CmdMute = New System.Windows.Forms.Button
        Me.CmdSysTime = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(24, 121)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(193, 25)
        Me.Command1.TabIndex = 8
        Me.Command1.Text = "退    出"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'CmdCntStat
        '
        Me.CmdCntStat.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCntStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdCntStat.Font = New System.Drawing.Font("宋体", 9.75!)
        Me.CmdCntStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdCntStat.Location = New System.Drawing.Point(13, 8)
        Me.CmdCntStat.Name = "CmdCntStat"
        Me.CmdCntStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdCntStat.Size = New System.Drawing.Size(208, 31)
        Me.CmdCntStat.TabIndex = 7
        Me.CmdCntStat.Text = "控制器状态"
        Me.CmdCntStat.UseVisualStyleBackColor = False
        '
        'CmdSysLog
        '
        Me.CmdSysLog.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSysLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSysLog.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSysLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSysLog.Location = New System.Drawing.Point(24, 124)
        Me.CmdSysLog.Name = "CmdSysLog"
        Me.CmdSysLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSysLog.Size = New System.Drawing.Size(193, 26)
        Me.CmdSysLog.TabIndex = 0
        Me.CmdSysLog.Text = "系统日志"
        Me.CmdSysLog.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.btnTime)
        Me.Frame1.Controls.Add(Me.btnDevInfo)
        Me.Frame1.Controls.Add(Me.btnBkDb)
        Me.Frame1.Controls.Add(Me.btExit)
        Me.Frame1.Controls.Add(Me.btnAddUser)
        Me.Frame1.Controls.Add(Me.Button3)
        Me.Frame1.Controls.Add(Me.btnChangeUser)
        Me.Frame1.Controls.Add(Me.btnService)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.CmdReset)
        Me.Frame1.Controls.Add(Me.CmdSysLog)
        Me.Frame1.Controls.Add(Me.CmdCntStat)
        Me.Frame1.Controls.Add(Me.CmbControllerID)
        Me.Frame1.Controls.Add(Me.CmdMute)
        Me.Frame1.Controls.Add(Me.CmdSysTime)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(6, -5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(230, 159)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'btnTime
        '
        Me.btnTime.Location = New System.Drawing.Point(13, 45)
        Me.btnTime.Name = "btnTime"
        Me.btnTime.Size = New System.Drawing.Size(209, 31)
        Me.btnTime.TabIndex = 23
        Me.btnTime.Text = "对时"
        '
        'btnDevInfo
        '
        Me.btnDevInfo.Location = New System.Drawing.Point(13, 44)
        Me.btnDevInfo.Name = "btnDevInfo"
        Me.btnDevInfo.Size = New System.Drawing.Size(209, 31)
        Me.btnDevInfo.TabIndex = 22
        Me.btnDevInfo.Text = "设备信息"
        '
        'btnBkDb
        '
        Me.btnBkDb.Location = New System.Drawing.Point(12, 45)
        Me.btnBkDb.Name = "btnBkDb"
        Me.btnBkDb.Size = New System.Drawing.Size(209, 31)
        Me.btnBkDb.TabIndex = 21
        Me.btnBkDb.Text = "备份数据库"
        '
        'btExit
        '
        Me.btExit.Location = New System.Drawing.Point(13, 119)
        Me.btExit.Name = "btExit"
        Me.btExit.Size = New System.Drawing.Size(209, 31)
        Me.btExit.TabIndex = 19
        Me.btExit.Text = "退出"
        '
        'btnAddUser
        '
        Me.btnAddUser.Location = New System.Drawing.Point(13, 45)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(209, 31)
        Me.btnAddUser.TabIndex = 18
        Me.btnAddUser.Text = "添加/删除用户"
        Me.btnAddUser.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(13, 82)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(209, 31)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "日志查询"
        '
        'btnChangeUser
        '
        Me.btnChangeUser.Location = New System.Drawing.Point(13, 43)
        Me.btnChangeUser.Name = "btnChangeUser"
        Me.btnChangeUser.Size = New System.Drawing.Size(81, 31)
        Me.btnChangeUser.TabIndex = 16
        Me.btnChangeUser.Text = "更改用户"
        Me.btnChangeUser.Visible = False
        '
        'btnService
        '
        Me.btnService.Location = New System.Drawing.Point(13, 45)
        Me.btnService.Name = "btnService"
        Me.btnService.Size = New System.Drawing.Size(209, 31)
        Me.btnService.TabIndex = 14
        Me.btnService.Text = "维保记录"
        '
        'CmdReset
        '
        Me.CmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.CmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdReset.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdReset.Location = New System.Drawing.Point(24, 121)
        Me.CmdReset.Name = "CmdReset"
        Me.CmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdReset.Size = New System.Drawing.Size(193, 25)
        Me.CmdReset.TabIndex = 6
        Me.CmdReset.Text = "复    位"
        Me.CmdReset.UseVisualStyleBackColor = False
        '
        'CmbControllerID
        '
        Me.CmbControllerID.BackColor = System.Drawing.SystemColors.Window
        Me.CmbControllerID.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbControllerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbControllerID.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbControllerID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbControllerID.Location = New System.Drawing.Point(96, 13)
        Me.CmbControllerID.Name = "CmbControllerID"
        Me.CmbControllerID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbControllerID.Size = New System.Drawing.Size(121, 24)
        Me.CmbControllerID.TabIndex = 4
        '
        'CmdMute
        '
        Me.CmdMute.BackColor = System.Drawing.SystemColors.Control
        Me.CmdMute.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdMute.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdMute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdMute.Location = New System.Drawing.Point(27, 10)
        Me.CmdMute.Name = "CmdMute"
        Me.CmdMute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdMute.Size = New System.Drawing.Size(193, 25)
        Me.CmdMute.TabIndex = 3
        Me.CmdMute.Text = "消    音"
        Me.CmdMute.UseVisualStyleBackColor = False
        '
        'CmdSysTime
        '
        Me.CmdSysTime.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSysTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSysTime.Font = New System.Drawing.Font("宋体", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSysTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSysTime.Location = New System.Drawing.Point(24, 10)
        Me.CmdSysTime.Name = "CmdSysTime"
        Me.CmdSysTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSysTime.Size = New System.Drawing.Size(193, 25)
        Me.CmdSysTime.TabIndex = 2
        Me.CmdSysTime.Text = "对    时"
        Me.CmdSysTime.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(63, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "控制器:"
        '
        'FrmCntOpt
        '
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(238, 153)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmCntOpt"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "系统操作"
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents btnDevInfo As System.Windows.Forms.Button
    Friend WithEvents btnBkDb As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
    Friend WithEvents btnAddUser As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnChangeUser As System.Windows.Forms.Button
    Friend WithEvents btnService As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnTime As System.Windows.Forms.Button
#End Region 
End Class
