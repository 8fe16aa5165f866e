''' <summary>
''' Lets the user turn on and set six thresholds, a lower and an upper bound each for direction,
''' data and a third variable, which are kept in the shared Filtering settings. On load, FillForm
''' copies each flag and value from Filtering into a check box and a text box. Each check box's
''' CheckedChanged handler keeps its own text box enabled only while the box is checked. On OK,
''' bCheckInput must pass before anything is written back; the flags and values are then stored,
''' UpdateElements is called and the form closes. Key presses in every threshold box go through
''' AccettaSoloNumeri, and Exit closes without touching Filtering.
''' </summary>
Public Class frmFiltering
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are filled from Filtering when the form loads, before the user can edit them.
    ''' </summary>
    Private Sub frmFiltering_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FillForm()
    End Sub

    ''' <summary>
    ''' Copies the six flag and value pairs from Filtering into the form. Each pair follows the same
    ''' pattern: the check box mirrors the flag, the text box is enabled or disabled to match, and
    ''' the stored number is shown whatever the flag is. An unchecked threshold therefore still
    ''' displays its last value. An exception is reported through IssueErrorMessage, and any pairs
    ''' not yet filled keep their designer state.
    ''' </summary>
    Private Sub FillForm()
        Try

            ' init controls
            Dim ctrlTip As New ToolTip()
            ctrlTip.SetToolTip(btnOk, "Save & exit")
            ctrlTip.SetToolTip(btnExit, "Exit without save")
            ctrlTip.Active = True

            ' The frame and the message label are set to opposite states, so when bHourly is False
            ' the thresholds cannot be edited and the label is shown in their place.
            frameFiltering.Enabled = bHourly
            lblFilteringMessage.Visible = Not bHourly

            ' Setting CheckState raises CheckedChanged only when the state actually changes. The
            ' explicit EnableTxt or DisableTxt call sets the text box correctly even when the box
            ' already held that state and no event fires.
            If Filtering.bDirectionBelow = True Then
                chkFilterDirectionBelow.CheckState = CheckState.Checked
                EnableTxt(txtFilterDirectionBelow)
            Else
                chkFilterDirectionBelow.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterDirectionBelow)
            End If
            ' ToString uses the current culture, and so do the IsNumeric and CSng calls that read
            ' this text back, so a decimal separator round-trips.
            txtFilterDirectionBelow.Text = Filtering.rDirectionBelow.ToString

            If Filtering.bDirectionAbove = True Then
                chkFilterDirectionAbove.CheckState = CheckState.Checked
                EnableTxt(txtFilterDirectionAbove)
            Else
                chkFilterDirectionAbove.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterDirectionAbove)
            End If
            txtFilterDirectionAbove.Text = Filtering.rDirectionAbove.ToString

            ' For a Boolean this test is the same as the "= True" form used for the other five
            ' flags.
            If Filtering.bDataBelow Then
                chkFilterDataBelow.CheckState = CheckState.Checked
                EnableTxt(txtFilterDataBelow)
            Else
                chkFilterDataBelow.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterDataBelow)
            End If
            txtFilterDataBelow.Text = Filtering.rDataBelow.ToString

            If Filtering.bDataAbove = True Then
                chkFilterDataAbove.CheckState = CheckState.Checked
                EnableTxt(txtFilterDataAbove)
            Else
                chkFilterDataAbove.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterDataAbove)
            End If
            txtFilterDataAbove.Text = Filtering.rDataAbove.ToString

            If Filtering.bThirdVariableBelow = True Then
                chkFilterThirdVariableBelow.CheckState = CheckState.Checked
                EnableTxt(txtFilterThirdVariableBelow)
            Else
                chkFilterThirdVariableBelow.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterThirdVariableBelow)
            End If
            txtFilterThirdVariableBelow.Text = Filtering.rThirdVariableBelow.ToString

            If Filtering.bThirdVariableAbove = True Then
                chkFilterThirdVariableAbove.CheckState = CheckState.Checked
                EnableTxt(txtFilterThirdVariableAbove)
            Else
                chkFilterThirdVariableAbove.CheckState = CheckState.Unchecked
                DisableTxt(txtFilterThirdVariableAbove)
            End If
            txtFilterThirdVariableAbove.Text = Filtering.rThirdVariableAbove.ToString

        Catch ex As Exception
            IssueErrorMessage("Error initialising Filtering form." & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is written to Filtering unless bCheckInput passes; on failure the form stays open so
    ''' the user can correct the value.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If bCheckInput() Then
            If chkFilterDirectionBelow.CheckState = CheckState.Checked Then
                Filtering.bDirectionBelow = True
                ' CSng can rely on numeric text here because bCheckInput rejects a checked box
                ' whose text is not a number.
                Filtering.rDirectionBelow = CSng(txtFilterDirectionBelow.Text)
            Else
                ' An unchecked threshold keeps its stored value unless its box is blank or only
                ' spaces, in which case the value resets to 0. For example, with a stored 45 and
                ' the box unchecked, text "" stores 0 but text "90" leaves 45, because unchecked
                ' text is never parsed.
                Filtering.bDirectionBelow = False
                If Trim(txtFilterDirectionBelow.Text) = String.Empty Then Filtering.rDirectionBelow = 0
            End If
            ' The upper direction bound uses the same checked and unchecked rules.
            If chkFilterDirectionAbove.CheckState = CheckState.Checked Then
                Filtering.bDirectionAbove = True
                Filtering.rDirectionAbove = CSng(txtFilterDirectionAbove.Text)
            Else
                Filtering.bDirectionAbove = False
                If Trim(txtFilterDirectionAbove.Text) = String.Empty Then Filtering.rDirectionAbove = 0
            End If
            If chkFilterDataBelow.CheckState = CheckState.Checked Then
                Filtering.bDataBelow = True
                Filtering.rDataBelow = CSng(txtFilterDataBelow.Text)
            Else
                Filtering.bDataBelow = False
                If Trim(txtFilterDataBelow.Text) = String.Empty Then Filtering.rDataBelow = 0
            End If
            If chkFilterDataAbove.CheckState = CheckState.Checked Then
                Filtering.bDataAbove = True
                Filtering.rDataAbove = CSng(txtFilterDataAbove.Text)
            Else
                Filtering.bDataAbove = False
                If Trim(txtFilterDataAbove.Text) = String.Empty Then Filtering.rDataAbove = 0
            End If

            ' The third-variable bounds follow the same rules as the four thresholds above.
            If chkFilterThirdVariableBelow.CheckState = CheckState.Checked Then
                Filtering.bThirdVariableBelow = True
                Filtering.rThirdVariableBelow = CSng(txtFilterThirdVariableBelow.Text)
            Else
                Filtering.bThirdVariableBelow = False
                If Trim(txtFilterThirdVariableBelow.Text) = String.Empty Then Filtering.rThirdVariableBelow = 0
            End If
            If chkFilterThirdVariableAbove.CheckState = CheckState.Checked Then
                Filtering.bThirdVariableAbove = True
                Filtering.rThirdVariableAbove = CSng(txtFilterThirdVariableAbove.Text)
            Else
                Filtering.bThirdVariableAbove = False
                If Trim(txtFilterThirdVariableAbove.Text) = String.Empty Then Filtering.rThirdVariableAbove = 0
            End If
            ' UpdateElements is called only after all six flags and values have been stored.
            UpdateElements()
            MessageBox.Show("Load again your file in order to apply the filtering options.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closing here discards every edit, since Filtering is changed only in btnOk_Click.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    
    ''' <summary>
    ''' Returns True only when every checked threshold is numeric and each pair with both bounds
    ''' checked has below strictly less than above. The checks form one ElseIf chain, so only the
    ''' first failing rule is reported through txtIssueError and the later rules are not examined.
    ''' Text in an unchecked box is never tested, and IsNumeric rejects an empty box that is
    ''' checked.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        ' Starting from False lets every error branch return without setting the result again.
        bCheckInput = False

        ' The number checks come before the comparisons below, so CSng never receives a
        ' threshold that is not a number.
        If chkFilterDirectionBelow.CheckState = CheckState.Checked And Not IsNumeric(txtFilterDirectionBelow.Text) Then
            txtIssueError(txtFilterDirectionBelow, "Insert a value for the threshold below which directions must be filtered.")
        ElseIf chkFilterDirectionAbove.CheckState = CheckState.Checked And Not IsNumeric(txtFilterDirectionAbove.Text) Then
            txtIssueError(txtFilterDirectionAbove, "Insert a value for the threshold above which directions must be filtered.")
        ElseIf chkFilterDataAbove.CheckState = CheckState.Checked And Not IsNumeric(txtFilterDataAbove.Text) Then
            txtIssueError(txtFilterDataAbove, "Insert a value for the threshold above which data must be filtered.")
        ElseIf chkFilterDataBelow.CheckState = CheckState.Checked And Not IsNumeric(txtFilterDataBelow.Text) Then
            txtIssueError(txtFilterDataBelow, "Insert a value for the threshold below which data must be filtered.")
        ElseIf chkFilterDataAbove.CheckState = CheckState.Checked And Not IsNumeric(txtFilterDataAbove.Text) Then
            txtIssueError(txtFilterDataAbove, "Insert a value for the threshold above which data must be filtered.")
        ElseIf chkFilterThirdVariableBelow.CheckState = CheckState.Checked And Not IsNumeric(txtFilterThirdVariableBelow.Text) Then
            txtIssueError(txtFilterThirdVariableBelow, "Insert a value for the threshold below which third variable must be filtered.")
        ElseIf chkFilterThirdVariableAbove.CheckState = CheckState.Checked And Not IsNumeric(txtFilterThirdVariableAbove.Text) Then
            txtIssueError(txtFilterThirdVariableAbove, "Insert a value for the threshold above which third variable must be filtered.")
        ElseIf chkFilterDirectionBelow.CheckState = CheckState.Checked And chkFilterDirectionAbove.CheckState = CheckState.Checked AndAlso CSng(txtFilterDirectionBelow.Text) >= CSng(txtFilterDirectionAbove.Text) Then
            ' And and AndAlso share a precedence level and group left to right, so the CSng calls
            ' in this branch's condition run only when both boxes are checked. Equal bounds also
            ' fail: below 270 with above 90 is rejected because 270 >= 90, and so is 90 with 90.
            txtIssueError(txtFilterDirectionBelow, "Filtering criteria for directions is not valid." & vbNewLine & "All the data are going to be filtered.")
        ElseIf chkFilterDataBelow.CheckState = CheckState.Checked And chkFilterDataAbove.CheckState = CheckState.Checked AndAlso CSng(txtFilterDataBelow.Text) >= CSng(txtFilterDataAbove.Text) Then
            ' Data bounds use the same strict rule; for example, below 5 with above 5 is rejected.
            txtIssueError(txtFilterDataBelow, "Filtering criteria for data is not valid." & vbNewLine & "All the data are going to be filtered.")
        ElseIf chkFilterThirdVariableBelow.CheckState = CheckState.Checked And chkFilterThirdVariableAbove.CheckState = CheckState.Checked AndAlso CSng(txtFilterThirdVariableBelow.Text) >= CSng(txtFilterThirdVariableAbove.Text) Then
            ' The error is always attached to the lower-bound box, even though either value may be
            ' the one to change.
            txtIssueError(txtFilterThirdVariableBelow, "Filtering criteria for third variable is not valid." & vbNewLine & "All the data are going to be filtered.")
        Else
            bCheckInput = True
        End If
    End Function

    ''' <summary>
    ''' The text box can be edited only while its check box is checked. The other five
    ''' CheckedChanged handlers do the same for their own pair.
    ''' </summary>
    Private Sub chkFilterDirectionBelow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterDirectionBelow.CheckedChanged
        If chkFilterDirectionBelow.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterDirectionBelow)
        Else
            DisableTxt(txtFilterDirectionBelow)
        End If
    End Sub

    Private Sub chkFilterDirectionAbove_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterDirectionAbove.CheckedChanged
        If chkFilterDirectionAbove.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterDirectionAbove)
        Else
            DisableTxt(txtFilterDirectionAbove)
        End If
    End Sub

    Private Sub chkFilterDataBelow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterDataBelow.CheckedChanged
        If chkFilterDataBelow.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterDataBelow)
        Else
            DisableTxt(txtFilterDataBelow)
        End If
    End Sub

    Private Sub chkFilterDataAbove_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterDataAbove.CheckedChanged
        If chkFilterDataAbove.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterDataAbove)
        Else
            DisableTxt(txtFilterDataAbove)
        End If
    End Sub

    Private Sub chkFilterThirdVariableBelow_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterThirdVariableBelow.CheckedChanged
        If chkFilterThirdVariableBelow.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterThirdVariableBelow)
        Else
            DisableTxt(txtFilterThirdVariableBelow)
        End If
    End Sub

    Private Sub chkFilterThirdVariableAbove_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterThirdVariableAbove.CheckedChanged
        If chkFilterThirdVariableAbove.CheckState = CheckState.Checked Then
            EnableTxt(txtFilterThirdVariableAbove)
        Else
            DisableTxt(txtFilterThirdVariableAbove)
        End If
    End Sub

    ''' <summary>
    ''' Each KeyPress handler turns the typed character into a code and passes it to
    ''' AccettaSoloNumeri. It then writes the resulting code back to the event. A code of 0
    ''' afterwards means the key is dropped, because Handled stops the text box from receiving it.
    ''' </summary>
    Private Sub txtFilterDirectionBelow_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterDirectionBelow.KeyPress
        ' Asc returns an Integer; CShort narrows it to the Short that is passed on.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' tBox holds the box being typed in while AccettaSoloNumeri runs.
        tBox = txtFilterDirectionBelow
        AccettaSoloNumeri(KeyAscii, tBox, True, True)

        ' Writing the code back applies any change AccettaSoloNumeri made to the character, not
        ' only a rejection.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtFilterDirectionAbove_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterDirectionAbove.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtFilterDirectionAbove
        AccettaSoloNumeri(KeyAscii, tBox, True, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtFilterDataBelow_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterDataBelow.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtFilterDataBelow
        AccettaSoloNumeri(KeyAscii, tBox, True, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtFilterDataAbove_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterDataAbove.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtFilterDataAbove
        AccettaSoloNumeri(KeyAscii, tBox, True, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The two third-variable handlers pass their text box straight to AccettaSoloNumeri instead of
    ''' through tBox; otherwise keys are handled the same way.
    ''' </summary>
    Private Sub txtFilterThirdVariableBelow_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterThirdVariableBelow.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtFilterThirdVariableBelow, True, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtFilterThirdVariableAbove_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtFilterThirdVariableAbove.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtFilterThirdVariableAbove, True, True)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
