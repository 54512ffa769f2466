Option Strict Off
Option Explicit On
''' <summary>
''' Finds devices of all zones by panel, number and type. A number holding "*" is a pattern;
''' otherwise GetDev finds the one device. Choosing a row shows and outlines the device.
''' </summary>
Friend Class frmFind
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each search clears the list first, so only its own matches are shown, and an empty result
	''' gets a message box. Val turns non-numeric text into 0, so an empty panel or type box matches
	''' only id 0.
	''' </summary>
	Private Sub CmdFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdFind.Click
		Dim tmpdev As ClsDevice
		ListView1.Items.Clear()
		If FindStar(TextDevNumber.Text) Then
			For Each tmpzone As ClsZone In g_Zones
				For Each tmpdev In tmpzone.devices
					' Like treats "*" as any run of characters, so "10*" matches both "1001" and
					' "100103". All three tests must hold for a row to be added.
					If tmpdev.controllerid = Val(TextCntID.Text) And tmpdev.DeviceTypeID = Val(TextDevType.Text) And tmpdev.DeviceNumber Like TextDevNumber.Text Then
						AddDev(tmpdev, ListView1)
					End If
				Next
			Next
		Else
			' Without a star, the number goes to GetDev as text. A Nothing result adds no row.
			tmpdev = GetDev(Val(TextCntID.Text), TextDevNumber.Text, Val(TextDevType.Text))
			If tmpdev IsNot Nothing Then AddDev(tmpdev, ListView1)
		End If
		If ListView1.Items.Count = 0 Then
			MsgBox("No device found.", MsgBoxStyle.OkOnly, "Information")
		End If
	End Sub

	Private Sub ListView1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.SelectedIndexChanged
		If ListView1.SelectedItems.Count = 0 Then Exit Sub
		Dim item As ListViewItem = ListView1.SelectedItems(0)
		' The row is read back as panel in Text, number in column 1 and type in column 5, so these
		' must match the column order rows are filled with. CInt throws on non-numeric cells.
		Dim tmpdev As ClsDevice = GetDev(CInt(item.Text), item.SubItems(1).Text, CInt(item.SubItems(5).Text))
		If tmpdev Is Nothing Then Exit Sub
		' The old outline is cleared before the zone switches, and g_SelDev is set before
		' ShowBorder, so the outlined device and the selected one agree.
		FrmMain.ClearOneBorder()
		FrmMain.SetCurrentZone(tmpdev.nowzone)
		g_SelDev = tmpdev
		FrmMain.ShowBorder(tmpdev, True)
	End Sub

	Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdExit.Click
		Me.Close()
	End Sub
End Class
