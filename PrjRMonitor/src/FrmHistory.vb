' Shows log records in a list and lets the user query, export and print them. Command2 builds a
' SQL query on the syslog table from the controller and action combos and the two date pickers,
' then passes it to g_FireApi.GetSystemlog. addlog appends one row per record, with user,
' controller, action, content and time columns. CmdExcel copies a template workbook, fills its
' CRTLog sheet from the list through exportlogtoexcel, and saves it. Printing walks the same list
' page by page, keeping its place in the count field between PrintPage calls and padding columns
' with MakePrintMsg.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Imports System.Drawing.Printing
Friend Class FrmHistory
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Created as Arial 10 on the first printed page and kept for later pages.
	''' </summary>
	Dim printFont As Font
	Dim streamToPrint As System.IO.StreamReader
    ''' <summary>
    ''' Set on each page to the row count over the lines per page, rounded by CInt; e.g. 120 rows at
    ''' 56.25 lines per page gives 2.
    ''' </summary>
    Public nPage As Integer = 0
    ''' <summary>
    ''' Index of the next list row to print. It survives between PrintPage calls, so each page
    ''' continues where the last one stopped, and it goes back to 0 once every row has been drawn.
    ''' </summary>
    Public count As Integer = 0

    Private Sub CmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExcel.Click
        ' Any error ends the export at herror, which says so.
        On Error GoTo herror
        Dim fname As String
        Dim excelApp, sheet As Object
        '获取文件名
        With CommonDialogSave
            .Filter = "Excel (*.xls)|*.xls"
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then fname = .FileName
        End With
        ' An empty name, as after cancelling, stops the export before Excel is started.
        If fname = "" Then
            MsgBox("Please choose the file name", MsgBoxStyle.OkOnly, "Information")
            Exit Sub
        Else
            ' Excel is late-bound through COM; if it cannot be created, CreateObject raises and
            ' herror reports the failure.
            excelApp = CreateObject("Excel.Application")

            If excelApp Is Nothing Then
                MsgBox("No excel,can't complete!", MsgBoxStyle.OkOnly, "Information")
                Exit Sub
            End If

            '把定义好的模板复制到指定工作目录
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\data\define.xlt", fname, True)
            ' Confirms that the template from the data folder was copied to the chosen name before
            ' Excel opens it.
            If Dir(fname) = "" Then
                MsgBox("There is no excel file to export!", MsgBoxStyle.OkOnly, "Information")
                Exit Sub
            End If

            excelApp.Workbooks.Open(fname)
            sheet = excelApp.Worksheets("CRTLog")
            If sheet Is Nothing Then
                MsgBox("No sheet in excel", MsgBoxStyle.OkOnly, "Information")
            Else
                '把List中的项目拷贝到EXCEL表格指定的智能单元格
                Call exportlogtoexcel(sheet)
                sheet = Nothing
                '保存EXCEL文件
                If Dir(fname) <> "" Then
                    ' The copy is removed so that SaveAs writes the filled workbook under the same
                    ' name.
                    System.IO.File.Delete(fname)
                End If
                excelApp.activeworkbook.Saveas(fname)
                '关闭EXCEL
                excelApp.activeworkbook.Close(True)
                ' Quit ends the Excel instance after the workbook is closed, and clearing the
                ' reference releases it.
                excelApp.Quit()
                excelApp = Nothing
            End If
        End If
        Exit Sub
herror:
        MsgBox("Export failed!", MsgBoxStyle.OkOnly, "Information")
    End Sub

    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        Try
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Try
            ListView1.Items.Clear()
        Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        On Error GoTo herror
        Dim szstart, szend As String
        Dim szSql As String

        g_bRemotelog = False
        ' The list is emptied before the new query is sent.
        ListView1.Items.Clear()

        szSql = "select * from syslog"
        If Combo1.Text <> "All" Then
            ' Single quotes are doubled so that a combo text holding a quote stays inside the SQL
            ' string literal.
            szSql = szSql & " where controller = '" & Replace(Me.Combo1.Text, "'", "''") & "'"
        End If
        If Combo2.Text <> "All" Then
            ' The first filter present opens the WHERE clause, and a later one joins with AND;
            ' e.g. controller 3 and action Fire give "where controller = '3' and action = 'Fire'".
            If Combo1.Text <> "All" Then
                szSql = szSql & " and action = '" & Replace(Me.Combo2.Text, "'", "''") & "'"
            Else
                szSql = szSql & " where action = '" & Replace(Me.Combo2.Text, "'", "''") & "'"
            End If
        End If

        ' The range covers whole days, from 00:00:00 on the first picker's date to 23:59:59 on the
        ' second's. Each date part goes through MakeupZero with widths 4, 2 and 2 and is joined
        ' with dashes.
        szstart = (MakeupZero(CStr(Me.DTPicker1.Value.Year), "0", 4, 1) & "-" & MakeupZero(CStr(Me.DTPicker1.Value.Month), "0", 2, 1) & "-" & MakeupZero(CStr(Me.DTPicker1.Value.Day), "0", 2, 1)) & " 00:00:00"
        szend = (MakeupZero(CStr(Me.DTPicker2.Value.Year), "0", 4, 1) & "-" & MakeupZero(CStr(Me.DTPicker2.Value.Month), "0", 2, 1) & "-" & MakeupZero(CStr(Me.DTPicker2.Value.Day), "0", 2, 1)) & " 23:59:59"


        ' The date clause opens with WHERE only when neither combo added a filter; otherwise it
        ' continues with AND.
        If Combo1.Text = "All" And Combo2.Text = "All" Then

            szSql = szSql & " where  atime >='" & szstart & "' and atime <= '" & szend & "'"
        Else
            szSql = szSql & " and atime >='" & szstart & "' and atime <= '" & szend & "'"
        End If

        szSql = szSql & " order by atime"

        ' The timer is enabled before the request goes out.
        FrmMain.Timerlog.Enabled = True

        g_FireApi.GetSystemlog(szSql)
        Exit Sub
' Any error while building or sending the query ends here without a message.
herror:
    End Sub
    Private Sub CommonDialog_Click()

    End Sub

    Private Sub FrmHistory_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
        ListView1.Items.Clear()
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FrmHistory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo herror
        Dim clscnt As ClsCntInfo
        Dim i As Integer

        ' Combo2 is filled here first, so selecting index 0 below picks All.
        Me.logtype(CType(FrmMain.m_nZoneType, enmZonetype))

        ' Both pickers start at today, so the default query covers only the current day.
        Me.DTPicker1.Value = Now
        Me.DTPicker2.Value = Now

        Me.DTPicker1.Format = DateTimePickerFormat.Long
        Me.DTPicker2.Format = DateTimePickerFormat.Long
        Me.DTPicker1.CustomFormat = "yyy-MM-dd HH:mm:ss"
        Me.DTPicker2.CustomFormat = "yyy-MM-dd HH:mm:ss"

        Me.Combo1.Items.Clear()
        Me.Combo1.Items.Add("All")

        ' g_ControllerList is read from index 1. After the clear, Combo1 lists All, then the panel ids.
        For i = 1 To g_ControllerList.Count
            clscnt = CType(g_ControllerList.Item(i), ClsCntInfo)
            Me.Combo1.Items.Add(CStr(clscnt.mcntid))
        Next i

        ' With no controllers, Combo1 holds only All and keeps no selection.
        If g_ControllerList.Count > 0 Then
            Me.Combo1.SelectedIndex = 0
        End If
        Me.Combo2.SelectedIndex = 0
        Me.PrgBar.Visible = False

        Exit Sub
herror:
    End Sub

    ''' <summary>
    ''' Appends one list row per record: the user as the item text, then controller, action, content
    ''' and time in subitems 1 to 4. exportlogtoexcel and PrintPage read the columns back in this
    ''' order.
    ''' </summary>
    Public Sub addlog(ByRef log As ClsSyslog)
        Try
            Dim itmx As ListViewItem
            itmx = ListView1.Items.Add(log.User)
            ' A new item holds only its own text as subitem 0, so each Insert branch runs, and
            ' they must run in this order because each index follows the one before. Any exception
            ' drops the row silently.
            If itmx.SubItems.Count > 1 Then
                itmx.SubItems(1).Text = log.Controller
            Else
                itmx.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, log.Controller))
            End If
            If itmx.SubItems.Count > 2 Then
                itmx.SubItems(2).Text = log.Action
            Else
                itmx.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, log.Action))
            End If
            If itmx.SubItems.Count > 3 Then
                itmx.SubItems(3).Text = log.Content
            Else
                itmx.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, log.Content))
            End If
            If itmx.SubItems.Count > 4 Then
                itmx.SubItems(4).Text = log.Atime
            Else
                itmx.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, log.Atime))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes each list row into the sheet from row 3 down, in columns 1 to 5 as user, controller,
    ''' action, content and time; e.g. the first row goes to sheet row 3 and the tenth to row 12.
    ''' </summary>
    Private Sub exportlogtoexcel(ByRef sheet As Object)
        Dim itmx As ListViewItem
        Dim i As Integer

        On Error GoTo herror

        Me.PrgBar.Visible = True
        i = 3
        If Me.ListView1.Items.Count > 0 Then
            Me.PrgBar.Visible = True
            Me.PrgBar.Minimum = 0
            Me.PrgBar.Maximum = Me.ListView1.Items.Count
            For Each itmx In Me.ListView1.Items
                ' i - 3 is the current item's index, so this is the same text as itmx.Text.
                sheet.cells(i, 1) = Me.ListView1.Items(i - 3).Text
                sheet.cells(i, 2) = itmx.SubItems(1).Text
                sheet.cells(i, 3) = itmx.SubItems(2).Text
                sheet.cells(i, 4) = itmx.SubItems(3).Text
                sheet.cells(i, 5) = itmx.SubItems(4).Text
                i = i + 1
                ' After the increment, i - 3 counts the rows written, so the bar reaches Maximum
                ' on the last row.
                Me.PrgBar.Value = i - 3
            Next
        End If
        Me.PrgBar.Visible = False
        Exit Sub
