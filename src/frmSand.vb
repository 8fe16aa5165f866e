''' <summary>
''' Dialog for editing the shared Sand settings. On load it fills the method list from
''' sSandMovementCalculationMethods and copies Sand's values into the inputs, and the checkbox
''' enables or disables those inputs. OK with the box unchecked stores only bUse = False. With the
''' box checked, OK writes the values back only when bCheckInput marks no field, then calls
''' UpdateElements and closes. Exit closes without storing anything.
''' </summary>
Public Class frmSand

    ''' <summary>
    ''' Shared by load, OK and bCheckInput. It is set to never blink, and it is cleared before each
    ''' validation so marks from an earlier attempt don't linger.
    ''' </summary>
    Dim errPrv As New ErrorProvider
    Private Sub frmSand_Load(sender As Object, e As EventArgs) _
            Handles MyBase.Load

        FillForm()

        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()
    End Sub

    Private Sub FillForm()
        Try
            Dim toolTip1 As New ToolTip()

            ' Set up the ToolTip text for the Object.

            toolTip1.SetToolTip(btnOk, "Save & exit")
            toolTip1.SetToolTip(btnExit, "Exit without save")
            toolTip1.Active = True
            cmbCalculationMethods.Items.Clear()
            ' "Select" is the placeholder at index 0. bCheckInput treats this exact text as no
            ' method chosen, so the two strings must match.
            cmbCalculationMethods.Items.Add("Select")

            For i As Int32 = 0 To sSandMovementCalculationMethods.GetUpperBound(0)
                cmbCalculationMethods.Items.Add(sSandMovementCalculationMethods(i))
            Next

            ' Inputs are enabled to match bUse before the checkbox is set. If setting the checkbox
            ' changes its state, CheckedChanged repeats this with the same value.
            EnableElements(Sand.bUse)

            If Sand.bUse Then
                chkSandMovement.CheckState = CheckState.Checked
                txtAnemometerHeight.Text = Sand.rAnemometerHeight.ToString
                txtRoughnessLength.Text = Sand.rRoughnessLength.ToString
                txtWS2knots.Text = Sand.rWS2knots.ToString
                txtTimeCoefficient.Text = Sand.rTimeCoefficient.ToString
                cmbCalculationMethods.Text = Sand.sMethod
            Else
                chkSandMovement.CheckState = CheckState.Unchecked
                ' When the feature is off, the fields are blanked instead of showing stored
                ' values, so turning it on again means entering all four values anew.
                txtAnemometerHeight.Text = String.Empty
                txtRoughnessLength.Text = String.Empty
                txtWS2knots.Text = String.Empty
                txtTimeCoefficient.Text = String.Empty
                cmbCalculationMethods.Text = "Select"
            End If

        Catch ex As Exception
            ' A failure is reported, but the form stays open with whatever was filled before the
            ' error.
            IssueErrorMessage("Error initializing Sand form." & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) _
            Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) _
            Handles btnOk.Click

        ' The switch state is stored at once only when it is off; when on, it is stored only
        ' after validation passes.
        If chkSandMovement.Checked = False Then
            Sand.bUse = False
            Close()
            Return
        End If

        ' Clearing first means only the problems found in this pass are shown.
        errPrv.Clear()
        If bCheckInput() Then
            ' These conversions succeed because bCheckInput already parsed each field with CSng
            ' and returned False on any parse failure.
            Sand.rAnemometerHeight = CSng(txtAnemometerHeight.Text)
            Sand.rRoughnessLength = CSng(txtRoughnessLength.Text)
            Sand.rWS2knots = CSng(txtWS2knots.Text)
            Sand.rTimeCoefficient = CSng(txtTimeCoefficient.Text)
            Sand.sMethod = cmbCalculationMethods.Text
            ' This is always True here, since the unchecked case returned above.
            Sand.bUse = chkSandMovement.Checked
            UpdateElements()
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Check input values.
    ''' </summary>
    ''' <returns>
    ''' True or False.
    ''' </returns>
    Private Function bCheckInput() As Boolean
        ' sMsg stays Nothing only if no check fails. Every failing field gets its own error icon,
        ' but sMsg keeps only the last message, and it serves solely as the pass/fail flag.
        Dim sMsg As String = Nothing

        Try
            If cmbCalculationMethods.Text = "Select" Then
                sMsg = "Select the calculation method."
                errPrv.SetError(cmbCalculationMethods, sMsg)
            End If
            If txtAnemometerHeight.Text.Trim = String.Empty Then
                sMsg = "Specify the anemometer height in m."
                errPrv.SetError(txtAnemometerHeight, sMsg)
            Else
                ' Non-numeric text such as "abc" makes CSng throw, which jumps to the Catch, so
                ' the fields after this one are not checked in that pass.
                If CSng(txtAnemometerHeight.Text) <= 0 Then
                    sMsg = "Insert a positive numeric value for the anemometer height."
                    errPrv.SetError(txtAnemometerHeight, sMsg)
                End If
            End If
            If txtRoughnessLength.Text.Trim = String.Empty Then
                sMsg = "Specify the roughness length in m."
                errPrv.SetError(txtRoughnessLength, sMsg)
            Else
                If CSng(txtRoughnessLength.Text) <= 0 Then
                    sMsg = "Insert a positive numeric value for the roughness length."
                    errPrv.SetError(txtRoughnessLength, sMsg)
                End If
            End If
            If txtWS2knots.Text.Trim = String.Empty Then
                sMsg = "Specify the factor to convert wind speed in knots."
                errPrv.SetError(txtWS2knots, sMsg)
            Else
                If CSng(txtWS2knots.Text) <= 0 Then
                    sMsg = "Insert a positive numeric value for the conversion factor."
                    errPrv.SetError(txtWS2knots, sMsg)
                End If
            End If

            If txtTimeCoefficient.Text.Trim = String.Empty Then
                sMsg = "Specify the time coefficient."
                errPrv.SetError(txtTimeCoefficient, sMsg)
            Else
                If CSng(txtTimeCoefficient.Text) <= 0 Then
                    sMsg = "Insert a positive numeric value for the time coefficient."
                    errPrv.SetError(txtTimeCoefficient, sMsg)
                End If
            End If

            Return sMsg Is Nothing

        Catch ex As Exception
            sMsg = "Error checking input values." & vbCrLf & ex.Message
            IssueErrorMessage(sMsg)
            ' sMsg was just assigned, so any exception makes validation return False.
            Return sMsg Is Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only the value inputs are toggled; the checkbox itself stays enabled so the feature can be
    ''' switched back on.
    ''' </summary>
    Public Sub EnableElements(bEn As Boolean)
        txtWS2knots.Enabled = bEn
        txtTimeCoefficient.Enabled = bEn
        txtRoughnessLength.Enabled = bEn
        txtAnemometerHeight.Enabled = bEn
        cmbCalculationMethods.Enabled = bEn

    End Sub

    Private Sub chkSandMovement_CheckedChanged(sender As Object, e As EventArgs) _
            Handles chkSandMovement.CheckedChanged
        ' Keeps the inputs in step each time the user toggles the feature.
        EnableElements(chkSandMovement.Checked)
    End Sub

End Class
