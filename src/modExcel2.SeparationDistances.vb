' Builds an Excel worksheet of odor separation distances through late-bound COM calls, for both
' the German and the Austrian empirical equations. Column A gets the notes on each equation's
' assumptions. Columns C and D get the source parameters, and below them sits a table with one row
' per wind direction sector. Two charts are then drawn from the table's X/Y columns. All figures
' come from shared state (Separation, Plot.iDirections, nAverageSpeed, rAverageSpeed,
' DataInfo.iFilteredData), which must already be filled before the sub runs. Any exception resets
' the cursor, releases the sheet and reports through IssueErrorMessage.
Partial Module modExcel2

    Private Sub CreateSeparationDistancesWorkSheet(oExc As Object, oWorkBook As Object, sWorkSheet As String)

        Dim iRow As Integer, iCol As Integer, iCols As Short
        ' Top and left placement values handed to InsertExcelChartNet_NEW for the first chart;
        ' each is raised by 100 before the second chart is placed.
        Dim iStartRow As Integer = 5
        Dim iStartCol As Integer = 50
        Dim oSheet As Object = Nothing
        Dim iZrow As Short
        Dim rDirection As Single, rSpeed As Single
        Dim LastRow As Integer
        Dim rangeFromCell As String, rangeToCell As String
        Dim rangeToChart As Object, rangeFromChart As Object
        Dim i As Integer

        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The new sheet is inserted directly after the worksheet at index iSheets.
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oSheet.Name = sWorkSheet
            ' Lets the Windows Forms message loop run so the UI can repaint while Excel works.
            System.Windows.Forms.Application.DoEvents()

            iRow = 1
            iCol = 1
            oSheet.Cells(iRow, iCol).value = "Empirical equations have been derived for ground-level or low-height sources"
            iRow += 2
            oSheet.Cells(iRow, iCol).value = "Assumptions for the German equation:"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Odor emission rate: [500,50000] ouE/s"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Sector wind frequency: [1,6] %"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Exceedance probability: [7,40] %"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Point source height used to derive the equation: 5 m"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Distances smaller than 50 m are set to 50 m"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "A source extention must be added for non point sources"
            iRow += 2
            oSheet.Cells(iRow, iCol).value = "Assumptions for the Austrian equation:"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Odor emission rate: [400,24000] ouE/s"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Sector wind frequency: < 16 %"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Sector average wind speed: < 4 m/s"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Exceedance probability: [3,24] %"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Point source height used to derive the equation: 6 m"
            iRow += 1
            oSheet.Cells(iRow, iCol).value = "Distances smaller than 100 m are set to 100 m"
            iRow += 2
            oSheet.Cells(iRow, iCol).value = "Consider the above assumptions when evaluating the results"

            ' The parameter block fills rows 1 to 5 of columns C (label) and D (value), beside the
            ' long notes in column A.
            iCols = 3
            iRow = 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "Odor emission rate (ouE/s)"
            iCol += 1
            ' Emission rate, probability and extension are written as text, while the source
            ' coordinates below are written as numbers.
            oSheet.Cells(iRow, iCol).value = Separation.rOER.ToString
            iRow += 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "Odor exceedance probability (%)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rProbability.ToString
            iRow += 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "Source extension (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rSourceExtension.ToString
            iRow += 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "X coordinate of source (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rXSource
            iRow += 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "Y coordinate of source (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rYSource
            ' Skipping row 6 puts the table header in row 7, across columns C to K; the chart
            ' ranges later depend on this layout.
            iRow += 2
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "Direction (degrees)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "Wind direction probability (%)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "Average wind speed (m/s)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "German distance (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "Austrian distance (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "X German (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "Y German (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "X Austrian (m)"
            iCol += 1
            oSheet.Cells(iRow, iCol).value = "Y Austrian (m)"

            ' Angular width of one sector, for example 360 / 16 = 22.5 degrees.
            rDirection = CSng(360 / Plot.iDirections)

            For iZrow = 0 To Plot.iDirections - 1

                ' Start angle of the sector; with 16 sectors, sector 3 gives 3 * 22.5 = 67.50.
                Dim rAngle As Single = iZrow * rDirection
                ' Data rows begin at row 8, one per sector from 0 to iDirections - 1.
                iRow += 1
                iCol = iCols
                oSheet.Cells(iRow, iCol).value = rAngle.ToString("f2")
                iCol += 1

                ' The value under the probability heading is nAverageSpeed(iZrow) as a percentage
                ' of DataInfo.iFilteredData; for example 250 of 5000 gives 5.000.
                rSpeed = CSng(nAverageSpeed(iZrow) / DataInfo.iFilteredData * 100)

                oSheet.Cells(iRow, iCol).value = rSpeed.ToString("f3")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = rAverageSpeed(iZrow).ToString("f3")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rDistanceG(iZrow).ToString("f1")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rDistanceA(iZrow).ToString("f1")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rXG(iZrow).ToString("f3")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rYG(iZrow).ToString("f3")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rXA(iZrow).ToString("f3")
                iCol += 1
                oSheet.Cells(iRow, iCol).value = Separation.rYA(iZrow).ToString("f3")

            Next iZrow

            ' A closing row labelled 360 repeats sector 0, so each plotted series ends at the
            ' point where it began.
            iRow += 1
            iCol = iCols
            oSheet.Cells(iRow, iCol).value = "360"
            iCol += 1

            rSpeed = CSng(nAverageSpeed(0) / DataInfo.iFilteredData * 100)

            oSheet.Cells(iRow, iCol).value = rSpeed.ToString("f3")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = rAverageSpeed(0).ToString("f3")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rDistanceG(0).ToString("f1")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rDistanceA(0).ToString("f1")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rXG(0).ToString("f3")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rYG(0).ToString("f3")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rXA(0).ToString("f3")
            iCol += 1
            oSheet.Cells(iRow, iCol).value = Separation.rYA(0).ToString("f3")


            ' Runs after every cell is written, so the widths account for the notes and the whole
            ' table.
            oSheet.Columns.AutoFit()

            ' Row 7 is the header row, so the chart ranges include the header text; with 16
            ' sectors the data runs to row 24.
            i = 7

            LastRow = iRow

            rangeFromCell = "H" & i.ToString & ":I" & LastRow.ToString
            rangeToCell = "J" & i.ToString & ":K" & LastRow.ToString
            rangeFromChart = oSheet.Range(rangeFromCell)
            rangeToChart = oSheet.Range(rangeToCell)

            ' iZrow is reused here only to pass the value 75 to the chart routine.
            iZrow = 75

            Call InsertExcelChartNet_NEW(oSheet, iZrow, rangeFromChart, iStartRow, iStartCol, 600, 400, sPreTitle & "Separation distances (German equation)", "X (m)", "Y (m)")

            ' Shifts the second chart so that it does not sit on top of the first.
            iStartRow += 100
            iStartCol += 100

            Call InsertExcelChartNet_NEW(oSheet, iZrow, rangeToChart, iStartRow, iStartCol, 600, 400, sPreTitle & "Separation distances (Austrian equation)", "X (m)", "Y (m)")


            ' The Range references are dropped before the sheet itself is released.
            rangeFromChart = Nothing
            rangeToChart = Nothing

            releaseObject(oSheet)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' The sheet is released only if Sheets.Add had already returned it before the failure.
            If oSheet IsNot Nothing Then releaseObject(oSheet)

            IssueErrorMessage("Error writing Separation Distances worksheet." & ControlChars.NewLine & ex.Message)

        End Try

        Exit Sub

    End Sub

End Module
