Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmSysMsgLogin
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CmdRelogin As System.Windows.Forms.Button
	Public WithEvents msg As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.CmdRelogin = New System.Windows.Forms.Button()
        Me.msg = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Frame1.Controls.Add(Me.CmdRelogin)
        Me.Frame1.Controls.Add(Me.msg)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, -6)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(364, 170)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'CmdRelogin
        '
        Me.CmdRelogin.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRelogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdRelogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdRelogin.Location = New System.Drawing.Point(285, 141)
        Me.CmdRelogin.Name = "CmdRelogin"
        Me.CmdRelogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdRelogin.Size = New System.Drawing.Size(72, 23)
        Me.CmdRelogin.TabIndex = 2
        Me.CmdRelogin.Text = "ReLogin"
        Me.CmdRelogin.UseVisualStyleBackColor = False
        '
        'msg
        '
        Me.msg.BackColor = System.Drawing.Color.Transparent
        Me.msg.Cursor = System.Windows.Forms.Cursors.Default
        Me.msg.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.msg.Location = New System.Drawing.Point(8, 40)
        Me.msg.Name = "msg"
        Me.msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.msg.Size = New System.Drawing.Size(343, 88)
        Me.msg.TabIndex = 1
        Me.msg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrmSysMsgLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(363, 164)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSysMsgLogin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
