Imports System.IO

Public Class HistoryTests
    ''' <summary>
    ''' Runs one query for a single day, since both pickers get the same date. It then waits up to
    ''' 60 s until export is enabled again and the main form's log timer has stopped, which is taken
    ''' as the end of loading.
    ''' </summary>
    Private Shared Sub Query(ByVal history As FrmHistory, ByVal panel As String, ByVal type As String, ByVal day As Date)
        history.Combo1.Text = panel
        history.Combo2.Text = type
        history.DTPicker1.Value = day
        history.DTPicker2.Value = day
        history.Command2.PerformClick()
        Assert.True(UI.WaitFor(Function() history.CmdExcel.Enabled AndAlso Not FrmMainTimerlog(), 60000))
    End Sub

    ''' <summary>
    ''' Read by the wait in Query, and true while the main form's log timer runs.
    ''' </summary>
    Private Shared Function FrmMainTimerlog() As Boolean
        Return App.Forms.FrmMain.Timerlog.Enabled
    End Function

    <Fact>
    Public Sub QueryListsTheServersRowsByPanelTypeAndDate()
        Session.Start()
        Session.ResetPanels()
        UI.Run(Sub()
                   Session.Field("fire 1 1001 3 Office 101")
                   Session.Field("fire 2 3001 3 Pump room")
                   Session.Field("fault 1 1003 1 Kitchen")
                   ' Panel 2 is a type-200 panel: its device events do not reach the counts.
                   Assert.True(UI.WaitFor(Function() firec = 1 AndAlso faultc = 1))
                   Dim history As FrmHistory = App.Forms.FrmHistory
                   history.Show()
                   Query(history, "All", "All", Today)
                   Dim all As Integer = history.ListView1.Items.Count
                   ' The check is "at least" because the log is not cleared here, so earlier rows
                   ' of the same day can add to the three events.
                   Assert.True(all >= 4)
                   Query(history, "All", "Fire", Today)
                   Assert.True(history.ListView1.Items.Count >= 2)
                   ' Column 2 holds the event type and column 1 the panel, as the next query
                   ' checks.
                   Assert.True(history.ListView1.Items.Cast(Of ListViewItem).All(Function(i) i.SubItems(2).Text = "Fire"))
                   Query(history, "1", "Fire", Today)
                   Assert.True(history.ListView1.Items.Cast(Of ListViewItem).All(Function(i) i.SubItems(1).Text = "1" AndAlso i.SubItems(2).Text = "Fire"))
                   ' The panel filter must drop some rows, such as the fire from panel 2.
                   Assert.True(history.ListView1.Items.Count < all)
                   history.Command1.PerformClick()
               End Sub)
        Session.ResetPanels()
    End Sub

    <Fact>
    Public Sub ExportFillsTheTemplateUnderItsHeaders()
        Session.Start()
        ' A GUID in "N" form gives a fresh file name on each run.
        Dim book As String = Path.Combine(Path.GetTempPath(), "history-" & Guid.NewGuid().ToString("N") & ".xls")
        UI.Run(Sub()
                   ' Adds one Adjust row for panel 2 so the query below finds at least one row.
                   g_FireApi.AddSystemlog("admin", "Adjust", "Export check", "2")
                   Dim history As FrmHistory = App.Forms.FrmHistory
                   history.Show()
                   Query(history, "2", "Adjust", Today)
                   Dim rows As Integer = history.ListView1.Items.Count
                   Assert.True(rows >= 1)
                   history.CommonDialogSave.FileName = ""
                   ' Clicks the dialog's private cancel button through reflection, as a user
                   ' cancelling would. With no file name chosen, the form only asks for one.
                   UI.DialogHandler = Sub(f) CType(GetType(FileDialog).GetField("cancelButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(history.CommonDialogSave), Button).PerformClick()
                   history.CmdExcel.PerformClick()
                   Assert.Equal("Please choose the file name", UI.LastMessage())
                   UI.DialogHandler = Sub(f) Session.ChooseFile(history.CommonDialogSave, book)
                   history.CmdExcel.PerformClick()
                   Dim lines() As String = File.ReadAllLines(book)
                   Assert.Equal("CRTLog", lines(0))
                   Assert.Equal("System log", lines(1))
                   Assert.StartsWith("User" & vbTab & "Panel", lines(2))
                   ' Three header lines (the title, the log name and the tab-separated column
                   ' names) come before one line per listed row.
                   Assert.Equal(rows + 3, lines.Length)
                   ' The lines are joined so the row can be found anywhere in the file; its fields
                   ' run user, panel, type, text.
                   Assert.Contains("admin" & vbTab & "2" & vbTab & "Adjust" & vbTab & "Export check" & vbTab, String.Join(vbLf, lines))
                   ' Cancelling the dialog later exports nothing, not even to the file chosen before.
                   File.Delete(book)
                   UI.DialogHandler = Sub(f) CType(GetType(FileDialog).GetField("cancelButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(history.CommonDialogSave), Button).PerformClick()
                   history.CmdExcel.PerformClick()
                   Assert.False(File.Exists(book))
                   Assert.Equal("Please choose the file name", UI.LastMessage())
                   history.Command1.PerformClick()
               End Sub)
        ' Deleted again in case an assertion ended the run before the delete inside; File.Delete
        ' does not fail on a missing file.
        File.Delete(book)
    End Sub

    <Fact>
    Public Sub PrintGivesAPageForEachPageOfRows()
        Session.Start()
        UI.Run(Sub()
                   ' Eighty rows are more than one page holds.
                   For i As Integer = 1 To 80
                       g_FireApi.AddSystemlog("admin", "Restore", "Print check " & i, "1")
                   Next
                   Dim history As FrmHistory = App.Forms.FrmHistory
                   history.Show()
                   Query(history, "1", "Restore", Today)
                   Dim rows As Integer = history.ListView1.Items.Count
                   Dim pages As Integer
                   Dim perPage As Integer
                   Dim count As Printing.PrintPageEventHandler = Sub(s, e)
                                                                    pages += 1
                                                                    ' Rows per page are the margin height over one Arial
                                                                    ' 10 line, cut to a whole number; a height of 900
                                                                    ' over a line of 16 gives 56.
                                                                    perPage = CInt(Int(e.MarginBounds.Height / New Font("Arial", 10).GetHeight(e.Graphics)))
                                                                End Sub
                   AddHandler history.PrintDocument1.PrintPage, count
                   UI.DialogHandler = Sub(f)
                                          ' Waits until at least one page is drawn before closing
                                          ' the shown dialog.
                                          Assert.True(UI.WaitFor(Function() pages > 0))
                                          f.Close()
                                      End Sub
                   history.CmdPrint.PerformClick()
                   Assert.True(rows > perPage)
                   ' For example, 83 rows at 56 per page give 83 \ 56 + 1 = 2 pages.
                   Assert.Equal(rows \ perPage + 1, pages)
                   RemoveHandler history.PrintDocument1.PrintPage, count
                   history.Command1.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub MakePrintMsgPadsByTheWidthOfTheText()
        UI.Run(Sub()
                   Dim history As FrmHistory = App.Forms.FrmHistory
                   ' Text is padded to the given width plus three spaces, counting each of these
                   ' Chinese characters as two columns. "ab" takes 2 + 13 = 15 and the two
                   ' characters 4 + 11 = 15, while the fourteen letters already pass 12 and get
                   ' only 3.
                   Assert.Equal("ab" & Space(13), Session.Invoke(history, "MakePrintMsg", "ab", 12))
                   Assert.Equal("报警" & Space(11), Session.Invoke(history, "MakePrintMsg", "报警", 12))
                   Assert.Equal("abcdefghijklmn" & Space(3), Session.Invoke(history, "MakePrintMsg", "abcdefghijklmn", 12))
               End Sub)
    End Sub
End Class
