' Builds a two-column "Summary" worksheet inside an Excel workbook passed in as a late-bound COM
' object, so every member access is resolved at run time. The only routine here adds a new sheet,
' then writes one label/value pair per row, reading shared module state such as DataInfo,
' ExcelSelections, Filtering, Calms, Plot and EPW_Header. A single row counter is advanced before
' each pair, so optional blocks simply shift the rows below them. It also sets the module-level
' sPreTitle as a side effect when a title is shown. Errors are reported through IssueErrorMessage
' instead of being raised to the caller.
Partial Module modExcel2

    ''' <summary>
    ''' Labels go in column A and values in column B, starting at row 3 after a bold heading in row
    ''' 1, with row 2 left empty. oWorkBook is only read here and never released, while the new
    ''' sheet reference is handed to releaseObject on both the success path and the error path.
    ''' </summary>
    Private Sub CreateSummaryWorkSheet(oWorkBook As Object, sWorkSheet As String)
        Dim oWorkSheet As Object = Nothing
        Try

            ' The wait cursor is restored to the default at the end of the Try block and again in
            ' the Catch block, so an error does not leave it stuck.
            Cursor.Current = Cursors.WaitCursor

            oWorkSheet = Nothing

            ' Sheets.Add inserts the sheet before the active sheet. Setting Name raises an error
            ' if the workbook already has a sheet with that name or the name is invalid for Excel,
            ' and the error ends in the Catch block with an error message.
            oWorkSheet = oWorkBook.Sheets.Add
            oWorkSheet.Name = sWorkSheet

            Dim timenow As String

            Dim iRow As Integer, iCol As Integer

            ' Assigning Now() to a String formats the date and time with the current culture.
            ' Excel receives that text and may read it back as a date according to its own locale.
            timenow = Now()

            ' Lets pending window messages run, so the wait cursor is actually shown before the
            ' slower COM writes begin.
            Application.DoEvents()

            iRow = 1
            iCol = 1

            Dim sVersion As String
            sVersion = ProgramInfo.sNome & " - Copyright Zalronia srl (https://www.zalronia.com)"
            oWorkSheet.Cells(iRow, iCol).value = sVersion

            oWorkSheet.Cells(iRow, iCol).font.bold = True

            iRow = 3
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "File created on"

            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = timenow


            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Configuration file"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = sConfigurationFile


            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Input file"

            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = DataInfo.sFile

            ' Inside this block the third-variable and dates rows are always written, showing "Not
            ' used" when the feature is off. This keeps those labels present whenever Excel
            ' selections were used, unlike the other optional rows, which are left out entirely.
            If ExcelSelections.bUsed Then
                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Worksheet with data"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sSheet


                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Column with directions"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sDirection

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Column with data"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sData
                If ExcelSelections.bUseThirdVariable Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Column with 3rd variable"

                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sData2
                Else
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Column with 3rd variable"

                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = "Not used"
                End If

                ' VB string comparison treats Nothing like an empty string, so a dates column that
                ' is either unset or empty takes the "Not used" branch.
                If ExcelSelections.sDates <> Nothing Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Column with dates"


                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sDates

                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Date/time format"

                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = ExcelSelections.sDatesFormat

                Else

                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Column with dates"

                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = "Not used"

                End If


            End If

            ' And evaluates both operands. A caption that is only spaces counts as empty, so no
            ' Title row is written.
            If TitoloPlot.bShow And Trim(TitoloPlot.Caption) <> String.Empty Then

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Title"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = TitoloPlot.Caption

                ' sPreTitle is set only here. For example, a caption of "  Rose " gives "Rose - ".
                ' When no title row is written, sPreTitle keeps whatever value it already had.
                sPreTitle = Trim(TitoloPlot.Caption) & " - "

            End If

            If SubTitlePlot.bShow And Trim(SubTitlePlot.Caption) <> String.Empty Then
                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "SubTitle"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = SubTitlePlot.Caption

            End If

            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Total number of data"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = DataInfo.iTotalData.ToString

            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Number of valid data"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = DataInfo.iValidData.ToString

            Dim rTemp As Single

            iRow += 1
            iCol = 1

            ' Dividing the two integer counts with / gives a Double, which is then stored in a
            ' Single. For example, 900 valid out of 1000 total gives 90. A total of zero produces
            ' NaN or infinity instead of an exception, and that text is what gets written.
            rTemp = DataInfo.iValidData / DataInfo.iTotalData * 100

            oWorkSheet.Cells(iRow, iCol).value = "Percentage of valid data"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = rTemp.ToString

            ' The filtered count is shown only when date/time handling is in use and the date/time
            ' filter is applied.
            If bUseDateTime And DateTimeFilter.bApply Then
                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Number of data after date/time filtering"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = DataInfo.iFilteredData.ToString

            End If

            ' Every row in this block is written only when bHourly is set: time zone, each enabled
            ' filter bound, and the maximum data value.
            If bHourly Then
                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Time zone applied while reading the data"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = Other.rTimeZone.ToString


                If Filtering.bDirectionBelow Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Filtered directions below"


                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = Filtering.rDirectionBelow.ToString

                End If

                If Filtering.bDirectionAbove Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Filtered directions above"


                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = Filtering.rDirectionAbove.ToString

                End If


                If Filtering.bDataBelow Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Filtered data below"


                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = Filtering.rDataBelow.ToString

                End If

                If Filtering.bDataAbove Then
                    iRow += 1
                    iCol = 1

                    oWorkSheet.Cells(iRow, iCol).value = "Filtered data above"

                    iCol += 1

                    oWorkSheet.Cells(iRow, iCol).value = Filtering.rDataAbove.ToString

                End If

                ' Third-variable filter bounds are listed only when a third variable is in use,
                ' even if their own flags are set.
                If ExcelSelections.bUseThirdVariable Then
                    If Filtering.bThirdVariableBelow Then
                        iRow += 1
                        iCol = 1

                        oWorkSheet.Cells(iRow, iCol).value = "Filtered third variable below"

                        iCol += 1

                        oWorkSheet.Cells(iRow, iCol).value = Filtering.rThirdVariableBelow.ToString

                    End If

                    If Filtering.bThirdVariableAbove Then
                        iRow += 1
                        iCol = 1

                        oWorkSheet.Cells(iRow, iCol).value = "Filtered third variable above"

                        iCol += 1

                        oWorkSheet.Cells(iRow, iCol).value = Filtering.rThirdVariableAbove.ToString

                    End If

                End If

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Maximum value for data"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = DataInfo.rMaximumData.ToString

            End If

            If Calms.bUse Then

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Threshold for calms"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = Calms.rThreshols.ToString

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Number of calms"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = Calms.iNumber.ToString

                ' The calms percentage is based on the filtered count, not the valid count. For
                ' example, 50 calms out of 800 filtered data gives 6.25.
                rTemp = Calms.iNumber / DataInfo.iFilteredData * 100

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Percentage of calms"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = rTemp.ToString

            End If

            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Number of directions"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = Plot.iDirections.ToString

            iRow += 1
            iCol = 1

            oWorkSheet.Cells(iRow, iCol).value = "Number of data intervals"


            iCol += 1

            oWorkSheet.Cells(iRow, iCol).value = iIntervals.ToString

            ' Like the block above, the rotation row depends on bHourly, and it is placed after
            ' the direction and interval counts.
            If bHourly Then
                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Directions rotated of (deg)"


                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = Other.Rotation.ToString

            End If

            If bEPW Then
                ' Advancing by two rows leaves a blank row that separates the EPW header block
                ' from the statistics above it.
                iRow += 2
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "City"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sCity

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "State"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sState

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Country"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sCountry

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Data source"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sDataSource

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "WMO station code"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sWMO

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Longitude (degrees)"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sLongitude

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Latitude (degrees)"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sLatitude

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Elevation (m)"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sElevation

                iRow += 1
                iCol = 1

                oWorkSheet.Cells(iRow, iCol).value = "Time zone"

                iCol += 1

                oWorkSheet.Cells(iRow, iCol).value = EPW_Header.sTimeZone

            End If

            ' AutoFit runs only after every cell has been written, so the column widths fit the
            ' longest label and value actually present.
            oWorkSheet.Columns.AutoFit()

            Cursor.Current = Cursors.Default

            ' releaseObject is reached only if every write succeeded. Otherwise the Catch block
            ' releases the sheet, provided it was ever assigned.
            releaseObject(oWorkSheet)

        Catch ex As Exception
            ' The cursor is reset before the message is shown, so the user does not see the error
            ' dialog over a wait cursor.
            Cursor.Current = Cursors.Default

            IssueErrorMessage("Error writing Summary worksheet." & vbCrLf &
                                ex.Message)

            ' The check covers a failure in Sheets.Add itself, in which case no sheet reference
            ' exists to release.
            If oWorkSheet IsNot Nothing Then
                releaseObject(oWorkSheet)
            End If

        End Try

    End Sub


End Module
