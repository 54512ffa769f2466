<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFind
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
	Public WithEvents TextCntID As System.Windows.Forms.TextBox
	Public WithEvents TextDevNumber As System.Windows.Forms.TextBox
	Public WithEvents TextDevType As System.Windows.Forms.TextBox
	Public WithEvents CmdFind As System.Windows.Forms.Button
	Public WithEvents CmdExit As System.Windows.Forms.Button
	Public WithEvents ListView1 As System.Windows.Forms.ListView
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.TextCntID = New System.Windows.Forms.TextBox
		Me.TextDevNumber = New System.Windows.Forms.TextBox
		Me.TextDevType = New System.Windows.Forms.TextBox
		Me.CmdFind = New System.Windows.Forms.Button
		Me.CmdExit = New System.Windows.Forms.Button
		Me.ListView1 = New System.Windows.Forms.ListView
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(44, 16)
		Me.Label1.Text = "Panel:"
		'
		'TextCntID
		'
		Me.TextCntID.Location = New System.Drawing.Point(54, 8)
		Me.TextCntID.Name = "TextCntID"
		Me.TextCntID.Size = New System.Drawing.Size(40, 21)
		Me.TextCntID.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(104, 12)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.Text = "Number:"
		'
		'TextDevNumber
		'
		Me.TextDevNumber.Location = New System.Drawing.Point(162, 8)
		Me.TextDevNumber.Name = "TextDevNumber"
		Me.TextDevNumber.Size = New System.Drawing.Size(80, 21)
		Me.TextDevNumber.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(252, 12)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(40, 16)
		Me.Label3.Text = "Type:"
		'
		'TextDevType
		'
		Me.TextDevType.Location = New System.Drawing.Point(294, 8)
		Me.TextDevType.Name = "TextDevType"
		Me.TextDevType.Size = New System.Drawing.Size(40, 21)
		Me.TextDevType.TabIndex = 2
		'
		'CmdFind
		'
		Me.CmdFind.Location = New System.Drawing.Point(346, 7)
		Me.CmdFind.Name = "CmdFind"
		Me.CmdFind.Size = New System.Drawing.Size(64, 23)
		Me.CmdFind.TabIndex = 3
		Me.CmdFind.Text = "Find"
		'
		'CmdExit
		'
		Me.CmdExit.Location = New System.Drawing.Point(416, 7)
		Me.CmdExit.Name = "CmdExit"
		Me.CmdExit.Size = New System.Drawing.Size(64, 23)
		Me.CmdExit.TabIndex = 4
		Me.CmdExit.Text = "Close"
		'
		'ListView1
		'
		Me.ListView1.Columns.Add("Panel", 50)
		Me.ListView1.Columns.Add("Number", 70)
		Me.ListView1.Columns.Add("Code", 50)
		Me.ListView1.Columns.Add("Loop", 50)
		Me.ListView1.Columns.Add("Zone", 50)
		Me.ListView1.Columns.Add("Type", 50)
		Me.ListView1.Columns.Add("Type name", 90)
		Me.ListView1.Columns.Add("Location", 110)
		Me.ListView1.FullRowSelect = True
		Me.ListView1.HideSelection = False
		Me.ListView1.Location = New System.Drawing.Point(8, 38)
		Me.ListView1.MultiSelect = False
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(472, 200)
		Me.ListView1.TabIndex = 5
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'frmFind
		'
		Me.AcceptButton = Me.CmdFind
		Me.CancelButton = Me.CmdExit
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(488, 246)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.TextCntID)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.TextDevNumber)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.TextDevType)
		Me.Controls.Add(Me.CmdFind)
		Me.Controls.Add(Me.CmdExit)
		Me.Controls.Add(Me.ListView1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFind"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Find Device"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
