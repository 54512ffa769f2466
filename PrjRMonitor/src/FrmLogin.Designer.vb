<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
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
	Public WithEvents TextServer As System.Windows.Forms.TextBox
	Public WithEvents TextUser As System.Windows.Forms.TextBox
	Public WithEvents TextPasswd As System.Windows.Forms.TextBox
	Public WithEvents CmdOK As System.Windows.Forms.Button
	Public WithEvents CmdCancel As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.TextServer = New System.Windows.Forms.TextBox
		Me.TextUser = New System.Windows.Forms.TextBox
		Me.TextPasswd = New System.Windows.Forms.TextBox
		Me.CmdOK = New System.Windows.Forms.Button
		Me.CmdCancel = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'TextServer
		'
		Me.TextServer.Location = New System.Drawing.Point(83, 8)
		Me.TextServer.Name = "TextServer"
		Me.TextServer.Size = New System.Drawing.Size(135, 21)
		Me.TextServer.TabIndex = 0
		'
		'TextUser
		'
		Me.TextUser.Location = New System.Drawing.Point(83, 40)
		Me.TextUser.Name = "TextUser"
		Me.TextUser.Size = New System.Drawing.Size(135, 21)
		Me.TextUser.TabIndex = 1
		'
		'TextPasswd
		'
		Me.TextPasswd.Location = New System.Drawing.Point(83, 72)
		Me.TextPasswd.Name = "TextPasswd"
		Me.TextPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.TextPasswd.Size = New System.Drawing.Size(135, 21)
		Me.TextPasswd.TabIndex = 2
		'
		'CmdOK
		'
		Me.CmdOK.Location = New System.Drawing.Point(24, 108)
		Me.CmdOK.Name = "CmdOK"
		Me.CmdOK.Size = New System.Drawing.Size(64, 23)
		Me.CmdOK.TabIndex = 3
		Me.CmdOK.Text = "OK"
		'
		'CmdCancel
		'
		Me.CmdCancel.Location = New System.Drawing.Point(154, 108)
		Me.CmdCancel.Name = "CmdCancel"
		Me.CmdCancel.Size = New System.Drawing.Size(64, 23)
		Me.CmdCancel.TabIndex = 4
		Me.CmdCancel.Text = "Cancel"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(14, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(66, 16)
		Me.Label1.Text = "Server:"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(14, 44)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(66, 16)
		Me.Label2.Text = "User:"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(14, 76)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(66, 16)
		Me.Label3.Text = "Password:"
		'
		'FrmLogin
		'
		Me.AcceptButton = Me.CmdOK
		Me.CancelButton = Me.CmdCancel
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(245, 142)
		Me.ControlBox = False
		Me.Controls.Add(Me.TextServer)
		Me.Controls.Add(Me.TextUser)
		Me.Controls.Add(Me.TextPasswd)
		Me.Controls.Add(Me.CmdOK)
		Me.Controls.Add(Me.CmdCancel)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label3)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmLogin"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Login"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
