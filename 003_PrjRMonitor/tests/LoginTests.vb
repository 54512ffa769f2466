Imports System.IO

Public Class LoginTests
    Private Shared ReadOnly IniFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ElecUserinfo.ini")

    <Fact>
    Public Sub OkKeepsTheLoginInTheGlobalsAndTheIniFile()
        Dim saved As String = File.ReadAllText(IniFile)
        Dim login0() As String = {g_server, g_username, g_passwd}
        Try
            UI.Run(Sub()
                       g_server = "127.0.0.1:1234"
                       g_username = "admin"
                       UI.DialogHandler = Sub(f)
                                              Dim login As FrmLogin = CType(f, FrmLogin)
                                              Assert.Equal("127.0.0.1:1234", login.TextServer.Text)
                                              Assert.Equal("admin", login.TextUser.Text)
                                              login.TextServer.Text = "localhost:4321"
                                              login.TextUser.Text = "operator"
                                              login.TextPasswd.Text = "1111"
                                              login.CmdOK.PerformClick()
                                          End Sub
                       App.Forms.FrmMain.m_bCancle = True
                       App.Forms.FrmLogin.ShowDialog()
                       Assert.Equal("localhost:4321", g_server)
                       Assert.Equal("operator", g_username)
                       Assert.Equal("1111", g_passwd)
                       Assert.False(App.Forms.FrmMain.m_bCancle)
                   End Sub)
            Assert.Equal("localhost:4321", FileOperation.GetPrivateProfileString(IniFile, "server"))
            Assert.Equal("operator", FileOperation.GetPrivateProfileString(IniFile, "username"))
            Assert.Equal("1111", FileOperation.GetPrivateProfileString(IniFile, "passwd"))
        Finally
            File.WriteAllText(IniFile, saved)
            g_server = login0(0)
            g_username = login0(1)
            g_passwd = login0(2)
        End Try
    End Sub

    <Fact>
    Public Sub CancelSetsTheCancelFlag()
        UI.Run(Sub()
                   UI.DialogHandler = Sub(f) CType(f, FrmLogin).CmdCancel.PerformClick()
                   App.Forms.FrmMain.m_bCancle = False
                   App.Forms.FrmLogin.ShowDialog()
                   UI.DialogHandler = Nothing
                   Assert.True(App.Forms.FrmMain.m_bCancle)
                   App.Forms.FrmMain.m_bCancle = False
               End Sub)
    End Sub
End Class
