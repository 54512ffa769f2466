' Handles status events from the fire-alarm server and mirrors them in this form's zone tree,
' status bar, sound and global state. ProcessSysEvent dispatches on event type and value.
' Controller events reset, mute or update panels through ResetController and SetControllerStat.
' Connection events update g_login and either reconnect or ask for a new login. A finished
' download loads config.xml, fills g_Zones and rebuilds the tree with LoadTreeNode, whose single
' root node with one child per zone is the layout SetAlarmZone and SetNormalZone rely on when they
' recolour nodes. initMain does the same loading at startup, and LoginAuto copies saved connection
' settings from an ini file into the globals.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text longer than 7 characters counts as an alarm message. Each such call swaps the link
    ''' colour between red and blue, so repeated calls make the label flash. Shorter text or Nothing
    ''' shows "Last alarm:none" in blue; for example "Fire" (4 characters) is treated as no alarm.
    ''' Any exception is ignored.
    ''' </summary>
    Public Sub SetWebFireInfo(ByRef strinfo As String)
        Try
            If strinfo Is Nothing = False Then
                If strinfo.Length > 7 Then
                    If labSjInfo.LinkColor = Color.Red Then
                        labSjInfo.LinkColor = Color.Blue
                    Else
                        labSjInfo.LinkColor = Color.Red
                    End If
                    StatusBar.Items(3).Text = strinfo
                    labSjInfo.Text = strinfo
                Else
                    labSjInfo.LinkColor = Color.Blue
                    StatusBar.Items(3).Text = "Last alarm:none"
                    labSjInfo.Text = "Last alarm:none"
                End If
            Else
                labSjInfo.LinkColor = Color.Blue
                StatusBar.Items(3).Text = "Last alarm:none"
                labSjInfo.Text = "Last alarm:none"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetFlash(ByRef strControl As String, Optional ByRef bstart As Boolean = False)
        On Error Resume Next
        Dim value As String
        value = strControl

    End Sub
    ''' <summary>
    ''' m_zoneindex is assigned before the lookup. An index that g_Zones rejects throws inside the
    ''' Try and is ignored, which leaves m_zoneindex changed while g_CurZone and the display keep
    ''' the previous zone.
    ''' </summary>
    Public Sub SetCurrentZone(ByRef Index As Integer)
        Try
            m_zoneindex = Index
            g_CurZone = g_Zones.Item(m_zoneindex)
            Call SetZone()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False when g_AllZones is empty, even though the children come from g_Zones. Because
    ''' the tree is cleared first, a False result leaves the tree empty.
    ''' </summary>
    Public Function LoadTreeNode() As Boolean
        Try
            Me.TreeView.nodes.clear
            ' Cyan is also the "normal" node colour that SetAlarmZone and SetNormalZone use.
            Me.TreeView.BackColor = Color.Cyan
            If (g_AllZones.Count > 0) Then
                Dim node As TreeNode
                Dim nodeFla As TreeNode
                ' This root must stay at Nodes(0), because the recolouring methods only walk that
                ' node's direct children.
                node = Me.TreeView.Nodes.Add("Project:" + g_ProjectName)
                node.Nodes.Clear()
                node.ImageIndex = 0
                For Each oneZone As ClsZone In g_Zones
                    ' The text chosen here, the description or the name when the description is
                    ' empty, is what SetAlarmZone compares against when it looks for a zone's
                    ' node.
                    If oneZone.description = "" Then
                        nodeFla = node.Nodes.Add(oneZone.name)
                        nodeFla.ImageIndex = 0
                    Else
                        nodeFla = node.Nodes.Add(oneZone.description)
                        nodeFla.ImageIndex = 0
                    End If

                Next
            Else
                Return False
            End If
            Me.TreeView.ExpandAll()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Private Sub deleteTreeNode()
        Try
            Me.TreeView.nodes.clear
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recolours the node of one zone from its status flags. An empty tree makes Nodes(0) throw,
    ''' and that exception is shown in a message box.
    ''' </summary>
    Public Sub SetAlarmZone(ByVal nStatus As ClsLanrorexFire.DEVSTAT, ByVal curzone As ClsZone)
        Try

            Me.TreeView.Nodes(0).ExpandAll()
            Dim I As Integer
            Dim node As TreeNode
            For I = 0 To Me.TreeView.Nodes(0).Nodes.Count - 1
                node = Me.TreeView.Nodes(0).Nodes(I)
                ' Nodes are matched by text against the zone name, or the description that
                ' LoadTreeNode uses as the text when one is set. Only the first match is recoloured.
                If (node.Text = curzone.name) Or (node.Text = curzone.description) Then
                    ' The checks run in priority order and only the first flag found sets the
                    ' colour. For example, a status with both FAULT and FIRE set turns the node
                    ' red, not yellow.
                    If (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) Then
                        node.BackColor = Color.Red
                        ' When this zone is the first alarm zone, its node text is replaced by the
                        ' zone name. Later matches still work, because the name is one of the two
                        ' texts that are compared.
                        If Not m_firstalarmzone Is Nothing Then
                            If curzone.name = m_firstalarmzone.name Then
                                node.Text = curzone.name
                            End If
                        End If
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Then
                        node.BackColor = Color.Red
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIREACTION) Then
                        node.BackColor = Color.Red
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) Then
                        node.BackColor = Color.Yellow
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST) Then
                        node.BackColor = Color.Red
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION) Then
                        node.BackColor = Color.Yellow
                    ElseIf (nStatus And ClsLanrorexFire.DEVSTAT.DEVSTAT_POWEROFF) Then
                        node.BackColor = Color.Red
                    ElseIf (nStatus = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL) Then
                        node.BackColor = Color.Cyan
                    End If
                    node.EnsureVisible()
                    Exit For
                End If
                Try
                Catch ex As Exception
                End Try
            Next
        Catch ex1 As Exception
            MsgBox(ex1.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every zone node to the cyan that LoadTreeNode uses. It only touches children of the
    ''' root, and it shows a message box if the tree has no root.
    ''' </summary>
    Public Sub SetNormalZone()
        Try
            Me.TreeView.Nodes(0).ExpandAll()
            Dim I As Integer
            Dim node As TreeNode
            For I = 0 To Me.TreeView.Nodes(0).Nodes.Count - 1
                node = Me.TreeView.Nodes(0).Nodes(I)
                node.BackColor = Color.Cyan
                Try
                Catch ex As Exception
                End Try
            Next
        Catch ex1 As Exception
            MsgBox(ex1.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Brings the form back to a quiet, non-alarm state after a panel reports a reset.
    ''' </summary>
    Private Sub ResetController(ByRef sysevent As ClsSysEvent)
        Dim cnt As ClsCntInfo
        Dim device As ClsDevice
        Dim zone As ClsZone
        Try
            m_bmute = True
            ' PlaySound with a null sound stops whatever is playing. Clearing m_soundfile
            ' afterwards lets a later fault start a new sound, because the fault cases only play
            ' when m_soundfile is empty.
            PlaySound(0, 0, SND_ASYNC)
            m_soundfile = ""
            m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
            SetNormalZone()
            ' Alarm bookkeeping is cleared before HideFirstAlarm and the later SetZone, so they
            ' redraw from an empty alarm state.
            m_nStatus = 0
            g_AlarmZones.Clear()
            Call HideFirstAlarm()
            StatusBar.Items(0).Text = "Panel: " & sysevent.mConrollerID & " has been Reset"
            m_bIsFold = False
            m_bIsFold1 = False
            m_bIsFirst = True
            ' Every controller and every device in g_DeviceList is set back to normal, whatever
            ' its controller. Zone devices, in contrast, are reset only when they belong to the
            ' controller that sent the event.
            For Each cnt In g_ControllerList
                cnt.mcntstat = 0
            Next
            For Each device In g_DeviceList
                device.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                device.bShowNormal = False
            Next
            For Each zone In g_Zones
                For Each device In zone.devices
                    If sysevent.mConrollerID = device.controllerid Then
                        device.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                        ' The temperature value and the confirmation flag are cleared only for the
                        ' zone devices, not for the entries in g_DeviceList.
                        device.tempval = 0
                        device.bShowNormal = False
                        device.bIsConfirm = False
                    End If
                Next
            Next

            If g_otherDev.Count > 0 Then
                g_otherDev.Clear()
            End If
            Call SetDeviceEvent()
            FrameNote.Visible = False
            PicNote.Visible = False
            ' Once the note frame is hidden, the right container takes the full client height
            ' minus the logo, status bar and controller info panel. The sum is done in twips and
            ' converted back to pixels; for example, 600 - 80 - 22 - 100 gives about 398 pixels.
            PicContainerRight.Height = _
                VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - _
                                   VB6.PixelsToTwipsY(PicLogo.Height) - _
                                   VB6.PixelsToTwipsY(StatusBar.Height) - _
                                   VB6.PixelsToTwipsY(PicCntInfor.Height))
            Call SetZone()
            btnStatus.Enabled = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The status code arrives offset by 256. Since sysevent is ByRef, the subtraction also changes
    ''' the caller's event. Example: mValue 260 stores status 4 and unmutes; mValue 256 stores 0,
    ''' mutes and stops the sound. Only the first controller with a matching id is updated.
    ''' </summary>
    Private Sub SetControllerStat(ByRef sysevent As ClsSysEvent)
        Dim cnt As ClsCntInfo
        For Each cnt In g_ControllerList
            If cnt.mcntid = sysevent.mConrollerID Then
                sysevent.mValue = sysevent.mValue - 256
                If sysevent.mValue > 0 Then
                    cnt.mcntstat = sysevent.mValue
                    m_bmute = False
                Else
                    cnt.mcntstat = 0
                    m_bmute = True
                    PlaySound(0, 0, SND_ASYNC)
                    m_soundfile = ""
                    m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                End If
                Exit For
            End If
        Next
        ' From here on errors are ignored, so a failing refresh of the status window does not stop
        ' event handling.
        On Error Resume Next
        If FrmCntStatus.Visible Then
            FrmCntStatus.ShowStatus(sysevent.mConrollerID)
        End If

    End Sub
    ''' <summary>
    ''' Handles one event. Any exception is ignored, so a failing step skips the rest of that event
    ''' silently.
    ''' </summary>
    Private Sub ProcessSysEvent(ByRef sysevent As ClsSysEvent)
        Dim str As String
        Dim cnt As ClsCntInfo
        Dim zone As ClsZone
        Dim device As ClsDevice
        Try
            If sysevent Is Nothing = True Then Exit Sub
            With sysevent
                If .mEventType = ClsSysEvent.enumEventType.ControllerEvent Then
                    ' Controller event values: 3 resets, 5 mutes, 6 silences and clears
                    ' confirmations, and 256 or more carries a panel status. These are separate
                    ' Ifs, but only one of them can match a given value.
                    If .mValue = 3 Then
                        'Reset Controller
                        ResetController(sysevent)
                    End If
                    If .mValue = 5 Then
                        'Mute Controller
                        FrmMsgBox.SetMsgBoxText("Panel: " & .mConrollerID & " has been mute")
                        m_bmute = True
                        PlaySound(0, 0, SND_ASYNC)
                        m_soundfile = ""
                        m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                    End If
                    If .mValue = 6 Then
                        m_bmute = True
                        PlaySound(0, 0, SND_ASYNC)
                        m_soundfile = ""
                        m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                        btnStatus.Enabled = False
                        ' Value 6 clears confirmation on fire devices and on switch devices whose
                        ' type id lies from 12 to 18. For example, types 12 and 18 are cleared,
                        ' while 11 and 19 are not.
                        For Each zone In g_Zones
                            For Each device In zone.devices
                                If (device.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) Then
                                    device.bIsConfirm = False
                                End If
                                If (device.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Then
                                    If device.DeviceTypeID > 11 And device.DeviceTypeID < 19 Then
                                        device.bIsConfirm = False
                                    End If
                                End If
                            Next
                        Next
                    End If
                    If .mValue >= 256 Then
                        SetControllerStat(sysevent)
                    End If
                ElseIf .mEventType = ClsSysEvent.enumEventType.ConnectEvent Then
                    ' Each case sets str, which is shown after the Select. Values 4, 5, 7 and 10
                    ' leave g_login as it was.
                    Select Case .mValue
                        Case 0
                            str = "Connected"
                            g_login = True
                            FrmLogin.Close()
                            If FrmSysMsg.Visible = True Then FrmSysMsg.Close()
                            If FrmSysMsgLogin.Visible = True Then FrmSysMsgLogin.Close()
                            ' The remote client is recreated only when a remote center is
                            ' configured. TimerRemote runs only if StartClient reports success.
                            If g_remotecenter <> "" Then
                                StopClient()
                                m_client = New SocketLibrary.Client
                                TimerRemote.Enabled = StartClient(g_remotecenter, g_remoteport)
                            End If
                        Case 1
                            str = "Normal disconnected"
                            g_login = False
                        Case 2
                            str = "Disconnect by server side"
                            g_login = False
                        Case 3
                            str = "Server stopped"
                            g_login = False
                        Case 4
                            str = "Failed to send message"
                        Case 5


                            str = "Failed to recieve message"
                        Case 6
                            str = "Invalid username or password"
                            StatusBar.Items(0).Text = "System:" + str
                            g_login = False
                            g_Download = False
                            g_FireApi.DisConnectToServer()
                            MsgBox(str, MsgBoxStyle.OkOnly, "Information")
                            ' The login form is shown modally, so the code below runs after
                            ' it closes. If m_bCancle was set by then, the main form closes
                            ' instead of reconnecting.
                            If FrmLogin.Visible = False Then VB6.ShowForm(FrmLogin, VB6.FormShowConstants.Modal, Me)
                            If m_bCancle = True Then
                                Me.Close()
                                Exit Sub
                            End If
                            ' Retries with the g_server, g_username and g_passwd values as they
                            ' stand once the login form has closed.
                            g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
                        Case 7
                            str = "Can't connect to the server"
                            StatusBar.Items(0).Text = "System:" + str
                            FrmSysMsgLogin.msg.Text = str
                            ' Modeless, the message stays up while events keep
                            ' arriving.
                            If FrmSysMsgLogin.Visible = False Then VB6.ShowForm(FrmSysMsgLogin, VB6.FormShowConstants.Modeless, Me)
                        Case 71
                            str = "Can't connect to the server"
                            StatusBar.Items(0).Text = "System:" + str
                            g_login = False
                            g_Download = False
                            g_FireApi.DisConnectToServer()
                            ' Unlike value 6, this shows the login form whether or not it is
                            ' already visible.
                            VB6.ShowForm(FrmLogin, VB6.FormShowConstants.Modal, Me)
                            If m_bCancle = True Then
                                Me.Close()
                                Exit Sub
                            End If
                            g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
                        Case 10
                            ' errorc counts fault events until value 12 resets it. Sound is
                            ' unmuted only when the count equals g_error exactly, so a mute made
                            ' after the threshold stays in force for later faults.
                            errorc = errorc + 1
                            str = "Communication fault or system fault"
                            If errorc = g_error Then
                                m_bmute = False
                            End If
                            If m_soundfile = "" And m_bmute = False Then
                                ' This case only records the sound file and sets the error flag;
                                ' it does not call PlaySound, unlike value 11.
                                m_soundfile = My.Application.Info.DirectoryPath & "\data\Fault.wav"
                                m_bError = True
                            End If
                        Case 11
                            errorc = errorc + 1
                            ' Below the threshold str stays unset, so the status bar shows only
                            ' "System:". Example with g_error = 3: the third event in a row
                            ' unmutes and starts the looping fault sound.
                            If errorc >= g_error Then
                                str = "FACP no reply"
                                If errorc = g_error Then
                                    m_bmute = False
                                End If
                                If m_soundfile = "" And m_bmute = False Then
                                    PlaySound(My.Application.Info.DirectoryPath & "\data\Fault.wav", 0, SND_ASYNC Or SND_LOOP)
                                    m_soundfile = My.Application.Info.DirectoryPath & "\data\Fault.wav"
                                    m_bError = True
                                End If
                            End If

                        Case 12
                            ' A successful reply clears the fault count, so the threshold must be
                            ' reached again before the sound can be unmuted.
                            errorc = 0
                            m_bError = False
                            If FrmSysMsg.Visible = True Then FrmSysMsg.Close()

                        Case -1
                            str = "Unknown"
                    End Select
                    ' Values 6 and 71 can leave through Exit Sub before this line, and then their
                    ' own status text is what remains.
                    StatusBar.Items(0).Text = "System:" + str
                ElseIf .mEventType = ClsSysEvent.enumEventType.DownloadEvent Then
                    ' A positive value is the remaining download size in K, and 0 means the
                    ' download is complete. Clearing g_Download lets the progress text below be
                    ' shown.
                    If .mValue > 0 Then
                        g_Download = False
                    End If
                    If .mValue = 0 Then
                        'DownLoad OK;
                        If Dir(My.Application.Info.DirectoryPath & "\Project\Client\config.xml", FileAttribute.Normal) = "" Then
                        Else
                            ' The project is loaded only while logged in. The controller list and
                            ' the current zone are refreshed either way.
                            If g_login Then


                                g_Download = True
                                OpenProject(My.Application.Info.DirectoryPath & "\Project\Client\config.xml")
                                If g_bNormal Then
                                    ' Zone type 3 is used when g_bNormal is set, otherwise 1, and
                                    ' ShowBtn receives that value.
                                    m_nZoneType = 3
                                Else
                                    m_nZoneType = 1
                                End If
                                Me.Text = "LanrorexGMC-M2.2 Client"

                                Call ShowBtn(m_nZoneType)
                                TimerStatus.Interval = 3000


                                For Each zone In g_Allzones
                                    g_Zones.Add(zone)
                                Next
                                If Not g_Zones.Count = 0 Then
                                    LoadTreeNode()
                                End If
                            End If
                            ComCnt.Items.Clear()
                            ' The controller combo lists the ids in g_ControllerList order, and
                            ' the first entry is selected whenever the list is not empty.
                            For Each cnt In g_ControllerList
                                ComCnt.Items.Add(CStr(cnt.mcntid))
                                ComCnt.SelectedIndex = 0
                            Next
                            If g_ControllerList.Count > 0 Then
                                ComCnt.SelectedIndex = 0
                            End If

                            If g_Zones.Count > 0 Then
                                g_CurZone = g_Zones(1)
                                Call SetZone()
                                m_zoneindex = 1
                            End If
                        End If

                        If FrmSysMsg.Visible = True Then FrmSysMsg.Close()
                        If FrmSysMsgLogin.Visible = True Then FrmSysMsgLogin.Close()

                        StatusBar.Items(0).Text = "System:down file completely!"
                    Else
                        If Not g_Download Then
                            StatusBar.Items(0).Text = "Updating configure files: left" & .mValue & "K"
                        End If
                    End If

                ElseIf .mEventType = ClsSysEvent.enumEventType.UpdateEvent Then
                End If
            End With
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Clears all three zone lists so the load starts from nothing. Zones are copied from
    ''' g_AllZones into g_Zones only when g_Download is True; otherwise the tree and the current
    ''' zone are left empty.
    ''' </summary>
    Private Sub initMain()
        g_AllZones.Clear()
        g_Zones.Clear()
        g_AlarmZones.Clear()
        Dim zone As ClsZone
        OpenProject(My.Application.Info.DirectoryPath & "\Project\Client\config.xml")
        If g_bNormal Then
            m_nZoneType = 3
        Else
            m_nZoneType = 1
        End If

        Me.Text = "LanrorexGMC-M2.2 Client"
        Call ShowBtn(m_nZoneType)
        LabelInfo(0).Text = "DC Fault:"
        LabelInfo(1).Text = "AC Fault:"
        LabelInfo(2).Text = "Charge Fault:"
        LabelInfo(3).Text = "Ground Fault:"
        LabelInfo(4).Text = "Line Fault:"
        _LabelInfo_5.Text = "NAC1 Fault:"
        _LabelInfo_6.Text = "NAC2 Fault:"

        If g_Zones.Count = 0 And g_Download = True Then
            For Each zone In g_AllZones
                g_Zones.Add(zone)
            Next
        End If
        If Not g_Zones.Count = 0 Then
            LoadTreeNode()
        End If

        ' Like the download path, this makes the zone at index 1 the current zone and records that
        ' index in m_zoneindex.
        If g_Zones.Count > 0 Then
            g_CurZone = g_Zones(1)
            m_zoneindex = 1
            Call SetZone()
        End If


    End Sub

    ''' <summary>
    ''' Reads five keys from ElecUserinfo.ini in the application folder. Each read has its own Try,
    ''' so a failure blanks only that key.
    ''' </summary>
    Private Function LoginAuto() As Boolean
        Dim ip As String
        Dim username As String
        Dim passwd As String
        Dim remotecenter As String
        Dim remoteport As String
        Dim tf As Boolean
        ip = ""
        username = ""
        passwd = ""
        remotecenter = ""
        Try
            ip = FileOperation.GetPrivateProfileString(My.Application.Info.DirectoryPath & "\ElecUserinfo.ini", "server")
        Catch ex As Exception
            ip = ""
        End Try
        Try
            username = FileOperation.GetPrivateProfileString(My.Application.Info.DirectoryPath & "\ElecUserinfo.ini", "username")
        Catch ex As Exception
            username = ""
        End Try
        Try
            passwd = FileOperation.GetPrivateProfileString(My.Application.Info.DirectoryPath & "\ElecUserinfo.ini", "passwd")
        Catch ex As Exception
            passwd = ""
        End Try
        Try
            remotecenter = FileOperation.GetPrivateProfileString(My.Application.Info.DirectoryPath & "\ElecUserinfo.ini", "remotecenter")
        Catch ex As Exception
            remotecenter = ""
        End Try
        Try
            remoteport = FileOperation.GetPrivateProfileString(My.Application.Info.DirectoryPath & "\ElecUserinfo.ini", "remoteport")
        Catch ex As Exception
            remoteport = ""
        End Try
        ' Success needs a server and a username, while an empty password is accepted. The globals
        ' change only on success, so a failed attempt keeps the earlier settings.
        If ip = "" Then
            tf = False
        ElseIf username = "" Then
            tf = False
        Else
            tf = True
        End If
        If tf = True Then
            g_server = ip
            g_remotecenter = remotecenter
            ' Val turns a non-numeric or empty port into 0; for example "8000" gives 8000 and ""
            ' gives 0.
            g_remoteport = Val(remoteport)
            g_username = username
            g_passwd = passwd
        End If
        Return tf
    End Function

End Class
