' Edits a list of wind turbines, each with its ratings, geometry, speed limits and power curve,
' and saves or loads them as an XML file. The list view and the WorkTurbines array are kept in
' step by index: iSel names the row being edited, iTurbinesIn holds their count, and bAddTurbine
' tells ListViewMakeRow whether to append a row or rewrite the selected one. Adding runs
' bCheckInput first, then AddTurbine copies the text boxes and the power curve grid into both
' stores. Saving and loading go through the Turbines array: WorkTurbines is copied into it before
' SaveTurbines writes the XML, and bLoadTurbines fills it before LoadTurbinesFromFile copies it
' back into the list and WorkTurbines.
Imports System.Xml

Public Class frmTurbines
    ''' <summary>
    ''' Number of turbines held in WorkTurbines and shown in the list view; the two are indexed
    ''' alike, so list row k is WorkTurbines(k).
    ''' </summary>
    Private iTurbinesIn As Integer
    ''' <summary>
    ''' Index of the selected list row, or -1 when none is selected; AddTurbine uses it to choose
    ''' between adding a record and modifying one.
    ''' </summary>
    Private iSel As Integer = -1
    ''' <summary>
    ''' True makes ListViewMakeRow append a new row; False makes it overwrite the texts of row iSel.
    ''' </summary>
    Private bAddTurbine As Boolean
    ''' <summary>
    ''' Cleared by every add, remove and remove-all, and set to True only by a successful save;
    ''' FormClosing asks before discarding turbines while it is False.
    ''' </summary>
    Private bSaved As Boolean
    ''' <summary>
    ''' Path of the last file picked for loading or saving; it preselects the name in the save
    ''' dialog and decides whether the load dialog starts in the application folder.
    ''' </summary>
    Private sTurbineFile As String
    ''' <summary>
    ''' Working copy of the turbines being edited, power curves included; it is copied into Turbines
    ''' only when saving.
    ''' </summary>
    Private WorkTurbines() As Turbine_Type
    ''' <summary>
    ''' Marks each field that fails bCheckInput; btnAdd_Click clears it before every validation so
    ''' only current errors show.
    ''' </summary>
    Private errPrv As New ErrorProvider

    ''' <summary>
    ''' Sets up tooltips, the list view columns and the power curve grid; View stays disabled until
    ''' a turbine is selected.
    ''' </summary>
    Private Sub frmTurbines_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim ToolTip1 As New ToolTip()
        ToolTip1.SetToolTip(Me.btnSave, "Save listed turbines")
        ToolTip1.SetToolTip(Me.btnLoad, "Load a set of turbines")
        ToolTip1.SetToolTip(Me.btnAdd, "Add or modify turbine features")
        ToolTip1.SetToolTip(Me.btnRemove, "Remove selected turbine")
        ToolTip1.SetToolTip(Me.btnRemoveAll, "Remove all turbines")
        ToolTip1.SetToolTip(Me.btnView, "View power curve of selected turbine")
        ToolTip1.SetToolTip(Me.btnExit, "Exit")
        ToolTip1.Active = True

        '## to account for the chart form
        iCaller = 1

        grpPowerCurve.Enabled = True

        ' The combined builder and model text is filled by the TextChanged handlers and by
        ' selection, so the user cannot type into it.
        txtBuilderModel.ReadOnly = True

        Call InitialiseListViewTurbines()
        Call InitializePowerCurveGrid()

        btnView.Enabled = False

        ' Error icons are shown steady rather than blinking.
        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()

    End Sub

    ''' <summary>
    ''' Rows are created only by code, in PrepareGridPower or on selection, so the user cannot add
    ''' or delete them; only cell values and column widths can change.
    ''' </summary>
    Private Sub InitializePowerCurveGrid()

        With grdPowerCurve

            .Rows.Clear()
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False

        End With

    End Sub

    ''' <summary>
    ''' Sets a details view with single, full-row selection, then builds ten columns; their order
    ''' matches the sub-item indices read in lstViewTurbines_SelectedIndexChanged.
    ''' </summary>
    Private Sub InitialiseListViewTurbines()

        With lstViewTurbines
            .Items.Clear()
            .AllowColumnReorder = True
            .FullRowSelect = True
            .LabelEdit = False
            .View = System.Windows.Forms.View.Details
            .MultiSelect = False
            .GridLines = True
            .Anchor = AnchorStyles.None
        End With

        Call ListViewMakeColumnHeaders(lstViewTurbines, "Builder", 75, HorizontalAlignment.Left, _
                                                     "Model", 75, HorizontalAlignment.Left, _
                                                     "Rated power (kW)", 75, HorizontalAlignment.Left, _
                                                     "Diameter (m)", 75, HorizontalAlignment.Left, _
                                                     "Swept area (m2)", 75, HorizontalAlignment.Left, _
                                                     "Min hub height (m)", 75, HorizontalAlignment.Left, _
                                                     "Max hub height (m)", 75, HorizontalAlignment.Left, _
                                                     "Cut in (m/s)", 75, HorizontalAlignment.Left, _
                                                     "Rated speed (m/s)", 75, HorizontalAlignment.Left, _
                                                     "Cut out (m/s)", 75, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Takes the header data as consecutive triples of text, width and alignment; the ten triples
    ''' from InitialiseListViewTurbines give 30 arguments, so i runs 0, 3, ..., 27. The argument
    ''' count must be a multiple of three, or reading i + 1 or i + 2 runs past the array.
    ''' </summary>
    Private Sub ListViewMakeColumnHeaders(ByVal lvw As ListView, ByVal ParamArray header_info() As Object)
        Dim i As Integer
        Dim hr As ColumnHeader
        Dim txt As String
        Dim wid As Integer
        Dim qhr As HorizontalAlignment

        ' Existing columns are removed first so a repeated call does not append duplicates.
        lvw.Columns.Clear()
        For i = header_info.GetLowerBound(0) To header_info.GetUpperBound(0) Step 3
            txt = header_info(i)
            wid = CInt(header_info(i + 1))
            qhr = header_info(i + 2)
            hr = lvw.Columns.Add(txt, wid, qhr)
        Next i
    End Sub

    ''' <summary>
    ''' Writes one turbine into the list view: item_title goes to the row text, which is sub-item 0,
    ''' and the remaining strings to sub-items 1 onward.
    ''' </summary>
    Private Sub ListViewMakeRow(ByVal lvw As ListView, ByVal item_title As String, ByVal ParamArray subitem_titles() As String)

        Dim itm1 As ListViewItem
        Dim sub_itm1 As ListViewItem.ListViewSubItem
        Dim i As Integer
        Dim sub_itm_title As String

        ' In modify mode row iSel must already exist with all its sub-items, which holds because
        ' it was created earlier in add mode from the same number of values.
        If bAddTurbine Then
            itm1 = lvw.Items.Add(item_title)
        Else
            itm1 = lvw.Items(iSel)
            itm1.Text = item_title
        End If

        itm1.UseItemStyleForSubItems = False
        For i = subitem_titles.GetLowerBound(0) To subitem_titles.GetUpperBound(0)
            sub_itm_title = subitem_titles(i)
            If bAddTurbine Then
                sub_itm1 = itm1.SubItems.Add(sub_itm_title)
            Else
                ' Sub-item 0 is the row text set above, so array value i belongs in sub-item i +
                ' 1.
                sub_itm1 = itm1.SubItems(i + 1)
                sub_itm1.Text = sub_itm_title
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Stores the validated form fields into the list view and WorkTurbines, either as a new record
    ''' at the end or over the selected one; btnAdd_Click runs bCheckInput first, so every numeric
    ''' field and the grid are filled.
    ''' </summary>
    Private Sub AddTurbine()

        Dim bExists As Boolean
        Dim i, j As Integer

        ' Adding is the default; with a row selected the user is asked whether to overwrite it
        ' instead.
        bAddTurbine = True
        If iSel >= 0 Then
            If MessageBox.Show("Modify the selected record ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then bAddTurbine = False
        End If

        bExists = False
        ' The duplicate search runs only when a new record will be added; since bAddTurbine is
        ' always True when iSel < 0, the condition amounts to adding while at least one turbine is
        ' stored. Names are compared trimmed, as they are stored.
        If iTurbinesIn > 0 And (iSel < 0 Or bAddTurbine) Then
            For i = 0 To iTurbinesIn - 1
                If WorkTurbines(i).sBuilder = txtBuilder.Text.Trim And WorkTurbines(i).sModel = txtModel.Text.Trim Then
                    MessageBox.Show("The turbine with the same builder and model names is already present." & vbCrLf & _
                                    "Record " & (i + 1).ToString & vbCrLf & _
                                    "Cannot add it again. Select it to modify its parameters.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    bExists = True
                    Exit For
                End If
            Next i
        End If

        If bExists Then Exit Sub

        ' A new record grows WorkTurbines by one and takes the last index, matching the row that
        ' ListViewMakeRow appends; a modification reuses index iSel.
        If bAddTurbine Then
            iTurbinesIn += 1
            j = iTurbinesIn - 1
            ReDim Preserve WorkTurbines(iTurbinesIn - 1)
        Else
            j = iSel
        End If

        Call ListViewMakeRow(lstViewTurbines, txtBuilder.Text, _
                                       txtModel.Text, _
                                       txtRatedPower.Text, _
                                       txtDiameter.Text, _
                                       txtSweptArea.Text, _
                                       txtMinHubHeight.Text, _
                                       txtMaxHubHeight.Text, _
                                       txtCutIn.Text, _
                                       txtRatedSpeed.Text, _
                                       txtCutOut.Text)

        ' Names are stored trimmed, so the duplicate search and the encrypted ID built when saving
        ' use the trimmed form.
        WorkTurbines(j).sBuilder = txtBuilder.Text.Trim
        WorkTurbines(j).sModel = txtModel.Text.Trim
        WorkTurbines(j).rRatedPower = txtRatedPower.Text
        WorkTurbines(j).rDiameter = txtDiameter.Text
        WorkTurbines(j).rSweptArea = txtSweptArea.Text
        WorkTurbines(j).rMinHubHeight = txtMinHubHeight.Text
        WorkTurbines(j).rMaxHubHeight = txtMaxHubHeight.Text
        WorkTurbines(j).rCutIn = txtCutIn.Text
        WorkTurbines(j).rRatedSpeed = txtRatedSpeed.Text
        WorkTurbines(j).rCutOut = txtCutOut.Text

        '## load power curve grid
        Dim iRows As Integer = grdPowerCurve.RowCount
        ' The curve is copied row by row, column 0 holding the wind speed and column 1 the power;
        ' bCheckInput has required at least one row, so iRows - 1 is a valid upper bound.
        WorkTurbines(j).iLevels = iRows
        ReDim WorkTurbines(j).rWindSpeed(iRows - 1)
        ReDim WorkTurbines(j).rPower(iRows - 1)
        For i = 0 To iRows - 1
            WorkTurbines(j).rWindSpeed(i) = grdPowerCurve.Rows(i).Cells(0).Value
            WorkTurbines(j).rPower(i) = grdPowerCurve.Rows(i).Cells(1).Value
        Next i

        ' After any add or modify there is at least one record, so both remove buttons become
        ' usable.
        If iTurbinesIn > 0 Then
            btnRemove.Enabled = True
            btnRemoveAll.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Validates every field and the power curve without stopping at the first problem: each
    ''' failure sets an ErrorProvider message on its control and overwrites sError, so the function
    ''' returns True only when no check failed.
    ''' </summary>
    Private Function bCheckInput() As Boolean

        Dim sError As String = Nothing

        '===========================================================
        '## verify insertion of builder name
        If Trim(txtBuilder.Text) = String.Empty Then
            sError = "Insert the builder name."
            errPrv.SetError(txtBuilder, sError)
        End If
        ' The $ sign is the separator in the builder$model text encrypted into each saved record's
        ' ID, so it must not appear in either name; < and > are rejected as well.
        If txtBuilder.Text.Contains("$") Or _
            txtBuilder.Text.Contains(">") Or _
            txtBuilder.Text.Contains("<") Then
            sError = "Symbol is not allowed."
            errPrv.SetError(txtBuilder, sError)
        End If

        '## verify insertion of model name
        If Trim(txtModel.Text) = String.Empty Then
            sError = "Insert the model name."
            errPrv.SetError(txtModel, sError)
        End If
        If txtModel.Text.Contains("$") Or _
            txtModel.Text.Contains(">") Or _
            txtModel.Text.Contains("<") Then
            sError = "Symbol is not allowed."
            errPrv.SetError(txtModel, sError)
        End If

        '## verify rated power
        Dim sValue As String
        ' Starting at 0 lets the rated speed test in the grid loop recognise a missing rated power
        ' or speed and skip itself.
        Dim rRatedPower As Single = 0
        sValue = txtRatedPower.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the rated power."
            errPrv.SetError(txtRatedPower, sError)
        Else
            rRatedPower = txtRatedPower.Text
            If rRatedPower <= 0 Then
                sError = "Insert a positive numeric value for the rated power."
                errPrv.SetError(txtRatedPower, sError)
            End If
        End If

        '## verify diameter
        Dim rVelue As Single
        ' rVelue is reused for diameter and swept area, which are checked only for emptiness and
        ' sign here; their mutual agreement is checked in btnAdd_Click.
        sValue = txtDiameter.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the diameter."
            errPrv.SetError(txtDiameter, sError)
        Else
            rVelue = txtDiameter.Text
            If rVelue <= 0 Then
                sError = "Insert a positive numeric value for the diameter."
                errPrv.SetError(txtDiameter, sError)
            End If
        End If

        '## verify swept area
        sValue = txtSweptArea.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the swept area."
            errPrv.SetError(txtSweptArea, sError)
        Else
            rVelue = txtSweptArea.Text
            If rVelue <= 0 Then
                sError = "Insert a positive numeric value for the swept area."
                errPrv.SetError(txtSweptArea, sError)
            End If
        End If

        '## verify min hub height
        Dim rMinHH As Single = 0
        sValue = txtMinHubHeight.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the minimum hub height."
            errPrv.SetError(txtMinHubHeight, sError)
        Else
            rMinHH = txtMinHubHeight.Text
            If rMinHH <= 0 Then
                sError = "Insert a positive numeric value for the minimum hub height."
                errPrv.SetError(txtMinHubHeight, sError)
            End If
        End If

        '## verify max hub height
        Dim rMaxHH As Single = 0
        sValue = txtMaxHubHeight.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the maximum hub height."
            errPrv.SetError(txtMaxHubHeight, sError)
        Else
            rMaxHH = txtMaxHubHeight.Text
            If rMaxHH <= 0 Then
                sError = "Insert a positive numeric value for the maximum hub height."
                errPrv.SetError(txtMaxHubHeight, sError)
            End If
        End If

        '## verify cut in wind speed
        Dim rCutIn As Single = 0
        sValue = txtCutIn.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the cut in wind speed."
            errPrv.SetError(txtCutIn, sError)
        Else
            rCutIn = txtCutIn.Text
            If rCutIn <= 0 Then
                sError = "Insert a positive numeric value for the cut in wind speed."
                errPrv.SetError(txtCutIn, sError)
            End If
        End If

        '## verify cut out wind speed
        Dim rCutOut As Single = 0
        sValue = txtCutOut.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the cut out wind speed."
            errPrv.SetError(txtCutOut, sError)
        Else
            rCutOut = txtCutOut.Text
            If rCutOut <= 0 Then
                sError = "Insert a positive numeric value for the cut out wind speed."
                errPrv.SetError(txtCutOut, sError)
            End If
        End If

        '## verify rated wind speed
        Dim rRatedSpeed As Single = 0
        sValue = txtRatedSpeed.Text.Trim
        If sValue = String.Empty Then
            sError = "Insert a positive numeric value for the rated wind speed."
            errPrv.SetError(txtRatedSpeed, sError)
        Else
            rRatedSpeed = txtRatedSpeed.Text
            If rRatedSpeed <= 0 Then
                sError = "Insert a positive numeric value for the rated wind speed."
                errPrv.SetError(txtRatedSpeed, sError)
            End If
        End If

        '## verify min/max hub height
        If Not IsNothing(rMinHH) And Not IsNothing(rMaxHH) Then
            ' This check runs whatever the two fields held; an empty maximum stays 0, so a
            ' positive minimum also flags the maximum field here.
            If rMinHH > rMaxHH Then
                sError = "Min hub height must be smaller than or equal to max hub height."
                errPrv.SetError(txtMaxHubHeight, sError)
            End If
        End If

        '## verify cut in/out wind speed
        If Not IsNothing(rCutIn) And Not IsNothing(rCutOut) And Not IsNothing(rRatedSpeed) Then
            ' Requires cut in < rated < cut out: 3, 12 and 25 m/s pass, while 3, 25 and 25 fail
            ' because rated speed is not below cut out. The message is attached to the cut in
            ' field.
            If rCutIn >= rRatedSpeed Or rRatedSpeed >= rCutOut Then
                sError = "Cut in wind speed must be smaller than rated wind speed" & vbCrLf & _
                         "which must be smaller than cut out wind speed."
                errPrv.SetError(txtCutIn, sError)
            End If
        End If

        '## check number of rows in the power curve
        Dim iRowsCount As Integer
        ' Grid rows come from PrepareGridPower, so zero rows means cut in and cut out have not yet
        ' produced a valid range.
        iRowsCount = grdPowerCurve.RowCount
        If iRowsCount = 0 Then
            sError = "Insert the power curve."
            errPrv.SetError(grdPowerCurve, sError)
        End If

        '## check that each wind power value is present and the rated speed matches the rated power
        If iRowsCount > 0 Then
            With grdPowerCurve.Rows
                ' Stops at the first empty power cell, reporting its zero-based row index. For
                ' each row whose wind speed equals the rated speed, the power must equal the rated
                ' power: with rated speed 12 and rated power 2000, the row with speed 12 must read
                ' 2000. Grid speeds are whole numbers, so a fractional rated speed such as 12.5
                ' matches no row and is not checked.
                For i As Byte = 0 To (iRowsCount - 1)
                    If .Item(i).Cells(1).Value Is Nothing Then
                        sError = "Insert a numeric value for the wind power (record " & i.ToString & ")."
                        errPrv.SetError(grdPowerCurve, sError)
                        Exit For
                    End If
                    If rRatedSpeed <> 0 And rRatedPower <> 0 Then
                        If .Item(i).Cells(0).Value = CSng(rRatedSpeed) And .Item(i).Cells(1).Value <> rRatedPower Then
                            sError = "Rated speed must correspond to rated power."
                            errPrv.SetError(grdPowerCurve, sError)
                        End If
                    End If
                Next i
            End With
        End If

        ' sError is Nothing only if no check above assigned a message.
        Return sError Is Nothing

    End Function

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the form, then checks that the swept area agrees with the circle area from the
    ''' diameter before adding or modifying the record.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click

        Dim rVel As Single
        Dim rArea As Single
        Dim rAreaDiam As Single
        Dim sErrMsg As String

        Call errPrv.Clear()
        If bCheckInput() Then

            rVel = CSng(txtDiameter.Text)
            rArea = CSng(txtSweptArea.Text)
            ' Circle area from the diameter, pi * d * d / 4: a diameter of 80 m gives about 5026.5
            ' m2.
            rAreaDiam = Math.PI * rVel * rVel * 0.25

            '## blade area must be at least the same as the one from its diameter
            If Math.Abs(rArea - rAreaDiam) / rArea > 0.005 Then
                sErrMsg = "Difference between swept area and area calculated from" & vbNewLine & _
                          "blade diameter (" & rAreaDiam.ToString("f1") & " m2) exceeds 0.05%" & vbNewLine & _
                          "Continue anyway ?"
                If MessageBox.Show(sErrMsg, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' AddTurbine may still decline a duplicate name pair, but bSaved is cleared either
            ' way.
            Call AddTurbine()
            bSaved = False

        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected record from both WorkTurbines and the list view after confirmation,
    ''' then clears the input fields and the selection.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click

        Dim i As Integer

        '## check if one is selected
        If iSel < 0 Then
            MessageBox.Show("Select the turbine to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Remove turbine " & lstViewTurbines.Items(iSel).SubItems(0).Text & _
                           " " & _
                           lstViewTurbines.Items(iSel).SubItems(1).Text & " ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        ' Records after iSel shift down one place and the last slot is dropped, so WorkTurbines
        ' stays aligned with the list rows; a one-record array becomes empty after ReDim to -1.
        For i = iSel To UBound(WorkTurbines) - 1
            WorkTurbines(i) = WorkTurbines(i + 1)
        Next
        ReDim Preserve WorkTurbines(UBound(WorkTurbines) - 1)

        lstViewTurbines.Items(iSel).Remove()
        ' The count is taken from the list view after removal, keeping iTurbinesIn equal to the
        ' number of rows.
        iTurbinesIn = lstViewTurbines.Items.Count
        If iTurbinesIn = 0 Then
            btnRemove.Enabled = False
            btnRemoveAll.Enabled = False
        End If

        ' The text boxes still show the removed turbine, so they are cleared; emptying cut in and
        ' cut out does not rebuild the grid, because PrepareGridPower exits on empty text.
        iSel = -1
        txtBuilder.Text = String.Empty
        txtModel.Text = String.Empty
        txtRatedPower.Text = String.Empty
        txtDiameter.Text = String.Empty
        txtSweptArea.Text = String.Empty
        txtMinHubHeight.Text = String.Empty
        txtMaxHubHeight.Text = String.Empty
        txtCutIn.Text = String.Empty
        txtRatedSpeed.Text = String.Empty
        txtCutOut.Text = String.Empty

        bSaved = False

    End Sub

    ''' <summary>
    ''' Empties the list view and resets count and selection after confirmation; AddTurbine then
    ''' grows WorkTurbines from the new count of zero.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveAll.Click

        '## check if there are turbines
        If iTurbinesIn = 0 Then
            MessageBox.Show("There are no turbines to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Remove all the turbines ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        lstViewTurbines.Items.Clear()

        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False
        btnAdd.Enabled = True

        iSel = -1
        iTurbinesIn = 0
        bSaved = False

    End Sub

    ''' <summary>
    ''' Only a close started by the user triggers the unsaved-data prompt; other close reasons
    ''' proceed without asking. Setting Cancel keeps the form open.
    ''' </summary>
    Private Sub frmTurbines_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If iTurbinesIn > 0 And Not bSaved Then
                If MessageBox.Show("Leave form without saving ?", "WindRose PRO", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = MsgBoxResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected row's texts into the input fields and reloads the power curve grid from
    ''' WorkTurbines at the same index.
    ''' </summary>
    Private Sub lstViewTurbines_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstViewTurbines.SelectedIndexChanged

        Dim iRow As Byte

        ' When the selection is cleared only iSel is reset; the fields and the View button keep
        ' their last state.
        iSel = -1
        If lstViewTurbines.SelectedIndices.Count > 0 Then

            iSel = lstViewTurbines.SelectedIndices(0)
            txtBuilder.Text = lstViewTurbines.Items(iSel).SubItems(0).Text
            txtModel.Text = lstViewTurbines.Items(iSel).SubItems(1).Text
            txtRatedPower.Text = lstViewTurbines.Items(iSel).SubItems(2).Text
            txtDiameter.Text = lstViewTurbines.Items(iSel).SubItems(3).Text
            txtSweptArea.Text = lstViewTurbines.Items(iSel).SubItems(4).Text
            txtMinHubHeight.Text = lstViewTurbines.Items(iSel).SubItems(5).Text
            txtMaxHubHeight.Text = lstViewTurbines.Items(iSel).SubItems(6).Text
            txtCutIn.Text = lstViewTurbines.Items(iSel).SubItems(7).Text
            txtRatedSpeed.Text = lstViewTurbines.Items(iSel).SubItems(8).Text
            txtCutOut.Text = lstViewTurbines.Items(iSel).SubItems(9).Text

            '## load power curve grid
            grdPowerCurve.Rows.Clear()
            txtBuilderModel.Text = txtBuilder.Text & " " & txtModel.Text
            ' The grid is refilled after the text boxes are set because setting cut in and cut out
            ' fires PrepareGridPower, which rebuilds the grid with speeds only; the stored curve
            ' then replaces those rows.
            If WorkTurbines(iSel).iLevels > 0 Then
                With grdPowerCurve.Rows
                    For i As Integer = 0 To (WorkTurbines(iSel).iLevels - 1)
                        iRow = .Add
                        .Item(iRow).Cells(0).Value = WorkTurbines(iSel).rWindSpeed(i)
                        .Item(iRow).Cells(1).Value = WorkTurbines(iSel).rPower(i)
                    Next i
                End With
            End If

            btnView.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Prepares the power curve chart options for the selected turbine and opens the chart form
    ''' modally.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As Object, _
                              ByVal e As EventArgs) Handles btnView.Click

        If iSel >= 0 Then

            ChartType = CHtype.PowerCurve

            Dim sTitle As String = String.Empty
            sTitle &= txtBuilder.Text
            sTitle &= Space(1) & txtModel.Text
            sTitle &= Space(1) & " Rated power (kW): " & txtRatedPower.Text
            sTitle &= Space(1) & " Swept area (m2): " & txtSweptArea.Text
            ' The title goes into the options entry for the power curve chart type, indexed by the
            ' enumeration's value.
            ChartOptions(CInt(ChartType)).sTitle = sTitle

            '## compute min/max values for the plot
            Dim rWindMin As Single = 0
            ' Minima and maxima start at 0, so both axes always include zero: speeds 3 to 25 and
            ' powers 0 to 2000 give an X range of 0 to 25 and a Y range of 0 to 2000.
            Dim rWindMax As Single = 0
            Dim rPowerMin As Single = 0
            Dim rPowerMax As Single = 0
            Dim rWindSpeed As Single
            Dim rWindPower As Single
            With grdPowerCurve.Rows
                ' The loop bound is the smaller of the stored level count and the grid row count,
                ' while the values come from the grid.
                ' The two agree while the grid still shows the selected turbine's curve.
                For i As Integer = 0 To (Math.Min(WorkTurbines(iSel).iLevels, .Count) - 1)
                    rWindSpeed = .Item(i).Cells(0).Value
                    rWindPower = .Item(i).Cells(1).Value
                    rWindMin = Math.Min(rWindMin, rWindSpeed)
                    rWindMax = Math.Max(rWindMax, rWindSpeed)
                    rPowerMin = Math.Min(rPowerMin, rWindPower)
                    rPowerMax = Math.Max(rPowerMax, rWindPower)
                Next i
            End With

            ChartOptions(CInt(ChartType)).XAxis.Scale.rMin = rWindMin
            ChartOptions(CInt(ChartType)).XAxis.Scale.rMax = rWindMax

            ChartOptions(CInt(ChartType)).YAxis.Scale.rMin = rPowerMin
            ChartOptions(CInt(ChartType)).YAxis.Scale.rMax = rPowerMax

            ' The power curve is plotted against a single Y axis.
            ChartOptions(CInt(ChartType)).bHasY2Series = False
            ChartOptions(CInt(ChartType)).bHasY2Axis = False

            ' ShowDialog blocks until the chart form closes.
            frmChartPowerCurve.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Asks for a file name, copies WorkTurbines into Turbines with a freshly computed encrypted ID
    ''' per record, and writes the XML built by SaveTurbines.
    ''' </summary>
    Private Sub btnSaveLevels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim frmF As New SaveFileDialog
        With frmF
            .Filter = "WindRose PRO turbines file (*.trb)|*.trb"
            ' The last used path is offered as the default name.
            If Trim(sTurbineFile) <> String.Empty Then .FileName = sTurbineFile
            Select Case .ShowDialog(Me)
                Case Windows.Forms.DialogResult.OK
                    sTurbineFile = .FileName
                Case Else
                    Exit Sub
            End Select
        End With

        If sTurbineFile = String.Empty Then Exit Sub
        '@@ encrypt builder and model names

        Dim sTmp As String
        ' Turbines is resized to the current count; with zero turbines ReDim to -1 gives an empty
        ' array and the file holds only the count.
        ReDim Turbines(iTurbinesIn - 1)
        For i As Integer = 0 To iTurbinesIn - 1
            ' The ID is the encryption of builder$model; bLoadTurbines decrypts it and compares
            ' the parts with the stored names, so a file whose names were changed by hand is
            ' rejected.
            sTmp = WorkTurbines(i).sBuilder & "$" & WorkTurbines(i).sModel
            WorkTurbines(i).sID = RijndaelSimple.Encrypt(sTmp, CrTrb.passPhrase, CrTrb.saltValue, CrTrb.hashAlgorithm, CrTrb.passwordIterations, CrTrb.initVector, CrTrb.keySize)
            If WorkTurbines(i).iLevels > 0 Then
                ReDim Turbines(i).rWindSpeed(WorkTurbines(i).iLevels - 1)
                ReDim Turbines(i).rPower(WorkTurbines(i).iLevels - 1)
            End If
            ' The whole record, with its new sID, is assigned into Turbines, which SaveTurbines
            ' and MakeSingleTurbineItem read.
            Turbines(i) = WorkTurbines(i)
        Next

        Try
            Dim xmlDoc As XmlDocument = SaveTurbines()
            ' SaveTurbines returns Nothing after reporting its own error, so bSaved stays False
            ' without a second message.
            If xmlDoc Is Nothing Then
                bSaved = False
            Else
                xmlDoc.Save(sTurbineFile)
                bSaved = True
            End If

        Catch exc As Exception
            ' Errors writing the file are reported here and leave the data marked unsaved.
            bSaved = False
            Call IssueErrorMessage("Error saving file " & sTurbineFile & vbCrLf & exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the whole XML document in memory: a root element with a Date attribute, one Turbines
    ''' element holding the count, then Turbine_1 to Turbine_N in order. Whitespace is preserved so
    ''' the newline and indent nodes added between elements are kept on save. It returns Nothing on
    ''' any exception.
    ''' </summary>
    Public Function SaveTurbines() As XmlDocument

        Try

            Dim rgb_node As XmlElement

            Dim iDateTime As DateTime = DateTime.Now

            Dim xml_document As XmlDocument = New XmlDocument()
            xml_document.PreserveWhitespace = True

            ' Make the declaration.
            AddXmlDeclaration(xml_document, "1.0", Nothing, Nothing)

            ' Make the WindRosePRO_Turbines element.
            Call AddXmlNewLine(xml_document, xml_document, 0)
            Call AddXmlNewLine(xml_document, xml_document, 0)
            Call AddXmlNewLine(xml_document, xml_document, 0)

            rgb_node = AddXmlElement(xml_document, xml_document, "WindRosePRO_Turbines")
            ' The date text uses the current culture's default format.
            AddXmlAttribute(xml_document, rgb_node, "Date", iDateTime.ToString)

            '## save the number of turbines
            Call MakeTurbinesItem(xml_document, rgb_node)

            '## save each turbine
            For i As Integer = 1 To iTurbinesIn
                ' Element numbers are one-based, while MakeSingleTurbineItem reads Turbines(i -
                ' 1).
                Call MakeSingleTurbineItem(xml_document, rgb_node, i)
            Next i

            ' Indent to align with parent.
            Call AddXmlNewLine(xml_document, rgb_node, 0)

            Return xml_document

        Catch exc As Exception
            IssueErrorMessage("Error saving turbines files." & vbCrLf & exc.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the Turbines element with a single Number child holding the count; bLoadTurbines
    ''' reads this count first to size its arrays.
    ''' </summary>
    Private Function MakeTurbinesItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement

        Call AddXmlNewLine(xml_document, parent_node, 4)
        Dim Node_el As XmlElement = AddXmlElement(xml_document, parent_node, "Turbines")

        ' Add the number of turbines.
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "Number").InnerText = iTurbinesIn

        ' Indent to align with parent.
        Call AddXmlNewLine(xml_document, Node_el, 4)

        Return Node_el

    End Function

    ''' <summary>
    ''' Writes record iL, one-based, as element Turbine_iL with one child per field, then
    ''' PowerLevels and pairs WindSpeed_k and Power_k for k from 0; a 23-level curve produces
    ''' WindSpeed_0 to WindSpeed_22. These names must match those read in bLoadTurbines.
    ''' </summary>
    Private Function MakeSingleTurbineItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode, ByVal iL As Integer) As XmlElement

        Call AddXmlNewLine(xml_document, parent_node, 4)
        Dim Node_el As XmlElement = AddXmlElement(xml_document, parent_node, "Turbine_" & iL.ToString)

        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "Builder").InnerText = Turbines(iL - 1).sBuilder
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "ID").InnerText = Turbines(iL - 1).sID
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "Model").InnerText = Turbines(iL - 1).sModel
        Call AddXmlNewLine(xml_document, Node_el, 8)
        ' Numbers are written with ToString, which uses the current culture.
        AddXmlElement(xml_document, Node_el, "RatedPower").InnerText = Turbines(iL - 1).rRatedPower.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "Diameter").InnerText = Turbines(iL - 1).rDiameter.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "SweptArea").InnerText = Turbines(iL - 1).rSweptArea.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "MinHubHeight").InnerText = Turbines(iL - 1).rMinHubHeight.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "MaxHubHeight").InnerText = Turbines(iL - 1).rMaxHubHeight.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "CutIn").InnerText = Turbines(iL - 1).rCutIn.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "RatedSpeed").InnerText = Turbines(iL - 1).rRatedSpeed.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        AddXmlElement(xml_document, Node_el, "CutOut").InnerText = Turbines(iL - 1).rCutOut.ToString
        Call AddXmlNewLine(xml_document, Node_el, 8)
        ' The level count precedes the points so a reader can size its arrays before reading them.
        AddXmlElement(xml_document, Node_el, "PowerLevels").InnerText = Turbines(iL - 1).iLevels
        For i As Integer = 0 To Turbines(iL - 1).iLevels - 1
            Call AddXmlNewLine(xml_document, Node_el, 8)
            AddXmlElement(xml_document, Node_el, "WindSpeed_" & i.ToString).InnerText = Turbines(iL - 1).rWindSpeed(i).ToString
            Call AddXmlNewLine(xml_document, Node_el, 8)
            AddXmlElement(xml_document, Node_el, "Power_" & i.ToString).InnerText = Turbines(iL - 1).rPower(i).ToString
        Next i

        ' Indent to align with parent.
        Call AddXmlNewLine(xml_document, Node_el, 4)

        Return Node_el

    End Function

    ''' <summary>
    ''' Reads sTurbineFile into Turbines and iTurbinesIn, returning True only when every record was
    ''' read and its ID matched its names; an invalid record or an exception leaves the result False
    ''' with Turbines partly filled.
    ''' </summary>
    Private Function bLoadTurbines() As Boolean
        Dim xmlDoc As XmlDocument = New XmlDocument

        Try
            ' Without a resolver, external resources referenced by the file, such as DTDs, are not
            ' fetched.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(sTurbineFile)
            Dim root = xmlDoc.DocumentElement
            Dim rgb_item As XmlNode = root.Item("Turbines")

            ' iTurbinesIn is overwritten here, before any record is checked; btnLoad_Click
            ' restores the old value when loading fails.
            iTurbinesIn = GetChildValue(rgb_item, "Number", "int", 0)

            ReDim Turbines(iTurbinesIn - 1)
            For i As Integer = 0 To iTurbinesIn - 1
                ' Records are looked up by name, Turbine_1 onward, matching what
                ' MakeSingleTurbineItem writes.
                rgb_item = root.Item("Turbine_" & (i + 1).ToString)
                Turbines(i).sID = GetChildValue(rgb_item, "ID", "str", String.Empty)

                Turbines(i).sBuilder = GetChildValue(rgb_item, "Builder", "str", String.Empty)
                Turbines(i).sModel = GetChildValue(rgb_item, "Model", "str", String.Empty)

                '@@ verify builder and model names
                Dim sTmp As String = RijndaelSimple.Decrypt(Turbines(i).sID, CrTrb.passPhrase, CrTrb.saltValue, CrTrb.hashAlgorithm, CrTrb.passwordIterations, CrTrb.initVector, CrTrb.keySize)

                ' The text Err from Decrypt is treated as a failed decryption; that case and a
                ' mismatch between the decrypted parts and the stored names both reject the whole
                ' file.
                If sTmp = "Err" Then
                    MessageBox.Show("Turbine file is not valid.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Not xmlDoc Is Nothing Then xmlDoc = Nothing
                    If Not rgb_item Is Nothing Then rgb_item = Nothing
                    Exit Function
                End If

                Dim arrStr() As String
                ' The decrypted text is split at $, the separator used when saving; if it holds no
                ' $, arrStr(1) does not exist and the resulting exception is caught below and
                ' reported as a load error.
                arrStr = sTmp.Split("$")
                If arrStr(0) <> Turbines(i).sBuilder Or arrStr(1) <> Turbines(i).sModel Then
                    MessageBox.Show("Turbine file is not valid.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Not xmlDoc Is Nothing Then xmlDoc = Nothing
                    If Not rgb_item Is Nothing Then rgb_item = Nothing
                    Exit Function
                End If

                Turbines(i).rRatedPower = GetChildValue(rgb_item, "RatedPower", "dbl", 0)
                Turbines(i).rDiameter = GetChildValue(rgb_item, "Diameter", "dbl", 0)
                Turbines(i).rSweptArea = GetChildValue(rgb_item, "SweptArea", "dbl", 0)
                Turbines(i).rMinHubHeight = GetChildValue(rgb_item, "MinHubHeight", "dbl", 0)
                Turbines(i).rMaxHubHeight = GetChildValue(rgb_item, "MaxHubHeight", "dbl", 0)
                Turbines(i).rCutIn = GetChildValue(rgb_item, "CutIn", "dbl", 0)
                Turbines(i).rRatedSpeed = GetChildValue(rgb_item, "RatedSpeed", "dbl", 0)
                Turbines(i).rCutOut = GetChildValue(rgb_item, "CutOut", "dbl", 0)

                '## load power curve
                Turbines(i).iLevels = GetChildValue(rgb_item, "PowerLevels", "int", 0)
                ' Curve arrays are sized from PowerLevels; with zero levels they are left
                ' unallocated.
                If Turbines(i).iLevels > 0 Then
                    ReDim Turbines(i).rWindSpeed(Turbines(i).iLevels - 1)
                    ReDim Turbines(i).rPower(Turbines(i).iLevels - 1)
                    For j As Integer = 0 To Turbines(i).iLevels - 1
                        Turbines(i).rWindSpeed(j) = GetChildValue(rgb_item, "WindSpeed_" & j.ToString, "dbl", 0)
                        Turbines(i).rPower(j) = GetChildValue(rgb_item, "Power_" & j.ToString, "dbl", 0)
                    Next j
                End If

            Next i

            If Not rgb_item Is Nothing Then rgb_item = Nothing
            If Not xmlDoc Is Nothing Then xmlDoc = Nothing

            ' Reached only after every record passed; each earlier exit leaves the default result
            ' False.
            bLoadTurbines = True

        Catch exc As Exception
            Call IssueErrorMessage("Error loading file " & sTurbineFile & vbCrLf & exc.Message)
            If Not xmlDoc Is Nothing Then xmlDoc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Picks a turbine file, loads it into Turbines and, on success, replaces the list and
    ''' WorkTurbines with its contents.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoad.Click

        Dim frmF As New OpenFileDialog
        With frmF
            .Filter = "WindRose PRO turbines file (*.trb)|*.trb"
            .CheckFileExists = True
            .SupportMultiDottedExtensions = True
            .Title = "WindRose PRO turbines file"
            .DefaultExt = "*.trb"
            ' An unset sTurbineFile is Nothing, which compares equal to String.Empty in Visual
            ' Basic, so the application folder is used until a file has been chosen.
            If sTurbineFile = String.Empty Then .InitialDirectory = ProgramInfo.sApplicationFolder
            Select Case .ShowDialog(Me)
                Case Windows.Forms.DialogResult.OK
                    sTurbineFile = .FileName
                Case Else
                    Exit Sub
            End Select
        End With

        '## load turbines
        If sTurbineFile = String.Empty Then Exit Sub
        ' The previous count is kept because bLoadTurbines overwrites iTurbinesIn; restoring it
        ' after a failed or empty load keeps it in step with the list and WorkTurbines, which are
        ' then left untouched.
        Dim iOldTurbinesIn As Integer = iTurbinesIn
        If Not bLoadTurbines() Then
            iTurbinesIn = iOldTurbinesIn
            Exit Sub
        End If
        If iTurbinesIn <= 0 Then
            iTurbinesIn = iOldTurbinesIn
            Exit Sub
        End If

        Call LoadTurbinesFromFile()

    End Sub

    ''' <summary>
    ''' Replaces the list view and WorkTurbines with the contents of Turbines, in file order;
    ''' bAddTurbine is set so each ListViewMakeRow call appends a row, and it stays True afterwards.
    ''' </summary>
    Public Sub LoadTurbinesFromFile()
        '## load turbines in the data grid
        Try
            lstViewTurbines.Items.Clear()

            bAddTurbine = True
            '## load turbines in the grid and work arrays
            ReDim WorkTurbines(iTurbinesIn - 1)
            For i As Integer = 0 To iTurbinesIn - 1
                '## add turbine in the grid and modify work variables
                Call ListViewMakeRow(lstViewTurbines, Turbines(i).sBuilder, _
                                     Turbines(i).sModel, _
                                     Turbines(i).rRatedPower.ToString, _
                                     Turbines(i).rDiameter.ToString, _
                                     Turbines(i).rSweptArea.ToString, _
                                     Turbines(i).rMinHubHeight.ToString, _
                                     Turbines(i).rMaxHubHeight.ToString, _
                                     Turbines(i).rCutIn.ToString, _
                                     Turbines(i).rRatedSpeed.ToString, _
                                     Turbines(i).rCutOut.ToString)
                ' Each record, power curve included, is assigned from Turbines so later edits and
                ' saves work from WorkTurbines.
                WorkTurbines(i) = Turbines(i)
            Next i

            btnRemoveAll.Enabled = True
            btnRemove.Enabled = True

        Catch exc As Exception
            Call IssueErrorMessage("Error loading turbines." & vbCrLf & exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The key is passed as a character code to AccettaSoloNumeri together with the box in tBox;
    ''' the resulting code is written back to the event, and a code of 0 marks the key handled so
    ''' nothing is typed. The other numeric boxes use the same pattern.
    ''' </summary>
    Private Sub txtRatedPower_KeyPress(ByVal eventSender As Object, _
                                       ByVal eventArgs As KeyPressEventArgs) Handles txtRatedPower.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtRatedPower
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtDiameter_KeyPress(ByVal eventSender As Object, _
                                     ByVal eventArgs As KeyPressEventArgs) Handles txtDiameter.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtDiameter
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtSweptArea_KeyPress(ByVal eventSender As Object, _
                                      ByVal eventArgs As KeyPressEventArgs) Handles txtSweptArea.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtSweptArea
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtMinHubHeight_KeyPress(ByVal eventSender As Object, _
                                         ByVal eventArgs As KeyPressEventArgs) Handles txtMinHubHeight.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtMinHubHeight
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtMaxHubHeight_KeyPress(ByVal eventSender As Object, _
                                         ByVal eventArgs As KeyPressEventArgs) Handles txtMaxHubHeight.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtMaxHubHeight
        Call AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same filtering as txtRatedPower_KeyPress but with False as the last argument, as in the cut
    ''' out and rated speed handlers.
    ''' </summary>
    Private Sub txtCutIn_KeyPress(ByVal eventSender As Object, _
                                         ByVal eventArgs As KeyPressEventArgs) Handles txtCutIn.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtCutIn
        Call AccettaSoloNumeri(KeyAscii, tBox, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtCutOut_KeyPress(ByVal eventSender As Object, _
                                       ByVal eventArgs As KeyPressEventArgs) Handles txtCutOut.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtCutOut
        Call AccettaSoloNumeri(KeyAscii, tBox, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtRatedSpeed_KeyPress(ByVal eventSender As Object, _
                                      ByVal eventArgs As KeyPressEventArgs) Handles txtRatedSpeed.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        tBox = txtRatedSpeed
        Call AccettaSoloNumeri(KeyAscii, tBox, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps the read-only combined name in step with the builder and model fields, trimmed and
    ''' joined by " - ".
    ''' </summary>
    Private Sub txtBuilder_TextChanged(ByVal sender As Object, _
                                       ByVal e As EventArgs) Handles txtBuilder.TextChanged
        txtBuilderModel.Text = txtBuilder.Text.Trim & " - " & txtModel.Text.Trim
    End Sub

    Private Sub txtModel_TextChanged(ByVal sender As Object, _
                                     ByVal e As EventArgs) Handles txtModel.TextChanged
        txtBuilderModel.Text = txtBuilder.Text.Trim & " - " & txtModel.Text.Trim
    End Sub

    ''' <summary>
    ''' Typing a cut in or cut out speed rebuilds the grid rows, discarding any power values already
    ''' entered.
    ''' </summary>
    Private Sub txtCutIn_TextChanged(ByVal sender As Object, _
                                     ByVal e As EventArgs) Handles txtCutIn.TextChanged
        '## fill in power curve table
        Call PrepareGridPower()
    End Sub

    Private Sub txtCutOut_TextChanged(ByVal sender As Object, _
                                      ByVal e As EventArgs) Handles txtCutOut.TextChanged
        '## fill in power curve table
        Call PrepareGridPower()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with one row per whole wind speed from the integer part of cut in to that
    ''' of cut out, leaving the power column empty: cut in 3.5 and cut out 25 give rows 3 to 25, 23
    ''' in all. Nothing changes while either field is empty, cut in is not positive or cut in is not
    ''' below cut out, so partial typing keeps the previous rows.
    ''' </summary>
    Private Sub PrepareGridPower()

        If txtCutIn.Text.Trim = String.Empty Or txtCutOut.Text.Trim = String.Empty Then Exit Sub
        Dim rMin As Single = txtCutIn.Text
        Dim rMax As Single = txtCutOut.Text
        If rMin <= 0 Then Exit Sub
        If rMin >= rMax Then Exit Sub

        grdPowerCurve.Rows.Clear()
        With grdPowerCurve.Rows
            Dim iRow As Byte
            For i As Integer = CInt(Int(rMin)) To CInt(Int(rMax))
                iRow = .Add
                .Item(iRow).Cells(0).Value = i
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Only cells of the column named WindPower are validated; the speed column is filled by code.
    ''' </summary>
    Private Sub grdPowerCurve_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdPowerCurve.CellValidating

        If grdPowerCurve.Columns(e.ColumnIndex).Name = "WindPower" Then Call CheckCoefficient(e)

    End Sub

    ''' <summary>
    ''' Rejects an empty or non-numeric entry; Single.TryParse here parses with the current culture.
    ''' </summary>
    Private Shared Sub CheckCoefficient(ByVal newValue As System.Windows.Forms.DataGridViewCellValidatingEventArgs)

        If String.IsNullOrEmpty(newValue.FormattedValue.ToString()) Then
            NotifyUserAndForceRedo("Please enter a value", newValue)
            Exit Sub
        End If

        Dim rtmp As Single
        Dim sFormattedValue As String = newValue.FormattedValue.ToString()

        If Not Single.TryParse(sFormattedValue, rtmp) Then
            NotifyUserAndForceRedo("Please enter a number", newValue)
        End If

    End Sub

    ''' <summary>
    ''' Cancelling the validation keeps the cell in edit mode until a valid value is entered.
    ''' </summary>
    Private Shared Sub NotifyUserAndForceRedo(ByVal errorMessage As String, ByVal newValue As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
        MessageBox.Show(errorMessage)
        newValue.Cancel = True
    End Sub

End Class
