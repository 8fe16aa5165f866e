' Lets the user edit the legend settings held in the shared LegendaPlot object. On load the form
' copies font size, percentage and decimal options, visibility, title and colours into its
' controls. Only the OK handler writes the control values back, calls UpdateElements and closes.
' Exit closes without copying anything, so LegendaPlot keeps its old values. Check box handlers
' enable dependent controls to match their boxes, and each colour button is passed to PickColor,
' with OK reading that button's BackColor as the chosen colour.
Option Strict On
Option Explicit On

Imports System.Windows.Forms


Public Class frmLegend

    ' -------------------------------------------------------------------------------------------
    '   Loads the form
    ' -------------------------------------------------------------------------------------------
    Private Sub frmLegend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FillForm traps its own exceptions, so a failing setting shows a message but the form
        ' still opens, possibly only partly filled.
        FillForm()
    End Sub

    ' -------------------------------------------------------------------------------------------
    '   Fill the values
    ' -------------------------------------------------------------------------------------------
    Private Sub FillForm()

        Dim ToolTipToShow As ToolTip

        Try
            'Tooltip
            ToolTipToShow = New ToolTip
            ToolTipToShow.SetToolTip(btnOk, "Save & exit")
            ToolTipToShow.SetToolTip(btnExit, "Exit without save")
            ToolTipToShow.Active = True

            Dim i As Byte

            ' Sizes of the labels
            cmbSize.Items.Clear()
            ' The combo offers sizes 8 to 30 inclusive (23 entries); setting Text afterwards shows
            ' the stored size even if it is not one of them.
            For i = 8 To 30
                cmbSize.Items.Add(i.ToString)
            Next
            cmbSize.Text = LegendaPlot.iFontSize.ToString

            ' Percentages
            chkAddPercentages.Checked = LegendaPlot.bShowPercentages

            ' Decimals
            cmbDecimals.Items.Clear()
            ' Offers 0 to 5 decimal places.
            For i = 0 To 5
                cmbDecimals.Items.Add(i.ToString)
            Next
            cmbDecimals.Text = LegendaPlot.iDecimals.ToString
            ' Decimals matter only when percentages are shown, the same rule the chkAddPercentages
            ' handler applies later.
            cmbDecimals.Enabled = LegendaPlot.bShowPercentages

            ' Legend
            chkLegend.Checked = LegendaPlot.bShow
            grpLegend.Enabled = LegendaPlot.bShow
            chkSingleColor.Enabled = LegendaPlot.bShow
            txtLegendTitle.Enabled = LegendaPlot.bShow
            ' The label colour button depends on the single colour flag, not on bShow, matching
            ' the chkSingleColor handler.
            btnLabelLegend.Enabled = LegendaPlot.bSingleColorLabels
            chkSingleColor.Checked = LegendaPlot.bSingleColorLabels
            ' Only the red, green and blue parts are copied, so the button colour is always fully
            ' opaque.
            btnLabelLegend.BackColor = Color.FromArgb(LegendaPlot.lLabelsColor.R, LegendaPlot.lLabelsColor.G, LegendaPlot.lLabelsColor.B)

            txtLegendTitle.Text = New String(LegendaPlot.sTitolo.ToCharArray)

            btnLegendTitleColor.Enabled = LegendaPlot.bShow
            btnLegendTitleColor.BackColor = Color.FromArgb(LegendaPlot.lColoreTitolo.R, LegendaPlot.lColoreTitolo.G, LegendaPlot.lColoreTitolo.B)
            btnBackColor.BackColor = Color.FromArgb(LegendaPlot.BackColor.R, LegendaPlot.BackColor.G, LegendaPlot.BackColor.B)

        Catch ex As Exception
            ' Because no handler rethrows, a failure leaves the remaining controls at their
            ' designer defaults.
            IssueErrorMessage("Error initialising Legend form." & vbNewLine & ex.Message)
        End Try
    End Sub

    ' ------------------------------------------------------------------------------------------
    '   Manage
    ' ------------------------------------------------------------------------------------------
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ' ------------------------------------------------------------------------------------------
    '   Manage
    ' ------------------------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Legend
        LegendaPlot.bShow = chkLegend.Checked
        LegendaPlot.bSingleColorLabels = chkSingleColor.Checked
        LegendaPlot.bShowPercentages = chkAddPercentages.Checked

        ' Each colour is copied one component at a time from the button that PickColor was given.
        LegendaPlot.lLabelsColor.R = btnLabelLegend.BackColor.R
        LegendaPlot.lLabelsColor.G = btnLabelLegend.BackColor.G
        LegendaPlot.lLabelsColor.B = btnLabelLegend.BackColor.B

        LegendaPlot.lColoreTitolo.R = btnLegendTitleColor.BackColor.R
        LegendaPlot.lColoreTitolo.G = btnLegendTitleColor.BackColor.G
        LegendaPlot.lColoreTitolo.B = btnLegendTitleColor.BackColor.B
        LegendaPlot.BackColor.R = btnBackColor.BackColor.R
        LegendaPlot.BackColor.G = btnBackColor.BackColor.G
        LegendaPlot.BackColor.B = btnBackColor.BackColor.B

        ' Leading and trailing spaces are removed before the title is stored.
        LegendaPlot.sTitolo = Trim(txtLegendTitle.Text)
        LegendaPlot.iFontSize = CShort(cmbSize.Text)
        ' The text goes through Short and then Byte, so the value must fit 0 to 255; the listed
        ' values 0 to 5 all do.
        LegendaPlot.iDecimals = CByte(CShort(cmbDecimals.Text))
        ' Called only after every field has been written, so UpdateElements sees the complete new
        ' settings.
        Call UpdateElements()
        Me.Close()
    End Sub

    Private Sub chkLegend_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLegend.CheckedChanged
        Dim Status As Boolean
        Status = chkLegend.Checked
        chkSingleColor.Enabled = Status
        grpLegend.Enabled = Status
        ' The title box is toggled through EnableTxt and DisableTxt here, while FillForm sets its
        ' Enabled property directly.
        If Status Then
            Call EnableTxt(txtLegendTitle)
        Else
            Call DisableTxt(txtLegendTitle)
        End If

        btnLegendTitleColor.Enabled = Status
    End Sub

    Private Sub chkSingleColor_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSingleColor.CheckedChanged
        btnLabelLegend.Enabled = chkSingleColor.Checked
    End Sub

    Private Sub btnLegendTitleColor_Click(sender As Object, e As EventArgs) Handles btnLegendTitleColor.Click
        ' Passing the button itself lets OK read back whatever colour ends up in its BackColor.
        PickColor(btnLegendTitleColor)
    End Sub

    Private Sub btnLabelLegend_Click(sender As Object, e As EventArgs) Handles btnLabelLegend.Click
        PickColor(btnLabelLegend)
    End Sub

    Private Sub btnBackColor_Click(sender As Object, e As EventArgs) Handles btnBackColor.Click
        PickColor(btnBackColor)
    End Sub

    Private Sub chkAddPercentages_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddPercentages.CheckedChanged
        cmbDecimals.Enabled = chkAddPercentages.Checked
    End Sub
End Class
