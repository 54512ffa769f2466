' Handles the floor-plan view of the main form: hit-testing the mouse against the current zone's
' device rectangles, dragging to pan, dragging a rubber band to zoom, redrawing device icons, and
' tearing down the form on close. The mouse handlers share module state: MouseDown records the
' press point in Zoomx/Zoomy and m_oldx/m_oldy and sets m_bMousedown. MouseMove then either pans
' the scroll bars or resizes ShapeScale, depending on m_bTuoDong, and MouseUp ends the gesture.
' ZoomZone turns the finished rectangle into a new m_rate, and DrawDevice uses that rate to place
' every device icon on m_bmpbk.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Drawing
Imports SocketLibrary
Imports BraveNor

Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides the FrmDevice tip for the device under (X, Y), a point in BGPic coordinates.
    ''' The tip's labels are refilled only when the device under the cursor changes, which m_tmpdev
    ''' tracks, so moving within one device does not reposition the tip.
    ''' </summary>
    Private Sub ShowTip(ByRef X As Single, ByRef Y As Single)
        Dim tmpdev As ClsDevice = Nothing
        Dim selfound As Boolean
        If g_bShowmsg = False Then Exit Sub
        If g_CurZone Is Nothing Then Exit Sub
        For Each tmpdev In g_CurZone.devices
            With tmpdev
                ' The hit test uses strict inequalities, so a point exactly on a device's edge
                ' counts as a miss; the first device in collection order that contains the point
                ' wins.
                If .Top < Y And .Left_Renamed < X And .Top + .Height > Y And .Left_Renamed + .Width > X Then
                    selfound = True
                    Exit For
                End If
            End With
        Next
        If selfound = True Then
            If m_tmpdev Is Nothing Or m_tmpdev IsNot tmpdev Then
                m_tmpdev = tmpdev
                FrmDevice.LabDevNum.Text = tmpdev.DeviceNumber
                FrmDevice.LabCntID.Text = CStr(tmpdev.controllerid)
                FrmDevice.LabLoopNo.Text = CStr(tmpdev.LoopNumber)
                FrmDevice.LabZoneNo.Text = CStr(tmpdev.ZoneNumber)
                FrmDevice.LabLocation.Text = tmpdev.Mark
                FrmDevice.LabStatus.Text = GetStatus(tmpdev.stat, CByte(tmpdev.DeviceTypeID), tmpdev.ControllerType)
                FrmDevice.LabDevType.Text = CStr(IIf(tmpdev.DeviceTypeName <> "", CStr(tmpdev.DeviceTypeID) & "-" & tmpdev.DeviceTypeName, tmpdev.DeviceTypeID))
                Dim Leftt As Single
                Dim Topp As Single
                ' The tip is anchored at the device's bottom-right corner, converted from scrolled
                ' BGPic pixels to twips relative to PicContainerRight, and sits a further 330
                ' twips lower.
                Leftt = PixelsToTwipsX(PicContainerRight.Left) + (tmpdev.Left_Renamed + tmpdev.Width - HScroll_Renamed.Value) * TwipsPerPixelX
                Topp = PixelsToTwipsY(PicContainerRight.Top) + (tmpdev.Top + tmpdev.Height - VScroll_Renamed.Value) * TwipsPerPixelY + 330
                ' If the tip would run past the visible container width, less the vertical scroll
                ' bar when it is shown, it flips to the device's left side.
                If Leftt + PixelsToTwipsX(FrmDevice.ClientRectangle.Width) > PixelsToTwipsX(PicContainerRight.Left) + (PicContainerRight.ClientRectangle.Width - IIf(VScroll_Renamed.Visible, VScroll_Renamed.Width, 0)) * TwipsPerPixelX Then
                    Leftt = Leftt - PixelsToTwipsX(FrmDevice.ClientRectangle.Width) - tmpdev.Width * TwipsPerPixelX
                End If
                ' If it would run past the visible bottom, less the horizontal scroll bar, it
                ' flips above the device.
                If Topp + PixelsToTwipsY(FrmDevice.ClientRectangle.Height) > PixelsToTwipsY(PicContainerRight.Top) + (PicContainerRight.ClientRectangle.Height - IIf(HScroll_Renamed.Visible, HScroll_Renamed.Height, 0)) * TwipsPerPixelY Then
                    Topp = Topp - PixelsToTwipsY(FrmDevice.ClientRectangle.Height) - tmpdev.Height * TwipsPerPixelY
                End If
                FrmDevice.SetBounds(CInt(TwipsToPixelsX(Leftt)), CInt(TwipsToPixelsY(Topp)), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                ShowForm(FrmDevice, FormShowConstants.Modeless, Me)
            End If
        Else
            ' With no device under the cursor, the cached device is cleared so the next hit
            ' refills the tip, and the tip's timer is stopped before hiding it.
            m_tmpdev = Nothing
            FrmDevice.Timer1.Enabled = False
            FrmDevice.Hide()
        End If
    End Sub

    Private Sub BGPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BGPic.MouseDown
        ' MouseButtons.Left (&H100000) becomes 1 and Right (&H200000) becomes 2. Dividing
        ' ModifierKeys by &H10000 likewise gives a Shift=1, Ctrl=2, Alt=4 mask.
        Dim iButtons As Integer = e.Button \ &H100000
        Dim Shift As Integer = CInt(Control.ModifierKeys \ &H10000)
        Dim X As Single = e.X
        Dim Y As Single = e.Y
        Dim mypos As System.Drawing.Point
        mypos.X = e.X
        mypos.Y = e.Y
        Try
            Dim tmpdev As ClsDevice
            If g_CurZone Is Nothing Then Exit Sub
            ' Only a left press arms m_bMousedown, so MouseMove pans or rubber-bands only for the
            ' left button.
            m_bMousedown = False
            If iButtons = 1 Then
                m_bMousedown = True
            End If
            ' Zoomx/Zoomy are the fixed corner of the zoom rectangle. m_oldx/m_oldy are the last
            ' point used for incremental panning.
            Zoomx = CInt(X)
            Zoomy = CInt(Y)
            If m_bMousedown = True Then
                ShapeScale.Left = Zoomx
                ShapeScale.Top = Zoomy
            End If
            m_oldx = CInt(X)
            m_oldy = CInt(Y)
            ' The first device containing the point becomes g_SelDev and gets a border. The sub
            ' then exits, so clicking a device never reaches the empty-area handling below.
            For Each tmpdev In g_CurZone.devices
                With tmpdev
                    If .Top < Y And .Left_Renamed < X And .Top + .Height > Y And .Left_Renamed + .Width > X Then
                        ShowBorder(tmpdev, True)
                        g_SelDev = tmpdev
                        If iButtons = 2 Then
                            ' For an isolated device, option-menu items 2, 3 and 4 are disabled
                            ' before the menu is shown; otherwise they are re-enabled, because the
                            ' same menu object is reused.
                            If tmpdev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION Then
                                conmenuOpt.MenuItems.Item(4).Enabled = False
                                conmenuOpt.MenuItems.Item(2).Enabled = False
                                conmenuOpt.MenuItems.Item(3).Enabled = False
                            Else
                                conmenuOpt.MenuItems.Item(4).Enabled = True
                                conmenuOpt.MenuItems.Item(2).Enabled = True
                                conmenuOpt.MenuItems.Item(3).Enabled = True
                            End If
                            conmenuOpt.Show(BGPic, mypos)
                        Else
                            If FrmProperty.Visible Then
                                FrmProperty.SetDevice(tmpdev)
                            End If
                        End If
                        Exit Sub
                    End If
                End With
            Next
            ' A click on empty space removes the previous selection's border, and a right click
            ' there shows the page menu only when at least one zone exists.
            If g_SelDev IsNot Nothing Then
                ClearOneBorder()
            End If
            If iButtons = 2 Then
                If g_Zones.Count > 0 Then
                    conmenuPageopt.Show(BGPic, mypos)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub BGPic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles BGPic.MouseMove
        Dim iButtons As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = CInt(Control.ModifierKeys \ &H10000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        ' Errors from the tip are suppressed so that a tip failure does not stop panning or
        ' rubber-banding on the same move.
        On Error Resume Next
        ShowTip(X, Y)
        On Error GoTo 0
        If m_bMousedown = False Then Exit Sub
        ' Pan mode: the mouse delta is scaled by the ratio of BGPic size to visible container
        ' size, times 3, and subtracted from the scroll values. Dragging right or down therefore
        ' moves the view left or up.
        If m_bTuoDong = False Then
            If m_bMousedown Then
                Me.Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
            Dim V As Integer = CInt((Y / TwipsPerPixelY - m_oldy / TwipsPerPixelY) * BGPic.ClientRectangle.Height / PicContainerRight.ClientRectangle.Height * 3)
            Dim h As Integer = CInt((X / TwipsPerPixelX - m_oldx / TwipsPerPixelX) * BGPic.ClientRectangle.Width / PicContainerRight.ClientRectangle.Width * 3)
            ' Maximum − LargeChange + 1 is the highest Value a scroll bar can reach by user
            ' interaction, so each scroll value is clamped to 0 through that limit.
            If HScroll_Renamed.Value - h < 0 Then
                HScroll_Renamed.Value = 0
            ElseIf HScroll_Renamed.Value - h > HScroll_Renamed.Maximum - HScroll_Renamed.LargeChange + 1 Then
                HScroll_Renamed.Value = HScroll_Renamed.Maximum - HScroll_Renamed.LargeChange + 1
            Else
                HScroll_Renamed.Value = HScroll_Renamed.Value - h
            End If
            ' Storing the current point makes each move apply only the delta since the previous
            ' move, not since the press.
            m_oldx = CInt(X)

            If VScroll_Renamed.Value - V < 0 Then
                VScroll_Renamed.Value = 0
            ElseIf VScroll_Renamed.Value - V > VScroll_Renamed.Maximum - VScroll_Renamed.LargeChange + 1 Then
                VScroll_Renamed.Value = VScroll_Renamed.Maximum - VScroll_Renamed.LargeChange + 1
            Else
                VScroll_Renamed.Value = VScroll_Renamed.Value - V
            End If
            m_oldy = CInt(Y)
            Exit Sub
        End If
        ' Zoom-rectangle mode: ShapeScale's left and top are the smaller of the anchor and the
        ' cursor, and its size is the absolute difference. For example, anchor (100,50) with
        ' cursor (40,80) gives Left 40, Width 60, Top 50, Height 30.
        If iButtons = 1 Then
            If m_bTuoDong = True Then
                If Not ShapeScale.Visible Then
                    ShapeScale.Visible = True
                End If
                Me.Cursor = System.Windows.Forms.Cursors.SizeAll
                If X - Zoomx < 0 Then
                    ShapeScale.Left = CInt(X)
                Else
                    ShapeScale.Left = Zoomx
                End If
                ShapeScale.Width = CInt(Math.Abs(X - Zoomx))
                If Y - Zoomy < 0 Then
                    ShapeScale.Top = CInt(Y)
                Else
                    ShapeScale.Top = Zoomy
                End If
                ShapeScale.Height = CInt(Math.Abs(Y - Zoomy))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses a new zoom step from the rubber-band rectangle, resizes and repaints the plan at
    ''' that step, and rescales the scroll position so the rectangle's top-left stays in view.
    ''' </summary>
    Private Sub ZoomZone()
        ' The previous step is kept so the old pixel position can be converted back to plan units
        ' and then to the new scale.
        Dim tmp As Single = m_rate
        Dim sc As Single
        Dim scale2 As Integer
        Dim scale3 As Integer
        Dim scalex As Single
        Dim scaley As Single
        Dim left, top, width, height As Single
        Dim tmpList As ArrayList
        Dim tmpzone As ClsZone
        Dim tmpdev As ClsDevice

        left = ShapeScale.Left
        top = ShapeScale.Top
        width = ShapeScale.Width
        height = ShapeScale.Height

        scalex = BGPic.ClientRectangle.Width / width
        scaley = BGPic.ClientRectangle.Height / height
        ' The larger of the two fit ratios is used, so the rectangle's tighter dimension fills the
        ' view.
        If scalex > scaley Then
            sc = scalex
        Else
            sc = scaley
        End If
        ' The ratio is snapped to a multiple of 0.5. A tenths digit below 3 rounds down, 3 to 6
        ' goes to .5, and 7 or more goes up. For example, 2.6 gives 25 and then 2.5; 2.8 gives 30
        ' and then 3.0.
        sc = Math.Round(sc, 1)
        scale2 = CInt(sc * 10)
        scale3 = scale2 Mod 10
        If scale3 < 3 Then
            scale2 = Int(scale2 / 10) * 10
        ElseIf scale3 < 7 Then
            scale2 = Int(scale2 / 10) * 10 + 5
        Else
            scale2 = Int(scale2 / 10) * 10 + 10
        End If
        sc = scale2 / 10
        ' The snapped ratio maps to an index into m_ratearr as sc/0.5 − 2. For example, 2.5 gives
        ' 3 and 4.0 gives 6. The index is capped at MAXZOOM.
        m_rate = CInt(sc / 0.5 - 2)
        If m_rate > MAXZOOM Then
            m_rate = MAXZOOM
        End If
        tmpzone = g_CurZone
        BGPic.Width = tmpzone.Width * m_ratearr(m_rate)
        BGPic.Height = tmpzone.Height * m_ratearr(m_rate)
        ' From here on, errors are ignored, so a missing background image or a failed stretch
        ' still lets the icons, status bar and scroll position update.
        On Error Resume Next
        ' Backslashes in the stored picture path are converted to the platform separator before
        ' loading.
        Imagepic.Image = Image.FromFile(tmpzone.picpath.Replace("\", IO.Path.DirectorySeparatorChar))
        PicBack.BackColor = ColorTranslator.FromOle(tmpzone.BackColor)
        SetBackFrame()
        PicBack.Refresh()
        StretchBmp(CType(Imagepic.Image, Bitmap).GetHbitmap().ToInt32(), PicBack, m_ratearr(m_rate))
        DrawDevice()
        ' The status bar shows the current factor as a percentage, and the scroll values are set
        ' last, after BGPic has its new size.
        StatusBar.Items(1).Text = "Rate:" & CStr(m_ratearr(m_rate) * 100 & "%")
        StatusBar.Items(2).Text = "Cur Zone: " & g_CurZone.name & "  "
        VScroll_Renamed.Value = CInt(top / m_ratearr(CInt(tmp)) * m_ratearr(m_rate))
        HScroll_Renamed.Value = CInt(left / m_ratearr(CInt(tmp)) * m_ratearr(m_rate))
    End Sub

    Private Sub BGPic_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles BGPic.MouseUp
        Dim iButtons As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = CInt(Control.ModifierKeys \ &H10000)
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        ' The press state and cursor are always reset. In zoom mode the rubber band is hidden
        ' whether or not a zoom happened.
        m_bMousedown = False

        Me.Cursor = System.Windows.Forms.Cursors.Default
        If m_bTuoDong = True Then
            ' Rectangles 64 pixels wide or narrower, or with no height, do not zoom and are only
            ' hidden.
            If ShapeScale.Visible And ShapeScale.Width > 64 And ShapeScale.Height > 0 Then
                ZoomZone()
            End If
            ShapeScale.Visible = False
        End If

    End Sub

    Private Sub DrawYichangDev(ByRef m_tempDev As ClsDevice, ByRef im As PictureBox, ByRef bShow As Boolean)

    End Sub

    ''' <summary>
    ''' Draws every device of the current zone onto m_bmpbk at the current zoom factor and assigns
    ''' the bitmap to BGPic. Nothing is drawn without a current zone and a background bitmap.
    ''' </summary>
    Private Sub DrawDevice(Optional ByRef bShow As Boolean = True)
        'Draw Dev shape on background picture
        Dim gra As Graphics
        Dim tmpdev As ClsDevice
        Dim idx As Integer
        Dim imgtmp As Bitmap
        Dim imgtmp1 As Bitmap
        Dim ia As Imaging.ImageAttributes
        Dim tmpimg As Image
        Dim tmprectsource As System.Drawing.Rectangle
        Dim mydev As ClsDevice
        Try
            If g_CurZone Is Nothing Then
                Exit Sub
            End If
            If m_bmpbk Is Nothing Then
                Exit Sub
            End If
            gra = Graphics.FromImage(m_bmpbk)
            ia = New Imaging.ImageAttributes
            ' The colour of the background's top-left pixel becomes the transparent key, so icon
            ' pixels of that colour let the plan show through.
            ia.SetColorKey(m_bmpbk.GetPixel(0, 0), m_bmpbk.GetPixel(0, 0))

            For Each mydev In g_CurZone.devices
                ' Positions are always recomputed from the unscaled LeftOld/TopOld, so repeated
                ' redraws at one rate do not compound the scaling.
                mydev.Left_Renamed = mydev.LeftOld * m_ratearr(m_rate)
                mydev.Top = mydev.TopOld * m_ratearr(m_rate)
                If mydev.Width > MAXICOSIZE Then
                    mydev.Width = MAXICOSIZE
                End If
                If mydev.Height > MAXICOSIZE Then
                    mydev.Height = MAXICOSIZE
                End If
                ' A device whose status has the fire bit set is drawn at MAXICOSIZE regardless of
                ' zoom. Other devices are drawn at their unscaled size times the current factor.
                If (mydev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) = ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE Then
                    mydev.Width = MAXICOSIZE
                    mydev.Height = MAXICOSIZE
                Else
                    mydev.Width = mydev.WidthOld * m_ratearr(m_rate)
                    mydev.Height = mydev.HeightOld * m_ratearr(m_rate)
                End If

                With mydev
                    ' With bShow, the icon comes from FindDevPicIndex and is skipped when that
                    ' returns a negative index. Otherwise the index is (ImageID − 1) × 4; for
                    ' example, ImageID 3 uses image 8.
                    If bShow = True Then
                        idx = FindDevPicIndex(mydev)
                        If idx >= 0 Then
                            imgtmp = New Bitmap(ImgList.Images(idx))
                            gra.DrawImage(imgtmp, New Rectangle(.Left_Renamed, .Top, .Width, .Height), 0, 0, imgtmp.Width, imgtmp.Height, GraphicsUnit.Pixel, ia)
                            imgtmp.Dispose()
                            If mydev.Selected = True Then
                                ShowBorder(mydev, True)
                            End If
                        End If
                    Else
                        imgtmp = New Bitmap(ImgList.Images((.ImageID - 1) * 4))
                        gra.DrawImage(imgtmp, New Rectangle(.Left_Renamed, .Top, .Width, .Height), 0, 0, imgtmp.Width, imgtmp.Height, GraphicsUnit.Pixel, ia)
                        imgtmp.Dispose()
                        If mydev.Selected = True Then
                            ShowBorder(mydev, True)
                        End If
                    End If
                End With
            Next
            BGPic.Image = m_bmpbk
            gra.Dispose()
        Catch ex As Exception
            If gra IsNot Nothing Then gra.Dispose()
            If imgtmp IsNot Nothing Then imgtmp.Dispose()
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ComCnt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComCnt.SelectedIndexChanged
        Dim myCnt As ClsCntInfo
        Dim cnttype As enmZonetype
        If g_ControllerList.Count > 0 Then
            ' Controllers are looked up by the key "key" followed by the combo box text, and the
            ' fault labels are reset only when the controller list is non-empty.
            myCnt = g_ControllerList.Item("key" & ComCnt.Text)
            cnttype = myCnt.mcnttype
            LabelInfo.Item(0).Text = "AC FAULT:"
            LabelInfo.Item(1).Text = "BA FAULT:"
            LabelInfo.Item(2).Text = "Charge Fault:"
            LabelInfo.Item(3).Text = "Ground Fault:"
            LabelInfo.Item(4).Text = "Line Fault:"
            _LabelInfo_5.Text = "NAC1 Fault:"
            _LabelInfo_6.Text = "NAC2 Fault:"
        End If
    End Sub

    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Each activation clears the exit flag and status item 4, hides option-menu item 7,
            ' and restores a minimized or maximized window; errors are ignored.
            m_bExit = False
            StatusBar.Items(4).Text = ""
            conmenuOpt.MenuItems(7).Visible = False
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The remote timer and client are stopped before the server connection is closed. If
            ' still connected after the first disconnect, a second one is made, and then the API
            ' object is released.
            TimerRemote.Enabled = False
            StopClient()
            PlaySound(CStr(0), 0, SND_SYNC)
            g_FireApi.DisConnectToServer()
            If g_FireApi.IsConnected() Then
                g_FireApi.DisConnectToServer()
            End If
            g_FireApi = Nothing
            ' The secondary forms are closed in order. An exception at any step shows a message
            ' and skips every later step.
            FrmLogin.Close()
            FrmSysMsg.Close()
            FrmSysMsgLogin.Close()
            frmFind.Close()
            FrmDevice.Close()
            FrmConfirm.Close()
            FrmProperty.Close()
            FrmHistory.Close()
            FrmMsgBox.Close()
            FrmCntOpt.Close()
            FrmCntStatus.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
