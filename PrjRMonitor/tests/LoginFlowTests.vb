''' <summary>
''' Checks two ways back from a failed login. A wrong password shows a message and the login dialog,
''' whose OK logs in again. An unreachable server shows the can't-connect message, whose Relogin
''' opens that dialog.
''' </summary>
Public Class LoginFlowTests
    <Fact>
    Public Sub AWrongPasswordSaysSoAndTheLoginDialogLogsInAgain()
        Session.Start()
        UI.Run(Sub()
                   Dim asked As Boolean
                   UI.DialogHandler = Sub(f)
                                          Dim login As FrmLogin = CType(f, FrmLogin)
                                          asked = True
                                          login.TextPasswd.Text = "123456"
                                          login.CmdOK.PerformClick()
                                      End Sub
                   ' Kept so LoggedIn waits for zones loaded anew rather than the old ones.
                   Dim before As Object = Session.FirstZone()
                   g_FireApi.DisConnectToServer()
                   ' With the wrong password refused, the handler answers the dialog this brings
                   ' up with the right one.
                   g_FireApi.ConnectToServer(g_server, g_username, "wrong")
                   Assert.True(UI.WaitFor(Function() asked AndAlso Session.LoggedIn(before)()))
                   Assert.Contains("Invalid username or password", UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub RelogInOnTheCantConnectMessageLogsInAgain()
        Session.Start()
        UI.Run(Sub()
                   Dim good As String = g_server
                   UI.DialogHandler = Sub(f)
                                          Dim login As FrmLogin = CType(f, FrmLogin)
                                          login.TextServer.Text = good
                                          login.TextPasswd.Text = "123456"
                                          login.CmdOK.PerformClick()
                                      End Sub
                   Dim before As Object = Session.FirstZone()
                   g_FireApi.DisConnectToServer()
                   ' A free port has no listener, so the connection fails.
                   g_FireApi.ConnectToServer("127.0.0.1:" & Session.FreePort(), g_username, g_passwd)
                   Assert.True(UI.WaitFor(Function() App.Forms.FrmSysMsgLogin.Visible))
                   Assert.Equal("Can't connect to the server", App.Forms.FrmSysMsgLogin.msg.Text)
                   Assert.False(g_login)
                   ' Relogin shows the login dialog, where the handler puts back the working
                   ' server.
                   App.Forms.FrmSysMsgLogin.CmdRelogin.PerformClick()
                   Assert.True(UI.WaitFor(Session.LoggedIn(before)))
               End Sub)
    End Sub
End Class
