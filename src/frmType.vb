''' <summary>
''' Lets the user choose the plot type and its display options, which live in the shared Plot and
''' LegendaPlot structures. On load, FillForm copies those structures into the controls and enables
''' only the groups that fit the current type. While the user edits, the combo and check-box
''' handlers keep that enabling in step, and keep the percentile option exclusive of minimum, mean
''' and maximum. OK runs bCheckInput, writes every control back into Plot and LegendaPlot, calls
''' UpdateElements and closes, while Exit closes without writing anything. The plot-type captions
''' are compared as literal strings in FillForm, bCheckInput and btnOk_Click, so they must stay
''' identical in all three.
''' </summary>
Public Class frmType
    '--------------------------------------------------------------------------------
	' 	Dichiarazione delle variabili private accessibili solo all'interno della form
	'--------------------------------------------------------------------------------
    Dim errPrv As New ErrorProvider

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'--------------------------------------------------------------------------------
	'	Procedure della form di inserimento del tipo di rappresentazione grafica
	'--------------------------------------------------------------------------------
	Private Sub frmType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		'Set lance pour vérifier les erreurs
		errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
		'Efface le composant errPrv
		errPrv.Clear()

        ' Filling happens after errPrv is cleared, so the form never opens showing error icons
        ' left from an earlier validation.
        Call FillForm()
		
	End Sub
	
    ''' <summary>
    ''' Copies Plot and LegendaPlot into the controls. The order matters because assigning
    ''' SelectedIndex and Checked raises the change handlers below, and the explicit enabling that
    ''' follows each assignment overrides whatever those handlers did.
    ''' </summary>
    Private Sub FillForm()

        ' Only these direction counts are listed, as strings; btnOk_Click turns the chosen text
        ' back into an integer with CInt.
        Dim iDirections() As Integer = New Integer() {4, 8, 10, 12, 16, 18, 20, 24, 36, 72, 100, 120, 180, 240, 300, 360}
        ' The list order must match the numeric values of Ptype, because the combo index is set
        ' straight from Plot.Type and cmbPlotType_SelectedIndexChanged switches on positions 0 to
        ' 3.
        Dim sPlotType() As String = New String() {"Wind rose", "Raw data", "Rays", "Min, avg., max"}


        Try

            'ToolTips
            Dim ToolTip1 As New ToolTip()
            ToolTip1.SetToolTip(btnOk, "Save & exit")
            ToolTip1.SetToolTip(btnExit, "Exit without save")
            ToolTip1.Active = True

            cmbDirections.Items.Clear()
            For k As Integer = 0 To iDirections.GetUpperBound(0)
                cmbDirections.Items.Add(iDirections(k).ToString)
            Next k
            ' The stored count is shown as text rather than selected by index, so it does not have
            ' to be one of the listed values.
            cmbDirections.Text = Plot.iDirections.ToString

            cmbPlotType.Items.Clear()
            For k As Integer = 0 To sPlotType.GetUpperBound(0)
                cmbPlotType.Items.Add(sPlotType(k))
            Next k
            ' This assignment raises cmbPlotType_SelectedIndexChanged before the check boxes are
            ' loaded, so case 3 there reads their previous states; the code below sets them
            ' properly.
            cmbPlotType.SelectedIndex = Plot.Type

            If Plot.Type = Ptype.RawData Then
                grpTernaryPlot.Enabled = True
            Else
                grpTernaryPlot.Enabled = False
            End If
            chKFixedSize.Checked = Plot.bFixedSize
            ' Point sizes below 1 are raised to 1 before they reach the scroll bar, so a stored 0
            ' is shown, and later saved, as 1.
            Plot.iPointSize = CInt(Math.Max(Plot.iPointSize, CInt(1)))
            scrSize.Value = Plot.iPointSize
            scrSize.Enabled = Plot.bFixedSize
            lblPointSize.Text = Plot.iPointSize.ToString
            ' Fixed size and scale are alternatives: with fixed size only the slider is editable,
            ' otherwise only the scale text.
            If Plot.bFixedSize Then
                Call DisableTxt(txtScale)
            Else
                Call EnableTxt(txtScale)
            End If
            If Plot.rScale = 0 Then
                Plot.rScale = 0
            End If
            txtScale.Text = Plot.rScale.ToString
            chkFillPoint.Checked = Plot.bFillPoint


            If Plot.Type = Ptype.MMM Then
                frameMinMaxMean.Enabled = True
            Else
                frameMinMaxMean.Enabled = False
            End If
            txtLegendMin.Text = Trim$(LegendaPlot.MinCaption)
            chkMinimum.Checked = Plot.bMin
            ' Setting Checked raises chkMinimum_CheckedChanged, which also clears the percentile
            ' box; the same happens for maximum and mean below.
            If Plot.bMin Then
                Call EnableTxt(txtLegendMin)
            Else
                Call DisableTxt(txtLegendMin)
            End If

            txtLegendMax.Text = Trim$(LegendaPlot.MaxCaption)
            chkMaximum.Checked = Plot.bMax
            If Plot.bMax Then
                Call EnableTxt(txtLegendMax)
            Else
                Call DisableTxt(txtLegendMax)
            End If

            txtLegendMean.Text = Trim$(LegendaPlot.AveCaption)
            chkMean.Checked = Plot.bMean
            If Plot.bMean Then
                Call EnableTxt(txtLegendMean)
            Else
                Call DisableTxt(txtLegendMean)
            End If

            txtLegendPercentile.Text = LegendaPlot.PctCaption.Trim
            txtPercentileValue.Text = Plot.rPercentileValue.ToString
            ' Loaded after minimum, maximum and mean, so if Plot has percentile and any of those
            ' set together, chkPercentile_CheckedChanged unchecks the others and percentile wins.
            chkPercentile.Checked = Plot.bPercentile
            If Plot.bPercentile Then
                Call EnableTxt(txtLegendPercentile)
                Call EnableTxt(txtPercentileValue)
            Else
                Call DisableTxt(txtLegendPercentile)
                Call DisableTxt(txtPercentileValue)
            End If

            chkWindRoseWithoutSpaces.Checked = Plot.bNoSpaces
            ' The direction count and the no-spaces option apply only to wind rose and min/avg/max
            ' plots, as in cases 0 and 3 of the type handler.
            If Plot.Type = Ptype.WindRose Or Plot.Type = Ptype.MMM Then
                cmbDirections.Enabled = True
                chkWindRoseWithoutSpaces.Enabled = True
            Else
                cmbDirections.Enabled = False
                chkWindRoseWithoutSpaces.Enabled = False
            End If

        Catch excep As Exception
            ' Any exception stops the filling at that point, so later controls keep their designer
            ' defaults; the form still opens.
            Call modUtilities.IssueErrorMessage("Error initialising Type from." & vbNewLine & excep.Message)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        'Efface le composant errPrv
        errPrv.Clear()
		
        ' Nothing is written back unless validation passes, so the form stays open with the error
        ' icons set by bCheckInput.
        If bCheckInput() Then

            'Inserisco i dati nelle strutture dati
            With LegendaPlot
                .MinCaption = Trim$(txtLegendMin.Text)
                .MaxCaption = Trim$(txtLegendMax.Text)
                .AveCaption = Trim$(txtLegendMean.Text)
                .PctCaption = Trim$(txtLegendPercentile.Text)
            End With
            ' An empty percentile box stores 50. Text that does not parse leaves the previous
            ' Plot.rPercentileValue unchanged.
            If String.IsNullOrEmpty(txtPercentileValue.Text) Then
                Plot.rPercentileValue = 50
            Else
                Dim rPct As Single
                If Single.TryParse(txtPercentileValue.Text, rPct) Then Plot.rPercentileValue = rPct
            End If


            ' The type comes from the caption text, not the index, so the captions here must match
            ' those in FillForm exactly.
            If cmbPlotType.Text = "Wind rose" Then
                Plot.Type = Ptype.WindRose
            ElseIf cmbPlotType.Text = "Raw data" Then
                Plot.Type = Ptype.RawData
            ElseIf cmbPlotType.Text = "Rays" Then
                Plot.Type = Ptype.Rays
            ElseIf cmbPlotType.Text = "Min, avg., max" Then
                Plot.Type = Ptype.MMM
            End If
            Plot.bMin = chkMinimum.Checked
            Plot.bMax = chkMaximum.Checked
            Plot.bMean = chkMean.Checked
            Plot.bPercentile = chkPercentile.Checked

            Plot.bNoSpaces = chkWindRoseWithoutSpaces.Checked
            Plot.iDirections = CInt(cmbDirections.Text)

            Plot.bFixedSize = chKFixedSize.Checked
            Plot.bFillPoint = chkFillPoint.Checked
            Plot.iPointSize = scrSize.Value
            Dim rScl As Single
            ' The scale is kept only if it parses. For raw data with fixed size and an empty box,
            ' bCheckInput has already put "0.1" there, so 0.1 is stored.
            If Single.TryParse(txtScale.Text, rScl) Then Plot.rScale = rScl


            'Re-draw windrose
            Call UpdateElements()


            Me.Close()

        End If
		
	End Sub
	
	''' <summary>
	''' Closes without touching Plot or LegendaPlot, so all edits on the form are discarded.
	''' </summary>
	Private Sub btnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Me.Close()
	End Sub

	''' <summary>
	''' Checks only the rules of the selected type and marks each bad control through errPrv. It
	''' returns True when no rule set a message; if several fail, the icons stay on every failing
	''' control.
	''' </summary>
	Private Function bCheckInput() As Boolean
        Dim sErrorMessage As String = Nothing
		'
        If cmbPlotType.Text = "Raw data" Then
            If chKFixedSize.Checked Then
                If String.IsNullOrEmpty(txtScale.Text) Then
                    ' With fixed size the scale box is disabled, so an empty one gets a default
                    ' instead of an error.
                    txtScale.Text = "0.1"
                End If
            Else
                ' Only emptiness is checked here; non-numeric text passes, and btnOk_Click then
                ' keeps the old scale.
                If String.IsNullOrEmpty(txtScale.Text) Then
                    sErrorMessage = "Insert a positive numeric value."
                    errPrv.SetError(txtScale, sErrorMessage)
                End If

            End If
        End If

		If cmbPlotType.Text = "Min, avg., max" Then
            If (Not chkMinimum.Checked And Not chkMaximum.Checked And Not chkMean.Checked And Not chkPercentile.Checked) Then
                sErrorMessage = "Select at least one option among minimum, maximum, mean or percentile."
                ' The icon goes on chkMean as the single place to show that none of the four
                ' options is chosen.
                errPrv.SetError(chkMean, sErrorMessage)
            End If
            If chkPercentile.Checked Then
                If String.IsNullOrEmpty(txtPercentileValue.Text) Then
                    sErrorMessage = "Insert a numeric value in the range (0,100)."
                    errPrv.SetError(txtPercentileValue, sErrorMessage)
                Else
                    Dim selvalue As Single = CSng(txtPercentileValue.Text)
                    ' The range is open at both ends: 0 and 100 are rejected, while 0.5 and 99.5
                    ' pass.
                    If selvalue <= 0 Or selvalue >= 100 Then
                        sErrorMessage = "Insert a numeric value in the range (0,100)."
                        errPrv.SetError(txtPercentileValue, sErrorMessage)
                    End If
                End If
            End If
        End If
        Return (sErrorMessage Is Nothing)
	End Function
	
    Private Sub cmbPlotType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPlotType.SelectedIndexChanged
        ' Cases follow the caption order in FillForm: 0 wind rose, 1 raw data, 2 rays, 3
        ' min/avg/max. Only case 3 enables the statistics options, and it enables each caption box
        ' only if its check box is ticked.
        Select Case cmbPlotType.SelectedIndex
            Case 0
                grpTernaryPlot.Enabled = False
                frameMinMaxMean.Enabled = False
                Call DisableTxt(txtLegendMin)
                Call DisableTxt(txtLegendMean)
                Call DisableTxt(txtLegendMax)
                chkMinimum.Enabled = False
                chkMean.Enabled = False
                chkMaximum.Enabled = False
                Call DisableTxt(txtLegendPercentile)
                Call DisableTxt(txtPercentileValue)
                chkPercentile.Enabled = False
                cmbDirections.Enabled = True
                chkWindRoseWithoutSpaces.Enabled = True
            Case 1
                grpTernaryPlot.Enabled = True
                frameMinMaxMean.Enabled = False
                Call DisableTxt(txtLegendMin)
                Call DisableTxt(txtLegendMean)
                Call DisableTxt(txtLegendMax)
                chkMinimum.Enabled = False
                chkMean.Enabled = False
                chkMaximum.Enabled = False
                Call DisableTxt(txtLegendPercentile)
                Call DisableTxt(txtPercentileValue)
                chkPercentile.Enabled = False
                cmbDirections.Enabled = False
                chkWindRoseWithoutSpaces.Enabled = False
            Case 2
                grpTernaryPlot.Enabled = False
                frameMinMaxMean.Enabled = False
                Call DisableTxt(txtLegendMin)
                Call DisableTxt(txtLegendMean)
                Call DisableTxt(txtLegendMax)
                chkMinimum.Enabled = False
                chkMean.Enabled = False
                chkMaximum.Enabled = False
                Call DisableTxt(txtLegendPercentile)
                Call DisableTxt(txtPercentileValue)
                chkPercentile.Enabled = False
                cmbDirections.Enabled = False
                chkWindRoseWithoutSpaces.Enabled = False
            Case 3
                grpTernaryPlot.Enabled = False
                frameMinMaxMean.Enabled = True
                If chkMinimum.Checked Then Call EnableTxt(txtLegendMin) Else Call DisableTxt(txtLegendMin)
                If chkMean.Checked Then Call EnableTxt(txtLegendMean) Else Call DisableTxt(txtLegendMean)
                If chkMaximum.Checked Then Call EnableTxt(txtLegendMax) Else Call DisableTxt(txtLegendMax)
                chkMinimum.Enabled = True
                chkMean.Enabled = True
                chkMaximum.Enabled = True
                If chkPercentile.Checked Then Call EnableTxt(txtLegendPercentile) Else Call DisableTxt(txtLegendPercentile)
                If chkPercentile.Checked Then Call EnableTxt(txtPercentileValue) Else Call DisableTxt(txtPercentileValue)
                chkPercentile.Enabled = True
                cmbDirections.Enabled = True
                chkWindRoseWithoutSpaces.Enabled = True
        End Select
    End Sub
	
    Private Sub txtScale_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtScale.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The box is stored in tBox before AccettaSoloNumeri is called, so the call can work on
        ' the control being typed in.
        tBox = txtScale
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        ' Whatever code AccettaSoloNumeri leaves replaces the typed character; a code of 0 marks
        ' the key as handled, so nothing is inserted.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPercentileValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentileValue.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Same filtering as txtScale_KeyPress, with the same arguments, applied to the percentile
        ' value box.
        tBox = txtPercentileValue
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chkPercentile_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPercentile.CheckedChanged
        ' Ticking percentile unchecks minimum, mean and maximum. Their own handlers then disable
        ' their caption boxes, so percentile cannot be combined with the other three.
        If chkPercentile.Checked Then
            Call EnableTxt(txtLegendPercentile)
            Call EnableTxt(txtPercentileValue)
            chkMinimum.Checked = False
            chkMean.Checked = False
            chkMaximum.Checked = False
        Else

            Call DisableTxt(txtLegendPercentile)
            Call DisableTxt(txtPercentileValue)
        End If
    End Sub

    Private Sub chkMinimum_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMinimum.CheckedChanged
        If chkMinimum.Checked Then
            Call EnableTxt(txtLegendMin)
            ' Unchecking percentile raises its handler, which disables the percentile boxes. The
            ' two DisableTxt calls here cover the case where it was already unchecked.
            chkPercentile.Checked = False
            Call DisableTxt(txtLegendPercentile)
            Call DisableTxt(txtPercentileValue)
        Else
            Call DisableTxt(txtLegendMin)
        End If
    End Sub

    Private Sub chkMaximum_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMaximum.CheckedChanged
        If chkMaximum.Checked Then
            Call EnableTxt(txtLegendMax)
            ' Same exclusivity as chkMinimum_CheckedChanged, applied for the maximum option.
            chkPercentile.Checked = False
            Call DisableTxt(txtLegendPercentile)
            Call DisableTxt(txtPercentileValue)
        Else
            Call DisableTxt(txtLegendMax)
        End If
    End Sub

    Private Sub chkMean_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMean.CheckedChanged
        If chkMean.Checked Then
            Call EnableTxt(txtLegendMean)
            ' Same exclusivity as chkMinimum_CheckedChanged, applied for the mean option.
            chkPercentile.Checked = False
            Call DisableTxt(txtLegendPercentile)
            Call DisableTxt(txtPercentileValue)
        Else
            Call DisableTxt(txtLegendMean)
        End If
    End Sub

    Private Sub chKFixedSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chKFixedSize.CheckedChanged
        ' Keeps the FillForm rule at run time: the slider is live only with fixed size, and the
        ' scale text only without it.
        scrSize.Enabled = chKFixedSize.Checked
        If chKFixedSize.Checked Then
            Call DisableTxt(txtScale)
        Else
            Call EnableTxt(txtScale)
        End If
    End Sub

    Private Sub scrSize_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrSize.Scroll

        ' Updates the label on every scroll step, so the shown size follows the thumb before OK
        ' saves it.
        lblPointSize.Text = scrSize.Value.ToString

    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly. It shows the given value
    ''' instead of reading scrSize.
    ''' </summary>
    Private Sub scrSize_Change(ByVal newScrollValue As Integer)

        lblPointSize.Text = newScrollValue.ToString

    End Sub

End Class
