Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

''' <summary>
''' Load opens DataInfo.sFile and lists its sheets. Choosing a sheet fills the column lists. Read
''' scans the rows into records through StoreReaderRecord and closes the form. The caller gets the
''' result through DataInfo.iValidData, nDatiNonValidi, ExcelSelections and bUseDateTime.
''' </summary>
Friend Class frmExcel
    Inherits System.Windows.Forms.Form

    ' It is the interface to read data on records from an Excel workbook (*.xls, *.xlsx): one
    ' record a row, with the direction, the data, an optional third variable and optional dates in
    ' the chosen columns. A first row whose direction is not a number holds the column names.

    Private Const sExcelDate As String = "(Excel date)"
    ''' <summary>
    ''' Set in Load; if opening fails it stays Nothing and btnRead stays disabled.
    ''' </summary>
    Private oBook As IWorkbook

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Leaving through Close reports no data to the caller.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click
        ' The form stays disabled while the loop calls DoEvents, so no second click or combo
        ' change can run during the read.
        Me.Enabled = False
        bLeggiExcel()
        Me.Enabled = True
        ' The form closes whether or not reading succeeded; the caller judges the result from
        ' DataInfo.iValidData.
        Me.Close()
    End Sub

    Private Sub frmExcel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip
        TTip.SetToolTip(btnRead, "Start reading the Excel file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.Active = True

        lblRecord.Visible = False
        cmbSheet.Items.Clear()
        btnRead.Enabled = False
        Me.Enabled = True

        cmbDatesFormat.Items.Clear()
        ' The first entry reads numeric cells as OLE dates and parses text in the current culture;
        ' the others are exact patterns parsed in the invariant culture.
        cmbDatesFormat.Items.AddRange(New Object() {sExcelDate, "dd/MM/yyyy HH:mm", "MM/dd/yyyy HH:mm", "yyyy-MM-dd HH:mm"})
        cmbDatesFormat.Text = sExcelDate

        Try
            Using oStream As New FileStream(DataInfo.sFile, FileMode.Open, FileAccess.Read)
                oBook = WorkbookFactory.Create(oStream)
            End Using
            For i As Integer = 0 To oBook.NumberOfSheets - 1
                cmbSheet.Items.Add(oBook.GetSheetName(i))
            Next
            ' Setting index 0 raises SelectedIndexChanged, which fills the column lists.
            cmbSheet.SelectedIndex = 0
            btnRead.Enabled = True
        Catch ex As Exception
            IssueErrorMessage("Error opening the Excel file " & DataInfo.sFile & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the sheet's columns as their letter and the text of the first row.
    ''' </summary>
    Private Sub cmbSheet_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSheet.SelectedIndexChanged

        ' An empty first row gives Nothing, and the lists are left empty.
        Dim oRow As IRow = oBook.GetSheetAt(cmbSheet.SelectedIndex).GetRow(0)
        Dim cmbColumns() As ComboBox = {cmbDirection, cmbData, cmbData2, cmbDates}
        For Each cmb As ComboBox In cmbColumns
            cmb.Items.Clear()
        Next
        If oRow Is Nothing Then Exit Sub
        ' LastCellNum is one past the last cell index, so a value of 4 lists columns A to D. When
        ' it is -1, Math.Max still lists column A.
        For j As Integer = 0 To Math.Max(oRow.LastCellNum - 1, 0)
            Dim sColumn As String = CellReference.ConvertNumToColString(j)
            If oRow.GetCell(j) IsNot Nothing Then sColumn = sColumn & " - " & oRow.GetCell(j).ToString
            For Each cmb As ComboBox In cmbColumns
                cmb.Items.Add(sColumn)
            Next
        Next
        For k As Integer = 0 To cmbColumns.GetUpperBound(0)
            ' The defaults are columns A, B, C and D in order. Math.Min caps each at the last
            ' item, so on a two-column sheet data2 and dates both default to B.
            cmbColumns(k).SelectedIndex = Math.Min(k, cmbColumns(k).Items.Count - 1)
        Next

    End Sub

    Private Sub bLeggiExcel()
        Try
            Dim WD, WS, rThird As Single
            Dim dtDate As Date
            Dim oSheet As ISheet = oBook.GetSheetAt(cmbSheet.SelectedIndex)
            Dim bDates As Boolean = chkDates.Checked

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The counts are reset before the loop, so a read that throws reports zero records.
            DataInfo.iValidData = 0
            nDatiNonValidi = 0
            lblRecord.Visible = True

            With ExcelSelections
                .bUsed = False
                .sFile = DataInfo.sFile
                .sSheet = cmbSheet.Text
                .sDirection = cmbDirection.Text
                .sData = cmbData.Text
                .bUseThirdVariable = chkThirdVariable.Checked
                .sData2 = If(chkThirdVariable.Checked, cmbData2.Text, Nothing)
                .sDates = If(bDates, cmbDates.Text, Nothing)
                .sDatesFormat = cmbDatesFormat.Text
            End With

            ' Starts at -1 so that iData + 1 is the count of stored records after the loop.
            Dim iData As Integer = -1
            ' LastRowNum is the zero-based index of the last row. Absent rows are skipped without
            ' being counted as invalid, and so is a header row.
            For i As Integer = 0 To oSheet.LastRowNum
                System.Windows.Forms.Application.DoEvents()
                If i Mod 20 = 0 Then lblRecord.Text = i.ToString
                Dim oRow As IRow = oSheet.GetRow(i)
                If oRow Is Nothing Then Continue For
                ' a first row without a numeric direction holds the column names
                If i = 0 And Not bNumber(oRow.GetCell(cmbDirection.SelectedIndex), WD) Then Continue For

                ' Reset for each row, so when the third variable is off every record stores 0.
                rThird = 0
                ' A direction outside 0 to 360, for example 365, makes the row invalid, as does
                ' any enabled column that cannot be read.
                If bNumber(oRow.GetCell(cmbDirection.SelectedIndex), WD) AndAlso bNumber(oRow.GetCell(cmbData.SelectedIndex), WS) AndAlso
                   WD >= 0 AndAlso WD <= 360 AndAlso
                   (Not chkThirdVariable.Checked OrElse bNumber(oRow.GetCell(cmbData2.SelectedIndex), rThird)) AndAlso
                   (Not bDates OrElse bDate(oRow.GetCell(cmbDates.SelectedIndex), dtDate)) Then
                    StoreReaderRecord(iData, WD, WS, rThird, bDates, dtDate)
                Else
                    nDatiNonValidi = nDatiNonValidi + 1
                End If
            Next

            DataInfo.iValidData = iData + 1
            bUseDateTime = bDates
            ' Marked used only when at least one record was stored.
            ExcelSelections.bUsed = DataInfo.iValidData > 0

        Catch ex As Exception
            IssueErrorMessage("Invalid Excel file." & vbCrLf & "Data will be not loaded." & vbCrLf & ex.Message)
            DataInfo.iValidData = 0
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            lblRecord.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' True when the cell holds a number, or a text that reads as one.
    ''' </summary>
    Private Function bNumber(oCell As ICell, ByRef rValue As Single) As Boolean
        If oCell Is Nothing Then Return False
        ' A formula counts only when its cached result is numeric; its value is taken without
        ' recalculation.
        If oCell.CellType = CellType.Numeric Or (oCell.CellType = CellType.Formula AndAlso oCell.CachedFormulaResultType = CellType.Numeric) Then
            rValue = CSng(oCell.NumericCellValue)
            Return True
        End If
        Dim sText As String = oCell.ToString
        ' Text is checked with IsNumeric and converted with CSng in the current culture; a blank
        ' cell's empty text fails.
        If Not IsNumeric(sText) Then Return False
        rValue = CSng(sText)
        Return True
    End Function

    ''' <summary>
    ''' True when the cell holds an Excel date, or a text that fits the date/time format.
    ''' </summary>
    Private Function bDate(oCell As ICell, ByRef dtValue As Date) As Boolean
        If oCell Is Nothing Then Return False
        If oCell.CellType = CellType.Numeric Then
            ' Any numeric cell is taken as an OLE Automation date serial, whatever format is
            ' chosen; the fraction .5 is noon.
            dtValue = Date.FromOADate(oCell.NumericCellValue)
            Return True
        End If
        Dim sFormat As String = Trim(cmbDatesFormat.Text)
        If sFormat = sExcelDate Or sFormat = String.Empty Then
            Return Date.TryParse(oCell.ToString, dtValue)
        End If
        ' The trimmed text must match the pattern exactly, so extra seconds or a missing leading
        ' zero make it fail.
        Return Date.TryParseExact(Trim(oCell.ToString), sFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtValue)
    End Function

End Class
