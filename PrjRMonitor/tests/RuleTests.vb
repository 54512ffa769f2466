''' <summary>
''' Checks the state rules of the main form and module. These cover the image slot a device's state
''' picks, the name GetStatus gives a state, and how SetDeviceEvent counts devices by state. They
''' also cover how SetTreeAlarm colours and numbers a zone, and what connect events do to the status
''' bar and the communication fault count. The last three tests need the logged-in session, while
''' the first two work on a device or values built in the test.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub FindDevPicIndexPicksTheSlotOfTheFirstStateInItsOrder()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Dim dev As New ClsDevice With {.ImageID = 3}
                   ' Sets the state and returns the slot, so each line below checks one state.
                   Dim slot = Function(stat As ClsLanrorexFire.DEVSTAT) As Integer
                                  dev.stat = stat
                                  Return main.FindDevPicIndex(dev)
                              End Function
                   ' With ImageID 3 the slots run from 8 to 11: normal 8, fire or start 9, test or
                   ' isolation 10, fault-isolation 11.
                   Assert.Equal(8, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL))
                   ' Fire with fault gives the fire slot, so fire is checked first.
                   Assert.Equal(9, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT))
                   Assert.Equal(9, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_START))
                   Assert.Equal(10, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST))
                   Assert.Equal(11, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTISO))
                   Assert.Equal(10, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION))
                   ' Power-off picks 205, the last of the main form's 206 images.
                   Assert.Equal(205, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_POWEROFF))
                   dev.ControllerType = 200
                   ' Type-200 panels show a switch with the same slot, 205.
                   Assert.Equal(205, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH))
                   dev.bShowNormal = True
                   ' bShowNormal makes even a fire use the normal slot.
                   Assert.Equal(8, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE))
                   dev.ImageID = 0
                   ' ImageID 0 is changed to 1, which gives slot 0.
                   Assert.Equal(0, slot(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE))
                   Assert.Equal(1, dev.ImageID)
               End Sub)
    End Sub

    <Fact>
    Public Sub GetStatusNamesTheFirstStateInItsPriority()
        Dim name = Function(stat As ClsLanrorexFire.DEVSTAT) GetStatus(stat, 3, 22)
        ' The order these cases show: fire-isolation reads DISABLE, fire comes before action,
        ' action before fault, and fault before start; stop alone is NORMAL.
        Assert.Equal("DISABLE", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIREISO))
        Assert.Equal("FIRE", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIREACTION))
        Assert.Equal("ACTION", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT))
        Assert.Equal("FAULT", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT Or ClsLanrorexFire.DEVSTAT.DEVSTAT_START))
        Assert.Equal("START", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_START))
        Assert.Equal("NORMAL", name(ClsLanrorexFire.DEVSTAT.DEVSTAT_STOP))
    End Sub

    <Fact>
    Public Sub SetDeviceEventCountsEachStateOnItsOwnRule()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   ' 1004 and 1005 are both switched, yet they land in different counts, Supervise
                   ' and switch.
                   Session.DeviceOf("1004").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH
                   Session.DeviceOf("1005").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH
                   Session.DeviceOf("2001").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTSENSOR
                   Session.DeviceOf("2002").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST
                   Session.DeviceOf("3001").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Or ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION
                   ' Two fires, one of them flagged bShowNormal and one of them isolated, give one
                   ' fire and one isolation.
                   Session.DeviceOf("3002").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
                   Session.DeviceOf("3002").bShowNormal = True
                   main.SetDeviceEvent()
                   Assert.Equal(1, supervisec)
                   Assert.Equal(1, switchc)
                   Assert.Equal(1, faultc)
                   Assert.Equal(1, testc)
                   Assert.Equal(1, firec)
                   Assert.Equal(1, isoc)
                   Assert.True(CType(g_Zones(3), ClsZone).cfire)
                   Assert.False(CType(g_Zones(3), ClsZone).cfault)
                   ' Every zone with a fire is listed once, also after a zone already listed.
                   g_AlarmZones.Clear()
                   Session.DeviceOf("1001").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
                   Session.DeviceOf("1002").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
                   Session.DeviceOf("2002").stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
                   main.SetDeviceEvent()
                   Assert.Equal(3, g_AlarmZones.Count)
               End Sub)
        Session.ResetPanels()
    End Sub

    <Fact>
    Public Sub SetTreeAlarmColoursTheZoneByTheFirstFlagInItsPriority()
        Session.Start()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   ' A new zone with only its name set, yet SetTreeAlarm colours the tree's second
                   ' node, Floor 2.
                   Dim zone As New ClsZone With {.name = "Floor 2"}
                   Dim node As TreeNode = main.TreeView.Nodes(0).Nodes(1)
                   Dim colour = Function() As Color
                                    Session.Invoke(main, "SetTreeAlarm", zone)
                                    Return node.BackColor
                                End Function
                   zone.ctest = True
                   zone.cfire = True
                   ' Traced cases: fire gives red and status 1, or 5 with action and fault too;
                   ' action without fire gives red and 4; isolation gives yellow and 3; fault
                   ' alone gives yellow and 2; nothing gives cyan and 0.
                   Assert.Equal(Color.Red, colour())
                   Assert.Equal(1, zone.nStatus)
                   zone.ctest = False
                   zone.caction = True
                   zone.cfault = True
                   Assert.Equal(Color.Red, colour())
                   Assert.Equal(5, zone.nStatus)
                   zone.cfire = False
                   Assert.Equal(Color.Red, colour())
                   Assert.Equal(4, zone.nStatus)
                   zone.caction = False
                   zone.cisolation = True
                   Assert.Equal(Color.Yellow, colour())
                   Assert.Equal(3, zone.nStatus)
                   zone.cisolation = False
                   Assert.Equal(Color.Yellow, colour())
                   Assert.Equal(2, zone.nStatus)
                   zone.cfault = False
                   Assert.Equal(Color.Cyan, colour())
                   Assert.Equal(0, zone.nStatus)
               End Sub)
    End Sub

    <Fact>
    Public Sub ConnectEventsSetTheStatusTextAndTheCommunicationFaultCount()
        Session.Start()
        Session.ResetPanels()
        Try
            UI.Run(Sub()
                       Dim main As FrmMain = App.Forms.FrmMain
                       Session.Field("commfault 1")
                       Assert.True(UI.WaitFor(Function() errorc = 1))
                       ' Waited on without asserting and then checked, so a failure shows the text
                       ' that was seen.
                       UI.WaitFor(Function() main.StatusBar.Items(0).Text = "System:Communication fault or system fault")
                       Assert.Equal("System:Communication fault or system fault", main.StatusBar.Items(0).Text)
                       Session.Field("noreply 1")
                       Assert.True(UI.WaitFor(Function() errorc = 2 AndAlso main.m_soundfile.EndsWith("Fault.wav")))
                       Assert.True(UI.WaitFor(Function() main.picComm1.Visible))
                       Session.Field("restored 1")
                       Assert.True(UI.WaitFor(Function() errorc = 0))
                       ' A connect event with value 5, added straight to the list, sets its own
                       ' status text but leaves the login in place.
                       g_SystemInfos.Add(New ClsSysEvent With {.mEventType = ClsSysEvent.enumEventType.ConnectEvent, .mValue = 5})
                       Assert.True(UI.WaitFor(Function() main.StatusBar.Items(0).Text = "System:Failed to recieve message"))
                       Assert.True(g_login)
                   End Sub)
        Finally
            ' Restored even on failure so the next test starts with the link working.
            Session.Field("restored 1")
            Session.ResetPanels()
        End Try
    End Sub
End Class
