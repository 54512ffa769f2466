' Stand-in for the spreadsheet program (Excel), a host program these machines lack. CreateObject
' finds it by its ProgId. It holds only what the system log export calls: Workbooks.Open,
' Worksheets(name), ActiveWorkbook.SaveAs and Close, Quit, and a sheet's Cells(row, column).
' Its workbook file is plain text of its own: the sheet's name on the first line, then one line
' a row with the cells separated by tabs.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Workbooks As New Workbooks(Me)
    Public ActiveWorkbook As Workbook

    ''' <summary>The open workbook's sheet of that name, or Nothing when it has none.</summary>
    Public Function Worksheets(ByVal name As String) As Worksheet
        If ActiveWorkbook Is Nothing OrElse ActiveWorkbook.Sheet.Name <> name Then Return Nothing
        Return ActiveWorkbook.Sheet
    End Function

    Public Sub Quit()
        ActiveWorkbook = Nothing
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly owner As Application

    Friend Sub New(ByVal app As Application)
        owner = app
    End Sub

    Public Function Open(ByVal fileName As String) As Workbook
        Dim lines() As String = File.ReadAllLines(fileName)
        Dim sheet As New Worksheet(lines(0))
        For row As Integer = 1 To lines.Length - 1
            Dim cells() As String = lines(row).Split(ControlChars.Tab)
            For column As Integer = 1 To cells.Length
                sheet.Cells(row, column) = cells(column - 1)
            Next
        Next
        owner.ActiveWorkbook = New Workbook(fileName, sheet)
        Return owner.ActiveWorkbook
    End Function
End Class

Public Class Workbook
    Public ReadOnly Sheet As Worksheet
    Private path As String

    Friend Sub New(ByVal fileName As String, ByVal book As Worksheet)
        path = fileName
        Sheet = book
    End Sub

    Public Sub SaveAs(ByVal fileName As String)
        Dim lines As New List(Of String) From {Sheet.Name}
        For Each row As List(Of String) In Sheet.Rows
            lines.Add(String.Join(ControlChars.Tab, row))
        Next
        File.WriteAllLines(fileName, lines)
        path = fileName
    End Sub

    Public Sub Close(Optional ByVal saveChanges As Boolean = False)
        If saveChanges Then SaveAs(path)
    End Sub
End Class

Public Class Worksheet
    Public ReadOnly Name As String
    Friend ReadOnly Rows As New List(Of List(Of String))

    Friend Sub New(ByVal sheetName As String)
        Name = sheetName
    End Sub

    Public Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
        Get
            If row > Rows.Count OrElse column > Rows(row - 1).Count Then Return ""
            Return Rows(row - 1)(column - 1)
        End Get
        Set(ByVal value As Object)
            While Rows.Count < row
                Rows.Add(New List(Of String))
            End While
            While Rows(row - 1).Count < column
                Rows(row - 1).Add("")
            End While
            Rows(row - 1)(column - 1) = CStr(value)
        End Set
    End Property
End Class
