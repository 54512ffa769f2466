' Handles the device tree's context menu commands, two mouse-dragged splitters in the main form,
' and a periodic connection check. A menu command may first show the modal FrmConfirm, then sends
' a state change or value read for g_SelDev through g_FireApi and resets timecount.
' TimerConnect_Tick counts ticks while m_bConfirm is off and turns it back on after more than 15,
' so the menu handlers and the timer share timecount and m_bConfirm. Each splitter works in three
' steps: MouseDown sets its down flag and stores the press position, MouseMove applies the drag
' while that flag is set, and MouseUp clears the flag and clamps the layout.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmMain
    Inherits System.Windows.Forms.Form

    ' 设备展开或折叠属性值

    ' 树形菜单右键属性事件
    Public Sub menuOperation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Index is the clicked item's position in conmenuOpt. Only 1, 3, 4, 5, 6 and 8 have cases,
        ' so any other index does nothing.
        Dim Index As Integer = conmenuOpt.MenuItems.IndexOf(CType(eventSender, System.Windows.Forms.MenuItem))
        Dim lngStatus As Integer
        ' Every command acts on g_SelDev, so this guard runs before any case is chosen.
        If g_SelDev Is Nothing Then
            MsgBox("Please choose one device.")
            Exit Sub
        End If
        Select Case Index
            Case 1 ' 属性
                ' Errors while loading or showing the property form are ignored, and the menu
                ' returns normally.
                On Error Resume Next
                FrmProperty.SetDevice(g_SelDev)
                VB6.ShowForm(FrmProperty, VB6.FormShowConstants.Modeless, Me)
                On Error GoTo 0
            Case 3 ' Reset设备
                On Error Resume Next
                If m_bConfirm Then
                    ' The form is shown modally, so m_bconfirmok is read only after
                    ' FrmConfirm has closed.
                    VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, Me)
                End If
                If m_bconfirmok Or m_bConfirm = False Then
                    ' The address string is the device number followed by the type ID padded to
                    ' two digits, so device number 105 with type 3 gives "10503". CByte fails
                    ' above 255, and Resume Next then skips the call, so sent stays False.
                    Dim sent As Boolean = g_FireApi.SetDeviceState(CByte(g_SelDev.controllerid), g_SelDev.DeviceNumber & VB6.Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_START)
                    ' Restarting the count keeps confirmation off for another 15 timer ticks, if
                    ' it is currently off; a command not sent is told instead.
                    If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
                On Error GoTo 0
            ' Cases 4 to 6 follow the Reset pattern and differ only in the DEVOPT value sent:
            ' stop, isolation and release of isolation.
            Case 4 ' Disable设备
                On Error Resume Next
                If m_bConfirm Then
                    VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, Me)
                End If
                ' When confirmation is off, the Or passes at once and m_bconfirmok is not
                ' consulted.
                If m_bconfirmok Or m_bConfirm = False Then
                    Dim sent As Boolean = g_FireApi.SetDeviceState(CByte(g_SelDev.controllerid), g_SelDev.DeviceNumber & VB6.Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_STOP)
                    If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
                On Error GoTo 0
            Case 5
                On Error Resume Next
                If m_bConfirm Then
                    VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, Me)
                End If
                If m_bconfirmok Or m_bConfirm = False Then
                    Dim sent As Boolean = g_FireApi.SetDeviceState(CByte(g_SelDev.controllerid), g_SelDev.DeviceNumber & VB6.Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_ISOLATION)
                    If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
                On Error GoTo 0
            Case 6
                On Error Resume Next
                If m_bConfirm Then
                    VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, Me)
                End If
                If m_bconfirmok Or m_bConfirm = False Then
                    Dim sent As Boolean = g_FireApi.SetDeviceState(CByte(g_SelDev.controllerid), g_SelDev.DeviceNumber & VB6.Format(g_SelDev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_RELEASEISO)
                    If sent Then timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
                On Error GoTo 0

            Case 8
                On Error Resume Next
                If m_bConfirm Then
                    VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, Me)
                End If
                If m_bconfirmok Or m_bConfirm = False Then
                    ' Reads by controller, loop number and OneCode, not by the address string used
                    ' for the state commands.
                    g_FireApi.GetDeviceValue(g_SelDev.controllerid, g_SelDev.LoopNumber, g_SelDev.OneCode, lngStatus)
                    ' Unlike the state commands, the count is reset whether or not the read
                    ' succeeded.
                    timecount = 0
                End If
                On Error GoTo 0
        End Select
    End Sub

    Public Sub menupageopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Starts a drag of the note splitter, the strip above FrameNote that moves the boundary up or
    ''' down.
    ''' </summary>
    Private Sub PicNote_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicNote.MouseDown
        Try
            Dim x As Integer = e.X
            Dim y As Integer = e.Y

            m_bSplitterVDown = True

            ' The press y, relative to PicNote, becomes the reference that MouseMove subtracts to
            ' get the drag distance.
            m_SplitXOldPos = y

            ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Default

            ' Away from the ImgNoteClick area, the pointer shows the north–south resize cursor.
            If x < ImgNoteClick.Left Or x > ImgNoteClick.Right + VB6.PixelsToTwipsX(ImgNoteClick.Width) Then
                PicNote.Cursor = System.Windows.Forms.Cursors.SizeNS
            End If
        Catch excep As System.Exception

        End Try


    End Sub

    Private Sub PicNote_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicNote.MouseMove
        Try
            Dim Button As Integer = e.Button \ &H100000
            Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim x As Integer = e.X
            Dim y As Integer = e.Y

            ' No drag is applied once PicNote has come within 10 pixels above PicCntInfor's top,
            ' or lies below it.
            If PicNote.Top > PicCntInfor.Top - 10 Then
                Exit Sub
            End If

            ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Default

            If x < ImgNoteClick.Left Or x > ImgNoteClick.Left + ImgNoteClick.Width Then
                PicNote.Cursor = System.Windows.Forms.Cursors.SizeNS
            End If



            ' A pointer more than 200 pixels from the press point is ignored, which drops stray
            ' jumps.
            If Math.Abs(y - m_SplitXOldPos) > 200 Then
                Exit Sub
            End If

            If m_bSplitterVDown Then
                ' Moves FrameNote down by the drag distance. Pressing at y = 5 and moving to y =
                ' 25 gives a distance of 20, so the frame moves 20 pixels down.
                FrameNote.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Top) + VB6.PixelsToTwipsY(y - m_SplitXOldPos))

                ' If the new top would rise above Image2's bottom, measured on the scale of 6825
                ' units over 457 pixels, the move is reversed and nothing else is resized.
                If VB6.PixelsToTwipsY(FrameNote.Top) < VB6.FromPixelsUserY(Image2.Top, 0, 6825, 457) + VB6.FromPixelsUserHeight(Image2.Height, 6825, 457) Then
                    FrameNote.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Top) - VB6.PixelsToTwipsY(y - m_SplitXOldPos))
                    Exit Sub
                End If

                ' Keeps the splitter strip directly above the frame.
                PicNote.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Top) - VB6.PixelsToTwipsY(PicNote.Height))

                ' Shrinking the frame by the same distance keeps its bottom edge fixed.
                FrameNote.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Height) - VB6.PixelsToTwipsY(y - m_SplitXOldPos))

                PicNote.Height = PicNote.Height
                ' FrameNote.Height already holds the drag, so the list only keeps its margin.
                ListNote.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Height)) - 15
                ' The right container grows by the same distance, so the container and the note
                ' frame share the space between them.
                PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(PicContainerRight.Height) + VB6.PixelsToTwipsY(y - m_SplitXOldPos))

                ' Keeps the ImgNoteClick handle centred across the splitter.
                ImgNoteClick.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(PicNote.Width) - VB6.PixelsToTwipsX(ImgNoteClick.Width)) / 2)

            End If
        Catch excep As System.Exception

        End Try
    End Sub

    Private Sub PicNote_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicNote.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        On Error Resume Next
        ' Clearing the flag ends the drag, so later MouseMove events only update cursors.
        m_bSplitterVDown = False
        ImgNote.Cursor = System.Windows.Forms.Cursors.Default
        PicNote.BackColor = System.Drawing.Color.White

        ' A frame top above one third of the form height is snapped to that third. On a 900-pixel
        ' form, a top at 200 moves to 300.
        If VB6.PixelsToTwipsY(FrameNote.Top) < VB6.PixelsToTwipsY(Me.Height) / 3 Then
            FrameNote.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.Height) / 3)
            PicNote.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrameNote.Top) - VB6.PixelsToTwipsY(PicNote.Height))
            ' The right container then takes whatever client height is left after the logo, status
            ' bar, PicCntInfor, note frame and splitter.
            PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ClientRectangle.Height) - VB6.PixelsToTwipsY(PicLogo.Height) - VB6.PixelsToTwipsY(StatusBar.Height) - VB6.PixelsToTwipsY(PicCntInfor.Height) - VB6.PixelsToTwipsY(FrameNote.Height) - VB6.PixelsToTwipsY(PicNote.Height))
        End If

        PicBack.Refresh()

    End Sub

    ''' <summary>
    ''' Starts a drag of the tree splitter, which moves the boundary between TreeView and
    ''' PicContainerRight sideways. x is on a scale of 112.5 units over 8 pixels, and y is on the
    ''' 6825-over-457 scale.
    ''' </summary>
    Private Sub PicTree_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicTree.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.FromPixelsUserX(eventArgs.X, 0, 112.5, 8)
        Dim y As Single = VB6.FromPixelsUserY(eventArgs.Y, 0, 6825, 457)

        On Error Resume Next
        ' A folded tree cannot be resized.
        If m_bIsFold Then Exit Sub
        m_bSplitterHDown = True
        ' The press x, on the 112.5-over-8 scale, is the reference for drag distances in
        ' MouseMove.
        m_SplitYOldPos = x
        PicTree.BackColor = System.Drawing.SystemColors.Desktop

        ' Bringing the splitter to the front keeps it visible above neighbouring controls during
        ' the drag.
        PicTree.BringToFront()
        Image2.Cursor = System.Windows.Forms.Cursors.Default

        ' Outside Image2's vertical span, the pointer shows the west–east resize cursor.
        If y < VB6.FromPixelsUserY(Image2.Top, 0, 6825, 457) Or y > VB6.FromPixelsUserY(Image2.Top, 0, 6825, 457) + VB6.FromPixelsUserHeight(Image2.Height, 6825, 457) Then
            PicTree.Cursor = System.Windows.Forms.Cursors.SizeWE

        End If

    End Sub

    Private Sub PicTree_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicTree.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.FromPixelsUserX(eventArgs.X, 0, 112.5, 8)
        Dim y As Single = VB6.FromPixelsUserY(eventArgs.Y, 0, 6825, 457)
        Dim tmpX As Single

        On Error Resume Next
        If m_bIsFold Then Exit Sub
        Image2.Cursor = System.Windows.Forms.Cursors.Default
        If y < VB6.FromPixelsUserY(Image2.Top, 0, 6825, 457) Or y > VB6.FromPixelsUserY(Image2.Top, 0, 6825, 457) + VB6.FromPixelsUserHeight(Image2.Height, 6825, 457) Then
            PicTree.Cursor = System.Windows.Forms.Cursors.SizeWE

        End If

        ' 处理分割

        If m_bSplitterHDown Then
            ' tmpX is the candidate new left edge of ImgTree after the drag.
            tmpX = x + VB6.PixelsToTwipsX(ImgTree.Left) - m_SplitYOldPos
            ' The edge must stay at least m_dlbLimit from both sides of the client area, otherwise
            ' the move is skipped.
            If tmpX < m_dlbLimit Then Exit Sub
            If tmpX > VB6.PixelsToTwipsX(ClientRectangle.Width) - m_dlbLimit Then Exit Sub

            ImgTree.Left = VB6.TwipsToPixelsX(tmpX)
            ImgTree.Left = PicTree.Left

            ' The tree widens by the drag distance and the right container narrows by the same
            ' amount, so their combined width is unchanged.
            TreeView.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(TreeView.Width) + x - m_SplitYOldPos)

            ResizeTree()

            ' The right container starts immediately after ImgTree.
            PicContainerRight.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ImgTree.Left) + VB6.PixelsToTwipsX(ImgTree.Width))
            PicContainerRight.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(PicContainerRight.Width) - x + m_SplitYOldPos)

            ResizeNote()

        End If



    End Sub

    Private Sub PicTree_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicTree.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.FromPixelsUserX(eventArgs.X, 0, 112.5, 8)
        Dim y As Single = VB6.FromPixelsUserY(eventArgs.Y, 0, 6825, 457)

        On Error Resume Next
        m_bSplitterHDown = False
        ImgTree.Cursor = System.Windows.Forms.Cursors.Default
        ' ImgTree's left edge is capped at one third of the form width. On a 1200-pixel form, 500
        ' becomes 400.
        If VB6.PixelsToTwipsX(ImgTree.Left) > VB6.PixelsToTwipsX(Me.Width) / 3 Then
            ImgTree.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.Width) / 3)
        End If
        PicTree.BackColor = System.Drawing.Color.White

        ' The note area is re-laid out for the final splitter position.
        ResizeNote()

    End Sub


    Private Sub TimerConnect_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerConnect.Tick
        ' Nothing is checked or counted until login.
        If g_login Then
            If g_FireApi.IsConnected() = True Then
                ' The "ok" text is written only while errorc is 0. Otherwise the status text
                ' already shown is kept.
                If errorc = 0 Then
                    StatusBar.Items.Item(0).Text = "System:Communication is ok between server and FACP"
                End If
                'here is communication fail
            Else
                StatusBar.Items.Item(0).Text = "System: Client is disconnect to Server."
                On Error Resume Next
                FrmSysMsg.msg.Text = "Client is disconnect to Server"
                ' The message form is shown only if hidden, so it is not reopened on every tick
                ' while disconnected. Modeless, it lets the timer keep running.
                If Not FrmSysMsg.Visible Then
                    VB6.ShowForm(FrmSysMsg, VB6.FormShowConstants.Modeless, Me)
                End If
                On Error GoTo 0
            End If
            ' While confirmation is off, each tick counts up. Starting from 0, ticks 1 to 15 keep
            ' it off and tick 16 turns it back on.
            If Not m_bConfirm Then
                timecount = timecount + 1
                If timecount > 15 Then
                    m_bConfirm = True
                End If
            Else
                ' While confirmation is on, the count is held at 0, so the full 15 ticks apply
                ' again after it is next turned off.
                timecount = 0
            End If
        End If
    End Sub

End Class
