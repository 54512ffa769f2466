' Drives the main form's periodic work from three timers and the handlers they call. The status
' timer drains queued system, command and device events and passes each to its processor.
' ProcessDevEvent updates the matching device and the alarm-zone list, and it sets bits in
' m_soundstat. The draw timer reads the alarm counters, blinks devices and rotates the shown zone.
' It also turns m_soundstat into a looping sound and records the playing file in m_soundfile, so a
' sound starts once rather than on every tick. The log timer moves queued log entries into the
' history window one per tick, and each timer handler swallows its exceptions, so a failure
' silently ends that tick.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class FrmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each tick either blinks the current zone's devices or rotates to another zone, then
	''' refreshes sound and panel status. With m_splashcount starting at 0, the ticks at counts 0 to
	''' 5 draw and count up, and the tick that finds 6 rotates and resets the count, so every
	''' seventh tick rotates.
	''' </summary>
	Private Sub TimerDraw_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerDraw.Tick
		Dim bWarning As Boolean
		Dim bremotefault As Boolean
		Dim bCntCharge As Boolean
		Dim bConAcFault As Boolean
		Dim bVagiError As Boolean
		Dim bmotefault As Boolean
		Dim bConOverCurrent As Boolean
		Dim bRemoteLineError As Boolean
		Dim ctrlstat As ClsCntInfo
		Dim mZone As ClsZone
		Try
			If g_Download = False Then
				Return
			End If
			If g_Zones.Count = 0 Then
				Return
			End If
			' A missing current zone falls back to the first zone, and m_zoneindex is kept in step
			' so that rotation starts from there.
			If g_CurZone Is Nothing Then
				g_CurZone = CType(g_Zones.Item(1), ClsZone)
				m_zoneindex = 1
			End If
			For Each mZone In g_Zones
				SetTreeAlarm(mZone)
			Next mZone
			' m_lockzone follows the inverse of the auto check box, and the menu caption is
			' rewritten only when the two differ, not on every tick.
			If m_lockzone <> Not chkAtuo.Checked Then
				m_lockzone = Not chkAtuo.Checked
				If m_lockzone Then
					conmenuPageopt.MenuItems.Item(0).Text = "Lock zone"
				Else
					conmenuPageopt.MenuItems.Item(0).Text = "DeLock zone"
				End If
			End If
			If m_splashcount > 5 Then
				If m_lockzone = False Then
					Dim startZone As ClsZone = g_CurZone
					' Steps through the zones after the start zone. While an alarm counter is
					' non-zero, zones lacking its flag are skipped with Continue Do; fire is
					' checked first, then switch, fault, start, feedback, supervise and test.
					' SetZone shows the first zone that matches, and reaching the start zone again
					' ends the loop.
					Do
						ClearOneBorder()
						m_zoneindex = m_zoneindex + 1
						If m_zoneindex > g_Zones.Count Then
							m_zoneindex = 1
						End If
						If Not startZone Is g_Zones.Item(m_zoneindex) Then
							g_CurZone = CType(g_Zones.Item(m_zoneindex), ClsZone)
							If firec > 0 Then
								If g_CurZone.cfire = False Then Continue Do
							ElseIf switchc > 0 Then
								If g_CurZone.caction = False Then Continue Do
							ElseIf faultc > 0 Then
								If g_CurZone.cfault = False Then Continue Do
							ElseIf startc > 0 Then
								If g_CurZone.cstart = False Then Continue Do
							ElseIf feedbackc > 0 Then
								If g_CurZone.cfeedback = False Then Continue Do
							ElseIf supervisec > 0 Then
								If g_CurZone.csupervise = False Then Continue Do
							ElseIf testc > 0 Then
								If g_CurZone.ctest = False Then Continue Do
							End If
							SetZone()
						End If
						Exit Do
					Loop
					' A lap with no match leaves g_CurZone on the last skipped zone, so the start
					' zone is put back. Example: three zones, start at 2, fire only on zone 2.
					' Zones 3 and 1 are skipped, the index returns to 2, and zone 2 stays current.
					If startZone Is g_Zones.Item(m_zoneindex) Then g_CurZone = startZone
				End If
				m_splashcount = 0
			Else
				DrawDevice(m_bShow)
				m_bShow = Not m_bShow
				m_splashcount = m_splashcount + 1
			End If

			' The clears below drop a sound bit once its counters reach zero, so the sound chosen
			' further down can step from fire to switch to fault. The switch bit is held by any of
			' the switch, feedback or supervise counts, and the fault bit by the fault or test
			' count.
			If firec > 0 Then
				bWarning = True
			Else
				If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) <> 0 Then
					m_soundstat = (m_soundstat Xor ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE)
				End If
			End If
			If switchc > 0 Then
				bremotefault = True
			End If


			If feedbackc > 0 Then
				bCntCharge = True
			End If
			If supervisec > 0 Then
				bConAcFault = True
			End If
			If switchc <= 0 And feedbackc <= 0 And supervisec <= 0 Then
				If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) <> 0 Then
					m_soundstat = (m_soundstat Xor ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH)
				End If
			End If

			If faultc > 0 Then
				bVagiError = True
			End If


			If testc > 0 Then
				bmotefault = True
			End If
			If faultc <= 0 And testc <= 0 Then
				If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) <> 0 Then
					m_soundstat = (m_soundstat Xor ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT)
				End If
			End If
			' A restored remote connection clears the remote bit set at the end of an earlier
			' tick.
			If g_bRemoteConnect = True Then
				If (m_soundstat And ClsLanrorexFire.DEVSTAT.DESTAT_REMOTE) <> 0 Then
					m_soundstat = (m_soundstat Xor ClsLanrorexFire.DEVSTAT.DESTAT_REMOTE)
				End If
			End If
			' Fire outranks switch, which outranks fault. PlaySound is called only when the wanted
			' file differs from m_soundfile. While muted, nothing new starts, but a sound already
			' looping keeps playing.
			If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) <> 0 Then
				If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Fire.wav" And m_bmute = False Then
					PlaySound(My.Application.Info.DirectoryPath & "\data\Fire.wav", 0, SND_ASYNC Or SND_LOOP)
					m_soundfile = My.Application.Info.DirectoryPath & "\data\Fire.wav"
				End If
			Else
				' Besides the switch bit, a state exactly equal to DEVSTAT_TEST also selects the
				' switch sound.
				If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Or (m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST) Then
					If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Switch.wav" And m_bmute = False Then
						PlaySound(My.Application.Info.DirectoryPath & "\data\Switch.wav", 0, SND_ASYNC Or SND_LOOP)
						m_soundfile = My.Application.Info.DirectoryPath & "\data\Switch.wav"
					End If
				Else
					If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) <> 0 Then
						If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Fault.wav" And m_bmute = False Then
							PlaySound(My.Application.Info.DirectoryPath & "\data\Fault.wav", 0, SND_ASYNC Or SND_LOOP)
							m_soundfile = My.Application.Info.DirectoryPath & "\data\Fault.wav"
						End If
					End If
				End If
			End If


			If isoc > 0 Then
				bConOverCurrent = True
			End If
			If startc > 0 Then
				bRemoteLineError = True
			End If
			If testc > 0 Then
				bmotefault = True
			End If
			SetWebFireInfo(g_strFirstAlarm)
			bcntfault = False
			' Labels and the panel-fault flag are refreshed only when a panel number is entered in
			' ComCnt. CInt throws on a non-numeric entry, which ends the tick in the Catch.
			If Not ComCnt.Text = "" Then
				For Each ctrlstat In g_ControllerList
					If ctrlstat.mcntid = CInt(ComCnt.Text) Then
						' Bits &H1 to &H40 of mcntstat feed the seven labels in order. FromOle
						' reads colours as BGR, so a set bit shows yellow (&HFFFF) and a clear bit
						' green (&HFF00). Example: mcntstat = &H5 marks AC FAULT and Charge Fault
						' as Y.
						LabelInfo(0).Text = "AC FAULT:" & IIf((ctrlstat.mcntstat And &H1) = &H1, "Y", "N")
						LabelInfo(0).ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H1) = &H1, &HFFFF, &HFF00))
						LabelInfo(1).Text = "BA FAULT:" & IIf((ctrlstat.mcntstat And &H2) = &H2, "Y", "N")
						LabelInfo(1).ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H2) = &H2, &HFFFF, &HFF00))
						LabelInfo(2).Text = "Charge Fault:" & IIf((ctrlstat.mcntstat And &H4) = &H4, "Y", "N")
						LabelInfo(2).ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H4) = &H4, &HFFFF, &HFF00))
						LabelInfo(3).Text = "Ground Fault:" & IIf((ctrlstat.mcntstat And &H8) = &H8, "Y", "N")
						LabelInfo(3).ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H8) = &H8, &HFFFF, &HFF00))
						LabelInfo(4).Text = "Line Fault:" & IIf((ctrlstat.mcntstat And &H10) = &H10, "Y", "N")
						LabelInfo(4).ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H10) = &H10, &HFFFF, &HFF00))
						_LabelInfo_5.Text = "NAC1 Fault:" & IIf((ctrlstat.mcntstat And &H20) = &H20, "Y", "N")
						_LabelInfo_5.ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H20) = &H20, &HFFFF, &HFF00))
						_LabelInfo_6.Text = "NAC2 Fault:" & IIf((ctrlstat.mcntstat And &H40) = &H40, "Y", "N")
						_LabelInfo_6.ForeColor = System.Drawing.ColorTranslator.FromOle(IIf((ctrlstat.mcntstat And &H40) = &H40, &HFFFF, &HFF00))
					End If
					' Any panel with a status set counts, whichever panel comes last.
					If ctrlstat.mcntstat <> 0 Then
						bcntfault = True
					End If
				Next ctrlstat
				' This second pass lets a panel fault, which no counter reflects, start the fault
				' sound. The test m_soundstat > DEVSTAT_FAULT also covers any state numerically
				' above that value.
				If g_Download = True Then
					If (bcntfault = True) Or (bVagiError = True) Then
						If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) <> 0 Then
							If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Fire.wav" And m_bmute = False Then
								PlaySound(My.Application.Info.DirectoryPath & "\data\Fire.wav", 0, SND_ASYNC Or SND_LOOP)
								m_soundfile = My.Application.Info.DirectoryPath & "\data\Fire.wav"
							End If
						Else
							If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) <> 0 Then
								If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Switch.wav" And m_bmute = False Then
									PlaySound(My.Application.Info.DirectoryPath & "\data\Switch.wav", 0, SND_ASYNC Or SND_LOOP)
									m_soundfile = My.Application.Info.DirectoryPath & "\data\Switch.wav"
								End If
							Else
								If (m_soundstat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) Or (m_soundstat > ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) Or (bcntfault = True) Then
									If m_soundfile <> My.Application.Info.DirectoryPath & "\data\Fault.wav" And m_bmute = False Then
										PlaySound(My.Application.Info.DirectoryPath & "\data\Fault.wav", 0, SND_ASYNC Or SND_LOOP)
										m_soundfile = My.Application.Info.DirectoryPath & "\data\Fault.wav"
									End If
								End If
							End If
						End If
					End If
				End If
			End If
			' Sound stops and the state resets only when the fire, switch-count, fault-count,
			' panel and error flags are all clear and the remote link is up. Otherwise, while
			' unmuted, one bit is added in priority order, and the selection above acts on it at
			' the next tick.
			If (bWarning = False) And (bremotefault = False) And (bVagiError = False) And (bcntfault = False) And (m_bError = False) And (g_bRemoteConnect = True) Then
				If m_soundfile <> "" Then
					PlaySound(0, 0, SND_ASYNC)
				End If
				m_soundfile = ""
				m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
			ElseIf (bWarning = True) And (m_bmute = False) Then
				m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
			ElseIf (bremotefault = True) And ((m_bmute = False)) Then
				m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH
			ElseIf ((bVagiError = True) Or (m_bError = True)) And ((m_bmute = False)) Then
				m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT
			ElseIf g_bRemoteConnect = False And m_bmute = False Then
				m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DESTAT_REMOTE
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Moves one entry per tick from the front of g_SyslogInfos to the history window and keeps its
	''' action buttons disabled until the queue is empty. The timer then turns itself off and
	''' re-enables them. An entry taken while the history window is hidden is removed but not shown.
	''' </summary>
	Private Sub Timerlog_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timerlog.Tick

		Try
			If g_Zones.Count = 0 Then
				Return
			End If
			If g_SyslogInfos.Count > 0 Then
				Dim objSyslog As ClsSyslog = CType(g_SyslogInfos.Item(1), ClsSyslog)
				g_SyslogInfos.Remove(1)
				FrmHistory.Command2.Enabled = False
				FrmHistory.CmdExcel.Enabled = False
				FrmHistory.CmdPrint.Enabled = False
				If FrmHistory.Visible = True Then
					VB6.ShowForm(FrmHistory, VB6.FormShowConstants.Modeless, Me)
					FrmHistory.addlog(objSyslog)
					objSyslog = Nothing
				End If
			Else
				Timerlog.Enabled = False
				FrmHistory.Command2.Enabled = True
				FrmHistory.CmdExcel.Enabled = True
				FrmHistory.CmdPrint.Enabled = True
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Drains the system, command and device queues in that order, each time taking item 1 and
	''' removing it. Each loop's bound is the count at entry, so events queued during DoEvents wait
	''' for the next tick.
	''' </summary>
	Private Sub TimerStatus_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerStatus.Tick
		Try
			Dim index As Integer
			If g_SystemInfos.Count > 0 Then
				For index = 1 To g_SystemInfos.Count
					' A tick run again inside DoEvents may already have emptied the queue.
					If g_SystemInfos.Count = 0 Then Exit For
					Dim objSysEvent As ClsSysEvent = CType(g_SystemInfos.Item(1), ClsSysEvent)
					g_SystemInfos.Remove(1)
					ProcessSysEvent(objSysEvent)
					objSysEvent = Nothing
					' Once an event has closed this form, the tick ends: under Mono, DoEvents would
					' swallow the quit that closing it posts, and the program would not end.
					If IsDisposed Then Exit Sub
					System.Windows.Forms.Application.DoEvents()
				Next index
			End If
			If g_CommandInfos.Count > 0 Then
				For index = 1 To g_CommandInfos.Count
					If g_CommandInfos.Count = 0 Then Exit For
					Dim objCmdEvent As ClsCmdEvent = CType(g_CommandInfos.Item(1), ClsCmdEvent)
					g_CommandInfos.Remove(1)
					ProcessCmdEvent(objCmdEvent)
					objCmdEvent = Nothing
					System.Windows.Forms.Application.DoEvents()
				Next index
			End If
			' Device events are applied only after download and while m_nZoneType is 1 or 3;
			' otherwise they stay queued. CloseFrm runs before each event, SetDeviceEvent runs per
			' event until a first alarm device is set, and SetDeviceEvent runs once more after the
			' batch.
			If (g_Download = True) And ((m_nZoneType = 1) Or (m_nZoneType = 3)) Then
				If g_NormalDeviceInfos.Count > 0 Then
					For index = 1 To g_NormalDeviceInfos.Count
						If g_NormalDeviceInfos.Count = 0 Then Exit For
						Dim objDevEvent As ClsDevEvent = CType(g_NormalDeviceInfos.Item(1), ClsDevEvent)
						g_NormalDeviceInfos.Remove(1)
						CloseFrm()
						ProcessDevEvent(objDevEvent)
						objDevEvent = Nothing
						If m_firstalarmdev Is Nothing Then SetDeviceEvent()
						System.Windows.Forms.Application.DoEvents()
					Next index
					SetDeviceEvent()
				End If
			End If
			' A pending exit request closes the form once the queues have been handled.
			If m_bExit = True Then
				Close()
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' GetDeviceValue replies are not shown, and other commands report to FrmMsgBox. A successful
	''' "Set Panel stauts" also refreshes FrmCntStatus for that panel, and both texts must match
	''' exactly.
	''' </summary>
	Private Sub ProcessCmdEvent(ByRef cmdevent As ClsCmdEvent)
		Try
			If cmdevent Is Nothing Then
				Return
			End If
			With cmdevent
				If .mCommand <> "GetDeviceValue" Then
					If .mValue = ClsCmdEvent.enumCmdRet.CmdRet_NoAnswer Then
						FrmMsgBox.SetMsgBoxText("Panel :" & .mControllerID & " " & .mCommand)
					Else
						FrmMsgBox.SetMsgBoxText("Panel :" & .mControllerID & "  Command:" & .mCommand & " Result:" & GetCmdMessage(.mValue))
						If (.mCommand = "Set Panel stauts") And (GetCmdMessage(.mValue) = "Successful") Then
							FrmCntStatus.SetStatus(.mControllerID)
						End If
					End If
				End If
			End With
			If m_bExit = True Then
				Close()
			End If
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Applies one device event: it stores the device's status and time and, by the first matching
	''' status bit (fire, switch, fault, restore, stop), raises sound, moves the current zone and
	''' records alarm zones. Events whose device cannot be handled fall to the inner Catch and are
	''' kept in g_otherDev.
	''' </summary>
	Public Sub ProcessDevEvent(ByRef devevent As ClsDevEvent)
		Try
			Dim objDevice As ClsDevice
			Dim bShowConfirm As Boolean
			Dim mDev As ClsDevEvent
			Dim bExist As Boolean
			If devevent Is Nothing Then
				Return
			End If
			With devevent
				Try
					' The key joins the panel id padded to two digits with the device number
					' padded to eight. Example: panel 3 and device "105" give "key0300000105". Any
					' exception here, such as a failed lookup, goes to the inner Catch.
					objDevice = CType(g_DeviceList.Item("key" & .mControllerID.ToString().PadLeft(2, "0"c) & .mDeviceNumber.PadLeft(8, "0"c)), ClsDevice)
					objDevice.stat = .mStatus
					objDevice.updatetime = Strings.Left(.mDescript, 19)
					If (objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) <> 0 Then
						' With bShowNormal set, an alarm raises no sound and changes no zone; the
						' restore and stop branches clear the flag.
						If objDevice.bShowNormal = False Then
							m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE
							Dim i As Integer
							SetCurrentZone(objDevice.nowzone)
							' This records each alarm zone once, keyed by the zone itself, so the same
							' device number on two panels cannot clash.
							If g_AlarmZones.Count > 0 Then
								For i = 1 To g_AlarmZones.Count
									If g_AlarmZones.Item(i) = objDevice.nowzone Then
										bExist = True
										Exit For
									End If
								Next i
								If bExist = False Then
									g_AlarmZones.Add(objDevice.nowzone, CStr(objDevice.nowzone), Nothing, Nothing)
								End If
							Else
								g_AlarmZones.Add(objDevice.nowzone, CStr(objDevice.nowzone), Nothing, Nothing)
							End If

							' bIsConfirm makes confirmation happen once per device: only the
							' device's first alarm enables the status button.
							If objDevice.bIsConfirm = False Then
								objDevice.bIsConfirm = True
								bShowConfirm = True
							End If
							SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE, g_CurZone)
							SendFireMsg("Alarm=", "alarm", objDevice.DeviceNumber & "Pos:" & objDevice.Mark, objDevice.updatetime)
						End If

					ElseIf (objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) <> 0 Then
						If objDevice.bShowNormal = False Then
							m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH
							' A switch or fault event moves the current zone only while no fire is
							' counted, so a fire zone stays in view.
							If firec = 0 Then
								SetCurrentZone((objDevice.nowzone))
							End If
							SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH, g_CurZone)
							' Only device types 12 to 18 ask for confirmation on a switch event.
							If ((objDevice.DeviceTypeID > 11) And (objDevice.DeviceTypeID < 19)) Then
								If objDevice.bIsConfirm = False Then
									objDevice.bIsConfirm = True
									bShowConfirm = True
								End If
							End If
						End If

					ElseIf (objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) <> 0 Then
						If objDevice.bShowNormal = False Then
							m_soundstat = m_soundstat Or ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT
							If firec = 0 Then
								SetCurrentZone((objDevice.nowzone))
							End If
							SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT, g_CurZone)
						End If
					ElseIf (objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_RESTOR) <> 0 Then
						' Restore masks the status with DEVSTAT_NORMAL. Stop instead ANDs with
						' &HFF5F, which clears bits &H20 and &H80 and keeps the rest of the low 16
						' bits.
						objDevice.stat = objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
						objDevice.bShowNormal = False
					ElseIf (objDevice.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_STOP) <> 0 Then
						objDevice.stat = objDevice.stat And &HFF5F
						objDevice.bShowNormal = False
					End If
					' Any event for a known device unmutes, so the sound can start again at the
					' next draw tick.
					m_bmute = False
					If bShowConfirm = True Then
						btnStatus.Enabled = True
					End If
					If FrmProperty.Visible = True Then
						FrmProperty.SetDevice(objDevice)
					End If
				Catch ex As Exception
					' Unhandled devices are tracked only for non-normal events, once per panel and
					' device number. A repeat updates the stored status and returns, while a new
					' entry is appended and SetDeviceEvent refreshes. An empty list gets the event
					' added first, so the loop finds it at once and returns.
					If Not .mStatus = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL Then
						If g_otherDev.Count = 0 Then
							g_otherDev.Add(devevent)
						End If
						For Each mDev In g_otherDev
							If (mDev.mControllerID = devevent.mControllerID) And (mDev.mDeviceNumber = devevent.mDeviceNumber) Then
								If mDev.mStatus <> devevent.mStatus Then
									mDev.mStatus = devevent.mStatus
								End If
								Return
							End If
						Next mDev
						g_otherDev.Add(devevent)
						SetDeviceEvent()
					End If
				End Try
			End With
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Only direct children of the project root select a zone. A click on the root returns early,
	''' and deeper nodes do nothing.
	''' </summary>
	Private Sub TreeView_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs)
		Dim mnode As System.Windows.Forms.TreeNode
		Dim zoneText As String
		Try
			mnode = eventArgs.Node
			If mnode.Text = g_ProjectName Then
				Return
			End If
			If mnode.Parent.Text = g_ProjectName Then
				zoneText = mnode.Text
				SetZoneName(zoneText)
				StatusBar.Items(2).Text = "Current zone: " & zoneText & "  "
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The first zone whose name, or the description its tree node shows, matches becomes
	''' current. With no match the current zone is left unchanged.
	''' </summary>
	Private Sub SetZoneName(ByRef strZoneName As String)
		Dim i As Integer
		Try
			Dim mzone As ClsZone
			For i = 1 To g_Zones.Count
				mzone = CType(g_Zones.Item(i), ClsZone)
				If mzone.name = strZoneName Or mzone.description = strZoneName Then
					g_CurZone = CType(g_Zones.Item(i), ClsZone)
					Call SetZone()
					Exit For
				End If
			Next i

		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' The value passed is ignored, because the scroll handler reads the bar's own Value.
	''' </summary>
	Private Sub VScroll_Change(ByVal newScrollValue As Integer)
		VScroll_Scroll_Renamed(0)
	End Sub

	Private Sub VScroll_Scroll_Renamed(ByVal newScrollValue As Integer)

		' Moving the picture up by the scroll value scrolls it; for example, Value 120 puts its
		' top at -120.
		With BGPic
			.Top = -VScroll_Renamed.Value
		End With

	End Sub

	''' <summary>
	''' Unfolds the note panel by showing it and shrinking the right container to the client height
	''' that remains.
	''' </summary>
	Public Sub ListNoteOut()
		Try
			m_bIsFold1 = False

			' The path is built with backslashes and then converted to the platform's separator,
			' so it also resolves where that separator is a forward slash.
			ImgNoteClick.Image = System.Drawing.Image.FromFile((My.Application.Info.DirectoryPath & "\Data\Images\7.bmp").Replace("\", IO.Path.DirectorySeparatorChar))
			PicNote.Visible = True
			FrameNote.Visible = True
			' Heights are subtracted in twips and converted back to pixels. m_nFrameHeight enters
			' without conversion, so it is held in twips, and ResizeNote then lays out the note
			' panel for the new size.
			PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ClientRectangle.Height) - _
							VB6.PixelsToTwipsY(PicLogo.Height) - _
							VB6.PixelsToTwipsY(StatusBar.Height) - _
							VB6.PixelsToTwipsY(PicCntInfor.Height) - _
							m_nFrameHeight - _
							VB6.PixelsToTwipsY(PicNote.Height))

			ResizeNote()
		Catch ex As Exception
		End Try
	End Sub
End Class
