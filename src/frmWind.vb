' Shows the text held in sWindString and ends the whole application when closed.
Option Strict On
Option Explicit On

Friend Class frmWind
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
		Me.Close()
	End Sub
	
	Private Sub frmWind_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblMsg.Text = sWindString
		
	End Sub
	
	''' <summary>
	''' End here stops the entire program, not just this form.
	''' </summary>
	Private Sub frmWind_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		End
	End Sub
End Class
