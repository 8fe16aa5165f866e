''' <summary>
''' Lets the user edit the shared WindPower settings: whether wind power is calculated, how wind
''' speed is carried to hub height (logarithmic with a roughness length, or exponential with an
''' exponent), the turbine features, optionally taken from a .trb turbines file, and a wind speed to
''' power table. FillForm copies WindPower into the controls on load. Edits then stay in the
''' controls and lstViewPower until btnOk_Click runs bCheckInput, asks about soft warnings, writes
''' everything back to WindPower and calls UpdateElements. The power table relies on iPowerIn, iSelP
''' and bAddPower staying in step with the lstViewPower rows.
''' </summary>
Public Class frmWindPower

#Region "Variables"
    ''' <summary>
    ''' One error provider is shared by bCheckInput and bCheckInputPower. Each of them marks a
    ''' failing field with SetError, and it is cleared before each validation pass so marks from the
    ''' previous attempt disappear.
    ''' </summary>
    Dim errPrv As ErrorProvider = New ErrorProvider

    ' Site info
    Dim sLandTypes() As String = {"Select", "Water surface", _
                                  "Completely open terrain with a smooth surface (concrete runways in airports, mowed grass, ...", _
                                  "Open agricultural areas without fences and hedgerows and very scattered buildings. Only softly rounded hills.", _
                                  "Agricultural land with some houses and 8 m tall sheltering hedgerows with a distance of approximately 1250 m", _
                                  "Agricultural land with some houses and 8 m tall sheltering hedgerows with a distance of approximately 500 m", _
                                  "Agricultural land with many houses, shrubs and plants, or 8 m tall sheltering hedgerows with a distance of approximately 250 m", _
                                  "Villages, small towns, agricultural land with many or tall sheltering hedgerows, forests and very rough and uneven terrain", _
                                  "Larger cities with tall buildings", _
                                  "Very large cities with tall buildings and skycrapers"}
    ''' <summary>
    ''' Roughness lengths matched by index to sLandTypes, so both arrays must keep the same length
    ''' and order. Entry 0 pairs with "Select", and cmbLandType_SelectedIndexChanged never copies
    ''' it. Example: choosing "Larger cities with tall buildings", index 8, puts 0.8 into
    ''' txtRoughnessLength.
    ''' </summary>
    Dim rLandRoughness() As Single = {-999, 0.0002, 0.0024, 0.03, 0.055, 0.1, 0.2, 0.4, 0.8, 1.6}
    ''' <summary>
    ''' Index 0 is the logarithmic method. FillForm and btnOk_Click test the combo index against 0,
    ''' while bCheckInput and cmbExtrapolation_SelectedIndexChanged compare the combo text with this
    ''' entry, so both checks depend on this order and these exact strings.
    ''' </summary>
    Dim sExtrapolationTypes() As String = {"Logarithmic", "Exponential"}

    ' Power table
    Dim bAddPower As Boolean
    ''' <summary>
    ''' Number of rows in lstViewPower. bCheckInputPower, bCheckInput and btnOk_Click loop up to
    ''' this value rather than the list's own count, so every add, remove or reload must update it.
    ''' </summary>
    Dim iPowerIn As Integer
    ''' <summary>
    ''' Count of entries in Turbines, as read from the file's Number element; FillComboTurbines and
    ''' the sID lookup in FillForm loop up to it.
    ''' </summary>
    Dim iTurbinesIn As Integer
    ''' <summary>
    ''' Index of the selected table row, or -1 when none. bCheckInputPower runs its duplicate test
    ''' only at -1, AddPower offers to overwrite only at 0 or more, and ListViewMakeRowPower
    ''' overwrites this row whenever bAddPower is False.
    ''' </summary>
    Dim iSelP As Integer = -1
    ''' <summary>
    ''' Path of the loaded turbines file. bLoadTurbines reads from it, and btnOk_Click stores it in
    ''' WindPower when the file option is checked.
    ''' </summary>
    Dim sTurbineFile As String = String.Empty

#End Region

