' The Relogin button queues a connect event for controller 1 at the front of g_SystemInfos and
' then closes the form.
Option Strict Off
Option Explicit On
Friend Class FrmSysMsgLogin
	Inherits System.Windows.Forms.Form
    Private Sub CmdRelogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdRelogin.Click
        Dim se As New ClsSysEvent
        With se
            .mConrollerID = 1
            .mEventType = ClsSysEvent.enumEventType.ConnectEvent
            .mValue = 71   '自定义值以作区分
        End With
        ' Adding before index 1 needs at least one existing item, so an empty collection takes a
        ' plain Add instead.
        If g_SystemInfos.Count > 0 Then
            g_SystemInfos.Add(se, , 1)
        Else
            g_SystemInfos.Add(se)
        End If
        Me.Close()
    End Sub
End Class
