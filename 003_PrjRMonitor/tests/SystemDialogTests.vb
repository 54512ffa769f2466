Imports System.IO

Public Class SystemDialogTests
    <Fact>
    Public Sub ResetMuteAndTimeNeedAPanelAndReachTheServer()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Dim box As FrmMsgBox = App.Forms.FrmMsgBox
                   Dim panels As Integer
                   UI.DialogHandler = Sub(f)
                                          Dim opt As FrmCntOpt = CType(f, FrmCntOpt)
                                          panels = opt.CmbControllerID.Items.Count
                                          opt.CmdReset.PerformClick()
                                          opt.CmbControllerID.SelectedIndex = 0
                                          opt.CmdReset.PerformClick()
                                      End Sub
                   main.btnCntOpt.PerformClick()
                   Assert.Equal(2, panels)
                   Assert.Contains("请选择一个控制器", UI.Messages)
                   Assert.True(UI.WaitFor(Function() box.msg.Text = "Panel :1  Command:Reset Result:Successful"))
                   UI.DialogHandler = Sub(f)
                                          CType(f, FrmCntOpt).CmbControllerID.SelectedIndex = 1
                                          CType(f, FrmCntOpt).CmdSysTime.PerformClick()
                                      End Sub
                   main.btnCntOpt.PerformClick()
                   Assert.True(UI.WaitFor(Function() box.msg.Text = "Panel :2  Command:Set time Result:Successful"))
                   UI.DialogHandler = Sub(f)
                                          CType(f, FrmCntOpt).CmbControllerID.SelectedIndex = 0
                                          CType(f, FrmCntOpt).CmdMute.PerformClick()
                                      End Sub
                   main.btnCntOpt.PerformClick()
                   Assert.True(UI.WaitFor(Function() box.msg.Text.Contains("Mute Result:Successful") OrElse box.msg.Text = "Panel: 1 has been mute"))
                   Assert.True(main.m_bmute)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelStatusSetsTheStateAndTheDelayOfAPanel()
        Session.Start()
        UI.Run(Sub()
                   Dim status As FrmCntStatus = App.Forms.FrmCntStatus
                   UI.DialogHandler = Sub(f)
                                          CType(f, FrmCntOpt).CmdCntStat.PerformClick()
                                          CType(f, FrmCntOpt).Command1.PerformClick()
                                      End Sub
                   App.Forms.FrmMain.btnCntOpt.PerformClick()
                   Assert.True(status.Visible)
                   Assert.Equal(2, status.ListView1.Items.Count)
                   Dim row As ListViewItem = status.ListView1.Items(0)
                   status.ListView1.Focus()
                   row.Focused = True
                   status._Check1_0.Checked = True
                   status._Check1_1.Checked = False
                   status._Check1_2.Checked = True
                   status.CmdSetStat.PerformClick()
                   Assert.True(UI.WaitFor(Function() row.SubItems(1).Text = "是" AndAlso row.SubItems(3).Text = "是"))
                   Assert.Equal("否", row.SubItems(2).Text)
                   Assert.Equal(&HA0, CType(g_ControllerList("key1"), ClsCntInfo).mcntstat)
                   status.txtDelay.Text = "150"
                   Assert.Equal("99", status.txtDelay.Text)
                   Assert.Same(row, status.ListView1.FocusedItem)
                   ' The delay frame shows only for type 200 panels; the demo's panels are type 22.
                   Session.Invoke(status, "CmdSetTimedelay_Click", status.CmdSetTimedelay, EventArgs.Empty)
                   Assert.True(UI.WaitFor(Function() App.Forms.FrmMsgBox.msg.Text = "Panel :1  Command:Set Panel delay Result:Successful"))
                   status.CmdExit.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub SystemLogAndLogQueryOpenTheLog()
        Session.Start()
        UI.Run(Sub()
                   Dim modeless, modal As Boolean
                   UI.DialogHandler = Sub(f)
                                          If TypeOf f Is FrmHistory Then
                                              modal = True
                                              f.Close()
                                              Exit Sub
                                          End If
                                          Dim opt As FrmCntOpt = CType(f, FrmCntOpt)
                                          opt.CmdSysLog.PerformClick()
                                          modeless = App.Forms.FrmHistory.Visible
                                          App.Forms.FrmHistory.Close()
                                          opt.Button3.PerformClick()
                                          opt.Command1.PerformClick()
                                      End Sub
                   App.Forms.FrmMain.btnCntOpt.PerformClick()
                   Assert.True(modeless)
                   Assert.True(modal)
               End Sub)
    End Sub

    ''' <summary>Backs the database up from FrmCntOpt into the file chosen and checks what it says.</summary>
    Private Shared Sub BackUpInto(ByVal fileName As String, ByVal said As String)
        UI.Run(Sub()
                   UI.DialogHandler = Sub(f)
                                          Dim opt As FrmCntOpt = TryCast(f, FrmCntOpt)
                                          If opt Is Nothing Then
                                              Session.ChooseFile(App.Forms.FrmCntOpt.SaveFileDialog1, fileName)
                                          Else
                                              opt.btnBkDb.PerformClick()
                                              opt.btExit.PerformClick()
                                          End If
                                      End Sub
                   App.Forms.FrmMain.btnCntOpt.PerformClick()
                   Assert.Equal(said, UI.LastMessage())
               End Sub)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheServersDatabaseOrSaysItFailed()
        Session.Start()
        Dim database As String = Path.Combine(Session.Folder, "Project", "LanrorexFireSystem.mdb")
        Dim backup As String = Path.Combine(Path.GetTempPath(), "backup-" & Guid.NewGuid().ToString("N"))
        BackUpInto(backup, "备份数据库成功！")
        Assert.Equal(New FileInfo(database).Length, New FileInfo(backup & ".mdb").Length)
        Assert.True(UI.WaitFor(Function() Session.ServerSaid("备份数据库") > 0))
        File.Move(database, database & ".away")
        Try
            BackUpInto(backup & "2.mdb", "备份数据库失败！")
        Finally
            File.Move(database & ".away", database)
            File.Delete(backup & ".mdb")
        End Try
    End Sub
End Class
