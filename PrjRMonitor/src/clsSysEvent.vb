' Holds the controller id, event type and value of one queued system event.
Option Strict Off
Option Explicit On
Friend Class ClsSysEvent
	Enum enumEventType
		ConnectEvent = 1
		ControllerEvent = 2
		DownloadEvent = 3
		UpdateEvent = 4
	End Enum
	Public mConrollerID As Integer
	Public mEventType As enumEventType
	Public mValue As Integer
End Class
