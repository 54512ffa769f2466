<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> 
Partial Class FrmDevice
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 dispose 以清理组件列表。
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
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents LabStat As System.Windows.Forms.Label
    Public WithEvents LabStatus As System.Windows.Forms.Label
    Public WithEvents LabDevType As System.Windows.Forms.Label
    Public WithEvents LabLocation As System.Windows.Forms.Label
    Public WithEvents LabZoneNo As System.Windows.Forms.Label
    Public WithEvents LabLoopNo As System.Windows.Forms.Label
    Public WithEvents LabCntID As System.Windows.Forms.Label
    Public WithEvents LabDevNum As System.Windows.Forms.Label
    Public WithEvents LabType As System.Windows.Forms.Label
    Public WithEvents LabLo As System.Windows.Forms.Label
    Public WithEvents LabZo As System.Windows.Forms.Label
    Public WithEvents LabNo As System.Windows.Forms.Label
    Public WithEvents LabID As System.Windows.Forms.Label
    Public WithEvents LabDev As System.Windows.Forms.Label
	'注意:以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabStat = New System.Windows.Forms.Label
        Me.LabStatus = New System.Windows.Forms.Label
        Me.LabDevType = New System.Windows.Forms.Label
        Me.LabLocation = New System.Windows.Forms.Label
        Me.LabZoneNo = New System.Windows.Forms.Label
        Me.LabLoopNo = New System.Windows.Forms.Label
        Me.LabCntID = New System.Windows.Forms.Label
        Me.LabDevNum = New System.Windows.Forms.Label
        Me.LabType = New System.Windows.Forms.Label
        Me.LabLo = New System.Windows.Forms.Label
        Me.LabZo = New System.Windows.Forms.Label
        Me.LabNo = New System.Windows.Forms.Label
        Me.LabID = New System.Windows.Forms.Label
        Me.LabDev = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3000
        '
        'LabStat
        '
        Me.LabStat.AutoSize = True
        Me.LabStat.BackColor = System.Drawing.Color.Transparent
        Me.LabStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabStat.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabStat.Location = New System.Drawing.Point(3, 120)
        Me.LabStat.Name = "LabStat"
        Me.LabStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabStat.Size = New System.Drawing.Size(63, 13)
        Me.LabStat.TabIndex = 15
        Me.LabStat.Text = "Status:"
        '
        'LabStatus
        '
        Me.LabStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabStatus.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabStatus.Location = New System.Drawing.Point(87, 119)
        Me.LabStatus.Name = "LabStatus"
        Me.LabStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabStatus.Size = New System.Drawing.Size(171, 19)
        Me.LabStatus.TabIndex = 14
        '
        'LabDevType
        '
        Me.LabDevType.BackColor = System.Drawing.Color.Transparent
        Me.LabDevType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabDevType.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabDevType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabDevType.Location = New System.Drawing.Point(112, 26)
        Me.LabDevType.Name = "LabDevType"
        Me.LabDevType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabDevType.Size = New System.Drawing.Size(140, 19)
        Me.LabDevType.TabIndex = 13
        '
        'LabLocation
        '
        Me.LabLocation.BackColor = System.Drawing.Color.Transparent
        Me.LabLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLocation.Location = New System.Drawing.Point(12, 168)
        Me.LabLocation.Name = "LabLocation"
        Me.LabLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabLocation.Size = New System.Drawing.Size(240, 13)
        Me.LabLocation.TabIndex = 12
        '
        'LabZoneNo
        '
        Me.LabZoneNo.BackColor = System.Drawing.Color.Transparent
        Me.LabZoneNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabZoneNo.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZoneNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabZoneNo.Location = New System.Drawing.Point(112, 96)
        Me.LabZoneNo.Name = "LabZoneNo"
        Me.LabZoneNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabZoneNo.Size = New System.Drawing.Size(140, 19)
        Me.LabZoneNo.TabIndex = 11
        '
        'LabLoopNo
        '
        Me.LabLoopNo.BackColor = System.Drawing.Color.Transparent
        Me.LabLoopNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabLoopNo.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLoopNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLoopNo.Location = New System.Drawing.Point(87, 73)
        Me.LabLoopNo.Name = "LabLoopNo"
        Me.LabLoopNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabLoopNo.Size = New System.Drawing.Size(140, 19)
        Me.LabLoopNo.TabIndex = 10
        '
        'LabCntID
        '
        Me.LabCntID.BackColor = System.Drawing.Color.Transparent
        Me.LabCntID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabCntID.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCntID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabCntID.Location = New System.Drawing.Point(87, 49)
        Me.LabCntID.Name = "LabCntID"
        Me.LabCntID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabCntID.Size = New System.Drawing.Size(140, 19)
        Me.LabCntID.TabIndex = 9
        '
        'LabDevNum
        '
        Me.LabDevNum.BackColor = System.Drawing.Color.Transparent
        Me.LabDevNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabDevNum.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabDevNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabDevNum.Location = New System.Drawing.Point(112, 4)
        Me.LabDevNum.Name = "LabDevNum"
        Me.LabDevNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabDevNum.Size = New System.Drawing.Size(140, 20)
        Me.LabDevNum.TabIndex = 8
        '
        'LabType
        '
        Me.LabType.AutoSize = True
        Me.LabType.BackColor = System.Drawing.Color.Transparent
        Me.LabType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabType.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabType.Location = New System.Drawing.Point(3, 26)
        Me.LabType.Name = "LabType"
        Me.LabType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabType.Size = New System.Drawing.Size(103, 13)
        Me.LabType.TabIndex = 7
        Me.LabType.Text = "Device Type:"
        '
        'LabLo
        '
        Me.LabLo.BackColor = System.Drawing.Color.Transparent
        Me.LabLo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabLo.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabLo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabLo.Location = New System.Drawing.Point(3, 144)
        Me.LabLo.Name = "LabLo"
        Me.LabLo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabLo.Size = New System.Drawing.Size(84, 13)
        Me.LabLo.TabIndex = 4
        Me.LabLo.Text = "Location:"
        '
        'LabZo
        '
        Me.LabZo.AutoSize = True
        Me.LabZo.BackColor = System.Drawing.Color.Transparent
        Me.LabZo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabZo.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabZo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabZo.Location = New System.Drawing.Point(3, 96)
        Me.LabZo.Name = "LabZo"
        Me.LabZo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabZo.Size = New System.Drawing.Size(103, 13)
        Me.LabZo.TabIndex = 3
        Me.LabZo.Text = "Zone Number:"
        '
        'LabNo
        '
        Me.LabNo.BackColor = System.Drawing.Color.Transparent
        Me.LabNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabNo.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabNo.Location = New System.Drawing.Point(3, 73)
        Me.LabNo.Name = "LabNo"
        Me.LabNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabNo.Size = New System.Drawing.Size(73, 23)
        Me.LabNo.TabIndex = 2
        Me.LabNo.Text = "Loop ID:"
        '
        'LabID
        '
        Me.LabID.BackColor = System.Drawing.Color.Transparent
        Me.LabID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabID.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabID.Location = New System.Drawing.Point(3, 49)
        Me.LabID.Name = "LabID"
        Me.LabID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabID.Size = New System.Drawing.Size(92, 15)
        Me.LabID.TabIndex = 1
        Me.LabID.Text = "Panel ID:"
        '
        'LabDev
        '
        Me.LabDev.AutoSize = True
        Me.LabDev.BackColor = System.Drawing.Color.Transparent
        Me.LabDev.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabDev.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabDev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabDev.Location = New System.Drawing.Point(3, 4)
        Me.LabDev.Name = "LabDev"
        Me.LabDev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabDev.Size = New System.Drawing.Size(103, 13)
        Me.LabDev.TabIndex = 0
        Me.LabDev.Text = "Device Code:"
        '
        'FrmDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Info
        Me.ClientSize = New System.Drawing.Size(258, 203)
        Me.Controls.Add(Me.LabStat)
        Me.Controls.Add(Me.LabStatus)
        Me.Controls.Add(Me.LabDevType)
        Me.Controls.Add(Me.LabLocation)
        Me.Controls.Add(Me.LabZoneNo)
        Me.Controls.Add(Me.LabLoopNo)
        Me.Controls.Add(Me.LabCntID)
        Me.Controls.Add(Me.LabDevNum)
        Me.Controls.Add(Me.LabType)
        Me.Controls.Add(Me.LabLo)
        Me.Controls.Add(Me.LabZo)
        Me.Controls.Add(Me.LabNo)
        Me.Controls.Add(Me.LabID)
        Me.Controls.Add(Me.LabDev)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(386, 300)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDevice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Device Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
