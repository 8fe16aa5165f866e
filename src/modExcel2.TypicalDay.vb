' Writes the typical-day statistics into a new Excel worksheet and charts them, reading only from
' module-level state: Plot for the direction count, TypicalDay for the per-hour arrays,
' ExcelSelections for the third-variable switch and DateTimeFilter for the hour selection and
' labelling. A header row is written first, then one row for each selected hour, and then two
' scatter charts are built from those rows. The chart ranges are fixed column letters, so they
' rely on the header order written above, which changes when the third variable is enabled.
#Region "Imports"

Imports System.Math
Imports System.Threading.Thread

#End Region ' Imports

Partial Module modExcel2

#Region "Properties"

#End Region ' Properties

#Region "Metodi"

    ''' <summary>
    ''' Adds the sheet after the worksheet at index iSheets, fills it, and then inserts two charts.
    ''' Any exception resets the cursor and is reported rather than rethrown.
    ''' </summary>
    Private Sub CreateTypicalDayWorkSheet(oExc As Object, oWorkBook As Object, sWorkSheet As String)
        ' Purpose: prepare Typical Day worksheet and Chart
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim iRow As Integer
            Dim iCol As Integer
            ' Top position passed to both charts.
            Dim rFirstChartRow As Integer = 50
            ' Width of one direction sector in degrees. For example, 16 directions give 22.5, so
            ' sector index 4 is reported as 90.
            Dim rAngleStep As Single = 360.0# / Plot.iDirections
            Dim oSheet As Object = Nothing

            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))

            oSheet.Name = sWorkSheet
            ' Lets the UI process pending messages after the rename, before the long sequence of
            ' cell writes.
            System.Windows.Forms.Application.DoEvents()

            iRow = 1 : iCol = 1
            With oSheet.Cells(iRow, iCol)
                .value = "Hour"
            End With
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Counts"
            End With
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Modal direction"
            End With
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Average direction"
            End With
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Average data"
            End With
            ' Optional columns are inserted in the middle of the layout, so when the third
            ' variable is on, the later columns shift right by one.
            If ExcelSelections.bUseThirdVariable Then
                iCol += 1
                With oSheet.Cells(iRow, iCol)
                    .value = "Average 3rd variable"
                End With
            End If
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Direction standard deviation"
            End With
            iCol += 1
            With oSheet.Cells(iRow, iCol)
                .value = "Data standard deviation"
            End With
            If ExcelSelections.bUseThirdVariable Then
                iCol += 1
                With oSheet.Cells(iRow, iCol)
                    .value = "3rd variable standard deviation"
                End With
            End If

            ' Format first row as bold
            Dim sRange As String = sGetLetters(iCol) & iRow.ToString
            ' The range runs from A1 to the last column written in the header row, so it covers
            ' the optional columns only when they exist.
            Dim oHeaderCells As Object = oSheet.Range("A1", sRange)
            oHeaderCells.Font.Bold = True
            oHeaderCells.Font.Color = ColorTranslator.ToOle(cFontColor)

            With oHeaderCells.Interior
                .Color = ColorTranslator.ToOle(cInteriorColor)
            End With

            ' Hours not selected by the filter write no row, so sheet rows are packed together and
            ' do not map to hours directly.
            For iHour As Integer = 0 To 23
                If DateTimeFilter.bHours(iHour) Then
                    iRow += 1 : iCol = 0

                    Dim nHour As Integer = iHour
                    ' Hour labels are 1 to 24 instead of 0 to 23 unless the 00–23 convention is
                    ' selected. For example, index 0 is then labelled 1.
                    If Not DateTimeFilter.bTime0023 Then
                        nHour = iHour + 1
                    End If
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = nHour.ToString
                    End With
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = TypicalDay.iCounts(iHour).ToString
                    End With
                    ' calc typical modal direction for this hour
                    Dim iModalDirIdx As Integer = -1
                    ' Starting at -1 means the first direction always becomes the candidate, even
                    ' when every count is zero.
                    Dim iModalIdxCnt As Integer = -1
                    For iDirIdx As Integer = 0 To Plot.iDirections - 1
                        ' The distribution holds percentages, so the percentage is converted back
                        ' to a count. For example, 25 percent of 40 rounds to 10. Because the
                        ' comparison is strict, ties keep the lowest direction index.
                        Dim rCountDir As Integer = CInt(TypicalDay.rDirDist(iDirIdx, iHour) * TypicalDay.iCounts(iHour) / 100.0!)
                        If rCountDir > iModalIdxCnt Then
                            iModalDirIdx = iDirIdx
                            iModalIdxCnt = rCountDir
                        End If
                    Next
                    ' The value -999 remains only when the direction loop does not run at all.
                    Dim rModalDir As Single = -999.0#
                    If iModalDirIdx >= 0 Then
                        rModalDir = iModalDirIdx * rAngleStep
                    End If
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = rModalDir.ToString
                    End With
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = TypicalDay.dAveWD(iHour).ToString
                    End With
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = TypicalDay.rAveWS(iHour).ToString
                    End With
                    If ExcelSelections.bUseThirdVariable Then
                        iCol += 1
                        With oSheet.Cells(iRow, iCol)
                            .value = TypicalDay.rAve3rdVar(iHour).ToString
                        End With
                    End If
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = TypicalDay.rStdDevWD(iHour).ToString
                    End With
                    iCol += 1
                    With oSheet.Cells(iRow, iCol)
                        .value = TypicalDay.rStdDevWS(iHour).ToString
                    End With
                    If ExcelSelections.bUseThirdVariable Then
                        iCol += 1
                        With oSheet.Cells(iRow, iCol)
                            .value = TypicalDay.rStdDev3rdVar(iHour).ToString
                        End With
                    End If
                End If
            Next iHour

            ' Columns are fitted after all values are written, so the widths account for the data
            ' rows as well as the headers.
            oSheet.Columns.AutoFit

            ' Create chart
            '
            ' Creating a selection:
            ' 1. All columns
            ' 2. columns D to F
            ' without using Ctrls. ChartWizard needs one contiguous range.
            ' 1st union gives...
            ' column A band1 to A last row (the labels)
            ' 2nd union gives the bands for the average direction in column D, the average data in column E and
            ' the average 3rd variable in column F. This is a non-contiguous area
            Dim iCol1 As Integer = 1
            ' After the loop, iRow equals 1 plus the number of selected hours, which is the last
            ' data row.
            Dim iRow2 As Integer = iRow

            ' iCol1 is used here as a row number, so every selection starts at row 1 and includes
            ' the header cells.
            Dim sSel1 As String = "A" & iCol1.ToString & ":A" & iRow2.ToString
            Dim sSel2 As String = "D" & iCol1.ToString & ":"
            If ExcelSelections.bUseThirdVariable Then
                sSel2 = sSel2 & "F" & iRow2.ToString
            Else
                sSel2 = sSel2 & "E" & iRow2.ToString
            End If
            Dim oRange1 As Object = oSheet.Range(sSel1)
            Dim oRange2 As Object = oSheet.Range(sSel2)
            Dim oRange3 As Object = oExc.Union(oRange1, oRange2)

            ' The value -4169 is commented as xlXYScatter, and both charts use it.
            Dim oChartType As Integer = -4169 ' xlXYScatter
            InsertExcelChartNet_NEW(oSheet, oChartType, oRange3, 5, rFirstChartRow, 600, 400, _
              sPreTitle & "Typical day", "Hour", "Average value")

            ' modal wind direction graph
            sSel2 = "C" & iCol1.ToString & ":C" & iRow2.ToString
            ' With the third variable on, E:F holds the average data and the average third
            ' variable. Without it, column F holds direction standard deviation, so the selection
            ' stops at E.
            Dim sSelX As String = "E" & iCol1.ToString & ":"
            If ExcelSelections.bUseThirdVariable Then
                sSelX = sSelX & "F" & iRow2.ToString
            Else
                sSelX = sSelX & "E" & iRow2.ToString
            End If
            oRange2 = oSheet.Range(sSel2)
            Dim oRange4 As Object = oSheet.Range(sSelX)
            oRange3 = oExc.Union(oRange1, oRange2, oRange4)
            ' The second chart uses the same size arguments as the first, with a horizontal offset
            ' of 5 + 600 + 5, which is the first chart's offset plus its width plus the same 5
            ' gap.
            InsertExcelChartNet_NEW(oSheet, oChartType, oRange3, 5 + 600 + 5, rFirstChartRow, 600, 400, _
              sPreTitle & "Typical day (Modal WD)", "Hour", "Average value")

            ' Cleanup:
            oRange1 = Nothing
            oRange2 = Nothing
            oRange3 = Nothing
            ' The sheet is handed to releaseObject, while the ranges are only set to Nothing.
            releaseObject(oSheet)

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' The cursor is restored on the failure path too, because the success-path reset is
            ' skipped when an exception is thrown.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Typical day worksheet." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub

#End Region ' Methods


End Module
