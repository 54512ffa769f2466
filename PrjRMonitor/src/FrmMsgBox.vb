Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Modeless message window owned by FrmMain; OK only hides it, so the next text reuses it.
''' </summary>
Friend Class FrmMsgBox
	Inherits System.Windows.Forms.Form

	Public Sub SetMsgBoxText(ByVal strText As String)
		msg.Text = strText
		VB6.ShowForm(Me, VB6.FormShowConstants.Modeless, FrmMain)
	End Sub

	Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
		Me.Hide()
	End Sub
End Class
