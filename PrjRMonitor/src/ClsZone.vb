Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
'3、系统建立的时候装载所有数据，在对象装载的时候再加载对象关联数据。
Friend Class ClsZone
	Public name As String
	Public description As String
	Public BackColor As Integer ' Long
	Public picpath As String '背景图片路径
	Public Width As Integer
	Public Height As Integer '背景图片的宽和高
	Public devices As Collection '与回路建立的关联
	Public seldevs As Collection 'seldevs 建立了zone中个设备的frame对象集
	Public lastseldev As ClsDevice
	Public key As Integer 'related primary key
	''' <summary>
	''' Index is zero-based and unique.
	''' </summary>
	Public Index As Integer '基于零的唯一值ID
	Public ntype As Integer '1控制器端 3 控制器网络

	'state 状态指标和状态码
	Public nStatus As Integer ' 正常则为0,任何一个设备有状态或故障则执行其中的值，故障指标可以为任何一个都不正常
	Public nOldSatus As Integer
	'以下四个指标可以用 设备状态码来处理，若发生不同状态，则其中一个加1即可，
	Public cfire As Boolean ' = false：正常   true: 火警
	Public caction As Boolean ' = ture : 有一个设备的 监控器动作发生
	Public cisolation As Boolean ' = True :隔离 标记 全恢复操作由area处理
	Public cfault As Boolean ' 故障标记
	'以下四个为自动 或手动 非消音时的处理标记
	Public cstart As Boolean '=true 有一个设备启动
	Public ctest As Boolean '有一个设备处于测试中
	Public cfeedback As Boolean ' 有一个设备发生反馈
	Public csupervise As Boolean '接收到监视状态
	'消防不同状态处理
	Public calarm As Boolean ' 有一个设备处于消音状态 该消音功能可以在调试时处理

	Public celec As Boolean '电子传感器标记
	Public cothers As Boolean '其他设备

	'lastseldev 指向最后选择的设备
	Public Sub New()
		Me.devices = New Collection()
		Me.seldevs = New Collection()
		' Zero means no device in the zone has a status or fault.
		Me.nStatus = 0 '默认为0
	End Sub
End Class
