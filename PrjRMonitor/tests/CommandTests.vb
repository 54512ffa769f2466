''' <summary>
''' Drives the main window's device and panel commands, and the confirmation login, against a
''' started session. Each test starts the session, and the command tests also reset the panels, then
''' runs its steps inside UI.Run. Commands and injected field events (Session.Field) change state
''' asynchronously, so every check after them polls with UI.WaitFor instead of asserting at once.
''' Dialogs opened during a step are answered through UI.DialogHandler, UI.ConfirmAnswer or
''' UI.MessageAnswer, which must be set before the click that opens them.
''' </summary>
Public Class CommandTests
    <Fact>
    Public Sub DeviceCommandsChangeTheDeviceOnThePlan()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Dim dev As ClsDevice = Session.DeviceOf("1001")
                   ' btFirst runs first so that the click at (130, 90) on BGPic lands on device
                   ' 1001, as the next assertion requires.
                   main.btFirst.PerformClick()
                   ' The private MouseDown handler is called by name, because a mouse press cannot
                   ' be raised with PerformClick.
                   Session.Invoke(main, "BGPic_MouseDown", main.BGPic, New MouseEventArgs(MouseButtons.Left, 1, 130, 90, 0))
                   Assert.Same(dev, g_SelDev)
                   main.menuIso.PerformClick()
                   ' On failure the message carries the device's last state and the session trace.
                   Assert.True(UI.WaitFor(Function() dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION), dev.stat & " " & Session.Trace())
                   ' An isolated device is expected to use picture index 2.
                   Assert.Equal(2, main.FindDevPicIndex(dev))
                   main.menuRelease.PerformClick()
                   Assert.True(UI.WaitFor(Function() dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_RELEASEISO), dev.stat & " " & Session.Trace())
                   main.menuStart.PerformClick()
                   Assert.True(UI.WaitFor(Function() dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_START), dev.stat & " " & Session.Trace())
                   main.menuStop.PerformClick()
                   Assert.True(UI.WaitFor(Function() dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_STOP), dev.stat & " " & Session.Trace())
                   ' The device event that the command brings back closes the dialog.
                   UI.DialogHandler = Sub(f)
                                          Dim prop As FrmProperty = CType(f, FrmProperty)
                                          Assert.Equal("100103", prop.TextDeviceNumber.Text)
                                          prop.CmdIsolation.PerformClick()
                                      End Sub
                   ' The handler is set before menuProperty opens the property dialog. It checks
                   ' that the dialog shows number "100103" and presses isolation there.
                   main.menuProperty.PerformClick()
                   Assert.True(UI.WaitFor(Function() dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION), dev.stat & " " & Session.Trace())
                   ' Enabled being True shows that the main window is not left blocked once the
                   ' dialog is gone.
                   Assert.True(main.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelCommandsMuteConfirmSynAndResetReachThePanel()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Dim box As FrmMsgBox = App.Forms.FrmMsgBox
                   ' Selecting index 0 sends panel commands to panel 1, as in the "Panel :1"
                   ' result texts below.
                   main.ComCnt.SelectedIndex = 0
                   Session.Field("fire 1 1001 3 Office 101")
                   Assert.True(UI.WaitFor(Function() firec = 1 AndAlso main.btnStatus.Enabled AndAlso main.m_soundfile <> ""))
                   main.btnMute.PerformClick()
                   Assert.True(UI.WaitFor(Function() box.Visible AndAlso box.msg.Text.Contains("Mute Result:Successful")))
                   ' A successful mute sets m_bmute and clears the pending sound file.
                   Assert.True(main.m_bmute)
                   Assert.Equal("", main.m_soundfile)
                   main.btnStatus.PerformClick()
                   ' A successful confirm disables btnStatus.
                   Assert.True(UI.WaitFor(Function() Not main.btnStatus.Enabled AndAlso box.msg.Text.Contains("Confirm Result:Successful")))
                   ' Declining the confirmation of a new alarm leaves the confirmed one as it was.
                   Session.Field("fire 1 1002 3 Office 102")
                   Assert.True(UI.WaitFor(Function() firec = 2 AndAlso main.btnStatus.Enabled))
                   ' m_bConfirm True makes the confirm ask first, and ConfirmAnswer False declines
                   ' it. ConfirmAnswer is restored at once so later dialogs are accepted.
                   ' Declining leaves 1001's bIsConfirm False and btnStatus enabled.
                   main.m_bConfirm = True
                   UI.ConfirmAnswer = False
                   main.btnStatus.PerformClick()
                   UI.ConfirmAnswer = True
                   Assert.False(Session.DeviceOf("1001").bIsConfirm)
                   Assert.True(main.btnStatus.Enabled)
                   main.btnTime.PerformClick()
                   ' The expected text has two spaces after the panel number.
                   Assert.True(UI.WaitFor(Function() box.msg.Text = "Panel :1  Command:Set time Result:Successful"))
                   main.btnReset.PerformClick()
                   ' Reset brings the fire count back to 0 and device 1001 back to normal.
                   Assert.True(UI.WaitFor(Function() firec = 0 AndAlso Session.DeviceOf("1001").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL))
                   Assert.True(UI.WaitFor(Function() box.msg.Text = "Panel :1  Command:Reset Result:Successful"))
                   ' CmdOK only hides the shared message box, so it is invisible yet reusable.
                   box.CmdOK.PerformClick()
                   Assert.False(box.Visible)
                   ' Fault flag 1 shows "AC FAULT:Y" in LabelInfo(0), and flag 0 turns it back to
                   ' "N".
                   Session.Field("panelfault 1 1")
                   Assert.True(UI.WaitFor(Function() main.LabelInfo(0).Text = "AC FAULT:Y"))
                   ' Panel 1's fault sounds although panel 2, the last one, is clear.
                   Assert.True(UI.WaitFor(Function() main.m_soundfile.EndsWith("Fault.wav")))
                   Session.Field("panelfault 1 0")
                   Assert.True(UI.WaitFor(Function() main.LabelInfo(0).Text = "AC FAULT:N"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ConfirmTakesOnlyTheLoggedInUsersPassword()
        Session.Start()
        UI.Run(Sub()
                   ' Using disposes the dialog even when an assertion fails.
                   Using confirm As New FrmConfirm()
                       confirm.Show()
                       confirm.TextUser.Text = "999"
                       confirm.TextPasswd.Text = "999"
                       confirm.CmdLogin.PerformClick()
                       ' Wrong credentials leave m_bconfirmok False with a message. Only
                       ' g_username with g_passwd sets it.
                       Assert.False(App.Forms.FrmMain.m_bconfirmok)
                       Assert.Equal("Confirm wrong!", UI.LastMessage())
                       confirm.TextUser.Text = g_username
                       confirm.TextPasswd.Text = g_passwd
                       confirm.CmdLogin.PerformClick()
                       Assert.True(App.Forms.FrmMain.m_bconfirmok)
                   End Using
               End Sub)
    End Sub
End Class
