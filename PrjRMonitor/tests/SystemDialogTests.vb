Imports System.IO

''' <summary>
''' Each test starts a session and then runs its steps on the UI thread through UI.Run. Each test
''' opens FrmCntOpt modally from the main form's btnCntOpt, and DialogHandler drives that dialog
''' while it is shown.
''' </summary>
Public Class SystemDialogTests
    <Fact>
    Public Sub CommandsNeedAPanelAndReachTheChosenOne()
        Session.Start()
        UI.Run(Sub()
                   Dim panels As Integer
                   UI.DialogHandler = Sub(f)
                                          Dim opt As FrmCntOpt = CType(f, FrmCntOpt)
                                          panels = opt.CmbControllerID.Items.Count
                                          opt.CmdReset.PerformClick()
                                          ' Index 1 is the second of the two panels counted above,
                                          ' which is why the expected result names Panel 2.
                                          opt.CmbControllerID.SelectedIndex = 1
                                          opt.CmdSysTime.PerformClick()
                                      End Sub
                   App.Forms.FrmMain.btnCntOpt.PerformClick()
                   Assert.Equal(2, panels)
                   Assert.Contains("请选择一个控制器", UI.Messages)
                   ' The result arrives later, so WaitFor pumps messages until FrmMsgBox shows it,
                   ' or gives up after its default 30000 ms.
                   Assert.True(UI.WaitFor(Function() App.Forms.FrmMsgBox.msg.Text = "Panel :2  Command:Set time Result:Successful"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelStatusSetsTheStateAndTheDelayOfAPanel()
        Session.Start()
        UI.Run(Sub()
                   ' The default instance is taken first, so that the same form's Visible and rows
                   ' can be checked after the dialog has opened it.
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
                   ' Row 0 is made the focused item so that CmdSetStat acts on it, as the
                   ' assertions on that row below expect.
                   row.Focused = True
                   status._Check1_0.Checked = True
                   status._Check1_1.Checked = False
                   status._Check1_2.Checked = True
                   status.CmdSetStat.PerformClick()
                   Assert.True(UI.WaitFor(Function() row.SubItems(1).Text = "是" AndAlso row.SubItems(3).Text = "是"))
                   Assert.Equal("否", row.SubItems(2).Text)
                   Assert.Equal(&HA0, CType(g_ControllerList("key1"), ClsCntInfo).mcntstat)
                   ' Panel 2 is a type-200 panel: clicking its row shows the delay frame.
                   status.ListView1.Items(1).Focused = True
                   ' ListView has no PerformClick, so its protected OnClick is raised by name
                   ' through Session.Invoke.
                   Session.Invoke(status.ListView1, "OnClick", EventArgs.Empty)
                   Assert.True(status.frame.Visible)
                   ' An empty delay is refused with a message and sends nothing.
                   status.txtDelay.Text = ""
                   status.CmdSetTimedelay.PerformClick()
                   Assert.Equal("请输入延时", UI.LastMessage())
                   status.txtDelay.Text = "150"
                   ' Entering 150 reads back as 99, so the box caps the value as it is typed,
                   ' before the command sends it.
                   Assert.Equal("99", status.txtDelay.Text)
                   status.CmdSetTimedelay.PerformClick()
                   ' Session.Trace() is the failure text shown if the server never reports the new
                   ' delay.
                   Assert.True(UI.WaitFor(Function() Session.ServerSaid("Panel 2 delay set to 99") > 0), Session.Trace())
                   status.CmdExit.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub SystemLogAndLogQueryOpenTheLog()
        Session.Start()
        UI.Run(Sub()
                   ' modeless holds whether CmdSysLog left FrmHistory showing without blocking,
                   ' and modal holds whether Button3 opened it as a dialog.
                   Dim modeless, modal As Boolean
                   UI.DialogHandler = Sub(f)
                                          ' The modal FrmHistory from Button3 reaches this same
                                          ' handler; closing it lets Button3's click return.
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
                                          ' The save dialog that btnBkDb opens also reaches this
                                          ' handler, so any form that is not FrmCntOpt is answered
                                          ' as that file dialog.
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
        ' Equal lengths show that the whole database was copied.
        Assert.Equal(New FileInfo(database).Length, New FileInfo(backup & ".mdb").Length)
        Assert.True(UI.WaitFor(Function() Session.ServerSaid("备份数据库") > 0))
        ' With the database moved away, the second backup must fail; Finally restores the database
        ' and deletes the first copy even if an assertion throws.
        File.Move(database, database & ".away")
        Try
            BackUpInto(backup & "2.mdb", "备份数据库失败！")
        Finally
            File.Move(database & ".away", database)
            File.Delete(backup & ".mdb")
        End Try
    End Sub
End Class
