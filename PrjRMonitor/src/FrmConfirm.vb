Option Strict Off
Option Explicit On
''' <summary>
''' Gates a command behind a password check: OK succeeds only when the typed user and password equal
''' g_username and g_passwd, which sets FrmMain.m_bconfirmok and clears m_bConfirm so later commands
''' skip the dialog, while Cancel clears m_bconfirmok. The window can close only after one of these
''' buttons sets bExit.
''' </summary>
Friend Class FrmConfirm
	Inherits System.Windows.Forms.Form
	
	Dim bExit As Boolean
	
	Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
		bExit = True
		
		FrmMain.m_bconfirmok = False
		Me.Close()
		
		
	End Sub
	
	Private Sub CmdLogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdLogin.Click
		
		g_inputpwd = TextPasswd.Text.Trim()
		
		If g_username = TextUser.Text And g_passwd = TextPasswd.Text Then
			bExit = True
			FrmMain.m_bconfirmok = True
			FrmMain.m_bConfirm = False
			Me.Close()
		Else
			FrmMain.m_bconfirmok = False
			MsgBox("Confirm wrong!", MsgBoxStyle.OkOnly, "Information")
			
		End If
		
	End Sub
	
	
	Private Sub FrmConfirm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		TextUser.Text = g_username
		TextPasswd.Text = ""
		
	End Sub
	
	''' <summary>
	''' Any close not started by the two buttons, such as the title-bar close, is cancelled while
	''' bExit is False.
	''' </summary>
	Private Sub FrmConfirm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		If bExit Then
			Cancel = False
		Else
			Cancel = True
		End If
		eventArgs.Cancel = Cancel
	End Sub
End Class
