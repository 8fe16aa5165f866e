Imports System.Windows.Forms.DataVisualization.Charting

Public Class ChartTests

    Public Sub New()
        SetUp()
        Dim oRecords As New List(Of Object)
        For i As Integer = 0 To 47
            ' 181 hours is 7 days and 13 hours, so 48 records span about 354 days and reach every
            ' month of 2021. Directions cycle through 8 steps of 45 degrees, and speeds cycle 1 to
            ' 10.
            oRecords.AddRange({#2021-01-01 00:00#.AddHours(i * 181), (i * 45) Mod 360, 1.0 + (i Mod 10)})
        Next
        LoadRecords(oRecords.ToArray)
        Analyse()
        Click(Main.DrawToolStripMenuItem)
        ' Messages shown while loading, analysing and drawing are discarded, so the chart test can
        ' demand none.
        Messages.Clear()
    End Sub

    ''' <summary>
    ''' Opens the chart of the menu item; changes its title in the option grid and applies it; saves
    ''' it; returns its title and the Y values of its first series as they then stand.
    ''' </summary>
    Private Function OpenChart(oItem As ToolStripMenuItem, sPicture As String, ByRef sTitle As String) As Double()()
        Dim rValues()() As Double = Nothing
        Dim sShown As String = Nothing
        ' The handler runs while the chart window is shown modally. Ok applies the grid before the
        ' title and values are read.
        WhenShown(Of frmCharts)(Sub(f)
                                    CType(f.prgOptions.SelectedObject, LocalChartOptions).TitleText = "Changed title"
                                    f.btnOk.PerformClick()
                                    ' ChooseFile is armed before btnSave, so its timer answers the
                                    ' save dialog that btnSave opens.
                                    ChooseFile(sPicture)
                                    f.btnSave.PerformClick()
                                    sShown = f.Chart1.Titles(0).Text
                                    rValues = f.Chart1.Series(0).Points.Select(Function(p) p.YValues).ToArray()
                                    f.Close()
                                End Sub)
        ' The click returns only once the handler has closed the chart window, so sShown and
        ' rValues are filled by then.
        Click(oItem)
        sTitle = sShown
        Return rValues
    End Function

    <Fact>
    Public Sub EachDataChartShowsTheAnalysedNumbersAndIsSaved()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests")
        Dim oCharts As New Dictionary(Of CHtype, Double()())
        ' a stored title border and style that the options grid must keep when it is applied
        For Each c As CHtype In {CHtype.RawData, CHtype.TypicalDay, CHtype.DataColumn, CHtype.MonthlyDistribution}
            ChartOptions(c).iTitleBorderWidth = 2
            ChartOptions(c).cTitleTextStyle = TextStyle.Shadow
        Next
        For Each oItem As ToolStripMenuItem In {Main.RawDataToolStripMenuItem1, Main.TypicalDayToolStripMenuItem, Main.DataColumnsToolStripMenuItem, Main.MonthlyDistributionToolStripMenuItem1}
            ' Pictures are named chart0 to chart3 by the number of charts already opened.
            Dim sPicture As String = Path.Combine(sFolder, "chart" & oCharts.Count & ".png")
            If File.Exists(sPicture) Then File.Delete(sPicture)
            Dim sTitle As String = Nothing
            Dim rValues()() As Double = OpenChart(oItem, sPicture, sTitle)
            ' Results are keyed by ChartType, the global the program sets for the chart it opens.
            ' The asserts below read them by CHtype.
            oCharts(ChartType) = rValues
            Assert.Equal("Changed title", sTitle)
            Assert.Equal(2, ChartOptions(ChartType).iTitleBorderWidth)
            Assert.Equal(TextStyle.Shadow, ChartOptions(ChartType).cTitleTextStyle)
            ' These are the first four bytes of the PNG file signature, which proves the picture
            ' was saved as PNG.
            Assert.Equal({137, 80, 78, 71}, File.ReadAllBytes(sPicture).Take(4).Select(Function(b) CInt(b)).ToArray())
        Next
        ' None of the four charts, nor their saving, may show a message box.
        Assert.Empty(Messages)

        Assert.Equal(48, oCharts(CHtype.RawData).Length)
        ' The second record's speed is 1 + (1 Mod 10) = 2.0.
        Assert.Equal(2.0, oCharts(CHtype.RawData)(1)(0))
        ' The typical day has one point for each hour.
        Assert.Equal(24, oCharts(CHtype.TypicalDay).Length)
        ' A data column's height is the share of filtered records in that interval, as a
        ' percentage.
        Assert.Equal(100.0 * rCountsInterval(1) / DataInfo.iFilteredData, oCharts(CHtype.DataColumn)(1)(0), 3)
        Assert.Equal(12, oCharts(CHtype.MonthlyDistribution).Length)
        ' January's first Y value is its 95 % quantile.
        Assert.Equal(MonthlyDataDistribution(0, 95), oCharts(CHtype.MonthlyDistribution)(0)(0))
    End Sub

    <Fact>
    Public Sub MonthlyDistributionChartShowsTheQuantilesOfTheMonth()
        ' 101 January speeds from 1.0 to 11.0: the p % quantile is 1 + p / 10
        Dim oRecords As New List(Of Object)
        For i As Integer = 0 To 100
            ' 100 hours after 10 January 01:00 is 14 January 05:00, so every record falls in
            ' January.
            oRecords.AddRange({#2021-01-10 01:00#.AddHours(i), 90, 1.0 + i / 10})
        Next
        LoadRecords(oRecords.ToArray)
        Analyse()
        Dim rJanuary() As Double = Nothing
        WhenShown(Of frmCharts)(Sub(f)
                                    rJanuary = f.Chart1.Series(0).Points(0).YValues
                                    f.Close()
                                End Sub)
        Click(Main.MonthlyDistributionToolStripMenuItem1)
        ' the wick from 95 down to 5 %, the body from 25 to 75 %
        Assert.Equal({10.5, 1.5, 3.5, 8.5}, rJanuary)
    End Sub

    <Fact>
    Public Sub TypicalDayChartShowsTheHourlyMeansWithoutADateFilter()
        LoadRecords(#2021-01-04 05:00#, 90, 2.0, #2021-01-05 05:00#, 90, 4.0)
        Analyse()
        Dim rDirections(), rSpeeds() As Double
        WhenShown(Of frmCharts)(Sub(f)
                                    rDirections = f.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)).ToArray()
                                    rSpeeds = f.Chart1.Series(1).Points.Select(Function(p) p.YValues(0)).ToArray()
                                    f.Close()
                                End Sub)
        Click(Main.TypicalDayToolStripMenuItem1)
        Assert.Equal(90.0, rDirections.Max(), 3)
        ' Both records fall at hour 5 from direction 90, so that hour's mean speed is (2 + 4) / 2
        ' = 3.
        Assert.Equal(3.0, rSpeeds.Max(), 3)
    End Sub

    <Fact>
    Public Sub PowerCurveChartShowsTheTurbinesCurve()
        ' a new catalogue, without the turbines of another test
        WindRose_NET.My.MyProject.Forms.frmTurbines = Nothing
        Dim rPower() As Double = Nothing
        ChartOptions(CHtype.PowerCurve).iTitleBorderWidth = 2
        ' This handler is armed first because btnView in the catalogue opens the power curve while
        ' the catalogue is still shown.
        WhenShown(Of frmChartPowerCurve)(Sub(f)
                                             f.btnOk.PerformClick()
                                             rPower = f.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)).ToArray()
                                             f.Close()
                                         End Sub)
        ' the catalogue asks before it closes with the turbine unsaved
        MessageAnswer = DialogResult.OK
        WhenShown(Of frmTurbines)(Sub(f)
                                      f.txtBuilder.Text = "Acme"
                                      f.txtModel.Text = "AW-51"
                                      f.txtRatedPower.Text = "50"
                                      f.txtDiameter.Text = "20"
                                      f.txtSweptArea.Text = "314.16"
                                      f.txtMinHubHeight.Text = "20"
                                      f.txtMaxHubHeight.Text = "40"
                                      f.txtCutIn.Text = "3"
                                      f.txtRatedSpeed.Text = "11"
                                      f.txtCutOut.Text = "25"
                                      For Each oRow As DataGridViewRow In f.grdPowerCurve.Rows
                                          ' Power rises by 6.25 for each unit of speed above
                                          ' cut-in 3, reaching the rated 50 at speed 11, and is
                                          ' capped there.
                                          oRow.Cells(1).Value = Math.Min(50.0F, (CSng(oRow.Cells(0).Value) - 3) * 6.25F)
                                      Next
                                      f.btnAdd.PerformClick()
                                      ' The new turbine is the last one in the list.
                                      f.lstViewTurbines.Items(f.lstViewTurbines.Items.Count - 1).Selected = True
                                      f.btnView.PerformClick()
                                      f.Close()
                                  End Sub)
        Click(Main.TurbinesToolStripButton)

        ' Exactly one box appears: the catalogue's question on closing, answered OK.
        Assert.Equal({"Leave form without saving ?"}, Messages)
        Assert.Equal(CHtype.PowerCurve, ChartType)
        Assert.Equal(2, ChartOptions(CHtype.PowerCurve).iTitleBorderWidth)
        ' 23 points match speeds 3 to 25 in steps of 1. Index 4 is speed 7, and (7 − 3) × 6.25 =
        ' 25.
        Assert.Equal(23, rPower.Length)
        Assert.Equal(25.0, rPower(4))
    End Sub

End Class
