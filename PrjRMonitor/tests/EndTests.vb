''' <summary>
''' Covers losing the server and quitting. The first test stops the server before the UI runs and
''' expects the re-login window and a failing device command. It then restarts the server on the
''' same port and waits for the program to log in again by itself, with the server recording exactly
''' one admin login. The second test answers No and then Yes to the quit question and checks that
''' the form is disposed and the server logs a disconnect.
''' </summary>
Public Class EndTests
    <Fact>
    Public Sub LosingTheServerOffersReLoginAndTheProgramLogsInByItselfWhenItIsBack()
        Session.Start()
        Session.StopServer()
        UI.Run(Sub()
                   Assert.True(UI.WaitFor(Function() App.Forms.FrmSysMsgLogin.Visible))
                   Assert.Equal("Can't connect to the server", App.Forms.FrmSysMsgLogin.msg.Text)
                   Assert.False(g_login)
                   Assert.False(g_FireApi.IsConnected())
                   ' A device command meanwhile says that it was not sent.
                   Dim main As FrmMain = App.Forms.FrmMain
                   ' Zone 1 is made current directly so the click at (130, 90) selects a device.
                   main.SetCurrentZone(1)
                   Session.Invoke(main, "BGPic_MouseDown", main.BGPic, New MouseEventArgs(MouseButtons.Left, 1, 130, 90, 0))
                   ' The handler closes the dialog itself, unlike the connected test, where the
                   ' returning device event closes it.
                   UI.DialogHandler = Sub(f)
                                          CType(f, FrmProperty).CmdIsolation.PerformClick()
                                          f.Close()
                                      End Sub
                   main.menuProperty.PerformClick()
                   Assert.Contains("Command failed!", UI.Messages)
                   ' The first zone, taken before the restart, is the reference that
                   ' Session.LoggedIn waits against.
                   Dim before As Object = Session.FirstZone()
                   Session.StartServer(Session.Port)
                   Assert.True(UI.WaitFor(Session.LoggedIn(before)), Session.Trace())
                   Assert.Equal(1, Session.ServerSaid("admin logged in"))
                   Assert.False(App.Forms.FrmSysMsgLogin.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub QuitAsksWhileLoggedInAndDisconnects()
        Session.Start()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   UI.MessageAnswer = DialogResult.No
                   main.btnExit.PerformClick()
                   Assert.Equal("Are you sure to quit?", UI.LastMessage())
                   Assert.True(main.Visible)
                   ' The count is taken before answering Yes, so the wait needs a new disconnect
                   ' entry, not an earlier one.
                   Dim before As Integer = Session.ServerSaid("admin disconnected")
                   UI.MessageAnswer = DialogResult.Yes
                   main.btnExit.PerformClick()
                   Assert.True(main.IsDisposed)
                   Assert.True(UI.WaitFor(Function() Session.ServerSaid("admin disconnected") > before))
                   ' After the disposal, g_FireApi is left holding a new object and g_login is
                   ' left False.
                   g_FireApi = New ClsLanrorexFire()
                   g_login = False
               End Sub)
    End Sub
End Class
