' Hides the form automatically a few timer ticks after it is shown. Activation enables Timer1 and
' each tick counts up. The third tick after a reset hides the form and stops the timer. A tick
' that finds the form already hidden only stops the timer.
Option Strict Off
Option Explicit On
Friend Class FrmDevice
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Ticks since the last reset, zeroed on load and when the form hides itself.
    ''' </summary>
    Private ncount As Integer
    Private AlarmCurrent As Integer

    Private Sub CmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub FrmDevice_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Me.Timer1.Enabled = True

    End Sub

    Private Sub FrmDevice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If g_SelDev Is Nothing Then

            Return
        End If
        ncount = 0



    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        ncount = ncount + 1
        If Not Me.Visible Then
            Timer1.Enabled = False
            Return
        End If

        ' With the count starting at 0, ticks 1 and 2 pass, and tick 3 hides the form.
        If Me.Visible And ncount Mod 3 = 0 Then
            Me.Visible = False
            Timer1.Enabled = False
            ncount = 0

        End If
    End Sub
End Class
