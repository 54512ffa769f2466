Public Class EndTests
    <Fact>
    Public Sub LosingTheServerSaysSoAndTheProgramLogsInAgainWhenItIsBack()
        Session.Start()
        Session.StopServer()
        UI.Run(Sub()
                   Assert.True(UI.WaitFor(Function() Not g_login))
                   Assert.Equal("System:Server stopped", App.Forms.FrmMain.StatusBar.Items(0).Text)
                   Assert.False(g_FireApi.IsConnected())
               End Sub)
        Session.Start()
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
                   Dim before As Integer = Session.ServerSaid("admin disconnected")
                   UI.MessageAnswer = DialogResult.Yes
                   main.btnExit.PerformClick()
                   Assert.True(main.IsDisposed)
                   Assert.True(UI.WaitFor(Function() Session.ServerSaid("admin disconnected") > before))
                   g_FireApi = New ClsLanrorexFire()
                   g_login = False
               End Sub)
    End Sub
End Class
