''' <summary>
''' Edits the calm-wind settings: on load, the checkbox and threshold textbox are filled from
''' Calms.bUse and Calms.rThreshols. OK validates the textbox first, and only then writes both
''' values back, calls UpdateElements and closes; Exit closes without writing anything. The checkbox
''' enables or disables the textbox, and keystrokes in the textbox go through AccettaSoloNumeri
''' before they are accepted.
''' </summary>
Public Class frmCalms
    Private errPrv As New ErrorProvider

#Region "Form"
    Private Sub frmCalms_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()

        FillForm()

    End Sub

    Private Sub FillForm()
        Try
            Dim oToolTip As New ToolTip
            oToolTip.SetToolTip(btnOk, "Save & exit")
            oToolTip.SetToolTip(btnExit, "Exit without saving")
            oToolTip.Active = True

            'Dati
            chkCalms.Checked = Calms.bUse
            txtCalmWind.Text = Calms.rThreshols.ToString()
            ' Sets the enabled state directly, because assigning Checked an unchanged value raises
            ' no CheckedChanged event.
            txtCalmWind.Enabled = chkCalms.Checked

        Catch ex As Exception
            'Notifica errore
            IssueErrorMessage("Error initialising form of calms." & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "Button"
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        errPrv.Clear()

        If bCheckInput() = True Then
            'Assegnamento
            Calms.bUse = chkCalms.Checked
            ' CSng follows the IsNumeric check, so a failed check leaves Calms untouched.
            Calms.rThreshols = CSng(txtCalmWind.Text)

            'Aggiorna combo senza velocita' calma, ecc.
            UpdateElements()

            'Chiusura 
            Me.Close()
        End If

    End Sub

    Public Function bCheckInput() As Boolean
        Dim msg As String = Nothing

        ' Runs even when the checkbox is unchecked, so a disabled but invalid textbox still blocks
        ' OK.
        If String.IsNullOrEmpty(txtCalmWind.Text) OrElse Not IsNumeric(txtCalmWind.Text) Then
            msg = "Insert a numeric value."
            errPrv.SetError(txtCalmWind, msg)
        End If
        Return msg Is Nothing

    End Function

#End Region

#Region "Change value"
    Private Sub chkCalms_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkCalms.CheckedChanged
        If chkCalms.Checked Then
            EnableTxt(txtCalmWind)
        Else
            DisableTxt(txtCalmWind)
        End If

    End Sub

    Private Sub txtCalmWind_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtCalmWind.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        tBox = txtCalmWind
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)

        ' A KeyAscii of 0 after filtering counts as rejected, and Handled keeps that key out of
        ' the textbox.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

#End Region
End Class