#Region "Form"
    Private Sub frmWindPower_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load

        FillForm()
        ' Error icons stay steady instead of flashing while a field is wrong.
        errPrv.BlinkStyle = ErrorBlinkStyle.NeverBlink
        errPrv.Clear()

    End Sub

    ''' <summary>
    ''' Copies WindPower into the controls and rebuilds the power table. Order matters here: setting
    ''' combo selections fires their SelectedIndexChanged handlers, which write into text boxes, so
    ''' the stored values are assigned afterwards and take precedence. An exception is reported, and
    ''' the controls filled up to that point keep their values.
    ''' </summary>
    Private Sub FillForm()

        iCaller = 2

        ' Tooltips
        Dim ttBox As ToolTip = New ToolTip()
        ttBox.SetToolTip(btnOk, "Save & exit")
        ttBox.SetToolTip(btnExit, "Exit without save")

        ttBox.SetToolTip(btnLoad, "Load existing turbines file")
        ttBox.SetToolTip(btnView, "View power curve of selected turbine")
        ttBox.SetToolTip(btnAddPower, "Add or modify record of power curve")
        ttBox.SetToolTip(btnRemovePower, "Remove selected record of power curve")
        ttBox.SetToolTip(btnRemoveAllPower, "Remove all records of power curve")

        ttBox.Active = True


        Try

            ' Site
            chkWindPower.Checked = WindPower.bCalculate
            ' Both groups follow the calculate flag; chkWindPower_CheckedChanged keeps them in
            ' step afterwards.
            grpSite.Enabled = WindPower.bCalculate
            grpTurbineFeatures.Enabled = WindPower.bCalculate

            cmbLandType.Items.Clear()
            For iC As Byte = 0 To sLandTypes.Length - 1
                cmbLandType.Items.Add(sLandTypes(iC))
            Next
            ' Setting the index fires cmbLandType_SelectedIndexChanged, which puts the table
            ' roughness (or blank for index 0) into txtRoughnessLength; the stored
            ' rRoughnessLength assigned further down then replaces it.
            cmbLandType.SelectedIndex = WindPower.iLandTypeIndex

            cmbExtrapolation.Items.Clear()
            For iC As Byte = 0 To sExtrapolationTypes.Length - 1
                cmbExtrapolation.Items.Add(sExtrapolationTypes(iC))
            Next
            ' This may fire cmbExtrapolation_SelectedIndexChanged; EnableExtrapolationControls is
            ' still called below so the controls are set even when the selection event does not
            ' run.
            cmbExtrapolation.SelectedIndex = WindPower.iExtrapolationTypeIndex

            Dim bLINEAR As Boolean = True
            ' Index 0 is the logarithmic method, so this flag is true for logarithmic
            ' extrapolation and is passed on as the bLog argument.
            If WindPower.iExtrapolationTypeIndex <> 0 Then bLINEAR = False

            EnableExtrapolationControls(bLINEAR)

            txtAnemometerHeight.Text = WindPower.rAnemometerHeight.ToString
            ' Only the box for the active method is filled; the other keeps whatever text it had.
            If bLINEAR Then
                txtRoughnessLength.Text = WindPower.rRoughnessLength.ToString
            Else
                txtExponent.Text = WindPower.rExponent.ToString
            End If

            chkUseFile.Checked = WindPower.bUseTurbinesFile
            btnLoad.Enabled = WindPower.bUseTurbinesFile
            cmbTurbine.Enabled = WindPower.bUseTurbinesFile

            txtBinSize.Text = WindPower.rBinSize.ToString

            ' Turbine
            If WindPower.bUseTurbinesFile Then

                EnableTxt(txtSummary)
                sTurbineFile = WindPower.sTurbinesFile

                ' A blank path or a file that bLoadTurbines rejects falls back to manual entry.
                ' The option is unchecked and the turbine count set to zero, so no combo entries
                ' are built from a partly overwritten Turbines array.
                If sTurbineFile.Trim = String.Empty Or Not bLoadTurbines() Then
                    chkUseFile.Checked = False
                    btnLoad.Enabled = False
                    DisableTxt(txtSummary)
                    iTurbinesIn = 0
                End If

                ' The saved turbine is found by its sID; if none matches, the combo stays on
                ' "Select" as FillComboTurbines left it.
                If iTurbinesIn > 0 Then

                    ' Add turbine items to combo
                    FillComboTurbines()

                    ' Find actual turbine, populate items and change the seletion
                    For iC As Integer = 0 To iTurbinesIn - 1

                        If WindPower.sID = Turbines(iC).sID Then

                            ' Setting the text selects the matching entry, which fires
                            ' cmbTurbine_SelectedIndexChanged and fills the turbine boxes and
                            ' power table from the file. The WindPower values assigned after this
                            ' block then overwrite those boxes and the table, so saved edits take
                            ' precedence.
                            cmbTurbine.Text = Turbines(iC).sBuilder & " - " & Turbines(iC).sModel
                            Exit For

                        End If

                    Next

                End If

            Else

                ' Without the file option the summary box is locked and loading is off.
                chkUseFile.Checked = False
                btnLoad.Enabled = False
                DisableTxt(txtSummary)

            End If

            txtBuilder.Text = WindPower.sBuilder
            txtModel.Text = WindPower.sModel
            txtRatedPower.Text = WindPower.rRatedPower.ToString
            txtRatedSpeed.Text = WindPower.rRatedSpeed.ToString
            txtDiameter.Text = WindPower.rDiameter.ToString
            txtCutIn.Text = WindPower.rCutIn.ToString
            txtCutOut.Text = WindPower.rCutOut.ToString
            txtSweptArea.Text = WindPower.rSweptArea.ToString
            txtHubHeight.Text = WindPower.rHubHeight.ToString
            txtAirDensity.Text = WindPower.rAirDensity.ToString

            ' A zero or unset time step or total time is shown as 60. bCheckInput treats the time
            ' step as minutes and the total time as hours.
            If WindPower.rTimeStep = 0.0 Or WindPower.rTimeStep = Nothing Then
                txtTimeStep.Text = 60
            Else
                txtTimeStep.Text = WindPower.rTimeStep.ToString
            End If
            If WindPower.rTotalTime = 0.0 Or WindPower.rTotalTime = Nothing Then
                txtTotalTime.Text = 60
            Else
                txtTotalTime.Text = WindPower.rTotalTime.ToString
            End If

            ' The columns are recreated before any rows are added, because ListViewMakeRowPower
            ' writes the power value into subitem 1.
            InitialiseListViewPower()

            ' Table
            lstViewPower.Items.Clear()

            ' With bAddPower True, ListViewMakeRowPower appends each stored level as a new row; it
            ' is set back to False once the rows are in.
            iSelP = -1
            bAddPower = True

            ' Load previuos levels
            If WindPower.iLevels > 0 Then
                For iC As Integer = 0 To WindPower.iLevels - 1
                    ListViewMakeRowPower(lstViewPower, WindPower.rWindSpeed(iC).ToString, _
                                         WindPower.rPower(iC).ToString)
                Next

            End If

            ' iPowerIn must equal the number of rows just added, since the later loops index the
            ' list by it.
            iPowerIn = WindPower.iLevels

            bAddPower = False

        Catch ex As Exception

            ' The controls filled before the exception keep their values.
            IssueErrorMessage("Error loading initial values." & vbNewLine & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Switches the site controls between the two methods. With logarithmic extrapolation the
    ''' roughness box is editable only while the land type option is off, because otherwise its
    ''' value comes from rLandRoughness through cmbLandType. Each call resets the land type option
    ''' from WindPower.bUseLandType, so an unsaved change to that option is dropped when the method
    ''' is switched.
    ''' </summary>
    Private Sub EnableExtrapolationControls(ByVal bLog As Boolean)

        ' Both are enabled for logarithmic and disabled for exponential; the logarithmic branch
        ' below then limits cmbLandType to the stored land type option.
        chkRoughnessLength.Enabled = bLog
        cmbLandType.Enabled = bLog
        If bLog Then

            EnableTxt(txtRoughnessLength)
            DisableTxt(txtExponent)

            ' Changing Checked fires chkRoughnessLength_CheckedChanged, which applies the same
            ' enable rules; the explicit calls below cover the case where the value did not
            ' change.
            chkRoughnessLength.Checked = WindPower.bUseLandType
            If WindPower.bUseLandType Then
                DisableTxt(txtRoughnessLength)
            Else
                EnableTxt(txtRoughnessLength)
            End If
            cmbLandType.Enabled = WindPower.bUseLandType

        Else

            DisableTxt(txtRoughnessLength)
            EnableTxt(txtExponent)

        End If

    End Sub

    ''' <summary>
    ''' Sets the list view display options and builds the two power table columns: wind speed in
    ''' column 0 and power in column 1.
    ''' </summary>
    Private Sub InitialiseListViewPower()

        Dim lst As Windows.Forms.ListView

        lst = lstViewPower
        lst.Items.Clear()
        lst.AllowColumnReorder = True
        lst.FullRowSelect = True
        lst.LabelEdit = False
        lst.View = View.Details
        lst.MultiSelect = False
        lst.GridLines = True
        lst.Anchor = AnchorStyles.None


        ' The arguments come in triples of title, width and alignment.
        ListViewMakeColumnHeaders(lstViewPower, _
                                  "Wind speed (m/s)", 75, HorizontalAlignment.Left, _
                                  "Power (kW)", 75, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' Reads header_info three items at a time (text, width in pixels, alignment) and adds one
    ''' column for each triple. The argument count must be a multiple of three, or the access to i +
    ''' 1 or i + 2 runs past the end and throws.
    ''' </summary>
    Private Sub ListViewMakeColumnHeaders(ByVal lvw As ListView, _
                                          ByVal ParamArray header_info() As Object)

        ' Clear the current contents.
        lvw.Columns.Clear()

        ' Add the new columns.
        For i As Integer = header_info.GetLowerBound(0) To _
            header_info.GetUpperBound(0) Step 3

            lvw.Columns.Add(CType(header_info(i), String), _
                CType(header_info(i + 1), Integer), _
                CType(header_info(i + 2), HorizontalAlignment))

        Next i

    End Sub

    ''' <summary>
    ''' Writes one power table row. With bAddPower True it appends a new item. With bAddPower False
    ''' it overwrites the row at iSelP, which must then be a valid index whose item already has as
    ''' many subitems as are passed.
    ''' </summary>
    Private Sub ListViewMakeRowPower(ByVal lvw As ListView, _
                                     ByVal item_title As String, _
                                     ByVal ParamArray subitem_titles() As String)
        ' Make the item.
        Dim new_item As ListViewItem
        If bAddPower Then
            ' Add new item
            new_item = lvw.Items.Add(item_title)
        Else
            ' Modify selected item
            new_item = lvw.Items.Item(iSelP)
            new_item.Text = item_title
        End If
        ' Lets each subitem keep its own style rather than taking the item's style.
        new_item.UseItemStyleForSubItems = False
        ' Add the subitems.
        For i As Integer = subitem_titles.GetLowerBound(0) To _
            subitem_titles.GetUpperBound(0)
            If bAddPower Then

                new_item.SubItems.Add(subitem_titles(i))

            Else

                ' Offset by one, because SubItems(0) holds the wind speed already set through
                ' Text.
                new_item.SubItems.Item(i + 1).Text = subitem_titles(i)

            End If

        Next i


    End Sub

#End Region

#Region "Table"

    ''' <summary>
    ''' Keeps iSelP and the entry boxes in step with the list. The event also fires when the
    ''' selection is cleared; iSelP then becomes -1 and the boxes keep their text.
    ''' </summary>
    Private Sub lstViewPower_SelectedIndexChanged(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) Handles lstViewPower.SelectedIndexChanged

        iSelP = -1
        If lstViewPower.SelectedIndices.Count > 0 Then

            iSelP = lstViewPower.SelectedIndices.Item(0)
            txtWindSpeed.Text = lstViewPower.Items.Item(iSelP).SubItems(0).Text
            txtPower.Text = lstViewPower.Items.Item(iSelP).SubItems(1).Text

        End If

    End Sub

    ''' <summary>
    ''' AddPower runs only if bCheckInputPower flagged nothing.
    ''' </summary>
    Private Sub btnAddPower_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles btnAddPower.Click

        errPrv.Clear()
        If bCheckInputPower() Then AddPower()

    End Sub

    ''' <summary>
    ''' Checks the wind speed and power entries, marks each bad box on errPrv, and returns True only
    ''' when nothing was marked. Both fields are checked even if the first one fails, so the user
    ''' sees every problem at once. IsNumeric is tested before each CSng, so the conversions here
    ''' are not reached with non-numeric text.
    ''' </summary>
    Private Function bCheckInputPower() As Boolean

        Dim sError As String = Nothing

        ' Check values

        ' Wind speed
        If Not IsNumeric(txtWindSpeed.Text) Then
            sError = "Insert a positive numeric value for the wind speed."
            errPrv.SetError(txtWindSpeed, sError)
        Else
            ' Zero and negative speeds are rejected; only values above 0 pass.
            If CSng(txtWindSpeed.Text) <= 0 Then
                sError = "Insert a positive numeric value for the wind speed."
                errPrv.SetError(txtWindSpeed, sError)
            End If
        End If

        ' Power
        If Not IsNumeric(txtPower.Text) Then
            sError = "Insert a positive numeric value for the power."
            errPrv.SetError(txtPower, sError)
        Else
            If CSng(txtPower.Text) <= 0 Then
                sError = "Insert a positive numeric value for the power."
                errPrv.SetError(txtPower, sError)
            End If
        End If

        ' Duplicate wind speeds are looked for only when no row is selected, since a selected row
        ' may be overwritten with its own speed. The comparison is on the text as typed, so "5"
        ' and "5.0" do not count as equal.
        If iSelP < 0 Then

            ' Check if a record with the same wind speed is already present
            Dim bFound As Boolean = False
            For iC As Integer = 0 To iPowerIn - 1
                If lstViewPower.Items.Item(iC).SubItems(0).Text = txtWindSpeed.Text Then
                    bFound = True
                    Exit For
                End If
            Next

            If bFound Then
                sError = "Information for this wind speed are already present."
                errPrv.SetError(txtWindSpeed, sError)
            End If

        End If

        ' Any message stored in sError means at least one field failed.
        Return sError Is Nothing

    End Function

    ''' <summary>
    ''' Appends a row, or overwrites the selected row when the user confirms. If a row is selected
    ''' but the user answers No, a new row is appended instead.
    ''' </summary>
    Private Sub AddPower()

        bAddPower = True

        ' Check if to modify a row
        If iSelP >= 0 Then
            If MessageBox.Show("Modify the selected record ?", "WindRose PRO", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                               = Windows.Forms.DialogResult.Yes Then

                bAddPower = False

            End If
        End If

        ' Add or modify
        If bAddPower Then iPowerIn += 1

        ListViewMakeRowPower(lstViewPower, _
                        txtWindSpeed.Text, _
                        txtPower.Text)

        ' Enable buttons if 1st record
        If iPowerIn > 0 Then
            btnRemovePower.Enabled = True
            btnRemoveAllPower.Enabled = True
        End If

        ' Deselect
        iSelP = -1

    End Sub

    ''' <summary>
    ''' Empties the table and resets the row count and the selection; when there are no rows it only
    ''' shows a message.
    ''' </summary>
    Private Sub btnRemoveAllPower_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles btnRemoveAllPower.Click

        If iPowerIn = 0 Then
            MessageBox.Show("There are no power levels to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lstViewPower.Items.Clear()

        btnRemovePower.Enabled = False
        btnRemoveAllPower.Enabled = False
        btnAddPower.Enabled = True

        iSelP = -1
        iPowerIn = 0

    End Sub

    ''' <summary>
    ''' Removes the selected row, then clears the entry boxes. Without a selection it only shows a
    ''' message.
    ''' </summary>
    Private Sub btnRemovePower_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnRemovePower.Click

        If iSelP < 0 Then
            MessageBox.Show("Select the power level to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lstViewPower.Items.Item(iSelP).Remove()
        ' Recounted from the list rather than decremented, so iPowerIn matches the rows exactly.
        iPowerIn = lstViewPower.Items.Count
        If iPowerIn = 0 Then
            btnRemovePower.Enabled = False
            btnRemoveAllPower.Enabled = False
        End If

        iSelP = -1
        txtWindSpeed.Text = String.Empty
        txtPower.Text = String.Empty

    End Sub

#End Region

#Region "Buttons"
    ''' <summary>
    ''' Saves and closes the form. If wind power is off, only that flag is stored and every other
    ''' WindPower field is left as it was. Otherwise bCheckInput must pass, and soft warnings about
    ''' swept area and hub height let the user cancel. Only after that are all values written to
    ''' WindPower and UpdateElements called.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOk.Click

        If Not chkWindPower.Checked Then
            WindPower.bCalculate = False
            Me.Close()
            Exit Sub
        End If

        errPrv.Clear()
        If bCheckInput() Then

            Dim sOut As String = Nothing

            ' Check turbine features and warn

            ' Check swept area
            Dim rDiameter As Single = CSng(txtDiameter.Text)
            Dim rSA As Single = CSng(txtSweptArea.Text)
            ' Area of a circle from the blade diameter, pi times d squared over 4. Example: a 10 m
            ' diameter gives 78.54 m2; an entered swept area of 78 differs by 0.54 / 78, about
            ' 0.0069, which is above the 0.005 limit below, so a warning is raised.
            Dim rSAL As Single = Math.PI * rDiameter * rDiameter * 0.25
            Dim hh As Single = CSng(txtHubHeight.Text)
            If Math.Abs(rSA - rSAL) / rSA > 0.005 Then
                sOut = "Difference between swept area and area calculated from" & vbNewLine & _
                       "blade diameter (" & rSAL.ToString("f1") & " m2) exceeds 0.05%" & vbNewLine
            End If

            Dim iTurbinePowerIndex As Integer
            ' The hub height range is checked only against a turbine selected from the file;
            ' manually entered turbines have no range.
            If chkUseFile.Checked And hh > 0 Then
                ' Turbine k sits at combo index k + 1 because index 0 is the "Select" item, hence
                ' the - 1. bCheckInput has already rejected index 0 and -1 when the file is in use.
                Dim minHH As Single = Turbines(cmbTurbine.SelectedIndex - 1).rMinHubHeight
                Dim maxHH As Single = Turbines(cmbTurbine.SelectedIndex - 1).rMaxHubHeight
                If hh < minHH Or hh > maxHH Then
                    sOut = "Hub height must be between min (" & minHH.ToString & ") and max (" & maxHH.ToString & ") " & vbNewLine & _
                           "hub height of selected turbine." & vbNewLine
                End If
            End If

            ' Answering No to a warning returns to the form with nothing saved.
            If sOut <> Nothing Then

                sOut = sOut & "Continue anyway ?"
                If MessageBox.Show(sOut, "Warning", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) _
                               = Windows.Forms.DialogResult.No Then

                    Exit Sub

                End If

            End If

            ' Store new values
            WindPower.bCalculate = chkWindPower.Checked
            WindPower.bUseLandType = chkRoughnessLength.Checked
            WindPower.rAnemometerHeight = CSng(txtAnemometerHeight.Text)
            WindPower.iExtrapolationTypeIndex = cmbExtrapolation.SelectedIndex

            ' Only the active method's parameter is taken from the form. The other is reset to a
            ' fixed value: exponent 0.14, or roughness 0.5 with land type 0.
            If WindPower.iExtrapolationTypeIndex = 0 Then
                WindPower.rRoughnessLength = CSng(txtRoughnessLength.Text)
                WindPower.iLandTypeIndex = cmbLandType.SelectedIndex
                WindPower.rExponent = 0.14F
            Else
                WindPower.rExponent = CSng(txtExponent.Text)
                WindPower.rRoughnessLength = 0.5F
                WindPower.iLandTypeIndex = 0
            End If

            ' The combo index minus one is the Turbines index. With "Select" or no selection it is
            ' -1 or -2, and the stored ID is then empty.
            iTurbinePowerIndex = cmbTurbine.SelectedIndex - 1
            WindPower.bUseTurbinesFile = chkUseFile.Checked

            If chkUseFile.Checked Then

                WindPower.sTurbinesFile = sTurbineFile
                If iTurbinePowerIndex >= 0 Then
                    WindPower.sID = Turbines(iTurbinePowerIndex).sID
                Else
                    WindPower.sID = String.Empty
                End If

            Else

                WindPower.sTurbinesFile = String.Empty
                WindPower.sID = String.Empty

            End If
            WindPower.rCutIn = CSng(txtCutIn.Text)
            WindPower.rCutOut = CSng(txtCutOut.Text)
            WindPower.rRatedSpeed = CSng(txtRatedSpeed.Text)

            WindPower.rDiameter = CSng(txtDiameter.Text)
            WindPower.rSweptArea = CSng(txtSweptArea.Text)
            WindPower.rRatedPower = CSng(txtRatedPower.Text)
            WindPower.rHubHeight = CSng(txtHubHeight.Text)
            WindPower.sBuilder = txtBuilder.Text.Trim
            WindPower.sModel = txtModel.Text.Trim

            WindPower.rBinSize = CSng(txtBinSize.Text)
            WindPower.rTimeStep = CSng(txtTimeStep.Text)
            WindPower.rTotalTime = CSng(txtTotalTime.Text)
            WindPower.rAirDensity = CSng(txtAirDensity.Text)

            ' The table is copied row by row into new arrays sized to iPowerIn. With no rows only
            ' iLevels is set to zero, and the previous arrays are left as they were.
            If iPowerIn > 0 Then

                WindPower.iLevels = iPowerIn

                ReDim WindPower.rPower(iPowerIn - 1)
                ReDim WindPower.rWindSpeed(iPowerIn - 1)
                For iC As Integer = 0 To iPowerIn - 1
                    WindPower.rWindSpeed(iC) = CSng(lstViewPower.Items.Item(iC).SubItems(0).Text)
                    WindPower.rPower(iC) = CSng(lstViewPower.Items.Item(iC).SubItems(1).Text)
                Next

            Else

                WindPower.iLevels = 0

            End If

            ' Load power file
            UpdateElements()

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Validates every form field, marks each failing control on errPrv, and returns True only if
    ''' none failed. The checks run in sequence without stopping, so several fields can be marked at
    ''' once. Text that CSng cannot convert throws, and the Catch turns that into a message and a
    ''' False result.
    ''' </summary>
    Private Function bCheckInput() As Boolean

        Try

            Dim sError As String = Nothing

            ' Anemometer height
            If txtAnemometerHeight.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the anemometer height."
                errPrv.SetError(txtAnemometerHeight, sError)
            Else
                ' Empty text is caught before conversion; non-numeric text ends up in the Catch.
                If CSng(txtAnemometerHeight.Text) <= 0 Then
                    sError = "Insert a positive numeric value for the anemometer height."
                    errPrv.SetError(txtAnemometerHeight, sError)
                End If
            End If

            ' If log
            If cmbExtrapolation.Text = sExtrapolationTypes(0) Then

                ' The roughness length is checked only for the logarithmic method, and the
                ' exponent only for the other method.
                If txtRoughnessLength.Text.Trim = String.Empty Then
                    sError = "Insert a positive numeric value for the roughness length."
                    errPrv.SetError(txtRoughnessLength, sError)
                Else
                    If CSng(txtRoughnessLength.Text) <= 0 Then
                        sError = "Insert a positive numeric value for the roughness length."
                        errPrv.SetError(txtRoughnessLength, sError)
                    End If
                End If

            Else

                If txtExponent.Text.Trim = String.Empty Then
                    sError = "Insert a positive numeric value smaller than 1 for the exponent (default 0.14)."
                    errPrv.SetError(txtExponent, sError)
                Else
                    ' The exponent must lie strictly between 0 and 1; 0.14 is the value
                    ' btnOk_Click stores when the logarithmic method is chosen.
                    If CSng(txtExponent.Text) <= 0 Or CSng(txtExponent.Text) >= 1 Then
                        sError = "Insert a positive numeric value smaller than 1 for the exponent (default 0.14)."
                        errPrv.SetError(txtExponent, sError)
                    End If
                End If

            End If

            ' Turbine builder
            If txtBuilder.Text.Trim = String.Empty Then
                sError = "Specify the turbine builder."
                errPrv.SetError(txtBuilder, sError)
            End If

            ' Turbine model
            If txtModel.Text.Trim = String.Empty Then
                sError = "Specify the turbine model."
                errPrv.SetError(txtModel, sError)
            End If

            ' Blade diameter
            Dim rDiameter As Single
            ' rDiameter stays 0 when the box is empty, and the hub height check below then only
            ' requires a height above 0.
            If txtDiameter.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the diameter."
                errPrv.SetError(txtDiameter, sError)
            Else
                rDiameter = CSng(txtDiameter.Text)
                If rDiameter <= 0 Then
                    sError = "Insert a positive numeric value for the diameter."
                    errPrv.SetError(txtDiameter, sError)
                End If
            End If

            ' Swept area
            If txtSweptArea.Text.Trim = String.Empty Then
                ' Only emptiness is tested here; btnOk_Click compares the value with the diameter
                ' afterwards.
                sError = "Insert a positive numeric value for the swept area."
                errPrv.SetError(txtSweptArea, sError)

            End If

            ' Cut in
            Dim rCutIn As Single
            If txtCutIn.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the cut in wind speed."
                errPrv.SetError(txtCutIn, sError)
            Else
                rCutIn = CSng(txtCutIn.Text)
                ' A cut in of exactly 0 is accepted.
                If rCutIn < 0 Then
                    sError = "Insert a positive numeric value for the cut in wind speed."
                    errPrv.SetError(txtCutIn, sError)
                End If
            End If

            ' Cut out 
            Dim rCutOut As Single
            If txtCutOut.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the cut out wind speed."
                errPrv.SetError(txtCutOut, sError)
            Else
                rCutOut = CSng(txtCutOut.Text)
                ' With an empty cut in box rCutIn is 0, so any positive cut out passes this test.
                If rCutOut <= rCutIn Then
                    sError = "Insert a positive numeric value greater than cut in for the cut in wind speed."
                    errPrv.SetError(txtCutOut, sError)
                End If
            End If

            ' Rated speed
            If txtRatedSpeed.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the rated wind speed."
                errPrv.SetError(txtRatedSpeed, sError)
            Else
                Dim rRatedSpeed As Single = CSng(txtRatedSpeed.Text)
                ' The rated speed must lie strictly between cut in and cut out. Example: cut in 3
                ' and cut out 25 accept 12, but reject 3 or 25.
                If rRatedSpeed <= rCutIn Or rRatedSpeed >= rCutOut Then
                    sError = "Rated wind speed must be within the cut in and the cut out speeds."
                    errPrv.SetError(txtRatedSpeed, sError)
                End If

            End If

            ' Rated power
            If txtRatedPower.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the rated power."
                errPrv.SetError(txtRatedPower, sError)
            Else
                If CSng(txtRatedPower.Text) <= 0 Then
                    sError = "Insert a positive numeric value for the rated power."
                    errPrv.SetError(txtRatedPower, sError)
                End If
            End If

            ' Hub height
            If txtHubHeight.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the hub height."
                errPrv.SetError(txtHubHeight, sError)
            Else
                ' The hub height must exceed the blade radius. Example: a 90 m diameter needs a
                ' hub height above 45 m.
                If CSng(txtHubHeight.Text) <= rDiameter * 0.5 Then
                    sError = "Hub height must be greater than turbine radius."
                    errPrv.SetError(txtHubHeight, sError)
                End If
            End If

            ' Combo turbine selection; -1 means no turbines file has been loaded
            If chkUseFile.Checked = True And cmbTurbine.SelectedIndex <= 0 Then
                sError = "Selecte a turbine."
                errPrv.SetError(cmbTurbine, sError)
            End If

            ' Cut in and out from power curve
            If iPowerIn > 0 Then

                ' The start values 1e6 and -1e6 are replaced by the first row, so the loop yields
                ' the smallest and largest wind speeds in the table.
                Dim rMINws As Double = 1000000
                Dim rMAXws As Double = -rMINws
                For iC As Integer = 0 To iPowerIn - 1

                    Dim rws As Double = CDbl(lstViewPower.Items.Item(iC).SubItems(0).Text)
                    If rws > rMAXws Then rMAXws = rws
                    If rws < rMINws Then rMINws = rws

                Next
                ' Cut in and cut out must lie within the speeds in the table. Example: rows from 3
                ' to 25 m/s reject a cut in of 2 or a cut out of 26.
                If rCutIn < rMINws Then
                    sError = "Cut in wind speed must be within the power curve."
                    errPrv.SetError(txtCutIn, sError)
                End If
                If rCutOut > rMAXws Then
                    sError = "Cut out wind speed must be within the power curve."
                    errPrv.SetError(txtCutOut, sError)
                End If

            End If

            ' Bin size
            If txtBinSize.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the bin size."
                errPrv.SetError(txtBinSize, sError)
            Else
                ' Bin sizes below 0.1 m/s are rejected.
                If CSng(txtBinSize.Text) < 0.1 Then
                    sError = "Minimum bin size is 0.1 m/s."
                    errPrv.SetError(txtBinSize, sError)
                End If
            End If

            ' Time step
            If txtTimeStep.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the time step (minutes)."
                errPrv.SetError(txtTimeStep, sError)
            End If

            ' Total time
            If txtTotalTime.Text.Trim = String.Empty Then
                sError = "Insert a positive numeric value for the total time (hours)."
                errPrv.SetError(txtTotalTime, sError)
            End If

            ' Time step vs total time
            If txtTimeStep.Text.Trim <> String.Empty And txtTotalTime.Text.Trim <> String.Empty Then
                ' The time step is in minutes and the total time in hours, so the step is divided
                ' by 60. Example: 60 minutes against 1 hour gives 1 >= 1 and is rejected, while 30
                ' minutes against 1 hour passes.
                Dim rTS As Single = CSng(txtTimeStep.Text) / 60
                Dim rTT As Single = CSng(txtTotalTime.Text)
                If rTS >= rTT Then
                    sError = "Time step must be smaller than total time."
                    errPrv.SetError(txtTotalTime, sError)
                End If
            End If

            ' Air density
            If txtAirDensity.Text.Trim = String.Empty Then
                sError = "Insert a numeric value within the range [0.8,1.4]."
                errPrv.SetError(txtAirDensity, sError)
            Else
                ' The accepted air density range is 0.8 to 1.4, both ends included.
                If CSng(txtAirDensity.Text) < 0.8 Or CSng(txtAirDensity.Text) > 1.4 Then
                    sError = "Insert a numeric value within the range [0.8,1.4]."
                    errPrv.SetError(txtAirDensity, sError)
                End If
            End If

            Return sError Is Nothing

        Catch ex As Exception

            Dim sError As String = "Error checking input values." & vbNewLine & ex.Message
            IssueErrorMessage(sError)
            ' sError was just set, so this always returns False.
            Return sError Is Nothing

        End Try

    End Function

    ''' <summary>
    ''' Closes without writing anything back to WindPower.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Site"
    ''' <summary>
    ''' Copies the roughness length for the chosen land type into the text box. The "Select" entry
    ''' at index 0, and -1 when the list is cleared, blank the box.
    ''' </summary>
    Private Sub cmbLandType_SelectedIndexChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) Handles cmbLandType.SelectedIndexChanged

        Dim indT As Integer = cmbLandType.SelectedIndex

        If indT > 0 Then
            txtRoughnessLength.Text = rLandRoughness(indT).ToString
        Else
            txtRoughnessLength.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' With the land type in use, the roughness box is locked and cmbLandType supplies its value;
    ''' otherwise the user types it.
    ''' </summary>
    Private Sub chkRoughnessLength_CheckedChanged(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) Handles chkRoughnessLength.CheckedChanged

        cmbLandType.Enabled = chkRoughnessLength.Checked

        If chkRoughnessLength.Checked Then
            DisableTxt(txtRoughnessLength)
        Else
            EnableTxt(txtRoughnessLength)
        End If

    End Sub

#End Region

#Region "Turbine"
    ''' <summary>
    ''' Loading and turbine choice are enabled only with the file option, and the summary box
    ''' follows the same state.
    ''' </summary>
    Private Sub chkUseFile_CheckedChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles chkUseFile.CheckedChanged

        btnLoad.Enabled = chkUseFile.Checked
        cmbTurbine.Enabled = chkUseFile.Checked
        If chkUseFile.Checked Then
            EnableTxt(txtSummary)
        Else
            DisableTxt(txtSummary)
        End If

    End Sub

    ''' <summary>
    ''' Both input groups follow the calculate check box; btnOk_Click skips validation when it is
    ''' off.
    ''' </summary>
    Private Sub chkWindPower_CheckedChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles chkWindPower.CheckedChanged

        grpSite.Enabled = chkWindPower.Checked
        grpTurbineFeatures.Enabled = chkWindPower.Checked

    End Sub

    ''' <summary>
    ''' Asks for a .trb file, then loads it with bLoadTurbines. Cancelling leaves the previous path
    ''' and Turbines as they were. A successful load rebuilds the combo, while a file listing zero
    ''' turbines loads without error and leaves the combo unchanged.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim ofdImport As OpenFileDialog

        ofdImport = New OpenFileDialog()

        ofdImport.Filter = "WindRose PRO turbines file (*.trb)|*.trb"
        ofdImport.CheckFileExists = True
        ofdImport.SupportMultiDottedExtensions = True
        ofdImport.Title = "WindRose PRO turbines file"
        ofdImport.DefaultExt = "*.trb"
        ' The application folder is offered only before any file has been chosen; after that no
        ' initial directory is set here.
        If sTurbineFile = String.Empty Then ofdImport.InitialDirectory = ProgramInfo.sApplicationFolder

        If ofdImport.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Read XML Turbines file
            sTurbineFile = ofdImport.FileName

        Else

            ofdImport = Nothing

            Exit Sub

        End If

        ofdImport = Nothing

        ' Check if a file has been selected
        If sTurbineFile = String.Empty Then
            Exit Sub
        End If

        ' Import turbines & populate combo
        If bLoadTurbines() Then
            If iTurbinesIn > 0 Then FillComboTurbines()
        Else
            ' A rejected file has already replaced Turbines, so its combo and path go too
            cmbTurbine.Items.Clear()
            sTurbineFile = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Reads sTurbineFile into the Turbines array and returns True only if the document loads and
    ''' every entry passes the ID test. Entries are the elements Turbine_1 to Turbine_N under the
    ''' root, stored at indexes 0 to N-1, and power level k is read from WindSpeed_k and Power_k,
    ''' counting from zero. On failure it shows a message and jumps to conclusion with bLoad still
    ''' False.
    ''' </summary>
    Private Function bLoadTurbines() As Boolean

        ' Import all turbines
        Dim bLoad As Boolean = False

        Dim ndTbs As Xml.XmlNode
        Dim xDoc As Xml.XmlDocument

        xDoc = New Xml.XmlDocument
        ' With no resolver, loading does not fetch external resources that the XML refers to, such
        ' as DTDs.
        xDoc.XmlResolver = Nothing
        ' Inserisce il file nell'oggetto xmlDoc
        ' Se si verifica un errore, presumo che il file non esiste
        Try
            xDoc.Load(sTurbineFile)
        Catch ex As Exception

            IssueErrorMessage("Error opening file " & sTurbineFile & vbNewLine & ex.Message)
            If xDoc IsNot Nothing Then
                xDoc = Nothing
            End If
            GoTo conclusion

        End Try

        ' Number under the Turbines element gives the entry count; a file with 0 leaves Turbines
        ' empty and still returns True.
        ndTbs = xDoc.DocumentElement.Item("Turbines")
        iTurbinesIn = GetChildValue(ndTbs, "Number", "int", 0)
        ' iTurbinesIn and Turbines are replaced before any entry is checked, so a rejected file
        ' still leaves them overwritten. FillForm resets iTurbinesIn to 0 after a failure;
        ' btnLoad_Click empties the combo and forgets the path.
        ReDim Turbines(iTurbinesIn - 1)

        For iC As Integer = 0 To iTurbinesIn - 1

            ' Element names count from one while Turbines counts from zero.
            Dim iTBI As Integer = iC + 1
            ndTbs = xDoc.DocumentElement.Item("Turbine_" & iTBI.ToString)

            Turbines(iC).sID = GetChildValue(ndTbs, "ID", "str", String.Empty)
            Turbines(iC).sBuilder = GetChildValue(ndTbs, "Builder", "str", String.Empty)
            Turbines(iC).sModel = GetChildValue(ndTbs, "Model", "str", String.Empty)

            ' The stored ID is passed through RijndaelSimple.Decrypt with the CrTrb settings, and
            ' a result of "Err" is treated as failure.
            Dim sID As String = RijndaelSimple.Decrypt(Turbines(iC).sID, CrTrb.passPhrase, CrTrb.saltValue, _
                                                        CrTrb.hashAlgorithm, CrTrb.passwordIterations, CrTrb.initVector, CrTrb.keySize)
            If sID = "Err" Then
                MessageBox.Show("Turbine file is not valid.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                If xDoc IsNot Nothing Then
                    xDoc = Nothing
                End If
                If ndTbs IsNot Nothing Then
                    ndTbs = Nothing
                End If

                GoTo conclusion
            End If
            ' The result is split on "$", and its first two parts must equal the entry's builder
            ' and model, or the whole file is rejected.
            Dim vtID() As String = sID.Split("$")
            If vtID(0) <> Turbines(iC).sBuilder Or vtID(1) <> Turbines(iC).sModel Then
                MessageBox.Show("Turbine file is not valid.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                If xDoc IsNot Nothing Then
                    xDoc = Nothing
                End If
                If ndTbs IsNot Nothing Then
                    ndTbs = Nothing
                End If

                GoTo conclusion
            End If

            Turbines(iC).rRatedPower = GetChildValue(ndTbs, "RatedPower", "dbl", 0)
            Turbines(iC).rDiameter = GetChildValue(ndTbs, "Diameter", "dbl", 0)
            Turbines(iC).rSweptArea = GetChildValue(ndTbs, "SweptArea", "dbl", 0)
            Turbines(iC).rMinHubHeight = GetChildValue(ndTbs, "MinHubHeight", "dbl", 0)
            Turbines(iC).rMaxHubHeight = GetChildValue(ndTbs, "MaxHubHeight", "dbl", 0)
            Turbines(iC).rCutIn = GetChildValue(ndTbs, "CutIn", "dbl", 0)
            Turbines(iC).rRatedSpeed = GetChildValue(ndTbs, "RatedSpeed", "dbl", 0)
            Turbines(iC).rCutOut = GetChildValue(ndTbs, "CutOut", "dbl", 0)

            ' Power levels are read only when PowerLevels is positive; otherwise the entry's curve
            ' arrays stay unset.
            Turbines(iC).iLevels = GetChildValue(ndTbs, "PowerLevels", "int", 0)
            If Turbines(iC).iLevels > 0 Then

                ReDim Turbines(iC).rWindSpeed(Turbines(iC).iLevels - 1)
                ReDim Turbines(iC).rPower(Turbines(iC).iLevels - 1)

                For iL As Integer = 0 To Turbines(iC).iLevels - 1

                    Turbines(iC).rWindSpeed(iL) = GetChildValue(ndTbs, "WindSpeed_" & iL.ToString, "dbl", 0)
                    Turbines(iC).rPower(iL) = GetChildValue(ndTbs, "Power_" & iL.ToString, "dbl", 0)

                Next

            End If

        Next

        If ndTbs IsNot Nothing Then
            ndTbs = Nothing
        End If

        ' Reached only after every entry has passed the ID test.
        bLoad = True

conclusion:

        Return bLoad

    End Function

    ''' <summary>
    ''' Rebuilds the turbine list with "Select" at index 0, so turbine k sits at index k + 1.
    ''' Setting SelectedIndex to 0 fires cmbTurbine_SelectedIndexChanged, which clears the turbine
    ''' fields.
    ''' </summary>
    Private Sub FillComboTurbines()

        cmbTurbine.Items.Clear()
        cmbTurbine.Items.Add("Select")
        For iC As Integer = 0 To iTurbinesIn - 1

            cmbTurbine.Items.Add(Turbines(iC).sBuilder & " - " & Turbines(iC).sModel)

        Next

        cmbTurbine.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Shows the chosen turbine: a summary in txtSummary, its values in the feature boxes and its
    ''' power curve in the table. "Select" clears the feature boxes and the summary but leaves the
    ''' power table as it is. The hub height box gets the turbine's minimum hub height, which passes
    ''' the hub height range check in btnOk_Click until the user changes it.
    ''' </summary>
    Private Sub cmbTurbine_SelectedIndexChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles cmbTurbine.SelectedIndexChanged

        Dim iTn As Integer = cmbTurbine.SelectedIndex

        If iTn = 0 Then

            txtSummary.Text = String.Empty
            txtBuilder.Text = String.Empty
            txtModel.Text = String.Empty
            txtRatedPower.Text = String.Empty
            txtDiameter.Text = String.Empty
            txtSweptArea.Text = String.Empty
            txtHubHeight.Text = String.Empty
            txtCutIn.Text = String.Empty
            txtRatedSpeed.Text = String.Empty
            txtCutOut.Text = String.Empty

            Exit Sub

        End If

        Dim sRes As String = String.Empty
        sRes = "Builder: " & Turbines(iTn - 1).sBuilder & vbNewLine
        sRes = sRes & "Model: " & Turbines(iTn - 1).sModel & vbNewLine
        sRes = sRes & "Rated power (kW): " & Turbines(iTn - 1).rRatedPower.ToString & vbNewLine
        sRes = sRes & "Swept area (m2): " & Turbines(iTn - 1).rSweptArea.ToString & vbNewLine
        sRes = sRes & "Diameter (m2): " & Turbines(iTn - 1).rDiameter.ToString & vbNewLine
        sRes = sRes & "Cut in (m/s): " & Turbines(iTn - 1).rCutIn.ToString & vbNewLine
        sRes = sRes & "Rated speed (m/s): " & Turbines(iTn - 1).rRatedSpeed.ToString & vbNewLine
        sRes = sRes & "Cut out (m/s): " & Turbines(iTn - 1).rCutOut.ToString & vbNewLine
        sRes = sRes & "Min hub height (m/s): " & Turbines(iTn - 1).rMinHubHeight.ToString & vbNewLine
        sRes = sRes & "Max hub height (m/s): " & Turbines(iTn - 1).rMaxHubHeight.ToString

        txtSummary.Text = sRes
        txtBuilder.Text = Turbines(iTn - 1).sBuilder
        txtModel.Text = Turbines(iTn - 1).sModel
        txtRatedPower.Text = Turbines(iTn - 1).rRatedPower.ToString
        txtDiameter.Text = Turbines(iTn - 1).rDiameter.ToString
        txtSweptArea.Text = Turbines(iTn - 1).rSweptArea.ToString
        txtHubHeight.Text = Turbines(iTn - 1).rMinHubHeight.ToString
        txtCutIn.Text = Turbines(iTn - 1).rCutIn.ToString
        txtRatedSpeed.Text = Turbines(iTn - 1).rRatedSpeed.ToString
        txtCutOut.Text = Turbines(iTn - 1).rCutOut.ToString

        '  If turbine has power curve, show it
        lstViewPower.Items.Clear()

        ' The table is rebuilt in append mode, replacing any rows the user typed, and iPowerIn
        ' takes the turbine's level count.
        iSelP = -1
        bAddPower = True

        iPowerIn = Turbines(iTn - 1).iLevels

        If Turbines(iTn - 1).iLevels > 0 Then
            For iC As Integer = 0 To Turbines(iTn - 1).iLevels - 1
                ListViewMakeRowPower(lstViewPower, Turbines(iTn - 1).rWindSpeed(iC).ToString, _
                                     Turbines(iTn - 1).rPower(iC).ToString)
            Next

        Else

            lstViewPower.Items.Clear()

            iPowerIn = 0
        End If

        bAddPower = False

    End Sub

    ''' <summary>
    ''' Writes the chart title and axis ranges into ChartOptions for the power curve type, then
    ''' shows frmChartPowerCurve modally. When the table is empty only a message is shown.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnView.Click

        If iPowerIn = 0 Then
            MessageBox.Show("There are no power levels to show.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' View chart 
        ChartType = CHtype.PowerCurve

        Dim sTitle As String = String.Empty
        sTitle = sTitle & txtBuilder.Text
        sTitle = sTitle & Space(1) & txtModel.Text
        sTitle = sTitle & Space(1) & " Rated power (kW): " & txtRatedPower.Text
        sTitle = sTitle & Space(1) & " Swept area (m2): " & txtSweptArea.Text
        ChartOptions(ChartType).sTitle = sTitle

        ' The ranges start at 0, so the minimum is never above 0 and the maximum never below 0.
        ' Example: rows (3, 10) and (25, 2000) give x from 0 to 25 and y from 0 to 2000.
        Dim rMIXx As Single = 0
        Dim rMAXx As Single = 0
        Dim rMINy As Single = 0
        Dim rMAXy As Single = 0
        Dim rMINy2 As Single = 0
        Dim rMAXy2 As Single = 0
        For iC As Integer = 0 To lstViewPower.Items.Count - 1

            ' The cell text is converted implicitly to Single.
            Dim rV As Single = lstViewPower.Items.Item(iC).SubItems(0).Text
            Dim rW As Single = lstViewPower.Items.Item(iC).SubItems(1).Text
            rMIXx = Math.Min(rMIXx, rV)
            rMAXx = Math.Max(rMAXx, rV)
            rMINy = Math.Min(rMINy, rW)
            rMAXy = Math.Max(rMAXy, rW)

        Next

        ChartOptions(ChartType).XAxis.Scale.rMin = rMIXx
        ChartOptions(ChartType).XAxis.Scale.rMax = rMAXx
        ChartOptions(ChartType).YAxis.Scale.rMin = rMINy
        ChartOptions(ChartType).YAxis.Scale.rMax = rMAXy
        If rMAXy2 > 0 Then

            ChartOptions(ChartType).bHasY2Series = True
            ChartOptions(ChartType).bHasY2Axis = True
            ChartOptions(ChartType).Y2Axis.Scale.rMin = rMINy2
            ChartOptions(ChartType).Y2Axis.Scale.rMax = rMAXy2

        Else

            ChartOptions(ChartType).bHasY2Series = False
            ChartOptions(ChartType).bHasY2Axis = False

        End If

        frmChartPowerCurve.ShowDialog()

    End Sub

#End Region

#Region "TextBoxes"
    ''' <summary>
    ''' Every KeyPress handler in this region follows one pattern: the key code and the box, passed
    ''' through the shared tBox, go to AccettaSoloNumeri, the possibly changed code is written back,
    ''' and a code of 0 marks the key as handled so it is not typed. The exponent entered here must
    ''' end up strictly between 0 and 1.
    ''' </summary>
    Private Sub txtExponent_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExponent.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtExponent
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The rated power must end up above 0 for bCheckInput.
    ''' </summary>
    Private Sub txtRatedPower_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRatedPower.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtRatedPower
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The diameter is used both by the swept area warning and by the test that the hub height
    ''' exceeds the radius.
    ''' </summary>
    Private Sub txtDiameter_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDiameter.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtDiameter
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The hub height must exceed the blade radius and, for a turbine from the file, lie within its
    ''' minimum to maximum range.
    ''' </summary>
    Private Sub txtHubHeight_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHubHeight.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtHubHeight
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' btnOk_Click compares the swept area with the circle area computed from the diameter.
    ''' </summary>
    Private Sub txtSweptArea_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSweptArea.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtSweptArea
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The cut in may be 0 but must not be below the smallest wind speed in the table.
    ''' </summary>
    Private Sub txtCutIn_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCutIn.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtCutIn
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The cut out must exceed the cut in and must not exceed the largest wind speed in the table.
    ''' </summary>
    Private Sub txtCutOut_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCutOut.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtCutOut
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The rated speed must lie strictly between cut in and cut out.
    ''' </summary>
    Private Sub txtRatedSpeed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRatedSpeed.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtRatedSpeed
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The bin size must be at least 0.1 m/s.
    ''' </summary>
    Private Sub txtBinSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBinSize.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtBinSize
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Wind speed entries must be above 0 and, for a new row, must not repeat the text of an
    ''' existing row.
    ''' </summary>
    Private Sub txtWindSpeed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtWindSpeed.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtWindSpeed
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Power entries must be above 0.
    ''' </summary>
    Private Sub txtPower_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPower.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtPower
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The anemometer height must be above 0.
    ''' </summary>
    Private Sub txtAnemometerHeight_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAnemometerHeight.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtAnemometerHeight
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Typed input matters only while the land type option is off; otherwise cmbLandType fills this
    ''' box.
    ''' </summary>
    Private Sub txtRoughnessLength_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRoughnessLength.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtRoughnessLength
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The time step is in minutes; bCheckInput divides it by 60 before comparing it with the total
    ''' time.
    ''' </summary>
    Private Sub txtTimeStep_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeStep.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtTimeStep
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The total time is in hours and must exceed the time step converted to hours.
    ''' </summary>
    Private Sub txttotaltime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalTime.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtTotalTime
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The air density must lie between 0.8 and 1.4, both ends included.
    ''' </summary>
    Private Sub txtAirDensity_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAirDensity.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtAirDensity
        AccettaSoloNumeri(KeyAscii, tBox, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

#End Region

#Region "Combo"

    ''' <summary>
    ''' Compares the selected text with the logarithmic entry and applies the matching control
    ''' states.
    ''' </summary>
    Private Sub cmbExtrapolation_SelectedIndexChanged(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) Handles cmbExtrapolation.SelectedIndexChanged

        Dim bLOG As Boolean = True
        If cmbExtrapolation.Text <> sExtrapolationTypes(0) Then bLOG = False

        EnableExtrapolationControls(bLOG)

    End Sub

#End Region

End Class
