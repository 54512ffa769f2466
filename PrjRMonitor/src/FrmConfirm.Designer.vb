<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfirm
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
	Public WithEvents TextUser As System.Windows.Forms.TextBox
	Public WithEvents TextPasswd As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents CmdLogin As System.Windows.Forms.Button
	Public WithEvents CmdCancel As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfirm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextUser = New System.Windows.Forms.TextBox
        Me.TextPasswd = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.CmdLogin = New System.Windows.Forms.Button
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout
        '
        'TextUser
        '
        Me.TextUser.AcceptsReturn = true
        Me.TextUser.BackColor = System.Drawing.SystemColors.Window
        Me.TextUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextUser.Location = New System.Drawing.Point(83, 8)
        Me.TextUser.MaxLength = 0
        Me.TextUser.Name = "TextUser"
        Me.TextUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextUser.Size = New System.Drawing.Size(135, 21)
        Me.TextUser.TabIndex = 1
        '
        'TextPasswd
        '
        Me.TextPasswd.AcceptsReturn = true
        Me.TextPasswd.BackColor = System.Drawing.SystemColors.Window
        Me.TextPasswd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextPasswd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextPasswd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextPasswd.Location = New System.Drawing.Point(83, 44)
        Me.TextPasswd.MaxLength = 0
        Me.TextPasswd.Name = "TextPasswd"
        Me.TextPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPasswd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextPasswd.Size = New System.Drawing.Size(135, 21)
        Me.TextPasswd.TabIndex = 2
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(2, 77)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(239, 3)
        Me.Frame1.TabIndex = 4
        Me.Frame1.TabStop = false
        '
        'CmdLogin
        '
        Me.CmdLogin.BackColor = System.Drawing.SystemColors.Control
        Me.CmdLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdLogin.Location = New System.Drawing.Point(24, 87)
        Me.CmdLogin.Name = "CmdLogin"
        Me.CmdLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdLogin.Size = New System.Drawing.Size(64, 23)
        Me.CmdLogin.TabIndex = 0
        Me.CmdLogin.Text = "OK"
        Me.CmdLogin.UseVisualStyleBackColor = false
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdCancel.Location = New System.Drawing.Point(154, 88)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdCancel.Size = New System.Drawing.Size(64, 23)
        Me.CmdCancel.TabIndex = 3
        Me.CmdCancel.Text = "Quit"
        Me.CmdCancel.UseVisualStyleBackColor = false
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(22, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "User:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(22, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(59, 21)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Password:"
        '
        'FrmConfirm
        '
        Me.AcceptButton = Me.CmdLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(245, 122)
        Me.ControlBox = false
        Me.Controls.Add(Me.TextUser)
        Me.Controls.Add(Me.TextPasswd)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.CmdLogin)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FrmConfirm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Confirm"
        Me.ResumeLayout(false)

End Sub
#End Region 
End Class
