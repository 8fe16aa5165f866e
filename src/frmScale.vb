' Lets the user edit the two plot scales (wind rose and data), the percent-or-per-event option and
' the fixed-size flag. On load the form copies the shared Scales values into its controls. OK
' validates both text boxes, writes the values back to Scales, shows the scale of the current plot
' type in the main form's zoom box and calls UpdateElements. Exit closes without writing anything
' back.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmScale
   Inherits System.Windows.Forms.Form
   Private Sub frmScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Dim tt As ToolTip = New ToolTip()
      ' The lambda captures tt, so the tooltip is disposed when the form closes.
      AddHandler Me.FormClosed, Sub() tt.Dispose()
      tt.SetToolTip(Me.btnOk, "Save & exit")
      tt.SetToolTip(Me.btnExit, "Exit without save")
      tt.Active = True
      chkFixedSize.Checked = Scales.bFixedSize
      optScalePercent.Checked = Scales.bScalePercent
      ' The two option buttons mirror one flag, so exactly one of them is checked.
      optScalePerEvent.Checked = Not (Scales.bScalePercent)
      txtScaleWR.Text = Scales.rWR.ToString
      txtScaleData.Text = Scales.rData.ToString
      ' This uses the same rule as chkFixedSize_CheckedChanged: a fixed size locks the scale
      ' inputs.
      grpScales.Enabled = Not (Scales.bFixedSize)
   End Sub

   Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
      Me.Close()
   End Sub

   Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
      If bCheckInput() = True Then
         Scales.bScalePercent = optScalePercent.Checked
         ' Option Strict Off converts the text implicitly; bCheckInput has already ensured that it
         ' parses as a number above zero.
         Scales.rWR = txtScaleWR.Text
         Scales.rData = txtScaleData.Text
         Scales.bFixedSize = chkFixedSize.Checked

         'Display in the main form the used scale
         If Plot.Type = Ptype.WindRose Then
            frmMain.txtZoomFactor.Text = Scales.rWR.ToString
         Else
            frmMain.txtZoomFactor.Text = Scales.rData.ToString
         End If
         UpdateElements()

         Me.Close()
      End If
   End Sub

   Private Function bCheckInput() As Boolean
      Dim msg As String
      Dim d As Double
      ' The result stays False unless both fields pass.
      bCheckInput = False

      ' The first failing field gets the error and ends the check; text that is not a number
      ' greater than zero is refused.
      If Not Double.TryParse(Trim(txtScaleWR.Text), d) OrElse d <= 0 Then
         msg = "Insert a positive value for the scale."
         txtIssueError(txtScaleWR, msg)
      ElseIf Not Double.TryParse(Trim(txtScaleData.Text), d) OrElse d <= 0 Then
         msg = "Insert a positive value for the scale."
         txtIssueError(txtScaleData, msg)
      Else
         bCheckInput = True
      End If
   End Function

   Private Sub txtScaleWR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtScaleWR.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      AccettaSoloNumeri(KeyAscii, txtScaleWR, False, True)
      eventArgs.KeyChar = Chr(KeyAscii)
      ' If the filter leaves KeyAscii at zero, the keystroke is dropped instead of being inserted.
      If KeyAscii = 0 Then
         eventArgs.Handled = True
      End If
   End Sub

   Private Sub txtScaleData_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtScaleData.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      AccettaSoloNumeri(KeyAscii, txtScaleData, False, True)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
         eventArgs.Handled = True
      End If
   End Sub

   Private Sub chkFixedSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFixedSize.CheckedChanged
      grpScales.Enabled = Not (chkFixedSize.Checked)
   End Sub
End Class
