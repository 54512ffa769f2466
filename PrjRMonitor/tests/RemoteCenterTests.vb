Imports System.IO
Imports System.Net.Sockets

Public Class RemoteCenterTests
    ''' <summary>
    ''' Both wrap the newest link from the program, which Connect sets.
    ''' </summary>
    Private reader As StreamReader
    Private writer As StreamWriter

    ''' <summary>Logs in again, so the program connects to the remote center, and takes its latest link.</summary>
    Private Sub Connect()
        Session.Start()
        ' Earlier links are dropped so an old one is never read.
        Do While Session.RemoteCenter.Pending()
            Session.RemoteCenter.AcceptTcpClient().Close()
        Loop
        UI.Run(Sub()
                   Dim before As Object = Session.FirstZone()
                   g_FireApi.DisConnectToServer()
                   Assert.True(UI.WaitFor(Function() Not g_login))
                   g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
                   Assert.True(UI.WaitFor(Function() Session.LoggedIn(before)() AndAlso Session.RemoteCenter.Pending()))
                   ' Gives the program 3.5 s for any further connects, so the loop below keeps
                   ' only the newest.
                   UI.WaitFor(Function() False, 3500)
               End Sub)
        Dim link As TcpClient = Session.RemoteCenter.AcceptTcpClient()
        Do While Session.RemoteCenter.Pending()
            link.Close()
            link = Session.RemoteCenter.AcceptTcpClient()
        Loop
        ' A read fails after 30 s instead of hanging the test.
        link.ReceiveTimeout = 30000
        reader = New StreamReader(link.GetStream())
        ' AutoFlush sends each WriteLine at once.
        writer = New StreamWriter(link.GetStream()) With {.AutoFlush = True}
    End Sub

    <Fact>
    Public Sub AFireIsSentToTheRemoteCenter()
        Connect()
        Session.Field("fire 1 1001 3 Office 101")
        Dim line As String = reader.ReadLine()
        ' The prefix fills 41 characters up to the end of the date, leaving nine more to reach 50.
        Assert.StartsWith("Alarm=alarm=1001Pos:Office 101=" & Today.ToString("yyyy-MM-dd"), line)
        Assert.Equal(50, line.Length)
        Session.ResetPanels()
    End Sub

    <Fact>
    Public Sub TestAndQueryAreAnswered()
        Connect()
        writer.WriteLine("Test")
        Assert.Equal("Test=123", reader.ReadLine())
        ' The answer, split on "=", starts with the command name and the row's user and action,
        ' six fields in all.
        writer.WriteLine("Query@select * from syslog where action = 'Connect'")
        Dim fields() As String = reader.ReadLine().Split("="c)
        Assert.Equal({"Query", "admin", "Connect"}, fields.Take(3).ToArray())
        Assert.Equal(6, fields.Length)
        ' The remote-log flag falls back once the query is answered.
        UI.Run(Sub() Assert.True(UI.WaitFor(Function() Not g_bRemotelog)))
    End Sub

    <Fact>
    Public Sub WithoutTheRemoteCenterTheProgramRunsOn()
        Session.Start()
        Session.ResetPanels()
        ' The port is put back in Finally.
        Dim port As Integer = g_remoteport
        Try
            UI.Run(Sub()
                       ' A free port has no listener, so the program cannot reach the remote
                       ' center.
                       g_remoteport = Session.FreePort()
                       Dim before As Object = Session.FirstZone()
                       g_FireApi.DisConnectToServer()
                       Assert.True(UI.WaitFor(Function() Not g_login))
                       g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
                       Assert.True(UI.WaitFor(Session.LoggedIn(before)))
                       ' The remote timer stays off, yet a fire is still counted.
                       Assert.False(App.Forms.FrmMain.TimerRemote.Enabled)
                       Session.Field("fire 1 1002 3 Office 102")
                       Assert.True(UI.WaitFor(Function() firec = 1))
                   End Sub)
        Finally
            g_remoteport = port
        End Try
        Session.ResetPanels()
    End Sub
End Class
