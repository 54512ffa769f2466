Partial Friend Class FrmMain
	Inherits System.Windows.Forms.Form
	Public WithEvents ListNote As System.Windows.Forms.ListView
	Public WithEvents Labsupervise As System.Windows.Forms.Label
	Public WithEvents LabStart As System.Windows.Forms.Label
	Public WithEvents LabIsolate As System.Windows.Forms.Label
	Public WithEvents LabFault As System.Windows.Forms.Label
	Public WithEvents LabAction As System.Windows.Forms.Label
	Public WithEvents LabAlarm As System.Windows.Forms.Label
	Public WithEvents FrameNote As System.Windows.Forms.Panel
	Public WithEvents ImageList As System.Windows.Forms.ImageList
	Public WithEvents Image2 As System.Windows.Forms.PictureBox
	Public WithEvents PicTree As System.Windows.Forms.Panel
	Public WithEvents ComCnt As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_6 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_5 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_4 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_3 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_2 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_1 As System.Windows.Forms.Label
	Public WithEvents _LabelInfo_0 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents PicCntInfor As System.Windows.Forms.Panel
	Public WithEvents Timerlog As System.Windows.Forms.Timer
    Public WithEvents TimerConnect As System.Windows.Forms.Timer
    Public WithEvents TimerStatus As System.Windows.Forms.Timer
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents VScroll_Renamed As System.Windows.Forms.VScrollBar
	Public WithEvents CmdSpace As System.Windows.Forms.Button
	Public WithEvents HScroll_Renamed As System.Windows.Forms.HScrollBar
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Imagepic As System.Windows.Forms.PictureBox
	Public WithEvents PicContainerRight As System.Windows.Forms.Panel
	Public WithEvents TimerDraw As System.Windows.Forms.Timer
    Public WithEvents _StatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _StatusBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _StatusBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _StatusBar_Panel4 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _StatusBar_Panel5 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents ImageListDevIconsold As System.Windows.Forms.ImageList
    Public WithEvents ImageListDevIcons As System.Windows.Forms.ImageList
    Public WithEvents ImgList1 As System.Windows.Forms.ImageList
    Public WithEvents ImgTree As System.Windows.Forms.PictureBox
	Public WithEvents LabelInfo As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents ShapeScale As System.Windows.Forms.Label
    Public WithEvents Labelbm As System.Windows.Forms.Label
    Public WithEvents ImgList As System.Windows.Forms.ImageList
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
		Me.PicNote = New System.Windows.Forms.Panel
		Me.ImgNoteClick = New System.Windows.Forms.PictureBox
		Me.ImgNote = New System.Windows.Forms.PictureBox
		Me.FrameNote = New System.Windows.Forms.Panel
		Me.LabOthers = New System.Windows.Forms.Label
		Me.ListNote = New System.Windows.Forms.ListView
		Me._ListNote_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_8 = New System.Windows.Forms.ColumnHeader
		Me._ListNote_ColumnHeader_9 = New System.Windows.Forms.ColumnHeader
		Me.Labsupervise = New System.Windows.Forms.Label
		Me.LabAction = New System.Windows.Forms.Label
		Me.LabStart = New System.Windows.Forms.Label
		Me.LabIsolate = New System.Windows.Forms.Label
		Me.LabFault = New System.Windows.Forms.Label
		Me.LabAlarm = New System.Windows.Forms.Label
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.PicTree = New System.Windows.Forms.Panel
		Me.Image2 = New System.Windows.Forms.PictureBox
		Me.PicCntInfor = New System.Windows.Forms.Panel
		Me.ComCnt = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me._LabelInfo_6 = New System.Windows.Forms.Label
		Me._LabelInfo_5 = New System.Windows.Forms.Label
		Me._LabelInfo_4 = New System.Windows.Forms.Label
		Me._LabelInfo_3 = New System.Windows.Forms.Label
		Me._LabelInfo_2 = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me._LabelInfo_1 = New System.Windows.Forms.Label
		Me._LabelInfo_0 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Timerlog = New System.Windows.Forms.Timer(Me.components)
		Me.TimerConnect = New System.Windows.Forms.Timer(Me.components)
		Me.TimerStatus = New System.Windows.Forms.Timer(Me.components)
		Me.PicContainerRight = New System.Windows.Forms.Panel
		Me.imgFV1 = New System.Windows.Forms.PictureBox
		Me.imgFV2 = New System.Windows.Forms.PictureBox
		Me.imgFH1 = New System.Windows.Forms.PictureBox
		Me.imgFH2 = New System.Windows.Forms.PictureBox
		Me.imgCon33 = New System.Windows.Forms.PictureBox
		Me.imgCon32 = New System.Windows.Forms.PictureBox
		Me.imgCon23 = New System.Windows.Forms.PictureBox
		Me.imgCon31 = New System.Windows.Forms.PictureBox
		Me.imgCon21 = New System.Windows.Forms.PictureBox
		Me.imgCon13 = New System.Windows.Forms.PictureBox
		Me.imgCon12 = New System.Windows.Forms.PictureBox
		Me.imgCon11 = New System.Windows.Forms.PictureBox
		Me.PicBack = New System.Windows.Forms.PictureBox
		Me.Labelbm = New System.Windows.Forms.Label
		Me.BGPic = New System.Windows.Forms.PictureBox
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.ShapeScale = New System.Windows.Forms.Label
		Me.CmdSpace = New System.Windows.Forms.Button
		Me.HScroll_Renamed = New System.Windows.Forms.HScrollBar
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.VScroll_Renamed = New System.Windows.Forms.VScrollBar
		Me.Imagepic = New System.Windows.Forms.PictureBox
		Me.TimerDraw = New System.Windows.Forms.Timer(Me.components)
		Me.StatusBar = New System.Windows.Forms.StatusStrip
		Me._StatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me._StatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
		Me._StatusBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
		Me._StatusBar_Panel4 = New System.Windows.Forms.ToolStripStatusLabel
		Me._StatusBar_Panel5 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ImageListDevIconsold = New System.Windows.Forms.ImageList(Me.components)
		Me.ImageListDevIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.ImgList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.ImgTree = New System.Windows.Forms.PictureBox
		Me.LabelInfo = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.conmenuOpt = New System.Windows.Forms.ContextMenu
		Me.menuProperty = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.menuStart = New System.Windows.Forms.MenuItem
		Me.menuStop = New System.Windows.Forms.MenuItem
		Me.menuIso = New System.Windows.Forms.MenuItem
		Me.menuRelease = New System.Windows.Forms.MenuItem
		Me.MenuItem17 = New System.Windows.Forms.MenuItem
		Me.conmenuPageopt = New System.Windows.Forms.ContextMenu
		Me.menuLockZone = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.meunFirstZone = New System.Windows.Forms.MenuItem
		Me.meunNextZone = New System.Windows.Forms.MenuItem
		Me.meunPrveZone = New System.Windows.Forms.MenuItem
		Me.meunLastZone = New System.Windows.Forms.MenuItem
		Me.MenuItem10 = New System.Windows.Forms.MenuItem
		Me.menuLargeZone = New System.Windows.Forms.MenuItem
		Me.menuSmallZone = New System.Windows.Forms.MenuItem
		Me.menuNormalZone = New System.Windows.Forms.MenuItem
		Me.MenuItem14 = New System.Windows.Forms.MenuItem
		Me.menuShowProperty = New System.Windows.Forms.MenuItem
		Me.MenuItem16 = New System.Windows.Forms.MenuItem
		Me.menuFindDev = New System.Windows.Forms.MenuItem
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.PicLogo = New System.Windows.Forms.PictureBox
		Me.picFault1 = New System.Windows.Forms.PictureBox
		Me.picIso1 = New System.Windows.Forms.PictureBox
		Me.picGard = New System.Windows.Forms.PictureBox
		Me.btnGard = New System.Windows.Forms.Button
		Me.labSjInfo = New System.Windows.Forms.LinkLabel
		Me.btnReset = New System.Windows.Forms.Button
		Me.picComm = New System.Windows.Forms.PictureBox
		Me.btnComm = New System.Windows.Forms.Button
		Me.picFire1 = New System.Windows.Forms.PictureBox
		Me.picAction = New System.Windows.Forms.PictureBox
		Me.btnAction = New System.Windows.Forms.Button
		Me.picFire = New System.Windows.Forms.PictureBox
		Me.btnFire = New System.Windows.Forms.Button
		Me.picFault = New System.Windows.Forms.PictureBox
		Me.picIso = New System.Windows.Forms.PictureBox
		Me.btnIso = New System.Windows.Forms.Button
		Me.btnFault = New System.Windows.Forms.Button
		Me.btnPrve = New System.Windows.Forms.Button
		Me.btnNext = New System.Windows.Forms.Button
		Me.btnLast = New System.Windows.Forms.Button
		Me.btnLarge = New System.Windows.Forms.Button
		Me.btnSmall = New System.Windows.Forms.Button
		Me.btFirst = New System.Windows.Forms.Button
		Me.chkAtuo = New System.Windows.Forms.CheckBox
		Me.btnExit = New System.Windows.Forms.Button
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.TreeView = New System.Windows.Forms.TreeView
		Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
		Me.TimerFlash = New System.Windows.Forms.Timer(Me.components)
		Me.timerReset = New System.Windows.Forms.Timer(Me.components)
		Me.TimerRemote = New System.Windows.Forms.Timer(Me.components)
		Me.btnMute = New System.Windows.Forms.Button
		Me.btnTime = New System.Windows.Forms.Button
		Me.btnRecord = New System.Windows.Forms.Button
		Me.btnStatus = New System.Windows.Forms.Button
		Me.btnCntOpt = New System.Windows.Forms.Button
		Me.picComm1 = New System.Windows.Forms.PictureBox
		Me.picGard1 = New System.Windows.Forms.PictureBox
		Me.picAction1 = New System.Windows.Forms.PictureBox
		Me.PicNote.SuspendLayout()
		CType(Me.ImgNoteClick, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ImgNote, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FrameNote.SuspendLayout()
		Me.PicTree.SuspendLayout()
		CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PicCntInfor.SuspendLayout()
		Me.PicContainerRight.SuspendLayout()
		CType(Me.imgFV1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgFV2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgFH1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgFH2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgCon11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicBack, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BGPic, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Imagepic, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusBar.SuspendLayout()
		CType(Me.ImgTree, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.LabelInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picFault1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picIso1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picGard, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picComm, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picFire1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picAction, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picFire, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picFault, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picIso, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picComm1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picGard1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picAction1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PicNote
		'
		Me.PicNote.BackColor = System.Drawing.SystemColors.Window
		Me.PicNote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PicNote.Controls.Add(Me.ImgNoteClick)
		Me.PicNote.Cursor = System.Windows.Forms.Cursors.Default
		Me.PicNote.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PicNote.Location = New System.Drawing.Point(164, 386)
		Me.PicNote.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PicNote.Name = "PicNote"
		Me.PicNote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PicNote.Size = New System.Drawing.Size(849, 11)
		Me.PicNote.TabIndex = 29
		Me.PicNote.TabStop = True
		'
		'ImgNoteClick
		'
		Me.ImgNoteClick.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImgNoteClick.Image = CType(resources.GetObject("ImgNoteClick.Image"), System.Drawing.Image)
		Me.ImgNoteClick.Location = New System.Drawing.Point(392, 0)
		Me.ImgNoteClick.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ImgNoteClick.Name = "ImgNoteClick"
		Me.ImgNoteClick.Size = New System.Drawing.Size(43, 10)
		Me.ImgNoteClick.TabIndex = 0
		Me.ImgNoteClick.TabStop = False
		'
		'ImgNote
		'
		Me.ImgNote.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImgNote.Location = New System.Drawing.Point(44, 30)
		Me.ImgNote.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ImgNote.Name = "ImgNote"
		Me.ImgNote.Size = New System.Drawing.Size(169, 9)
		Me.ImgNote.TabIndex = 1
		Me.ImgNote.TabStop = False
		'
		'FrameNote
		'
		Me.FrameNote.BackColor = System.Drawing.Color.LightSteelBlue
		Me.FrameNote.Controls.Add(Me.LabOthers)
		Me.FrameNote.Controls.Add(Me.ListNote)
		Me.FrameNote.Controls.Add(Me.Labsupervise)
		Me.FrameNote.Controls.Add(Me.LabAction)
		Me.FrameNote.Controls.Add(Me.ImgNote)
		Me.FrameNote.Controls.Add(Me.LabStart)
		Me.FrameNote.Controls.Add(Me.LabIsolate)
		Me.FrameNote.Controls.Add(Me.LabFault)
		Me.FrameNote.Controls.Add(Me.LabAlarm)
		Me.FrameNote.Cursor = System.Windows.Forms.Cursors.Default
		Me.FrameNote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameNote.Location = New System.Drawing.Point(165, 410)
		Me.FrameNote.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.FrameNote.Name = "FrameNote"
		Me.FrameNote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameNote.Size = New System.Drawing.Size(861, 130)
		Me.FrameNote.TabIndex = 21
		'
		'LabOthers
		'
		Me.LabOthers.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabOthers.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabOthers.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabOthers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabOthers.Location = New System.Drawing.Point(463, 0)
		Me.LabOthers.Name = "LabOthers"
		Me.LabOthers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabOthers.Size = New System.Drawing.Size(75, 17)
		Me.LabOthers.TabIndex = 36
		Me.LabOthers.Text = "Others"
		'
		'ListNote
		'
		Me.ListNote.Activation = System.Windows.Forms.ItemActivation.OneClick
		Me.ListNote.BackColor = System.Drawing.SystemColors.Window
		Me.ListNote.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ListNote_ColumnHeader_1, Me._ListNote_ColumnHeader_2, Me._ListNote_ColumnHeader_3, Me._ListNote_ColumnHeader_4, Me._ListNote_ColumnHeader_5, Me._ListNote_ColumnHeader_6, Me._ListNote_ColumnHeader_7, Me._ListNote_ColumnHeader_8, Me._ListNote_ColumnHeader_9})
		Me.ListNote.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.ListNote.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ListNote.FullRowSelect = True
		Me.ListNote.GridLines = True
		Me.ListNote.Location = New System.Drawing.Point(1, 19)
		Me.ListNote.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ListNote.Name = "ListNote"
		Me.ListNote.Size = New System.Drawing.Size(693, 113)
		Me.ListNote.TabIndex = 22
		Me.ListNote.UseCompatibleStateImageBehavior = False
		Me.ListNote.View = System.Windows.Forms.View.Details
		'
		'_ListNote_ColumnHeader_1
		'
		Me._ListNote_ColumnHeader_1.Text = "ID"
		Me._ListNote_ColumnHeader_1.Width = 50
		'
		'_ListNote_ColumnHeader_2
		'
		Me._ListNote_ColumnHeader_2.Text = "Occur Time"
		Me._ListNote_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_2.Width = 150
		'
		'_ListNote_ColumnHeader_3
		'
		Me._ListNote_ColumnHeader_3.Text = "Panel ID"
		Me._ListNote_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_3.Width = 80
		'
		'_ListNote_ColumnHeader_4
		'
		Me._ListNote_ColumnHeader_4.Text = "Position"
		Me._ListNote_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_4.Width = 150
		'
		'_ListNote_ColumnHeader_5
		'
		Me._ListNote_ColumnHeader_5.Text = "Device Code"
		Me._ListNote_ColumnHeader_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_5.Width = 90
		'
		'_ListNote_ColumnHeader_6
		'
		Me._ListNote_ColumnHeader_6.Text = "Device Type"
		Me._ListNote_ColumnHeader_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_6.Width = 100
		'
		'_ListNote_ColumnHeader_7
		'
		Me._ListNote_ColumnHeader_7.Text = "Onecode"
		Me._ListNote_ColumnHeader_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_7.Width = 70
		'
		'_ListNote_ColumnHeader_8
		'
		Me._ListNote_ColumnHeader_8.Text = "LoopNo"
		Me._ListNote_ColumnHeader_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_8.Width = 70
		'
		'_ListNote_ColumnHeader_9
		'
		Me._ListNote_ColumnHeader_9.Text = "ZoneNo"
		Me._ListNote_ColumnHeader_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._ListNote_ColumnHeader_9.Width = 70
		'
		'Labsupervise
		'
		Me.Labsupervise.BackColor = System.Drawing.Color.LightSteelBlue
		Me.Labsupervise.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Labsupervise.Cursor = System.Windows.Forms.Cursors.Default
		Me.Labsupervise.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Labsupervise.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Labsupervise.Location = New System.Drawing.Point(230, 0)
		Me.Labsupervise.Name = "Labsupervise"
		Me.Labsupervise.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Labsupervise.Size = New System.Drawing.Size(88, 17)
		Me.Labsupervise.TabIndex = 33
		Me.Labsupervise.Text = "Supervise"
		'
		'LabAction
		'
		Me.LabAction.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabAction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabAction.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabAction.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabAction.Location = New System.Drawing.Point(155, 0)
		Me.LabAction.Name = "LabAction"
		Me.LabAction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabAction.Size = New System.Drawing.Size(75, 17)
		Me.LabAction.TabIndex = 24
		Me.LabAction.Text = "Active"
		'
		'LabStart
		'
		Me.LabStart.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabStart.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabStart.Location = New System.Drawing.Point(78, 0)
		Me.LabStart.Name = "LabStart"
		Me.LabStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabStart.Size = New System.Drawing.Size(75, 17)
		Me.LabStart.TabIndex = 27
		Me.LabStart.Text = "Start"
		'
		'LabIsolate
		'
		Me.LabIsolate.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabIsolate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabIsolate.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabIsolate.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabIsolate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabIsolate.Location = New System.Drawing.Point(317, 0)
		Me.LabIsolate.Name = "LabIsolate"
		Me.LabIsolate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabIsolate.Size = New System.Drawing.Size(75, 17)
		Me.LabIsolate.TabIndex = 26
		Me.LabIsolate.Text = "Disable"
		'
		'LabFault
		'
		Me.LabFault.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabFault.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabFault.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabFault.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabFault.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabFault.Location = New System.Drawing.Point(393, 0)
		Me.LabFault.Name = "LabFault"
		Me.LabFault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabFault.Size = New System.Drawing.Size(75, 17)
		Me.LabFault.TabIndex = 25
		Me.LabFault.Text = "Trouble"
		'
		'LabAlarm
		'
		Me.LabAlarm.BackColor = System.Drawing.Color.LightSteelBlue
		Me.LabAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabAlarm.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabAlarm.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabAlarm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabAlarm.Location = New System.Drawing.Point(3, 0)
		Me.LabAlarm.Name = "LabAlarm"
		Me.LabAlarm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabAlarm.Size = New System.Drawing.Size(75, 17)
		Me.LabAlarm.TabIndex = 23
		Me.LabAlarm.Text = "Fire"
		'
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageList.Images.SetKeyName(0, "")
		Me.ImageList.Images.SetKeyName(1, "")
		'
		'PicTree
		'
		Me.PicTree.BackColor = System.Drawing.SystemColors.Window
		Me.PicTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PicTree.Controls.Add(Me.Image2)
		Me.PicTree.Cursor = System.Windows.Forms.Cursors.Default
		Me.PicTree.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PicTree.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PicTree.Location = New System.Drawing.Point(147, 111)
		Me.PicTree.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PicTree.Name = "PicTree"
		Me.PicTree.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PicTree.Size = New System.Drawing.Size(8, 459)
		Me.PicTree.TabIndex = 20
		Me.PicTree.TabStop = True
		'
		'Image2
		'
		Me.Image2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
		Me.Image2.Location = New System.Drawing.Point(-1, 222)
		Me.Image2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.Image2.Name = "Image2"
		Me.Image2.Size = New System.Drawing.Size(10, 48)
		Me.Image2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Image2.TabIndex = 0
		Me.Image2.TabStop = False
		'
		'PicCntInfor
		'
		Me.PicCntInfor.BackColor = System.Drawing.SystemColors.Highlight
		Me.PicCntInfor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PicCntInfor.Controls.Add(Me.ComCnt)
		Me.PicCntInfor.Controls.Add(Me.Label2)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_6)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_5)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_4)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_3)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_2)
		Me.PicCntInfor.Controls.Add(Me.Line2)
		Me.PicCntInfor.Controls.Add(Me.Line1)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_1)
		Me.PicCntInfor.Controls.Add(Me._LabelInfo_0)
		Me.PicCntInfor.Controls.Add(Me.Label1)
		Me.PicCntInfor.Cursor = System.Windows.Forms.Cursors.Default
		Me.PicCntInfor.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PicCntInfor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PicCntInfor.Location = New System.Drawing.Point(96, 542)
		Me.PicCntInfor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PicCntInfor.Name = "PicCntInfor"
		Me.PicCntInfor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PicCntInfor.Size = New System.Drawing.Size(917, 24)
		Me.PicCntInfor.TabIndex = 10
		Me.PicCntInfor.TabStop = True
		'
		'ComCnt
		'
		Me.ComCnt.BackColor = System.Drawing.SystemColors.Window
		Me.ComCnt.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComCnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComCnt.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComCnt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComCnt.Location = New System.Drawing.Point(43, 0)
		Me.ComCnt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ComCnt.Name = "ComCnt"
		Me.ComCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComCnt.Size = New System.Drawing.Size(74, 21)
		Me.ComCnt.Sorted = True
		Me.ComCnt.TabIndex = 11
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Yellow
		Me.Label2.Location = New System.Drawing.Point(120, 4)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(41, 17)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "Status:"
		'
		'_LabelInfo_6
		'
		Me._LabelInfo_6.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_6.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_6.ForeColor = System.Drawing.Color.Lime
		Me._LabelInfo_6.Location = New System.Drawing.Point(777, 5)
		Me._LabelInfo_6.Name = "_LabelInfo_6"
		Me._LabelInfo_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_6.Size = New System.Drawing.Size(109, 15)
		Me._LabelInfo_6.TabIndex = 17
		Me._LabelInfo_6.Text = "NAC2 Fault:"
		'
		'_LabelInfo_5
		'
		Me._LabelInfo_5.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_5.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_5.ForeColor = System.Drawing.Color.Lime
		Me._LabelInfo_5.Location = New System.Drawing.Point(668, 4)
		Me._LabelInfo_5.Name = "_LabelInfo_5"
		Me._LabelInfo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_5.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_5.TabIndex = 17
		Me._LabelInfo_5.Text = "NAC1 Fault:"
		'
		'_LabelInfo_4
		'
		Me._LabelInfo_4.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_4.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_4.ForeColor = System.Drawing.Color.Lime
		Me.LabelInfo.SetIndex(Me._LabelInfo_4, CType(4, Short))
		Me._LabelInfo_4.Location = New System.Drawing.Point(569, 5)
		Me._LabelInfo_4.Name = "_LabelInfo_4"
		Me._LabelInfo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_4.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_4.TabIndex = 17
		Me._LabelInfo_4.Text = "Line Fault:"
		'
		'_LabelInfo_3
		'
		Me._LabelInfo_3.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_3.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_3.ForeColor = System.Drawing.Color.Lime
		Me.LabelInfo.SetIndex(Me._LabelInfo_3, CType(3, Short))
		Me._LabelInfo_3.Location = New System.Drawing.Point(454, 5)
		Me._LabelInfo_3.Name = "_LabelInfo_3"
		Me._LabelInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_3.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_3.TabIndex = 16
		Me._LabelInfo_3.Text = "Ground Fault:"
		'
		'_LabelInfo_2
		'
		Me._LabelInfo_2.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_2.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_2.ForeColor = System.Drawing.Color.Lime
		Me.LabelInfo.SetIndex(Me._LabelInfo_2, CType(2, Short))
		Me._LabelInfo_2.Location = New System.Drawing.Point(341, 5)
		Me._LabelInfo_2.Name = "_LabelInfo_2"
		Me._LabelInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_2.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_2.TabIndex = 15
		Me._LabelInfo_2.Text = "Charge Fault:"
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.Color.Yellow
		Me.Line2.Location = New System.Drawing.Point(176, 0)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 20)
		Me.Line2.TabIndex = 19
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.Color.Yellow
		Me.Line1.Location = New System.Drawing.Point(152, 11)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(23, 1)
		Me.Line1.TabIndex = 20
		'
		'_LabelInfo_1
		'
		Me._LabelInfo_1.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_1.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_1.ForeColor = System.Drawing.Color.Lime
		Me.LabelInfo.SetIndex(Me._LabelInfo_1, CType(1, Short))
		Me._LabelInfo_1.Location = New System.Drawing.Point(263, 5)
		Me._LabelInfo_1.Name = "_LabelInfo_1"
		Me._LabelInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_1.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_1.TabIndex = 14
		Me._LabelInfo_1.Text = "BA FAULT:"
		'
		'_LabelInfo_0
		'
		Me._LabelInfo_0.BackColor = System.Drawing.Color.Transparent
		Me._LabelInfo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._LabelInfo_0.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LabelInfo_0.ForeColor = System.Drawing.Color.Lime
		Me.LabelInfo.SetIndex(Me._LabelInfo_0, CType(0, Short))
		Me._LabelInfo_0.Location = New System.Drawing.Point(181, 5)
		Me._LabelInfo_0.Name = "_LabelInfo_0"
		Me._LabelInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LabelInfo_0.Size = New System.Drawing.Size(109, 17)
		Me._LabelInfo_0.TabIndex = 13
		Me._LabelInfo_0.Text = "AC FAULT:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Yellow
		Me.Label1.Location = New System.Drawing.Point(3, 2)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(78, 17)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Panel"
		'
		'TimerConnect
		'
		Me.TimerConnect.Enabled = True
		Me.TimerConnect.Interval = 2000
		'
		'TimerStatus
		'
		Me.TimerStatus.Enabled = True
		Me.TimerStatus.Interval = 500
		'
		'PicContainerRight
		'
		Me.PicContainerRight.AllowDrop = True
		Me.PicContainerRight.AutoScroll = True
		Me.PicContainerRight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.PicContainerRight.BackColor = System.Drawing.SystemColors.Control
		Me.PicContainerRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PicContainerRight.Controls.Add(Me.imgFV1)
		Me.PicContainerRight.Controls.Add(Me.imgFV2)
		Me.PicContainerRight.Controls.Add(Me.imgFH1)
		Me.PicContainerRight.Controls.Add(Me.imgFH2)
		Me.PicContainerRight.Controls.Add(Me.imgCon33)
		Me.PicContainerRight.Controls.Add(Me.imgCon32)
		Me.PicContainerRight.Controls.Add(Me.imgCon23)
		Me.PicContainerRight.Controls.Add(Me.imgCon31)
		Me.PicContainerRight.Controls.Add(Me.imgCon21)
		Me.PicContainerRight.Controls.Add(Me.imgCon13)
		Me.PicContainerRight.Controls.Add(Me.imgCon12)
		Me.PicContainerRight.Controls.Add(Me.imgCon11)
		Me.PicContainerRight.Controls.Add(Me.PicBack)
		Me.PicContainerRight.Controls.Add(Me.Labelbm)
		Me.PicContainerRight.Controls.Add(Me.BGPic)
		Me.PicContainerRight.Controls.Add(Me.Picture1)
		Me.PicContainerRight.Controls.Add(Me.ShapeScale)
		Me.PicContainerRight.Controls.Add(Me.CmdSpace)
		Me.PicContainerRight.Controls.Add(Me.HScroll_Renamed)
		Me.PicContainerRight.Controls.Add(Me.Image1)
		Me.PicContainerRight.Cursor = System.Windows.Forms.Cursors.Default
		Me.PicContainerRight.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PicContainerRight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PicContainerRight.Location = New System.Drawing.Point(184, 106)
		Me.PicContainerRight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PicContainerRight.Name = "PicContainerRight"
		Me.PicContainerRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PicContainerRight.Size = New System.Drawing.Size(540, 203)
		Me.PicContainerRight.TabIndex = 1
		Me.PicContainerRight.TabStop = True
		'
		'imgFV1
		'
		Me.imgFV1.BackColor = System.Drawing.Color.DarkRed
		Me.imgFV1.Location = New System.Drawing.Point(403, 144)
		Me.imgFV1.Name = "imgFV1"
		Me.imgFV1.Size = New System.Drawing.Size(3, 85)
		Me.imgFV1.TabIndex = 214
		Me.imgFV1.TabStop = False
		Me.imgFV1.Visible = False
		'
		'imgFV2
		'
		Me.imgFV2.BackColor = System.Drawing.Color.DarkRed
		Me.imgFV2.Location = New System.Drawing.Point(483, 144)
		Me.imgFV2.Name = "imgFV2"
		Me.imgFV2.Size = New System.Drawing.Size(3, 81)
		Me.imgFV2.TabIndex = 215
		Me.imgFV2.TabStop = False
		Me.imgFV2.Visible = False
		'
		'imgFH1
		'
		Me.imgFH1.BackColor = System.Drawing.Color.DarkRed
		Me.imgFH1.Location = New System.Drawing.Point(403, 144)
		Me.imgFH1.Name = "imgFH1"
		Me.imgFH1.Size = New System.Drawing.Size(83, 3)
		Me.imgFH1.TabIndex = 216
		Me.imgFH1.TabStop = False
		Me.imgFH1.Visible = False
		'
		'imgFH2
		'
		Me.imgFH2.BackColor = System.Drawing.Color.DarkRed
		Me.imgFH2.Location = New System.Drawing.Point(404, 226)
		Me.imgFH2.Name = "imgFH2"
		Me.imgFH2.Size = New System.Drawing.Size(83, 3)
		Me.imgFH2.TabIndex = 217
		Me.imgFH2.TabStop = False
		Me.imgFH2.Visible = False
		'
		'imgCon33
		'
		Me.imgCon33.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon33.Location = New System.Drawing.Point(442, 160)
		Me.imgCon33.Name = "imgCon33"
		Me.imgCon33.Size = New System.Drawing.Size(5, 5)
		Me.imgCon33.TabIndex = 225
		Me.imgCon33.TabStop = False
		Me.imgCon33.Visible = False
		'
		'imgCon32
		'
		Me.imgCon32.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon32.Location = New System.Drawing.Point(415, 160)
		Me.imgCon32.Name = "imgCon32"
		Me.imgCon32.Size = New System.Drawing.Size(5, 5)
		Me.imgCon32.TabIndex = 224
		Me.imgCon32.TabStop = False
		Me.imgCon32.Visible = False
		'
		'imgCon23
		'
		Me.imgCon23.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon23.Location = New System.Drawing.Point(442, 142)
		Me.imgCon23.Name = "imgCon23"
		Me.imgCon23.Size = New System.Drawing.Size(5, 5)
		Me.imgCon23.TabIndex = 223
		Me.imgCon23.TabStop = False
		Me.imgCon23.Visible = False
		'
		'imgCon31
		'
		Me.imgCon31.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon31.Location = New System.Drawing.Point(391, 160)
		Me.imgCon31.Name = "imgCon31"
		Me.imgCon31.Size = New System.Drawing.Size(5, 5)
		Me.imgCon31.TabIndex = 222
		Me.imgCon31.TabStop = False
		Me.imgCon31.Visible = False
		'
		'imgCon21
		'
		Me.imgCon21.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon21.Location = New System.Drawing.Point(391, 142)
		Me.imgCon21.Name = "imgCon21"
		Me.imgCon21.Size = New System.Drawing.Size(5, 5)
		Me.imgCon21.TabIndex = 221
		Me.imgCon21.TabStop = False
		Me.imgCon21.Visible = False
		'
		'imgCon13
		'
		Me.imgCon13.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon13.Location = New System.Drawing.Point(442, 121)
		Me.imgCon13.Name = "imgCon13"
		Me.imgCon13.Size = New System.Drawing.Size(5, 5)
		Me.imgCon13.TabIndex = 220
		Me.imgCon13.TabStop = False
		Me.imgCon13.Visible = False
		'
		'imgCon12
		'
		Me.imgCon12.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon12.Location = New System.Drawing.Point(415, 121)
		Me.imgCon12.Name = "imgCon12"
		Me.imgCon12.Size = New System.Drawing.Size(5, 5)
		Me.imgCon12.TabIndex = 219
		Me.imgCon12.TabStop = False
		Me.imgCon12.Visible = False
		'
		'imgCon11
		'
		Me.imgCon11.BackColor = System.Drawing.Color.DarkBlue
		Me.imgCon11.Location = New System.Drawing.Point(391, 121)
		Me.imgCon11.Name = "imgCon11"
		Me.imgCon11.Size = New System.Drawing.Size(5, 5)
		Me.imgCon11.TabIndex = 218
		Me.imgCon11.TabStop = False
		Me.imgCon11.Visible = False
		'
		'PicBack
		'
		Me.PicBack.BackColor = System.Drawing.SystemColors.Window
		Me.PicBack.Location = New System.Drawing.Point(-5, 48)
		Me.PicBack.Name = "PicBack"
		Me.PicBack.Size = New System.Drawing.Size(218, 186)
		Me.PicBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PicBack.TabIndex = 34
		Me.PicBack.TabStop = False
		Me.PicBack.Visible = False
		'
		'Labelbm
		'
		Me.Labelbm.AutoSize = True
		Me.Labelbm.BackColor = System.Drawing.SystemColors.Control
		Me.Labelbm.Cursor = System.Windows.Forms.Cursors.Default
		Me.Labelbm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Labelbm.Location = New System.Drawing.Point(349, 41)
		Me.Labelbm.Name = "Labelbm"
		Me.Labelbm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Labelbm.Size = New System.Drawing.Size(49, 13)
		Me.Labelbm.TabIndex = 9
		Me.Labelbm.Text = "Label1"
		Me.Labelbm.Visible = False
		'
		'BGPic
		'
		Me.BGPic.BackColor = System.Drawing.SystemColors.Window
		Me.BGPic.Location = New System.Drawing.Point(209, 95)
		Me.BGPic.Name = "BGPic"
		Me.BGPic.Size = New System.Drawing.Size(176, 123)
		Me.BGPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.BGPic.TabIndex = 33
		Me.BGPic.TabStop = False
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Picture1.Location = New System.Drawing.Point(480, 0)
		Me.Picture1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(41, 41)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 5
		Me.Picture1.TabStop = False
		Me.Picture1.Visible = False
		'
		'ShapeScale
		'
		Me.ShapeScale.BackColor = System.Drawing.Color.Transparent
		Me.ShapeScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ShapeScale.Location = New System.Drawing.Point(398, 54)
		Me.ShapeScale.Name = "ShapeScale"
		Me.ShapeScale.Size = New System.Drawing.Size(43, 35)
		Me.ShapeScale.TabIndex = 0
		Me.ShapeScale.Visible = False
		'
		'CmdSpace
		'
		Me.CmdSpace.BackColor = System.Drawing.SystemColors.Control
		Me.CmdSpace.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdSpace.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdSpace.Location = New System.Drawing.Point(530, 382)
		Me.CmdSpace.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.CmdSpace.Name = "CmdSpace"
		Me.CmdSpace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdSpace.Size = New System.Drawing.Size(11, 12)
		Me.CmdSpace.TabIndex = 3
		Me.CmdSpace.UseVisualStyleBackColor = False
		Me.CmdSpace.Visible = False
		'
		'HScroll_Renamed
		'
		Me.HScroll_Renamed.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.HScroll_Renamed.LargeChange = 900
		Me.HScroll_Renamed.Location = New System.Drawing.Point(1, 383)
		Me.HScroll_Renamed.Maximum = 33666
		Me.HScroll_Renamed.Name = "HScroll_Renamed"
		Me.HScroll_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HScroll_Renamed.Size = New System.Drawing.Size(528, 12)
		Me.HScroll_Renamed.SmallChange = 30
		Me.HScroll_Renamed.TabIndex = 2
		Me.HScroll_Renamed.TabStop = True
		Me.HScroll_Renamed.Visible = False
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Location = New System.Drawing.Point(480, 41)
		Me.Image1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(41, 41)
		Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Image1.TabIndex = 8
		Me.Image1.TabStop = False
		Me.Image1.Visible = False
		'
		'VScroll_Renamed
		'
		Me.VScroll_Renamed.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.VScroll_Renamed.LargeChange = 900
		Me.VScroll_Renamed.Location = New System.Drawing.Point(730, 108)
		Me.VScroll_Renamed.Maximum = 33666
		Me.VScroll_Renamed.Name = "VScroll_Renamed"
		Me.VScroll_Renamed.Size = New System.Drawing.Size(10, 233)
		Me.VScroll_Renamed.SmallChange = 30
		Me.VScroll_Renamed.TabIndex = 4
		Me.VScroll_Renamed.TabStop = True
		Me.VScroll_Renamed.Visible = False
		'
		'Imagepic
		'
		Me.Imagepic.Cursor = System.Windows.Forms.Cursors.Default
		Me.Imagepic.Image = CType(resources.GetObject("Imagepic.Image"), System.Drawing.Image)
		Me.Imagepic.Location = New System.Drawing.Point(757, 189)
		Me.Imagepic.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.Imagepic.Name = "Imagepic"
		Me.Imagepic.Size = New System.Drawing.Size(159, 210)
		Me.Imagepic.TabIndex = 9
		Me.Imagepic.TabStop = False
		Me.Imagepic.Visible = False
		'
		'TimerDraw
		'
		Me.TimerDraw.Enabled = True
		Me.TimerDraw.Interval = 1000
		'
		'StatusBar
		'
		Me.StatusBar.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar_Panel1, Me._StatusBar_Panel2, Me._StatusBar_Panel3, Me._StatusBar_Panel4, Me._StatusBar_Panel5})
		Me.StatusBar.Location = New System.Drawing.Point(0, 561)
		Me.StatusBar.Name = "StatusBar"
		Me.StatusBar.Size = New System.Drawing.Size(1026, 22)
		Me.StatusBar.TabIndex = 0
		'
		'_StatusBar_Panel1
		'
		Me._StatusBar_Panel1.AutoSize = False
		Me._StatusBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._StatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar_Panel1.Name = "_StatusBar_Panel1"
		Me._StatusBar_Panel1.Size = New System.Drawing.Size(390, 22)
		Me._StatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_StatusBar_Panel2
		'
		Me._StatusBar_Panel2.AutoSize = False
		Me._StatusBar_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._StatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar_Panel2.Name = "_StatusBar_Panel2"
		Me._StatusBar_Panel2.Size = New System.Drawing.Size(80, 22)
		Me._StatusBar_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_StatusBar_Panel3
		'
		Me._StatusBar_Panel3.AutoSize = False
		Me._StatusBar_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._StatusBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar_Panel3.Name = "_StatusBar_Panel3"
		Me._StatusBar_Panel3.Size = New System.Drawing.Size(190, 22)
		Me._StatusBar_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_StatusBar_Panel4
		'
		Me._StatusBar_Panel4.AutoSize = False
		Me._StatusBar_Panel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._StatusBar_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar_Panel4.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar_Panel4.Name = "_StatusBar_Panel4"
		Me._StatusBar_Panel4.Size = New System.Drawing.Size(341, 22)
		Me._StatusBar_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_StatusBar_Panel5
		'
		Me._StatusBar_Panel5.AutoSize = False
		Me._StatusBar_Panel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._StatusBar_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._StatusBar_Panel5.IsLink = True
		Me._StatusBar_Panel5.Margin = New System.Windows.Forms.Padding(0)
		Me._StatusBar_Panel5.Name = "_StatusBar_Panel5"
		Me._StatusBar_Panel5.Size = New System.Drawing.Size(10, 22)
		Me._StatusBar_Panel5.Spring = True
		Me._StatusBar_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._StatusBar_Panel5.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
		'
		'ImageListDevIconsold
		'
		Me.ImageListDevIconsold.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.ImageListDevIconsold.ImageSize = New System.Drawing.Size(MAXICOSIZE, MAXICOSIZE)
		Me.ImageListDevIconsold.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		'
		'ImageListDevIcons
		'
		Me.ImageListDevIcons.ImageStream = CType(resources.GetObject("ImageListDevIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageListDevIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageListDevIcons.Images.SetKeyName(0, "")
		Me.ImageListDevIcons.Images.SetKeyName(1, "")
		Me.ImageListDevIcons.Images.SetKeyName(2, "")
		Me.ImageListDevIcons.Images.SetKeyName(3, "")
		Me.ImageListDevIcons.Images.SetKeyName(4, "")
		Me.ImageListDevIcons.Images.SetKeyName(5, "")
		Me.ImageListDevIcons.Images.SetKeyName(6, "")
		Me.ImageListDevIcons.Images.SetKeyName(7, "")
		Me.ImageListDevIcons.Images.SetKeyName(8, "")
		Me.ImageListDevIcons.Images.SetKeyName(9, "")
		Me.ImageListDevIcons.Images.SetKeyName(10, "")
		Me.ImageListDevIcons.Images.SetKeyName(11, "")
		Me.ImageListDevIcons.Images.SetKeyName(12, "")
		Me.ImageListDevIcons.Images.SetKeyName(13, "")
		Me.ImageListDevIcons.Images.SetKeyName(14, "")
		Me.ImageListDevIcons.Images.SetKeyName(15, "")
		Me.ImageListDevIcons.Images.SetKeyName(16, "")
		Me.ImageListDevIcons.Images.SetKeyName(17, "")
		Me.ImageListDevIcons.Images.SetKeyName(18, "")
		Me.ImageListDevIcons.Images.SetKeyName(19, "")
		Me.ImageListDevIcons.Images.SetKeyName(20, "")
		Me.ImageListDevIcons.Images.SetKeyName(21, "")
		Me.ImageListDevIcons.Images.SetKeyName(22, "")
		Me.ImageListDevIcons.Images.SetKeyName(23, "")
		Me.ImageListDevIcons.Images.SetKeyName(24, "")
		Me.ImageListDevIcons.Images.SetKeyName(25, "")
		Me.ImageListDevIcons.Images.SetKeyName(26, "")
		Me.ImageListDevIcons.Images.SetKeyName(27, "")
		Me.ImageListDevIcons.Images.SetKeyName(28, "")
		Me.ImageListDevIcons.Images.SetKeyName(29, "")
		Me.ImageListDevIcons.Images.SetKeyName(30, "")
		Me.ImageListDevIcons.Images.SetKeyName(31, "")
		Me.ImageListDevIcons.Images.SetKeyName(MAXICOSIZE, "")
		Me.ImageListDevIcons.Images.SetKeyName(33, "")
		Me.ImageListDevIcons.Images.SetKeyName(34, "")
		Me.ImageListDevIcons.Images.SetKeyName(35, "")
		Me.ImageListDevIcons.Images.SetKeyName(36, "")
		Me.ImageListDevIcons.Images.SetKeyName(37, "")
		Me.ImageListDevIcons.Images.SetKeyName(38, "")
		Me.ImageListDevIcons.Images.SetKeyName(39, "")
		Me.ImageListDevIcons.Images.SetKeyName(40, "")
		Me.ImageListDevIcons.Images.SetKeyName(41, "")
		Me.ImageListDevIcons.Images.SetKeyName(42, "")
		Me.ImageListDevIcons.Images.SetKeyName(43, "")
		Me.ImageListDevIcons.Images.SetKeyName(44, "")
		Me.ImageListDevIcons.Images.SetKeyName(45, "")
		Me.ImageListDevIcons.Images.SetKeyName(46, "")
		Me.ImageListDevIcons.Images.SetKeyName(47, "")
		Me.ImageListDevIcons.Images.SetKeyName(48, "")
		Me.ImageListDevIcons.Images.SetKeyName(49, "")
		Me.ImageListDevIcons.Images.SetKeyName(50, "")
		'
		'ImgList1
		'
		Me.ImgList1.ImageStream = CType(resources.GetObject("ImgList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImgList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImgList1.Images.SetKeyName(0, "")
		Me.ImgList1.Images.SetKeyName(1, "")
		'
		'ImgTree
		'
		Me.ImgTree.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImgTree.Location = New System.Drawing.Point(144, 352)
		Me.ImgTree.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ImgTree.Name = "ImgTree"
		Me.ImgTree.Size = New System.Drawing.Size(11, 175)
		Me.ImgTree.TabIndex = 33
		Me.ImgTree.TabStop = False
		'
		'conmenuOpt
		'
		Me.conmenuOpt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuProperty, Me.MenuItem2, Me.menuStart, Me.menuStop, Me.menuIso, Me.menuRelease, Me.MenuItem17})
		'
		'menuProperty
		'
		Me.menuProperty.Index = 0
		Me.menuProperty.Text = "Property"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 1
		Me.MenuItem2.Text = "-"
		'
		'menuStart
		'
		Me.menuStart.Index = 2
		Me.menuStart.Text = "Start"
		'
		'menuStop
		'
		Me.menuStop.Index = 3
		Me.menuStop.Text = "Stop"
		'
		'menuIso
		'
		Me.menuIso.Index = 4
		Me.menuIso.Text = "Isolation"
		'
		'menuRelease
		'
		Me.menuRelease.Index = 5
		Me.menuRelease.Text = "Release"
		'
		'MenuItem17
		'
		Me.MenuItem17.Index = 6
		Me.MenuItem17.Text = "-"
		'
		'conmenuPageopt
		'
		Me.conmenuPageopt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuLockZone, Me.MenuItem3, Me.meunFirstZone, Me.meunNextZone, Me.meunPrveZone, Me.meunLastZone, Me.MenuItem10, Me.menuLargeZone, Me.menuSmallZone, Me.menuNormalZone, Me.MenuItem14, Me.menuShowProperty, Me.MenuItem16, Me.menuFindDev, Me.MenuItem1})
		'
		'menuLockZone
		'
		Me.menuLockZone.Index = 0
		Me.menuLockZone.Text = "Lock Zone"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 1
		Me.MenuItem3.Text = "-"
		'
		'meunFirstZone
		'
		Me.meunFirstZone.Index = 2
		Me.meunFirstZone.Text = "First Zone"
		'
		'meunNextZone
		'
		Me.meunNextZone.Index = 3
		Me.meunNextZone.Text = "Next Zone"
		'
		'meunPrveZone
		'
		Me.meunPrveZone.Index = 4
		Me.meunPrveZone.Text = "Prev Zone"
		'
		'meunLastZone
		'
		Me.meunLastZone.Index = 5
		Me.meunLastZone.Text = "Last Zone"
		'
		'MenuItem10
		'
		Me.MenuItem10.Index = 6
		Me.MenuItem10.Text = "-"
		'
		'menuLargeZone
		'
		Me.menuLargeZone.Index = 7
		Me.menuLargeZone.Text = "Enlarge Zone"
		'
		'menuSmallZone
		'
		Me.menuSmallZone.Index = 8
		Me.menuSmallZone.Text = "Reduce Zone"
		'
		'menuNormalZone
		'
		Me.menuNormalZone.Index = 9
		Me.menuNormalZone.Text = "Real Size"
		'
		'MenuItem14
		'
		Me.MenuItem14.Index = 10
		Me.MenuItem14.Text = "-"
		'
		'menuShowProperty
		'
		Me.menuShowProperty.Index = 11
		Me.menuShowProperty.Text = "Show Device Property"
		'
		'MenuItem16
		'
		Me.MenuItem16.Index = 12
		Me.MenuItem16.Text = "-"
		'
		'menuFindDev
		'
		Me.menuFindDev.Index = 13
		Me.menuFindDev.Text = "Find Device"
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 14
		Me.MenuItem1.Text = "-"
		'
		'PicLogo
		'
		Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
		Me.PicLogo.Location = New System.Drawing.Point(0, 0)
		Me.PicLogo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(215, 100)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PicLogo.TabIndex = 35
		Me.PicLogo.TabStop = False
		'
		'picFault1
		'
		Me.picFault1.Image = CType(resources.GetObject("picFault1.Image"), System.Drawing.Image)
		Me.picFault1.Location = New System.Drawing.Point(863, 4)
		Me.picFault1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picFault1.Name = "picFault1"
		Me.picFault1.Size = New System.Drawing.Size(19, 20)
		Me.picFault1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picFault1.TabIndex = 170
		Me.picFault1.TabStop = False
		Me.picFault1.Visible = False
		'
		'picIso1
		'
		Me.picIso1.Image = CType(resources.GetObject("picIso1.Image"), System.Drawing.Image)
		Me.picIso1.Location = New System.Drawing.Point(915, 4)
		Me.picIso1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picIso1.Name = "picIso1"
		Me.picIso1.Size = New System.Drawing.Size(19, 20)
		Me.picIso1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picIso1.TabIndex = 171
		Me.picIso1.TabStop = False
		Me.picIso1.Visible = False
		'
		'picGard
		'
		Me.picGard.Image = CType(resources.GetObject("picGard.Image"), System.Drawing.Image)
		Me.picGard.Location = New System.Drawing.Point(757, 4)
		Me.picGard.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picGard.Name = "picGard"
		Me.picGard.Size = New System.Drawing.Size(19, 20)
		Me.picGard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picGard.TabIndex = 173
		Me.picGard.TabStop = False
		Me.picGard.Visible = False
		'
		'btnGard
		'
		Me.btnGard.BackColor = System.Drawing.SystemColors.Control
		Me.btnGard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnGard.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnGard.ForeColor = System.Drawing.Color.Blue
		Me.btnGard.Location = New System.Drawing.Point(721, 30)
		Me.btnGard.Margin = New System.Windows.Forms.Padding(0)
		Me.btnGard.Name = "btnGard"
		Me.btnGard.Size = New System.Drawing.Size(75, 24)
		Me.btnGard.TabIndex = 193
		Me.btnGard.Text = "Supervise"
		Me.btnGard.UseVisualStyleBackColor = False
		'
		'labSjInfo
		'
		Me.labSjInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer))
		Me.labSjInfo.Font = New System.Drawing.Font("Tahoma", 10.5!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labSjInfo.Location = New System.Drawing.Point(218, 11)
		Me.labSjInfo.Name = "labSjInfo"
		Me.labSjInfo.Size = New System.Drawing.Size(353, 43)
		Me.labSjInfo.TabIndex = 100
		Me.labSjInfo.TabStop = True
		Me.labSjInfo.Text = "Last Alarm:None"
		'
		'btnReset
		'
		Me.btnReset.BackColor = System.Drawing.SystemColors.Control
		Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnReset.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnReset.ForeColor = System.Drawing.Color.Blue
		Me.btnReset.Location = New System.Drawing.Point(709, 73)
		Me.btnReset.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnReset.Name = "btnReset"
		Me.btnReset.Size = New System.Drawing.Size(50, 25)
		Me.btnReset.TabIndex = 190
		Me.btnReset.Text = "Reset"
		Me.btnReset.UseVisualStyleBackColor = False
		'
		'picComm
		'
		Me.picComm.Image = CType(resources.GetObject("picComm.Image"), System.Drawing.Image)
		Me.picComm.Location = New System.Drawing.Point(995, 4)
		Me.picComm.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picComm.Name = "picComm"
		Me.picComm.Size = New System.Drawing.Size(19, 20)
		Me.picComm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picComm.TabIndex = 194
		Me.picComm.TabStop = False
		Me.picComm.Visible = False
		'
		'btnComm
		'
		Me.btnComm.BackColor = System.Drawing.SystemColors.Control
		Me.btnComm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnComm.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnComm.ForeColor = System.Drawing.Color.Blue
		Me.btnComm.Location = New System.Drawing.Point(973, 30)
		Me.btnComm.Margin = New System.Windows.Forms.Padding(0)
		Me.btnComm.Name = "btnComm"
		Me.btnComm.Size = New System.Drawing.Size(40, 24)
		Me.btnComm.TabIndex = 188
		Me.btnComm.Text = "Comm"
		Me.btnComm.UseVisualStyleBackColor = False
		'
		'picFire1
		'
		Me.picFire1.Image = CType(resources.GetObject("picFire1.Image"), System.Drawing.Image)
		Me.picFire1.Location = New System.Drawing.Point(659, 4)
		Me.picFire1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picFire1.Name = "picFire1"
		Me.picFire1.Size = New System.Drawing.Size(19, 20)
		Me.picFire1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picFire1.TabIndex = 196
		Me.picFire1.TabStop = False
		Me.picFire1.Visible = False
		'
		'picAction
		'
		Me.picAction.Image = CType(resources.GetObject("picAction.Image"), System.Drawing.Image)
		Me.picAction.Location = New System.Drawing.Point(825, 4)
		Me.picAction.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picAction.Name = "picAction"
		Me.picAction.Size = New System.Drawing.Size(19, 20)
		Me.picAction.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picAction.TabIndex = 198
		Me.picAction.TabStop = False
		Me.picAction.Visible = False
		'
		'btnAction
		'
		Me.btnAction.BackColor = System.Drawing.SystemColors.Control
		Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnAction.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnAction.ForeColor = System.Drawing.Color.Blue
		Me.btnAction.Location = New System.Drawing.Point(804, 30)
		Me.btnAction.Margin = New System.Windows.Forms.Padding(0)
		Me.btnAction.Name = "btnAction"
		Me.btnAction.Size = New System.Drawing.Size(55, 24)
		Me.btnAction.TabIndex = 184
		Me.btnAction.Text = "Active"
		Me.btnAction.UseVisualStyleBackColor = False
		'
		'picFire
		'
		Me.picFire.Image = CType(resources.GetObject("picFire.Image"), System.Drawing.Image)
		Me.picFire.Location = New System.Drawing.Point(684, 4)
		Me.picFire.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picFire.Name = "picFire"
		Me.picFire.Size = New System.Drawing.Size(19, 20)
		Me.picFire.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picFire.TabIndex = 199
		Me.picFire.TabStop = False
		Me.picFire.Visible = False
		'
		'btnFire
		'
		Me.btnFire.BackColor = System.Drawing.SystemColors.Control
		Me.btnFire.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnFire.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnFire.ForeColor = System.Drawing.Color.Blue
		Me.btnFire.Location = New System.Drawing.Point(644, 30)
		Me.btnFire.Margin = New System.Windows.Forms.Padding(0)
		Me.btnFire.Name = "btnFire"
		Me.btnFire.Size = New System.Drawing.Size(71, 24)
		Me.btnFire.TabIndex = 183
		Me.btnFire.Text = "Fire"
		Me.btnFire.UseVisualStyleBackColor = False
		'
		'picFault
		'
		Me.picFault.Image = CType(resources.GetObject("picFault.Image"), System.Drawing.Image)
		Me.picFault.Location = New System.Drawing.Point(882, 4)
		Me.picFault.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picFault.Name = "picFault"
		Me.picFault.Size = New System.Drawing.Size(19, 20)
		Me.picFault.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picFault.TabIndex = 201
		Me.picFault.TabStop = False
		Me.picFault.Visible = False
		'
		'picIso
		'
		Me.picIso.Image = CType(resources.GetObject("picIso.Image"), System.Drawing.Image)
		Me.picIso.Location = New System.Drawing.Point(940, 2)
		Me.picIso.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picIso.Name = "picIso"
		Me.picIso.Size = New System.Drawing.Size(19, 20)
		Me.picIso.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picIso.TabIndex = 202
		Me.picIso.TabStop = False
		Me.picIso.Visible = False
		'
		'btnIso
		'
		Me.btnIso.BackColor = System.Drawing.SystemColors.Control
		Me.btnIso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnIso.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnIso.ForeColor = System.Drawing.Color.Blue
		Me.btnIso.Location = New System.Drawing.Point(928, 30)
		Me.btnIso.Margin = New System.Windows.Forms.Padding(0)
		Me.btnIso.Name = "btnIso"
		Me.btnIso.Size = New System.Drawing.Size(40, 24)
		Me.btnIso.TabIndex = 186
		Me.btnIso.Text = "Iso"
		Me.btnIso.UseVisualStyleBackColor = False
		'
		'btnFault
		'
		Me.btnFault.BackColor = System.Drawing.SystemColors.Control
		Me.btnFault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnFault.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnFault.ForeColor = System.Drawing.Color.Blue
		Me.btnFault.Location = New System.Drawing.Point(863, 30)
		Me.btnFault.Margin = New System.Windows.Forms.Padding(0)
		Me.btnFault.Name = "btnFault"
		Me.btnFault.Size = New System.Drawing.Size(60, 24)
		Me.btnFault.TabIndex = 185
		Me.btnFault.Text = "Trouble"
		Me.btnFault.UseVisualStyleBackColor = False
		'
		'btnPrve
		'
		Me.btnPrve.BackColor = System.Drawing.SystemColors.Control
		Me.btnPrve.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnPrve.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnPrve.ForeColor = System.Drawing.Color.Blue
		Me.btnPrve.Location = New System.Drawing.Point(355, 73)
		Me.btnPrve.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnPrve.Name = "btnPrve"
		Me.btnPrve.Size = New System.Drawing.Size(53, 25)
		Me.btnPrve.TabIndex = 180
		Me.btnPrve.Text = "Prev"
		Me.btnPrve.UseVisualStyleBackColor = False
		'
		'btnNext
		'
		Me.btnNext.BackColor = System.Drawing.SystemColors.Control
		Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnNext.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnNext.ForeColor = System.Drawing.Color.Blue
		Me.btnNext.Location = New System.Drawing.Point(414, 73)
		Me.btnNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnNext.Name = "btnNext"
		Me.btnNext.Size = New System.Drawing.Size(53, 25)
		Me.btnNext.TabIndex = 179
		Me.btnNext.Text = "Next"
		Me.btnNext.UseVisualStyleBackColor = False
		'
		'btnLast
		'
		Me.btnLast.BackColor = System.Drawing.SystemColors.Control
		Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnLast.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnLast.ForeColor = System.Drawing.Color.Blue
		Me.btnLast.Location = New System.Drawing.Point(473, 73)
		Me.btnLast.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnLast.Name = "btnLast"
		Me.btnLast.Size = New System.Drawing.Size(53, 25)
		Me.btnLast.TabIndex = 178
		Me.btnLast.Text = "Last"
		Me.btnLast.UseVisualStyleBackColor = False
		'
		'btnLarge
		'
		Me.btnLarge.BackColor = System.Drawing.SystemColors.Control
		Me.btnLarge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnLarge.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnLarge.ForeColor = System.Drawing.Color.Blue
		Me.btnLarge.Location = New System.Drawing.Point(532, 73)
		Me.btnLarge.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnLarge.Name = "btnLarge"
		Me.btnLarge.Size = New System.Drawing.Size(58, 25)
		Me.btnLarge.TabIndex = 177
		Me.btnLarge.Text = "Enlarge"
		Me.btnLarge.UseVisualStyleBackColor = False
		'
		'btnSmall
		'
		Me.btnSmall.BackColor = System.Drawing.SystemColors.Control
		Me.btnSmall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnSmall.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnSmall.ForeColor = System.Drawing.Color.Blue
		Me.btnSmall.Location = New System.Drawing.Point(595, 73)
		Me.btnSmall.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnSmall.Name = "btnSmall"
		Me.btnSmall.Size = New System.Drawing.Size(52, 25)
		Me.btnSmall.TabIndex = 176
		Me.btnSmall.Text = "Reduce"
		Me.btnSmall.UseVisualStyleBackColor = False
		'
		'btFirst
		'
		Me.btFirst.BackColor = System.Drawing.SystemColors.Control
		Me.btFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btFirst.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btFirst.ForeColor = System.Drawing.Color.Blue
		Me.btFirst.Location = New System.Drawing.Point(296, 73)
		Me.btFirst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btFirst.Name = "btFirst"
		Me.btFirst.Size = New System.Drawing.Size(53, 25)
		Me.btFirst.TabIndex = 175
		Me.btFirst.Text = "First"
		Me.btFirst.UseVisualStyleBackColor = False
		'
		'chkAtuo
		'
		Me.chkAtuo.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(237, Byte), Integer))
		Me.chkAtuo.Checked = True
		Me.chkAtuo.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAtuo.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.chkAtuo.ForeColor = System.Drawing.Color.Blue
		Me.chkAtuo.Location = New System.Drawing.Point(221, 73)
		Me.chkAtuo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.chkAtuo.Name = "chkAtuo"
		Me.chkAtuo.Size = New System.Drawing.Size(63, 18)
		Me.chkAtuo.TabIndex = 174
		Me.chkAtuo.Text = "Auto"
		Me.chkAtuo.UseVisualStyleBackColor = False
		'
		'btnExit
		'
		Me.btnExit.BackColor = System.Drawing.SystemColors.Control
		Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnExit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnExit.ForeColor = System.Drawing.Color.Blue
		Me.btnExit.Location = New System.Drawing.Point(969, 73)
		Me.btnExit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(50, 25)
		Me.btnExit.TabIndex = 181
		Me.btnExit.Text = "Quit"
		Me.btnExit.UseVisualStyleBackColor = False
		'
		'PictureBox2
		'
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(209, 0)
		Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(817, 100)
		Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox2.TabIndex = 203
		Me.PictureBox2.TabStop = False
		'
		'TreeView
		'
		Me.TreeView.BackColor = System.Drawing.Color.LightCyan
		Me.TreeView.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.TreeView.Location = New System.Drawing.Point(0, 108)
		Me.TreeView.Name = "TreeView"
		Me.TreeView.Size = New System.Drawing.Size(141, 135)
		Me.TreeView.TabIndex = 209
		'
		'ImgList
		'
		Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
		Me.ImgList.Images.SetKeyName(0, "0.jpg")
		Me.ImgList.Images.SetKeyName(1, "1.jpg")
		Me.ImgList.Images.SetKeyName(2, "2.jpg")
		Me.ImgList.Images.SetKeyName(3, "3.jpg")
		Me.ImgList.Images.SetKeyName(4, "4.jpg")
		Me.ImgList.Images.SetKeyName(5, "5.jpg")
		Me.ImgList.Images.SetKeyName(6, "6.jpg")
		Me.ImgList.Images.SetKeyName(7, "7.jpg")
		Me.ImgList.Images.SetKeyName(8, "8.jpg")
		Me.ImgList.Images.SetKeyName(9, "9.jpg")
		Me.ImgList.Images.SetKeyName(10, "10.jpg")
		Me.ImgList.Images.SetKeyName(11, "11.jpg")
		Me.ImgList.Images.SetKeyName(12, "12.jpg")
		Me.ImgList.Images.SetKeyName(13, "13.jpg")
		Me.ImgList.Images.SetKeyName(14, "14.jpg")
		Me.ImgList.Images.SetKeyName(15, "15.jpg")
		Me.ImgList.Images.SetKeyName(16, "16.jpg")
		Me.ImgList.Images.SetKeyName(17, "17.jpg")
		Me.ImgList.Images.SetKeyName(18, "18.jpg")
		Me.ImgList.Images.SetKeyName(19, "19.jpg")
		Me.ImgList.Images.SetKeyName(20, "20.jpg")
		Me.ImgList.Images.SetKeyName(21, "21.jpg")
		Me.ImgList.Images.SetKeyName(22, "22.jpg")
		Me.ImgList.Images.SetKeyName(23, "23.jpg")
		Me.ImgList.Images.SetKeyName(24, "24.jpg")
		Me.ImgList.Images.SetKeyName(25, "25.jpg")
		Me.ImgList.Images.SetKeyName(26, "26.jpg")
		Me.ImgList.Images.SetKeyName(27, "27.jpg")
		Me.ImgList.Images.SetKeyName(28, "28.jpg")
		Me.ImgList.Images.SetKeyName(29, "29.jpg")
		Me.ImgList.Images.SetKeyName(30, "30.jpg")
		Me.ImgList.Images.SetKeyName(31, "31.jpg")
		Me.ImgList.Images.SetKeyName(MAXICOSIZE, "32.jpg")
		Me.ImgList.Images.SetKeyName(33, "33.jpg")
		Me.ImgList.Images.SetKeyName(34, "34.jpg")
		Me.ImgList.Images.SetKeyName(35, "35.jpg")
		Me.ImgList.Images.SetKeyName(36, "36.jpg")
		Me.ImgList.Images.SetKeyName(37, "37.jpg")
		Me.ImgList.Images.SetKeyName(38, "38.jpg")
		Me.ImgList.Images.SetKeyName(39, "39.jpg")
		Me.ImgList.Images.SetKeyName(40, "40.jpg")
		Me.ImgList.Images.SetKeyName(41, "41.jpg")
		Me.ImgList.Images.SetKeyName(42, "42.jpg")
		Me.ImgList.Images.SetKeyName(43, "43.jpg")
		Me.ImgList.Images.SetKeyName(44, "44.jpg")
		Me.ImgList.Images.SetKeyName(45, "45.jpg")
		Me.ImgList.Images.SetKeyName(46, "46.jpg")
		Me.ImgList.Images.SetKeyName(47, "47.jpg")
		Me.ImgList.Images.SetKeyName(48, "48.jpg")
		Me.ImgList.Images.SetKeyName(49, "49.jpg")
		Me.ImgList.Images.SetKeyName(50, "50.jpg")
		Me.ImgList.Images.SetKeyName(51, "51.jpg")
		Me.ImgList.Images.SetKeyName(52, "52.jpg")
		Me.ImgList.Images.SetKeyName(53, "53.jpg")
		Me.ImgList.Images.SetKeyName(54, "54.jpg")
		Me.ImgList.Images.SetKeyName(55, "55.jpg")
		Me.ImgList.Images.SetKeyName(56, "56.jpg")
		Me.ImgList.Images.SetKeyName(57, "57.jpg")
		Me.ImgList.Images.SetKeyName(58, "58.jpg")
		Me.ImgList.Images.SetKeyName(59, "59.jpg")
		Me.ImgList.Images.SetKeyName(60, "60.jpg")
		Me.ImgList.Images.SetKeyName(61, "61.jpg")
		Me.ImgList.Images.SetKeyName(62, "62.jpg")
		Me.ImgList.Images.SetKeyName(63, "63.jpg")
		Me.ImgList.Images.SetKeyName(64, "64.jpg")
		Me.ImgList.Images.SetKeyName(65, "65.jpg")
		Me.ImgList.Images.SetKeyName(66, "66.jpg")
		Me.ImgList.Images.SetKeyName(67, "67.jpg")
		Me.ImgList.Images.SetKeyName(68, "68.jpg")
		Me.ImgList.Images.SetKeyName(69, "69.jpg")
		Me.ImgList.Images.SetKeyName(70, "70.jpg")
		Me.ImgList.Images.SetKeyName(71, "71.jpg")
		Me.ImgList.Images.SetKeyName(72, "72.jpg")
		Me.ImgList.Images.SetKeyName(73, "73.jpg")
		Me.ImgList.Images.SetKeyName(74, "74.jpg")
		Me.ImgList.Images.SetKeyName(75, "75.jpg")
		Me.ImgList.Images.SetKeyName(76, "76.jpg")
		Me.ImgList.Images.SetKeyName(77, "77.jpg")
		Me.ImgList.Images.SetKeyName(78, "78.jpg")
		Me.ImgList.Images.SetKeyName(79, "79.jpg")
		Me.ImgList.Images.SetKeyName(80, "80.jpg")
		Me.ImgList.Images.SetKeyName(81, "81.jpg")
		Me.ImgList.Images.SetKeyName(82, "82.jpg")
		Me.ImgList.Images.SetKeyName(83, "83.jpg")
		Me.ImgList.Images.SetKeyName(84, "84.jpg")
		Me.ImgList.Images.SetKeyName(85, "85.jpg")
		Me.ImgList.Images.SetKeyName(86, "86.jpg")
		Me.ImgList.Images.SetKeyName(87, "87.jpg")
		Me.ImgList.Images.SetKeyName(88, "88.jpg")
		Me.ImgList.Images.SetKeyName(89, "89.jpg")
		Me.ImgList.Images.SetKeyName(90, "90.jpg")
		Me.ImgList.Images.SetKeyName(91, "91.jpg")
		Me.ImgList.Images.SetKeyName(92, "92.jpg")
		Me.ImgList.Images.SetKeyName(93, "93.jpg")
		Me.ImgList.Images.SetKeyName(94, "94.jpg")
		Me.ImgList.Images.SetKeyName(95, "95.jpg")
		Me.ImgList.Images.SetKeyName(96, "96.jpg")
		Me.ImgList.Images.SetKeyName(97, "97.jpg")
		Me.ImgList.Images.SetKeyName(98, "98.jpg")
		Me.ImgList.Images.SetKeyName(99, "99.jpg")
		Me.ImgList.Images.SetKeyName(100, "100.jpg")
		Me.ImgList.Images.SetKeyName(101, "101.jpg")
		Me.ImgList.Images.SetKeyName(102, "102.jpg")
		Me.ImgList.Images.SetKeyName(103, "103.jpg")
		Me.ImgList.Images.SetKeyName(104, "104.jpg")
		Me.ImgList.Images.SetKeyName(105, "105.jpg")
		Me.ImgList.Images.SetKeyName(106, "106.jpg")
		Me.ImgList.Images.SetKeyName(107, "107.jpg")
		Me.ImgList.Images.SetKeyName(108, "108.jpg")
		Me.ImgList.Images.SetKeyName(109, "109.jpg")
		Me.ImgList.Images.SetKeyName(110, "110.jpg")
		Me.ImgList.Images.SetKeyName(111, "111.jpg")
		Me.ImgList.Images.SetKeyName(112, "112.jpg")
		Me.ImgList.Images.SetKeyName(113, "113.jpg")
		Me.ImgList.Images.SetKeyName(114, "114.jpg")
		Me.ImgList.Images.SetKeyName(115, "115.jpg")
		Me.ImgList.Images.SetKeyName(116, "116.jpg")
		Me.ImgList.Images.SetKeyName(117, "117.jpg")
		Me.ImgList.Images.SetKeyName(118, "118.jpg")
		Me.ImgList.Images.SetKeyName(119, "119.jpg")
		Me.ImgList.Images.SetKeyName(120, "120.jpg")
		Me.ImgList.Images.SetKeyName(121, "121.jpg")
		Me.ImgList.Images.SetKeyName(122, "122.jpg")
		Me.ImgList.Images.SetKeyName(123, "123.jpg")
		Me.ImgList.Images.SetKeyName(124, "124.jpg")
		Me.ImgList.Images.SetKeyName(125, "125.jpg")
		Me.ImgList.Images.SetKeyName(126, "126.jpg")
		Me.ImgList.Images.SetKeyName(127, "127.jpg")
		Me.ImgList.Images.SetKeyName(128, "128.jpg")
		Me.ImgList.Images.SetKeyName(129, "129.jpg")
		Me.ImgList.Images.SetKeyName(130, "130.jpg")
		Me.ImgList.Images.SetKeyName(131, "131.jpg")
		Me.ImgList.Images.SetKeyName(132, "132.jpg")
		Me.ImgList.Images.SetKeyName(133, "133.jpg")
		Me.ImgList.Images.SetKeyName(134, "134.jpg")
		Me.ImgList.Images.SetKeyName(135, "135.jpg")
		Me.ImgList.Images.SetKeyName(136, "136.jpg")
		Me.ImgList.Images.SetKeyName(137, "137.jpg")
		Me.ImgList.Images.SetKeyName(138, "138.jpg")
		Me.ImgList.Images.SetKeyName(139, "139.jpg")
		Me.ImgList.Images.SetKeyName(140, "140.jpg")
		Me.ImgList.Images.SetKeyName(141, "141.jpg")
		Me.ImgList.Images.SetKeyName(142, "142.jpg")
		Me.ImgList.Images.SetKeyName(143, "143.jpg")
		Me.ImgList.Images.SetKeyName(144, "144.jpg")
		Me.ImgList.Images.SetKeyName(145, "145.jpg")
		Me.ImgList.Images.SetKeyName(146, "146.jpg")
		Me.ImgList.Images.SetKeyName(147, "147.jpg")
		Me.ImgList.Images.SetKeyName(148, "148.jpg")
		Me.ImgList.Images.SetKeyName(149, "149.jpg")
		Me.ImgList.Images.SetKeyName(150, "150.jpg")
		Me.ImgList.Images.SetKeyName(151, "151.jpg")
		Me.ImgList.Images.SetKeyName(152, "152.jpg")
		Me.ImgList.Images.SetKeyName(153, "153.jpg")
		Me.ImgList.Images.SetKeyName(154, "154.jpg")
		Me.ImgList.Images.SetKeyName(155, "155.jpg")
		Me.ImgList.Images.SetKeyName(156, "156.jpg")
		Me.ImgList.Images.SetKeyName(157, "157.jpg")
		Me.ImgList.Images.SetKeyName(158, "158.jpg")
		Me.ImgList.Images.SetKeyName(159, "159.jpg")
		Me.ImgList.Images.SetKeyName(160, "160.jpg")
		Me.ImgList.Images.SetKeyName(161, "161.jpg")
		Me.ImgList.Images.SetKeyName(162, "162.jpg")
		Me.ImgList.Images.SetKeyName(163, "163.jpg")
		Me.ImgList.Images.SetKeyName(164, "164.jpg")
		Me.ImgList.Images.SetKeyName(165, "165.jpg")
		Me.ImgList.Images.SetKeyName(166, "166.jpg")
		Me.ImgList.Images.SetKeyName(167, "167.jpg")
		Me.ImgList.Images.SetKeyName(168, "168.jpg")
		Me.ImgList.Images.SetKeyName(169, "169.jpg")
		Me.ImgList.Images.SetKeyName(170, "170.jpg")
		Me.ImgList.Images.SetKeyName(171, "171.jpg")
		Me.ImgList.Images.SetKeyName(172, "172.jpg")
		Me.ImgList.Images.SetKeyName(173, "173.jpg")
		Me.ImgList.Images.SetKeyName(174, "174.jpg")
		Me.ImgList.Images.SetKeyName(175, "175.jpg")
		Me.ImgList.Images.SetKeyName(176, "176.jpg")
		Me.ImgList.Images.SetKeyName(177, "177.jpg")
		Me.ImgList.Images.SetKeyName(178, "178.jpg")
		Me.ImgList.Images.SetKeyName(179, "179.jpg")
		Me.ImgList.Images.SetKeyName(180, "180.jpg")
		Me.ImgList.Images.SetKeyName(181, "181.jpg")
		Me.ImgList.Images.SetKeyName(182, "182.jpg")
		Me.ImgList.Images.SetKeyName(183, "183.jpg")
		Me.ImgList.Images.SetKeyName(184, "184.jpg")
		Me.ImgList.Images.SetKeyName(185, "185.jpg")
		Me.ImgList.Images.SetKeyName(186, "186.jpg")
		Me.ImgList.Images.SetKeyName(187, "187.jpg")
		Me.ImgList.Images.SetKeyName(188, "188.jpg")
		Me.ImgList.Images.SetKeyName(189, "189.jpg")
		Me.ImgList.Images.SetKeyName(190, "190.jpg")
		Me.ImgList.Images.SetKeyName(191, "191.jpg")
		Me.ImgList.Images.SetKeyName(192, "192.jpg")
		Me.ImgList.Images.SetKeyName(193, "193.jpg")
		Me.ImgList.Images.SetKeyName(194, "194.jpg")
		Me.ImgList.Images.SetKeyName(195, "195.jpg")
		Me.ImgList.Images.SetKeyName(196, "196.jpg")
		Me.ImgList.Images.SetKeyName(197, "197.jpg")
		Me.ImgList.Images.SetKeyName(198, "198.jpg")
		Me.ImgList.Images.SetKeyName(199, "199.jpg")
		Me.ImgList.Images.SetKeyName(200, "200.jpg")
		Me.ImgList.Images.SetKeyName(201, "201.jpg")
		Me.ImgList.Images.SetKeyName(202, "202.jpg")
		Me.ImgList.Images.SetKeyName(203, "203.jpg")
		Me.ImgList.Images.SetKeyName(204, "204.JPG")
		Me.ImgList.Images.SetKeyName(205, "205.JPG")
		'
		'TimerFlash
		'
		Me.TimerFlash.Enabled = True
		Me.TimerFlash.Interval = 200
		'
		'timerReset
		'
		Me.timerReset.Interval = 50000
		'
		'TimerRemote
		'
		Me.TimerRemote.Interval = 500
		'
		'btnMute
		'
		Me.btnMute.BackColor = System.Drawing.SystemColors.Control
		Me.btnMute.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnMute.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnMute.ForeColor = System.Drawing.Color.Blue
		Me.btnMute.Location = New System.Drawing.Point(653, 73)
		Me.btnMute.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnMute.Name = "btnMute"
		Me.btnMute.Size = New System.Drawing.Size(50, 25)
		Me.btnMute.TabIndex = 189
		Me.btnMute.Text = "Mute"
		Me.btnMute.UseVisualStyleBackColor = False
		'
		'btnTime
		'
		Me.btnTime.BackColor = System.Drawing.SystemColors.Control
		Me.btnTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnTime.ForeColor = System.Drawing.Color.Blue
		Me.btnTime.Location = New System.Drawing.Point(767, 73)
		Me.btnTime.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnTime.Name = "btnTime"
		Me.btnTime.Size = New System.Drawing.Size(50, 25)
		Me.btnTime.TabIndex = 219
		Me.btnTime.Text = "Syn"
		Me.btnTime.UseVisualStyleBackColor = False
		'
		'btnRecord
		'
		Me.btnRecord.BackColor = System.Drawing.SystemColors.Control
		Me.btnRecord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnRecord.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnRecord.ForeColor = System.Drawing.Color.Blue
		Me.btnRecord.Location = New System.Drawing.Point(825, 73)
		Me.btnRecord.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnRecord.Name = "btnRecord"
		Me.btnRecord.Size = New System.Drawing.Size(50, 25)
		Me.btnRecord.TabIndex = 220
		Me.btnRecord.Text = "Log"
		Me.btnRecord.UseVisualStyleBackColor = False
		'
		'btnStatus
		'
		Me.btnStatus.BackColor = System.Drawing.SystemColors.Control
		Me.btnStatus.Enabled = False
		Me.btnStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnStatus.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnStatus.ForeColor = System.Drawing.Color.Blue
		Me.btnStatus.Location = New System.Drawing.Point(882, 73)
		Me.btnStatus.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnStatus.Name = "btnStatus"
		Me.btnStatus.Size = New System.Drawing.Size(77, 25)
		Me.btnStatus.TabIndex = 221
		Me.btnStatus.Text = "Confirm"
		Me.btnStatus.UseVisualStyleBackColor = False
		'
		'btnCntOpt
		'
		Me.btnCntOpt.BackColor = System.Drawing.SystemColors.Control
		Me.btnCntOpt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnCntOpt.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnCntOpt.ForeColor = System.Drawing.Color.Blue
		Me.btnCntOpt.Location = New System.Drawing.Point(578, 30)
		Me.btnCntOpt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.btnCntOpt.Name = "btnCntOpt"
		Me.btnCntOpt.Size = New System.Drawing.Size(60, 24)
		Me.btnCntOpt.TabIndex = 222
		Me.btnCntOpt.Text = "System"
		Me.btnCntOpt.UseVisualStyleBackColor = False
		'
		'picComm1
		'
		Me.picComm1.Image = CType(resources.GetObject("picComm1.Image"), System.Drawing.Image)
		Me.picComm1.Location = New System.Drawing.Point(979, 2)
		Me.picComm1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picComm1.Name = "picComm1"
		Me.picComm1.Size = New System.Drawing.Size(19, 20)
		Me.picComm1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picComm1.TabIndex = 172
		Me.picComm1.TabStop = False
		Me.picComm1.Visible = False
		'
		'picGard1
		'
		Me.picGard1.Image = CType(resources.GetObject("picGard1.Image"), System.Drawing.Image)
		Me.picGard1.Location = New System.Drawing.Point(732, 4)
		Me.picGard1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picGard1.Name = "picGard1"
		Me.picGard1.Size = New System.Drawing.Size(19, 20)
		Me.picGard1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picGard1.TabIndex = 222
		Me.picGard1.TabStop = False
		Me.picGard1.Visible = False
		'
		'picAction1
		'
		Me.picAction1.Image = CType(resources.GetObject("picAction1.Image"), System.Drawing.Image)
		Me.picAction1.Location = New System.Drawing.Point(804, 4)
		Me.picAction1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.picAction1.Name = "picAction1"
		Me.picAction1.Size = New System.Drawing.Size(19, 20)
		Me.picAction1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picAction1.TabIndex = 223
		Me.picAction1.TabStop = False
		Me.picAction1.Visible = False
		'
		'FrmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1026, 583)
		Me.Controls.Add(Me.picAction1)
		Me.Controls.Add(Me.picGard1)
		Me.Controls.Add(Me.btnStatus)
		Me.Controls.Add(Me.btnCntOpt)
		Me.Controls.Add(Me.btnRecord)
		Me.Controls.Add(Me.btnTime)
		Me.Controls.Add(Me.TreeView)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.Imagepic)
		Me.Controls.Add(Me.PicNote)
		Me.Controls.Add(Me.FrameNote)
		Me.Controls.Add(Me.VScroll_Renamed)
		Me.Controls.Add(Me.picFault1)
		Me.Controls.Add(Me.picIso1)
		Me.Controls.Add(Me.picComm1)
		Me.Controls.Add(Me.picGard)
		Me.Controls.Add(Me.btnGard)
		Me.Controls.Add(Me.labSjInfo)
		Me.Controls.Add(Me.btnReset)
		Me.Controls.Add(Me.btnMute)
		Me.Controls.Add(Me.picComm)
		Me.Controls.Add(Me.btnComm)
		Me.Controls.Add(Me.picFire1)
		Me.Controls.Add(Me.picAction)
		Me.Controls.Add(Me.btnAction)
		Me.Controls.Add(Me.picFire)
		Me.Controls.Add(Me.btnFire)
		Me.Controls.Add(Me.picFault)
		Me.Controls.Add(Me.picIso)
		Me.Controls.Add(Me.btnIso)
		Me.Controls.Add(Me.btnFault)
		Me.Controls.Add(Me.btnPrve)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.btnLast)
		Me.Controls.Add(Me.btnLarge)
		Me.Controls.Add(Me.btnSmall)
		Me.Controls.Add(Me.btFirst)
		Me.Controls.Add(Me.chkAtuo)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.PictureBox2)
		Me.Controls.Add(Me.PicTree)
		Me.Controls.Add(Me.PicCntInfor)
		Me.Controls.Add(Me.PicContainerRight)
		Me.Controls.Add(Me.StatusBar)
		Me.Controls.Add(Me.ImgTree)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "LanrorexGMC-M2.2 Client"
		Me.PicNote.ResumeLayout(False)
		CType(Me.ImgNoteClick, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ImgNote, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FrameNote.ResumeLayout(False)
		Me.PicTree.ResumeLayout(False)
		CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PicCntInfor.ResumeLayout(False)
		Me.PicContainerRight.ResumeLayout(False)
		Me.PicContainerRight.PerformLayout()
		CType(Me.imgFV1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgFV2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgFH1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgFH2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon33, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon32, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon23, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon31, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgCon11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicBack, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BGPic, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Imagepic, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusBar.ResumeLayout(False)
		Me.StatusBar.PerformLayout()
		CType(Me.ImgTree, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.LabelInfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picFault1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picIso1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picGard, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picComm, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picFire1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picAction, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picFire, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picFault, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picIso, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picComm1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picGard1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picAction1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
