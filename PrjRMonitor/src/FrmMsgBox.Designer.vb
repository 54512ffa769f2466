<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMsgBox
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
	Public WithEvents msg As System.Windows.Forms.Label
	Public WithEvents CmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.msg = New System.Windows.Forms.Label
		Me.CmdOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'msg
		'
		Me.msg.Location = New System.Drawing.Point(12, 12)
		Me.msg.Name = "msg"
		Me.msg.Size = New System.Drawing.Size(336, 60)
		Me.msg.TabIndex = 1
		Me.msg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'CmdOK
		'
		Me.CmdOK.Location = New System.Drawing.Point(148, 80)
		Me.CmdOK.Name = "CmdOK"
		Me.CmdOK.Size = New System.Drawing.Size(64, 23)
		Me.CmdOK.TabIndex = 0
		Me.CmdOK.Text = "OK"
		'
		'FrmMsgBox
		'
		Me.AcceptButton = Me.CmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(360, 112)
		Me.ControlBox = False
		Me.Controls.Add(Me.msg)
		Me.Controls.Add(Me.CmdOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmMsgBox"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Information"
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
