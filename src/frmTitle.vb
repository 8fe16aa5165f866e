''' <summary>
''' Edits the plot's title, sub-title and notes settings held in TitoloPlot, SubTitlePlot and
''' NotesPlot. On load, FillFields copies those values into the controls, and the CheckedChanged
''' handlers keep the dependent controls enabled or disabled as boxes are toggled. On OK, errPrv is
''' cleared and bCheckInput marks any bad fields; only if all checks pass are the control values
''' written back to the three settings, and frmMain redraws title, sub-title and notes when
''' bPlotDrawn is set. Exit closes the form and leaves the settings untouched, so any edits still in
''' the controls are dropped.
''' </summary>
Public Class frmTitle

    ''' <summary>
    ''' Shared by bCheckInput, which puts an error icon on each failing control, and by btnOk_Click
    ''' and FillFields, which clear those icons before a new round.
    ''' </summary>
    Dim errPrv As New ErrorProvider

    'carica il modulo
    Private Sub frmTitle_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The controls are refilled from the shared settings on every load, so an earlier edit
        ' that was not saved never shows up again.
        FillFields()

    End Sub

    ''' <summary>
    ''' The whole load is wrapped in one Try, so a failure partway through leaves the later controls
    ''' with their designer values and reports the error instead of crashing the form.
    ''' </summary>
    Private Sub FillFields()
        Try
            'Initializes dialog box

            'Sets the tooltip
            Dim t As New ToolTip()
            t.SetToolTip(Me.btnOk, "Save & exit")
            t.SetToolTip(Me.btnExit, "Exit without save")
            t.Active = True

            'Initializes the Error Provider
            errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
            ' Clearing here removes error icons from a previous validation pass before the fields
            ' are reloaded.
            errPrv.Clear()

            'Data for the plot title captions
            chkPlotTitle.Checked = TitoloPlot.bShow
            ' The assignment just above raises chkPlotTitle_CheckedChanged only when the value
            ' actually changes, so the group states are also set directly to stay right when the
            ' box already held that value.
            grpTitle.Enabled = TitoloPlot.bShow
            grpSubTitle.Enabled = TitoloPlot.bShow
            chkPlotSubTitle.Checked = TitoloPlot.bShow
            chkPlotTitleBold.Checked = TitoloPlot.bFontBold
            chkPlotTitleItalic.Checked = TitoloPlot.bFontItalic
            chkPlotTitleUnderlined.Checked = TitoloPlot.bFontUnderlined
            cmbSize.Items.Clear()
            ' Fills the size list with 55 entries, "6" through "60"; index 0 is therefore "6".
            For intSize As Byte = 6 To 60
                cmbSize.Items.Add(intSize.ToString)
            Next
            ' When the assignment leaves Text empty, the first list entry, "6", is selected, so
            ' the later CInt on save has a number to convert.
            cmbSize.Text = TitoloPlot.iFontSize.ToString
            If cmbSize.Text = String.Empty Then
                cmbSize.SelectedIndex = 0
            End If
            ' The caption is trimmed on the way in and again on save, so leading and trailing
            ' blanks never survive a round trip.
            txtPlotTitle.Text = Trim(TitoloPlot.Caption)
            ' Only the R, G and B parts are copied, so the button gets a fully opaque color; for
            ' example stored components 255, 0, 0 give opaque red whatever alpha the source had.
            btnPlotTitleColor.BackColor = Color.FromArgb(TitoloPlot.ForeColor.R, TitoloPlot.ForeColor.G, TitoloPlot.ForeColor.B)
            btnPlotTitleBackColor.BackColor = Color.FromArgb(TitoloPlot.BackColor.R, TitoloPlot.BackColor.G, TitoloPlot.BackColor.B)

            'Data for the plot subtitle captions
            chkPlotSubTitle.Checked = SubTitlePlot.bShow
            ' The sub-title box is set after the title block, so it ends holding
            ' SubTitlePlot.bShow even though the line above and chkPlotTitle_CheckedChanged first
            ' set it from TitoloPlot.bShow. The explicit enable or disable is needed because
            ' CheckedChanged does not fire when the value is unchanged.
            If SubTitlePlot.bShow Then
                'Enable if checked
                EnableElementsSubTitle()
            Else
                'Disable if unchecked
                DisableElementsSubTitle()
            End If
            chkPlotSubTitleBold.Checked = SubTitlePlot.bFontBold
            chkPlotSubTitleItalic.Checked = SubTitlePlot.bFontItalic
            chkPlotSubTitleUnderlined.Checked = SubTitlePlot.bFontUnderlined
            cmbSubTitleSize.Items.Clear()
            For intSize As Byte = 6 To 60
                cmbSubTitleSize.Items.Add(intSize.ToString)
            Next
            cmbSubTitleSize.Text = SubTitlePlot.iFontSize.ToString
            If cmbSubTitleSize.Text = String.Empty Then
                cmbSubTitleSize.SelectedIndex = 0
            End If
            txtPlotSubTitle.Text = Trim(SubTitlePlot.Caption)
            btnPlotSubTitleColor.BackColor = Color.FromArgb(SubTitlePlot.ForeColor.R, SubTitlePlot.ForeColor.G, SubTitlePlot.ForeColor.B)
            btnPlotSubTitleBackColor.BackColor = Color.FromArgb(SubTitlePlot.BackColor.R, SubTitlePlot.BackColor.G, SubTitlePlot.BackColor.B)


            'Data for the plot notes captions

            'calms
            chkCalms.Checked = NotesPlot.Calms.bShow
            chkCalmsPercent.Checked = NotesPlot.Calms.bPercent
            ' The decimals list is enabled only when the note is shown and is also a percentage;
            ' for example bShow True with bPercent False leaves it disabled. The same rule is kept
            ' by chkCalms_CheckedChanged and chkCalmsPercent_CheckedChanged.
            cmbDecimalsCalms.Enabled = NotesPlot.Calms.bShow And NotesPlot.Calms.bPercent
            txtShowCalms.Text = NotesPlot.Calms.sText
            chkCalmsPercent.Enabled = NotesPlot.Calms.bShow
            If NotesPlot.Calms.bShow Then
                EnableTxt(txtShowCalms)
            Else
                DisableTxt(txtShowCalms)
            End If
            'prevailing direction
            chkPrevailingDirection.Checked = NotesPlot.PrevailingDirection.bShow
            txtShowPrevailingDirection.Text = NotesPlot.PrevailingDirection.sText
            If NotesPlot.PrevailingDirection.bShow Then
                EnableTxt(txtShowPrevailingDirection)
            Else
                DisableTxt(txtShowPrevailingDirection)
            End If
            'total number of data
            chkTotalData.Checked = NotesPlot.TotalData.bShow
            txtShowTotalData.Text = NotesPlot.TotalData.sText
            If NotesPlot.TotalData.bShow Then
                EnableTxt(txtShowTotalData)
            Else
                DisableTxt(txtShowTotalData)
            End If
            'valid data
            chkValidData.Checked = NotesPlot.ValidData.bShow
            chkValidDataPercent.Checked = NotesPlot.ValidData.bPercent
            cmbDecimalsValid.Enabled = NotesPlot.ValidData.bShow And NotesPlot.ValidData.bPercent
            txtShowValidData.Text = NotesPlot.ValidData.sText
            chkValidDataPercent.Enabled = NotesPlot.ValidData.bShow
            If NotesPlot.ValidData.bShow Then
                EnableTxt(txtShowValidData)
            Else
                DisableTxt(txtShowValidData)
            End If
            'average value of data
            chkAverageValue.Checked = NotesPlot.AverageValue.bShow
            ' Unlike calms and valid data, the average and maximum notes have no percent option,
            ' so their decimals list follows the show box alone.
            cmbDecimalsAverage.Enabled = NotesPlot.AverageValue.bShow
            txtShowAverageValue.Text = NotesPlot.AverageValue.sText
            If NotesPlot.AverageValue.bShow Then
                EnableTxt(txtShowAverageValue)
            Else
                DisableTxt(txtShowAverageValue)
            End If
            'maximum value of data
            chkMaximumValue.Checked = NotesPlot.MaximumValue.bShow
            cmbDecimalsMaximum.Enabled = NotesPlot.MaximumValue.bShow
            txtShowMaximumValue.Text = NotesPlot.MaximumValue.sText
            If NotesPlot.MaximumValue.bShow Then
                EnableTxt(txtShowMaximumValue)
            Else
                DisableTxt(txtShowMaximumValue)
            End If

            'size and colors
            cmbNotesSize.Items.Clear()
            For intSize As Byte = 6 To 60
                cmbNotesSize.Items.Add(intSize.ToString)
            Next
            cmbNotesSize.Text = NotesPlot.iFontSize.ToString
            If cmbNotesSize.Text = String.Empty Then
                cmbNotesSize.SelectedIndex = 0
            End If
            btnNotesColor.BackColor = Color.FromArgb(NotesPlot.ForeColor.R, NotesPlot.ForeColor.G, NotesPlot.ForeColor.B)
            btnNotesBackColor.BackColor = Color.FromArgb(NotesPlot.BackColor.R, NotesPlot.BackColor.G, NotesPlot.BackColor.B)

            'number of decimals
            cmbDecimalsCalms.Items.Clear()
            cmbDecimalsValid.Items.Clear()
            cmbDecimalsAverage.Items.Clear()
            cmbDecimalsMaximum.Items.Clear()
            ' Each of the four decimals lists gets "0" through "5"; the items are added here,
            ' after the enabled states above, which do not depend on the list contents.
            For i As Byte = 0 To 5
                cmbDecimalsCalms.Items.Add(i.ToString)
                cmbDecimalsValid.Items.Add(i.ToString)
                cmbDecimalsAverage.Items.Add(i.ToString)
                cmbDecimalsMaximum.Items.Add(i.ToString)
            Next
            ' As with the size lists, an empty result after the assignment falls back to index 0,
            ' "0" decimals, so CByte on save gets a valid number.
            cmbDecimalsCalms.Text = NotesPlot.Calms.iDecimals.ToString
            If cmbDecimalsCalms.Text = String.Empty Then
                cmbDecimalsCalms.SelectedIndex = 0
            End If
            cmbDecimalsValid.Text = NotesPlot.ValidData.iDecimals.ToString
            If cmbDecimalsValid.Text = String.Empty Then
                cmbDecimalsValid.SelectedIndex = 0
            End If
            cmbDecimalsAverage.Text = NotesPlot.AverageValue.iDecimals.ToString
            If cmbDecimalsAverage.Text = String.Empty Then
                cmbDecimalsAverage.SelectedIndex = 0
            End If
            cmbDecimalsMaximum.Text = NotesPlot.MaximumValue.iDecimals.ToString
            If cmbDecimalsMaximum.Text = String.Empty Then
                cmbDecimalsMaximum.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' The exception text is appended directly after the fixed message, with no separator
            ' between them.
            IssueErrorMessage("Error initialising Title form." & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Nothing is written back to TitoloPlot, SubTitlePlot or NotesPlot, so closing here
        ' discards every edit.
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        'store titles & notes changes
        errPrv.Clear()
        ' Validation comes before any write, so a failed check leaves all three settings exactly
        ' as they were and keeps the form open with the error icons shown.
        If bCheckInput() Then

            'Captions data
            TitoloPlot.bShow = chkPlotTitle.Checked
            TitoloPlot.bFontBold = chkPlotTitleBold.Checked
            TitoloPlot.bFontItalic = chkPlotTitleItalic.Checked
            TitoloPlot.bFontUnderlined = chkPlotTitleUnderlined.Checked
            ' The size text is converted as typed; the values loaded by FillFields are always
            ' numeric strings from 6 to 60.
            TitoloPlot.iFontSize = CInt(cmbSize.Text)
            TitoloPlot.ForeColor.R = btnPlotTitleColor.BackColor.R
            TitoloPlot.ForeColor.G = btnPlotTitleColor.BackColor.G
            TitoloPlot.ForeColor.B = btnPlotTitleColor.BackColor.B
            TitoloPlot.BackColor.R = btnPlotTitleBackColor.BackColor.R
            TitoloPlot.BackColor.G = btnPlotTitleBackColor.BackColor.G
            TitoloPlot.BackColor.B = btnPlotTitleBackColor.BackColor.B
            ' The caption is stored trimmed, which matches the trimmed emptiness test in
            ' bCheckInput.
            TitoloPlot.Caption = Trim(txtPlotTitle.Text)

            'Sub-caption data
            SubTitlePlot.bShow = chkPlotSubTitle.Checked
            SubTitlePlot.bFontBold = chkPlotSubTitleBold.Checked
            SubTitlePlot.bFontItalic = chkPlotSubTitleItalic.Checked
            SubTitlePlot.bFontUnderlined = chkPlotSubTitleUnderlined.Checked
            SubTitlePlot.iFontSize = CInt(cmbSubTitleSize.Text)
            SubTitlePlot.ForeColor.R = btnPlotSubTitleColor.BackColor.R
            SubTitlePlot.ForeColor.G = btnPlotSubTitleColor.BackColor.G
            SubTitlePlot.ForeColor.B = btnPlotSubTitleColor.BackColor.B
            SubTitlePlot.BackColor.R = btnPlotSubTitleBackColor.BackColor.R
            SubTitlePlot.BackColor.G = btnPlotSubTitleBackColor.BackColor.G
            SubTitlePlot.BackColor.B = btnPlotSubTitleBackColor.BackColor.B
            SubTitlePlot.Caption = Trim(txtPlotSubTitle.Text)

            'Notes data
            'sets to false to signal that the notes below must be read
            NotesPlot.bShow = False
            'calms
            NotesPlot.Calms.bShow = chkCalms.Checked
            ' The percent flag and decimals are saved even when the note is hidden, so the next
            ' FillFields restores them as they were left.
            NotesPlot.Calms.bPercent = chkCalmsPercent.Checked
            NotesPlot.Calms.sText = txtShowCalms.Text
            NotesPlot.Calms.iDecimals = CByte(cmbDecimalsCalms.Text)
            ' NotesPlot.bShow was cleared above, so it ends True only if at least one of the six
            ' notes is shown.
            If NotesPlot.Calms.bShow Then
                NotesPlot.bShow = True
            End If
            'prevailing direction
            NotesPlot.PrevailingDirection.bShow = chkPrevailingDirection.Checked
            NotesPlot.PrevailingDirection.sText = txtShowPrevailingDirection.Text
            If NotesPlot.PrevailingDirection.bShow Then
                NotesPlot.bShow = True
            End If
            'total number of data
            NotesPlot.TotalData.bShow = chkTotalData.Checked
            NotesPlot.TotalData.sText = txtShowTotalData.Text
            If NotesPlot.TotalData.bShow Then
                NotesPlot.bShow = True
            End If
            'valid data
            NotesPlot.ValidData.bShow = chkValidData.Checked
            NotesPlot.ValidData.bPercent = chkValidDataPercent.Checked
            NotesPlot.ValidData.sText = txtShowValidData.Text
            NotesPlot.ValidData.iDecimals = CByte(cmbDecimalsValid.Text)
            If NotesPlot.ValidData.bShow Then
                NotesPlot.bShow = True
            End If
            'average value of data
            NotesPlot.AverageValue.bShow = chkAverageValue.Checked
            NotesPlot.AverageValue.sText = txtShowAverageValue.Text
            NotesPlot.AverageValue.iDecimals = CByte(cmbDecimalsAverage.Text)
            If NotesPlot.AverageValue.bShow Then
                NotesPlot.bShow = True
            End If
            'maximum value of data
            NotesPlot.MaximumValue.bShow = chkMaximumValue.Checked
            NotesPlot.MaximumValue.sText = txtShowMaximumValue.Text
            NotesPlot.MaximumValue.iDecimals = CByte(cmbDecimalsMaximum.Text)
            If NotesPlot.MaximumValue.bShow Then
                NotesPlot.bShow = True
            End If

            'size and colors
            NotesPlot.iFontSize = CInt(cmbNotesSize.Text)
            ' Only R, G and B are stored, which is all FillFields reads back when rebuilding the
            ' button colors.
            NotesPlot.ForeColor.R = btnNotesColor.BackColor.R
            NotesPlot.ForeColor.G = btnNotesColor.BackColor.G
            NotesPlot.ForeColor.B = btnNotesColor.BackColor.B
            NotesPlot.BackColor.R = btnNotesBackColor.BackColor.R
            NotesPlot.BackColor.G = btnNotesBackColor.BackColor.G
            NotesPlot.BackColor.B = btnNotesBackColor.BackColor.B

            'refreshes the main window to display the titles and notes
            If bPlotDrawn Then
                ' The three redraw calls run only when a plot is already on screen; otherwise the
                ' new values are simply kept in the shared settings.
                Call frmMain.PlotTitle()
                Call frmMain.PlotSubTitle()
                Call frmMain.PlotNotes()
            End If

            ' Reached only when validation passed and every value has been stored.
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when no check failed. Each failing check overwrites sMsg and sets its own
    ''' error icon, so several controls can be marked at once while sMsg keeps only the last text.
    ''' It never clears errPrv itself; callers clear it first.
    ''' </summary>
    Public Function bCheckInput() As Boolean
        ' Starts as Nothing so that any single failed check, which always assigns a message, makes
        ' the final test False.
        Dim sMsg As String = Nothing

        'Title
        If txtPlotTitle.Text.Trim = String.Empty And chkPlotTitle.Checked Then
            'empty title
            sMsg = "Specify a title or uncheck 'Show plot title'."
            ' The title is required only when "Show plot title" is checked; a caption of blanks
            ' alone counts as empty because of Trim.
            errPrv.SetError(txtPlotTitle, sMsg)
        End If
        'title color
        If btnPlotTitleBackColor.BackColor = btnPlotTitleColor.BackColor Then
            'same color
            sMsg = "Title forecolor and background color cannot be the same."
            ' The color test runs even when the title is hidden, so, for example, white on white
            ' blocks saving although nothing would be drawn.
            errPrv.SetError(btnPlotTitleBackColor, sMsg)
        End If
        'sub-title
        If txtPlotSubTitle.Text.Trim = String.Empty And chkPlotSubTitle.Checked Then
            'empty title
            sMsg = "Specify a sub-title or uncheck 'Show plot sub-title'."
            errPrv.SetError(txtPlotSubTitle, sMsg)
        End If
        'sub-title color
        If btnPlotSubTitleBackColor.BackColor = btnPlotSubTitleColor.BackColor Then
            'same color
            sMsg = "Sub-title forecolor and background color cannot be the same."
            errPrv.SetError(btnPlotSubTitleBackColor, sMsg)
        End If

        'Notes
        'color
        If btnNotesBackColor.BackColor = btnNotesColor.BackColor Then
            'same color
            sMsg = "Notes forecolor and background color cannot be the same."
            ' Checked whatever notes are selected, including when none are shown and
            ' NotesPlot.bShow will end False.
            errPrv.SetError(btnNotesBackColor, sMsg)
        End If

        'ok
        bCheckInput = (sMsg Is Nothing)

    End Function


