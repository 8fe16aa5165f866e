' Builds an Excel worksheet, using late-bound COM objects, that tabulates circular statistics that
' were already computed and stored at module level. The method adds a sheet and writes a bold
' header row. It then writes one row per interval and a final row for all data, autofits the
' columns and releases the sheet object. It reads shared module state (iSheets, iIntervals,
' Ranges, CircularStatistics), which must be filled before the call. Any exception is caught and
' shown to the user rather than passed on to the caller.
Partial Module modExcel2


#Region "Circular Statistics"
    ''' <summary>
    ''' oWorkBook is passed as Object, so every workbook and sheet call is resolved at run time;
    ''' sWorkSheet becomes the new sheet's name.
    ''' </summary>
    Private Sub CreateCircularStatisticsWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        'Write Circular Statistics table.
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim sRange As String
            Dim i As Integer, j As Integer
            Dim oWorkSheet As Object = Nothing
            Dim HeadersCircStats() As Object

            ' The new sheet is inserted after the worksheet at position iSheets.
            oWorkSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oWorkSheet.Name = sWorkSheet
            ' Lets the UI process pending messages after the sheet is created.
            Application.DoEvents()

            HeadersCircStats = New Object() {"Interval", "Counts", "Scalar average of direction (degrees)", "Scalar average of data (data units)", "Vector average of direction (degrees)",
                                             "Vector average of data (data units)", "Persistence", "Standard deviation of direction (degrees)",
                                             "Root mean square of data", "Variance of data", "Variance of the X component of data",
                                             "Variance of the Y component of data", "Covariance of the X and Y components of data", "Cross wind data variance", "Along wind data variance"}
            ' Despite the comment, i is the row index: row 1 holds headers and each loop pass
            ' advances it by one.
            i = 1 'File column
            For j = 1 To HeadersCircStats.GetUpperBound(0) + 1
                oWorkSheet.Cells(i, j).value = HeadersCircStats(j - 1)
            Next j

            'Format row header
            sRange = "O1"
            With oWorkSheet
                .Range("A1", sRange).Font.Bold = True
            End With

            'Add Circular Statistics values
            For iRange As Int16 = 0 To iIntervals
                'Interval
                i = i + 1
                j = 1
                Dim sFullRange As Object = "All data"
                If iRange <> iIntervals Then
                    ' The leading apostrophe makes Excel keep the label as text instead of
                    ' converting a value such as "1 - 2".
                    sFullRange = "'" & Ranges(iRange).InitialValue.ToString & " - " & Ranges(iRange).FinalValue.ToString
                End If
                oWorkSheet.Cells(i, j).value = sFullRange
                'Counts
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).iSampleNumber
                'Scalar average of direction (degrees)
                j = j + 1
                ' Every statistic is written as a string with three decimals in the current
                ' culture's format, so the column order must match the header order.
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rScalar_WD.ToString("f3")
                'Scalar average of data (data units)
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rScalar_WS.ToString("f3")
                'Vector average of direction (degrees)
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVector_WD.ToString("f3")
                'Vector average of data (data units)
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVector_WS.ToString("f3")
                'Persistence
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rPersistence.ToString("f3")
                'Standard deviation of direction (degrees)
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rWD_SD.ToString("f3")
                'Root mean square of data  (data units)
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rRMS_WS.ToString("f3")
                'Variance of data
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_WS.ToString("f3")
                'Variance of the X component of data
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_WSX.ToString("f3")
                'Variance of the Y component of data
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_WSY.ToString("f3")
                'Covariance of the X and Y components of data
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_WSXY.ToString("f3")
                'Cross wind data variance
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_CrossWS.ToString("f3")
                'Along wind data variance
                j = j + 1
                oWorkSheet.Cells(i, j).value = CircularStatistics(iRange).rVariance_AlongWS.ToString("f3")
            Next iRange

            oWorkSheet.Columns.AutoFit()
            Cursor.Current = Cursors.Default
            ' Releases the COM reference to the sheet; the workbook reference stays with the
            ' caller.
            releaseObject(oWorkSheet)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' The error is shown to the user and not rethrown, so rows written before the failure
            ' stay on the sheet.
            IssueErrorMessage("Error writing Circular Statistics worksheet." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub
#End Region

End Module
