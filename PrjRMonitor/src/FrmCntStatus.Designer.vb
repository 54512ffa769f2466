<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmCntStatus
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CmdSetTimedelay As System.Windows.Forms.Button
	Public WithEvents txtDelay As System.Windows.Forms.TextBox
	Public WithEvents frame As System.Windows.Forms.GroupBox
	Public WithEvents CmdSetStat As System.Windows.Forms.Button
	Public WithEvents _Check1_2 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_1 As System.Windows.Forms.CheckBox
	Public WithEvents _Check1_0 As System.Windows.Forms.CheckBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents CmdExit As System.Windows.Forms.Button
	Public WithEvents _ListView1_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListView1_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListView1_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListView1_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents ListView1 As System.Windows.Forms.ListView
	Public WithEvents Check1 As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCntStatus))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frame = New System.Windows.Forms.GroupBox
        Me.CmdSetTimedelay = New System.Windows.Forms.Button
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.CmdSetStat = New System.Windows.Forms.Button
        Me._Check1_2 = New System.Windows.Forms.CheckBox
        Me._Check1_1 = New System.Windows.Forms.CheckBox
        Me._Check1_0 = New System.Windows.Forms.CheckBox
        Me.CmdExit = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me._ListView1_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ListView1_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._ListView1_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._ListView1_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me.Check1 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.frame.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Check1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frame
        '
        Me.frame.BackColor = System.Drawing.SystemColors.Control
        Me.frame.Controls.Add(Me.CmdSetTimedelay)
        Me.frame.Controls.Add(Me.txtDelay)
        Me.frame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame.Location = New System.Drawing.Point(0, 280)
        Me.frame.Name = "frame"
        Me.frame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame.Size = New System.Drawing.Size(417, 49)
        Me.frame.TabIndex = 7
        Me.frame.TabStop = False
        Me.frame.Text = "控制器延时"
        '
        'CmdSetTimedelay
        '
        Me.CmdSetTimedelay.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSetTimedelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSetTimedelay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSetTimedelay.Location = New System.Drawing.Point(296, 16)
        Me.CmdSetTimedelay.Name = "CmdSetTimedelay"
        Me.CmdSetTimedelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSetTimedelay.Size = New System.Drawing.Size(97, 25)
        Me.CmdSetTimedelay.TabIndex = 9
        Me.CmdSetTimedelay.Text = "延时设置"
        Me.CmdSetTimedelay.UseVisualStyleBackColor = False
        '
        'txtDelay
        '
        Me.txtDelay.AcceptsReturn = True
        Me.txtDelay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDelay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDelay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDelay.Location = New System.Drawing.Point(24, 16)
        Me.txtDelay.MaxLength = 0
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelay.Size = New System.Drawing.Size(177, 22)
        Me.txtDelay.TabIndex = 8
        Me.txtDelay.Text = "0"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.CmdSetStat)
        Me.Frame1.Controls.Add(Me._Check1_2)
        Me.Frame1.Controls.Add(Me._Check1_1)
        Me.Frame1.Controls.Add(Me._Check1_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 224)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(537, 51)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "控制器状态"
        '
        'CmdSetStat
        '
        Me.CmdSetStat.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSetStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSetStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSetStat.Location = New System.Drawing.Point(432, 16)
        Me.CmdSetStat.Name = "CmdSetStat"
        Me.CmdSetStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSetStat.Size = New System.Drawing.Size(93, 25)
        Me.CmdSetStat.TabIndex = 6
        Me.CmdSetStat.Text = "状态设置"
        Me.CmdSetStat.UseVisualStyleBackColor = False
        '
        '_Check1_2
        '
        Me._Check1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Check1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_2, CType(2, Short))
        Me._Check1_2.Location = New System.Drawing.Point(296, 16)
        Me._Check1_2.Name = "_Check1_2"
        Me._Check1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_2.Size = New System.Drawing.Size(80, 24)
        Me._Check1_2.TabIndex = 5
        Me._Check1_2.Text = "喷洒允许"
        Me._Check1_2.UseVisualStyleBackColor = False
        '
        '_Check1_1
        '
        Me._Check1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Check1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_1, CType(1, Short))
        Me._Check1_1.Location = New System.Drawing.Point(152, 16)
        Me._Check1_1.Name = "_Check1_1"
        Me._Check1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_1.Size = New System.Drawing.Size(80, 24)
        Me._Check1_1.TabIndex = 4
        Me._Check1_1.Text = "手动允许"
        Me._Check1_1.UseVisualStyleBackColor = False
        '
        '_Check1_0
        '
        Me._Check1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Check1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Check1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.SetIndex(Me._Check1_0, CType(0, Short))
        Me._Check1_0.Location = New System.Drawing.Point(23, 16)
        Me._Check1_0.Name = "_Check1_0"
        Me._Check1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Check1_0.Size = New System.Drawing.Size(80, 24)
        Me._Check1_0.TabIndex = 3
        Me._Check1_0.Text = "自动允许"
        Me._Check1_0.UseVisualStyleBackColor = False
        '
        'CmdExit
        '
        Me.CmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.CmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdExit.Location = New System.Drawing.Point(432, 296)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdExit.Size = New System.Drawing.Size(93, 25)
        Me.CmdExit.TabIndex = 1
        Me.CmdExit.Text = "退出"
        Me.CmdExit.UseVisualStyleBackColor = False
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ListView1_ColumnHeader_1, Me._ListView1_ColumnHeader_2, Me._ListView1_ColumnHeader_3, Me._ListView1_ColumnHeader_4})
        Me.ListView1.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(538, 219)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_ListView1_ColumnHeader_1
        '
        Me._ListView1_ColumnHeader_1.Text = "控制器地址"
        Me._ListView1_ColumnHeader_1.Width = 97
        '
        '_ListView1_ColumnHeader_2
        '
        Me._ListView1_ColumnHeader_2.Text = "自动允许"
        Me._ListView1_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ListView1_ColumnHeader_2.Width = 114
        '
        '_ListView1_ColumnHeader_3
        '
        Me._ListView1_ColumnHeader_3.Text = "手动允许"
        Me._ListView1_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ListView1_ColumnHeader_3.Width = 128
        '
        '_ListView1_ColumnHeader_4
        '
        Me._ListView1_ColumnHeader_4.Text = "喷洒允许"
        Me._ListView1_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ListView1_ColumnHeader_4.Width = 191
        '
        'FrmCntStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(538, 331)
        Me.Controls.Add(Me.frame)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.ListView1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCntStatus"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "控制器状态"
        Me.frame.ResumeLayout(False)
        Me.frame.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.Check1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