' An error stops the row copy without a message; the caller then still saves what was written.
herror:
    End Sub
    Public Function GetDocumentPath() As String


        Try
            Dim i As Integer
            Dim strres As New VB6.FixedLengthString(255)

            ' The result is the text before the first Chr(0) in strres. When none is found, InStr
            ' gives 0, Left gets -1 and throws, and the Catch returns an empty string.
            i = InStr(strres.Value, Chr(0))

            GetDocumentPath = Microsoft.VisualBasic.Left(strres.Value, i - 1)
        Catch ex As Exception
            GetDocumentPath = ""
        End Try

    End Function

    Private Sub ListView1_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Try
        Dim ch As ColumnHeader = ListView1.Columns(eventArgs.Column)
        ' Sorts with the current order, then flips Sorting for the next click; the focused row is
        ' scrolled back into view after the reorder.
        ListView1.Sort()
        ' Each click switches between Ascending and Descending.
        ListView1.Sorting = IIf(ListView1.Sorting = SortOrder.Ascending, SortOrder.Descending, SortOrder.Ascending)
        If Not ListView1.FocusedItem Is Nothing Then
            ListView1.FocusedItem.EnsureVisible()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SetPage()
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub logtype(ByRef ntype As enmZonetype)
        Try
            Dim nc As Integer
            nc = Me.Combo2.Items.Count
            If nc > 0 Then
                Me.Combo2.Items.Clear()
            End If
            ' Thirteen entries with All at index 0; the other texts are compared with the action
            ' column in the query Command2 builds.
            Me.Combo2.Items.Add("All")
            Me.Combo2.Items.Add("Fire")
            Me.Combo2.Items.Add("Fault")
            Me.Combo2.Items.Add("Isolation")
            Me.Combo2.Items.Add("Release")
            Me.Combo2.Items.Add("Start")
            Me.Combo2.Items.Add("Stop")
            Me.Combo2.Items.Add("Action")
            Me.Combo2.Items.Add("Restore")
            Me.Combo2.Items.Add("Reset")
            Me.Combo2.Items.Add("Mute")
            Me.Combo2.Items.Add("Adjust")
            Me.Combo2.Items.Add("Connect")
            Me.Combo2.Text = "All"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
        Dim i As Integer
        Dim leftMargin As Single = 0
        Dim topMargin As Single = 0
        Dim y As Single = 0
        Dim line As String = Nothing
        Dim linescount As Single = 0
        Dim itm As ListViewItem

        leftMargin = e.MarginBounds.Left
        topMargin = e.MarginBounds.Top


        If printFont Is Nothing Then printFont = New Font("Arial", 10)
        ' Lines per page are the margin height over the font's line height; only whole lines that
        ' fit are drawn.
        linescount = e.MarginBounds.Height / printFont.GetHeight(e.Graphics)

        nPage = CInt(ListView1.Items.Count / linescount)

        ' Int drops the partial line; e.g. a margin height of 900 and a line height of 16 give
        ' 56.25, so 56 rows are drawn on this page.
        For i = 0 To Int(linescount) - 1
            If count < Me.ListView1.Items.Count Then

                itm = ListView1.Items.Item(count)
                ' Each line holds user, controller and action padded by MakePrintMsg, then the
                ' time right-aligned in 30 characters, five spaces, and the content last.
                line = MakePrintMsg(itm.SubItems(0).Text.ToString, 12) & MakePrintMsg(itm.SubItems(1).Text.ToString, 2) & MakePrintMsg(itm.SubItems(2).Text.ToString, 8) & _
                        itm.SubItems(4).Text.ToString.PadLeft(30, CType(" ", Char)) & Space(5) & itm.SubItems(3).Text.ToString

                ' Each line drops one font height below the previous one, starting at the top
                ' margin.
                y = topMargin + (i * printFont.GetHeight(e.Graphics))
                e.Graphics.DrawString(line, printFont, System.Drawing.Brushes.Black, leftMargin, y, New StringFormat)

                count = count + 1
            Else
                ' Running out of rows clears line and resets count, so HasMorePages turns false
                ' below and a later print or preview starts from the first row.
                line = Nothing
                count = 0
                Exit For
            End If
        Next

        ' A page whose last drawn line still holds text asks for another page, and the next call
        ' continues from count.
        If Not line Is Nothing Then
            e.HasMorePages = True

        Else
            e.HasMorePages = False

        End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Pads a field with spaces after its text, counting each character outside strHz as one extra
    ''' column; e.g. "a b" with nLength 8 gives lensrt 3, nElse 1 for the space, nBlank 4, and a
    ''' tail of 2 + 5 = 7 spaces.
    ''' </summary>
    Private Function MakePrintMsg(ByVal strInput As String, ByVal nLength As Integer) As String
        Dim strHz As String
        Dim strTmp As String
        Dim i As Integer
        Dim lensrt As Integer, nElse As Integer = 0, nBlank As Integer

        strHz = "0123456789asdfghjkl;'qwertyuiop[]zxcvbnm,.<>?{}-=_+|!@#$%^&*()ASDFGHJKLQWERTYUIOPZXCVBNM"

        '英文
        lensrt = Len(strInput)
        ' The loop runs one past the end. Mid there returns "", and InStr finds an empty string at
        ' position 1, so that pass adds nothing to nElse.
        For i = 0 To lensrt
            If InStr(1, strHz, Mid(strInput, (i + 1), 1)) = 0 Then
                nElse = nElse + 1
            End If
        Next

        ' For example, "ab" with nLength 12 gives nBlank 10, and strTmp gets 2 + 11 = 13 spaces.
        ' One space a blank keeps the fields' widths the same.
        nBlank = nLength - lensrt - nElse
        ' Text at or past nLength still gets a fixed tail of three spaces.
        If nBlank < 0 Then
            nBlank = 0
        End If
        strTmp = "  "

        For i = 0 To nBlank
            strTmp = strTmp & " "
        Next

        MakePrintMsg = strInput & strTmp
    End Function

    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load

    End Sub

    Private Sub reportDocument1_InitReport(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged

    End Sub

    Private Sub Combo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo2.SelectedIndexChanged

    End Sub
End Class
