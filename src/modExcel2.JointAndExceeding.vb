' Writes two analysis worksheets into an Excel workbook through late-bound COM objects: a
' direction-by-interval table of joint frequencies, and a per-interval table of counts and
' exceeding frequencies with a chart. Each routine adds its sheet after the worksheet at position
' iSheets, writes a styled header row, fills data rows from module-level arrays (Ranges,
' rCombinedEvents, rCountsInterval, rCountsAbove), autofits the columns and releases the sheet.
' Errors are caught inside each routine, which resets the wait cursor and reports through
' IssueErrorMessage, so a failure in one sheet does not stop the caller.
Partial Module modExcel2


    Private Sub CreateJointWorkSheet(ByVal oWorkBook As Object,
                                        ByVal sWorkSheet As String)

        Try

            Dim iIndex As Integer,
            iLoop1 As Integer,
            iHIndex As Integer

            Dim oSheet As Object = Nothing

            Cursor.Current = Cursors.WaitCursor

            '/ Preparo e scrivo l'intestazione
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oSheet.Name = sWorkSheet

            '/ DoEvents
            Application.DoEvents()

            Dim fIncrement As Single,
                sFirstColumn As String,
                fValue As Single

            ' Angular step between direction rows; with Plot.iDirections = 8 the step is 45,
            ' giving rows 0, 45, …, 315.
            fIncrement = 360 / Plot.iDirections

            iIndex = 1
            iHIndex = 1
            ' Header row 1 starts at column B, leaving A1 empty above the direction column; one
            ' column per interval.
            For iLoop1 = 0 To iIntervals - 1
                ' The leading apostrophe makes Excel keep the label as text rather than parse a
                ' range such as 10 - 20 as a formula or date.
                sFirstColumn = "'" + Ranges(iLoop1).InitialValue.ToString + " - " + Ranges(iLoop1).FinalValue.ToString
                iHIndex = iHIndex + 1
                oSheet.Cells(iIndex, iHIndex).value = sFirstColumn
            Next

            ' After the loop iHIndex is the last header column, so this builds the end address of
            ' the header range, e.g. with 3 intervals column 4 on row 1.
            sFirstColumn = sGetLetters(iHIndex)
            sFirstColumn += iIndex.ToString
            With oSheet.Range("B1", sFirstColumn)
                With .Font
                    .Bold = True
                    .Color = ColorTranslator.ToOle(cFontColor)
                End With
                With .Interior
                    .Color = ColorTranslator.ToOle(cInteriorColor)
                End With
            End With

            '/ Scrivo i dati
            For iLoop1 = 0 To Plot.iDirections - 1
                ' Data starts on row 2; iIndex ends as the last written row, which the column A
                ' styling below relies on.
                iIndex = iIndex + 1
                fValue = iLoop1 * fIncrement
                iHIndex = 1
                oSheet.Cells(iIndex, iHIndex).value = fValue.ToString
                For iLoop2 = 0 To iIntervals - 1
                    iHIndex = iHIndex + 1
                    ' rCombinedEvents is indexed by direction first and interval second, matching
                    ' rows and columns of the sheet.
                    oSheet.Cells(iIndex, iHIndex).value = rCombinedEvents(iLoop1, iLoop2).ToString
                Next
            Next

            '/ Attribuisce gli stili
            With oSheet.Range("A2", "A" + iIndex.ToString)
                With .Font
                    .Bold = True
                    .Color = ColorTranslator.ToOle(cFontColor)
                End With
                With .Interior
                    .Color = ColorTranslator.ToOle(cInteriorColor)
                End With
            End With

            oSheet.Columns.AutoFit()

            Cursor.Current = Cursors.Default

            releaseObject(oSheet)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Joint Frequencies worksheet." + vbCrLf + ex.Message)
        End Try

    End Sub

    Private Sub CreateExceedingWorkSheet(ByVal oExc As Object,
                                         ByVal oWorkBook As Object,
                                         ByVal sWorkSheet As String)

        Try

            Dim iIndex As Integer,
                iFirstColumn As Integer,
                iHIndex As Integer

            Dim oSheet As Object = Nothing

            Cursor.Current = Cursors.WaitCursor

            Dim sFirstColumn As String

            iFirstColumn = 5

            ' sLastColumn is an Integer despite its prefix; it is only used as a number passed to
            ' the chart routine.
            Dim sLastColumn As Integer

            sLastColumn = 50

            '/ Preparo e scrivo l'intestazione
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oSheet.Name = sWorkSheet

            '/ DoEvents
            Application.DoEvents()

            Dim sTitles() As String

            ' Six titles fill row 1 columns A through F; the data loop below writes the same six
            ' columns in this order.
            sTitles = {"Interval",
                       "Counts",
                       "Frequency (%)",
                       "Value",
                        "Exceeding counts",
                        "Exceeding frequency (%)"}

            iIndex = 1
            iHIndex = 0
            ' kk is not declared here and so relies on implicit loop variable typing.
            For kk = 0 To UBound(sTitles)
                iHIndex = iHIndex + 1
                oSheet.Cells(iIndex, iHIndex).value = sTitles(kk)
            Next

            sFirstColumn = sGetLetters(iHIndex)
            sFirstColumn += iIndex.ToString
            With oSheet.Range("A1", sFirstColumn)
                With .Font
                    .Bold = True
                    .Color = ColorTranslator.ToOle(cFontColor)
                End With
                With .Interior
                    .Color = ColorTranslator.ToOle(cInteriorColor)
                End With
            End With

            Dim sIntervalText As String,
                fIntervalFrequency As Single,
                fIntervalExceedingFrequency As Single

            '/ Scrivo i dati
            iIndex = iIndex + 1
            iHIndex = 0
            For iLoop1 = 0 To iIntervals - 1
                iHIndex = iHIndex + 1
                sIntervalText = "'" + Ranges(iLoop1).InitialValue.ToString + " - " + Ranges(iLoop1).FinalValue.ToString
                oSheet.Cells(iIndex, iHIndex).value = sIntervalText
                iHIndex = iHIndex + 1
                oSheet.Cells(iIndex, iHIndex).value = rCountsInterval(iLoop1).ToString
                iHIndex = iHIndex + 1
                ' Percentage of filtered data in the interval, e.g. 25 counts out of 200 filtered
                ' values gives 12.5.
                fIntervalFrequency = (rCountsInterval(iLoop1) / DataInfo.iFilteredData) * 100.0!
                oSheet.Cells(iIndex, iHIndex).value = fIntervalFrequency.ToString
                iHIndex = iHIndex + 1
                ' The Value column repeats the interval's initial value so the chart can plot
                ' exceeding frequency against it.
                oSheet.Cells(iIndex, iHIndex).value = Ranges(iLoop1).InitialValue.ToString
                iHIndex = iHIndex + 1
                oSheet.Cells(iIndex, iHIndex).value = rCountsAbove(iLoop1).ToString
                iHIndex = iHIndex + 1
                fIntervalExceedingFrequency = (rCountsAbove(iLoop1) / DataInfo.iFilteredData) * 100.0!
                oSheet.Cells(iIndex, iHIndex).value = fIntervalExceedingFrequency.ToString
                ' After the last interval iIndex points one row past the data, hence iLastRow =
                ' iIndex - 1 below.
                iIndex = iIndex + 1
                iHIndex = 0
            Next

            oSheet.Columns.AutoFit()

            Dim iGraphColumn As Integer

            iGraphColumn = 4

            Dim sFirstGraphColumn As String, sSecondGraphColumn As String

            sFirstGraphColumn = sGetLetters(4)
            ' Selects column D (Value) and column F (Exceeding frequency, 4 + 2) as the chart's
            ' two series columns.
            sSecondGraphColumn = sGetLetters(iGraphColumn + 2)

            Dim iFirstRow As Integer, iLastRow As Integer

            ' The range starts at row 1 so the header titles are included with the values.
            iFirstRow = 1
            iLastRow = iIndex - 1

            Dim s1stValueColumn As String,
                s2ndValueColumn As String

            s1stValueColumn = sFirstGraphColumn + iFirstRow.ToString + ":" + sFirstGraphColumn + iLastRow.ToString
            s2ndValueColumn = sSecondGraphColumn + iFirstRow.ToString + ":" + sSecondGraphColumn + iLastRow.ToString

            Dim o1stValues As Object, o2ndValues As Object

            o1stValues = oSheet.Range(s1stValueColumn)

            o2ndValues = oSheet.Range(s2ndValueColumn)

            Dim oRange As Object

            ' Union is called on the Excel application object passed as oExc to join the two
            ' non-adjacent columns into one range for the chart.
            oRange = oExc.Union(o1stValues, o2ndValues)

            ' Gives 105 and 150, passed as Int16 arguments to InsertExcelChartNet_NEW.
            iFirstColumn = iFirstColumn + 100
            sLastColumn = sLastColumn + 100

            InsertExcelChartNet_NEW(oSheet,
                                75,
                                oRange,
                                CType(iFirstColumn, Int16),
                                CType(sLastColumn, Int16),
                                600, 400,
                                sPreTitle + "Exceeding frequencies",
                                "Directional variable (user units)", "Frequency (%)")

            ' Drops the range references before the sheet itself is released.
            o1stValues = Nothing
            o2ndValues = Nothing
            oRange = Nothing

            Cursor.Current = Cursors.Default

            releaseObject(oSheet)

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Exceeding Frequencies worksheet." + vbCrLf + ex.Message)
        End Try

    End Sub

End Module
