' Loads the drawing options for percentage circles, cardinal labels and lines, and the inner
' circle from the shared Circles and InnerCircle objects into this dialog, lets the user edit
' them, and writes them back. Load configures the error provider and calls FillForm, which fills
' the combo lists, sets the initial text and derives each control's enabled state from the stored
' flags. The change handlers keep that enabled state consistent as check boxes, option buttons and
' style combos change. OK clears old errors and runs bCheckInput; only when it passes are the
' controls copied back, UpdateElements called and the form closed, while Exit closes without
' writing anything.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class frmCircles
    ''' <summary>
    ''' One provider for the whole form: bCheckInput attaches a message to each failing control, and
    ''' btnOk_Click clears all of them before every validation so icons from an earlier attempt
    ''' don't linger.
    ''' </summary>
    Dim errPrv As New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' The error provider is set up before FillForm so validation icons are ready before any
    ''' control is filled.
    ''' </summary>
    Private Sub frmCircles_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Set no blinking.
        errPrv.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        errPrv.Clear()
        ' Initialize form.
        Call FillForm()
    End Sub
    Private Sub FillForm()
        ' Any exception while reading the stored settings is reported through IssueErrorMessage
        ' and the rest of the filling is skipped, so controls set before the failure keep their
        ' values and the later ones keep their designer defaults.
        Try
            ' Set tool tips.
            Dim ToolTip1 As New System.Windows.Forms.ToolTip()
            ToolTip1.SetToolTip(btnOk, "Save & exit")
            ToolTip1.SetToolTip(btnExit, "Exit without save")
            ' Activate the ToolTip.
            ToolTip1.Active = True
            ' One Byte counter serves every loop below, so each upper bound (iMaxNumberCircles,
            ' 10, 20 and the style count) must stay within 0 to 255 or the loop overflows.
            Dim i As Byte

            ' Quanti valori possono essere immessi negli spessori ecc.?
            ' 1 a maxRadialGirdWidth

            ' cmbNumeroCercPerc
            ' Carico l'elenco a discesa con il numero massimo di cerchi percentuali
            For i = 1 To Circles.iMaxNumberCircles
                ' Offers "1" up to the stored maximum, e.g. a maximum of 5 gives "1" to "5"; the
                ' current count is put into the box further down from iPercentCircles.
                cmbNumeroCP.Items.Add(i.ToString)
            Next i

            ' Clear the combo boxes.
            cmbWidth.Items.Clear()
            cmbDashLength.Items.Clear()
            cmbSpaceLength.Items.Clear()

            cmbLineWidth.Items.Clear()
            cmbLineDashLength.Items.Clear()
            cmbLineSpaceLength.Items.Clear()

            ' Fill the combo boxes.
            For i = 1 To 10
                ' Each of the six width, dash and space combos gets the entries "1" to "10", which
                ' btnOk_Click later converts with CByte.
                cmbWidth.Items.Add(i.ToString)
                cmbDashLength.Items.Add(i.ToString)
                cmbSpaceLength.Items.Add(i.ToString)

                cmbLineWidth.Items.Add(i.ToString)
                cmbLineDashLength.Items.Add(i.ToString)
                cmbLineSpaceLength.Items.Add(i.ToString)
            Next i

            ' Set the initial values.
            cmbWidth.Text = Circles.iWidth.ToString
            cmbDashLength.Text = Circles.iDashLength.ToString
            cmbSpaceLength.Text = Circles.iSpaceLength.ToString

            cmbLineWidth.Text = Circles.iLineWidth.ToString
            cmbLineDashLength.Text = Circles.iLineDashLength.ToString
            cmbLineSpaceLength.Text = Circles.iLineSpaceLength.ToString

            ' Line style.
            Dim sStyles As Object() = {"Solid", "Dash", "Dot", "DashDot", "DashDotDot", "Custom"}

            ' cmbStyle
            ' Clear the combo boxes.
            cmbStyle.Items.Clear()
            cmbLineStyle.Items.Clear()
            ' Fill the combo box.
            For i = 0 To sStyles.GetUpperBound(0)
                cmbStyle.Items.Add(sStyles(i))
                cmbLineStyle.Items.Add(sStyles(i))
            Next i
            ' Set initial values.
            cmbStyle.Text = Circles.sStyle
            cmbLineStyle.Text = Circles.sLineStyle

            ' Dash and space lengths only matter for the custom style; the state is set explicitly
            ' here so it is right even if assigning Text fires no selection event.
            ' cmbStyle_SelectedIndexChanged applies the same rule later.
            If Circles.sStyle = "Custom" Then
                cmbDashLength.Enabled = True
                cmbSpaceLength.Enabled = True
            Else
                cmbDashLength.Enabled = False
                cmbSpaceLength.Enabled = False
            End If

            ' One flag drives both option buttons: the count combo is usable only in fixed-number
            ' mode and the step box only in fixed-step mode, the same rule the two option handlers
            ' apply.
            chkCerchiPercentuali.Checked = Circles.bDraw
            optFixedNumber.Checked = Circles.bFixedNumber
            cmbNumeroCP.Enabled = Circles.bFixedNumber
            optFixedStep.Checked = Not (Circles.bFixedNumber)
            txtPercentage.Enabled = Not (Circles.bFixedNumber)

            chkDrawAbove.Checked = Circles.bDrawAboveAll

            chkDrawLines.Checked = Circles.bDrawLines
            ' Line settings need both lines and cardinals on; e.g. bDrawLines True with
            ' bDrawCardinals False leaves every line control disabled. Dash and space also need
            ' the "Custom" line style.
            cmbLineWidth.Enabled = Circles.bDrawLines And Circles.bDrawCardinals
            cmbLineStyle.Enabled = Circles.bDrawLines And Circles.bDrawCardinals
            cmbLineDashLength.Enabled = Circles.bDrawLines And Circles.bDrawCardinals And (Circles.sLineStyle = "Custom")
            cmbLineSpaceLength.Enabled = Circles.bDrawLines And Circles.bDrawCardinals And (Circles.sLineStyle = "Custom")
            btnLineColor.Enabled = Circles.bDrawLines And Circles.bDrawCardinals
            ' FromArgb with three components gives a fully opaque colour, so only the stored R, G
            ' and B are shown; the button's BackColor is where the colour is kept until OK copies
            ' it back.
            btnLineColor.BackColor = Color.FromArgb(Circles.LineColor.R, Circles.LineColor.G, Circles.LineColor.B)

            ' cmbCardinalSize
            ' Clear combo box.
            cmbCardinalSize.Items.Clear()
            ' Fill the combo box.
            For i = 10 To 20
                ' Both font size combos get the entries "10" to "20".
                cmbCardinalSize.Items.Add(i.ToString)
                cmbPercentageSize.Items.Add(i.ToString)
            Next i

            ' Set initial values.
            cmbCardinalSize.Text = Circles.iCardinalSize.ToString
            ' If assigning the stored size leaves the box empty, the first entry, "10", is
            ' selected instead; the same fallback follows for the percentage size.
            If cmbCardinalSize.Text = vbNullString Then cmbCardinalSize.SelectedIndex = 0
            cmbPercentageSize.Text = Circles.iPercentageSize.ToString
            If cmbPercentageSize.Text = vbNullString Then cmbPercentageSize.SelectedIndex = 0

            grpLabels.Enabled = Circles.bDrawCardinals
            grpLines.Enabled = Circles.bDrawCardinals
            chkCardinalBold.Checked = Circles.bCardinalBold
            btnCardinalColor.BackColor = Color.FromArgb(Circles.CardinalColor.R, Circles.CardinalColor.G, Circles.CardinalColor.B)
            chkDrawCardinal.Checked = Circles.bDrawCardinals
            ' The eight label boxes map one to one onto sCardinalLabels(0) to (7), and their
            ' enabled state mirrors bDrawCardinals.
            If Circles.bDrawCardinals = True Then
                EnableTxt(txtCardinal_0)
                EnableTxt(txtCardinal_1)
                EnableTxt(txtCardinal_2)
                EnableTxt(txtCardinal_3)
                EnableTxt(txtCardinal_4)
                EnableTxt(txtCardinal_5)
                EnableTxt(txtCardinal_6)
                EnableTxt(txtCardinal_7)
            Else
                DisableTxt(txtCardinal_0)
                DisableTxt(txtCardinal_1)
                DisableTxt(txtCardinal_2)
                DisableTxt(txtCardinal_3)
                DisableTxt(txtCardinal_4)
                DisableTxt(txtCardinal_5)
                DisableTxt(txtCardinal_6)
                DisableTxt(txtCardinal_7)
            End If
            txtCardinal_0.Text = Circles.sCardinalLabels(0)
            txtCardinal_1.Text = Circles.sCardinalLabels(1)
            txtCardinal_2.Text = Circles.sCardinalLabels(2)
            txtCardinal_3.Text = Circles.sCardinalLabels(3)
            txtCardinal_4.Text = Circles.sCardinalLabels(4)
            txtCardinal_5.Text = Circles.sCardinalLabels(5)
            txtCardinal_6.Text = Circles.sCardinalLabels(6)
            txtCardinal_7.Text = Circles.sCardinalLabels(7)

            cmbNumeroCP.Text = Circles.iPercentCircles.ToString
            ' The step is shown even in fixed-number mode, so switching to fixed-step mode shows
            ' the last stored value.
            txtPercentage.Text = Circles.rDeltaPercent.ToString
            txtAngoloCP.Text = Circles.rLabelsAngle.ToString
            btnCirclesColor.BackColor = Color.FromArgb(Circles.CirclesColor.R, Circles.CirclesColor.G, Circles.CirclesColor.B)

            chkInnerCircle.Checked = InnerCircle.bDraw
            txtInnerRadiusPercent.Text = InnerCircle.rPercentRadius.ToString
            btnInnerCircleBorder.BackColor = Color.FromArgb(InnerCircle.BorderColor.R, InnerCircle.BorderColor.G, InnerCircle.BorderColor.B)
            btnInnerCircleFill.BackColor = Color.FromArgb(InnerCircle.FillColor.R, InnerCircle.FillColor.G, InnerCircle.FillColor.B)
            btnInnerCircleBorder.Enabled = InnerCircle.bDraw
            btnInnerCircleFill.Enabled = InnerCircle.bDraw

            ' The radius box and both inner-circle colour buttons are usable only when the inner
            ' circle is drawn.
            If InnerCircle.bDraw = True Then
                EnableTxt(txtInnerRadiusPercent)
            Else
                DisableTxt(txtInnerRadiusPercent)
            End If

        Catch myException As Exception
            IssueErrorMessage("Error loading initial settings." & vbCrLf & myException.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs every check without stopping at the first failure, so each bad field gets its own error
    ''' icon. sError keeps only the last message and serves as a flag: the result is True only when
    ''' no check set it. For example, an angle of "360" marks txtAngoloCP and returns False.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        Dim sError As String = Nothing

        ' The step is checked only in fixed-step mode. IsNullOrEmpty is tested first and OrElse
        ' short-circuits, so CSng never sees an empty string.
        If optFixedStep.Checked And _
           (String.IsNullOrEmpty(txtPercentage.Text) OrElse _
           CSng(txtPercentage.Text) <= 0) Then
            sError = "Insert a positive numeric value for the step."
            errPrv.SetError(txtPercentage, sError)
        End If

        ' The label angle is always checked, whatever the drawing options, and must lie from 0 to
        ' 359 inclusive.
        If String.IsNullOrEmpty(txtAngoloCP.Text) OrElse _
            CSng(txtAngoloCP.Text) < 0 OrElse _
            CSng(txtAngoloCP.Text) > 359 Then
            sError = "Insert a positive numeric value within the interval [0,359]."
            errPrv.SetError(txtAngoloCP, sError)
        End If

        ' The radius is checked only while the inner circle is enabled; an empty box is handled
        ' before any conversion, and values below 0 or above 10 are rejected.
        If chkInnerCircle.Checked = True Then
            If String.IsNullOrEmpty(txtInnerRadiusPercent.Text) Then
                sError = "Insert a positive numeric value within the interval (0,10]."
                errPrv.SetError(txtInnerRadiusPercent, sError)
            Else
                If CSng(txtInnerRadiusPercent.Text) < 0 OrElse _
                    CSng(txtInnerRadiusPercent.Text) > 10 Then
                    sError = "Insert a positive numeric value within the interval (0,10]."
                    errPrv.SetError(txtInnerRadiusPercent, sError)
                End If
            End If
        End If


        Return sError Is Nothing

    End Function

    ''' <summary>
    ''' Nothing is written when validation fails, so the shared settings stay untouched. If a
    ''' conversion throws partway through the Try, fields written before it keep their new values
    ''' and the form stays open.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        errPrv.Clear()
        If bCheckInput() = False Then Exit Sub
        Try
            If chkCerchiPercentuali.CheckState = CheckState.Checked Then
                Circles.bDraw = True
            Else
                Circles.bDraw = False
            End If
            ' The count is always written from the combo, even in fixed-step mode.
            Circles.iPercentCircles = CShort(cmbNumeroCP.Text)
            Circles.CirclesColor.R = btnCirclesColor.BackColor.R
            Circles.CirclesColor.G = btnCirclesColor.BackColor.G
            Circles.CirclesColor.B = btnCirclesColor.BackColor.B
            Circles.rLabelsAngle = CSng(txtAngoloCP.Text)

            Circles.bFixedNumber = optFixedNumber.Checked
            ' The step is overwritten only in fixed-step mode, so a stored step survives while
            ' fixed-number mode is in use.
            If Circles.bFixedNumber = False Then
                Circles.rDeltaPercent = CSng(txtPercentage.Text)
            End If

            Circles.bDrawAboveAll = chkDrawAbove.Checked

            ' The CByte conversions accept 0 to 255; the combos offer 1 to 10 here and 10 to 20
            ' for the font sizes.
            Circles.iWidth = CByte(cmbWidth.Text)
            Circles.iDashLength = CByte(cmbDashLength.Text)
            Circles.iSpaceLength = CByte(cmbSpaceLength.Text)
            Circles.sStyle = cmbStyle.Text

            Circles.iPercentageSize = CByte(cmbPercentageSize.Text)

            Circles.bDrawCardinals = chkDrawCardinal.Checked
            Circles.iCardinalSize = CByte(cmbCardinalSize.Text)
            Circles.CardinalColor.R = btnCardinalColor.BackColor.R
            Circles.CardinalColor.G = btnCardinalColor.BackColor.G
            Circles.CardinalColor.B = btnCardinalColor.BackColor.B
            Circles.bCardinalBold = chkCardinalBold.Checked

            ' Labels are stored trimmed, so a label of only spaces becomes an empty string.
            Circles.sCardinalLabels(0) = Trim(txtCardinal_0.Text)
            Circles.sCardinalLabels(1) = Trim(txtCardinal_1.Text)
            Circles.sCardinalLabels(2) = Trim(txtCardinal_2.Text)
            Circles.sCardinalLabels(3) = Trim(txtCardinal_3.Text)
            Circles.sCardinalLabels(4) = Trim(txtCardinal_4.Text)
            Circles.sCardinalLabels(5) = Trim(txtCardinal_5.Text)
            Circles.sCardinalLabels(6) = Trim(txtCardinal_6.Text)
            Circles.sCardinalLabels(7) = Trim(txtCardinal_7.Text)

            Circles.bDrawLines = chkDrawLines.Checked
            Circles.LineColor.R = btnLineColor.BackColor.R
            Circles.LineColor.G = btnLineColor.BackColor.G
            Circles.LineColor.B = btnLineColor.BackColor.B
            Circles.iLineWidth = CByte(cmbLineWidth.Text)
            Circles.iLineDashLength = CByte(cmbLineDashLength.Text)
            Circles.iLineSpaceLength = CByte(cmbLineSpaceLength.Text)
            Circles.sLineStyle = cmbLineStyle.Text

            InnerCircle.bDraw = chkInnerCircle.Checked
            ' Three cases: when enabled, the validated text is used; when disabled but the box is
            ' not blank, its value is still kept; when disabled and blank, the radius falls back
            ' to 2. For example, unchecked with an empty box stores 2.
            If chkInnerCircle.Checked = True Then
                InnerCircle.rPercentRadius = CSng(txtInnerRadiusPercent.Text)
            ElseIf Not Trim(txtInnerRadiusPercent.Text) = String.Empty Then
                InnerCircle.rPercentRadius = CSng(txtInnerRadiusPercent.Text)
            Else
                InnerCircle.rPercentRadius = 2
            End If
            InnerCircle.BorderColor.R = btnInnerCircleBorder.BackColor.R
            InnerCircle.BorderColor.G = btnInnerCircleBorder.BackColor.G
            InnerCircle.BorderColor.B = btnInnerCircleBorder.BackColor.B
            InnerCircle.FillColor.R = btnInnerCircleFill.BackColor.R
            InnerCircle.FillColor.G = btnInnerCircleFill.BackColor.G
            InnerCircle.FillColor.B = btnInnerCircleFill.BackColor.B

            ' Called only after every field has been written, so it works on the complete new
            ' settings; the form then closes.
            Call UpdateElements()
            Me.Close()
        Catch myException As Exception
            IssueErrorMessage("Error assigning values." & vbCrLf & myException.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draw-above matters only if something is drawn: it stays enabled while either percentage
    ''' circles or cardinals are checked. chkDrawCardinal_CheckStateChanged applies the same rule,
    ''' so changing either box keeps it consistent.
    ''' </summary>
    Private Sub chkCerchiPercentuali_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkCerchiPercentuali.CheckedChanged
        If chkCerchiPercentuali.CheckState = CheckState.Checked Or _
           chkDrawCardinal.CheckState = CheckState.Checked Then
            chkDrawAbove.Enabled = True
        Else
            chkDrawAbove.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the eight label boxes and both the label and line groups together, so turning
    ''' cardinals off also disables every line control through grpLines.
    ''' </summary>
    Private Sub chkDrawCardinal_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkDrawCardinal.CheckedChanged
        If chkDrawCardinal.Checked = True Then
            EnableTxt(txtCardinal_0)
            EnableTxt(txtCardinal_1)
            EnableTxt(txtCardinal_2)
            EnableTxt(txtCardinal_3)
            EnableTxt(txtCardinal_4)
            EnableTxt(txtCardinal_5)
            EnableTxt(txtCardinal_6)
            EnableTxt(txtCardinal_7)
        Else
            DisableTxt(txtCardinal_0)
            DisableTxt(txtCardinal_1)
            DisableTxt(txtCardinal_2)
            DisableTxt(txtCardinal_3)
            DisableTxt(txtCardinal_4)
            DisableTxt(txtCardinal_5)
            DisableTxt(txtCardinal_6)
            DisableTxt(txtCardinal_7)
        End If
        grpLabels.Enabled = chkDrawCardinal.Checked
        grpLines.Enabled = chkDrawCardinal.Checked

        chkDrawAbove.Enabled = chkCerchiPercentuali.Checked Or chkDrawCardinal.Checked
    End Sub

    ''' <summary>
    ''' Same rule as optFixedStep_CheckedChanged seen from the other button, so the result agrees
    ''' whichever handler runs last.
    ''' </summary>
    Private Sub optFixedNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFixedNumber.CheckedChanged
        If optFixedNumber.Checked Then
            cmbNumeroCP.Enabled = True
            DisableTxt(txtPercentage)
        Else
            cmbNumeroCP.Enabled = False
            EnableTxt(txtPercentage)
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the current button colour; Cancel leaves it unchanged. The choice lives
    ''' only in BackColor until btnOk_Click copies it to Circles.
    ''' </summary>
    Private Sub btnCirclesColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCirclesColor.Click
        Dim MyDialog As New ColorDialog
        MyDialog.Color = btnCirclesColor.BackColor

        If MyDialog.ShowDialog() = DialogResult.OK Then
            btnCirclesColor.BackColor = MyDialog.Color
        End If
        MyDialog = Nothing
    End Sub

    ''' <summary>
    ''' The typed character is passed as a code to AccettaSoloNumeri through the shared tBox and may
    ''' be changed there. A result of 0 means the key is rejected, so Handled suppresses it;
    ''' otherwise the possibly changed character replaces the original.
    ''' </summary>
    Private Sub txtAngoloCP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAngoloCP.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtAngoloCP
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filtering as txtAngoloCP_KeyPress, applied to the step box.
    ''' </summary>
    Private Sub txtPercentage_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentage.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtPercentage
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filtering, applied to the inner radius box.
    ''' </summary>
    Private Sub txtInnerRadiusPercent_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInnerRadiusPercent.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtInnerRadiusPercent
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of optFixedNumber_CheckedChanged: the step box is usable only while fixed-step mode
    ''' is selected.
    ''' </summary>
    Private Sub optFixedStep_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFixedStep.CheckedChanged
        If optFixedStep.Checked Then
            cmbNumeroCP.Enabled = False
            EnableTxt(txtPercentage)
        Else
            cmbNumeroCP.Enabled = True
            DisableTxt(txtPercentage)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every style change so the dash and space combos follow the same "Custom" rule as
    ''' FillForm.
    ''' </summary>
    Private Sub cmbStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStyle.SelectedIndexChanged

        If cmbStyle.Text = "Custom" Then
            cmbDashLength.Enabled = True
            cmbSpaceLength.Enabled = True
        Else
            cmbDashLength.Enabled = False
            cmbSpaceLength.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The colour buttons and radius box follow the check box, matching the state FillForm sets
    ''' from InnerCircle.bDraw.
    ''' </summary>
    Private Sub chkInnerCircle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInnerCircle.CheckedChanged
        btnInnerCircleBorder.Enabled = chkInnerCircle.Checked
        btnInnerCircleFill.Enabled = chkInnerCircle.Checked
        If chkInnerCircle.Checked = True Then
            EnableTxt(txtInnerRadiusPercent)
        Else
            DisableTxt(txtInnerRadiusPercent)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the circle, cardinal and line colour buttons, both inner-circle buttons use
    ''' PickColor, passing the button whose colour it handles.
    ''' </summary>
    Private Sub btnInnerCircleBorder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInnerCircleBorder.Click
        PickColor(btnInnerCircleBorder)
    End Sub

    Private Sub btnInnerCircleFill_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInnerCircleFill.Click
        PickColor(btnInnerCircleFill)
    End Sub

    ''' <summary>
    ''' Same dialog pattern as btnCirclesColor_Click, for the cardinal label colour.
    ''' </summary>
    Private Sub btnCardinalColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCardinalColor.Click
        Dim MyDialog As New ColorDialog
        MyDialog.Color = btnCardinalColor.BackColor

        If MyDialog.ShowDialog() = DialogResult.OK Then
            btnCardinalColor.BackColor = MyDialog.Color
        End If
        MyDialog = Nothing
    End Sub

    ''' <summary>
    ''' Only the lines check box and line style are considered here; the cardinal condition is
    ''' enforced by grpLines, which chkDrawCardinal_CheckStateChanged disables as a whole.
    ''' </summary>
    Private Sub chkDrawLines_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDrawLines.CheckedChanged
        cmbLineWidth.Enabled = chkDrawLines.Checked
        cmbLineStyle.Enabled = chkDrawLines.Checked
        cmbLineDashLength.Enabled = chkDrawLines.Checked And cmbLineStyle.Text = "Custom"
        cmbLineSpaceLength.Enabled = chkDrawLines.Checked And cmbLineStyle.Text = "Custom"
        btnLineColor.Enabled = chkDrawLines.Checked
    End Sub

    ''' <summary>
    ''' Same dialog pattern as btnCirclesColor_Click, for the line colour.
    ''' </summary>
    Private Sub btnLineColor_Click(sender As Object, e As EventArgs) Handles btnLineColor.Click
        Dim MyDialog As New ColorDialog
        MyDialog.Color = btnLineColor.BackColor

        If MyDialog.ShowDialog() = DialogResult.OK Then
            btnLineColor.BackColor = MyDialog.Color
        End If
        MyDialog = Nothing
    End Sub

    ''' <summary>
    ''' Line dash and space lengths are usable only for the "Custom" line style. Unlike
    ''' chkDrawLines_CheckedChanged, this handler does not look at the lines check box.
    ''' </summary>
    Private Sub cmbLineStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLineStyle.SelectedIndexChanged
        If cmbLineStyle.Text = "Custom" Then
            cmbLineDashLength.Enabled = True
            cmbLineSpaceLength.Enabled = True
        Else
            cmbLineDashLength.Enabled = False
            cmbLineSpaceLength.Enabled = False
        End If
    End Sub

End Class
