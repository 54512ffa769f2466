Imports System.Collections.Generic
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the tests' steps on one UI thread, as the program runs on its own, so the program's
''' default form instances and the control's events all live on that thread. A step starts only
''' when that thread's own loop goes idle, never inside one of the program's timer ticks that
''' pumps messages. Message boxes are answered with MessageAnswer and their texts kept in
''' Messages; FrmConfirm is filled with the user's own name and password, or cancelled while
''' ConfirmAnswer is False; other modal forms go to DialogHandler. A dialog being answered can open another one, which the next tick answers.
''' </summary>
Public Module UI
    Public ReadOnly Messages As New List(Of String)
    Public MessageAnswer As DialogResult = DialogResult.OK
    Public ConfirmAnswer As Boolean = True
    Public DialogHandler As Action(Of Form)
    Private host As Control
    Private ReadOnly handling As New List(Of Form)
    Private ReadOnly steps As New Queue(Of Action)
    Private running As Boolean
    Private failure As Exception

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                host = New Control()
                                Dim handle As IntPtr = host.Handle
                                Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler closer.Tick, AddressOf AnswerDialogs
                                closer.Start()
                                AddHandler Application.Idle, AddressOf RunStep
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf CloseForms
    End Sub

    ' Forms left to the finalizers at the end break Mono's layout code, so they are closed here.
    Private Sub CloseForms(ByVal sender As Object, ByVal e As EventArgs)
        Run(Sub()
                For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                    f.Dispose()
                Next
            End Sub)
    End Sub

    Public Sub Run(ByVal action As Action)
        If host Is Nothing Then Start()
        failure = Nothing
        Dim done As New ManualResetEvent(False)
        SyncLock steps
            steps.Enqueue(Sub()
                              Try
                                  action()
                              Catch ex As Exception
                                  If failure Is Nothing Then failure = ex
                              Finally
                                  done.Set()
                              End Try
                          End Sub)
        End SyncLock
        host.BeginInvoke(New MethodInvoker(Sub()
                                           End Sub))
        done.WaitOne()
        DialogHandler = Nothing
        MessageAnswer = DialogResult.OK
        ConfirmAnswer = True
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub RunStep(ByVal sender As Object, ByVal e As EventArgs)
        If running Then Exit Sub
        Dim work As Action = Nothing
        SyncLock steps
            If steps.Count > 0 Then work = steps.Dequeue()
        End SyncLock
        If work Is Nothing Then Exit Sub
        running = True
        Try
            work()
        Finally
            running = False
        End Try
    End Sub

    ''' <summary>Pumps the UI thread's messages until the condition holds or the time is up.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 30000) As Boolean
        Dim deadline As Date = Now.AddMilliseconds(milliseconds)
        Do
            If condition() Then Return True
            Application.DoEvents()
            Thread.Sleep(20)
        Loop While Now < deadline
        Return condition()
    End Function

    Public Function LastMessage() As String
        Return If(Messages.Count = 0, "", Messages(Messages.Count - 1))
    End Function

    Private Sub ConfirmAsUser(ByVal f As Form)
        Dim confirm As FrmConfirm = CType(f, FrmConfirm)
        If Not ConfirmAnswer Then
            confirm.CmdCancel.PerformClick()
            Exit Sub
        End If
        confirm.TextUser.Text = g_username
        confirm.TextPasswd.Text = g_passwd
        confirm.CmdLogin.PerformClick()
    End Sub

    ''' <summary>Runs apart from the timer's tick, which Mono does not raise again until it returns.</summary>
    Private Sub Answer(ByVal f As Form)
        Try
            If TypeOf f Is FrmConfirm Then ConfirmAsUser(f) Else DialogHandler(f)
        Catch ex As Exception
            If failure Is Nothing Then failure = ex
            f.Close()
        Finally
            handling.Remove(f)
        End Try
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If handling.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = MessageAnswer
            ElseIf f.Modal AndAlso (TypeOf f Is FrmConfirm OrElse DialogHandler IsNot Nothing) Then
                handling.Add(f)
                host.BeginInvoke(New MethodInvoker(Sub() Answer(f)))
            End If
        Next
    End Sub
End Module
