' Draws and marks up the fire-alarm zone plan on the main form and ties it to the zone tree and
' the event list. SetZone rebuilds the background bitmap for ModProject.g_CurZone at the zoom
' factor m_ratearr(m_rate), then draws the devices and updates the status bar. FindDevPicIndex
' maps a device's state bits to an image slot. Two sets of overlay images sit on a device:
' ShowFirstAlarm draws a four-strip frame and ShowBorder draws eight handles. Both add
' BGPic.Left/Top, so they follow the scroll offset that HScroll_Scroll_Renamed sets. The note-list
' labels and ListNote handlers pick the event type, shown in strType, and jump from an event row
' to its device's zone.
Option Strict Off
Option Explicit On

Imports System.IO
Imports BraveNor
Imports SocketLibrary
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Function of Device"
    ''' <summary>
    ''' Each ImageID owns a block of four image indices: +0 normal, +1 fire/switch/start, +2
    ''' test/isolation, +3 fault. For example, ImageID 3 in fire gives (3-1)*4+1 = 9. An ImageID of
    ''' 0 is treated as 1 and written back to the device. Any exception returns -1, so callers must
    ''' accept -1.
    ''' </summary>
    Public Function FindDevPicIndex(ByVal tempDev As ClsDevice) As Integer
        Try

            With tempDev
                If .ImageID = 0 Then .ImageID = 1

                ' bShowNormal forces the normal slot whatever the state bits say.
                If .bShowNormal Then
                    Return (.ImageID - 1) * 4
                Else
                    ' The tests run in order, so a device with several bits set gets the first
                    ' match. Fire is checked before switch, start, test and isolation.
                    If (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Then
                        Return ((.ImageID - 1) * 4 + 1)

                    ElseIf (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) = ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH Then
                        ' Controller type 200 does not use its own block and takes the fixed
                        ' indices 204 or 205 instead.
                        If .ControllerType = 200 Then
                            If (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Then
                                Return (204)
                            Else
                                Return (205)
                            End If
                        Else
                            Return ((.ImageID - 1) * 4 + 1)
                        End If

                    ElseIf (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_START) = ClsLanrorexFire.DEVSTAT.DEVSTAT_START Then
                        Return ((.ImageID - 1) * 4 + 1)
                    ElseIf (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST) = ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST Then
                        Return ((.ImageID - 1) * 4 + 2)
                    ElseIf (.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT Or tempDev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTDAMAGE Or tempDev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTISO Or tempDev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTPOWEROFF Or tempDev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULTSENSOR) Then
                        Return ((.ImageID - 1) * 4 + 3)
                    ElseIf (.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION) = ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION Then
                        Return ((.ImageID - 1) * 4 + 2)
                    ElseIf (.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_POWEROFF) Then
                        Return (205)
                    Else
                        Return ((.ImageID - 1) * 4) '0:Normal Status
                    End If
                End If
            End With
        Catch ex As Exception
            Return -1
        End Try
    End Function

#End Region

#Region "Function of Zone"
    ''' <summary>
    ''' Does nothing while no zone is current. Any exception is swallowed, so a failure part-way
    ''' leaves the display as far as it got.
    ''' </summary>
    Public Sub SetZone()
        Try
            If ModProject.g_CurZone Is Nothing Then Exit Sub
            ' The previous zone's background bitmap is released before a new one is created, so
            ' switching zones does not pile up GDI bitmaps.
            If m_bmpbk IsNot Nothing Then
                m_bmpbk.Dispose()
                m_bmpbk = Nothing
            End If

            PicContainerRight.Left = PicTree.Width + TreeView.Width
            PicContainerRight.Top = PicLogo.Height + 2

            ' The displayed size is the zone size times the zoom factor, less 4. For example, a
            ' zone 800 wide at factor 1.5 gives 1196 pixels.
            BGPic.Width = ModProject.g_CurZone.Width * m_ratearr(m_rate) - 4
            BGPic.Height = ModProject.g_CurZone.Height * m_ratearr(m_rate) - 4

            Dim CurZone As ClsZone = ModProject.g_CurZone

            ' The plan returns to the origin and both scrollbars reset to 0, so a new zone always
            ' opens at its top-left corner.
            BGPic.Left = 0
            BGPic.Top = 0
            VScroll_Renamed.Value = 0
            HScroll_Renamed.Value = 0

            ' The bitmap width subtracts 4 like BGPic, but the height keeps the full scaled value.
            m_bmpbk = New Bitmap(CInt(CurZone.Width * m_ratearr(m_rate) - 4), CInt(CurZone.Height * m_ratearr(m_rate)))
            ' The fill and the picture start at x = 1 and use the bitmap's own size.
            Dim tmprec As New Rectangle(1, 0, m_bmpbk.Width, m_bmpbk.Height)
            Dim tmpg As Graphics = Graphics.FromImage(m_bmpbk)
            Dim backBrush As New SolidBrush(Color.FromArgb(CurZone.BackColor))
            tmpg.FillRectangle(backBrush, tmprec)
            backBrush.Dispose()

            Dim tmpbmp As Bitmap
            ' The zone picture is optional; without it only the solid back colour shows. When
            ' present, it is stretched to fill the whole rectangle.
            If CurZone.picpath <> "" And File.Exists(CurZone.picpath) Then
                tmpbmp = New Bitmap(CurZone.picpath.Replace("\", IO.Path.DirectorySeparatorChar))
            Else
                tmpbmp = Nothing
            End If
            If tmpbmp IsNot Nothing Then
                tmpg.DrawImage(tmpbmp, tmprec, New Rectangle(0, 0, tmpbmp.Width, tmpbmp.Height), GraphicsUnit.Pixel)
            End If

            ' Devices are drawn after the background so they sit on top of it.
            DrawDevice(True)
            ' The zoom factor is shown as a percentage; 1.5 reads "Rate:150%".
            StatusBar.Items(1).Text = "Rate:" & m_ratearr(m_rate) * 100 & "%"

            ' When alarm zones exist and the view is not locked, the panel shows the current
            ' zone's 1-based position in g_AlarmZones, e.g. "(2/5)". If the current zone is not in
            ' that list, the panel keeps its previous text.
            If g_AlarmZones.Count > 0 And m_lockzone = False Then
                For i As Integer = 1 To g_AlarmZones.Count
                    If CInt(g_AlarmZones.Item(i)) = ModProject.g_CurZone.Index Then
                        StatusBar.Items(2).Text = "Alarm Zone:" & ModProject.g_CurZone.name & " (" & i & "/" & g_AlarmZones.Count & ")"
                        Exit For
                    End If
                Next
            Else
                StatusBar.Items(2).Text = "Cur Zone:" & ModProject.g_CurZone.name & "  "
            End If

            ' With no first-alarm device recorded, the first-alarm frame is hidden so it does not
            ' stay over the new plan.
            If m_firstalarmdev IsNot Nothing Then
                If ModProject.g_CurZone.name = m_firstalarmzone.name Then
                End If
            Else
                HideFirstAlarm()
            End If

            tmpg.Dispose()
            tmpbmp.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Width and Height are capped at MAXICOSIZE on the device object itself, so the clamp persists
    ''' after the call. Four strips frame the device: FH1 above, FH2 below, FV1 left and FV2 right.
    ''' Each is offset 3 pixels so the corners overlap.
    ''' </summary>
    Public Sub ShowFirstAlarm(ByRef m_Devcls As ClsDevice)
        Try

            If m_Devcls.Width > MAXICOSIZE Then m_Devcls.Width = MAXICOSIZE
            If m_Devcls.Height > MAXICOSIZE Then m_Devcls.Height = MAXICOSIZE

            With imgFH1
                ' Device coordinates are plan coordinates; adding BGPic.Left converts them to
                ' container coordinates. For example, device Left 100 with BGPic scrolled to -40
                ' puts the strip at 60.
                .Left = m_Devcls.Left_Renamed + BGPic.Left
                .Top = m_Devcls.Top - 3 + BGPic.Top
                .Width = m_Devcls.Width + 3
                .Visible = True
            End With
            With imgFH2
                .Left = m_Devcls.Left_Renamed - 3 + BGPic.Left
                .Top = m_Devcls.Top + BGPic.Top + m_Devcls.Height
                .Width = m_Devcls.Width + 3
                .Visible = True
            End With
            With imgFV1
                .Left = m_Devcls.Left_Renamed - 3 + BGPic.Left
                .Top = m_Devcls.Top - 3 + BGPic.Top
                .Height = m_Devcls.Height + 3
                .Visible = True
            End With
            With imgFV2
                .Left = m_Devcls.Left_Renamed + BGPic.Left + m_Devcls.Width
                .Top = m_Devcls.Top + BGPic.Top
                .Height = m_Devcls.Height + 3
                .Visible = True
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides only the four frame strips; the ShowBorder handles are left as they are.
    ''' </summary>
    Public Sub HideFirstAlarm()
        Try
            imgFH1.Visible = False
            imgFH2.Visible = False
            imgFV1.Visible = False
            imgFV2.Visible = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maps the zone's condition flags to a status code with priority test(1) &gt; fire(5) &gt;
    ''' action/feedback/supervise(4) &gt; isolation(3) &gt; fault(2) &gt; normal(0). A zone with
    ''' both cfire and cisolation set therefore becomes 5.
    ''' </summary>
    Private Sub SetTreeAlarm(ByVal curzone As ClsZone)
        Try
            If curzone.ctest = True Then
                curzone.nStatus = 1
                ' nOldSatus remembers the last reported code, so SetAlarmZone runs only when the
                ' code changes. Repeated calls with an unchanged state return early.
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If

                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_TEST, curzone)
            ElseIf curzone.cfire = True Then
                curzone.nStatus = 5
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If
                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE, curzone)
            ElseIf curzone.caction = True Or curzone.cfeedback = True Or curzone.csupervise = True Then
                curzone.nStatus = 4
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If
                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH, curzone)
            ElseIf curzone.cisolation = True Then
                curzone.nStatus = 3
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If
                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION, curzone)
            ElseIf curzone.cfault = True Then
                curzone.nStatus = 2
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If
                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT, curzone)
            Else
                curzone.nStatus = 0
                If curzone.nOldSatus <> curzone.nStatus Then
                    curzone.nOldSatus = curzone.nStatus
                Else
                    Exit Sub
                End If
                SetAlarmZone(ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL, curzone)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the root node and its direct children to cyan on black and unchecks the root. Deeper
    ''' levels are not touched.
    ''' </summary>
    Private Sub SetTreeColorNULL()
        Try
            Dim parentnode As TreeNode = TreeView.Nodes.Item(0)
            TreeView.Nodes.Item(0).BackColor = Color.Cyan
            TreeView.Nodes.Item(0).ForeColor = Color.Black
            parentnode.Checked = False

            For i As Integer = 0 To parentnode.Nodes.Count - 1
                parentnode.Nodes.Item(i).BackColor = Color.Cyan
                parentnode.Nodes.Item(i).ForeColor = Color.Black
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks only the first child whose text equals the current zone name, so zones are matched by
    ''' name. It recolours nothing else, so call SetTreeColorNULL first to clear an older highlight.
    ''' </summary>
    Private Sub SetCurTreeColor()
        Try
            Dim parentnode As TreeNode = TreeView.Nodes.Item(0)

            For i As Integer = 0 To parentnode.Nodes.Count - 1
                If parentnode.Nodes.Item(i).Text = ModProject.g_CurZone.name Then
                    parentnode.Nodes.Item(i).BackColor = Color.DarkBlue
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Places eight handles in a 3x3 grid around the device; the names give row and column, and the
    ''' centre (22) is absent. Like ShowFirstAlarm, it caps the device's size at MAXICOSIZE in
    ''' place. With showflag False it hides the same eight images as ClearOneBorder.
    ''' </summary>
    Public Sub ShowBorder(ByRef m_Devcls As ClsDevice, ByRef showflag As Boolean)
        Try
            If m_Devcls.Width > MAXICOSIZE Then m_Devcls.Width = MAXICOSIZE
            If m_Devcls.Height > MAXICOSIZE Then m_Devcls.Height = MAXICOSIZE
            If showflag = True Then
                With imgCon11
                    .Left = m_Devcls.Left_Renamed - 5 + BGPic.Left
                    .Top = m_Devcls.Top - 5 + BGPic.Top
                    .Visible = True
                End With
                With imgCon12
                    ' Width / 2 - 2 centres a handle on the edge. For example, Left 100 and Width
                    ' 32 put imgCon12 at 114 plus the scroll offset.
                    .Left = (m_Devcls.Left_Renamed + m_Devcls.Width / 2 - 2) + BGPic.Left
                    .Top = m_Devcls.Top - 5 + BGPic.Top
                    .Visible = True
                End With
                With imgCon13
                    .Left = (m_Devcls.Left_Renamed + m_Devcls.Width) + BGPic.Left
                    .Top = m_Devcls.Top - 5 + BGPic.Top
                    .Visible = True
                End With
                With imgCon21
                    .Left = m_Devcls.Left_Renamed - 5 + BGPic.Left
                    .Top = (m_Devcls.Top + m_Devcls.Height / 2 - 2) + BGPic.Top
                    .Visible = True
                End With
                With imgCon23
                    .Left = (m_Devcls.Left_Renamed + m_Devcls.Width) + BGPic.Left
                    .Top = (m_Devcls.Top + m_Devcls.Height / 2 - 2) + BGPic.Top
                    .Visible = True
                End With
                With imgCon31
                    .Left = m_Devcls.Left_Renamed - 5 + BGPic.Left
                    .Top = (m_Devcls.Top + m_Devcls.Height) + BGPic.Top
                    .Visible = True
                End With
                With imgCon32
                    .Left = (m_Devcls.Left_Renamed + m_Devcls.Width / 2 - 2) + BGPic.Left
                    .Top = (m_Devcls.Top + m_Devcls.Height) + BGPic.Top
                    .Visible = True
                End With
                With imgCon33
                    .Left = (m_Devcls.Left_Renamed + m_Devcls.Width) + BGPic.Left
                    .Top = (m_Devcls.Top + m_Devcls.Height) + BGPic.Top
                    .Visible = True
                End With
            Else
                imgCon11.Visible = False
                imgCon12.Visible = False
                imgCon13.Visible = False
                imgCon21.Visible = False
                imgCon23.Visible = False
                imgCon31.Visible = False
                imgCon32.Visible = False
                imgCon33.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the eight selection handles and leaves the first-alarm frame alone.
    ''' </summary>
    Public Sub ClearOneBorder()
        Try
            imgCon11.Visible = False
            imgCon12.Visible = False
            imgCon13.Visible = False
            imgCon21.Visible = False
            imgCon23.Visible = False
            imgCon31.Visible = False
            imgCon32.Visible = False
            imgCon33.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes PicBack and Imagepic exactly cover BGPic's client area, so call it after BGPic has
    ''' been resized.
    ''' </summary>
    Public Sub SetBackFrame()
        Try
            With PicBack
                .Width = BGPic.ClientRectangle.Width
                .Height = BGPic.ClientRectangle.Height
                Imagepic.Width = .Width
                Imagepic.Height = .Height
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if called directly.
    ''' </summary>
    Private Sub GhB2_Click()
        m_nZoneType = 3
    End Sub
    ''' <summary>
    ''' Ignores its argument; HScroll_Scroll_Renamed reads the scrollbar value itself.
    ''' </summary>
    Private Sub HScroll_Change(ByVal newScrollValue As Integer)
        Call HScroll_Scroll_Renamed(0)
    End Sub

    ''' <summary>
    ''' The plan moves left by the scroll value, so a value of 120 sets BGPic.Left to -120. Overlays
    ''' placed earlier with BGPic.Left keep their old positions until they are shown again.
    ''' </summary>
    Private Sub HScroll_Scroll_Renamed(ByVal newScrollValue As Integer)
        With BGPic
            .Left = 0 - HScroll_Renamed.Value
        End With
    End Sub

    Private Sub Image2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image2.MouseDown
        ' Follows the VB6 conventions: MouseButtons.Left (&H100000) becomes 1 and Right becomes 2,
        ' Keys.Shift (&H10000) becomes 1, and X/Y are in twips. Of these handler steps, only the
        ' cursor reset changes anything.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        Image2.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub Image2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image2.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        Image2.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub Image2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image2.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        Image2.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub


    Private Sub ImgNoteClick_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImgNoteClick.Click
        Try
            ' The picture replaced below is disposed once the new one is shown.
            Dim oldImage As Image = ImgNoteClick.Image
            With Me
                ' m_bIsFold1 toggles between the folded view (image 6.bmp, note frame hidden) and
                ' the unfolded view (image 7.bmp, frame shown).
                If m_bIsFold1 = False Then
                    m_bIsFold1 = True
                    ImgNoteClick.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\Data\Images\6.bmp").Replace("\", IO.Path.DirectorySeparatorChar))
                    ' When folded, the right container takes all the client height left after the
                    ' logo, status bar, info and note strips. The sum is done in twips and
                    ' converted back to pixels.
                    PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(PicLogo.Height) - VB6.PixelsToTwipsY(StatusBar.Height) - VB6.PixelsToTwipsY(PicCntInfor.Height) - VB6.PixelsToTwipsY(PicNote.Height))
                    ImgNote.Enabled = False
                    FrameNote.Visible = False
                    Call ResizeNote()
                Else
                    m_bIsFold1 = False
                    ImgNoteClick.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\Data\Images\7.bmp").Replace("\", IO.Path.DirectorySeparatorChar))
                    ' When unfolded, the container shrinks by m_nFrameHeight, which is treated as
                    ' twips, to leave room for the note frame.
                    PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(PicContainerRight.Height) - m_nFrameHeight)
                    FrameNote.Visible = True
                    ImgNote.Enabled = True
                    m_bIsFirst = False
                    Call ResizeNote()
                End If
            End With
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ' After the toggle, the note panel's mouse-down logic is replayed with this click's
            ' arguments.
            Call PicNote_MouseDown(eventSender, eventArgs)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ImgNoteClick_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgNoteClick.MouseDown
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub ImgNoteClick_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgNoteClick.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub ImgNoteClick_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgNoteClick.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Each event-type label sets strType, reloads the list through SetDeviceEvent, and then shows
    ''' the chosen label flat with every other label raised, as a tab-like pressed look.
    ''' </summary>
    Private Sub LabFault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabFault.Click
        Try
            strType = "Fault"
            Call SetDeviceEvent()
            LabAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Labsupervise.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabFault.BorderStyle = System.Windows.Forms.BorderStyle.None
            LabIsolate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Catch ex As Exception

        End Try
    End Sub


    Private Sub LabIsolate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabIsolate.Click
        Try
            strType = "Isolation"
            Call SetDeviceEvent()
            LabAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Labsupervise.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabFault.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabIsolate.BorderStyle = System.Windows.Forms.BorderStyle.None
            LabOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Labsupervise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Labsupervise.Click
        Try
            strType = "Supervise"
            Call SetDeviceEvent()
            LabAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Labsupervise.BorderStyle = System.Windows.Forms.BorderStyle.None
            LabFault.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabIsolate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause, and it leaves every listed label raised because none of them is the
    ''' Test label.
    ''' </summary>
    Private Sub LabTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            strType = "Test"
            Call SetDeviceEvent()
            LabAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Labsupervise.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabFault.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabIsolate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            LabOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListNote_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListNote.Click
        Dim j As Integer
        Dim tmpstr As String

        ' Acts only on a non-empty list whose TabIndex is 1, when strType is exactly "fault"
        ' (case-sensitive) and the zone type is 2 or 4. If several rows are selected, the last
        ' one's fifth column ends up in tmpstr.
        If (ListNote.Items.Count > 0) And (ListNote.TabIndex = 1) Then
            'fault event list
            If strType = "fault" Then
                If m_nZoneType = 2 Or m_nZoneType = 4 Then
                    For j = 0 To ListNote.Items.Count - 1
                        If ListNote.Items.Item(j).Selected = True Then
                            tmpstr = ListNote.Items.Item(j).SubItems.Item(4).Text
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub ListNote_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles ListNote.ColumnClick
        Dim clickedCol As ColumnHeader = Me.ListNote.Columns(eventArgs.Column)
        Me.ListNote.Sort()
        ' Each click switches between Ascending and Descending. Sort() runs with the order as it
        ' was before the flip.
        Me.ListNote.Sorting = IIf(Me.ListNote.Sorting = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        ' Sorting reorders the rows, so the focused row is scrolled back into view.
        If Not Me.ListNote.FocusedItem Is Nothing Then
            Me.ListNote.FocusedItem.EnsureVisible()
        End If

    End Sub

    ''' <summary>
    ''' Jumps to the device in the focused row: the ListViewItem's Tag must hold a ClsDevice, and
    ''' rows without one are ignored. Test events are followed only when m_nZoneType is 2.
    ''' </summary>
    Private Sub ListNote_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListNote.DoubleClick
        Try
            Dim item As ListViewItem = ListNote.FocusedItem
            If item Is Nothing Then Exit Sub

            If strType = "Test" And m_nZoneType <> 2 Then
                Exit Sub
            Else
                Dim m_Devcls As ClsDevice = item.Tag
                If m_Devcls Is Nothing Then Exit Sub

                ' The zone is switched first, and the handles are placed afterwards because
                ' ShowBorder positions them from BGPic's current offset.
                SetCurrentZone(m_Devcls.nowzone)
                ' Handles from a previously selected device are cleared so only one set is
                ' visible.
                If ModProject.g_SelDev IsNot Nothing Then ClearOneBorder()
                ShowBorder(m_Devcls, True)
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
