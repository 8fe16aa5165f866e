''' <summary>
''' Lets the user view and edit the crosswind settings held in CrossWind. On load the form records
''' the current bUse and fills its controls from CrossWind through FillForm. The check box writes
''' bUse as soon as it changes, so Exit puts back the recorded value. Ok copies the numbers back
''' only after bCheckInput accepts them, then calls UpdateElements. Keystrokes in the three text
''' boxes are filtered through AccettaSoloNumeri, which receives the box through the shared tBox.
''' </summary>
Public Class frmCrosswind
    Private errPrv As New ErrorProvider
    ''' <summary>
    ''' Holds bUse as it was at load, because chkCrossWind_CheckedChanged changes CrossWind.bUse
    ''' before the user confirms anything.
    ''' </summary>
    Private bUseOnLoad As Boolean

    Private Sub frmCrosswind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bUseOnLoad = CrossWind.bUse
        ' FillForm sets the check box and option buttons, so their CheckedChanged handlers run
        ' here: bUse is rewritten with its own value and the orientation controls are enabled or
        ' disabled to match.
        FillForm()
        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()
    End Sub

    Private Sub FillForm()
        Dim aAngular As Integer()
        Dim cont As Integer

        Try
            Dim ToolTip1 As New System.Windows.Forms.ToolTip
            ToolTip1.SetToolTip(btnOk, "Save & exit")
            ToolTip1.SetToolTip(btnExit, "Exit without save")
            ToolTip1.Active = True

            ' These nine values are the only items in the combo list; its Text is still set from
            ' dROS afterwards, even if that value is not in the list.
            aAngular = {3, 5, 6, 10, 12, 15, 18, 20, 30}
            Me.cmbRunwayOrientations.Items.Clear()
            For cont = 0 To aAngular.GetUpperBound(0)
                Me.cmbRunwayOrientations.Items.Add(aAngular(cont).ToString)
            Next cont

            If CrossWind.bUse Then
                chkCrossWind.CheckState = CheckState.Checked
                optSingleOrientation.Checked = CrossWind.bSingleRunway
                optAllOrientations.Checked = Not (CrossWind.bSingleRunway)
                txtDesignCrosswind.Text = CrossWind.dDCC.ToString
                txtRunwayOrientation.Text = CrossWind.dRO.ToString
                txtGustFactor.Text = CrossWind.dGustFactor.ToString
                ' The combo gets dROS in both branches, so it keeps the stored value even while
                ' crosswind is off.
                cmbRunwayOrientations.Text = CrossWind.dROS.ToString
            Else
                chkCrossWind.CheckState = CheckState.Unchecked
                optSingleOrientation.Checked = True
                optAllOrientations.Checked = False
                txtDesignCrosswind.Text = String.Empty
                txtRunwayOrientation.Text = String.Empty
                txtGustFactor.Text = String.Empty
                cmbRunwayOrientations.Text = CrossWind.dROS.ToString
            End If

        Catch ex As Exception
            IssueErrorMessage("Error initialising Crosswind form." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With the box unchecked, bUse is already False from the check box handler, so only the
        ' form needs closing and no other value is saved.
        If chkCrossWind.Checked = False Then
            Me.Close()
            Exit Sub
        End If
        ' Set before validation because bCheckInput reads bSingleRunway to decide whether the
        ' runway orientation box is checked.
        CrossWind.bSingleRunway = optSingleOrientation.Checked
        errPrv.Clear()
        If bCheckInput() Then
            ' The text boxes have passed bCheckInput at this point, so converting their text to
            ' the numeric fields succeeds.
            CrossWind.dDCC = txtDesignCrosswind.Text
            CrossWind.dGustFactor = txtGustFactor.Text
            ' With all orientations chosen, dRO is not written and keeps its earlier value.
            If CrossWind.bSingleRunway Then CrossWind.dRO = txtRunwayOrientation.Text
            CrossWind.dROS = cmbRunwayOrientations.Text
            UpdateElements()
            Me.Close()
        End If
    End Sub

    Private Function bCheckInput() As Boolean
        ' sMsg stays Nothing unless a check fails, and that decides the result. Every field is
        ' checked, so several controls can show errors at once, while sMsg keeps only the last
        ' message.
        Dim sMsg As String = Nothing
        Try
            If txtDesignCrosswind.Text.Trim = String.Empty Then
                sMsg = "Specify a design crosswind, use the" & ControlChars.NewLine & _
                        "same units as the input wind speed."
                errPrv.SetError(txtDesignCrosswind, sMsg)
            ElseIf CSng(txtDesignCrosswind.Text) <= 0 Then
                sMsg = "Insert a positive numeric value for the design crosswind."
                errPrv.SetError(txtDesignCrosswind, sMsg)
            End If

            If txtGustFactor.Text.Trim = String.Empty Then
                sMsg = "Specify a gust factor within the interval [1,2]."
                errPrv.SetError(txtGustFactor, sMsg)
            ElseIf CSng(txtGustFactor.Text) < 1 Or CSng(txtGustFactor.Text) > 2 Then
                sMsg = "Specify a gust factor within the interval [1,2]."
                errPrv.SetError(txtGustFactor, sMsg)
            End If

            If CrossWind.bSingleRunway Then
                If txtRunwayOrientation.Text.Trim = String.Empty Then
                    sMsg = "Specify a runway orientation in degree," & ControlChars.NewLine & "starting from North, increasing clockwise."
                    errPrv.SetError(txtRunwayOrientation, sMsg)
                ElseIf CSng(txtRunwayOrientation.Text) < 0 Or CSng(txtRunwayOrientation.Text) >= 360 Then
                    sMsg = "Runway orientation must be within the interval [0,360)."
                    errPrv.SetError(txtRunwayOrientation, sMsg)
                End If
            End If

            Return sMsg Is Nothing

        Catch ex As Exception
            sMsg = "Error checking input values." & ControlChars.NewLine & ex.Message
            IssueErrorMessage(sMsg)
            ' sMsg was just assigned, so this always returns False. Text that CSng cannot convert
            ' ends up here instead of showing a marker on a control.
            Return sMsg Is Nothing
        End Try
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Undoes any check box changes made while the form was open; the other CrossWind fields
        ' are left as they are.
        CrossWind.bUse = bUseOnLoad
        Me.Close()
    End Sub

    Private Sub chkCrossWind_CheckedChanged(sender As Object, e As EventArgs) Handles chkCrossWind.CheckedChanged
        If Me.chkCrossWind.CheckState = CheckState.Checked Then
            CrossWind.bUse = True
        Else
            CrossWind.bUse = False
        End If
    End Sub

    Private Sub optSingleOrientation_CheckedChanged(sender As Object, e As EventArgs) Handles optSingleOrientation.CheckedChanged
        If optSingleOrientation.Checked Then
            EnableTxt(Me.txtRunwayOrientation)
            Me.cmbRunwayOrientations.Enabled = False
        Else
            DisableTxt(Me.txtRunwayOrientation)
            Me.cmbRunwayOrientations.Enabled = True
        End If
    End Sub

    Private Sub txtDesignCrosswind_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDesignCrosswind.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtDesignCrosswind
        ' The orientation box passes False as the last flag, while the other two boxes pass True.
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A KeyAscii of zero after the filter means the key was rejected, and Handled stops the
        ' key from reaching the box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRunwayOrientation_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRunwayOrientation.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtRunwayOrientation
        AccettaSoloNumeri(KeyAscii, tBox, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtGustFactor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGustFactor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtGustFactor
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
