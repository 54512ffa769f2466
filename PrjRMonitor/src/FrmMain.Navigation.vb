' Sets up, lays out and drives navigation for the main monitoring form. On load it records pane
' sizes, builds the zoom-ratio table, gets a login when needed, connects g_FireApi to the server
' and calls initMain. Resize and the fold image recompute pane positions in twips and convert them
' back to pixels. Zone menu items and toolbar buttons move m_zoneindex (1-based into g_Zones) or
' m_rate (0 to MAXZOOM into m_ratearr), then call SetZone; toolbar buttons reuse the menu
' handlers. Most handlers wrap their body in a Try with an empty Catch, so failures there pass
' silently.
Imports System.Runtime.InteropServices
Imports BraveNor
Imports SocketLibrary

Partial Friend Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form loads. Layout fields are captured first, then the login, then the server
    ''' connection, then initMain, so initMain runs only after ConnectToServer has been called. Any
    ''' exception ends the sequence and only its message is shown.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim os As OSVERSIONINFO
        Try

            g_error = 2
            timecount1 = 0

            ' When m_bCancle is already set on entry, the form keeps its designer layout and no
            ' connection is attempted.
            If m_bCancle Then Exit Sub

            m_bConfirm = True
            m_bIsFirst = True
            strType = "Fire"

            LabAlarm.BackColor = Color.Red
            g_bShowCode = True
            m_bIsFold = False
            m_bIsFold1 = False
            ' ImgTree starts at TreeView's right edge, and m_nTreeWidth keeps the expanded tree
            ' width in twips so Image2_Click can restore it after folding.
            ImgTree.Left = TreeView.Width
            m_nTreeWidth = (Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(TreeView.Width))
            ' Widths are converted to twips, summed and converted back, placing the right
            ' container just past ImgTree: at 96 DPI (15 twips per pixel), a 200 px tree plus an 8
            ' px ImgTree gives a left of 208 px.
            PicContainerRight.Left = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(0 + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(ImgTree.Width) + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(TreeView.Width))
            ' FrameNote's top and height are stored in twips before ResizeNote runs and before the
            ' note panes are hidden.
            m_nFrameTop = (Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(FrameNote.Top))
            m_nFrameHeight = (Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(FrameNote.Height))
            ResizeNote()
            FrameNote.Visible = False
            PicNote.Visible = False

            m_dlbLimit = 100
            os.dwOSVersionInfoSize = 148

            ' MAXZOOM depends on the platform string; for any unlisted platform the handler
            ' returns here, with no ratio table, no login and no connection, and shows no message.
            Select Case Environment.OSVersion.Platform.ToString
                Case "win32"
                    MAXZOOM = 2
                    ReDim m_ratearr(MAXZOOM)

                Case "Win32NT", "Unix"
                    MAXZOOM = 4
                    ReDim m_ratearr(MAXZOOM)
                Case Else
                    Exit Sub
            End Select
            ' m_rate indexes m_ratearr; ReDim gave MAXZOOM + 1 slots (0 to MAXZOOM), which matches
            ' the clamping in the zoom handlers.
            m_rate = 0
            m_ratearr(0) = 1
            ' Each step adds 0.5 to the previous ratio: with MAXZOOM = 4 the table is 1, 1.5, 2,
            ' 2.5, 3; with MAXZOOM = 2 it is 1, 1.5, 2.
            For i = 1 To MAXZOOM
                m_ratearr(i) = m_ratearr(i - 1) + 0.5
            Next

            g_Download = True

            StatusBar.Items(0).Text = "System: Starting"

            ' The login dialog runs only when g_login is false and LoginAuto finds no saved
            ' login; cancelling it closes the form before any server connection is made.
            If Not g_login AndAlso Not LoginAuto() Then
                FrmLogin.ShowDialog()
                If m_bCancle Then
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' Uses the global server and credentials, whichever of g_login, LoginAuto or FrmLogin
            ' supplied them.
            g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
            initMain()

            m_bConfirm = True
            Me.WindowState = FormWindowState.Normal
            ' The form is sized to the primary screen's bounds while kept in Normal state rather
            ' than Maximized.
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = Screen.PrimaryScreen.Bounds.Height
            Me.Show()

            ' This is set only at the end, so an exception anywhere above leaves m_bIsMornitor
            ' false and the Catch, which shows the error, leaves the form partly set up.
            m_bIsMornitor = True

        Catch exp As Exception
            ' A failure anywhere above shows only the message text; nothing is retried.
            MsgBox(exp.Message, MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the layout from the client size: PicLogo at the top left, TreeView and
    ''' PicContainerRight below it, PicCntInfor just above StatusBar. Errors are ignored, so a
    ''' failed step leaves later controls at their old positions.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Dim i As Short
        Try
            With Me
                .PicLogo.Left = 0
                .PicLogo.Top = 0

                PicCntInfor.Left = 0
                PicCntInfor.Width = .ClientRectangle.Width
                ' PicCntInfor sits 60 twips (4 px at 96 DPI) above the status bar: with a 600 px
                ' client, a 22 px status bar and a 40 px PicCntInfor client height, the top is 600
                ' - 22 - 40 - 4 = 534 px.
                PicCntInfor.Top = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.ClientRectangle.Height) - 60)


                TreeView.Left = 0
                TreeView.Top = PicLogo.Height

                ' The tree fills the height that PicLogo, StatusBar and PicCntInfor leave.
                TreeView.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height))
                ' The tree width follows ImgTree's current left edge, and ImgTree.Left is
                ' recomputed below from that width, so the two stay in step across resizes.
                TreeView.Width = ImgTree.Left

                ' PicTree.Width still holds the value from the previous resize here, because it is
                ' copied from ImgTree only further down.
                PicContainerRight.Left = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(0 + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(PicTree.Width) + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(TreeView.Width))


                PicContainerRight.Top = PicLogo.Height

                ' The container gets the client width minus the tree width, less 10 pixels after
                ' converting back.
                PicContainerRight.Width = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(.ClientRectangle.Width) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(TreeView.Width)) - 10

                PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height))

                For i = 0 To 4
                Next
                .ImgTree.Top = .TreeView.Top
                .ImgTree.Height = .TreeView.Height
                ' ImgTree is a fixed 120-twip strip (8 px at 96 DPI) on the tree's right edge.
                .ImgTree.Width = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(120)
                .ImgTree.Left = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(.TreeView.Left) + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(TreeView.Width))

                ' PicTree is laid exactly over ImgTree, sharing its top, height, left and width.
                .PicTree.Top = .ImgTree.Top
                .PicTree.Height = .ImgTree.Height
                .PicTree.Left = .ImgTree.Left
                .PicTree.Width = .ImgTree.Width

                BGPic.Top = 0
                BGPic.Left = 0
                ' SetBackFrame runs last, after every pane has its final size.
                SetBackFrame()
            End With
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the tree pane through m_bIsFold. Unfolding restores TreeView to m_nTreeWidth and
    ''' starts the container after ImgTree. Folding sets the tree width to 0 and starts the
    ''' container after PicTree. Both paths size the container height by which note panes are
    ''' visible, then call ResizeNote.
    ''' </summary>
    Private Sub Image2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image2.Click
        Try
            ' The picture replaced below is disposed once the new one is shown.
            Dim oldImage As Image = Image2.Image
            With Me
                If m_bIsFold = True Then
                    m_bIsFold = False
                    ' The image path is built with backslashes and then switched to the platform's
                    ' separator, so the same path works on Unix.
                    Image2.Image = System.Drawing.Image.FromFile((My.Application.Info.DirectoryPath & "\Data\Images\4.bmp").Replace("\", IO.Path.DirectorySeparatorChar))
                    TreeView.Width = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(m_nTreeWidth)
                    ' ResizeTree runs after the tree width changes and before the container is
                    ' placed against the tree strip.
                    ResizeTree()
                    PicContainerRight.Left = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(ImgTree.Left) + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(ImgTree.Width))
                    ' The container width is the client width minus the saved tree width, both in
                    ' twips.
                    PicContainerRight.Width = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(Me.ClientRectangle.Width) - m_nTreeWidth)


                    ' With FrameNote visible, both FrameNote's and PicNote's heights come off the
                    ' container. With only PicNote visible, only PicNote's height does. With
                    ' neither visible, the container gets the full space below the logo.
                    If FrameNote.Visible = True Then
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(FrameNote.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicNote.Height))
                    ElseIf PicNote.Visible = True Then
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicNote.Height))
                    Else
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height))
                    End If
                    ' ImgTree is enabled only while the tree is expanded.
                    ImgTree.Enabled = True
                    ResizeNote()

                Else
                    m_bIsFold = True
                    Image2.Image = System.Drawing.Image.FromFile((My.Application.Info.DirectoryPath & "\Data\Images\5.bmp").Replace("\", IO.Path.DirectorySeparatorChar))
                    TreeView.Width = 0
                    ResizeTree()
                    PicContainerRight.Left = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsX(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(PicTree.Left) + Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsX(PicTree.Width))
                    ' When folded, the container takes the whole client width.
                    PicContainerRight.Width = Me.ClientRectangle.Width
                    If FrameNote.Visible = True Then
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(FrameNote.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicNote.Height))
                    ElseIf PicNote.Visible = True Then
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicNote.Height))
                    Else
                        PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height))
                    End If

                    ImgTree.Enabled = False
                    ResizeNote()
                End If
            End With
            If oldImage IsNot Nothing Then oldImage.Dispose()

            ' Repaints the background so the new layout shows at once.
            PicBack.Refresh()

        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selecting any node except the root passes its text to SetZoneName. The root is recognised by
    ''' its text, "Project:" followed by g_ProjectName.
    ''' </summary>
    Private Sub TreeView_AfterSelect_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        Try
            If e.Node.Text = "Project:" & g_ProjectName Then Exit Sub
            SetZoneName((e.Node.Text))
            ClearOneBorder()

        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Acts only when firec is 0. Zones are addressed from index 1 in g_Zones, and m_splashcount
    ''' restarts for the newly shown zone.
    ''' </summary>
    Private Sub meunFirstZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meunFirstZone.Click
        Try
            If firec = 0 Then
                ClearOneBorder()
                m_zoneindex = 1
                g_CurZone = CType(g_Zones(m_zoneindex), ClsZone)
                SetZone()
                m_splashcount = 0
            End If
        Catch exp As Exception

        End Try
    End Sub

    Private Sub btFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFirst.Click
        Try
            meunFirstZone_Click(eventSender, eventArgs)
        Catch exp As Exception

        End Try
    End Sub

    Private Sub meunNextZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meunNextZone.Click
        Try
            If firec = 0 Then
                ClearOneBorder()
                ' Steps forward with wrap-around: with 5 zones, index 5 becomes 6 and then 1.
                m_zoneindex = m_zoneindex + 1
                If m_zoneindex > g_Zones.Count Then
                    m_zoneindex = 1
                ElseIf m_zoneindex = 0 Then
                    m_zoneindex = g_Zones.Count
                End If
                g_CurZone = CType(g_Zones(m_zoneindex), ClsZone)
                SetZone()
                m_splashcount = 0
            End If

        Catch exp As Exception

        End Try
    End Sub

    Private Sub meunPrveZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meunPrveZone.Click
        Try
            If firec = 0 Then

                ClearOneBorder()

                ' Steps back with wrap-around: index 1 becomes 0 and then g_Zones.Count. The
                ' greater-than check also catches an index left past the end after zones were
                ' removed.
                m_zoneindex = m_zoneindex - 1
                If m_zoneindex > g_Zones.Count Then
                    m_zoneindex = 1
                ElseIf m_zoneindex = 0 Then
                    m_zoneindex = g_Zones.Count
                End If
                g_CurZone = CType(g_Zones(m_zoneindex), ClsZone)
                SetZone()
                m_splashcount = 0
            End If

        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Jumps straight to index g_Zones.Count. Unlike the other three zone handlers, it does not
    ''' call ClearOneBorder first.
    ''' </summary>
    Private Sub meunLastZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meunLastZone.Click
        Try
            If firec = 0 Then
                m_zoneindex = g_Zones.Count
                If m_zoneindex > g_Zones.Count Then
                    m_zoneindex = 1
                ElseIf m_zoneindex = 0 Then
                    m_zoneindex = g_Zones.Count
                End If
                g_CurZone = CType(g_Zones(m_zoneindex), ClsZone)
                SetZone()
                m_splashcount = 0
            End If

        Catch exp As Exception

        End Try
    End Sub
    Private Sub menuShowExcepInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Zooms in one step, clamped at MAXZOOM: with MAXZOOM = 4, m_rate 4 stays 4 and the ratio
    ''' stays m_ratearr(4) = 3.
    ''' </summary>
    Private Sub menuLargeZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuLargeZone.Click
        Try
            m_rate = m_rate + 1
            If m_rate > MAXZOOM Then
                m_rate = MAXZOOM
            End If
            SetZone()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Zooms out one step, clamped at 0, which is ratio 1.
    ''' </summary>
    Private Sub menuSmallZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuSmallZone.Click
        Try
            m_rate = m_rate - 1
            If m_rate < 0 Then
                m_rate = 0
            End If
            SetZone()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns to ratio m_ratearr(0) = 1 and redraws.
    ''' </summary>
    Private Sub menuNormalZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuNormalZone.Click
        Try
            m_rate = 0
            SetZone()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips g_bShowmsg and relabels item 11 of conmenuPageopt, so that item's position in the menu
    ''' must not change.
    ''' </summary>
    Private Sub menuShowProperty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuShowProperty.Click
        Try
            If g_bShowmsg = False Then
                g_bShowmsg = True
                conmenuPageopt.MenuItems(11).Text = "Hide Device Property"
            Else
                g_bShowmsg = False
                conmenuPageopt.MenuItems(11).Text = "Show Device Property"
            End If
        Catch exp As Exception

        End Try
    End Sub

    Private Sub menuFindDev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuFindDev.Click
        Try
            frmFind.ShowDialog()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This and the following buttons call the matching menu handler, so the firec check and
    ''' wrap-around rules hold for both.
    ''' </summary>
    Private Sub btnPrve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrve.Click
        Try
            meunPrveZone_Click(eventSender, eventArgs)
        Catch exp As Exception

        End Try
    End Sub

    Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
        Try
            meunNextZone_Click(eventSender, eventArgs)
        Catch exp As Exception

        End Try
    End Sub

    Private Sub btnLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLast.Click
        Try
            meunLastZone_Click(eventSender, eventArgs)
        Catch exp As Exception

        End Try
    End Sub

    Private Sub btnLarge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLarge.Click
        Try
            menuLargeZone_Click(eventSender, eventArgs)
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' No Try here, because menuSmallZone_Click already catches its own errors.
    ''' </summary>
    Private Sub btnSmall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSmall.Click
        menuSmallZone_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Sets m_bmute, stops the current sound, clears m_soundfile and sets m_soundstat to normal
    ''' before asking the server to mute the panel whose id is the text in ComCnt.
    ''' </summary>
    Private Sub btnMute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMute.Click
        Try
            m_bmute = True
            PlaySound(CStr(0), 0, SND_ASYNC)

            m_soundfile = ""

            m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL

            g_FireApi.MuteController(ComCnt.Text)
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the alarms for the panel named in ComCnt after an optional confirmation. Local alarm
    ''' state is cleared only while timerReset is off. The reset command is sent in either case, and
    ''' a false result or an exception shows "Command failed!".
    ''' </summary>
    Private Sub btnReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnReset.Click
        Dim ctrl As ClsCntInfo
        Dim Dev As ClsDevice
        Dim Zone As ClsZone

        Try
            ' When m_bConfirm is false, the dialog is skipped and m_bconfirmok is not consulted.
            If m_bConfirm Then FrmConfirm.ShowDialog()

            If m_bconfirmok = True Or m_bConfirm = False Then
                ' The panel id is read first: text that is no panel id stops here, before the
                ' local alarm state is cleared, and the Catch says so.
                Dim cntid As Byte = CByte(ComCnt.Text)
                ' CByte accepts only 0 to 255, so text such as "300" also ends in the Catch. After
                ' the clearing below, timerReset is switched on, so a second click while it runs
                ' skips the local clearing but still sends the reset command.
                If timerReset.Enabled = False Then
                    m_bmute = False

                    HideFirstAlarm()

                    PlaySound(CStr(0), 0, SND_SYNC)

                    m_soundfile = ""

                    m_soundstat = ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL
                    StatusBar.Items(0).Text = "System:Communication with panel normal"

                    ' Zones go back to normal display before the alarm list and the first-alarm
                    ' zone are cleared.
                    SetNormalZone()
                    g_AlarmZones.Clear()

                    SetWebFireInfo("")

                    m_firstalarmzone = Nothing
                    ' Each device in every zone that is not normal gets bShowNormal; its stat
                    ' itself is left as it is.
                    For Each Zone In g_AllZones
                        For Each Dev In Zone.devices
                            If Dev.stat <> ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL Then
                                Dev.bShowNormal = True
                            End If
                        Next Dev
                    Next Zone

                    For Each ctrl In g_ControllerList
                        ctrl.bflag = -1
                        ctrl.mcntstat = 0
                    Next ctrl

                    ' A separate Try keeps a failure while walking g_otherDev from skipping
                    ' SetDeviceEvent and the timer start.
                    Try
                        For Each Dev In g_otherDev
                            If Dev.stat <> ClsLanrorexFire.DEVSTAT.DEVSTAT_NORMAL Then
                                Dev.bShowNormal = True
                            End If
                        Next Dev
                    Catch
                    End Try

                    SetDeviceEvent()
                    ' After a reset the container takes the full height below the logo, with no
                    ' room for note panes, less 15 pixels.
                    PicContainerRight.Height = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsToPixelsY(Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(Me.ClientRectangle.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicLogo.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(StatusBar.Height) - Microsoft.VisualBasic.Compatibility.VB6.Support.PixelsToTwipsY(PicCntInfor.Height)) - 15

                    timerReset.Enabled = True
                End If

                ' The reset command goes out even while timerReset is running; a false result
                ' shows the same message as an exception.
                If Not g_FireApi.ResetController(cntid) Then MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
            End If

        Catch exp As Exception
            MsgBox("Command failed!", MsgBoxStyle.OkOnly, "Information")
        End Try
    End Sub


    ''' <summary>
    ''' Opens FrmCntOpt behind the same confirmation gate as the reset button.
    ''' </summary>
    Private Sub btnCntOpt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCntOpt.Click
        Try
            If m_bConfirm Then FrmConfirm.ShowDialog()
            If m_bconfirmok = True Or m_bConfirm = False Then FrmCntOpt.ShowDialog()
        Catch exp As Exception

        End Try
    End Sub

    Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Locking unchecks chkAtuo and unlocking checks it, and item 0 of conmenuPageopt is relabelled
    ''' to match.
    ''' </summary>
    Private Sub menuLockZone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuLockZone.Click
        Try
            m_lockzone = Not m_lockzone
            If m_lockzone Then
                chkAtuo.Checked = False
                conmenuPageopt.MenuItems(0).Text = "Unlock zone"
            Else
                chkAtuo.Checked = True
                conmenuPageopt.MenuItems(0).Text = "Lock zone"
            End If
        Catch exp As Exception

        End Try
    End Sub

    Private Sub PicNote_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles PicNote.Paint
    End Sub

End Class
