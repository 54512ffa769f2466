' Shared module holding the program-wide state of the monitoring client: server and login details,
' connection flags, event-type label strings, event counters and display colours, none of which is
' assigned here apart from their initial values. It also declares the Win32 registry, sound,
' window and timing functions the program calls directly. Its helper routines sort an array in
' place, pad strings, look devices up across ModProject.g_Zones, fill ListView rows, and lock or
' unlock the shell (taskbar, desktop, Task Manager and Explorer settings). Main_Renamed is the
' entry routine and shows FrmMain before the login form it owns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Security.Permissions

Module ModPublic
    '中控类型
    Public Enum enumCONTROLTYPE
        ''' <summary>
        ''' Values come in families: in 10/15, 20/25, 50/55, 150/155 and 190/195 the second member
        ''' is the first plus 5, and each _C member is its CH value plus 1 (51, 151).
        ''' </summary>
        TYPE_100CH = 10
        TYPE_100EN = 15
        TYPE_200CH = 20
        TYPE_200EN = 25
        TYPE_500CH = 50
        TYPE_500EN = 55

        TYPE_500CH_C = 51

        TYPE_5000CH = 150
        TYPE_5000EN = 155
        TYPE_5000CH_C = 151
        TYPE_9000CH = 190
        TYPE_9000EN = 195

        TYPE_6000CH = 193

        TYPE_200NCH = 220 '新协议系列中控
        TYPE_500NCH = 250
        TYPE_5000NCH = 255
        TYPE_9000nCH = 290

        TYPE_GSTDH9000 = 200
        TYPE_GSTKR9000 = 300
    End Enum
    Public Enum enmZonetype
        ''' <summary>
        ''' Numbering starts at 1, so a variable of this type left at its default of 0, such as
        ''' g_CntType before assignment, matches no member.
        ''' </summary>
        zone_Normal = 1 '常规型号
        zone_Electric = 2 '电动阀类型
        zone_NewProtocol = 3 '55新协议型号
        zone_Mix = 4
    End Enum

    Public Structure OSVERSIONINFO
        ''' <summary>
        ''' Win32 requires dwOSVersionInfoSize to hold the structure's byte size before GetVersionEx
        ''' is called.
        ''' </summary>
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformId As Integer
        '用于存放补丁包的说明  该字符的作用基本上可以忽略
        Public szCSDVersion() As Char
    End Structure

    ''' <summary>
    ''' Predefined root-key handle values for the hKey argument of the Reg* declarations below;
    ''' KEY_SET_VALUE is an access mask and the REG_* values are value types for RegSetValueEx.
    ''' </summary>
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const KEY_SET_VALUE As Integer = &H2
    Public Const REG_SZ As Integer = 1
    Public Const REG_EXPAND_SZ As Integer = 2
    Public Const REG_BINARY As Integer = 3
    Public Const REG_DWORD As Integer = 4
    Public Const REG_DWORD_BIG_ENDIAN As Integer = 5

    ''' <summary>
    ''' Connection and login state shared by the forms; this module only declares these fields and
    ''' reads none of them.
    ''' </summary>
    Public g_server As String
    Public g_remotecenter As String
    Public g_remoteport As Integer
    Public g_username As String
    Public g_lastname As String
    Public g_passwd As String
    Public g_inputpwd As String
    Public g_CntType As enmZonetype
    Public g_login As Boolean
    Public g_Download As Boolean

    ''' <summary>
    ''' Raster-operation code for BitBlt that copies source pixels straight to the destination.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' Both collections exist as soon as the module is first used, empty until code elsewhere adds
    ''' items.
    ''' </summary>
    Public g_AlarmZones As New Collection
    Public g_otherDev As New Collection
    Public Declare Function RegCreateKey Lib "advapi32.dll"  _
        Alias "RegCreateKeyA" _
        (ByVal hKey As Long, ByVal lpSubKey As String, ByVal phkResult As Long) As Long

    Public Declare Function RegSetValueEx Lib "advapi32.dll"  _
        Alias "RegSetValueExA" _
        (ByVal hKey As Long, ByVal lpValueName As String, ByVal Reserved As Long, _
         ByVal dwType As Long, ByRef lpData As Integer, ByVal cbData As Long) As Long

    Public Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Long) As Long

    Public Declare Function RegOpenKey Lib "advapi32.dll" Alias "RegOpenKeyA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal phkResult As Long) As Long

    '打开指定的注册表子键OK
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal ulOptions As Long, ByVal samDesired As Long, ByRef phkResult As Long) As Long

    '建立新的注册表项 （失败）
    Public Declare Function RegCreateKeyEx Lib "advapi32.dll " Alias "RegCreateKeyExA " (ByVal hKey As Long, ByVal lpSubKey As String, ByVal ulOptions As Long, ByVal samDesired As Long, ByVal phkResult As Long) As Long
    ''' <summary>
    ''' Returns milliseconds since system start as a 32-bit count that wraps after about 49.7 days;
    ''' mydelay depends on that behaviour.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As Integer
    Public g_timecount As Integer

    Public g_strisolate As String '隔离
    Public g_strswitch As String '动作
    Public g_strfeedback As String '反馈
    Public g_strsupervise As String '监管
    Public g_stralarm As String  '报警
    Public g_strtest As String '测试
    Public g_strstart As String '自检
    Public g_strother As String '其他
    Public g_strfault As String '故障
    Public g_strrelease As String '解除
    Public g_stralarm1 As String  '预警
    Public g_strelec As String '电源
    Public Declare Function PlaySound Lib "winmm.dll" _
        Alias "PlaySoundA" (ByVal lpszName As String, _
        ByVal hModule As Integer, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' Flags for PlaySound's dwFlags, combined with Or, for example SND_FILENAME Or SND_ASYNC to
    ''' play a file without blocking the caller.
    ''' </summary>
    Public Const SND_SYNC = &H0 '  play synchronously (default) 
    Public Const SND_ASYNC = &H1 '  play asynchronously 
    Public Const SND_NODEFAULT = &H2 '  silence (!default) if sound not found 
    Public Const SND_MEMORY = &H4 '  lpszSoundName points to a memory file 
    Public Const SND_LOOP = &H8 '  loop the sound until next sndPlaySound 
    Public Const SND_NOSTOP = &H10  '  don't stop any currently playing sound 
    Public Const SND_NOWAIT As Integer = &H2000 '  don't wait if the driver is busy 
    Public Const SND_ALIAS As Integer = &H10000 '  name is a registry alias 
    Public Const SND_ALIAS_ID As Integer = &H110000 '  alias is a predefined id 
    Public Const SND_FILENAME As Integer = &H20000 '  name is file name 
    Public Const SND_RESOURCE As Integer = &H40004 '  name is resource name Or atom 
    Public Declare Function GetVersionEx Lib "kernel32" _
       Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer

    Public Declare Function FindWindow Lib "user32" _
        Alias "FindWindowA" (ByVal lpClassName As String, _
        ByVal lpWindowName As String) As Integer
    Private Declare Function SetWindowPos Lib "user32" _
           (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, _
            ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, _
            ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Private Declare Function FindWindowEx Lib "user32" _
       Alias "FindWindowExA" (ByVal hWnd1 As Integer, _
       ByVal hWnd2 As Integer, ByVal lpsz1 As String, _
       ByVal lpsz2 As String) As Integer

    Private Declare Function ShowWindow Lib "user32" _
       (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer

    Private Const SWP_HIDEWINDOW As Integer = &H80
    Private Const SWP_SHOWWINDOW As Integer = &H40
    ''' <summary>
    ''' Finds the taskbar by its window class "Shell_traywnd" and passes SetWindowPos only the show
    ''' or hide flag chosen by bShow.
    ''' </summary>
    Public Sub DisplayTaskBar(ByVal bShow As Boolean)
        Dim hWnd As Integer
        hWnd = FindWindow("Shell_traywnd", "")
        Call SetWindowPos(hWnd, 0, 0, 0, 0, 0, IIf(bShow, SWP_SHOWWINDOW, SWP_HIDEWINDOW))
    End Sub

    ''' <summary>
    ''' "Progman" is the desktop's top-level window; nCmdShow 5 is SW_SHOW and 0 is SW_HIDE, so flag
    ''' True shows the desktop and False hides it.
    ''' </summary>
    Public Sub ShowDesktop(ByVal flag As Boolean)
        Dim Progman As Integer
        Progman = FindWindowEx(0, 0, "Progman", Nothing)
        If flag Then
            ShowWindow(Progman, 5)
        Else
            ShowWindow(Progman, 0)
        End If
    End Sub

    ''' <summary>
    ''' Busy-waits for about 500 ms of tick count, calling DoEvents on each pass so the UI keeps
    ''' handling messages; if the difference turns negative because GetTickCount wrapped, the loop
    ''' exits at once instead of waiting.
    ''' </summary>
    Public Sub mydelay(ByRef ncount As Integer)
        Dim t1 As Integer
        t1 = GetTickCount
        Do
            If GetTickCount - t1 < 0 Then Exit Do
            If GetTickCount - t1 > 500 Then Exit Sub
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Sorts vData in place between indexes Low and Hi and returns no value; it partitions around
    ''' the middle element, then recurses on each side. Trace for {3,1,2}, 0, 2: pivot 1, swap
    ''' indexes 0 and 1 giving {1,3,2}, then sort(1,2) takes pivot 3 and swaps indexes 1 and 2
    ''' giving {1,2,3}.
    ''' </summary>
    Public Function QuickSort(ByRef vData As Object, ByRef Low As Integer, ByRef Hi As Integer) As Object
        Dim lTmpLow As Integer
        Dim lTmpHi As Integer
        Dim lTmpMid As Integer
        Dim vPivot As Object
        Dim vTmp As Object

        ' A non-array argument, or a range with Hi not above Low, leaves vData unchanged.
        If Not IsArray(vData) Then Exit Function

        lTmpLow = Low
        lTmpHi = Hi
        If Hi <= Low Then Exit Function

        lTmpMid = (Low + Hi) \ 2
        vPivot = vData(lTmpMid)

        Do While lTmpLow <= lTmpHi
            ' Elements are compared late-bound with <, so mixed types follow VB's Object
            ' comparison rules; the index guards keep both scans inside Low..Hi.
            Do While vData(lTmpLow) < vPivot And lTmpLow < Hi
                lTmpLow = lTmpLow + 1
            Loop
            Do While vPivot < vData(lTmpHi) And lTmpHi > Low
                lTmpHi = lTmpHi - 1
            Loop
            If lTmpLow <= lTmpHi Then
                vTmp = vData(lTmpLow)
                vData(lTmpLow) = vData(lTmpHi)
                vData(lTmpHi) = vTmp
                lTmpLow = lTmpLow + 1
                lTmpHi = lTmpHi - 1
            End If
        Loop

        If Low < lTmpHi Then QuickSort(vData, Low, lTmpHi)
        If lTmpLow < Hi Then QuickSort(vData, lTmpLow, Hi)
    End Function

    ''' <summary>
    ''' Collects the numeric names of .ico files under Data\devico next to the executable into
    ''' iconIds and sorts them ascending; any runtime error jumps to Enderr and the result is False.
    ''' </summary>
    Public Function GetIcons(ByRef ilt As System.Windows.Forms.ImageList) As Boolean
        Dim iconIds() As Integer
        On Error GoTo Enderr
        Dim iconCount As Integer = 0
        Dim i As Integer
        Dim fileName As String
        Dim appPath As String = My.Application.Info.DirectoryPath

        fileName = Dir(appPath & "\Data\devico\*.ico", FileAttribute.Normal)
        Do While fileName <> ""
            ' Keeps only non-directory files whose name is exactly two characters plus ".ico", so
            ' "07.ico" gives 7; a non-numeric name such as "ab.ico" makes CInt fail and the
            ' function returns False.
            If (GetAttr(appPath & "\data\devico\" & fileName) And FileAttribute.Directory) <> FileAttribute.Directory AndAlso Len(fileName) - 4 = 2 Then
                ReDim Preserve iconIds(iconCount)
                iconIds(iconCount) = CInt(VB.Left(fileName, Len(fileName) - 4))
                iconCount = iconCount + 1
            End If
            fileName = Dir()
        Loop

        ' If no file matched, iconIds was never allocated and LBound raises an error, which routes
        ' to Enderr and returns False.
        QuickSort(iconIds, LBound(iconIds, 1), UBound(iconIds, 1))

        For i = LBound(iconIds, 1) To UBound(iconIds, 1)
        Next

        GetIcons = True
        Exit Function
Enderr:
        GetIcons = False
    End Function

    ''' <summary>
    ''' Appends one row for tmpdev: column 0 controller id, then device number, OneCode, loop, zone,
    ''' type id, type name and Mark in columns 1 to 7, so the ListView's columns must be in that
    ''' order.
    ''' </summary>
    Public Sub AddDev(ByRef tmpdev As ClsDevice, ByRef lv As System.Windows.Forms.ListView)
        Dim item As System.Windows.Forms.ListViewItem
        item = lv.Items.Add(CStr(tmpdev.controllerid))
        ' Items.Add(text) creates an item whose only sub-item is that text, so on a new row every
        ' check below takes the Insert branch, and each Insert index equals the current count.
        If item.SubItems.Count > 1 Then
            item.SubItems(1).Text = tmpdev.DeviceNumber
        Else
            item.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, tmpdev.DeviceNumber))
        End If
        If item.SubItems.Count > 2 Then
            item.SubItems(2).Text = CStr(tmpdev.OneCode)
        Else
            item.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(tmpdev.OneCode)))
        End If
        If item.SubItems.Count > 3 Then
            item.SubItems(3).Text = CStr(tmpdev.LoopNumber)
        Else
            item.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(tmpdev.LoopNumber)))
        End If
        If item.SubItems.Count > 4 Then
            item.SubItems(4).Text = CStr(tmpdev.ZoneNumber)
        Else
            item.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(tmpdev.ZoneNumber)))
        End If
        If item.SubItems.Count > 5 Then
            item.SubItems(5).Text = CStr(tmpdev.DeviceTypeID)
        Else
            item.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(tmpdev.DeviceTypeID)))
        End If
        If item.SubItems.Count > 6 Then
            item.SubItems(6).Text = tmpdev.DeviceTypeName
        Else
            item.SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, tmpdev.DeviceTypeName))
        End If
        If item.SubItems.Count > 7 Then
            item.SubItems(7).Text = tmpdev.Mark
        Else
            item.SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, tmpdev.Mark))
        End If
    End Sub

    ''' <summary>
    ''' Linear search through every zone's devices in ModProject.g_Zones; a device must match
    ''' controller id, device number and type id, the first match in zone order is returned, and
    ''' Nothing means none matched.
    ''' </summary>
    Public Function GetDev(ByRef controllerid As Integer, ByRef devnumber As String, ByRef devtype As Integer) As ClsDevice
        Dim tmpdev As ClsDevice
        For Each tmpzone As ClsZone In ModProject.g_Zones
            For Each tmpdev In tmpzone.devices
                If tmpdev.controllerid = controllerid And tmpdev.DeviceNumber = devnumber And tmpdev.DeviceTypeID = devtype Then
                    Return tmpdev
                End If
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The high bit marks this as an OLE system-colour reference, not an RGB value like the ToOle
    ''' colours below.
    ''' </summary>
    Public Const COLOR_NORMAL = &H80000013
    Public g_bShowCode As Boolean
    Public g_ColorShowCode As Integer
    Public g_bShowmsg As Boolean
    Public g_strFirstAlarm As String
    Public g_strOldColor As String

    ''' <summary>
    ''' ToOle packs red into the low byte (BGR order) for OLE-style colour integers; alarm and
    ''' switch both use red.
    ''' </summary>
    Public COLOR_ALARM As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)

    Public COLOR_FAULT As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow)

    Public COLOR_SWITCH As Integer = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)


    Public g_bIsEnterSystem As Boolean

    '是否远程连接（TRUE:远程，FALSE：本地）
    Public g_bRemoteConnect As Boolean = False '默认本地

    ''' <summary>
    ''' One As clause applies to every name in the list, so all these counters are Integer starting
    ''' at 0.
    ''' </summary>
    Public firec, faultc, isoc, startc, switchc As Integer
    Public feedbackc, supervisec, testc, otherc As Integer
    Public alarmc As Integer
    Public elecc As Integer
    Public errorc As Integer
    Public guardc As Integer


    Public Sub Main_Renamed()
        FrmMain.Show()
        ' The main form is shown first so that it can own the login form, which is shown modeless.
        VB6.ShowForm(FrmLogin, VB6.FormShowConstants.Modeless, FrmMain)
    End Sub

    '对字符串加前置零的函数(左补零)
    Public Function MakeupZero(ByRef str_Renamed As String, Optional ByRef Char_Renamed As String = "0", _
    Optional ByRef Length As Integer = 2, Optional ByRef direction As Integer = 1) As String
        On Error GoTo Enderr
        ' Implicit String-to-Char conversion keeps only the first character of Char_Renamed, and
        ' padding always has Length characters.
        Dim padding As New String(Char_Renamed, Length)
        If direction = 1 Then
            ' If str is as long as Length or longer, no padding is added and str is kept whole.
            MakeupZero = VB.Left(padding, Math.Max(0, Length - Len(str_Renamed))) & str_Renamed
        Else
            ' Any direction other than 1 pads on the right: "7" with defaults gives "7" &
            ' Right("00", 1) = "70".
            MakeupZero = str_Renamed & VB.Right(padding, Math.Max(0, Length - Len(str_Renamed)))
        End If
        Exit Function

