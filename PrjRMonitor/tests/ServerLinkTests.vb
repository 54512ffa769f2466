''' <summary>
''' Checks what the shared login fills in on the main form. It expects three zone nodes under the
''' root with Floor 1 first, a plan image, two panels in ComCnt, and a status text saying the server
''' and panels talk.
''' </summary>
Public Class ServerLinkTests
    <Fact>
    Public Sub StartLogsInAndShowsTheZonesThePlanAndThePanels()
        Session.Start()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Assert.Equal(3, main.TreeView.Nodes(0).Nodes.Count)
                   Assert.Equal("Floor 1", main.TreeView.Nodes(0).Nodes(0).Text)
                   Assert.NotNull(main.BGPic.Image)
                   Assert.Equal(2, main.ComCnt.Items.Count)
                   Assert.True(UI.WaitFor(Function() main.StatusBar.Items(0).Text = "System:Communication is ok between server and FACP"))
               End Sub)
    End Sub
End Class
