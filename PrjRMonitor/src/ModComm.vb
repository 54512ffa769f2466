' Holds process-wide state shared by the forms: the fire-system API object and collections for
' commands, devices, system events and logs. Two helpers turn codes into display text.
' GetCmdMessage maps a command result to its name. GetStatus turns a set of device status flags
' into one word.
Option Strict Off
Option Explicit On
Module ModComm
    Public g_FireApi As New ClsLanrorexFire
    Public g_CommandInfos As New Collection
    Public g_DeviceInfos As New Collection
    Public g_NormalDeviceInfos As New Collection
    Public g_ElecDeviceInfos As New Collection
    Public g_AirDeviceInfos As New Collection
    ''' <summary>
    ''' FrmSysMsgLogin puts its reconnect event at the front of this collection, so that event comes
    ''' before the ones already queued.
    ''' </summary>
    Public g_SystemInfos As New Collection
    Public g_SyslogInfos As New Collection
    Public g_SyslogRemote As New Collection
    Public g_BeamInformations As New Collection
    Public g_bRemotelog As Boolean

    ''' <summary>
    ''' A result code with no matching Case leaves the return value as Nothing.
    ''' </summary>
    Public Function GetCmdMessage(ByRef val_Renamed As ClsCmdEvent.enumCmdRet) As String
        Select Case val_Renamed
            Case ClsCmdEvent.enumCmdRet.RET_Successful
                GetCmdMessage = "Successful"
            Case ClsCmdEvent.enumCmdRet.RET_Busy
                GetCmdMessage = "Busy"
            Case ClsCmdEvent.enumCmdRet.RET_ParamInvalide
                GetCmdMessage = "ParamInvalide"
            Case ClsCmdEvent.enumCmdRet.RET_ShakeHandFail
                GetCmdMessage = "ShakeHandFail"
            Case ClsCmdEvent.enumCmdRet.RET_LanrorexComError
                GetCmdMessage = "LanrorexComError"
            Case ClsCmdEvent.enumCmdRet.RET_ReplyError
                GetCmdMessage = "ReplyError"
            Case ClsCmdEvent.enumCmdRet.RET_ReplyTimeout
                GetCmdMessage = "ReplyTimeout"
            Case ClsCmdEvent.enumCmdRet.RET_Rs232Error
                GetCmdMessage = "Rs232Error"
            Case ClsCmdEvent.enumCmdRet.RET_NOTCommand
                GetCmdMessage = "NOTCommand"
        End Select
    End Function
    ''' <summary>
    ''' The flags are tested in a fixed priority order: isolation, fire, switch, fault, start. For
    ''' example, a status with both FIRE and FAULT set gives "FIRE". Under Option Strict Off, any
    ''' nonzero masked value counts as true.
    ''' </summary>
    Public Function GetStatus(ByRef st As ClsLanrorexFire.DEVSTAT, _
    ByRef typeid As Byte, ByRef controllertype As Byte) As String
        If (st And ClsLanrorexFire.DEVSTAT.DEVSTAT_ISOLATION) Then
            GetStatus = "DISABLE"
        ElseIf (st And ClsLanrorexFire.DEVSTAT.DEVSTAT_FIRE) Then
            GetStatus = "FIRE"
        ElseIf (st And ClsLanrorexFire.DEVSTAT.DEVSTAT_SWITCH) Then
            GetStatus = "ACTION"
        ElseIf (st And ClsLanrorexFire.DEVSTAT.DEVSTAT_FAULT) Then
            GetStatus = "FAULT"
        ElseIf (st And ClsLanrorexFire.DEVSTAT.DEVSTAT_START) Then
            GetStatus = "START"
        Else
            GetStatus = "NORMAL"
        End If
    End Function

End Module
