Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Public Class ExcelTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub ExcelReportHoldsTheAnalysisSheets()
        Dim oRecords As New List(Of Object)
        ' These are the same 48 records as the chart tests: 8 directions and 10 speeds spread over
        ' about a year, so every month holds data.
        For i As Integer = 0 To 47
            oRecords.AddRange({#2021-01-01 00:00#.AddHours(i * 181), (i * 45) Mod 360, 1.0 + (i Mod 10)})
        Next
        LoadRecords(oRecords.ToArray)
        Analyse()
        ' Earlier boxes are dropped, so the only message left is the save confirmation.
        Messages.Clear()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "report.xlsx")
        If File.Exists(sFile) Then File.Delete(sFile)
        ' The dialog is answered only if this is armed before the menu click.
        ChooseFile(sFile)
        Click(Main.XLSToolStripMenuItem)

        Assert.Equal({"The Excel report has been saved as " & sFile}, Messages)
        Dim oBook As New XSSFWorkbook(sFile)
        Dim sSheets As List(Of String) = Enumerable.Range(0, oBook.NumberOfSheets).Select(Function(i) oBook.GetSheetName(i)).ToList()
        Console.WriteLine(String.Join("|", sSheets))
        For Each sSheet As String In {"Summary", "Distributions", "Joint frequencies", "Circular statistics", "Exceeding frequencies", "Monthly data distribution"}
            Assert.Contains(sSheet, sSheets)
        Next
        Dim oCircular As ISheet = oBook.GetSheet("Circular statistics")
        ' Row 0 holds headers and rows 1 to iIntervals hold the intervals, so the all-data row
        ' comes after them.
        Assert.Equal("All data", oCircular.GetRow(iIntervals + 1).GetCell(0).StringCellValue)
        Assert.Equal(48.0, oCircular.GetRow(iIntervals + 1).GetCell(1).NumericCellValue)
        Assert.Equal(CDbl(CircularStatistics(iIntervals).rScalar_WS), oCircular.GetRow(iIntervals + 1).GetCell(3).NumericCellValue, 3)
        Assert.Equal("0 - 5", oCircular.GetRow(1).GetCell(0).StringCellValue)
        Dim oMonthly As ISheet = oBook.GetSheet("Monthly data distribution")
        Assert.Equal("Jan", oMonthly.GetRow(1).GetCell(0).StringCellValue)
        ' In the monthly sheet, row 1 is January, column 1 its mean and column 6 its 95 %
        ' quantile.
        Assert.Equal(CDbl(MonthlyAverage(0)), oMonthly.GetRow(1).GetCell(1).NumericCellValue, 3)
        Assert.Equal(MonthlyDataDistribution(0, 95), oMonthly.GetRow(1).GetCell(6).NumericCellValue, 3)
        ' A drawing part on the Distributions sheet shows that a chart or picture was embedded
        ' there.
        Assert.NotEmpty(CType(oBook.GetSheet("Distributions"), XSSFSheet).GetRelations().OfType(Of XSSFDrawing)())
    End Sub

End Class
