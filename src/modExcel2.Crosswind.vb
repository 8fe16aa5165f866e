' Writes the crosswind analysis results to a new Excel worksheet through late-bound COM calls on
' the workbook object. It adds a sheet after the sheet at index iSheets and writes the design
' crosswind component and gust factor. It then branches on CrossWind.bSingleRunway: either one
' runway's statistics as label/value pairs in columns A and B, or one table row per evaluated
' orientation followed by a coverage chart. Everything is read from shared module state
' (CrossWind, Runway, iRunway, iRunwayPercentiles, sPreTitle), so the crosswind computation must
' have filled it first. Errors restore the cursor and are reported to the user rather than
' rethrown.
Imports System.Math

Partial Module modExcel2

    Private Sub CreateCrosswindWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        Try

            Cursor.Current = Cursors.WaitCursor

            Dim iRow, iCol As Integer
            ' Only the multiple-orientation branch passes this to the chart routine, and it is set
            ' to 50 again just before that call.
            Dim iOffset As Integer = 50

            Dim xlsChart As Object = Nothing

            'Add Sheet 2: Crosswind

            xlsChart = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            ' Excel rejects a duplicate or invalid sheet name with an exception, which ends in the
            ' catch block.
            xlsChart.Name = sWorkSheet
            ' Lets pending UI messages run during the COM work.
            Application.DoEvents()

            iRow = 1 : iCol = 1

            xlsChart.Cells(iRow, iCol).value = "Design crosswind component (user units)"
            iCol += 1
            ' Numbers are written as their ToString text, so they follow the current culture's
            ' formatting.
            xlsChart.Cells(iRow, iCol).value = CrossWind.dDCC.ToString
            iRow += 1

            iCol = 1
            xlsChart.Cells(iRow, iCol).value = "Gust factor"
            iCol += 1
            xlsChart.Cells(iRow, iCol).value = CrossWind.dGustFactor.ToString

            ' Single-runway layout starts at row 3, with the label in column A and its value in
            ' column B, and reads the record at Runway(iRunway).
            If CrossWind.bSingleRunway Then

                iRow += 1 : iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Runway orientation (degree)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = CrossWind.dRO.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Wind coverage"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dCoverage.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Maximum crosswind from left (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dCW_Left.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Maximum crosswind from right (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dCW_Right.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Average of absolute values of crosswind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dAverageCrosswind.ToString

                ' Writes one row per percentile, so dCrosswindDistribution must have at least as
                ' many elements as iRunwayPercentiles, index for index.
                For i As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                    iRow += 1 : iCol = 1
                    xlsChart.Cells(iRow, iCol).value = "Percentile " & iRunwayPercentiles(i).ToString & " of absolute values of crosswind (user units)"
                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dCrosswindDistribution(i).ToString
                Next

                iRow += 1 : iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Maximum headwind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dHeadwind.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Maximum tailwind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dTailwind.ToString
                iRow += 1

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Average of absolute values of headwind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dAverageHeadwind.ToString

                For i As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                    iRow += 1 : iCol = 1
                    xlsChart.Cells(iRow, iCol).value = "Percentile " & iRunwayPercentiles(i).ToString & " of absolute values of headwind (user units)"
                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(iRunway).dHeadwindDistribution(i).ToString
                Next

            Else

                ' Multiple-orientation layout puts the step on row 3, leaves row 4 blank and puts
                ' the header on row 5.
                iRow += 1 : iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Evaluating runway orientations with step (degree)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = CrossWind.dROS.ToString
                ' Skipping two rows places the header on row 5, where the chart range below
                ' starts.
                iRow += 2

                iCol = 1
                xlsChart.Cells(iRow, iCol).value = "Runway orientation (degree)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Wind coverage (%)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Max crosswind from left (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Max crosswind from right (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Average of absolute values of crosswind (user units)"
                ' The header needs 8 fixed columns plus two per percentile. With three percentiles
                ' that is 14 columns, and the data loop below must fill them in the same order.
                For i As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = "Percentile " & iRunwayPercentiles(i).ToString & " of absolute values of crosswind (user units)"
                Next

                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Max headwind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Max tailwind (user units)"
                iCol += 1
                xlsChart.Cells(iRow, iCol).value = "Average of absolute values of headwind (user units)"
                For i As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = "Percentile " & iRunwayPercentiles(i).ToString & " of absolute values of headwind (user units)"
                Next

                ' The row count is 360 / dROS rounded by CInt. A step of 10 gives 36 rows for 0 to
                ' 350 degrees, and a step of 7 gives 51.43, rounded to 51. Runway must hold that
                ' many entries. A zero step makes the quotient infinite, CInt throws, and the
                ' catch reports it.
                For i As Integer = 0 To CInt(360 / CrossWind.dROS) - 1

                    'Orientation

                    iRow += 1 : iCol = 1
                    ' The orientation is rebuilt from the index and step instead of being read
                    ' from the Runway record.
                    Dim dOrientation As Double = i * CrossWind.dROS
                    xlsChart.Cells(iRow, iCol).value = dOrientation.ToString

                    'Wind coverage

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dCoverage.ToString

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dCW_Left.ToString

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dCW_Right.ToString

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dAverageCrosswind.ToString

                    ' Same column order as the header: crosswind percentiles, then headwind,
                    ' tailwind and average headwind, then headwind percentiles.
                    For p As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                        iCol += 1
                        xlsChart.Cells(iRow, iCol).value = Runway(i).dCrosswindDistribution(p).ToString
                    Next

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dHeadwind.ToString

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dTailwind.ToString

                    iCol += 1
                    xlsChart.Cells(iRow, iCol).value = Runway(i).dAverageHeadwind.ToString

                    For p As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                        iCol += 1
                        xlsChart.Cells(iRow, iCol).value = Runway(i).dHeadwindDistribution(p).ToString
                    Next

                Next

                'Graphs

                Dim iRow1 As Integer = 5
                Dim iRow2 As Integer = iRow
                Dim sCol2 As String = "B"
                ' Covers the header row and the orientation and coverage columns. With a 10-degree
                ' step, data fills rows 6 to 41, giving "A5:B41".
                Dim sXAxisCoordinates As String = "A" & iRow1.ToString & ":" & sCol2 & iRow2.ToString
                Dim XAxisCoordinates As Object = xlsChart.Range(sXAxisCoordinates)

                iOffset = 50
                ' Excel chart-type code, handed to the chart routine as a Short.
                Dim iChartType As Integer = -4169

                ' Sheet, chart type, source range and the 5 and iOffset positioning arguments go
                ' to the chart routine, with a 600 by 400 size, a title prefixed by sPreTitle and
                ' the axis titles.
                WindRose_NET.InsertExcelChartNet_NEW(xlsChart,
                                                   CShort(iChartType), XAxisCoordinates,
                                                   5, CShort(iOffset), 600, 400, sPreTitle & "Wind coverage", "Orientation", "Wind coverage (%)")

                ' Drops this method's reference to the range COM object once the chart has been
                ' built.
                XAxisCoordinates = Nothing

            End If

            ' Runs after every cell is written so the column widths fit the longest labels.
            xlsChart.Columns.AutoFit()
            ' The sheet is handed to releaseObject after its last use here.
            releaseObject(xlsChart)

            Cursor.Current = Cursors.Default

        Catch Excep As Exception
            ' Resetting the cursor here as well keeps the wait cursor from staying on after a
            ' failure.
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Crosswind worksheet." & vbCrLf & Excep.Message)
        End Try

    End Sub

End Module
