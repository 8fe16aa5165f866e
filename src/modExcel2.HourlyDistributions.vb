' Two routines each add a worksheet to an open Excel workbook, write a table of hourly percentage
' distributions from TypicalDay into it, and chart that table. The direction routine puts one
' column per direction sector (rDirDist); the data routine puts one column per class interval from
' Ranges (rDataDist). Both write the headers in row 1 from column B and one row per hour allowed
' by DateTimeFilter.bHours. Both then pass the filled block to InsertExcelChartNet_NEW and release
' the sheet. The workbook must already hold at least iSheets worksheets, because each new sheet is
' inserted after that position.
Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Type

Partial Module modExcel2


    Private Sub CreateHourlyDistributionDirectionsWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        Try

            Dim oSheet, oRange As Object
            Dim iRow As Integer
            Dim iHeight As Integer = 50
            Dim iCol As Integer
            Dim i As Integer
            Dim iHour As Integer
            Dim sAddress, sColumn_Counter As String
            Dim start As Single

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'At beginning
            oSheet = Nothing
            ' The new sheet is placed after the worksheet at index iSheets. If sWorkSheet matches
            ' an existing sheet name, the name assignment raises an error and control goes to the
            ' Catch.
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oSheet.Name = sWorkSheet
            Application.DoEvents()


            'Write direction headers
            start = 360 / Plot.iDirections
            iRow = 1 'Start row
            iCol = 1
            ' Each header is the start angle of its sector. With 8 directions the step is 45, so
            ' the headers read 0, 45, … 315 in columns B to I.
            For i = 0 To Plot.iDirections - 1
                iCol += 1
                oSheet.Cells(iRow, iCol).value = (i * start).ToString
            Next
            sColumn_Counter = modExcel2.sGetLetters(iCol)
            sAddress = sColumn_Counter & iRow.ToString
            ' Only the header cells are styled. A1 stays blank as the corner above the hour
            ' labels.
            oRange = oSheet.Range("B1", sAddress)
            With oRange
                .Font.Bold = True
                .Font.Color = ColorTranslator.ToOle(modExcel2.cFontColor)
                .Interior.Color = ColorTranslator.ToOle(modExcel2.cInteriorColor)
            End With

            ' The array index i always runs 0–23; only the written label shifts. With bTime0023
            ' False, index 0 is labelled 1 and index 23 is labelled 24. Filtered-out hours get no
            ' row, so the written rows stay contiguous.
            For i = 0 To 23
                iHour = i
                If DateTimeFilter.bHours(i) Then
                    If Not DateTimeFilter.bTime0023 Then
                        iHour = i + 1
                    End If

                    iRow += 1
                    iCol = 1
                    oSheet.Cells(iRow, iCol).value = iHour.ToString
                    For j = 0 To Plot.iDirections - 1
                        iCol += 1
                        ' Values are read as rDirDist(direction, hour index).
                        oSheet.Cells(iRow, iCol).value = TypicalDay.rDirDist(j, i).ToString
                    Next
                End If
            Next

            Dim iFirstRow As Integer = 1
            Dim iLastRow As Integer = iRow
            sColumn_Counter = sGetLetters(iCol)
            ' The chart source runs from A1 to the last written cell. If no hour passes the
            ' filter, iCol still holds the last header column, so the range covers only the header
            ' row.
            sAddress = "A" & iFirstRow.ToString & ":" & sColumn_Counter & iLastRow.ToString
            oRange = oSheet.Range(sAddress)

            iHeight = 50  'Chart Height
            'Insert chart of Hourly Patterns
            InsertExcelChartNet_NEW(oSheet, 53, oRange, 5, iHeight, 600, 400, sPreTitle & "Hourly direction distribution", "Hour", "Percentage")

            oSheet.Columns.AutoFit()

            ' The sheet's COM reference is released only after charting and AutoFit have finished
            ' with it.
            releaseObject(oSheet)

            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Hourly direction distribution worksheet." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub
    Private Sub CreateHourlyDistributionDataWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        Try
            Dim oSheet, oRange As Object
            Dim iRow As Integer
            Dim iHeight As Integer = 50
            Dim iCol As Integer
            Dim iHour As Integer
            Dim sAddress, sColumn_Counter As String
            Dim start As Single

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'At beginning
            oSheet = Nothing
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oSheet.Name = sWorkSheet
            Application.DoEvents()

            'Write class interval headers
            start = 360 / Plot.iDirections
            iRow = 1 'Start row
            iCol = 1
            For i = 0 To iIntervals - 1
                iCol += 1
                ' The leading apostrophe makes Excel store each "initial - final" label as text
                ' instead of interpreting it.
                oSheet.Cells(iRow, iCol).value = "'" & Ranges(i).InitialValue.ToString & " - " & Ranges(i).FinalValue.ToString
            Next
            sColumn_Counter = modExcel2.sGetLetters(iCol)
            sAddress = sColumn_Counter & iRow.ToString
            oRange = oSheet.Range("B1", sAddress)
            With oRange
                .Font.Bold = True
                .Font.Color = ColorTranslator.ToOle(modExcel2.cFontColor)
                .Interior.Color = ColorTranslator.ToOle(modExcel2.cInteriorColor)
            End With

            ' Same hour filtering and labelling as the direction sheet, but each row here has
            ' iIntervals columns.
            For i = 0 To 23
                iHour = i
                If DateTimeFilter.bHours(i) Then
                    If Not DateTimeFilter.bTime0023 Then
                        iHour = i + 1
                    End If
                    iCol = 1

                    iRow += 1
                    oSheet.Cells(iRow, iCol).value = iHour.ToString
                    For j = 0 To iIntervals - 1
                        iCol += 1
                        ' Values are read as rDataDist(interval, hour index).
                        oSheet.Cells(iRow, iCol).value = TypicalDay.rDataDist(j, i).ToString
                    Next
                End If
            Next

            ' Here AutoFit runs before the chart is inserted.
            oSheet.Columns.AutoFit()

            Dim iFirstRow As Integer = 1
            Dim iLastRow As Integer = iRow
            sColumn_Counter = sGetLetters(iCol)
            sAddress = "A" & iFirstRow.ToString & ":" & sColumn_Counter & iLastRow.ToString
            oRange = oSheet.Range(sAddress)

            'Insert chart of Hourly Patterns
            iHeight = 50  'Chart Height
            InsertExcelChartNet_NEW(oSheet, 53, oRange, 5, iHeight, 600, 400, sPreTitle & "Hourly data distribution", "Hour", "Percentage")
            oRange = Nothing

            releaseObject(oSheet)

            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' On any failure the cursor is restored and a message is shown. Cells already written
            ' stay on the new sheet.
            Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Hourly data distribution worksheet." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub
End Module
