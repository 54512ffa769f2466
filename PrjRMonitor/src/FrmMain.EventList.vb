' Rebuilds the main form's event list and status labels from current device states, and handles
' layout, scrolling and closing for the same form. SetDeviceEvent rescans the zones' devices and
' the other-device collection and sets per-zone flags, category counters and first-alarm state. It
' calls AddDevEvent or AddOtherDevEvent only for the category named in strType, then numbers the
' rows. Both add methods fill a nine-column row and keep the source object in its Tag. ResizeNote
' and ResizeTree place panels from neighbouring control sizes, and FormClosing asks for
' confirmation before exit while logged in.
#Region "Imports statements"

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32
Imports System.Math
Imports SocketLibrary
Imports System.Threading

#End Region

Partial Class FrmMain
	Inherits System.Windows.Forms.Form

	Public Sub SetDeviceEvent()
		' Any failing statement is skipped and the next one runs, so a bad device or control still
		' lets the labels and buttons below be updated.
		On Error Resume Next
		' The list and every counter start from zero on each call, so the method can be called
		' repeatedly and always reflects the current state rather than adding to it.
		ListNote.Items.Clear()
		firec = 0
		faultc = 0
		isoc = 0
		startc = 0
		switchc = 0
		testc = 0
		feedbackc = 0
		supervisec = 0
		otherc = 0
		alarmc = 0
		elecc = 0

		Dim strFirstAlarm As String = "9999-00-00 00:00:00" '没有事件，显示的上次报警时间
		Dim dev As ClsDevice
		Dim devEvent As ClsDevEvent

		Dim uptime As String
		Dim strDAG As String
		Dim strMark As String
		Dim i As Integer
		Dim k, j As Integer
		Dim ctr As Integer
		Dim zone As ClsZone
		Dim ZoneInList As Boolean = False
		' Zone flags are cleared before the rescan so a zone whose devices have all returned to
		' normal loses its flags.
		For Each zone In ModProject.g_Zones
			zone.caction = False
			zone.cfire = False
			zone.cisolation = False
			zone.cstart = False
			zone.cfault = False
			zone.ctest = False
			zone.cfeedback = False
			zone.csupervise = False
			zone.calarm = False
			zone.celec = False
		Next zone

		For Each zone In g_Zones
			For Each dev In zone.devices
				' Devices with bShowNormal set are neither counted nor listed. One device can have
				' several status bits set and is then counted under each of them.
				If Not dev.bShowNormal Then
					If dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION Then
						' Only the category selected in strType adds rows, but every category is
						' counted, so the labels show all totals while the list shows one kind.
						If strType = "Isolation" Then
							AddDevEvent(dev)
						End If
						isoc = isoc + 1
						zone.cisolation = True
					End If
					If CBool(dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Then
						' Type IDs 12 through 18 count as Supervise and all others as Switch. For
						' example, type 12 goes to Supervise and type 11 to Switch.
						If (dev.DeviceTypeID > 11 And dev.DeviceTypeID < 19) Then
							If strType = "Supervise" Then
								AddDevEvent(dev)
							End If
							supervisec = supervisec + 1
							zone.csupervise = True
						Else
							If strType = "Switch" Then
								AddDevEvent(dev)
							End If
							switchc = switchc + 1
							zone.caction = True
						End If
					End If
					If CBool(dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) Then
						If strType = "Fire" Then
							AddDevEvent(dev)
						End If
						firec = firec + 1
						zone.cfire = True
						' g_AlarmZones is a 1-based Collection keyed by the zone; a zone is added
						' only when it is not already in it.
						ZoneInList = False
						If g_AlarmZones.Count > 0 Then
							For i = 1 To g_AlarmZones.Count
								If g_AlarmZones(i) = dev.nowzone Then
									ZoneInList = True
									Exit For
								End If
							Next i
							If Not ZoneInList Then
								g_AlarmZones.Add(dev.nowzone, CStr(dev.nowzone))
							End If
						Else
							g_AlarmZones.Add(dev.nowzone, CStr(dev.nowzone))
						End If
						' Only a fire device with an earlier update time takes these fields, so the
						' first-alarm text, device and zone are the earliest alarm; on a tie the
						' first in zone order stays.
						If dev.updatetime < strFirstAlarm Then
							strFirstAlarm = dev.updatetime

							strDAG = dev.DeviceNumber & VB6.Format(dev.DeviceTypeID, "00")
							strMark = dev.Mark
							m_firstalarmdev = dev
							m_firstalarmzone = zone
							' A mark longer than one character is shown; otherwise the device
							' number, its two-digit type and the alarm time are shown.
							If Len(strMark) > 1 Then
								g_strFirstAlarm = "Alarm:" & strDAG & "-" & strMark
							Else
								g_strFirstAlarm = "alarm:" & strDAG & "(" & strFirstAlarm & ")"
							End If
							StatusBar.Items(3).Text = g_strFirstAlarm
							SetWebFireInfo(g_strFirstAlarm)
						End If
					End If
					' And binds tighter than Or, so this reads as "fault bit set, or status at or
					' above FAULTDAMAGE".
					If dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT Or dev.stat >= ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTDAMAGE Then
						If strType = "Fault" Then
							AddDevEvent(dev)
						End If
						faultc = faultc + 1
						zone.cfault = True
					End If
					If CBool(dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_START) Then
						If strType = "Start" Then
							AddDevEvent(dev)
						End If
						startc = startc + 1
						zone.cstart = True
					End If
					' Test and power-off use equality, not a bit test, so they match only when
					' that value is the device's whole status.
					If dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST Then
						If strType = "Test" Then
							AddDevEvent(dev)
						End If
						testc = testc + 1
						zone.ctest = True
					End If
					'fire new protocol
					If dev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTPOWEROFF Then
						If strType = "Elec" Then
							AddDevEvent(dev)
						End If
						elecc = elecc + 1
						zone.celec = True
					End If
				End If
			Next dev
		Next zone
		' Other devices are scanned only for zone types 1 and 3. Each non-normal one counts toward
		' otherc only. A fire one can be listed under Fire but is never added to firec.
		If m_nZoneType = 1 Or m_nZoneType = 3 Then
			For Each devEvent In g_otherDev
				If devEvent.mStatus <> ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL Then
					If devEvent.mStatus = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Then
						If strType = "Fire" Then
							AddOtherDevEvent(devEvent)
						End If
					End If
					If strType = "Others" Then
						AddOtherDevEvent(devEvent)
					End If
					otherc = otherc + 1
				End If
			Next devEvent
		End If

		' Each label shows its count in parentheses only when the count is above zero.
		If isoc > 0 Then
			LabIsolate.Text = "Iso(" & CStr(isoc) & ")"
		Else
			LabIsolate.Text = "Iso"
		End If
		If switchc > 0 Then
			LabAction.Text = "Active(" & CStr(switchc) & ")"
			LabAction.BackColor = System.Drawing.ColorTranslator.FromOle(COLOR_SWITCH)
		Else
			LabAction.Text = "Active"
			LabAction.BackColor = System.Drawing.Color.LightSteelBlue

		End If
		If supervisec > 0 Then
			Labsupervise.Text = "Supervise(" & CStr(supervisec) & ")"
			Labsupervise.BackColor = System.Drawing.ColorTranslator.FromOle(COLOR_SWITCH)
		Else
			Labsupervise.Text = "Supervise"
			Labsupervise.BackColor = System.Drawing.Color.LightSteelBlue

		End If
		If otherc > 0 Then
			LabOthers.Text = "Others(" & CStr(otherc) & ")"
		Else
			LabOthers.Text = "Others"
		End If
		If firec > 0 Then
			LabAlarm.Text = "Fire(" & CStr(firec) & ")"
			LabAlarm.BackColor = System.Drawing.Color.Red
		Else
			m_firstalarmdev = Nothing
			LabAlarm.BackColor = System.Drawing.Color.LightSteelBlue
			g_strFirstAlarm = ""
			m_firstalarmzone = Nothing
			g_strFirstAlarm = ""
			LabAlarm.Text = "Fire"
			SetWebFireInfo(g_strFirstAlarm)
		End If
		If faultc > 0 Then
			LabFault.Text = "Touble(" & CStr(faultc) & ")"
			LabFault.BackColor = System.Drawing.Color.Yellow
		Else
			LabFault.Text = "Touble"
			LabFault.BackColor = System.Drawing.Color.LightSteelBlue
		End If
		If startc > 0 Then
			LabStart.Text = "Start(" & CStr(startc) & ")"
		Else
			LabStart.Text = "Start"
		End If
		' Faults, tests and others do not lock navigation. This method resets feedbackc and alarmc
		' but never raises them.
		If switchc > 0 Or firec > 0 Or startc > 0 Or feedbackc > 0 Or supervisec > 0 Or alarmc > 0 Or elecc > 0 Or isoc > 0 Then
			btnLast.Enabled = False
			btnNext.Enabled = False
			btFirst.Enabled = False
			btnPrve.Enabled = False
			If Not FrameNote.Visible Then
				FrmDevice.Close()
				FrmSysMsg.Close()
				FrmSysMsgLogin.Close()
				' Exit Sub here also skips the row numbering below. ListNoteOut runs only while
				' m_bIsFirst is set, and m_bIsFirst is then cleared, so it runs once until
				' something sets the flag again.
				If Not m_bIsFirst Then
					Exit Sub
				End If
				If Not FrmConfirm.Visible Then
					ListNoteOut()
				End If
				m_bIsFirst = False
			End If
		Else
			btnLast.Enabled = True
			btnNext.Enabled = True
			btFirst.Enabled = True
			btnPrve.Enabled = True
		End If

		' Rows are numbered in their current sorted order in column 0. For example, three rows get
		' 0001, 0002 and 0003.
		For j = 0 To ListNote.Items.Count - 1
			ListNote.Items(j).Text = VB6.Format(j + 1, "0000")
		Next
	End Sub

	''' <summary>
	''' The controller is looked up by "key" plus its ID. If none is found, reading mcnttype throws
	''' before any row is added, and the exception is swallowed.
	''' </summary>
	Public Sub AddOtherDevEvent(ByRef dev As ClsDevEvent)
		Try
			If dev Is Nothing Then
				Exit Sub
			End If
			Dim cnt As ClsCntInfo = CType(g_ControllerList("key" & CStr(dev.mControllerID)), ClsCntInfo)
			Dim bTy As Byte = CByte(cnt.mcnttype)
			Dim ListNoteItem As ListViewItem
			ListNoteItem = ListNote.Items.Add("")
			Dim k As Integer = 0
			' A newly added item holds only its own text subitem, so the Insert branches normally
			' run and build the columns in order.
			If ListNoteItem.SubItems.Count > k + 1 Then
				' The first 19 characters of the description go in column 1 with the status, and
				' the rest of the description, if any, goes in column 3.
				ListNoteItem.SubItems(k + 1).Text = Microsoft.VisualBasic.Left(dev.mDescript, 19) & "-" & GetStatus((dev.mStatus), (dev.mdevicetypeid), bTy)
			Else
				ListNoteItem.SubItems.Insert(k + 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Microsoft.VisualBasic.Left(dev.mDescript, 19) & "-" & GetStatus((dev.mStatus), (dev.mdevicetypeid), bTy)))
			End If
			If ListNoteItem.SubItems.Count > k + 2 Then
				ListNoteItem.SubItems(k + 2).Text = CStr(dev.mControllerID)
			Else
				ListNoteItem.SubItems.Insert(k + 2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(dev.mControllerID)))
			End If
			If ListNoteItem.SubItems.Count > k + 3 Then
				' Mid from position 20 continues the description where column 1 stops. A
				' 25-character description puts characters 20 to 25 here, and one of 19 characters
				' or fewer leaves this column empty.
				ListNoteItem.SubItems(k + 3).Text = VB.Mid(dev.mDescript, 20)
			Else
				ListNoteItem.SubItems.Insert(k + 3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB.Mid(dev.mDescript, 20)))
			End If
			If ListNoteItem.SubItems.Count > k + 4 Then
				ListNoteItem.SubItems(k + 4).Text = dev.mDeviceNumber
			Else
				ListNoteItem.SubItems.Insert(k + 4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, dev.mDeviceNumber))
			End If
			If ListNoteItem.SubItems.Count > k + 5 Then
				' The type ID is padded to two digits before the type name, so type 7 gives "07-"
				' followed by the name.
				ListNoteItem.SubItems(k + 5).Text = VB6.Format(dev.mdevicetypeid, "00") & "-" & dev.mdevtypename
			Else
				ListNoteItem.SubItems.Insert(k + 5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(dev.mdevicetypeid, "00") & "-" & dev.mdevtypename))
			End If
			' Columns 6 to 8 are kept blank so these rows have the same column count as rows built
			' by AddDevEvent.
			If ListNoteItem.SubItems.Count > k + 6 Then
				ListNoteItem.SubItems(k + 6).Text = ""
			Else
				ListNoteItem.SubItems.Insert(k + 6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
			End If
			If ListNoteItem.SubItems.Count > k + 7 Then
				ListNoteItem.SubItems(k + 7).Text = ""
			Else
				ListNoteItem.SubItems.Insert(k + 7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
			End If
			If ListNoteItem.SubItems.Count > k + 8 Then
				ListNoteItem.SubItems(k + 8).Text = ""
			Else
				ListNoteItem.SubItems.Insert(k + 8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
			End If

			' The Tag keeps the source object so later handlers can reach it from the selected
			' row.
			ListNoteItem.Tag = dev
			ListNote.Sorting = System.Windows.Forms.SortOrder.Descending
			ListNote.Sort()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' A Nothing device adds no row. A failure after Items.Add is swallowed and leaves the partly
	''' filled row in the list.
	''' </summary>
	Public Sub AddDevEvent(ByRef dev As ClsDevice) 'ADD THE NEW STATUS.
		Try

			If dev Is Nothing Then
				Exit Sub
			End If
			Dim ListNoteItem As System.Windows.Forms.ListViewItem
			Dim k As Integer = 0
			ListNoteItem = ListNote.Items.Add("")
			If ListNoteItem.SubItems.Count > k + 1 Then
				ListNoteItem.SubItems(k + 1).Text = dev.updatetime
			Else
				ListNoteItem.SubItems.Insert(k + 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, dev.updatetime))
			End If
			If ListNoteItem.SubItems.Count > k + 2 Then
				ListNoteItem.SubItems(k + 2).Text = CStr(dev.controllerid)
			Else
				ListNoteItem.SubItems.Insert(k + 2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(dev.controllerid)))
			End If
			If ListNoteItem.SubItems.Count > k + 3 Then
				ListNoteItem.SubItems(k + 3).Text = dev.Mark
			Else
				ListNoteItem.SubItems.Insert(k + 3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, dev.Mark))
			End If
			If ListNoteItem.SubItems.Count > k + 4 Then
				' Column 4 joins the device number and the two-digit type with no separator. For
				' example, number "12" with type 5 gives "1205".
				ListNoteItem.SubItems(k + 4).Text = dev.DeviceNumber & VB6.Format(dev.DeviceTypeID, "00")
			Else
				ListNoteItem.SubItems.Insert(k + 4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, dev.DeviceNumber & VB6.Format(dev.DeviceTypeID, "00")))
			End If
			If ListNoteItem.SubItems.Count > k + 5 Then
				ListNoteItem.SubItems(k + 5).Text = VB6.Format(dev.DeviceTypeID, "00") & "-" & dev.DeviceTypeName
			Else
				ListNoteItem.SubItems.Insert(k + 5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(dev.DeviceTypeID, "00") & "-" & dev.DeviceTypeName))
			End If
			If ListNoteItem.SubItems.Count > k + 6 Then
				' Columns 6 to 8 hold the device's code, loop and zone numbers. Rows built by
				' AddOtherDevEvent leave these columns blank.
				ListNoteItem.SubItems(k + 6).Text = CStr(dev.OneCode)
			Else
				ListNoteItem.SubItems.Insert(k + 6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(dev.OneCode)))
			End If
			If ListNoteItem.SubItems.Count > k + 7 Then
				ListNoteItem.SubItems(k + 7).Text = CStr(dev.LoopNumber)
			Else
				ListNoteItem.SubItems.Insert(k + 7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(dev.LoopNumber)))
			End If
			If ListNoteItem.SubItems.Count > k + 8 Then
				ListNoteItem.SubItems(k + 8).Text = CStr(dev.ZoneNumber)
			Else
				ListNoteItem.SubItems.Insert(k + 8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(dev.ZoneNumber)))
			End If

			ListNoteItem.Tag = dev
			ListNote.Sorting = System.Windows.Forms.SortOrder.Descending
			ListNote.Sort()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' The note frame sits below the right container and the note header strip, and spans the form
	''' width minus the tree and its splitter. Each value goes from pixels to twips and back to
	''' pixels.
	''' </summary>
	Public Sub ResizeNote()
		Try
			FrameNote.Top = CInt(VB6.TwipsToPixelsY(CDbl(VB6.PixelsToTwipsY(PicContainerRight.Top) + VB6.PixelsToTwipsY(PicContainerRight.Height) + VB6.PixelsToTwipsY(PicNote.Height))))
			FrameNote.Left = PicContainerRight.Left
			FrameNote.Width = CInt(VB6.TwipsToPixelsX(CDbl(VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(TreeView.Width) - VB6.PixelsToTwipsX(PicTree.Width))))
			' Height is recomputed only while the frame is visible. It is the client height minus
			' the logo, status bar, right container, note header and controller-info panels.
			If FrameNote.Visible Then
				FrameNote.Height = CInt(VB6.TwipsToPixelsY(CDbl(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(PicLogo.Height) - VB6.PixelsToTwipsY(StatusBar.Height) - VB6.PixelsToTwipsY(PicContainerRight.Height) - VB6.PixelsToTwipsY(PicNote.Height) - VB6.PixelsToTwipsY(PicCntInfor.Height))))
			End If
			PicNote.Top = CInt(VB6.TwipsToPixelsY(CDbl(VB6.PixelsToTwipsY(PicContainerRight.Top) + VB6.PixelsToTwipsY(PicContainerRight.Height))))
			PicNote.Width = FrameNote.Width
			PicNote.Left = FrameNote.Left
			' The click image is centred in the header strip. A 400-pixel strip with a 40-pixel
			' image gives a left of 180.
			ImgNoteClick.Left = CInt(VB6.TwipsToPixelsX((CDbl(VB6.PixelsToTwipsX(PicNote.Width)) - VB6.PixelsToTwipsX(ImgNoteClick.Width)) / 2))
			ListNote.Width = FrameNote.Width - 15
			ListNote.BringToFront()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Places a strip 120 twips wide (8 pixels at 96 DPI) against the tree's right edge, and lays
	''' PicTree over exactly the same rectangle.
	''' </summary>
	Public Sub ResizeTree()
		ImgTree.Top = TreeView.Top
		ImgTree.Height = TreeView.Height
		ImgTree.Width = CInt(VB6.TwipsToPixelsX(120))
		ImgTree.Left = CInt(VB6.TwipsToPixelsX(CDbl(VB6.PixelsToTwipsX(TreeView.Left) + VB6.PixelsToTwipsX(TreeView.Width))))
		PicTree.Top = ImgTree.Top
		PicTree.Height = ImgTree.Height
		PicTree.Left = ImgTree.Left
		PicTree.Width = ImgTree.Width
	End Sub

	''' <summary>
	''' Dragging the thumb calls the live scroll routine. Releasing it calls the change routine.
	''' Other scroll event types are ignored here.
	''' </summary>
	Private Sub HScroll_Renamed_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll_Renamed.Scroll
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.ThumbTrack
				HScroll_Scroll_Renamed(eventArgs.NewValue)
			Case System.Windows.Forms.ScrollEventType.EndScroll
				HScroll_Change(eventArgs.NewValue)
		End Select
	End Sub

	''' <summary>
	''' Same split as the horizontal bar: ThumbTrack gives live scrolling and EndScroll applies the
	''' final value.
	''' </summary>
	Private Sub VScroll_Renamed_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll_Renamed.Scroll
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.ThumbTrack
				VScroll_Scroll_Renamed(eventArgs.NewValue)
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll_Change(eventArgs.NewValue)
		End Select
	End Sub

	Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
	End Sub

	Private Sub _StatusBar_Panel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _StatusBar_Panel3.Click
	End Sub

	''' <summary>
	''' Cancel is read from the event, possibly set, and written back at the end. If an exception
	''' comes first, the event's own value stays and the close goes ahead.
	''' </summary>
	Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Try
			Dim Cancel As Boolean = eventArgs.Cancel
			Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
			' Once m_bExit is set, later close requests pass without any prompt.
			If Not m_bExit Then
				If FrameNote.Visible = True Then
					' An open note frame is collapsed first by giving its space back to the right
					' container, 12 pixels short of the full height.
					PicContainerRight.Height = CInt(VB6.TwipsToPixelsY(CDbl(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(PicLogo.Height) - VB6.PixelsToTwipsY(StatusBar.Height) - VB6.PixelsToTwipsY(PicCntInfor.Height))) - 12)
					ResizeNote()
					FrameNote.Visible = False
				End If
				' While logged in, FrmConfirm must set m_bconfirmok and the user must answer Yes.
				' Only then is m_bExit set and TimerDraw stopped. Any other result cancels the
				' close. When not logged in, the form closes without asking.
				If g_login Then
					FrmConfirm.ShowDialog()
					If m_bconfirmok Then
						If VB.MsgBox("Are you sure to quit?", MsgBoxStyle.YesNo, "Information") = MsgBoxResult.Yes Then
							m_bExit = True
							TimerDraw.Enabled = False
						Else
							Cancel = True
						End If
					Else
						Cancel = True
					End If
				End If
			End If
			eventArgs.Cancel = Cancel
		Catch ex As Exception

		End Try
	End Sub


	Private Sub FrmMain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Try
			Dim KeyAscii As Char = e.KeyChar

		Catch ex As Exception

		End Try
	End Sub

	Private Sub FrmMain_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
	End Sub
End Class
