''' <summary>
''' Keeps a set of integers without duplicates and steps through it in a cycle, and defines plain
''' records for command results, controller state, device events and devices. ClsQueue is filled
''' with Add, read with Item at the current Point and moved on with movenext, which wraps back to
''' the start. Clear resets the stored values, the count and the read position together.
''' ClsDevice.Clone returns a partial copy of a device.
''' </summary>
Friend Class ClsQueue
    ''' <summary>
    ''' The array has 1001 slots, indexes 0 to 1000, and only the first mCount of them hold items.
    ''' </summary>
    Private mItems(1000) As Integer
    Private mCount As Integer
    ''' <summary>
    ''' Read position used by Item; once items exist, movenext keeps it between 0 and mCount - 1.
    ''' </summary>
    Private mpoint As Integer = 0
    ''' <summary>
    ''' A linear scan rejects a value that is already stored, so adding 5 to {3, 5} leaves Count at
    ''' 2. A new value goes into slot mCount before that count is incremented.
    ''' </summary>
    Sub Add(ByRef nIndex As Integer)
        Dim i As Integer
        For i = 0 To mCount - 1
            If mItems(i) = nIndex Then
                Exit Sub
            End If
        Next
        mCount += 1
        mItems(mCount - 1) = nIndex
    End Sub

    ''' <summary>
    ''' Only the slots in use are zeroed, and resetting the pointer makes the next Item read slot 0.
    ''' </summary>
    Sub Clear()
        Dim i As Integer
        For i = 0 To mCount - 1
            mItems(i) = 0
        Next
        mCount = 0
        mpoint = 0
    End Sub
    Sub movenext()
        ' Point stays below Count and wraps to 0 after the last stored entry. With 3 items it
        ' runs 0, 1, 2, 0.
        If mpoint + 1 < mCount Then
            mpoint = mpoint + 1
        Else
            mpoint = 0
        End If

    End Sub
    ''' <summary>
    ''' On an empty queue this still reads the slot at the pointer, which is 0 after Clear.
    ''' </summary>
    Function Item() As Integer
        Item = mItems(mpoint)
    End Function
    ''' <summary>
    ''' The setter converts the value to Integer and changes neither the stored items nor Point.
    ''' </summary>
    Public Property Count() As Object
        Get
            Count = mCount
        End Get
        Set(ByVal Value As Object)
            mCount = Value
        End Set
    End Property
    Public Property Point() As Object
        Get
            Point = mpoint
        End Get
        Set(ByVal Value As Object)
            mpoint = Value
        End Set
    End Property


End Class


Friend Class ClsCmdEvent
    Public mControllerID As Integer
    Public mCommand As String
    Public mValue As enumCmdRet

    ''' <summary>
    ''' The codes are not contiguous: 7 is declared last, 8 and 9 are unused, and 255 is the
    ''' highest.
    ''' </summary>
    Public Enum enumCmdRet
        RET_Successful = 0
        RET_Busy = 1
        RET_ParamInvalide = 2
        RET_ShakeHandFail = 3
        RET_LanrorexComError = 4
        RET_ReplyError = 5
        RET_ReplyTimeout = 6
        RET_Rs232Error = 10
        RET_NOTCommand = 255
        CmdRet_NoAnswer = 7
    End Enum
End Class

Class ClsCntInfo
    Public mcntid As Integer
    Public mcntstat As Integer
    Public mcnttype As Integer
    Public bflag As Integer
End Class
Friend Class ClsDevEvent
    Public mControllerID As Integer
    Public mDeviceNumber As String
    Public mDescript As String
    Public mStatus As ClsLanrorexFire.DEVSTAT
    Public mValue As Integer
    Public mKey As String
    Public mdevicetypeid As Byte
    Public mdevtypename As String

End Class

Class ClsDevice

    Public Width As Integer
    Public Height As Integer
    Public Top As Integer
    Public Left_Renamed As Integer
    Public WidthOld As Integer
    Public HeightOld As Integer
    Public TopOld As Integer
    Public LeftOld As Integer

    Public Selected As Boolean
    Public dotIndex As Integer


    Public DeviceNumber As String
    Public DeviceTypeID As Integer
    Public ControllerType As Integer
    Public DeviceTypeName As String
    Public ZoneNumber As Integer
    Public LoopNumber As Integer

    Public ImageID As Integer
    Public Status As Integer
    Public Mark As String

    Public OneCode As Integer

    Public controllerid As Integer
    Public DevProp As Integer

    Public stat As ClsLanrorexFire.DEVSTAT = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
    Public updatetime As String
    Public nowzone As Integer
    Public bHideIco As Boolean

    Public strLimit As String
    Public strSensorType As String

    Public tempval As Integer = -1
    Public bShowNormal As Boolean = False
    Public bIsConfirm As Boolean = False

    ''' <summary>
    ''' Only size, position, selection, addressing, type, image, status, mark and controller fields
    ''' are copied. The Old fields, stat, updatetime, nowzone, bHideIco, strLimit, strSensorType,
    ''' tempval and bShowNormal keep their defaults, so the copy starts at DEVSTAT_NORMAL with
    ''' tempval -1.
    ''' </summary>
    Public Function Clone() As ClsDevice
        Dim newdev As New ClsDevice
        With newdev
            .Width = Me.Width
            .Height = Me.Height
            .Top = Me.Top
            .Left_Renamed = Me.Left_Renamed
            .Selected = Me.Selected
            .dotIndex = Me.dotIndex
            .DeviceNumber = Me.DeviceNumber
            .DeviceTypeID = Me.DeviceTypeID
            .DeviceTypeName = Me.DeviceTypeName
            .ZoneNumber = Me.ZoneNumber
            .LoopNumber = Me.LoopNumber
            .ImageID = Me.ImageID
            .Status = Me.Status
            .Mark = Me.Mark
            .OneCode = Me.OneCode
            .controllerid = Me.controllerid
            .ControllerType = Me.ControllerType
            .DevProp = Me.DevProp
            ' Confirmation is reset on the copy rather than taken from the source.
            .bIsConfirm = False
        End With
        Return newdev
    End Function

End Class
