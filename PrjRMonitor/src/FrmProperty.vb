Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class FrmProperty
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Stays Nothing until SetDevice receives a device. All four command buttons read it, and if it
	''' is Nothing, the member access throws and their Catch shows "Command failed!".
	''' </summary>
	Private m_dev As ClsDevice
    ''' <summary>
    ''' Hides the note frame on the main form, asks for confirmation, and sends the isolation
    ''' command only if FrmMain.m_bconfirmok is True after the dialog closes.
    ''' </summary>
    Private Sub CmdIsolation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdIsolation.Click
        Try
            Call mainformchange()
            ' The dialog is modal, so the flag is read only after FrmConfirm has closed.
            VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            If FrmMain.m_bconfirmok Then
                ' State codes sent by the four buttons are 0 Start, 1 Stop, 2 Isolation and 3
                ' Release. The address is DeviceNumber followed by the type ID padded to two
                ' digits, so type 5 gives "05". A controller ID outside 0 to 255 makes CByte
                ' throw, and the Catch then says the command failed and skips ListNoteOut.
                If g_FireApi.SetDeviceState(CByte(m_dev.controllerid), m_dev.DeviceNumber + VB6.Format(m_dev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_ISOLATION) Then
                    ' timecount is reset only when a command was actually sent.
                    FrmMain.timecount = 0
                Else
                    MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            End If
            ' Runs whether the user confirmed or cancelled and whether the command succeeded or
            ' failed. It is skipped only when an exception jumps to the Catch.
            FrmMain.ListNoteOut()
        Catch
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as CmdIsolation_Click, sending DEVOPT_RELEASEISO.
    ''' </summary>
    Private Sub CmdRelease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdRelease.Click
        Try
            Call mainformchange()
            VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            If FrmMain.m_bconfirmok Then
                If g_FireApi.SetDeviceState(CByte(m_dev.controllerid), m_dev.DeviceNumber + VB6.Format(m_dev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_RELEASEISO) Then
                    FrmMain.timecount = 0
                Else
                    MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            End If
            FrmMain.ListNoteOut()
        Catch
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub
	
    ''' <summary>
    ''' Same sequence as CmdIsolation_Click, sending DEVOPT_START.
    ''' </summary>
    Private Sub CmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdStart.Click
        Try
            Call mainformchange()
            VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            If FrmMain.m_bconfirmok Then
                If g_FireApi.SetDeviceState(CByte(m_dev.controllerid), m_dev.DeviceNumber + VB6.Format(m_dev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_START) Then
                    FrmMain.timecount = 0
                Else
                    MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            End If
            FrmMain.ListNoteOut()
        Catch
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub
	
    ''' <summary>
    ''' Same sequence as CmdIsolation_Click, sending DEVOPT_STOP.
    ''' </summary>
    Private Sub CmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdStop.Click
        Try
            Call mainformchange()
            VB6.ShowForm(FrmConfirm, VB6.FormShowConstants.Modal, FrmMain)
            If FrmMain.m_bconfirmok Then
                If g_FireApi.SetDeviceState(CByte(m_dev.controllerid), m_dev.DeviceNumber + VB6.Format(m_dev.DeviceTypeID, "00"), ClsLanrorexFire.DEVOPT.DEVOPT_STOP) Then
                    FrmMain.timecount = 0
                Else
                    MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
                End If
            End If
            FrmMain.ListNoteOut()
        Catch
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub

    ''' <summary>
    ''' If dev is Nothing, the text boxes keep their earlier values.
    ''' </summary>
    Public Sub SetDevice(ByRef dev As ClsDevice)
        ' m_dev is assigned before the Nothing check, so passing Nothing leaves the buttons with
        ' no device even though the text boxes still show the old one.
        m_dev = dev
        If m_dev Is Nothing Then Exit Sub

        With Me
            .TextControllerID.Text = CStr(m_dev.controllerid)
            ' Builds the same address string that the buttons send, so the address shown is the
            ' one the command targets.
            .TextDeviceNumber.Text = m_dev.DeviceNumber + VB6.Format(m_dev.DeviceTypeID, "00")
            .TextDescription.Text = m_dev.Mark
            .TextOneCode.Text = CStr(m_dev.OneCode)
            .TextLoop.Text = CStr(m_dev.LoopNumber)
            .TextZone.Text = CStr(m_dev.ZoneNumber)
            If m_dev.ControllerType = 200 And (m_dev.stat And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Then
            End If
            ' Has no Try. A DeviceTypeID outside 0 to 255 makes CByte throw out of SetDevice after
            ' the other boxes have been filled.
            .TextStatus.Text = GetStatus(m_dev.stat, CByte(m_dev.DeviceTypeID), m_dev.ControllerType)
        End With

    End Sub

    ''' <summary>
    ''' Uses an exact equality test on stat. A status that has the isolation bit together with any
    ''' other bit leaves Start and Stop enabled.
    ''' </summary>
    Private Sub FrmProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Reads g_SelDev, not m_dev. While it is isolated, only Isolation and Release stay usable.
        If g_SelDev.stat = ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION Then
            Me.CmdStart.Enabled = False
            Me.CmdStop.Enabled = False
        Else
            Me.CmdStart.Enabled = True
            Me.CmdStop.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Acts only while the note frame is visible, so repeated clicks do not resize again.
    ''' </summary>
    Private Sub mainformchange()
        If FrmMain.FrameNote.Visible = True Then
            ' Sets the right container to the client height minus the logo, status bar, count
            ' info, note frame and note picture heights. The arithmetic is done in twips and
            ' converted back to pixels. For example, with a client height of 600 and those heights
            ' at 60, 20, 40, 100 and 30 pixels, the result is 350 pixels, apart from rounding.
            FrmMain.PicContainerRight.Height = CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(FrmMain.ClientRectangle.Height) - VB6.PixelsToTwipsY(FrmMain.PicLogo.Height) - VB6.PixelsToTwipsY(FrmMain.StatusBar.Height) - VB6.PixelsToTwipsY(FrmMain.PicCntInfor.Height) - VB6.PixelsToTwipsY(FrmMain.FrameNote.Height) - VB6.PixelsToTwipsY(FrmMain.PicNote.Height)))
            FrmMain.ResizeNote()
            ' Hiding the frame last makes the check on the previous line fail on later calls, so
            ' the resize runs once until something shows the frame again.
            FrmMain.FrameNote.Visible = False
        End If
    End Sub
End Class
