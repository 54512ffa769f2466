' Lets an operator send commands to one fire controller picked from a combo box, and opens related
' forms. On load the combo box is filled with controller IDs from g_ControllerList. Most command
' handlers follow the same order: show FrmConfirm modally when FrmMain.m_bConfirm is set, then act
' only if FrmMain.m_bconfirmok is True afterwards, converting the selected ID with CByte before
' calling g_FireApi. State is shared through FrmMain fields and global variables. Other handlers
' switch the logged-in user, copy the database file to a chosen path and set the system time.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class FrmCntOpt
	Inherits System.Windows.Forms.Form
	
	' clear controlller
	Private Sub CmdClear_Click()
		
		' Empty text means no controller is selected, so the user is prompted to pick one and
		' nothing is confirmed or sent.
		If CmbControllerID.Text = "" Then
			MsgBox("请选择一个控制器")
			Exit Sub
		End If
		
		' The dialog is modal, so m_bconfirmok is read only after it closes; with confirmation
		' off, its current value decides alone.
		If FrmMain.m_bConfirm = True Then
			VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
		End If
		
		If FrmMain.m_bconfirmok = True Then
			' With Resume Next, an ID CByte cannot convert, such as "300" or "abc", skips the call
			' without any message, and the call's result is not checked.
			On Error Resume Next ' call clear controller
			g_FireApi.ClearController(CByte(CmbControllerID.Text))
		End If
		
	End Sub
	
	Private Sub CmdExit_Click()
		
		Me.Close()
		
	End Sub
	
	' get the cotroller status
	Private Sub CmdCntStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCntStat.Click
		If FrmMain.m_bConfirm = True Then
			VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
		End If
		
		If FrmMain.m_bconfirmok = True Then
			On Error Resume Next ' call controller status
			FrmCntStatus.Show()
		End If
	End Sub
	' mute the controller's sound(alarm)
	Private Sub CmdMute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdMute.Click
		' The alarm state is cleared and playing sound is stopped before the ID check, so the
		' local alarm goes quiet even if no controller is chosen or confirmation is refused.
		FrmMain.m_bmute = True
		Call PlaySound(0, 0, SND_ASYNC)
		FrmMain.m_soundfile = ""
		FrmMain.m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
		
		If CmbControllerID.Text = "" Then
			MsgBox("请选择一个控制器")
			Exit Sub
		End If
		
		If FrmMain.m_bConfirm = True Then
			VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
		End If
		
		If FrmMain.m_bconfirmok = True Then
			On Error Resume Next ' call mute controller
			g_FireApi.MuteController(CByte(CmbControllerID.Text))
		End If
		' The form closes whether or not the mute command was confirmed or sent.
		Me.Close()
	End Sub

	Private Sub CmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReset.Click
		
		If CmbControllerID.Text = "" Then
			MsgBox("请选择一个控制器")
			Exit Sub
		End If
		
		If FrmMain.m_bConfirm = True Then
			VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
		End If
		
		If FrmMain.m_bconfirmok = True Then
			On Error Resume Next ' call reset controller
			' A failed call, or a panel id that is no byte, leaves sent False and is told.
			Dim sent As Boolean = g_FireApi.ResetController(CByte(CmbControllerID.Text))
			If Not sent Then MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
		End If
		
		Me.Close()
	End Sub
	
	Private Sub CmdSysLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSysLog.Click
		
		' FrmHistory opens modeless with FrmMain as owner; any error while showing it is ignored.
		On Error Resume Next
		VB6.ShowForm(FrmHistory, VB6.FormShowConstants.Modeless, FrmMain)
		Exit Sub
	End Sub
	

	Private Sub CmdSysTime_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSysTime.Click
		If CmbControllerID.Text = "" Then
			MsgBox("请选择一个控制器")
			Exit Sub
		End If
		
		If FrmMain.m_bConfirm = True Then
			VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
		End If
		
		If FrmMain.m_bconfirmok = True Then
			On Error Resume Next ' call setfiresystime()
			Dim sent As Boolean = g_FireApi.SetFireSystemTime(CByte(CmbControllerID.Text))
			
			' Restarts the main form's time counter after the clock is set; a failure is told.
			If sent Then FrmMain.timecount = 0 Else MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
		End If
		' Closes after any outcome, including a refused confirmation.
		Me.Close()
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Me.Close()
	End Sub
	
	Private Sub FrmCntOpt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim clscnt As ClsCntInfo
		Dim i As Integer
		' Clearing first keeps a repeated load from listing each ID twice.
		Me.CmbControllerID.Items.Clear()
		' The list is read from index 1 to Count, and each ID is stored as text; CByte later
		' parses it back, so mcntid 3 becomes "3" and then byte 3.
		For i = 1 To g_ControllerList.Count
			clscnt = CType(g_ControllerList.Item(i), ClsCntInfo)
			Me.CmbControllerID.Items.Add(CStr(clscnt.mcntid))
		Next i
	End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Try
            If FrmMain.m_bConfirm = True Then
                FrmConfirm.ShowDialog()
            End If

            If FrmMain.m_bconfirmok = True Then
                ' Any exception here ends the handler without a message.
                g_FireApi.ClientOperation("UserControl", 1, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnChangeUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeUser.Click
        Try
            If FrmMain.m_bConfirm = True Then
                FrmConfirm.ShowDialog()
            End If

            If FrmMain.m_bconfirmok = True Then
                ' Reuses the login form with a "change current user" caption.
                FrmLogin.Text = "更改当前用户"
                FrmLogin.ShowDialog()

                ' When m_bCancle is set after the login dialog, the current session is left
                ' untouched.
                If FrmMain.m_bCancle = True Then
                    Exit Sub
                End If
                ' The old session is closed and the login flags are cleared before reconnecting.
                ' If ConnectToServer returns False, the client stays disconnected and says so.
                g_FireApi.DisConnectToServer()
                g_login = False
                g_Download = False
                ' The globals are read at this point, so the reconnect uses their values as they
                ' stand once the login dialog has closed.
                If g_FireApi.ConnectToServer(g_server, g_username, g_passwd) Then
                    MsgBox("更改当前用户成功", MsgBoxStyle.OkOnly, "提示")
                    ' The log entry names g_lastname as the user leaving, so it must run before
                    ' the next line overwrites it with the new user.
                    g_FireApi.AddSystemlog(g_username, "更改用户", "用户" + g_lastname + "退出系统，用户" + g_username + "登录系统", "1")
                    g_lastname = g_username
                Else
                    MsgBox("更改当前用户失败", MsgBoxStyle.OkOnly, "提示")
                End If
            End If

        Catch ex As Exception
            ' Any exception, including one after the disconnect, shows the same failure message as
            ' a refused connection.
            MsgBox("更改当前用户失败", MsgBoxStyle.OkOnly, "提示")
        End Try
    End Sub

    Private Sub btExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExit.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDevInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevInfo.Click
        Try
            If FrmMain.m_bConfirm = True Then
                FrmConfirm.ShowDialog()
            End If

            If FrmMain.m_bconfirmok = True Then

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If FrmMain.m_bConfirm = True Then
                FrmConfirm.ShowDialog()
            End If

            If FrmMain.m_bconfirmok = True Then

                FrmHistory.ShowDialog()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnBkDb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBkDb.Click
        Try
            ' This gate ignores m_bConfirm and always asks for confirmation, unless FrmConfirm is
            ' already visible.
            If FrmConfirm.Visible = False Then
                FrmConfirm.ShowDialog()

                If FrmMain.m_bconfirmok = True Then

                    With SaveFileDialog1

                        .Filter = "mdb (*.mdb)|*.mdb"

                        .FileName = "LanrorexFireSystem.mdb"

                        If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                            Exit Sub
                        End If
                    End With

                    Dim dbName As String
                    dbName = SaveFileDialog1.FileName

                    ' A name without the extension gets one: "backup" becomes "backup.mdb". The
                    ' check is case-sensitive, so "X.MDB" becomes "X.MDB.mdb", and a name of
                    ' exactly ".mdb" (length 4) takes the Else branch and becomes ".mdb.mdb".
                    If dbName = "" Then
                        MsgBox("请选择要备份的数据库名称", , "提示")
                        Exit Sub
                    ElseIf dbName.Length > 4 Then
                        If dbName.Substring(dbName.Length - 4, 4) <> ".mdb" Then
                            dbName = dbName + ".mdb"
                        End If
                    Else
                        dbName = dbName + ".mdb"
                    End If

                    ' The existing file is overwritten; the log entry and success message follow
                    ' only if the copy succeeds, otherwise the Catch reports failure.
                    IO.File.Copy(My.Application.Info.DirectoryPath + "\Project\LanrorexFireSystem.mdb", dbName, True)
                    g_FireApi.AddSystemlog(g_username, "备份数据库", "备份系统数据库", "1")
                    MsgBox("备份数据库成功！", , "提示")
                End If
            End If

        Catch ex As Exception
            MsgBox("备份数据库失败！", , "提示")
        End Try
    End Sub

    Private Sub btnTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTime.Click
        Try
            If FrmMain.m_bConfirm = True Then
                VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            End If

            If FrmMain.m_bconfirmok = True Then

                ' Reads the controller ID from FrmMain.ComCnt, not from this form's combo box; a
                ' conversion failure lands in the Catch and shows the same message.
                If g_FireApi.SetFireSystemTime(CByte(FrmMain.ComCnt.Text)) Then
                    FrmMain.timecount = 0
                Else
                    MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            End If
        Catch ex As Exception
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub
End Class
