''' <summary>
''' Form whose one handler, for Frame1 gaining focus, does nothing.
''' </summary>
Friend Class FrmSysMsg
	Inherits System.Windows.Forms.Form
	
	Private Sub Frame1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame1.Enter
		
	End Sub
End Class
