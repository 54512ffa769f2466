' Runs the main monitoring window's timer-driven indicators, the label row that picks which device
' event list SetDeviceEvent shows, the device command menus and a socket link to a remote peer.
' Per-category counters such as firec, faultc and errorc decide which indicator pictures blink,
' and m_bFire flips on each TimerFlash tick to make them blink. Label and button clicks set
' strType before SetDeviceEvent is called. Device and panel commands are gated by m_bConfirm and
' m_bconfirmok around the FrmConfirm dialog. Incoming socket messages are passed through Invoke
' into Message. A "Query" there sets g_bRemotelog and asks g_FireApi for a system log, and
' TimerRemote_Tick later drains g_SyslogRemote back out through m_client.messageQueue.
#Region "Imports"

Imports System.Math
Imports System.Threading
Imports System.Runtime.InteropServices
Imports SocketLibrary.SocketBase


#End Region
Partial Friend Class FrmMain
    Inherits System.Windows.Forms.Form


#Region "Methods"

    ''' <summary>
    ''' Each category is handled the same way. With a nonzero count, its "1" picture is shown on
    ''' ticks where m_bFire is True and hidden on the others. With a zero count, both of its
    ''' pictures are hidden. For example, with firec = 3, picFire1 is shown, hidden, shown over
    ''' three ticks; with firec = 0, picFire and picFire1 stay hidden.
    ''' </summary>
    Private Sub TimerFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFlash.Tick
        Try

            ' The window is moved back to the top-left corner on every tick, so it cannot stay
            ' anywhere else for longer than one interval.
            Me.Left = 0
            Me.Top = 0
            timecount1 = timecount1 + 1
            If firec > 0 Then
                If m_bFire Then
                    picFire1.Visible = True
                Else
                    picFire1.Visible = False
                End If

            Else
                picFire.Visible = False
                picFire1.Visible = False
            End If

            If switchc > 0 Then
                If m_bFire Then
                    picAction1.Visible = True
                Else
                    picAction1.Visible = False
                End If

            Else
                picAction.Visible = False
                picAction1.Visible = False
            End If

            If isoc > 0 Then
                If m_bFire Then
                    picIso1.Visible = True
                Else
                    picIso1.Visible = False
                End If

            Else
                picIso1.Visible = False
                picIso.Visible = False
            End If

            ' Fault pictures also blink when bcntfault is set, even if faultc is zero.
            If faultc > 0 Or bcntfault Then
                If m_bFire Then
                    picFault1.Visible = True
                Else
                    picFault1.Visible = False
                End If

            Else
                picFault1.Visible = False
                picFault.Visible = False
            End If

            If errorc > 0 Then
                If m_bFire Then
                    picComm1.Visible = True
                    ' While errorc is above zero, the fault text is rewritten on every visible
                    ' phase. The OK text replaces it only in the branch below.
                    StatusBar.Items(0).Text = "System:Communication fault or system fault"
                Else
                    picComm1.Visible = False
                End If

            Else
                picComm1.Visible = False
                picComm.Visible = False
                ' The OK text is written once the counter reaches 20, and the counter is reset only
                ' here, so a count that passed 20 during a fault still ends in the OK text.
                If errorc = 0 AndAlso timecount1 >= 20 Then
                    StatusBar.Items(0).Text = "System:Communication is ok between server and FACP"
                    timecount1 = 0
                End If

            End If

            If supervisec > 0 Then
                If m_bFire Then
                    picGard1.Visible = True
                Else
                    picGard1.Visible = False
                End If

            Else
                picGard1.Visible = False
                picGard.Visible = False
            End If

            ' Flipping at the end makes the next tick take the other branch, so one blink cycle
            ' spans two ticks.
            m_bFire = Not m_bFire
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only flag 1 does anything. Each plain picture and its blinking "1" twin get the same
    ''' position, 5 pixels from the top and offset from their button, so the two overlap exactly.
    ''' The labels are then placed left to right: LabAlarm 3, LabStart 79, LabAction 155,
    ''' Labsupervise 231, LabFault 320 (the gap after Labsupervise is 89), LabIsolate 396, LabOthers
    ''' 472.
    ''' </summary>
    Private Sub ShowBtn(ByVal flag As Byte)
        Try
            Select Case flag
                Case 1
                    picComm.Top = 5
                    picComm.Left = btnComm.Left + 10
                    picComm1.Top = 5
                    picComm1.Left = btnComm.Left + 10

                    picFault.Top = 5
                    picFault.Left = btnFault.Left + 20
                    picFault1.Top = 5
                    picFault1.Left = btnFault.Left + 20

                    picIso.Top = 5
                    picIso.Left = btnIso.Left + 10
                    picIso1.Top = 5
                    picIso1.Left = btnIso.Left + 10

                    picAction.Top = 5
                    picAction.Left = btnAction.Left + 10
                    picAction1.Top = 5
                    picAction1.Left = btnAction.Left + 10

                    picGard.Top = 5
                    picGard.Left = btnGard.Left + 25
                    picGard1.Top = 5
                    picGard1.Left = btnGard.Left + 25

                    picFire.Top = 5
                    picFire.Left = btnFire.Left + 25
                    picFire1.Top = 5
                    picFire1.Left = btnFire.Left + 25


                    LabAlarm.Visible = True
                    LabAction.Visible = True
                    LabStart.Visible = True
                    LabFault.Visible = True
                    LabIsolate.Visible = True
                    LabOthers.Visible = True

                    LabAlarm.Left = 3
                    LabStart.Left = LabAlarm.Left + 76
                    LabAction.Left = LabStart.Left + 76
                    Labsupervise.Left = LabAction.Left + 76
                    LabFault.Left = Labsupervise.Left + 89
                    LabIsolate.Left = LabFault.Left + 76
                    LabOthers.Left = LabIsolate.Left + 76

            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub BGPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BGPic.Click

    End Sub

    ''' <summary>
    ''' strType is set before SetDeviceEvent is called, so that call sees the new category. The
    ''' clicked label is drawn flat (BorderStyle.None) and every other label raised, which marks the
    ''' current choice like a selected tab.
    ''' </summary>
    Private Sub LabAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabAlarm.Click
        Try
            strType = "Fire"
            SetDeviceEvent()
            LabAlarm.BorderStyle = BorderStyle.None
            LabStart.BorderStyle = BorderStyle.Fixed3D
            LabAction.BorderStyle = BorderStyle.Fixed3D
            Labsupervise.BorderStyle = BorderStyle.Fixed3D
            LabFault.BorderStyle = BorderStyle.Fixed3D
            LabIsolate.BorderStyle = BorderStyle.Fixed3D
            LabOthers.BorderStyle = BorderStyle.Fixed3D
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LabStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabStart.Click
        Try
            ' Same pattern as LabAlarm_Click, with category "Start".
            strType = "Start"

            SetDeviceEvent()
            LabAlarm.BorderStyle = BorderStyle.Fixed3D
            LabStart.BorderStyle = BorderStyle.None
            LabAction.BorderStyle = BorderStyle.Fixed3D
            Labsupervise.BorderStyle = BorderStyle.Fixed3D
            LabFault.BorderStyle = BorderStyle.Fixed3D
            LabIsolate.BorderStyle = BorderStyle.Fixed3D
            LabOthers.BorderStyle = BorderStyle.Fixed3D

        Catch ex As Exception

        End Try
    End Sub

    Private Sub LabAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabAction.Click
        Try
            ' Same pattern, with category "Switch".
            strType = "Switch"
            SetDeviceEvent()
            LabAlarm.BorderStyle = BorderStyle.Fixed3D
            LabStart.BorderStyle = BorderStyle.Fixed3D
            LabAction.BorderStyle = BorderStyle.None
            Labsupervise.BorderStyle = BorderStyle.Fixed3D
            LabFault.BorderStyle = BorderStyle.Fixed3D
            LabIsolate.BorderStyle = BorderStyle.Fixed3D
            LabOthers.BorderStyle = BorderStyle.Fixed3D

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When m_bIsFold1 is set, ImgNoteClick_Click runs first and the label handler second, so the
    ''' category is chosen after that handler has finished. The other indicator buttons below follow
    ''' this same order.
    ''' </summary>
    Private Sub btnFire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFire.Click
        Try

            If Not m_bIsFold1 Then
                LabAlarm_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                LabAlarm_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Routes to the supervise label handler, not to a label named after the button.
    ''' </summary>
    Private Sub btnGard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGard.Click
        Try
            If Not m_bIsFold1 Then
                Labsupervise_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                Labsupervise_Click(sender, e)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        Try
            If Not m_bIsFold1 Then
                LabAction_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                LabAction_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnFault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFault.Click
        Try

            If Not m_bIsFold1 Then
                LabFault_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                LabFault_Click(sender, e)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnIso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIso.Click
        Try

            If Not m_bIsFold1 Then
                LabIsolate_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                LabIsolate_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached with AddHandler or called
    ''' directly.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If Not m_bIsFold1 Then
                LabTest_Click(sender, e)
            Else
                ImgNoteClick_Click(sender, e)
                LabTest_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListNote_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListNote.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The jump happens only when the link text differs from "Last Alarm:None". g_CurZone is
    ''' assigned before SetZone is called, then ShowBorder marks m_firstalarmdev.
    ''' </summary>
    Private Sub labSjInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labSjInfo.LinkClicked
        Try
            If labSjInfo.Text <> "Last Alarm:None" Then
                g_CurZone = m_firstalarmzone
                SetZone()
                ShowBorder(m_firstalarmdev, True)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Walks every device of every zone in g_AllZones. Each device whose stat is not DEVSTAT_NORMAL
    ''' has bShowNormal cleared and its state re-applied to its zone through SetAlarmZone. After
    ''' that, bflag is cleared on every controller and the event list is rebuilt.
    ''' </summary>
    Private Sub timerReset_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerReset.Tick
        Try

            For Each zone As ClsZone In g_AllZones
                For Each dev As ClsDevice In zone.devices
                    If dev.stat <> ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL Then
                        dev.bShowNormal = False
                        SetAlarmZone(dev.stat, zone)
                    End If
                Next
            Next

            For Each pcnt As ClsCntInfo In g_ControllerList
                pcnt.bflag = 0
            Next
            SetDeviceEvent()

            ' Disabling the timer at the end makes it run once each time it is enabled.
            timerReset.Enabled = False



        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComm.Click
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TimerRemote_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRemote.Tick
        ' The rows of a remote log query go back one "Query" message a row.
        Do While g_SyslogRemote.Count > 0
            ' Collection indexes start at 1, so reading and removing item 1 sends rows in
            ' insertion order. The loop ends when the collection is empty.
            Dim log As ClsSyslog = CType(g_SyslogRemote.Item(1), ClsSyslog)
            g_SyslogRemote.Remove(1)
            ' For example, a row with user "op", action "Login", content "ok", controller "1" and
            ' atime "t" goes out as "Query=op=Login=ok=1=t", because SendOtherMsg adds the
            ' "Query=" prefix.
            SendOtherMsg("Query", log.user & "=" & log.action & "=" & log.content & "=" & log.controller & "=" & log.atime)
        Loop
        ' Clears the flag that Message set when the query arrived, once every queued row has been
        ' handed on.
        g_bRemotelog = False
    End Sub

