''' <summary>
''' Wraps the LanrorexFireApiCtl control. Each call reports success only through errorid, and zero means
''' success.
''' </summary>
Friend Class ClsLanrorexFire
	''' <summary>
	''' DEVSTAT values from &amp;H10 upward are single bits, and the combined members below join
	''' them with Or, so DEVSTAT_FIRESTARTISO is &amp;H10 Or &amp;H20 Or &amp;H200 = &amp;H230. The
	''' codes under &amp;H10 are not single bits. &amp;HA equals &amp;H8 Or &amp;H2 and &amp;H9
	''' equals &amp;H8 Or &amp;H1, so a test with And &amp;H8 is nonzero for RESTOR, TEST and
	''' POWEROFF alike.
	''' </summary>
	Public Enum DEVSTAT
		'*************************************************************************
		
		'                       设备状态码（单一状态）
		
		'*************************************************************************
		
		'远程CTRL,CHANNEL
		
		DESTAT_REMOTE = &H3
		
		''' <summary>
		''' DEVSTAT_NORMAL is zero and sets no bit, so a value And'ed with it is always zero; it can
		''' only be matched by equality.
		''' </summary>
		DEVSTAT_NORMAL = &H0
		
		'恢复正常工作状态码
		
		DEVSTAT_RESTOR = &H8
		
		'测试状态码
		
		DEVSTAT_TEST = &H9
		
		'主电源断电
		
		DEVSTAT_POWEROFF = &HA
		
		'火警状态
		
		DEVSTAT_FIRE = &H10
		
		'启动状态
		
		DEVSTAT_START = &H20
		
		'停止状态
		
		DEVSTAT_STOP = &H40
		
		'反馈状态码
		
		DEVSTAT_SWITCH = &H80
		
		'故障
		
		DEVSTAT_FAULT = &H100
		
		'隔离状态
		
		DEVSTAT_ISOLATION = &H200
		
		'解除隔离
		
		DEVSTAT_RELEASEISO = &H400
		
		'损坏状态都不要处理了，一律用损坏告警
		
		'电子传感器 损坏(终端的一半变比器损坏)(仅存在于电子传感器设备中)
		
		DEVSTAT_FAULTDAMAGE = &H1000
		
		'电子传感器 虚短(主机高压偏低)(仅存在于电子传感器设备中)
		
		DEVSTAT_FAULTPOWEROFF = &H2000
		
		'数字、模拟 传感器损坏(0，E)(仅存在于数字、模拟 传感器设备中)
		
		DEVSTAT_FAULTSENSOR = &H4000
		
		
		'*************************************************************************
		
		'                       设备状态码（组合状态）
		
		'*************************************************************************
		
		'组合: 火警与启动状态 状态码
		
		DEVSTAT_STARTFIRE = DEVSTAT_START Or DEVSTAT_FIRE
		
		'组合: 火警与隔离 状态码
		
		DEVSTAT_FIREISO = DEVSTAT_FIRE Or DEVSTAT_ISOLATION
		
		'组合状态码：启动状态&隔离状态(DEVSTAT_STARTISO)
		
		DEVSTAT_STARTISO = DEVSTAT_START Or DEVSTAT_ISOLATION
		
		'【三状态】（火警，启动，隔离）状态码
		
		DEVSTAT_FIRESTARTISO = DEVSTAT_START Or DEVSTAT_FIRE Or DEVSTAT_ISOLATION
		
		'组合: 火警与反馈状态
		
		DEVSTAT_FIREACTION = DEVSTAT_FIRE Or DEVSTAT_SWITCH
		
		'收到反馈时先要解除隔离再设为反馈 状态码
		
		DEVSTAT_SWITCHISO = DEVSTAT_SWITCH Or DEVSTAT_ISOLATION
		
		'反馈、隔离与火警 状态码
		
		DEVSTAT_FIREACTIONISO = DEVSTAT_FIRE Or DEVSTAT_SWITCH Or DEVSTAT_ISOLATION
		
		'组合状态码：故障状态&隔离状态
		
		DEVSTAT_FAULTISO = DEVSTAT_FAULT Or DEVSTAT_ISOLATION
	End Enum
	''' <summary>
	''' DEVOPT values run from 0 to 3 and then jump to 5; no member has the value 4.
	''' </summary>
	Public Enum DEVOPT
		DEVOPT_START = 0
		DEVOPT_STOP = 1
		DEVOPT_ISOLATION = 2
		DEVOPT_RELEASEISO = 3
		DEVOPT_LIMIT = 5
	End Enum
	''' <summary>
	''' WithEvents lets the Handles clauses below bind to the control's events, and the handlers can
	''' only fire once New has assigned the object.
	''' </summary>
	Private WithEvents gstapi As BraveNor.LanrorexFireApiCtl
	Private mycount As Integer
	Private mmcount As Integer
	Public Sub New()
		' The control is created late-bound from its ProgID, so an unregistered component makes
		' construction of this class throw.
		gstapi = CreateObject("BraveNor.LanrorexFireApiCtl")
		mycount = 0
	End Sub
	'重置控制器
	Public Function ResetController(ByRef nControllerId As Byte) As Boolean
		Dim errorid As Integer = 0
		gstapi.ResetController(nControllerId, errorid)
		If errorid = 0 Then
			ResetController = True
		Else
			ResetController = False
		End If
	End Function
	Public Function ClearController(ByRef nControllerId As Byte) As Boolean
		Dim errorid As Integer
		gstapi.ClearController(nControllerId, errorid)
		' IIf evaluates both branches and returns Object, which is converted back to Boolean. Most
		' wrappers below repeat this pattern.
		ClearController = IIf(errorid = 0, True, False)
	End Function
	'连接到服务器
	Public Function ConnectToServer(ByRef strServer As String, ByRef strUser As String, ByRef strPasswd As String) As Boolean
		Dim errorid As Integer
		' The message box is modal, so the connect call does not start until the user dismisses
		' it.
		MsgBox("Begin Connecting!", MsgBoxStyle.OkOnly, "Information")
		' Besides the caller's server, user and password, the fixed values "TEST" and 556677 are
		' passed on every call.
		gstapi.ConnectToServer(strServer, strUser, strPasswd, "TEST", 556677, errorid)
		ConnectToServer = IIf(errorid = 0, True, False)
	End Function
	Public Function DisConnectToServer() As Boolean
		Dim errorid As Integer
		gstapi.DisConnectToServer(errorid)
		DisConnectToServer = IIf(errorid = 0, True, False)
	End Function
	Public Function IsConnected() As Boolean
		Dim isConnect As Integer
		Dim errorid As Integer
		gstapi.IsConnected(isConnect, errorid)
		' A failed query counts as not connected, whatever isConnect holds. Otherwise any nonzero
		' flag means connected, not only 1.
		If errorid = 0 Then
			If isConnect = 0 Then
				IsConnected = False
			Else
				IsConnected = True
			End If
		Else
			IsConnected = False
		End If
	End Function
	'设置时间
	Public Function SetFireSystemTime(ByRef nControllerId As Byte) As Boolean
		Dim errorid As Integer
		gstapi.SetFireSystemTime(nControllerId, errorid)
		SetFireSystemTime = IIf(errorid = 0, True, False)
	End Function
	'强制更新数据
	Public Function ForceUpdateData(ByRef nControllerId As Byte, ByRef strDevNumber As String) As Boolean
		Dim errorid As Integer
		' The argument after the device number is fixed at 0, just as MuteController and
		' ConfirmAlarm pass a fixed 0 after the controller id.
		gstapi.ForceUpdateData(nControllerId, strDevNumber, 0, errorid)
		ForceUpdateData = IIf(errorid = 0, True, False)
	End Function
	
	'设置控制器状态
	Public Function SetControllerState(ByRef nControllerId As Byte, ByRef bCanAuto As Boolean, ByRef bCanManual As Boolean, ByRef bCanSpurt As Boolean) As Boolean
		Dim errorid As Integer
		' CInt of a Boolean gives -1 for True and 0 for False, so the control receives -1 for each
		' enabled mode. For example, (True, False, True) is sent as -1, 0, -1.
		gstapi.SetControllerState(nControllerId, CInt(bCanAuto), CInt(bCanManual), CInt(bCanSpurt), errorid)
		SetControllerState = IIf(errorid = 0, True, False)
	End Function
	'设置控制器延时
	Public Function SetControllerDelay(ByRef nControllerId As Byte, ByRef ndelay As Integer) As Boolean
		Dim errorid As Integer
		gstapi.SetControllerDelay(nControllerId, ndelay, errorid)
		SetControllerDelay = IIf(errorid = 0, True, False)
	End Function
	
	'消音
	Public Function MuteController(ByRef nControllerId As Byte) As Boolean
		Dim errorid As Integer
		gstapi.MuteController(nControllerId, 0, errorid)
		MuteController = IIf(errorid = 0, True, False)
	End Function
	'确认
	Public Function ConfirmAlarm(ByRef nControllerId As Byte) As Boolean
		Dim errorid As Integer
		gstapi.ConfirmAlarm(nControllerId, 0, errorid)
		ConfirmAlarm = IIf(errorid = 0, True, False)
	End Function
	
	Public Function DisableTaskbar() As Boolean
		Dim errorId As Integer
		gstapi.DisableTaskbar(errorId)
		DisableTaskbar = IIf(errorId = 0, True, False)
	End Function
	Public Function DisableSystemKey() As Boolean
		Dim errorId As Integer
		gstapi.DisableSystemKey(errorId)
		DisableSystemKey = IIf(errorId = 0, True, False)
	End Function
	Public Function EnableTaskbar() As Boolean
		Dim errorId As Integer
		EnableTaskbar = IIf(errorId = 0, True, False)
	End Function
	Public Function EnableSystemKey() As Boolean
		Dim errorId As Integer
		EnableSystemKey = IIf(errorId = 0, True, False)
	End Function
	
	'控制设备
	Public Function SetDeviceState(ByRef nControllerId As Byte, ByRef strDevNumber As String, ByRef opt As Byte) As Boolean
		Dim errorid As Integer
		' opt is passed straight through as a Byte, and this method does not check it against
		' DEVOPT.
		gstapi.SetDeviceState(nControllerId, strDevNumber, opt, errorid)
		SetDeviceState = IIf(errorid = 0, True, False)
	End Function
	
	
	'查询日志
	Public Function GetSystemlog(ByRef strsql As String) As Boolean
		Dim errorid As Integer
		gstapi.GetSystemLog(strsql, errorid)
		GetSystemlog = IIf(errorid = 0, True, False)
	End Function
	Public Function AddSystemlog(ByVal struser As String, ByVal straction As String, ByVal strcontent As String, ByVal strcnt As String) As Boolean
		Dim errorid As Integer
		gstapi.AddSystemLog(struser, straction, strcontent, strcnt, errorid)
		AddSystemlog = IIf(errorid = 0, True, False)
	End Function
	'读取设备数值
	Public Function GetDeviceValue(ByVal nControllerId As Integer, ByVal nLoop As Byte, ByVal nOnecode As Byte, ByVal lvalue As Integer) As Boolean
		Dim errorid As Integer
		gstapi.GetDeviceValue(nControllerId, nLoop, nOnecode, errorid)
		' Negative codes are folded into zero before the test, so the result is True only for a
		' positive code. For example, -3 becomes 0 and gives False, while 7 gives True.
		If errorid < 0 Then errorid = 0
		GetDeviceValue = IIf(errorid = 0, False, True)
	End Function
	'客户端操作
	Public Function ClientOperation(ByVal strOperType As String, ByVal nControllerId As Integer, ByVal nFlag As Integer) As Boolean
		Dim errorid As Integer
		gstapi.ClientOperation(strOperType, nControllerId, nFlag, errorid)
		' The same mapping as GetDeviceValue applies: a negative code becomes zero, so only a
		' positive code returns True.
		If errorid < 0 Then errorid = 0
		ClientOperation = IIf(errorid = 0, False, True)
	End Function
	
	'******************************************************************************
	'******************************************************************************
	'******************************************************************************
	'事件处理
	
	'控制器对象初始化对象事件
	
	'******************************************************************************
	'******************************************************************************
	'******************************************************************************
	
	'控制器对象指令事件
	Private Sub gstapi_OnFireCommandEvent(ByVal nControllerId As Short, ByVal bstrCommandName As String, ByVal lvalue As Integer) Handles gstapi.OnFireCommandEvent
		Dim cmdevent As ClsCmdEvent
		cmdevent = New ClsCmdEvent
		With cmdevent
			.mControllerID = nControllerId
			.mCommand = bstrCommandName
			.mValue = lvalue
		End With
		
		' The handler only queues the command in the shared g_CommandInfos collection; it does not
		' act on the command itself.
		g_CommandInfos.Add(cmdevent)
	End Sub
	
	
	'控制器对象设备事件
	Private Sub gstapi_OnFireDeviceEvent(ByVal nControllerId As Short, ByVal bstrDeviceId As String, ByVal bstrDescription As String, ByVal nStatus As Short, ByVal bstrDeviceTypeName As String, ByVal bstrZoneDescription As String, ByVal bstrDeviceLoopCode As String, ByVal nDevProperty As Short) Handles gstapi.OnFireDeviceEvent
		Dim devevent As ClsDevEvent
		Dim cntinfo As ClsCntInfo
		'  创建设备事件运行对象
		devevent = New ClsDevEvent
		' The Catch is empty, so if a property set throws, the remaining fields keep their
		' defaults and the partly filled event is still routed below.
		Try
			With devevent
				'设置设备事件运行对象的属性
				.mControllerID = nControllerId
				.mDeviceNumber = bstrDeviceId
				.mStatus = nStatus
				.mDescript = bstrDescription
				.mValue = nDevProperty
				' The first two characters of the type name are taken as the type id. A shorter
				' name gives the whole name, and a name that starts with no number gives 0.
				.mdevicetypeid = Val(Left(bstrDeviceTypeName, 2))
				.mdevtypename = bstrDeviceTypeName
			End With
		Catch ex As Exception
		End Try
		' The event is added once for each controller entry whose mcntid matches: to
		' g_ElecDeviceInfos when its mcnttype is 200, and to g_NormalDeviceInfos otherwise. With
		' an empty list or no match the event is dropped, and two entries with the same id queue
		' it twice.
		If g_ControllerList.Count > 0 Then
			For Each cntinfo In g_ControllerList
				If cntinfo.mcntid = nControllerId Then
					If cntinfo.mcnttype = 200 Then
						g_ElecDeviceInfos.Add(devevent)
					Else
						g_NormalDeviceInfos.Add(devevent)
					End If
				End If
			Next
		End If
	End Sub
	
	Private Sub gstapi_OnFireSyslogEvent(ByVal bstrUser As String, ByVal bstrAction As String, ByVal bstrContent As String, ByVal bstrCnt As String, ByVal bstrAtime As String) Handles gstapi.OnFireSyslogEvent
		
		Dim logevent As ClsSyslog
		logevent = New ClsSyslog
		With logevent
			
			.controller = bstrCnt
			.action = bstrAction
			.atime = bstrAtime
			.content = bstrContent
			.user = bstrUser
		End With
		' g_bRemotelog picks the target list. Only the local path touches FrmMain.Timerlog,
		' enabling it when it is stopped and leaving a running timer alone.
		If g_bRemotelog = True Then
			g_SyslogRemote.Add(logevent)
		Else
			g_SyslogInfos.Add(logevent)
			If FrmMain.Timerlog.Enabled = False Then FrmMain.Timerlog.Enabled = True
		End If
	End Sub
	'控制器对象系统事件
	Private Sub gstapi_OnFireSystemEvent(ByVal nControllerId As Short, ByVal nEventType As Short, ByVal lvalue As Integer) Handles gstapi.OnFireSystemEvent
		Dim sysevent As ClsSysEvent
		sysevent = New ClsSysEvent
		With sysevent
			'设置事件运行属性
			.mConrollerID = nControllerId
			.mEventType = nEventType
			.mValue = lvalue
		End With
		' The raw nEventType is stored without a check against enumEventType's 1 to 4, so other
		' values pass through unchanged.
		g_SystemInfos.Add(sysevent)
	End Sub
	
	
	''' <summary>
	''' FindStar scans the characters from position 1 and stops at the first "*". "A1*2" returns
	''' True at position 3, and an empty string runs no iteration and returns False.
	''' </summary>
	Public Function FindStar(ByVal deviceNumber As String) As Boolean
		Dim i As Byte
		Dim FindFlag As Boolean
		FindFlag = False
		For i = 1 To Len(deviceNumber)
			If Mid(deviceNumber, i, 1) = "*" Then
				FindFlag = True
				Exit For
			End If
		Next i
		FindStar = FindFlag
	End Function
End Class
