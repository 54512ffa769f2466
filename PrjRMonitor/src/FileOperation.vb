Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Module FileOperation
    ''' <summary>
    ''' Returns the value of the first line whose key before "=" matches iniSection. It returns ""
    ''' when no line matches. A missing file or an exception returns a message text, not a value.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal iniFile As String, ByVal iniSection As String) As String

        Try
            '对ini文件目的校验
            If File.Exists(iniFile) = False Then
                GetPrivateProfileString = "文件 " & iniFile & " 未找到，请确认路径和文件名是否正确！"
                Exit Function
            End If

            Dim srStreamR As New StreamReader(iniFile)
            '获取ini文件内容
            Dim srAll As String = srStreamR.ReadToEnd()
            Dim hasSection As Boolean = False
            Dim iniContent As String = ""
            Dim strReturn As String = ""
            '获取所有行
            Dim iniAllRow() As String = srAll.Split(Chr(13))
            '获得的Ini文件行数
            Dim iLen As Integer = UBound(iniAllRow)
            Dim iPos As Integer
            For iPos = 0 To iLen
                ' A position above zero skips lines without "=" and lines that start with "=".
                If iniAllRow(iPos).IndexOf("=") > 0 Then
                    If iniAllRow(iPos).Split("=")(0).Trim() = iniSection Then
                        hasSection = True
                        ' The whole text after the first "=" is returned. For "port=80=x" the
                        ' result is "80=x".
                        strReturn = iniAllRow(iPos).Substring(iniAllRow(iPos).IndexOf("=") + 1).Trim()
                        Exit For
                    End If
                End If
            Next iPos
            srStreamR.Close()

            If hasSection = False Then
                GetPrivateProfileString = ""
            Else
                GetPrivateProfileString = strReturn
            End If
        Catch ex As Exception
            GetPrivateProfileString = ex.ToString()
        End Try
    End Function


    ''' <summary>
    ''' Sets every line whose key matches iniSection to iniValue. If no key matches, a new line is
    ''' appended. Lines end in CR LF. A missing file or a failed write shows a message.
    ''' </summary>
    Public Sub WritePrivateProfileString(ByVal iniFile As String, ByVal iniSection As String, ByVal iniValue As String)
        '定义变量
        Dim iniAllRow() As String
        Dim iLen As Integer
        Dim i As Integer
        Dim srStreamR As StreamReader
        Dim srAll As String
        Dim srStreamW As StreamWriter
        Dim iniNewContent As String
        Dim hasSection As Boolean
        Try
            '对ini文件目的校验
            If File.Exists(iniFile) = False Then
                MsgBox("文件 " & iniFile & " 未找到，请确认路径和文件名是否正确！", MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            End If
            '获取ini文件内容
            srStreamR = New StreamReader(iniFile)
            srAll = srStreamR.ReadToEnd()
            '获取所有行
            iniAllRow = srAll.TrimEnd(vbCr, vbLf).Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
            iLen = UBound(iniAllRow)
            iniNewContent = ""
            hasSection = False
            '循环解析所有行，若是section，修改其对应的value
            '若没有对应的section，把内容拼接在文件尾部
            For i = 0 To iLen
                If iniAllRow(i).IndexOf("=") > 0 Then
                    If iniAllRow(i).Split("=")(0).Trim() = iniSection Then
                        hasSection = True
                        iniNewContent &= iniAllRow(i).Split("=")(0).Trim() & "=" & iniValue & vbCrLf
                    Else
                        ' Other key lines are rewritten trimmed, with their whole value. For
                        ' " a = b=c" the output is "a=b=c".
                        iniNewContent &= iniAllRow(i).Split("=")(0).Trim() & "=" & iniAllRow(i).Substring(iniAllRow(i).IndexOf("=") + 1).Trim() & vbCrLf
                    End If
                Else
                    ' Lines without "=", or starting with "=", are copied back unchanged.
                    iniNewContent &= iniAllRow(i) & vbCrLf
                End If
            Next i
            If hasSection = False Then
                iniNewContent &= iniSection & "=" & iniValue & vbCrLf
            End If
            ' The reader is closed before the writer opens the same path for overwrite.
            srStreamR.Close()
            '完成后写入  
            srStreamW = New StreamWriter(iniFile)
            srStreamW.Write(iniNewContent)
            srStreamW.Close()
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.OkOnly, "提示")
        End Try
    End Sub
End Module