#Region "CheckBox activation"

    ''' <summary>
    ''' Unchecking the title disables both groups and unchecks the sub-title box, which in turn
    ''' raises chkPlotSubTitle_CheckedChanged and disables the sub-title elements; checking it again
    ''' re-checks the sub-title.
    ''' </summary>
    Private Sub chkPlotTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlotTitle.CheckedChanged
        grpTitle.Enabled = chkPlotTitle.Checked
        grpSubTitle.Enabled = chkPlotTitle.Checked
        chkPlotSubTitle.Checked = chkPlotTitle.Checked
    End Sub

    Private Sub btnPlotTitleColor_Click(sender As Object, e As EventArgs) Handles btnPlotTitleColor.Click
        Call PickColor(btnPlotTitleColor)
    End Sub

    Private Sub btnPlotTitleBackColor_Click(sender As Object, e As EventArgs) Handles btnPlotTitleBackColor.Click
        Call PickColor(btnPlotTitleBackColor)
    End Sub

    ''' <summary>
    ''' Runs both for user clicks and for the programmatic changes made by FillFields and
    ''' chkPlotTitle_CheckedChanged.
    ''' </summary>
    Private Sub chkPlotSubTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlotSubTitle.CheckedChanged
        If chkPlotSubTitle.Checked Then
            'Enable if checked
            EnableElementsSubTitle()
        Else
            'Disable if unchecked
            DisableElementsSubTitle()
        End If
    End Sub

    ''' <summary>
    ''' The sub-title background color button is not in this list or in DisableElementsSubTitle, so
    ''' it stays enabled whatever the sub-title box holds.
    ''' </summary>
    Private Sub EnableElementsSubTitle()
        chkPlotSubTitleBold.Enabled = True
        chkPlotSubTitleItalic.Enabled = True
        chkPlotSubTitleUnderlined.Enabled = True
        Call EnableTxt(txtPlotSubTitle)
        cmbSubTitleSize.Enabled = True
        btnPlotSubTitleColor.Enabled = True
    End Sub
    Private Sub DisableElementsSubTitle()
        chkPlotSubTitleBold.Enabled = False
        chkPlotSubTitleItalic.Enabled = False
        chkPlotSubTitleUnderlined.Enabled = False
        Call DisableTxt(txtPlotSubTitle)
        cmbSubTitleSize.Enabled = False
        btnPlotSubTitleColor.Enabled = False
    End Sub

    Private Sub btnPlotSubTitleColor_Click(sender As Object, e As EventArgs) Handles btnPlotSubTitleColor.Click
        Call PickColor(btnPlotSubTitleColor)
    End Sub

    Private Sub btnPlotSubTitleBackColor_Click(sender As Object, e As EventArgs) Handles btnPlotSubTitleBackColor.Click
        Call PickColor(btnPlotSubTitleBackColor)
    End Sub

    'notes
    Private Sub chkCalms_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalms.CheckedChanged
        ' The percent box is enabled only while calms is shown, and the decimals list also needs
        ' percent checked, so the same two-flag rule as in FillFields holds after each toggle.
        chkCalmsPercent.Enabled = chkCalms.Checked
        cmbDecimalsCalms.Enabled = chkCalms.Checked And chkCalmsPercent.Checked
        If chkCalms.Checked Then
            EnableTxt(txtShowCalms)
        Else
            DisableTxt(txtShowCalms)
        End If
    End Sub

    ''' <summary>
    ''' Needed because the decimals list depends on both boxes; toggling percent alone would
    ''' otherwise leave its state stale.
    ''' </summary>
    Private Sub chkCalmsPercent_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalmsPercent.CheckedChanged
        cmbDecimalsCalms.Enabled = chkCalms.Checked And chkCalmsPercent.Checked
    End Sub

    Private Sub chkPrevailingDirection_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrevailingDirection.CheckedChanged
        If chkPrevailingDirection.Checked Then
            EnableTxt(txtShowPrevailingDirection)
        Else
            DisableTxt(txtShowPrevailingDirection)
        End If
    End Sub

    Private Sub chkTotalData_CheckedChanged(sender As Object, e As EventArgs) Handles chkTotalData.CheckedChanged
        If chkTotalData.Checked Then
            EnableTxt(txtShowTotalData)
        Else
            DisableTxt(txtShowTotalData)
        End If
    End Sub


    Private Sub chkValidData_CheckedChanged(sender As Object, e As EventArgs) Handles chkValidData.CheckedChanged
        chkValidDataPercent.Enabled = chkValidData.Checked
        cmbDecimalsValid.Enabled = chkValidData.Checked And chkValidDataPercent.Checked
        If chkValidData.Checked Then
            EnableTxt(txtShowValidData)
        Else
            DisableTxt(txtShowValidData)
        End If
    End Sub

    Private Sub chkValidDataPercent_CheckedChanged(sender As Object, e As EventArgs) Handles chkValidDataPercent.CheckedChanged
        cmbDecimalsValid.Enabled = chkValidData.Checked And chkValidDataPercent.Checked
    End Sub

    Private Sub chkAverageValue_CheckedChanged(sender As Object, e As EventArgs) Handles chkAverageValue.CheckedChanged
        ' The decimals list follows the show box directly, matching the load rule for this note.
        cmbDecimalsAverage.Enabled = chkAverageValue.Checked
        If chkAverageValue.Checked Then
            EnableTxt(txtShowAverageValue)
        Else
            DisableTxt(txtShowAverageValue)
        End If
    End Sub

    Private Sub chkMaximumValue_CheckedChanged(sender As Object, e As EventArgs) Handles chkMaximumValue.CheckedChanged
        cmbDecimalsMaximum.Enabled = chkMaximumValue.Checked
        If chkMaximumValue.Checked Then
            EnableTxt(txtShowMaximumValue)
        Else
            DisableTxt(txtShowMaximumValue)
        End If
    End Sub

    ''' <summary>
    ''' The notes colors are validated together in bCheckInput, so choosing the same color for text
    ''' and background here is rejected only when OK is pressed.
    ''' </summary>
    Private Sub btnNotesColor_Click(sender As Object, e As EventArgs) Handles btnNotesColor.Click
        Call PickColor(btnNotesColor)
    End Sub

    Private Sub btnNotesBackColor_Click(sender As Object, e As EventArgs) Handles btnNotesBackColor.Click
        Call PickColor(btnNotesBackColor)
    End Sub

#End Region

End Class
