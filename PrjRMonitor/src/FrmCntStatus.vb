' Shows each controller in g_ControllerList as a row whose yes/no columns come from bits &H80,
' &H40 and &H20 of its status value, and sends state and delay commands for the chosen row through
' g_FireApi. Load builds the rows. Clicking a row copies its columns into the three check boxes
' and shows or hides controls by controller type. The two set buttons read the inputs and call the
' API, optionally after the modal FrmConfirm, and reset FrmMain.timecount when the call succeeds.
' The public ShowStatus and SetStatus refresh one row, found by its key "key" plus the controller
' id.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class FrmCntStatus
	Inherits System.Windows.Forms.Form
	
	
	'---显示控制器状态
	Public Sub ShowStatus(ByRef cntid As Integer)
        ' Looks up the controller whose id matches, then rewrites its row from the stored status
        ' bits. Column 1 always reflects &H80; columns 2 and 3 (&H40, &H20) are touched only when
        ' the zone type is neither 2 nor 4. For example, mcntstat = &HA0 gives 是, 否, 是.
        Dim item As ClsCntInfo
        For Each item In g_ControllerList
            If item.mcntid = cntid Then
                ' Rows are keyed "key" plus the id, the same key Load gives them, so the row for
                ' controller 5 is "key5".
                Dim lvitem As ListViewItem = ListView1.Items(("key" & item.mcntid))
                ' Rows made for type-200 controllers in Load have only columns 0 and 1, so each
                ' column is inserted when missing and overwritten when present.
                If lvitem.SubItems.Count > 1 Then
                    lvitem.SubItems.Item(1).Text = IIf(item.mcntstat And &H80, "是", "否")
                Else
                    lvitem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H80, "是", "否")))
                End If
                If (FrmMain.m_nZoneType <> 2 And FrmMain.m_nZoneType <> 4) Then
                    If lvitem.SubItems.Count > 2 Then
                        lvitem.SubItems.Item(2).Text = IIf(item.mcntstat And &H40, "是", "否")
                    Else
                        lvitem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H40, "是", "否")))
                    End If
                    If lvitem.SubItems.Count > 3 Then
                        lvitem.SubItems.Item(3).Text = IIf(item.mcntstat And &H20, "是", "否")
                    Else
                        lvitem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H20, "是", "否")))
                    End If
                End If

                ' Only the first controller with this id is handled.
                Exit For
            End If
        Next

    End Sub

    '设置控制器状态
    Public Sub SetStatus(ByRef cntid As Integer)
        ' Rebuilds the controller's status from the three check boxes and then shows the boxes in
        ' its row, rather than the stored bits.
        Dim item As ClsCntInfo
        For Each item In g_ControllerList
            If item.mcntid = cntid Then
                ' Starting from zero drops every bit the boxes do not cover. Boxes 0 and 2 checked
                ' give &H80 + &H20 = &HA0, or 160.
                item.mcntstat = 0
                If Me._Check1_0.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
                    item.mcntstat = item.mcntstat + &H80
                End If
                If Me._Check1_1.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
                    item.mcntstat = item.mcntstat + &H40
                End If
                If Me._Check1_2.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
                    item.mcntstat = item.mcntstat + &H20
                End If
                ' The row's columns follow the same layout as in ShowStatus, including the
                ' zone-type gate on columns 2 and 3.
                Dim lvitem As ListViewItem = ListView1.Items(("key" & item.mcntid))
                If lvitem.SubItems.Count > 1 Then
                    lvitem.SubItems.Item(1).Text = IIf(Me._Check1_0.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")
                Else
                    lvitem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(Me._Check1_0.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")))
                End If
                If (FrmMain.m_nZoneType <> 2 And FrmMain.m_nZoneType <> 4) Then
                    If lvitem.SubItems.Count > 2 Then
                        lvitem.SubItems.Item(2).Text = IIf(Me._Check1_1.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")
                    Else
                        lvitem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, IIf(Me._Check1_1.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")))
                    End If
                    If lvitem.SubItems.Count > 3 Then
                        lvitem.SubItems.Item(3).Text = IIf(Me._Check1_2.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")
                    Else
                        lvitem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, IIf(Me._Check1_2.CheckState <> System.Windows.Forms.CheckState.Unchecked, "是", "否")))
                    End If
                End If

                Exit For
            End If
        Next

    End Sub
	Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    '设置延时
    Private Sub CmdSetTimedelay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSetTimedelay.Click
        ' The cap in txtDelay_TextChanged keeps a numeric entry at 99 or less; other text is
        ' refused here.
        If Not IsNumeric(Me.txtDelay.Text) Then
            ' Text that is not a number, including an empty box, stops here before CInt can raise.
            MsgBox("请输入延时", MsgBoxStyle.OkOnly, "提示")
            Exit Sub
        End If
        Dim delay As Integer = CInt(Me.txtDelay.Text)
        Dim ItmX As ListViewItem
        Dim sent As Boolean

        ' The command targets the focused row. The row text is the controller id, as written by
        ' Load.
        ItmX = ListView1.FocusedItem
        ' With no focused row the first row is used, as the status handler does.
        If ItmX Is Nothing Then
            ItmX = ListView1.Items(0)
        End If

        ' With confirmation on, the flag is set True before FrmConfirm opens modally, and the
        ' command is sent only if the flag is still True once the dialog closes.
        If FrmMain.m_bConfirm = True Then
            FrmMain.m_bconfirmok = True
            ' Any error from here to On Error GoTo 0 is skipped and execution goes on with the
            ' next statement.
            On Error Resume Next
            ' The note frame is hidden before the dialog. First the right container takes the
            ' client height minus the logo, status bar and info-picture heights, worked in twips
            ' and turned back to pixels, and then the notes are resized.
            If FrmMain.FrameNote.Visible = True Then
                'UPGRADE_WARNING: 无法解析 PicContainerRight.Height 的默认属性的值。 单击"帮助"以获得更多信息。
                'UPGRADE_WARNING: 无法解析 ClientRectangle.Height 的默认属性的值。 单击"帮助"以获得更多信息。
                FrmMain.PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrmMain.ClientRectangle.Height) - VB6.PixelsToTwipsY(FrmMain.PicLogo.Height) - VB6.PixelsToTwipsY(FrmMain.StatusBar.Height) - VB6.PixelsToTwipsY(FrmMain.PicCntInfor.Height))
                FrmMain.ResizeNote()
                FrmMain.FrameNote.Visible = False
            End If
            VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            If FrmMain.m_bconfirmok = True Then
                ' The address from the row text must fit in a byte, 0 to 255; otherwise sent stays
                ' False and the failure is told.
                sent = g_FireApi.SetControllerDelay(CByte(ItmX.Text), delay)
                ' A zero timecount after a successful command is the only effect this form has on
                ' FrmMain's counter.
                If sent Then FrmMain.timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
            End If
            On Error GoTo 0
        Else
            ' Without confirmation there is no error trap in this branch, so a row text that is
            ' not a byte raises out of the handler.
            If g_FireApi.SetControllerDelay(CByte(ItmX.Text), delay) Then
                FrmMain.timecount = 0
            Else
                MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
            End If
        End If
    End Sub

    '设置状态
    Private Sub CmdSetStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSetStat.Click
        Dim ItmX As ListViewItem
        Dim sent As Boolean


        ' The outer Try catches anything the inner ones do not, such as Items(0) on an empty list
        ' or a row text CInt cannot convert, and reports the failure.
        Try
            ItmX = ListView1.FocusedItem
            If ItmX Is Nothing Then
                ItmX = ListView1.Items(0)
            End If


            If FrmMain.m_bConfirm = True Then
                FrmMain.m_bconfirmok = True
                If FrmMain.FrameNote.Visible = True Then
                    'UPGRADE_WARNING: 无法解析 PicContainerRight.Height 的默认属性的值。 单击"帮助"以获得更多信息。
                    'UPGRADE_WARNING: 无法解析 ClientRectangle.Height 的默认属性的值。 单击"帮助"以获得更多信息。
                    FrmMain.PicContainerRight.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrmMain.ClientRectangle.Height) - VB6.PixelsToTwipsY(FrmMain.PicLogo.Height) - VB6.PixelsToTwipsY(FrmMain.StatusBar.Height) - VB6.PixelsToTwipsY(FrmMain.PicCntInfor.Height))
                    FrmMain.ResizeNote()
                    FrmMain.FrameNote.Visible = False
                End If
                VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
                If FrmMain.m_bconfirmok = True Then
                    ' Zone types 1 and 3 pass the three boxes in order.
                    If FrmMain.m_nZoneType = 1 Or FrmMain.m_nZoneType = 3 Then
                        sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_0.CheckState, Me._Check1_1.CheckState, Me._Check1_2.CheckState)
                    Else
                        If Me._Check1_0.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
                            sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_0.CheckState, Me._Check1_1.CheckState, Me._Check1_2.CheckState)
                        Else
                            ' In other zone types, when box 0 is clear, box 1 moves to the first
                            ' argument and the second becomes Not of box 0. Box 0 is Unchecked (0)
                            ' here, so the second argument is -1.
                            sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_1.CheckState, Not Me._Check1_0.CheckState, Me._Check1_2.CheckState)
                        End If
                    End If
                    ' Success resets FrmMain.timecount, just as the delay command does.
                    If sent Then FrmMain.timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            Else
                ' Without confirmation each call has its own Catch, so a call that raises leaves
                ' sent False, and the failure is told.
                If FrmMain.m_nZoneType = 1 Or FrmMain.m_nZoneType = 3 Then
                    Try
                        sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_0.CheckState, Me._Check1_1.CheckState, Me._Check1_2.CheckState)
                    Catch
                    End Try
                Else
                    Try
                        If Me._Check1_0.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
                            sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_0.CheckState, Me._Check1_1.CheckState, Me._Check1_2.CheckState)
                        Else
                            sent = g_FireApi.SetControllerState(CInt(ItmX.Text), Me._Check1_1.CheckState, Not Me._Check1_0.CheckState, Me._Check1_2.CheckState)
                        End If
                    Catch
                    End Try
                End If
                If sent Then FrmMain.timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
            End If


        Catch
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub

    '选择
    Private Sub ListView1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.Click
        Dim cnt As ClsCntInfo

        Try

            ' The focused row gives both the lookup key and the column texts.
            Dim ItmX As ListViewItem = Me.ListView1.FocusedItem

            If g_ControllerList.Count > 0 Then
                ' The controller is found by the same "key" plus id string used for the row keys.
                cnt = g_ControllerList("key" & ItmX.Text)
                ' Type 200 shows the frame and hides boxes 1 and 2. Any other type does the
                ' reverse, matching the visibility set in Load.
                If cnt.mcnttype <> 200 Then
                    Me.frame.Visible = False
                    Me._Check1_2.Visible = True
                    Me._Check1_1.Visible = True
                Else
                    Me.frame.Visible = True
                    Me._Check1_2.Visible = False
                    Me._Check1_1.Visible = False
                End If
            End If

            ' Both branches copy columns 1 to 3 into boxes 0 to 2, so a box is checked only when
            ' its column reads 是.
            If FrmMain.m_nZoneType <> 2 And FrmMain.m_nZoneType <> 4 Then
                If ItmX.SubItems(1).Text = "是" Then
                    Me._Check1_0.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_0.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                ' A row with no column 2 raises here, and the empty Catch below swallows it. Box 0
                ' has already been set, but boxes 1 and 2 keep their earlier states.
                If ItmX.SubItems(2).Text = "是" Then
                    Me._Check1_1.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_1.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                If ItmX.SubItems(3).Text = "是" Then
                    Me._Check1_2.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_2.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Else
                If ItmX.SubItems(1).Text = "是" Then
                    Me._Check1_0.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_0.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                If ItmX.SubItems(2).Text = "是" Then
                    Me._Check1_1.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_1.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                If ItmX.SubItems(3).Text = "是" Then
                    Me._Check1_2.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    Me._Check1_2.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

        Catch
        End Try
    End Sub

    '时间输入限制
    Private Sub txtDelay_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDelay.TextChanged
        ' A number above 99 is replaced by "99". That raises TextChanged again, and the second
        ' pass sees 99 and stops, so typing 150 leaves 99. Text that is not a number is left for
        ' the delay button to refuse.
        If IsNumeric(Me.txtDelay.Text) AndAlso CInt(Me.txtDelay.Text) > 99 Then Me.txtDelay.Text = "99"
    End Sub

    Private Sub FrmCntStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing first means each load rebuilds every row from g_ControllerList.
        ListView1.Items.Clear()
        Dim item As ClsCntInfo
        If g_ControllerList.Count > 0 Then
            ' The controller chosen in FrmMain.ComCnt sets the starting visibility of the frame
            ' and boxes 1 and 2.
            item = g_ControllerList("key" & FrmMain.ComCnt.Text)

            If item.mcnttype <> 200 Then
                Me.frame.Visible = False
                Me._Check1_2.Visible = True
                Me._Check1_1.Visible = True
            Else
                Me.frame.Visible = True
                Me._Check1_2.Visible = False
                Me._Check1_1.Visible = False
            End If
        End If
        For Each item In g_ControllerList
            ' Each row gets the key "key" plus the id and shows the id as its text. ShowStatus,
            ' SetStatus and both set buttons rely on that key and that text.
            Dim lvitem As ListViewItem = ListView1.Items.Add("key" & item.mcntid, CStr(item.mcntid), "")
            If lvitem.SubItems.Count > 1 Then
                lvitem.SubItems.Item(1).Text = IIf(item.mcntstat And &H80, "是", "否")
            Else
                lvitem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H80, "是", "否")))
            End If
            ' Columns 2 and 3 are filled only for controllers whose type is not 200, so type-200
            ' rows end with column 1.
            If item.mcnttype <> 200 Then
                If lvitem.SubItems.Count > 2 Then
                    lvitem.SubItems.Item(2).Text = IIf(item.mcntstat And &H40, "是", "否")
                Else
                    lvitem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H40, "是", "否")))
                End If
                If lvitem.SubItems.Count > 3 Then
                    lvitem.SubItems.Item(3).Text = IIf(item.mcntstat And &H20, "是", "否")
                Else
                    lvitem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, IIf(item.mcntstat And &H20, "是", "否")))
                End If
            End If
        Next
        ' The rows are re-ordered after all are added, and the first row after sorting is the one
        ' selected.
        ListView1.Sort()
        If ListView1.Items.Count > 0 Then
            ListView1.Items(0).Selected = True
        End If

    End Sub
End Class
