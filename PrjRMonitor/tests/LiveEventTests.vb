''' <summary>
''' Sends field events through the server's console and checks how the main form shows them. The
''' fire test follows one alarm to its device's image slot, the current zone, the red tree node, the
''' note list, the counter, the info label, the sound and the blinking fire icon. It restores the
''' zone description in Finally so later tests see the plain tree. The second test sends one event
''' of each kind and checks each counter, label and list on its own.
''' </summary>
Public Class LiveEventTests
    <Fact>
    Public Sub FireOnADeviceAlarmsItsIconZoneListCountLinkAndSound()
        Session.Start()
        Session.ResetPanels()
        ' g_Zones is read from 1, so index 2 is the second zone, Floor 2.
        Dim floor2 As ClsZone = CType(g_Zones(2), ClsZone)
        Try
            UI.Run(Sub()
                       Dim main As FrmMain = App.Forms.FrmMain
                       ' A zone with a description shows it in the tree, and its node still
                       ' chooses and shows the zone.
                       floor2.description = "Second floor"
                       main.LoadTreeNode()
                       main.SetCurrentZone(1)
                       main.TreeView.SelectedNode = main.TreeView.Nodes(0).Nodes(1)
                       Assert.Equal("Floor 2", g_CurZone.name)
                       ' Back on zone 1 with the fire list shown, so the alarm itself must move
                       ' the view to Floor 2.
                       main.SetCurrentZone(1)
                       main.btnFire.PerformClick()
                       Session.Field("fire 1 2002 3 Archive")
                       Assert.True(UI.WaitFor(Function() firec = 1))
                       Dim dev As ClsDevice = Session.DeviceOf("2002")
                       Assert.Equal(1, main.FindDevPicIndex(dev))
                       Assert.Equal("Floor 2", g_CurZone.name)
                       Assert.Equal(Color.Red, main.TreeView.Nodes(0).Nodes(1).BackColor)
                       Assert.True(main.FrameNote.Visible)
                       ' Column 4 joins the device number and its two-digit type, so 2002 and 3
                       ' give "200203".
                       Assert.Equal("200203", main.ListNote.Items(0).SubItems(4).Text)
                       Assert.Equal("Fire(1)", main.LabAlarm.Text)
                       Assert.Equal("Alarm:200203-Archive", main.labSjInfo.Text)
                       Assert.True(UI.WaitFor(Function() main.m_soundfile.EndsWith("Fire.wav")))
                       Assert.True(UI.WaitFor(Function() main.picFire1.Visible) AndAlso UI.WaitFor(Function() Not main.picFire1.Visible))
                       ' A later alarm, scanned after it, leaves the first alarm shown.
                       UI.WaitFor(Function() False, 1100)
                       Session.Field("fire 1 2004 4 Stairs")
                       Assert.True(UI.WaitFor(Function() firec = 2))
                       Assert.Equal("Alarm:200203-Archive", main.labSjInfo.Text)
                   End Sub)
        Finally
            UI.Run(Sub()
                       ' Finally restores the description and reloads the tree on the UI thread.
                       floor2.description = ""
                       App.Forms.FrmMain.LoadTreeNode()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub FaultActionSuperviseIsolationStartAndOthersAreCountedInTheirLists()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Dim main As FrmMain = App.Forms.FrmMain
                   Session.Field("fault 1 1001 3 Office 101")
                   Session.Field("action 1 1005 5 Corridor")
                   ' This action is counted as Supervise rather than Active, as the counts and the
                   ' Supervise list below show.
                   Session.Field("action 1 1004 13 Stair fan")
                   Session.Field("isolation 1 1003 1 Kitchen")
                   ' Device 7777 is in no zone, so it lands under Others yet keeps its position
                   ' text.
                   Session.Field("fault 1 7777 3 Loft")
                   g_FireApi.SetDeviceState(1, "200404", ClsLanrorexFire.DEVOPT.DEVOPT_START)
                   Assert.True(UI.WaitFor(Function() faultc = 1 AndAlso switchc = 1 AndAlso supervisec = 1 AndAlso isoc = 1 AndAlso startc = 1 AndAlso otherc = 1))
                   Assert.Equal("Touble(1)", main.LabFault.Text)
                   Assert.Equal("Active(1)", main.LabAction.Text)
                   Assert.Equal("Supervise(1)", main.Labsupervise.Text)
                   Assert.Equal("Iso(1)", main.LabIsolate.Text)
                   Assert.Equal("Start(1)", main.LabStart.Text)
                   Assert.Equal("Others(1)", main.LabOthers.Text)
                   main.btnFault.PerformClick()
                   Assert.Equal("100103", main.ListNote.Items(0).SubItems(4).Text)
                   main.btnGard.PerformClick()
                   Assert.Equal("100413", main.ListNote.Items(0).SubItems(4).Text)
                   ' Session.Invoke reaches the label's click handler by its name.
                   Session.Invoke(main, "LabOthers_Click", main, EventArgs.Empty)
                   Assert.Equal("777703", main.ListNote.Items(0).SubItems(4).Text)
                   Assert.Equal("Loft", main.ListNote.Items(0).SubItems(3).Text)
                   Assert.True(UI.WaitFor(Function() main.m_soundfile.EndsWith("Switch.wav")))
               End Sub)
    End Sub
End Class
