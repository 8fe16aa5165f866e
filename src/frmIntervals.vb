' Edits the wind rose's value intervals and plot colors in a dialog. It works on shared settings
' held outside the form: Ranges, iIntervals, bGE, PlotBackgroundColor, LegendaPlot and
' WindRoseOutline. On load these are copied into the controls, and Ranges is shown as rows of a
' four-column list view that the user edits through the value boxes, caption box and fill-color
' button, or replaces from a CSV file. Rows return to the shared settings only through
' bAssignLevels, which checks that each row is ordered and that rows are consecutive. OK then
' refreshes the plot with UpdateElements and closes, while saving runs the same assignment and
' writes the file from Ranges.
Imports System.Windows.Forms.Form
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports Microsoft.Win32
Imports System.Type

Public Class frmIntervals

    'LOCALI
    Dim iLevelsIn As Integer 'numero di intervalli nella lista
    ''' <summary>
    ''' Index of the list row last selected, or -1 for none; AddLevel offers to overwrite any row at
    ''' index 0 or above, and both remove handlers reset it to -1.
    ''' </summary>
    Dim iSel As Integer = -1 'numero di intervallo selezionato nella lista
    ''' <summary>
    ''' Read by ListViewMakeRow: True appends a new row, False overwrites row iSel; both loaders set
    ''' it to True so loaded rows are appended.
    ''' </summary>
    Dim bAddLevel As Boolean 'se aggiungere o modificare un record
    ''' <summary>
    ''' When True, each edit of either value box rewrites the caption as "initial - final", e.g. 0
    ''' and 5 give "0 - 5".
    ''' </summary>
    Dim bAutomaticCaption As Boolean

    '----------------------------------------------------------------------------------
    '
    '   ROUTINE DI * frmIntervals * 
    '
    '   INIZIALIZZA IL frmIntervals
    '
    '----------------------------------------------------------------------------------
    Private Sub frmIntervals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' InitialiseListView must run before LoadLevelsFromConfig so the columns exist when rows
        ' are added; any exception skips the rest of the setup and is reported.
        Try

            'creo i tooltip
            Dim myToolTip As New ToolTip
            myToolTip.SetToolTip(btnOk, "Save & exit")
            myToolTip.SetToolTip(btnExit, "Exit without save")
            myToolTip.SetToolTip(btnAdd, "Add a level")
            myToolTip.SetToolTip(btnRemove, "Remove the selected level")
            myToolTip.SetToolTip(btnRemoveAll, "Remove all the levels")
            myToolTip.SetToolTip(btnLoad, "Load existing levels")
            myToolTip.SetToolTip(btnSaveLevels, "Save current levels")
            myToolTip.SetToolTip(btnG_GE, "Select greater or greater equal")
            myToolTip.Active = True

            'inizializzo la listview
            InitialiseListView()

            'set direction del selector
            If bGE Then
                ' The button shows the sign for a level's lower bound and the label the sign for
                ' its upper bound; only the button text is read back by bAssignLevels to set bGE.
                btnG_GE.Text = ">="
                lblG_GE.Text = "<"
            Else
                btnG_GE.Text = ">"
                lblG_GE.Text = "<="
            End If


            'colori del plot
            btnBackgroundColor.BackColor = Drawing.Color.FromArgb(PlotBackgroundColor.R, PlotBackgroundColor.G, PlotBackgroundColor.B)

            'colori min-max-avg-perc
            btnMinColor.BackColor = Drawing.Color.FromArgb(LegendaPlot.MinColor.R, LegendaPlot.MinColor.G, LegendaPlot.MinColor.B)
            ' Each color is rebuilt from R, G and B only, so the button shows it fully opaque;
            ' bAssignLevels later copies the same three channels back from the button BackColor,
            ' which is how the dialog carries every edited color.
            btnMeanColor.BackColor = Drawing.Color.FromArgb(LegendaPlot.AveColor.R, LegendaPlot.AveColor.G, LegendaPlot.AveColor.B)
            btnMaxColor.BackColor = Drawing.Color.FromArgb(LegendaPlot.MaxColor.R, LegendaPlot.MaxColor.G, LegendaPlot.MaxColor.B)
            btnPctColor.BackColor = Drawing.Color.FromArgb(LegendaPlot.PctColor.R, LegendaPlot.PctColor.G, LegendaPlot.PctColor.B)

            'inizializzo outline
            InitialiseOutline()

            'carico gli intervalli dal wrn
            LoadLevelsFromConfig()

            'no autocaption
            bAutomaticCaption = False
            ' Automatic captions start off each time the form loads, whatever the checkbox held
            ' before.
            chkAutomaticCaption.Checked = bAutomaticCaption

        Catch ex As Exception
            IssueErrorMessage(("Error initialising Intervals form." & vbCrLf) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the width list with 1, 2 and 3 and shows the stored outline settings in the controls.
    ''' </summary>
    Private Sub InitialiseOutline()
        'riempio la combo con le larghezze disponibili
        cmbOutlineWidth.Items.Clear()
        For i As Byte = 1 To 3
            cmbOutlineWidth.Items.Add(i)
        Next

        'set direzione dell'outline
        cmbOutlineWidth.Enabled = WindRoseOutline.bOutline
        ' The width and color controls follow the outline flag here and again in
        ' chkOutline_CheckedChanged.
        btnOutlineColor.Enabled = WindRoseOutline.bOutline
        ' The width is clamped into 1..3 so it maps to a valid list index: a stored 5 becomes 3
        ' and index 2, a stored 0 becomes 1 and index 0.
        WindRoseOutline.iWidth = Math.Min(WindRoseOutline.iWidth, 3)
        WindRoseOutline.iWidth = Math.Max(WindRoseOutline.iWidth, 1)
        cmbOutlineWidth.SelectedIndex = WindRoseOutline.iWidth - 1
        chkOutline.Checked = WindRoseOutline.bOutline

        'set colore
        btnOutlineColor.BackColor = Drawing.Color.FromArgb(WindRoseOutline.OutlineColor.R, WindRoseOutline.OutlineColor.G, WindRoseOutline.OutlineColor.B)
    End Sub

    ''' <summary>
    ''' Adds one column per triple of arguments (title, width, alignment); the call in
    ''' InitialiseListView passes twelve arguments, so i takes 0, 3, 6 and 9 and four columns are
    ''' built.
    ''' </summary>
    Private Sub ListViewMakeColumnHeaders _
    (ByVal lvw As ListView, ByVal ParamArray header_info() As Object)

        lvw.Columns.Clear()
        For i As Integer = header_info.GetLowerBound(0) To _
            header_info.GetUpperBound(0) Step 3
            lvw.Columns.Add(CType(header_info(i), String), _
                CType(header_info(i + 1), Integer), _
                CType(header_info(i + 2), HorizontalAlignment))
        Next i
    End Sub

    ''' <summary>
    ''' Writes one list row from the first-column text and the remaining cell texts, appending when
    ''' bAddLevel is True and otherwise overwriting row iSel. SubItems(0) is the item's own text, so
    ''' entry i of subitem_titles belongs in SubItems(i + 1).
    ''' </summary>
    Private Sub ListViewMakeRow(ByVal lvw As ListView, _
        ByVal item_title As String, _
        ByVal ParamArray subitem_titles() As String)

        Dim lviX As ListViewItem
        If bAddLevel Then
            lviX = lvw.Items.Add(item_title)
        Else
            lviX = lvw.Items(iSel)
            lviX.Text = item_title
        End If

        ' Without this the color cell would take the row's style and lose the BackColor set below.
        lviX.UseItemStyleForSubItems = False

        For i As Integer = subitem_titles.GetLowerBound(0) To _
            subitem_titles.GetUpperBound(0)
            If bAddLevel Then
                lviX.SubItems.Add(subitem_titles(i))
            Else
                lviX.SubItems(i + 1).Text = subitem_titles(i) 'C'è traslazione col valore iniziale...
            End If
            ' At i = 2 the caption has just been added, so SubItems(2), the color column, exists
            ' and is painted with the fill button's current color. The loaders set
            ' btnFillColor.BackColor before each call for this reason, and this BackColor is what
            ' bAssignLevels and the selection handler read back as the level's color.
            If i = 2 Then lviX.SubItems(i).BackColor = btnFillColor.BackColor
        Next i
    End Sub

    Private Sub InitialiseListView()
        With lstViewLevels
            .Items.Clear()
            .AllowColumnReorder = True
            .FullRowSelect = True
            .LabelEdit = True

            ' Display the items in a table.
            .View = View.Details

            ' Allow the user to select only one item at a time.
            .MultiSelect = False
            .GridLines = True
            .Anchor = AnchorStyles.None
        End With

        ' Add the columns to be displayed in the ListView:
        ListViewMakeColumnHeaders(lstViewLevels, _
        "InitialValue", 75, HorizontalAlignment.Right, _
        "FinalValue", 75, HorizontalAlignment.Right, _
        "Color", 100, HorizontalAlignment.Center, _
        "Caption", 200, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Puts the editor contents into the list, either as a new row or, after the user confirms,
    ''' over the selected row; from btnAdd_Click the values have already passed bCheckLevel.
    ''' </summary>
    Private Sub AddLevel()
        'aggiunge un intervallo nella lista
        Dim sVal As String

        'ri-controllo se è una modifica
        bAddLevel = True
        If iSel >= 0 Then
            If MessageBox.Show("Modify the selected level ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then bAddLevel = False
        End If

        ' The count grows only for a new row; a modified row leaves it unchanged.
        If bAddLevel Then iLevelsIn += 1

        'ottengo la stringa rappresentante il colore
        sVal = btnFillColor.BackColor.R.ToString & "," & btnFillColor.BackColor.G.ToString & "," & btnFillColor.BackColor.B.ToString

        'aggiungo il record nella lista
        ListViewMakeRow(lstViewLevels, txtInitialValue.Text, txtFinalValue.Text, sVal, txtCaption.Text)

        'abilito alcuni pulsanti
        If iLevelsIn > 0 Then
            btnRemove.Enabled = True
            btnRemoveAll.Enabled = True
        End If

        ' 25 is the same row limit LoadLevels enforces; the remove handlers enable Add again.
        If iLevelsIn >= 25 Then btnAdd.Enabled = False

    End Sub

    ''' <summary>
    ''' Copies the selected row back into the editors so that AddLevel can modify it; with nothing
    ''' selected iSel becomes -1 and the editors keep their text.
    ''' </summary>
    Private Sub lstViewLevels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstViewLevels.SelectedIndexChanged
        'va a prendere il record selezionato in lst e copia i valori in txt
        iSel = -1
        If lstViewLevels.SelectedIndices.Count > 0 Then
            iSel = lstViewLevels.SelectedIndices(0)

            txtInitialValue.Text = lstViewLevels.Items(iSel).SubItems(0).Text
            txtFinalValue.Text = lstViewLevels.Items(iSel).SubItems(1).Text
            ' The level's color is taken from the color cell's BackColor, not parsed from its
            ' "R,G,B" text.
            btnFillColor.BackColor = lstViewLevels.Items(iSel).SubItems(2).BackColor
            txtCaption.Text = lstViewLevels.Items(iSel).SubItems(3).Text
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'rimuove un intervallo dalla lista
        If iSel < 0 Then
            MessageBox.Show("Select the level to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        lstViewLevels.Items(iSel).Remove()
        ' The count is reread from the list after removal rather than decremented, so it stays
        ' equal to the row count.
        iLevelsIn = lstViewLevels.Items.Count
        'abilito o disabilito alcuni pulsanti
        If iLevelsIn = 0 Then
            btnRemove.Enabled = False
            btnRemoveAll.Enabled = False
        End If

        'reset item selezionati
        iSel = -1

        'set
        If iLevelsIn < 25 Then btnAdd.Enabled = True

    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        'rimuove tutti gli intervalli dalla lista
        If iLevelsIn = 0 Then
            MessageBox.Show("There are no levels to remove.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'svuota la listview
        lstViewLevels.Items.Clear()

        'disabilita il pulsante remove
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False

        btnAdd.Enabled = True

        'reset item selezionati
        iSel = -1

        iLevelsIn = 0

    End Sub

    ''' <summary>
    ''' Copies the list rows into Ranges. When bLevelFile is False, it also writes the direction,
    ''' plot, legend and outline settings back to the shared variables. Rows are checked in order,
    ''' and a failing row shows a message and returns False before any other setting is written. For
    ''' example, 0-5 followed by 5-10 passes, while 0-5 followed by 6-10 fails at row 2 because 6
    ''' &lt;&gt; 5. Equal bounds such as 5-5 pass this check.
    ''' </summary>
    Private Function bAssignLevels(ByVal bLevelFile As Boolean) As Boolean
        'assegna i livelli. Se bLevelFile è vero costruisce solo le Ranges altrimenti
        'preleva tutte le altre informazioni
        Dim i As Integer
        Dim dVal As Double
        Dim prevFinalVal As Double
        ' The levels are built in a copy, as ReDim Preserve makes a new array, and reach Ranges
        ' only when every row passes. With no rows Ranges stays as it is.
        Dim NewRanges() As Range_str = Ranges
        Try
            For i = 1 To iLevelsIn

                'portate intervallo
                dVal = lstViewLevels.Items(i - 1).SubItems(0).Text 'iniziale
                ' Both cells go through the implicit String-to-Double conversion; text that is not
                ' a number throws and ends in the Catch, which returns False.
                Dim dVal2 As Double = lstViewLevels.Items(i - 1).SubItems(1).Text 'finale
                If dVal > dVal2 Then
                    MessageBox.Show("Initial level must be smaller than final level.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    'clear
                    If i > 1 Then
                        ' Entries already built for earlier rows are reset before returning.
                        ' Ranges and iIntervals are not touched on this path.
                        Dim y As Integer
                        For y = 1 To i - 1
                            'clear NewRanges()
                            NewRanges(y - 1) = New Range_str
                        Next
                    End If
                    Return False
                End If
                ' Consecutiveness is an exact Double comparison, so the two cells must convert to
                ' the same value.
                If i > 1 Then
                    'confronto il valore iniziale con il precedente valore finale
                    If dVal <> prevFinalVal Then
                        MessageBox.Show("Levels must be consecutive." & vbCrLf + "The final level of record N must be equal to the initial level of record N+1.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' This path leaves Ranges and iIntervals as they were.
                        Return False
                    End If
                End If

                'colore
                Dim col As Color
                col = lstViewLevels.Items(i - 1).SubItems(2).BackColor 'fillcolor
                'didascalia
                Dim sCaption As String
                sCaption = lstViewLevels.Items(i - 1).SubItems(3).Text


                'aggiungo
                ReDim Preserve NewRanges(i - 1)

                NewRanges(i - 1).InitialValue = dVal
                NewRanges(i - 1).FinalValue = dVal2

                NewRanges(i - 1).FillColor.R = col.R
                NewRanges(i - 1).FillColor.G = col.G
                NewRanges(i - 1).FillColor.B = col.B

                NewRanges(i - 1).Caption = sCaption

                ' Kept for the next row's consecutiveness check.
                prevFinalVal = dVal2
            Next
            Ranges = NewRanges

            ' With bLevelFile True only Ranges is updated; Exit Function leaves the result at its
            ' default, False, and iIntervals is not changed.
            If bLevelFile Then Exit Function

            'num intervalli
            iIntervals = iLevelsIn

            'senso
            If btnG_GE.Text = ">=" Then
                bGE = True
            Else
                bGE = False
            End If

            'colori del plot
            PlotBackgroundColor.R = btnBackgroundColor.BackColor.R
            PlotBackgroundColor.G = btnBackgroundColor.BackColor.G
            PlotBackgroundColor.B = btnBackgroundColor.BackColor.B

            'colori min-max-avg-perc
            LegendaPlot.MinColor.R = btnMinColor.BackColor.R
            LegendaPlot.MinColor.G = btnMinColor.BackColor.G
            LegendaPlot.MinColor.B = btnMinColor.BackColor.B

            LegendaPlot.AveColor.R = btnMeanColor.BackColor.R
            LegendaPlot.AveColor.G = btnMeanColor.BackColor.G
            LegendaPlot.AveColor.B = btnMeanColor.BackColor.B

            LegendaPlot.MaxColor.R = btnMaxColor.BackColor.R
            LegendaPlot.MaxColor.G = btnMaxColor.BackColor.G
            LegendaPlot.MaxColor.B = btnMaxColor.BackColor.B

            'percentile
            LegendaPlot.PctColor.R = btnPctColor.BackColor.R
            LegendaPlot.PctColor.G = btnPctColor.BackColor.G
            LegendaPlot.PctColor.B = btnPctColor.BackColor.B

            'outline
            WindRoseOutline.bOutline = chkOutline.Checked
            ' List index 0..2 maps back to widths 1..3, the reverse of InitialiseOutline.
            WindRoseOutline.iWidth = cmbOutlineWidth.SelectedIndex + 1
            WindRoseOutline.OutlineColor.R = btnOutlineColor.BackColor.R
            WindRoseOutline.OutlineColor.G = btnOutlineColor.BackColor.G
            WindRoseOutline.OutlineColor.B = btnOutlineColor.BackColor.B

            Return True
        Catch ex As Exception
            IssueErrorMessage(("Error assigning levels." & vbCrLf) + ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Validates the two value boxes before AddLevel. Both must hold numbers and the final value
    ''' must be strictly greater: 5 and 10 pass, while 10 and 5, or 5 and 5, show a message and
    ''' return False.
    ''' </summary>
    Private Function bCheckLevel() As Boolean

        'controlla che gli intervalli siano validi per l'aggiunta
        'nella lista
        Dim bVal As Boolean = False

        If IsValidDouble(txtInitialValue, "Insert a numeric value for the initial level.", "Insert a numeric value for the initial level.", Nothing, 0, Double.MinValue, Double.MaxValue, "") = False Then Return False
        If IsValidDouble(txtFinalValue, "Insert a numeric value for the final level.", "Insert a numeric value for the final level.", Nothing, 0, Double.MinValue, Double.MaxValue, "") = False Then Return False

        Dim dIni As Double = CDbl(txtInitialValue.Text)
        If CDbl(txtFinalValue.Text) <= dIni Then
            MessageBox.Show("Initial level must be smaller than the final one.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf iLevelsIn < 1 Then
            bVal = True
        Else
            bVal = True
        End If

        Return bVal

    End Function

    ''' <summary>
    ''' Toggles between the two bound conventions; nothing is stored until bAssignLevels reads the
    ''' button text.
    ''' </summary>
    Private Sub btnG_GE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnG_GE.Click
        If btnG_GE.Text = ">=" Then
            btnG_GE.Text = ">"
            lblG_GE.Text = "<="
        Else
            btnG_GE.Text = ">="
            lblG_GE.Text = "<"
        End If
    End Sub

    ''' <summary>
    ''' The color picked here is the one AddLevel stores with the row.
    ''' </summary>
    Private Sub btnFillColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFillColor.Click
        PickColor(btnFillColor)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If bCheckLevel() Then
            AddLevel()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form closes only when bAssignLevels accepts every row; otherwise it stays open after its
    ''' message.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'assegna
        If bAssignLevels(False) = False Then Exit Sub

        'aggiorno il plot
        UpdateElements()

        'esce
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the list with the rows of a CSV file. The first line is skipped as a header, blank
    ''' lines are ignored, and each other line must split on commas into six fields: initial, final,
    ''' R, G, B and caption. A wrong field count stops reading with an error, and a 26th row stops
    ''' it with a warning; rows read before either stop stay in the list.
    ''' </summary>
    Public Sub LoadLevels(ByVal sFile As String)
        'carica gli intervalli dal file
        Dim iFil As Integer
        Dim sDAT As String 'stringa di input
        Dim sToken() As String
        Dim bInterruptLoop As Boolean = True
        Dim col As Color
        Try
            Dim sVal As String
            col = btnFillColor.BackColor
            iFil = FreeFile()

            'apro il file
            FileOpen(iFil, sFile, OpenMode.Input)

            'salto la riga di intestazione
            sDAT = LineInput(iFil)

            'svuota la listview
            lstViewLevels.Items.Clear()
            iLevelsIn = lstViewLevels.Items.Count

            bAddLevel = True

            'acquisizione dati
            While Not EOF(iFil) And bInterruptLoop
                sDAT = LineInput(iFil)
                If Trim(sDAT) <> String.Empty Then
                    'dati presenti
                    sToken = Split(sDAT, ",")
                    ' UBound 5 means six tokens, as in "0,5,255,0,0,Calm"; a caption containing a
                    ' comma adds tokens and the line is rejected.
                    If UBound(sToken) <> 5 Then
                        'numero dati errato
                        MessageBox.Show("Error reading the level file.", "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        FileClose(iFil)
                        bInterruptLoop = False
                        Exit While
                    End If
                    iLevelsIn += 1

                    'overflow di georose
                    If iLevelsIn > 25 Then
                        bInterruptLoop = False
                        MessageBox.Show("Too much intervals in file." & vbCrLf + Trim(sFile) + vbCrLf + "The max number of intervals is " & (25).ToString & vbCrLf + "the remaining will be skipped.", "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        FileClose(iFil)
                        ' Undoes the increment for the row that is not added, leaving the count at
                        ' 25.
                        iLevelsIn -= 1
                        Exit While
                    End If

                    'colore
                    sVal = sToken(2) + "," + sToken(3) + "," + sToken(4)
                    ' The fill button carries the color into ListViewMakeRow, which paints the
                    ' color cell from it. CInt throws on non-numeric text, and Color.FromArgb
                    ' throws on values outside 0..255; both end in the Catch.
                    btnFillColor.BackColor = Color.FromArgb(CInt(sToken(2)), CInt(sToken(3)), CInt(sToken(4)))

                    'aggiungo il record nella lista
                    ListViewMakeRow(lstViewLevels, sToken(0), sToken(1), sVal, sToken(5))

                End If
            End While


            FileClose(iFil)

            btnRemoveAll.Enabled = True
            btnRemove.Enabled = True


        Catch ex As Exception
            FileClose(iFil)
            IssueErrorMessage(("Error loading levels." & vbCrLf) + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Serves two buttons; cancelling the dialog leaves the list untouched.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click, btnLoadLevels.Click
        'carica i livelli da un file formattato .csv
        Dim LoadDlg As New OpenFileDialog
        LoadDlg.Filter = "Comma Separated Values (*.csv)|*.csv"
        LoadDlg.CheckFileExists = True
        LoadDlg.SupportMultiDottedExtensions = True
        LoadDlg.DefaultExt = "*.csv"


        If LoadDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LoadLevels(LoadDlg.FileName)
        Else
            LoadDlg = Nothing
            Exit Sub
        End If
        LoadDlg = Nothing

    End Sub

    ''' <summary>
    ''' Saving first runs bAssignLevels(False), so it commits every setting on the form to the
    ''' shared variables and stops on the same checks as OK; the file is then written from Ranges,
    ''' not from the list.
    ''' </summary>
    Private Sub btnSaveLevels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveLevels.Click
        'salva gli intervalli dalla griglia
        If iLevelsIn = 0 Then
            MessageBox.Show("Insert at least one interval before saving.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim sFile As String = String.Empty
        Dim SaveDlg As New SaveFileDialog
        SaveDlg.Filter = "WindRose PRO intervals file (*.csv)|*.csv"
        If SaveDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sFile = SaveDlg.FileName
        Else
            SaveDlg = Nothing
            Exit Sub
        End If
        SaveDlg = Nothing

        'Salva gli intervalli
        If sFile = String.Empty Then Exit Sub
        'aggiorno le ranges
        If bAssignLevels(False) = False Then Exit Sub

        Try
            'sono abbastanza sicuro che da qui in poi sFile non sia vuoto
            'e che contenga qualcosa
            Dim iFil As Integer
            iFil = FreeFile()
            FileOpen(iFil, sFile, OpenMode.Output)

            Dim sRec, sTit As String
            Dim iInterval As Integer
            'print dell'intestazione
            sTit = "InitialValue,FinalValue,FillR,FillG,FillB,Caption"
            ' The header is the line LoadLevels skips, and each record below has the six-field
            ' layout it expects.
            Print(iFil, sTit + vbCrLf)

            'print dei record
            For iInterval = 0 To iLevelsIn - 1
                ' Numbers use ToString with the current culture, and the caption is written
                ' without quotes.
                sRec = Ranges(iInterval).InitialValue.ToString & "," & _
                Ranges(iInterval).FinalValue.ToString + "," + _
                Ranges(iInterval).FillColor.R.ToString & "," & _
                Ranges(iInterval).FillColor.G.ToString & "," + _
                Ranges(iInterval).FillColor.B.ToString & "," & _
                Ranges(iInterval).Caption
                Print(iFil, sRec + vbCrLf)
            Next iInterval

            FileClose(iFil)

        Catch ex As Exception
            IssueErrorMessage(("Error saving the intervals file " & sFile & vbCrLf) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the shared iIntervals and Ranges, reading the first iIntervals
    ''' entries of Ranges. Each row's color passes through btnFillColor so ListViewMakeRow can paint
    ''' the color cell, which leaves the button showing the last row's color.
    ''' </summary>
    Public Sub LoadLevelsFromConfig()
        'carica gli intervalli dalla configurazione
        Try

            'svuota la listview
            lstViewLevels.Items.Clear()
            'prendo il numero di intervalli dalla configurazione
            iLevelsIn = iIntervals
            'at this point i should have the correct number of intervals

            'acquisizione dati
            bAddLevel = True
            ' With iIntervals 0 no rows are added.
            For i As Integer = 0 To iIntervals - 1
                'colore
                Dim sVal As String
                sVal = Ranges(i).FillColor.R.ToString + "," + Ranges(i).FillColor.G.ToString + "," + Ranges(i).FillColor.B.ToString
                btnFillColor.BackColor = Drawing.Color.FromArgb(Ranges(i).FillColor.R, Ranges(i).FillColor.G, Ranges(i).FillColor.B)

                'aggiungo il record nella lista
                ListViewMakeRow(lstViewLevels, Ranges(i).InitialValue.ToString, Ranges(i).FinalValue.ToString, sVal, Ranges(i).Caption)

            Next i
            btnRemoveAll.Enabled = True
            btnRemove.Enabled = True

        Catch ex As Exception
            IssueErrorMessage(("Error loading intervals." & vbCrLf) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The key goes to AccettaSoloNumeri as a character code, together with the box, which is also
    ''' stored in the shared tBox. The returned code is written back, and a code of 0 marks the key
    ''' handled so it is not typed.
    ''' </summary>
    Private Sub txtInitialValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInitialValue.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtInitialValue
        AccettaSoloNumeri(KeyAscii, tBox, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filtering as txtInitialValue_KeyPress, applied to the final value box.
    ''' </summary>
    Private Sub txtFinalValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFinalValue.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        tBox = txtFinalValue
        AccettaSoloNumeri(KeyAscii, tBox, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' PickColor receives the button whose BackColor holds the color; bAssignLevels reads the
    ''' choice back from that button.
    ''' </summary>
    Private Sub btnBackgroundColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackgroundColor.Click
        PickColor(btnBackgroundColor)
    End Sub

    ''' <summary>
    ''' Mirrors the outline flag as at load; the flag itself is written only by bAssignLevels.
    ''' </summary>
    Private Sub chkOutline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOutline.CheckedChanged
        cmbOutlineWidth.Enabled = chkOutline.Checked
        btnOutlineColor.Enabled = chkOutline.Checked

    End Sub

    Private Sub btnOutlineColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOutlineColor.Click
        PickColor(btnOutlineColor)
    End Sub

    Private Sub btnMinColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinColor.Click
        PickColor(btnMinColor)
    End Sub

    Private Sub btnMeanColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMeanColor.Click
        PickColor(btnMeanColor)
    End Sub

    Private Sub btnMaxColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaxColor.Click
        PickColor(btnMaxColor)
    End Sub

    Private Sub btnPctColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPctColor.Click
        PickColor(btnPctColor)
    End Sub

    Private Sub chkAutomaticCaption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutomaticCaption.CheckedChanged
        bAutomaticCaption = chkAutomaticCaption.Checked
    End Sub

    ''' <summary>
    ''' Both value handlers rebuild the caption from both boxes, so editing either keeps it current.
    ''' Turning the option on does not change the caption until the next edit.
    ''' </summary>
    Private Sub txtInitialValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInitialValue.TextChanged
        'aggiorno automaticamente l'etichetta
        If bAutomaticCaption Then txtCaption.Text = txtInitialValue.Text + " - " + txtFinalValue.Text
    End Sub

    ''' <summary>
    ''' Same caption rule as txtInitialValue_TextChanged.
    ''' </summary>
    Private Sub txtFinalValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinalValue.TextChanged
        'aggiorno automaticamente l'etichetta
        If bAutomaticCaption Then txtCaption.Text = txtInitialValue.Text + " - " + txtFinalValue.Text

    End Sub
End Class
