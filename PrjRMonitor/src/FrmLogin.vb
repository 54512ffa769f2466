Option Strict Off
Option Explicit On
''' <summary>
''' Asks for the server, the user name and the password. OK keeps them in the globals and in
''' ElecUserinfo.ini, under the keys LoginAuto reads; Cancel sets FrmMain.m_bCancle.
''' </summary>
Friend Class FrmLogin
	Inherits System.Windows.Forms.Form

	Private Sub FrmLogin_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		TextServer.Text = g_server
		TextUser.Text = g_username
		TextPasswd.Text = ""
	End Sub

	Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
		Dim inifile As String = My.Application.Info.DirectoryPath & "\ElecUserinfo.ini"
		g_server = TextServer.Text.Trim()
		g_username = TextUser.Text.Trim()
		g_passwd = TextPasswd.Text
		FrmMain.m_bCancle = False
		FileOperation.WritePrivateProfileString(inifile, "server", g_server)
		FileOperation.WritePrivateProfileString(inifile, "username", g_username)
		FileOperation.WritePrivateProfileString(inifile, "passwd", g_passwd)
		Me.Close()
	End Sub

	Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
		FrmMain.m_bCancle = True
		Me.Close()
	End Sub
End Class
