Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' One logged-in session of the program against the server stand-in on a free loopback port,
''' shared by the tests that need the server. ElecUserinfo.ini points the program at it, and at
''' a listener standing for the remote center; Field types commands on the server's console.
''' </summary>
Friend Module Session
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly ServerOutput As New List(Of String)
    Public Port As Integer
    Public RemoteCenter As TcpListener
    Private server As Process

    Public Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub StartServer(Optional ByVal onPort As Integer = 0)
        Port = If(onPort = 0, FreePort(), onPort)
        SyncLock ServerOutput
            ServerOutput.Clear()
        End SyncLock
        server = New Process()
        server.StartInfo = New ProcessStartInfo("mono", "FireServer.exe " & Path.Combine("Project", "LanrorexFireSystem.mdb") & " " & Port) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .WorkingDirectory = Folder}
        AddHandler server.OutputDataReceived, Sub(s, e)
                                                  SyncLock ServerOutput
                                                      If e.Data IsNot Nothing Then ServerOutput.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        server.Start()
        server.BeginOutputReadLine()
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub(s, e) If Not server.HasExited Then server.Kill()
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until Now > deadline OrElse ServerSaid("listening") > 0
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Function ServerSaid(ByVal text As String) As Integer
        SyncLock ServerOutput
            Return ServerOutput.FindAll(Function(line) line.Contains(text)).Count
        End SyncLock
    End Function

    ''' <summary>Types a command on the server's console (the field side).</summary>
    Public Sub Field(ByVal command As String)
        server.StandardInput.WriteLine(command)
        server.StandardInput.Flush()
    End Sub

    ''' <summary>The server's last lines and the last message, for a failed wait.</summary>
    Public Function Trace() As String
        SyncLock ServerOutput
            Return String.Join(" | ", ServerOutput.Skip(Math.Max(0, ServerOutput.Count - 6))) & " || " & UI.LastMessage()
        End SyncLock
    End Function

    Public Sub StopServer()
        Field("quit")
        server.WaitForExit(10000)
    End Sub

    ''' <summary>Starts the server and the program and waits for the login, once.</summary>
    Public Sub Start()
        If g_login AndAlso Not App.Forms.FrmMain.IsDisposed AndAlso App.Forms.FrmMain.Visible Then Exit Sub
        If server Is Nothing OrElse server.HasExited Then
            File.Delete(Path.Combine(Folder, "Project", "LanrorexFireSystem.mdb"))
            StartServer()
        End If
        If RemoteCenter Is Nothing Then
            RemoteCenter = New TcpListener(IPAddress.Loopback, FreePort())
            RemoteCenter.Start()
        End If
        File.WriteAllText(Path.Combine(Folder, "ElecUserinfo.ini"), "server=127.0.0.1:" & Port & vbCrLf & "username=admin" & vbCrLf &
                          "passwd=123456" & vbCrLf & "remotecenter=127.0.0.1" & vbCrLf & "remoteport=" & CType(RemoteCenter.LocalEndpoint, IPEndPoint).Port & vbCrLf)
        UI.Run(Sub()
                   Dim before As Object = FirstZone()
                   If App.Forms.FrmMain.Visible Then
                       g_server = "127.0.0.1:" & Port
                       g_username = "admin"
                       g_passwd = "123456"
                       g_FireApi.ConnectToServer(g_server, g_username, g_passwd)
                   Else
                       App.Forms.FrmMain.Show()
                   End If
                   Assert.True(UI.WaitFor(LoggedIn(before)), "no login")
               End Sub)
    End Sub

    Public Function FirstZone() As Object
        Return If(g_Zones.Count > 0, g_Zones(1), Nothing)
    End Function

    ''' <summary>Logged in, with the zones the login's download loaded anew.</summary>
    Public Function LoggedIn(ByVal before As Object) As Func(Of Boolean)
        Return Function() g_login AndAlso g_Zones.Count = 3 AndAlso FirstZone() IsNot before AndAlso g_CurZone IsNot Nothing AndAlso g_SystemInfos.Count = 0
    End Function

    ''' <summary>Resets both panels through the server, so every device is normal again.</summary>
    Public Sub ResetPanels()
        UI.Run(Sub()
                   g_FireApi.ResetController(1)
                   g_FireApi.ResetController(2)
                   Assert.True(UI.WaitFor(Function() firec + faultc + isoc + startc + switchc + supervisec + otherc = 0 AndAlso g_SystemInfos.Count = 0), String.Join(",", New Integer() {firec, faultc, isoc, startc, switchc, supervisec, otherc, g_SystemInfos.Count}) & " " & g_login & " " & Trace())
               End Sub)
    End Sub

    ''' <summary>Calls a member of the program that a user reaches through a control event.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>Chooses a file in the file dialog shown, as a user types its name and presses Save.</summary>
    Public Sub ChooseFile(ByVal dialog As FileDialog, ByVal fileName As String)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
    End Sub

    Public Function DeviceOf(ByVal number As String) As ClsDevice
        For Each zone As ClsZone In g_Zones
            For Each dev As ClsDevice In zone.devices
                If dev.DeviceNumber = number Then Return dev
            Next
        Next
        Return Nothing
    End Function
End Module
