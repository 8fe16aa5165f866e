Partial Module modExcel2


#Region "Monthly data distribution"
    ''' <summary>
    ''' Adds a sheet named sWorkSheet after sheet iSheets, with one row per month: its average and
    ''' the quantiles of MonthlyDataDistribution shown by the monthly chart. A month without data
    ''' (average -999) is marked "No data". Any failure is reported through IssueErrorMessage.
    ''' </summary>
    Private Sub CreateMonthlyDistributionWorkSheet(ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        'Write Monthly data distribution table.
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim oWorkSheet As Object = Nothing
            Dim sMonths() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
            ' The quantiles are indexed as the monthly chart indexes them.
            Dim iQuantiles() As Integer = {5, 25, 50, 75, 95}

            oWorkSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oWorkSheet.Name = sWorkSheet
            Application.DoEvents()

            oWorkSheet.Cells(1, 1).value = "Month"
            oWorkSheet.Cells(1, 2).value = "Average"
            For j As Integer = 0 To iQuantiles.GetUpperBound(0)
                oWorkSheet.Cells(1, j + 3).value = "Quantile " & iQuantiles(j).ToString & "%"
            Next j
            oWorkSheet.Range("A1", "G1").Font.Bold = True

            For iMonth As Integer = 0 To 11
                oWorkSheet.Cells(iMonth + 2, 1).value = sMonths(iMonth)
                If MonthlyAverage(iMonth) = -999 Then
                    oWorkSheet.Cells(iMonth + 2, 2).value = "No data"
                Else
                    oWorkSheet.Cells(iMonth + 2, 2).value = MonthlyAverage(iMonth).ToString("f3")
                    For j As Integer = 0 To iQuantiles.GetUpperBound(0)
                        oWorkSheet.Cells(iMonth + 2, j + 3).value = MonthlyDataDistribution(iMonth, iQuantiles(j)).ToString("f3")
                    Next j
                End If
            Next iMonth

            oWorkSheet.Columns.AutoFit()
            Cursor.Current = Cursors.Default
            releaseObject(oWorkSheet)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Monthly data distribution worksheet." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub
#End Region

End Module