Enderr:
        ' On error the result is the padding alone, without the input string.
        MakeupZero = padding
    End Function

    ''' <summary>
    ''' Returns True as soon as a "*" is found; any exception, such as a Nothing argument, returns
    ''' False.
    ''' </summary>
    Function FindStar(ByVal deviceNumber As String) As Boolean
        Try
            Dim bFind As Boolean = False
            ' The counter is a Byte, so the loop bound must fit 0 to 255; an empty string gives
            ' -1, which raises an overflow that the Catch turns into False.
            For i As Byte = 0 To deviceNumber.Length - 1
                If deviceNumber(i) = "*" Then
                    bFind = True
                    Exit For
                End If
            Next
            FindStar = bFind
        Catch ex As Exception
            FindStar = False
        End Try
    End Function


    ''' <summary>
    ''' Writes the DisableTaskMgr policy under HKLM through the managed registry API, creating the
    ''' Policies\System key if it is missing.
    ''' </summary>
    Sub HandleTaskMgr(ByVal bIsEnable As Boolean)
        'HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Policies\System
        '键值名：DisableTaskMgr ,类型REG_DWORD
        '禁用任务管理器，值数据为 1；允许任务管理器，值数据为0
        Dim r1 As New Security.Permissions.RegistryPermission(Security.Permissions.RegistryPermissionAccess.AllAccess, "Software\Microsoft\Windows\CurrentVersion\Policies\System\DisableTaskMgr")

        Dim xKey As Microsoft.Win32.RegistryKey
        ' Opening a key under HKLM for writing needs administrator rights; without them the call
        ' raises an exception, which propagates to the caller.
        xKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Policies\System", True)
        If xKey Is Nothing Then
            xKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Policies\System")
        End If
        If bIsEnable Then
            ' SetValue with an Integer stores a REG_DWORD, the type this policy value uses.
            xKey.SetValue("DisableTaskMgr", 0)
        Else
            xKey.SetValue("DisableTaskMgr", 1)

        End If
        xKey.Close()
    End Sub

    ''' <summary>
    ''' Sets the Explorer NoSaveSettings policy under HKLM through the ANSI Win32 calls declared
    ''' above, in the order open, set, close.
    ''' </summary>
    Public Sub HandleSys(bIsEnable As Boolean)
        'noclose 0：ON 1: OFF

        If bIsEnable Then
            Dim hKey, lDisposition As Long
            Dim str As String
            Dim keyname As String = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer" ' 注册表中的路径
            RegOpenKeyEx(HKEY_LOCAL_MACHINE, keyname, 0, KEY_SET_VALUE, hKey)
            str = "NoSaveSettings" ' 键名
            ' lDisposition is still at its default of 0 here, so this branch writes 0; cbData 4 is
            ' the byte size of a DWORD.
            RegSetValueEx(hKey, str, 0, REG_DWORD, lDisposition, 4) ' lDisposition 键值
            RegCloseKey(hKey)
        Else
            Dim hKey, lDisposition As Long
            Dim str As String
            Dim keyname As String = "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer" ' 注册表中的路径
            RegOpenKeyEx(HKEY_LOCAL_MACHINE, keyname, 0, KEY_SET_VALUE, hKey)
            str = "NoSaveSettings" ' 键名
            ' This branch differs from the other only in writing 1 instead of 0.
            lDisposition = 1
            RegSetValueEx(hKey, str, 0, REG_DWORD, lDisposition, 4) ' lDisposition 键值
            RegCloseKey(hKey)
        End If
    End Sub


End Module
