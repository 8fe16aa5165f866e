' Adds a worksheet to an Excel workbook through late-bound COM calls and fills it with sand-drift
' results that were already computed into the shared Sand and Plot state, so those must be filled
' in before the sub is called. The layout runs top to bottom: label/value rows for the calculation
' inputs and counts, a speed-class table, a direction-by-speed-class grid of event counts ending
' in each direction's drift potential, and finally the total and resultant drift figures. The
' worksheet reference is released on both success and failure. Errors are reported to the user and
' not rethrown.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports WindRose_NET.modSand

Partial Module modExcel2
#Region "Mappa Rose Creation Modules"
    Private Sub CreateSandMovementWorkSheet(oWorkBook As Object, sWorkSheet As String)

        Dim oWorkSheet As Object = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim iRow As Integer
            Dim iCol As Integer

            Dim AzimuthIncrement As Single

            ' The new sheet goes after the sheet at position iSheets, so iSheets must be a valid
            ' worksheet index in this workbook.
            oWorkSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            oWorkSheet.Name = sWorkSheet
            ' Lets the UI process pending messages while Excel is busy adding the sheet.
            Application.DoEvents()

            ' iRow and iCol act as a write cursor: each label goes in column 1, its value in
            ' column 2, and then the row advances.
            iRow = 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Calculation method" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.sMethod
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Anemometer height (m)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rAnemometerHeight.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Roughness length (m)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rRoughnessLength.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Time coefficient (%)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rTimeCoefficient.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Coefficient for converting speed to knots" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rWS2knots.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Total number of data analyzed" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.iTotal.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Number of data below threshold (12 knots)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.iBelowThreshold.ToString
            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Maximum wind speed at 10 m (knots)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rMaxSpeedKnots.ToString
            ' Stepping by two leaves one blank row before the speed-class table.
            iRow += 2 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Speed class (knots)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = "Average Speed (knots)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = "Weighting factor"
            ' The bound comes from rLowerBound, so rUpperBound, rAvgSpd and rWeightingFactor must
            ' each have at least as many elements.
            For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
                iRow += 1 : iCol = 1
                ' The leading apostrophe makes Excel store a range such as 12-20 as literal text
                ' rather than converting it.
                Dim outstring As String = "'" & Sand.rLowerBound(i).ToString & "-" & Sand.rUpperBound(i).ToString
                oWorkSheet.Cells(iRow, iCol).value = outstring : iCol += 1
                oWorkSheet.Cells(iRow, iCol).value = Sand.rAvgSpd(i).ToString
                iCol += 1
                oWorkSheet.Cells(iRow, iCol).value = Sand.rWeightingFactor(i).ToString
            Next
            iRow += 2 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Direction (degrees)"
            ' Writes one header column per speed class, in the same order the grid rows below fill
            ' them, then a final Drift Potential column.
            For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
                Dim outstring As String = "'" & Sand.rLowerBound(i).ToString & "-" & Sand.rUpperBound(i).ToString
                iCol += 1 : oWorkSheet.Cells(iRow, iCol).value = outstring
            Next
            iCol += 1 : oWorkSheet.Cells(iRow, iCol).value = "Drift Potential"


            ' Direction labels are evenly spaced: with 16 directions the increment is 22.5, giving
            ' rows 0, 22.5 … 337.5.
            AzimuthIncrement = 360 / Plot.iDirections
            For AzimuthIndex As Integer = 0 To Plot.iDirections - 1
                iRow += 1 : iCol = 1
                Dim sTemp As Single = AzimuthIndex * AzimuthIncrement
                oWorkSheet.Cells(iRow, iCol).value = sTemp.ToString
                For SpeedClass As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
                    ' iEvents is indexed as (speed class, direction), so its second dimension must
                    ' cover every direction index up to iDirections - 1.
                    iCol += 1 : oWorkSheet.Cells(iRow, iCol).value = Sand.iEvents(SpeedClass, AzimuthIndex).ToString
                Next
                iCol += 1
                oWorkSheet.Cells(iRow, iCol).value = Sand.rDriftPotential(AzimuthIndex).ToString
            Next
            iRow += 2 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Total Drift Potential (TDP)"
            iCol += 1 : oWorkSheet.Cells(iRow, iCol).value = Sand.rTotalDriftPotential.ToString

            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Resultant Drift Potential (RDP)"
            iCol += 1 : oWorkSheet.Cells(iRow, iCol).value = Sand.rResultantDriftPotential.ToString

            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "X Component of RDP" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rXComponent.ToString

            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Y Component of RDP" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rYComponent.ToString

            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "RDP/DP" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rRDPoverDP.ToString

            iRow += 1 : iCol = 1
            oWorkSheet.Cells(iRow, iCol).value = "Resultant Drift Direction (RDD)" : iCol += 1
            oWorkSheet.Cells(iRow, iCol).value = Sand.rResultantDriftDirection.ToString

            ' Column widths are fitted only after all cells are written, so the widest text in
            ' each column is included.
            oWorkSheet.Columns.AutoFit()
            releaseObject(oWorkSheet)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' The cursor is restored first, and the sheet is released only if it was created,
            ' since the failure may have happened before the Add call returned.
            Cursor.Current = Cursors.Default
            If oWorkSheet IsNot Nothing Then releaseObject(oWorkSheet)
            IssueErrorMessage("Error writing Sand Movement worksheet." & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region
End Module
