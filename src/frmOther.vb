' Lets the user view and edit a group of run options held in the shared Other object: summary
' template, Beaufort wind speed units, erosion material, 180-degree rotation, date/time in output,
' autocorrelation length and time zone. On load, FillForm copies the values from Other into the
' controls. The CheckedChanged handlers keep dependent controls enabled or disabled. OK runs
' bCheckInput, writes every control back to Other, calls UpdateElements and closes. Exit closes
' without writing anything.
Option Strict On
Option Explicit On

Public Class frmOther
    ''' <summary>
    ''' One ErrorProvider serves every validated control; it is cleared on load and at the start of
    ''' each OK, so marks from an earlier failed attempt do not linger.
    ''' </summary>
    Private errPrv As New ErrorProvider
    Private Sub frmOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.errPrv.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        errPrv.Clear()
        Call FillForm()
    End Sub

    Private Sub FillForm()
        Dim iIndex As Short
        Dim sSpeedUnits() As String
        Dim ToolTip1 As New ToolTip
        Try

            ToolTip1.SetToolTip(btnOk, "Save & exit")
            ToolTip1.SetToolTip(btnExit, "Exit without save")
            ToolTip1.SetToolTip(btnSummary, "Load the summary template file")
            ToolTip1.Active = True

            Me.cmbMaterial.Items.Clear()
            Me.cmbMaterial.Items.Add("Select")
            Me.cmbMaterial.Items.Add("Overburden")
            Me.cmbMaterial.Items.Add("Scoria (roadbed material)")
            Me.cmbMaterial.Items.Add("Ground coal")
            Me.cmbMaterial.Items.Add("Uncrusted coal pile")
            Me.cmbMaterial.Items.Add("Scraper tracks on coal pile")
            Me.cmbMaterial.Items.Add("Fine coal dust on concrete pad")

            ' The list order matters because SelectedIndex is stored and later cast to
            ' WindSpeedUnits_enum, so position 0 to 3 must line up with that enum's order.
            sSpeedUnits = {"m/s", "km/h", "mph", "kn"}
            Me.chkBeaufort.Checked = Other.bBeaufort
            Me.cmbWindSpeedUnits.Items.Clear()
            For iIndex = 0 To CShort(sSpeedUnits.GetUpperBound(0))
                Me.cmbWindSpeedUnits.Items.Add(sSpeedUnits(iIndex))
            Next iIndex
            ' This must come after the list is filled, since an index is out of range on an empty
            ' ComboBox.
            Me.cmbWindSpeedUnits.SelectedIndex = Other.iBeaufortWindSpeedUnits
            Me.cmbWindSpeedUnits.Enabled = Other.bBeaufort

            Me.cmbMaterial.Enabled = Other.bErosion
            Me.chkErosion.Checked = Other.bErosion
            ' An empty material string means none was chosen, so the placeholder "Select" at index
            ' 0 is shown; otherwise setting Text picks the matching item.
            If Other.sMaterial = String.Empty Then
                Me.cmbMaterial.SelectedIndex = 0
            Else
                Me.cmbMaterial.Text = Other.sMaterial
            End If
            ' Rotation is read as a flag: any nonzero value checks the box. Because OK writes back
            ' only 180 or 0, a stored 90 would become 180 after saving.
            If Other.Rotation = 0.0F Then
                Me.chkRotate.Checked = False
            Else
                Me.chkRotate.Checked = True
            End If

            Me.txtSummary.ReadOnly = True
            ' The summary is offered only when bHourly is set; otherwise its controls are disabled
            ' and a notice replaces the file name, and OK then leaves sFSummary unchanged.
            If bHourly Then
                Me.chkSummary.Checked = Other.bSummary
                Me.btnSummary.Enabled = Other.bSummary
                If Trim(Other.sFSummary) <> String.Empty Then Me.txtSummary.Text = Other.sFSummary
            Else
                Me.chkSummary.Enabled = False
                Me.btnSummary.Enabled = False
                Me.txtSummary.Text = "Summary not possible for frequencies."
            End If

            Me.chkDateTimeOutputFile.Checked = Other.bAddDateTimeOutput

            Me.chkAutocorrelation.Checked = Other.bAutocorrelation
            Me.txtAutocorrelationLength.Text = Other.iAutocorrelationLength.ToString
            If Other.bAutocorrelation Then
                EnableTxt(Me.txtAutocorrelationLength)
            Else
                DisableTxt(Me.txtAutocorrelationLength)
            End If

            Me.txtTimeZone.Text = Other.rTimeZone.ToString

        Catch ex As Exception
            ' On any failure the user is told, and the form stays open with whatever controls were
            ' filled before the error.
            IssueErrorMessage("Error initializing Other form." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is written to Other unless every check passes; on failure the form stays open with
    ''' the error marks shown. UpdateElements runs only after all fields have been stored.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        errPrv.Clear()
        If bCheckInput() Then
            Other.bSummary = Me.chkSummary.Checked
            If bHourly Then Other.sFSummary = Me.txtSummary.Text
            Other.bBeaufort = Me.chkBeaufort.Checked
            Other.iBeaufortWindSpeedUnits = CType(Me.cmbWindSpeedUnits.SelectedIndex, WindSpeedUnits_enum)
            If Me.chkRotate.Checked = True Then
                Other.Rotation = 180.0F
            Else
                Other.Rotation = 0.0F
            End If
            Other.bAddDateTimeOutput = Me.chkDateTimeOutputFile.Checked
            Other.bErosion = Me.chkErosion.Checked
            ' Turning erosion off clears the material to empty and 0, so the next load shows
            ' "Select".
            If Me.chkErosion.Checked Then
                Other.sMaterial = Me.cmbMaterial.Text
                ' Index 0 is the "Select" placeholder, which validation rejects while erosion is
                ' on, so the stored index is 1 to 6 in list order.
                Other.iMaterial = CByte(Me.cmbMaterial.SelectedIndex)
            Else
                Other.sMaterial = String.Empty
                Other.iMaterial = 0
            End If
            Other.bAutocorrelation = Me.chkAutocorrelation.Checked
            ' This conversion depends on bCheckInput, which flags a blank length when
            ' autocorrelation is on and fills in "24" when it is off.
            Other.iAutocorrelationLength = CInt(Me.txtAutocorrelationLength.Text)
            Other.rTimeZone = CSng(Me.txtTimeZone.Text)

            Call UpdateElements()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' All checks run without an early exit, so every bad field gets its own mark at once. msgErr
    ''' keeps only the last message, and only whether it is still Nothing decides the result.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        Dim msgErr As String = Nothing
        If Me.chkSummary.Checked And String.IsNullOrEmpty(Me.txtSummary.Text) Then
            msgErr = "Specify a template summary file"
            errPrv.SetError(Me.txtSummary, msgErr)
        End If
        If Me.chkErosion.Checked And Trim(Me.cmbMaterial.Text) = "Select" Then
            msgErr = "Select the material."
            errPrv.SetError(Me.cmbMaterial, msgErr)
        End If
        If Me.chkAutocorrelation.Checked Then
            If Trim(Me.txtAutocorrelationLength.Text) = String.Empty Then
                msgErr = "Specify the autocorrelation length."
                errPrv.SetError(Me.txtAutocorrelationLength, msgErr)
            ElseIf CInt(Me.txtAutocorrelationLength.Text) <= 0 Then
                msgErr = "The autocorrelation length must be a positive number."
                errPrv.SetError(Me.txtAutocorrelationLength, msgErr)
            End If
        Else
            ' When autocorrelation is off, a blank or non-positive length is silently replaced
            ' rather than flagged, so saving still gets a usable integer; for example, "0" becomes
            ' "24".
            If Trim(Me.txtAutocorrelationLength.Text) = String.Empty Then
                Me.txtAutocorrelationLength.Text = "24"
            ElseIf CInt(Me.txtAutocorrelationLength.Text) <= 0 Then
                Me.txtAutocorrelationLength.Text = "24"
            End If
        End If
        ' A blank time zone defaults to "0". Otherwise the value must lie in -12 to 12 inclusive:
        ' "5.5" passes, while "13" or "-12.5" is flagged.
        If Trim(Me.txtTimeZone.Text) = String.Empty Then
            Me.txtTimeZone.Text = "0"
        Else
            ' Non-numeric text is mapped to NaN so that the single test below rejects it together
            ' with out-of-range values.
            Dim timeZone As Single = If(IsNumeric(Me.txtTimeZone.Text), CSng(Me.txtTimeZone.Text), Single.NaN)
            If Single.IsNaN(timeZone) Or timeZone < -12.0F Or timeZone > 12.0F Then
                msgErr = "Time zone must be a number between -12 and 12."
                errPrv.SetError(Me.txtTimeZone, msgErr)
            End If
        End If
        bCheckInput = msgErr Is Nothing
    End Function

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub chkBeaufort_CheckedChanged(sender As Object, e As EventArgs) Handles chkBeaufort.CheckedChanged
        Me.cmbWindSpeedUnits.Enabled = Me.chkBeaufort.Checked
    End Sub

    Private Sub chkErosion_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkErosion.CheckedChanged
        Me.cmbMaterial.Enabled = Me.chkErosion.Checked
    End Sub

    ''' <summary>
    ''' The key is passed through AccettaSoloNumeri together with the shared tBox. If it comes back
    ''' as 0, Handled suppresses the keystroke. This box passes False, False, while the time zone
    ''' box passes True, True.
    ''' </summary>
    Private Sub txtAutocorrelationLength_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtAutocorrelationLength.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = Me.txtAutocorrelationLength
        Call AccettaSoloNumeri(KeyAscii, tBox, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filtering pattern as the autocorrelation box, but with both flags True.
    ''' </summary>
    Private Sub txtTimeZone_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtTimeZone.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = Me.txtTimeZone
        Call AccettaSoloNumeri(KeyAscii, tBox, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chkSummary_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSummary.CheckedChanged
        Me.btnSummary.Enabled = Me.chkSummary.Checked
    End Sub

    ''' <summary>
    ''' Only the chosen path is stored. Because txtSummary is read-only, this dialog and FillForm
    ''' are the only ways its text changes, and cancelling leaves it as it was.
    ''' </summary>
    Private Sub btnSummary_Click_1(sender As Object, e As EventArgs) Handles btnSummary.Click
        Dim sFileName As String = String.Empty
        Dim openFileDialog As OpenFileDialog = New OpenFileDialog()
        openFileDialog.Filter = "Text file (*.txt)|*.txt"
        openFileDialog.SupportMultiDottedExtensions = True
        If openFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            sFileName = openFileDialog.FileName
        Else
            openFileDialog = Nothing
            Exit Sub
        End If
        openFileDialog = Nothing
        If Trim(sFileName) <> String.Empty Then
            Me.txtSummary.Text = sFileName
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the enable logic in FillForm, so the length box follows the checkbox both on load
    ''' and while the user edits.
    ''' </summary>
    Private Sub chkAutocorrelation_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutocorrelation.CheckedChanged
        If Me.chkAutocorrelation.Checked Then
            EnableTxt(Me.txtAutocorrelationLength)
        Else
            DisableTxt(Me.txtAutocorrelationLength)
        End If
    End Sub
End Class
