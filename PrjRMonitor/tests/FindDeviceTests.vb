''' <summary>
''' Opens the find dialog from the main menu and, through the dialog handler, searches by panel,
''' type and number. An exact number gives one row, an unknown number gives none plus a message, and
''' a trailing "*" pattern gives two rows. Choosing a row and leaving the dialog makes that device
''' and its zone current.
''' </summary>
Public Class FindDeviceTests
    <Fact>
    Public Sub FindListsTheDeviceOrThePatternAndShowsTheChosenOne()
        Session.Start()
        ' These counts are set inside the dialog handler and checked only after the menu click
        ' returns, once the dialog is closed.
        Dim exact, pattern, none As Integer
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   UI.DialogHandler = Sub(f)
                                          Dim find As frmFind = CType(f, frmFind)
                                          find.TextCntID.Text = "1"
                                          find.TextDevType.Text = "3"
                                          find.TextDevNumber.Text = "1001"
                                          find.CmdFind.PerformClick()
                                          exact = find.ListView1.Items.Count
                                          Assert.Equal("Office 101", find.ListView1.Items(0).SubItems(7).Text)
                                          find.TextDevNumber.Text = "9999"
                                          find.CmdFind.PerformClick()
                                          none = find.ListView1.Items.Count
                                          find.TextDevNumber.Text = "200*"
                                          find.CmdFind.PerformClick()
                                          pattern = find.ListView1.Items.Count
                                          ' The second pattern row is expected to be device 2002
                                          ' on Floor 2.
                                          find.ListView1.Items(1).Selected = True
                                          find.CmdExit.PerformClick()
                                      End Sub
                   main.menuFindDev.PerformClick()
                   Assert.Equal(1, exact)
                   Assert.Equal(0, none)
                   Assert.Contains("No device found.", UI.Messages)
                   Assert.Equal(2, pattern)
                   Assert.Equal("2002", g_SelDev.DeviceNumber)
                   Assert.Equal("Floor 2", g_CurZone.name)
                   Assert.True(main.imgCon11.Visible)
               End Sub)
    End Sub
End Class
