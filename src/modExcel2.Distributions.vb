' Fills a new worksheet with summary tables built from module-level results, laid out left to
' right, and adds a line chart for most optional tables. The first table totals rCombinedEvents
' per direction and, when bHourly is set, adds minimum, average and maximum speeds and plots them.
' The second table totals the same array per interval. A speed percentile table is added only for
' hourly data with more than 100 filtered values, and an autocorrelation table is added only when
' bAutocorrelationDone is set. iStartColumn moves the next table one blank column to the right,
' and each chart after the first is shifted 100 right and down so charts cascade. Any exception
' restores the cursor, releases the sheet and is reported through IssueErrorMessage.
Partial Module modExcel2
    ' Create the Distributions work sheet.
    '
    Private Sub CreateDistributionsWorkSheet(oExc As Object, oWorkBook As Object, sWorkSheet As String)
        ' Declared outside the Try so the Catch block can still release the sheet if it was
        ' created before the failure.
        Dim oWorkSheet As Object = Nothing
        Try
            ' The wait cursor is reset to the default on both the success path and the error path.
            Cursor.Current = Cursors.WaitCursor

            'Add Distributions worksheet
            Dim rowHeaders As Integer, columnHeaders As Integer  ' Row and column numbers
            Dim iChartX As Integer, iChartY As Integer
            Dim x As Single, f1 As Single, f2 As Single
            Dim LastCell As String, FirstCell As String
            Dim mycell As Object
            Dim sCell1 As String, sCell2 As String, iCol As Short
            Dim myRange As Object, myRange1 As Object, myRange2 As Object
            Dim iLastRow As Integer, iFirstRow As Integer, iStartColumn As Integer
            ' Top-left position of the first chart. Each later chart adds 100 to both values.
            iChartX = 5
            iChartY = 50
            oWorkSheet = Nothing

            ' The new sheet goes after the worksheet whose index is held in the module-level
            ' iSheets.
            oWorkSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oWorkSheet.Name = sWorkSheet
            Application.DoEvents()

            'Distributions
            LastCell = "D1"
            ' Column where the interval table starts, leaving one blank column after the direction
            ' table: A–D leaves E blank so it starts at F (6), and A–G leaves H blank so it starts
            ' at I (9).
            iStartColumn = 6
            rowHeaders = 1
            columnHeaders = 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "#Dir"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Direction(deg)"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "#Data"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Data(%)"
            If bHourly = True Then
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Minimum"
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Average"
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Maximum"
                ' LastCell must match the number of headers written so the bold and colour styling
                ' covers exactly the header row.
                LastCell = "G1"
                iStartColumn = 9
            End If

            mycell = Nothing
            mycell = oWorkSheet.Range("A1", LastCell)
            mycell.Font.Bold = True
            mycell.Font.Color = ColorTranslator.ToOle(cFontColor)
            mycell.Interior.Color = ColorTranslator.ToOle(cInteriorColor)

            ' Sector width in degrees. For example, 16 directions give 22.5, so direction 3 is
            ' written as 67.500.
            x = 360 / Plot.iDirections
            For j = 0 To Plot.iDirections - 1
                rowHeaders = rowHeaders + 1
                columnHeaders = 1
                ' Adds up every interval of row j of rCombinedEvents, giving the total event count
                ' for direction j.
                Dim iSumEvents = 0
                For i = 0 To iIntervals - 1
                    iSumEvents = iSumEvents + rCombinedEvents(j, i)
                Next i
                f1 = j * x
                ' Percentage of all filtered data, for example 50 of 400 gives 12.500. With zero
                ' filtered data, the Single division yields NaN or infinity instead of throwing.
                f2 = CSng(iSumEvents) / CSng(DataInfo.iFilteredData) * 100
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (j).ToString
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (f1).ToString("f3")
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (iSumEvents).ToString
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (f2).ToString("f3")
                If bHourly = True Then
                    columnHeaders = columnHeaders + 1
                    ' Speed statistics are indexed by direction, so each array must hold
                    ' iDirections entries.
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (rMinimumSpeed(j)).ToString
                    columnHeaders = columnHeaders + 1
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (rAverageSpeed(j)).ToString
                    columnHeaders = columnHeaders + 1
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (rMaximumSpeed(j)).ToString
                End If
            Next j
            'Draw a plot only if speed data are available (Hourly)
            If bHourly = True Then
                'Data plot (x axis is direction)
                iFirstRow = 1
                ' rowHeaders now holds the last data row, which is iDirections + 1.
                iLastRow = rowHeaders
                sCell1 = "B" + iFirstRow.ToString + ":" + "B" + iLastRow.ToString
                ' Column B supplies the direction values and E:G the three speed series. Union
                ' joins them into one non-contiguous range for the chart routine.
                sCell2 = "E" + iFirstRow.ToString + ":" + "G" + iLastRow.ToString
                myRange1 = oWorkSheet.Range(sCell1)
                myRange2 = oWorkSheet.Range(sCell2)
                myRange = oExc.Union(myRange1, myRange2)
                iCol = 75
                InsertExcelChartNet_NEW(oWorkSheet, iCol, myRange, iChartX, iChartY, 600, 400, (sPreTitle + "Minimum, maximum and average data values"), "Direction (degree)", "Percentage")
                myRange1 = Nothing
                myRange2 = Nothing
                myRange = Nothing
            End If

            'Interval distribution
            rowHeaders = 1
            ' The interval table starts back at row 1, beside the direction table.
            columnHeaders = iStartColumn
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "#Interval"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "From"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "To"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "#Data"
            columnHeaders = columnHeaders + 1
            oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Data(%)"

            ' The column number from sGetLetters is joined with the row number to form an A1-style
            ' address.
            FirstCell = sGetLetters(iStartColumn) + rowHeaders.ToString
            LastCell = sGetLetters(columnHeaders) + rowHeaders.ToString
            mycell = oWorkSheet.Range(FirstCell, LastCell)
            mycell.Font.Bold = True
            mycell.Font.Color = ColorTranslator.ToOle(cFontColor)
            mycell.Interior.Color = ColorTranslator.ToOle(cInteriorColor)

            rowHeaders = 1
            For ii = 0 To iIntervals - 1
                ' Starts one column before iStartColumn because each value write increments the
                ' column first.
                columnHeaders = iStartColumn - 1
                rowHeaders = rowHeaders + 1
                ' Sums column ii over all directions, which mirrors the per-direction total above.
                Dim iSumEvents = 0
                For j = 0 To Plot.iDirections - 1
                    iSumEvents = iSumEvents + rCombinedEvents(j, ii)
                Next j
                f2 = CSng(iSumEvents) / CSng(DataInfo.iFilteredData) * 100
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (ii).ToString
                columnHeaders = columnHeaders + 1
                ' Ranges must have at least iIntervals entries.
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (Ranges(ii).InitialValue).ToString
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (Ranges(ii).FinalValue).ToString
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (iSumEvents).ToString
                columnHeaders = columnHeaders + 1
                ' Unlike the direction table, this percentage is written without the "f3" format.
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = (f2).ToString
            Next ii
            ' After either the header or the loop, columnHeaders is iStartColumn + 4, so adding 2
            ' leaves one blank column before the next table.
            iStartColumn = columnHeaders + 2
            'Write speed percentile
            If DataInfo.iFilteredData * (1 / 100) > 1 And bHourly = True Then
                rowHeaders = 1
                columnHeaders = iStartColumn
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Data value"
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Percentage"
                FirstCell = sGetLetters(iStartColumn) + rowHeaders.ToString
                LastCell = sGetLetters(columnHeaders) + rowHeaders.ToString
                mycell = oWorkSheet.Range(FirstCell, LastCell)
                mycell.Font.Bold = True
                mycell.Font.Color = ColorTranslator.ToOle(cFontColor)
                mycell.Interior.Color = ColorTranslator.ToOle(cInteriorColor)
                ' Percentile indexes run from 0 to iMaxIndex in vSortedData.
                Dim iMaxIndex As Integer = DataInfo.iFilteredData - 1
                For i = 1 To 100
                    rowHeaders = rowHeaders + 1
                    Dim iIndex As Integer
                    ' Index for the i-th percentile. CInt rounds half to even: with iMaxIndex 250
                    ' and i = 1, 2.5 becomes 2, and i = 100 always reaches iMaxIndex.
                    iIndex = CInt(iMaxIndex * i * 0.01)
                    f1 = CSng(vSortedData(iIndex))
                    columnHeaders = iStartColumn
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (f1).ToString
                    columnHeaders = columnHeaders + 1
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (i).ToString
                Next i
                ' FirstCell and LastCell are reused here as bare column letters, not full
                ' addresses.
                FirstCell = sGetLetters(iStartColumn)
                LastCell = sGetLetters(iStartColumn + 1)
                iFirstRow = 1
                iLastRow = rowHeaders
                sCell1 = FirstCell + iFirstRow.ToString + ":" + FirstCell + iLastRow.ToString
                sCell2 = LastCell + iFirstRow.ToString + ":" + LastCell + iLastRow.ToString
                myRange1 = oWorkSheet.Range(sCell1)
                myRange2 = oWorkSheet.Range(sCell2)
                myRange = oExc.Union(myRange1, myRange2)
                iCol = 75
                ' Offsets this chart from the previous one so they do not overlap exactly.
                iChartX = iChartX + 100 : iChartY = iChartY + 100
                Dim name As String = sPreTitle + "Wind speed distribution"
                InsertExcelChartNet_NEW(oWorkSheet, iCol, myRange, iChartX, iChartY, 600, 400, name, "Wind speed (user units)", "Percentile")
                myRange1 = Nothing
                myRange2 = Nothing
                myRange = Nothing
                ' After the loop columnHeaders is iStartColumn + 1, so the next table starts after
                ' one blank column.
                iStartColumn = columnHeaders + 2
            End If

            'Autocorrelation
            If bAutocorrelationDone Then
                rowHeaders = 1
                columnHeaders = iStartColumn
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Distance"
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Autocorrelation"
                columnHeaders = columnHeaders + 1
                oWorkSheet.Cells(rowHeaders, columnHeaders).value = "Structure function"
                FirstCell = sGetLetters(iStartColumn) + rowHeaders.ToString
                LastCell = sGetLetters(columnHeaders) + rowHeaders.ToString
                mycell = oWorkSheet.Range(FirstCell, LastCell)
                mycell.Font.Bold = True
                mycell.Font.Color = ColorTranslator.ToOle(cFontColor)
                mycell.Interior.Color = ColorTranslator.ToOle(cInteriorColor)
                ' The bound is inclusive, so iAutocorrelationLength + 1 rows are written. Both
                ' rAutocorrelation and rStructureFunction must be indexable up to
                ' iAutocorrelationLength.
                For i = 0 To Other.iAutocorrelationLength
                    rowHeaders = rowHeaders + 1
                    columnHeaders = iStartColumn
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (i).ToString
                    columnHeaders = columnHeaders + 1
                    ' "E3" writes scientific notation with three decimals.
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (rAutocorrelation(i)).ToString("E3")
                    columnHeaders = columnHeaders + 1
                    oWorkSheet.Cells(rowHeaders, columnHeaders).value = (rStructureFunction(i)).ToString("E3")
                Next i
                ' The first chart pairs the distance column with the autocorrelation column next
                ' to it.
                FirstCell = sGetLetters(iStartColumn)
                LastCell = sGetLetters(iStartColumn + 1)
                iFirstRow = 1
                iLastRow = rowHeaders
                sCell1 = FirstCell + iFirstRow.ToString + ":" + FirstCell + iLastRow.ToString
                sCell2 = LastCell + iFirstRow.ToString + ":" + LastCell + iLastRow.ToString
                myRange1 = oWorkSheet.Range(sCell1)
                myRange2 = oWorkSheet.Range(sCell2)
                myRange = oExc.Union(myRange1, myRange2)
                iCol = 75
                iChartX = iChartX + 100 : iChartY = iChartY + 100
                InsertExcelChartNet_NEW(oWorkSheet, iCol, myRange, iChartX, iChartY, 600, 400, (sPreTitle + " Autocorrelation"), "Distance (user units)", "Coefficients (-)")
                ' The second chart pairs distance with the column two to the right, which is the
                ' structure function. It reuses the iCol value set above.
                FirstCell = sGetLetters(iStartColumn)
                LastCell = sGetLetters(iStartColumn + 2)
                iFirstRow = 1
                iLastRow = rowHeaders
                sCell1 = FirstCell + iFirstRow.ToString + ":" + FirstCell + iLastRow.ToString
                sCell2 = LastCell + iFirstRow.ToString + ":" + LastCell + iLastRow.ToString
                myRange1 = oWorkSheet.Range(sCell1)
                myRange2 = oWorkSheet.Range(sCell2)
                myRange = oExc.Union(myRange1, myRange2)
                iChartX = iChartX + 100 : iChartY = iChartY + 100
                InsertExcelChartNet_NEW(oWorkSheet, iCol, myRange, iChartX, iChartY, 600, 400, (sPreTitle + " Structure function"), "Distance (user units)", "Coefficients (user units)")
                myRange1 = Nothing
                myRange2 = Nothing
                myRange = Nothing
            End If

            'Autofill columns
            oWorkSheet.Columns.AutoFit()
            Cursor.Current = Cursors.Default

            ' Only the worksheet reference is released here. The workbook and the application
            ' object stay with the caller.
            releaseObject(oWorkSheet)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' The check is needed because the failure may happen before the sheet was assigned.
            If oWorkSheet IsNot Nothing Then releaseObject(oWorkSheet)
            Call IssueErrorMessage("Error writing Distributions worksheet." & vbCrLf & ex.Message)
        End Try
    End Sub

End Module