#Region "socket"
    ''' <summary>
    ''' These signatures match Connection and Message, so those methods can be wrapped and passed to
    ''' Invoke.
    ''' </summary>
    Public Delegate Sub ConnectionHandler(ByVal e As ConnectionEventArgs)
    Public Delegate Sub MessageHandler(ByVal e As MessageEventArgs)

    ''' <summary>
    ''' IPAddress.Parse throws on a malformed address, and that or any exception from
    ''' m_client.StartClient becomes False. True only says that no exception was thrown.
    ''' </summary>
    Public Function StartClient(ByVal ip As String, ByVal port As Integer) As Boolean
        Try
            Dim address As System.Net.IPAddress = System.Net.IPAddress.Parse(ip)
            m_client.StartClient(address, port)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as StartClient: any exception while stopping returns False.
    ''' </summary>
    Public Function StopClient() As Boolean
        Try
            m_client.StopClient()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Sub Connection(ByVal e As ConnectionEventArgs)

    End Sub

    ''' <summary>
    ''' The first "@"-separated field selects the action. Replies use "=" as the separator instead,
    ''' through SendOtherMsg. Every incoming message resets m_Confirm to 0 and sets
    ''' g_bRemoteConnect, including messages with an unknown first field.
    ''' </summary>
    Public Sub Message(ByVal e As MessageEventArgs)
        Dim strMsg As String = e.Message.MessageBody
        Dim arr() As String = strMsg.Split("@"c)
        m_Confirm = 0
        g_bRemoteConnect = True
        Select Case arr(0)
            Case "Query"
                ' A bare "Query" with no "@" part is ignored. For "Query@x", g_bRemotelog is set
                ' before GetSystemlog("x") is called.
                If arr.Length > 1 Then
                    Dim ts As String = arr(1)
                    g_bRemotelog = True
                    g_FireApi.GetSystemlog(ts)
                End If
            Case "Test"
                ' A "Test" message is answered at once; the peer receives "Test=123".
                SendOtherMsg("Test", "123")

        End Select

    End Sub


    ''' <summary>
    ''' Invoke is synchronous: this handler waits until Message has finished, so messages are
    ''' processed one at a time in the order they arrive.
    ''' </summary>
    Public Sub client_MessageReceived(ByVal sender As Object, ByVal e As MessageEventArgs) Handles m_client.MessageReceived


        Dim handler As New MessageHandler(AddressOf Message)

        ' Use Invoke to process the message on the main thread.
        Me.Invoke(handler, e)

    End Sub

    ''' <summary>
    ''' The text "type=msg" is only added to m_client.messageQueue here; the send itself happens in
    ''' the client. An exception while building or enqueuing the message is swallowed, so the caller
    ''' gets no signal of failure.
    ''' </summary>
    Public Sub SendOtherMsg(ByVal type As String, ByVal msg As String)
        Try
            Dim newMessage = New SocketLibrary.Message(type & "=" & msg)
            m_client.messageQueue.Add(newMessage)
            If type <> "Test" Then

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' msgtype and type are joined with no separator. For example, "F", "Alarm", "m" and "x" give
    ''' "FAlarm=m=x". m_bSendFire is True only while the message is being enqueued.
    ''' </summary>
    Public Sub SendFireMsg(ByVal msgtype As String, ByVal type As String, ByVal msg As String, ByVal t As String)
        Try
            m_bSendFire = True
            Dim newMessage = New SocketLibrary.Message(msgtype & type & "=" & msg & "=" & t)
            m_client.messageQueue.Add(newMessage)
            m_bSendFire = False
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Loops until ys milliseconds have passed, calling DoEvents so the window keeps processing
    ''' messages. Other handlers can therefore run during the wait. For example, TickCount 1000 with
    ''' ys 500 loops until TickCount passes 1500.
    ''' </summary>
    Private Sub pause(ByVal ys As Integer)
        Try
            Dim i As Integer
            i = Environment.TickCount + ys
            Do While i > Environment.TickCount
                System.Windows.Forms.Application.DoEvents()
            Loop
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes each secondary form that is open. FrmMsgBox and FrmSysMsg are hidden instead of
    ''' closed. ImgNoteClick_Click is then called with Nothing for sender and e, so it must not
    ''' depend on either argument.
    ''' </summary>
    Public Sub CloseFrm()
        Try
            If FrmCntOpt.Visible Then FrmCntOpt.Close()

            If FrmCntStatus.Visible Then FrmCntStatus.Close()

            If FrmConfirm.Visible Then FrmConfirm.Close()

            If FrmDevice.Visible Then FrmDevice.Close()

            If frmFind.Visible Then frmFind.Close()

            If FrmHistory.Visible Then FrmHistory.Close()

            If FrmLogin.Visible Then FrmLogin.Close()

            If FrmMsgBox.Visible Then FrmMsgBox.Hide()

            ' Closed, not hidden: under Mono, hiding the modal Property dialog ends it but leaves
            ' the main window disabled.
            If FrmProperty.Visible Then FrmProperty.Close()

            If FrmSysMsg.Visible Then FrmSysMsg.Hide()

            If FrmSysMsgLogin.Visible Then FrmSysMsgLogin.Close()

            ' Cleared before ImgNoteClick_Click is called, so that handler sees the unfolded flag.
            m_bIsFold1 = False
            ImgNoteClick_Click(Nothing, Nothing)
        Catch ex As Exception

        End Try
    End Sub

#Region "菜单事件"

    ''' <summary>
    ''' The selected device is loaded into FrmProperty before ShowDialog, which blocks until the
    ''' dialog closes.
    ''' </summary>
    Private Sub menuProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuProperty.Click
        Try
            FrmProperty.SetDevice(g_SelDev)
            FrmProperty.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LabOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabOthers.Click
        Try
            ' Same pattern as LabAlarm_Click, with category "Others".
            strType = "Others"

            SetDeviceEvent()
            LabAlarm.BorderStyle = BorderStyle.Fixed3D
            LabStart.BorderStyle = BorderStyle.Fixed3D
            LabAction.BorderStyle = BorderStyle.Fixed3D
            Labsupervise.BorderStyle = BorderStyle.Fixed3D
            LabFault.BorderStyle = BorderStyle.Fixed3D
            LabIsolate.BorderStyle = BorderStyle.Fixed3D
            LabOthers.BorderStyle = BorderStyle.None
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menuStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStart.Click
        ' With On Error Resume Next, a failing statement is skipped and the next one runs; sent
        ' then stays False, so timecount is reset only after a sent command and a failure is told.
        On Error Resume Next
        ' When m_bConfirm is set, FrmConfirm is shown modally and the command goes ahead only if
        ' m_bconfirmok is True. When m_bConfirm is not set, the command is sent directly.
        If m_bConfirm Then FrmConfirm.ShowDialog()
        If m_bconfirmok Or (Not m_bConfirm) Then

            ' The device address is DeviceNumber followed by the type id padded to two digits. For
            ' example, DeviceNumber "105" with DeviceTypeID 7 gives "10507".
            Dim sent As Boolean = g_FireApi.SetDeviceState(g_SelDev.controllerid, g_SelDev.DeviceNumber & Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_START)
            If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as menuStart_Click, sending DEVOPT_STOP.
    ''' </summary>
    Private Sub menuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStop.Click
        On Error Resume Next
        If m_bConfirm Then FrmConfirm.ShowDialog()
        If m_bconfirmok Or (Not m_bConfirm) Then
            Dim sent As Boolean = g_FireApi.SetDeviceState(g_SelDev.controllerid, g_SelDev.DeviceNumber & Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_STOP)
            If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as menuStart_Click, sending DEVOPT_RELEASEISO.
    ''' </summary>
    Private Sub menuRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRelease.Click
        On Error Resume Next
        If m_bConfirm Then FrmConfirm.ShowDialog()
        If m_bconfirmok Or (Not m_bConfirm) Then

            Dim sent As Boolean = g_FireApi.SetDeviceState(g_SelDev.controllerid, g_SelDev.DeviceNumber & Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_RELEASEISO)
            If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as menuStart_Click, sending DEVOPT_ISOLATION.
    ''' </summary>
    Private Sub menuIso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuIso.Click
        On Error Resume Next
        If m_bConfirm Then FrmConfirm.ShowDialog()
        If m_bconfirmok Or (Not m_bConfirm) Then

            Dim sent As Boolean = g_FireApi.SetDeviceState(g_SelDev.controllerid, g_SelDev.DeviceNumber & Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_ISOLATION)
            If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")

        End If
    End Sub

    Private Sub btnTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTime.Click
        Try


            If m_bConfirm Then FrmConfirm.ShowDialog()
            If m_bconfirmok Or (Not m_bConfirm) Then
                ' CByte throws for text that is not numeric or lies outside 0 to 255. The Catch
                ' block swallows that error, and nothing is sent.
                g_FireApi.SetFireSystemTime(CByte(ComCnt.Text))
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Try
            If m_bConfirm Then FrmConfirm.ShowDialog()
            If m_bconfirmok Or (Not m_bConfirm) Then
                ' The history form opens only behind the same confirmation gate as the device
                ' commands.
                FrmHistory.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatus.Click
        Try


            If m_bConfirm Then FrmConfirm.ShowDialog()
            If m_bconfirmok Or (Not m_bConfirm) Then
                m_bmute = True
                ' Calling PlaySound with a null sound stops any sound that is currently playing.
                ' Clearing m_soundfile and setting m_soundstat to normal resets the alarm sound
                ' state along with the mute.
                PlaySound(0, 0, SND_ASYNC)
                m_soundfile = ""
                m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                g_FireApi.ConfirmAlarm(ComCnt.Text)
                ' The button stays disabled after the alarm is confirmed.
                btnStatus.Enabled = False

                ' The loop runs only when the confirmation above passed. stat is a bit set, so each
                ' state is tested with And.
                Dim dev As ClsDevice
                ' Only zones in g_Zones are walked here, while timerReset_Tick walks g_AllZones.
                For Each zone As ClsZone In g_Zones
                    For Each dev In zone.devices
                        If (dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) <> 0 Then
                            dev.bIsConfirm = True
                        End If

                        If (dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) <> 0 Then
                            ' Type ids 12 through 18 qualify. A switch-state device of type 11 or
                            ' 19 is left unconfirmed.
                            If (dev.DeviceTypeID) > 11 And (dev.DeviceTypeID < 19) Then
                                dev.bIsConfirm = True
                            End If
                        End If
                    Next
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The field order follows the Win32 tree-view TVITEM layout, which interop marshals in
    ''' sequence. Reordering or retyping a field would shift every field after it.
    ''' </summary>
    Private Structure TVITEM
        Public mask As Integer
        Public hItem As Integer
        Public state As Integer
        Public stateMask As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iImage As Integer
        Public iSelectedImage As Integer
        Public cChildren As Integer
        Public lParam As Integer
    End Structure

#End Region
End Class
