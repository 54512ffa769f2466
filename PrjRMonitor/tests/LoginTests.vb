Imports System.IO

Public Class LoginTests
    ''' <summary>
    ''' Session.Start writes this file, and the program takes its login from it.
    ''' </summary>
    Private Shared ReadOnly IniFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ElecUserinfo.ini")

    <Fact>
    Public Sub OkKeepsTheLoginInTheGlobalsAndTheIniFile()
        ' The file text and the globals are kept so Finally can put them back.
        Dim saved As String = File.ReadAllText(IniFile)
        Dim login0() As String = {g_server, g_username, g_passwd}
        Try
            ' A value holding "=" in a key the dialog does not write must stay whole.
            File.AppendAllText(IniFile, "remark=a=b" & vbCrLf)
            UI.Run(Sub()
                       g_server = "127.0.0.1:1234"
                       g_username = "admin"
                       UI.DialogHandler = Sub(f)
                                              Dim login As FrmLogin = CType(f, FrmLogin)
                                              Assert.Equal("127.0.0.1:1234", login.TextServer.Text)
                                              Assert.Equal("admin", login.TextUser.Text)
                                              login.TextServer.Text = "localhost:4321"
                                              login.TextUser.Text = "operator"
                                              login.TextPasswd.Text = "11=11"
                                              login.CmdOK.PerformClick()
                                          End Sub
                       ' Set so the test can see OK clear it.
                       App.Forms.FrmMain.m_bCancle = True
                       App.Forms.FrmLogin.ShowDialog()
                       Assert.Equal("localhost:4321", g_server)
                       Assert.Equal("operator", g_username)
                       Assert.Equal("11=11", g_passwd)
                       Assert.False(App.Forms.FrmMain.m_bCancle)
                   End Sub)
            ' The value is everything after the first "=", so "passwd=11=11" reads as "11=11".
            Assert.Equal("localhost:4321", FileOperation.GetPrivateProfileString(IniFile, "server"))
            Assert.Equal("operator", FileOperation.GetPrivateProfileString(IniFile, "username"))
            Assert.Equal("11=11", FileOperation.GetPrivateProfileString(IniFile, "passwd"))
            ' The file keeps its CR LF lines, with nothing added or lost.
            Assert.Equal("server=localhost:4321" & vbCrLf & "username=operator" & vbCrLf & "passwd=11=11" & vbCrLf &
                         saved.Substring(saved.IndexOf("remotecenter=")) & "remark=a=b" & vbCrLf, File.ReadAllText(IniFile))
        Finally
            File.WriteAllText(IniFile, saved)
            g_server = login0(0)
            g_username = login0(1)
            g_passwd = login0(2)
        End Try
    End Sub

    ''' <summary>The program runs on a thread of its own, as from its start, so that its main
    ''' form's closing ends that thread's message loop.</summary>
    <Fact>
    Public Sub CancelAfterARefusedLoginEndsTheProgram()
        Session.Start()
        Dim saved As String = File.ReadAllText(IniFile)
        ' Runs the program's own entry point with a fresh API object on a new thread.
        Dim program As New Threading.Thread(Sub()
                                                g_FireApi = New ClsLanrorexFire()
                                                FrmMain.Main()
                                            End Sub) With {.IsBackground = True}
        ' Windows Forms needs a single-threaded apartment, and IsBackground keeps the thread from
        ' holding the test process open.
        program.SetApartmentState(Threading.ApartmentState.STA)
        Try
            UI.Run(Sub()
                       ' The old main form is closed and the ini file gets a wrong password, so
                       ' the program's own login is refused.
                       g_login = False
                       App.Forms.FrmMain.Close()
                       File.WriteAllText(IniFile, saved.Replace("passwd=123456", "passwd=wrong"))
                       ' The dialog belongs to the program thread, so Cancel is clicked through
                       ' Invoke on that thread.
                       UI.DialogHandler = Sub(f) f.Invoke(New MethodInvoker(AddressOf CType(f, FrmLogin).CmdCancel.PerformClick))
                       program.Start()
                       ' Join(0) is true once the thread has ended, that is, once its message loop
                       ' has returned.
                       Assert.True(UI.WaitFor(Function() program.Join(0)), "the program's message loop did not end")
                       Assert.Contains("Invalid username or password", UI.Messages)
                       ' A fresh API object for the next Session.Start.
                       g_FireApi = New ClsLanrorexFire()
                   End Sub)
        Finally
            File.WriteAllText(IniFile, saved)
        End Try
    End Sub
End Class
