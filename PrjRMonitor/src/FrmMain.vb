' Main window of a Windows Forms monitoring application. The designer-style part declares the
' form's controls: picture boxes, buttons, a tree view, context menus, timers and list column
' headers. `Main` starts the message loop on the form's default instance. The fields below hold
' state shared across the whole form: alarm, fault, isolation and mute flags, zoom and
' splitter-drag positions, a socket client, and the Win32 tree-view constants used to restyle and
' query the `TreeView` control through window messages.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base `Form` must be constructed before `InitializeComponent` creates child controls
		' and sets properties on it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' `Disposing` is True only on an explicit `Dispose` call, so managed components are
		' released only then; on the finalizer path only the base cleanup runs.
		If Disposing Then
			' `components` stays Nothing when the designer adds no component that needs a
			' container, so the check avoids a `NullReferenceException`.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths so the window handle and the base form's resources are
		' always released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' `WithEvents` lets methods bind to these controls' events with `Handles` clauses; reassigning
	''' a field moves the handlers to the new object.
	''' </summary>
	Public WithEvents ImgNoteClick As System.Windows.Forms.PictureBox
	Public WithEvents ImgNote As System.Windows.Forms.PictureBox
    Public WithEvents PicNote As System.Windows.Forms.Panel
	''' <summary>
	''' Nine column headers, numbered 1 to 9, declared as separate fields.
	''' </summary>
	Public WithEvents _ListNote_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_8 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ListNote_ColumnHeader_9 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' These use the older `ContextMenu`/`MenuItem` API; a `MenuItem` raises `Click` only once it
    ''' is placed in a menu.
    ''' </summary>
    Public WithEvents conmenuOpt As System.Windows.Forms.ContextMenu
	Public WithEvents menuProperty As System.Windows.Forms.MenuItem
	Public WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Public WithEvents menuStart As System.Windows.Forms.MenuItem
	Public WithEvents menuStop As System.Windows.Forms.MenuItem
	Public WithEvents menuIso As System.Windows.Forms.MenuItem
	Public WithEvents menuRelease As System.Windows.Forms.MenuItem
    Public WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Public WithEvents conmenuPageopt As System.Windows.Forms.ContextMenu
	Public WithEvents menuLockZone As System.Windows.Forms.MenuItem
	Public WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Public WithEvents meunFirstZone As System.Windows.Forms.MenuItem
	Public WithEvents meunNextZone As System.Windows.Forms.MenuItem
	Public WithEvents meunPrveZone As System.Windows.Forms.MenuItem
	Public WithEvents meunLastZone As System.Windows.Forms.MenuItem
	Public WithEvents MenuItem10 As System.Windows.Forms.MenuItem
	Public WithEvents menuLargeZone As System.Windows.Forms.MenuItem
	Public WithEvents menuSmallZone As System.Windows.Forms.MenuItem
	Public WithEvents menuNormalZone As System.Windows.Forms.MenuItem
	Public WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Public WithEvents menuShowProperty As System.Windows.Forms.MenuItem
	Public WithEvents MenuItem16 As System.Windows.Forms.MenuItem
	Public WithEvents menuFindDev As System.Windows.Forms.MenuItem

    Public WithEvents PicLogo As System.Windows.Forms.PictureBox
    Public WithEvents picFault1 As System.Windows.Forms.PictureBox
    Public WithEvents picIso1 As System.Windows.Forms.PictureBox
    Public WithEvents picGard As System.Windows.Forms.PictureBox
    Public WithEvents btnGard As System.Windows.Forms.Button
    Public WithEvents labSjInfo As System.Windows.Forms.LinkLabel
    Public WithEvents btnReset As System.Windows.Forms.Button
    Public WithEvents picComm As System.Windows.Forms.PictureBox
    Public WithEvents btnComm As System.Windows.Forms.Button
    Public WithEvents picFire1 As System.Windows.Forms.PictureBox
    Public WithEvents picAction As System.Windows.Forms.PictureBox
    Public WithEvents btnAction As System.Windows.Forms.Button
    Public WithEvents picFire As System.Windows.Forms.PictureBox
    Public WithEvents btnFire As System.Windows.Forms.Button
    Public WithEvents picFault As System.Windows.Forms.PictureBox
    Public WithEvents picIso As System.Windows.Forms.PictureBox
    Public WithEvents btnIso As System.Windows.Forms.Button
    Public WithEvents btnFault As System.Windows.Forms.Button
    Public WithEvents btnPrve As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents btnLast As System.Windows.Forms.Button
    Public WithEvents btnLarge As System.Windows.Forms.Button
    Public WithEvents btnSmall As System.Windows.Forms.Button
    Public WithEvents btFirst As System.Windows.Forms.Button
    Public WithEvents chkAtuo As System.Windows.Forms.CheckBox
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents TreeView As System.Windows.Forms.TreeView
    Public WithEvents BGPic As System.Windows.Forms.PictureBox
    Public WithEvents PicBack As System.Windows.Forms.PictureBox
    Public WithEvents imgFV1 As System.Windows.Forms.PictureBox
    Public WithEvents imgFV2 As System.Windows.Forms.PictureBox
    Public WithEvents imgFH1 As System.Windows.Forms.PictureBox
    Public WithEvents imgFH2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' `System.Windows.Forms.Timer` ticks on the UI thread, so its handlers can touch controls
    ''' without `Invoke`, but a long handler blocks the interface.
    ''' </summary>
    Public WithEvents TimerFlash As System.Windows.Forms.Timer
    Public WithEvents imgCon11 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon12 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon13 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon21 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon31 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon23 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon32 As System.Windows.Forms.PictureBox
    Public WithEvents imgCon33 As System.Windows.Forms.PictureBox
    Public WithEvents timerReset As System.Windows.Forms.Timer
    Public WithEvents TimerRemote As System.Windows.Forms.Timer
    Public WithEvents LabOthers As System.Windows.Forms.Label
    Public WithEvents btnMute As System.Windows.Forms.Button
    Public WithEvents btnTime As System.Windows.Forms.Button
    Public WithEvents btnRecord As System.Windows.Forms.Button
    Public WithEvents btnStatus As System.Windows.Forms.Button
    Public WithEvents btnCntOpt As System.Windows.Forms.Button
    Public WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Public WithEvents picComm1 As System.Windows.Forms.PictureBox
    Public WithEvents picGard1 As System.Windows.Forms.PictureBox
    Public WithEvents picAction1 As System.Windows.Forms.PictureBox
#End Region

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the
    ''' clipboard, drag-and-drop and common dialogs.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()
        ' `My.Forms.FrmMain` creates the default instance on first access; `Application.Run` shows
        ' it and returns only when that form closes.
        System.Windows.Forms.Application.Run(My.Forms.FrmMain)
    End Sub
    ''' <summary>
    ''' Integer fields start at 0 and Boolean fields at False until assigned.
    ''' </summary>
    Private m_zoneindex As Integer
    Private m_splashcount As Integer

    Private m_bShow As Boolean
    Private m_bMousedown As Boolean
    Private m_oldx As Integer
    Private m_oldy As Integer
    Public m_bCancle As Boolean
    Private m_lockzone As Boolean
    Private m_rate As Integer
    Private m_bExit As Boolean
    Private m_bSendFire As Boolean = False
    ''' <summary>
    ''' Starts as the three-character string "000" rather than Nothing, so string operations on it
    ''' do not fail before the first assignment.
    ''' </summary>
    Private confirm As String = "000"
    Private m_bFire As Boolean
    Private m_bSwitch As Boolean
    Private m_bFeedback As Boolean '反馈指令
    Private m_bFault As Boolean
    Private m_bIso As Boolean
    Private m_bTest As Boolean
    Private m_bAction As Boolean
    Private m_bCommError As Boolean
    Private m_bGuard As Boolean
    Private m_bError As Boolean
    Private m_bRemote As Boolean

    ''' <summary>
    ''' Public fields like this one can be read and changed by other forms through the default
    ''' instance.
    ''' </summary>
    Public m_Confirm As Integer = 0
    Private m_nCount As Integer
    Public m_bIsMornitor As Boolean

    ''' <summary>
    ''' Declared `WithEvents` so the client's events can be handled here with `Handles
    ''' m_client.&lt;event&gt;`.
    ''' </summary>
    Dim WithEvents m_client As SocketLibrary.Client
    Private m_bIsFold As Boolean
    ''' <summary>
    ''' Index passed to `GetWindowLong`/`SetWindowLong` to read or replace a window's style bits.
    ''' </summary>
    Private Const GWL_STYLE As Integer = (-16)
    ''' <summary>
    ''' System colour indices accepted by `GetSysColor`: 5 is the window background, 8 is the window
    ''' text.
    ''' </summary>
    Const COLOR_WINDOW As Integer = 5
    Const COLOR_WINDOWTEXT As Integer = 8
    ''' <summary>
    ''' Unsuffixed VB hex literals that fit in 32 bits are Integer and read as two's complement, so
    ''' `&amp;HFFFF0000` is -65536 and `TVI_LAST` is -65534.
    ''' </summary>
    Private Const TVI_ROOT As Integer = &HFFFF0000
    Private Const TVI_FIRST As Integer = &HFFFF0001
    Private Const TVI_LAST As Integer = &HFFFF0002
    Private Const TVI_SORT As Integer = &HFFFF0003
    ''' <summary>
    ''' Mask bit telling `TVM_GETITEM`/`TVM_SETITEM` that the item structure's state and state-mask
    ''' fields are in use.
    ''' </summary>
    Private Const TVIF_STATE As Integer = &H8
    ''' <summary>
    ''' Tree-view style bits that are ORed into, or masked out of, the value read with `GWL_STYLE`.
    ''' </summary>
    Private Const TVS_HASLINES As Integer = 2
    Private Const TVS_FULLROWSELECT As Integer = &H1000
    ''' <summary>
    ''' Item state bit; `TVIS_BOLD` must also be set in the state mask for `TVM_SETITEM` to change
    ''' it.
    ''' </summary>
    Private Const TVIS_BOLD As Integer = &H10
    ''' <summary>
    ''' Tree-view message numbers are offsets from `TV_FIRST` (4352), e.g. `TVM_GETNEXTITEM` = 4352
    ''' + 10 = 4362 (&amp;H110A) and `TVM_SETBKCOLOR` = 4381 (&amp;H111D).
    ''' </summary>
    Private Const TV_FIRST As Integer = &H1100
    Private Const TVM_GETNEXTITEM As Integer = TV_FIRST + 10
    Private Const TVM_GETITEM As Integer = TV_FIRST + 12
    Private Const TVM_SETITEM As Integer = TV_FIRST + 13
    Private Const TVM_SETBKCOLOR As Integer = TV_FIRST + 29
    Private Const TVM_SETTEXTCOLOR As Integer = TV_FIRST + 30
    Private Const TVM_GETBKCOLOR As Integer = TV_FIRST + 31
    Private Const TVM_GETTEXTCOLOR As Integer = TV_FIRST + 32

    ''' <summary>
    ''' Values for the wParam of `TVM_GETNEXTITEM` that choose which related item is returned, e.g.
    ''' `TVGN_CHILD` gives the first child of the item in lParam and `TVGN_CARET` gives the selected
    ''' item.
    ''' </summary>
    Private Const TVGN_ROOT As Integer = &H0
    Private Const TVGN_NEXT As Integer = &H1
    Private Const TVGN_PREVIOUS As Integer = &H2
    Private Const TVGN_PARENT As Integer = &H3
    Private Const TVGN_CHILD As Integer = &H4
    Private Const TVGN_FIRSTVISIBLE As Integer = &H5
    Private Const TVGN_NEXTVISIBLE As Integer = &H6
    Private Const TVGN_PREVIOUSVISIBLE As Integer = &H7
    Private Const TVGN_DROPHILITE As Integer = &H8
    Private Const TVGN_CARET As Integer = &H9
    Public m_gxoff As System.Drawing.Graphics      '定义GDI+的绘图环境
    Public m_bmpbk As System.Drawing.Bitmap       '内存中的缓冲位图
    ''' <summary>
    ''' Holds a `ClsDevice` reference that stays Nothing until assigned.
    ''' </summary>
    Private m_tmpdev As ClsDevice
    ''' <summary>
    ''' All three are declared on one line as Integer; the rate of each zoom step is in m_ratearr.
    ''' </summary>
    Private Zoomx As Integer, Zoomy As Integer, MAXZOOM As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until `ReDim`; indexing it earlier throws
    ''' `NullReferenceException`.
    ''' </summary>
    Private m_ratearr() As Single
    Private Const MAXICOSIZE As Integer = 32    '定义整体比例控制时的最大图符大小
    Dim mmcount As Integer

    Public timecount As Integer ' 定义容器，放置倒计时时间点
    Public timecount1 As Integer ' 定义容器，放置倒计时时间点
    Public m_bConfirm As Boolean
    Public m_bconfirmok As Boolean
    ''' <summary>
    ''' These two references stay Nothing until assigned, so code reading them must check for
    ''' Nothing first.
    ''' </summary>
    Public m_firstalarmdev As ClsDevice
    Public m_firstalarmzone As ClsZone
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string.
    ''' </summary>
    Public m_soundfile As String
    Public m_bmute As Boolean
    Public m_bGmute As Boolean
    Public m_bTuoDong As Boolean
    Private bcntfault As Boolean
    Public m_soundstat As ClsLanrorexFire.DEVSTAT
    ''' <summary>
    ''' A Byte holds 0 to 255; assigning a larger value throws `OverflowException` when overflow
    ''' checks are on.
    ''' </summary>
    Public m_nZoneType As Byte
    Dim strType As String

    ''' <summary>
    ''' Flags for an active splitter drag, horizontal and vertical, paired with the last pointer
    ''' positions stored below.
    ''' </summary>
    Private m_bSplitterHDown As Boolean
    Private m_bSplitterVDown As Boolean
    Private m_SplitYOldPos As Single
    Private m_SplitXOldPos As Single
    Private m_dlbLimit As Single '最小宽、高

    ''' <summary>
    ''' Tree-pane visibility and layout values: the saved tree width and frame height and top are
    ''' Integer pixel values.
    ''' </summary>
    Private m_bIsTreeHide As Boolean
    Private m_bIsFirst As Boolean
    Private m_bIsFold1 As Boolean
    Private m_nTreeWidth As Integer
    Private m_nStatus As Integer
    Private m_nFrameHeight As Integer
    Private m_nFrameTop As Integer
End Class
