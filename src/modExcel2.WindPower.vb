' Writes the wind power results held in WindPower into a new sheet of an Excel workbook driven
' through late-bound COM objects. Column A takes the labels. Column B takes the site inputs,
' turbine inputs and single results. Below them, columns B and C compare the fits based on average
' and standard deviation with those from the maximum likelihood estimator. When more than 100
' filtered records exist and bHourly is True, it also fills a 100-row table of PowerInAir samples
' in columns E and F and charts it. WindPower, DataInfo, iSheets, bHourly, sPreTitle and the two
' colours are not declared here and must hold their values before the call.
Imports System.Math
Imports System.Drawing
Imports QlmLicenseLib

Partial Module modExcel2
#Region "Wind power"
    ''' <summary>
    ''' oExc and oWorkBook are plain Objects, so every Excel member below is resolved at run time; a
    ''' misspelt member fails only when that line runs, and the Catch block reports it.
    ''' </summary>
    Private Sub CreateWindPowerWorkSheet(ByVal oExc As Object, ByVal oWorkBook As Object, ByVal sWorkSheet As String)
        Try
            ' The wait cursor is reset to the default on both the normal path and the error path,
            ' so no exit leaves it showing.
            Cursor.Current = Cursors.WaitCursor
            Dim iRow, iColumn As Integer
            Dim oSheet As Object = Nothing
            Dim iStartXPos As Integer = 5
            Dim iStartYPos As Integer = 50

            ' The new sheet is placed after the worksheet whose index is iSheets, and it takes the
            ' name passed in sWorkSheet.
            oSheet = oWorkBook.Sheets.Add(After:=oWorkBook.Worksheets(iSheets))
            With oSheet
                .Name = sWorkSheet
            End With
            ' Lets the UI process pending messages after the sheet is created, before the long run
            ' of cell writes.
            System.Windows.Forms.Application.DoEvents()

            ' Every block below sets iRow and then resets iColumn to 1, so labels go in column A
            ' and values in B (and C in the comparison section). Each value is written as the text
            ' from ToString, so its number format follows the current culture.
            iRow = 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Anemometer height (m)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rAnemometerHeight.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Hub height (m)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rHubHeight.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Extrapolation method"
            iColumn = iColumn + 1
            ' Index 0 selects the logarithmic method, and any other index selects the exponential
            ' one. Both branches fill the same row, so the rows below do not shift.
            If WindPower.iExtrapolationTypeIndex = 0 Then
                oSheet.Cells(iRow, iColumn).value = "Logarithm"
            Else
                oSheet.Cells(iRow, iColumn).value = "Exponential"
            End If
            ' The fourth row carries the one parameter of the chosen method: the roughness length
            ' for index 0, otherwise the exponent. The other parameter is not written.
            If WindPower.iExtrapolationTypeIndex = 0 Then
                iRow = iRow + 1
                iColumn = 1
                oSheet.Cells(iRow, iColumn).value = "Roughness length (m)"
                iColumn = iColumn + 1
                oSheet.Cells(iRow, iColumn).value = WindPower.rRoughnessLength.ToString
            Else
                iRow = iRow + 1
                iColumn = 1
                oSheet.Cells(iRow, iColumn).value = "Exponent"
                iColumn = iColumn + 1
                oSheet.Cells(iRow, iColumn).value = WindPower.rExponent.ToString
            End If
            ' From the shear coefficient on, rows follow a fixed order. Row 5 is the shear
            ' coefficient, and the Reileigh parameter ends the single-value block at row 21.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Shear coefficient (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rShearCoefficient.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Average of power density (W/m2)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rPowerDensity_Avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Standard deviation of power density (W/m2)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rPowerDensity_StdDev.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Cut-in wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rCutIn.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Rated wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rRatedSpeed.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Cut-out wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rCutOut.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Rated wind power (kW)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rRatedPower.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Blade diameter (m)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rDiameter.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Swept area (m2)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rSweptArea.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Air density (kg/m3)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rAirDensity.ToString

            ' Wind speed statistics and the results from the experimental power curve follow the
            ' turbine data, one value per row in column B.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Average wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rAverageSpeed.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Wind speed standard deviation (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rSpeedStandardDeviation.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Experimental power curve - Capacity factor"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Experimental.cf.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Experimental power curve - Average power (kW)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Experimental.P_avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Experimental power curve - Average annual energy (kWh)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Experimental.E_avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Empirical energy output (kWh) [Jacobson and Master 2001]"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rEnergyOutputEmpirical.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Reileigh distribution parameter (m2/s2)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.rReileighParameter.ToString

            ' Skipping one row leaves row 22 blank. Row 23 then carries the two column headers:
            ' column B for the _avg results and column C for the _mle results.
            iRow = iRow + 2
            iColumn = 2
            oSheet.Cells(iRow, iColumn).value = "Based on avg and std dev"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = "Based on maximum likelihood estimator"
            ' In each row from here on, the _avg member goes in column B and its _mle counterpart
            ' in column C, under the headers written just above.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Weibull shape parameter (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_avg.ShapeParameter.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_mle.ShapeParameter.ToString

            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Weibull scale parameter (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_avg.ScaleParameter.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_mle.ScaleParameter.ToString

            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Weibull most frequent wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_avg.MFWS.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_mle.MFWS.ToString

            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Weibull most energetic wind speed (m/s)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_avg.MEWS.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Weibull_mle.MEWS.ToString

            ' These three probability rows come from Probability_avg and Probability_mle and pair
            ' up the same way as the Weibull rows.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Theoretical operating probability (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_avg.Operating.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_mle.Operating.ToString

            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Theoretical non operating probability for wind below cut-in (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_avg.NonOperating_CutIn.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_mle.NonOperating_CutIn.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Theoretical non operating probability for wind above cut-out (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_avg.NonOperating_CutOut.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Probability_mle.NonOperating_CutOut.ToString

            ' Johnson curve coefficients and results use rows 31 to 35.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Johnson power curve - A coefficient"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_avg.a.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_mle.a.ToString

            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Johnson power curve - B coefficient"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_avg.b.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_mle.b.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Johnson power curve - Capacity factor (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_avg.cf.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_mle.cf.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Johnson power curve - Average power (kW)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_avg.P_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_mle.P_avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Johnson power curve - Average annual energy (kWh)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_avg.E_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Johnson_mle.E_avg.ToString

            ' Quadratic curve coefficients a0 to a2 and the three results use rows 36 to 41.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - A0 coefficient"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.a0.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.a0.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - A1 coefficient"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.a1.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.a1.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - A2 coefficient"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.a2.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.a2.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - Capacity factor (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.cf.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.cf.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - Average power (kW)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.P_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.P_avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Quadratic power curve - Average annual energy (kWh)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_avg.E_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Quadratic_mle.E_avg.ToString

            ' The cubic curve results fill rows 42 to 44, the last row of the label block in
            ' columns A to C.
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Cubic power curve - Capacity factor (-)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_avg.cf.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_mle.cf.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Cubic power curve - Average power (kW)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_avg.P_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_mle.P_avg.ToString
            iRow = iRow + 1
            iColumn = 1
            oSheet.Cells(iRow, iColumn).value = "Cubic power curve - Average annual energy (kWh)"
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_avg.E_avg.ToString
            iColumn = iColumn + 1
            oSheet.Cells(iRow, iColumn).value = WindPower.Cube_mle.E_avg.ToString

            ' The product exceeds 1 only when iFilteredData is above 100: 100 gives exactly 1.0
            ' and skips the table, while 101 passes. Both operands of And are evaluated, so
            ' bHourly is read in either case.
            If DataInfo.iFilteredData * 0.01 > 1 And bHourly = True Then

                ' Column 5 is E, which leaves column D empty between the results block in A to C
                ' and this table. Since the columns differ, restarting at row 1 overwrites nothing
                ' above.
                Dim iPercentileColumn As Byte = 5
                iRow = 1
                iColumn = iPercentileColumn
                oSheet.Cells(iRow, iColumn).value = "Wind Power density (W/m2)"
                iColumn = iColumn + 1
                oSheet.Cells(iRow, iColumn).value = "Percentage"

                ' sGetLetters turns the column numbers 5 and iColumn, which is now 6, into letters
                ' to build the header range for row 1.
                Dim sCol2Letter, sCol3Letter As String
                sCol2Letter = sGetLetters(iPercentileColumn)
                sCol3Letter = sGetLetters(iColumn)

                Dim objSrcRange As Object
                objSrcRange = Nothing
                ' The header range spans the two header cells of row 1. It gets bold text and the
                ' module's font and interior colours, converted to OLE colour values for Excel.
                objSrcRange = oSheet.Range(sCol2Letter & iRow.ToString, sCol3Letter & iRow.ToString)
                objSrcRange.Font.Bold = True
                objSrcRange.Font.Color = ColorTranslator.ToOle(cFontColor)
                objSrcRange.Interior.Color = ColorTranslator.ToOle(cInteriorColor)

                ' iMaxData is the last valid index of the filtered data, so the sample indices
                ' never pass the end.
                Dim iMaxData, iIndex As Integer
                iMaxData = DataInfo.iFilteredData - 1
                ' This writes 100 rows, 2 to 101. Each row holds one PowerInAir value in column E
                ' and its step number i in column F.
                For i As Integer = 1 To 100
                    iRow = iRow + 1
                    ' CInt rounds half to even. With iFilteredData = 250, iMaxData is 249: i = 1
                    ' gives CInt(2.49) = 2, i = 50 gives CInt(124.5) = 124, and i = 100 gives 249,
                    ' the last element.
                    iIndex = CInt(iMaxData * (i) * 0.01)
                    Dim rValue As Single
                    rValue = WindPower.PowerInAir(iIndex)
                    iColumn = iPercentileColumn
                    oSheet.Cells(iRow, iColumn).value = rValue.ToString
                    iColumn = iColumn + 1
                    oSheet.Cells(iRow, iColumn).value = i.ToString
                Next

                ' The chart ranges are built as column-letter spans from row 1 to the last row
                ' written. This includes the header row, which is how the chart receives the
                ' series labels.
                Dim sCol0Letter, sCol1Letter As String
                sCol0Letter = sGetLetters(iPercentileColumn)
                sCol1Letter = sGetLetters(iPercentileColumn + 1)
                Dim iRow1, iRow2 As Integer
                Dim sLeftBottom, sTopRight As String
                iRow1 = 1
                iRow2 = iRow
                ' With the loop done, iRow2 is 101, so the two ranges are E1:E101 for the X values
                ' and F1:F101 for the Y values.
                sLeftBottom = sCol0Letter & iRow1.ToString & ":" & sCol0Letter & iRow2.ToString
                sTopRight = sCol1Letter & iRow1.ToString & ":" & sCol1Letter & iRow2.ToString

                Dim oXValues, oYValues, oChartRange As Object
                oXValues = oSheet.Range(sLeftBottom)
                oYValues = oSheet.Range(sTopRight)
                ' Union on the Excel application object joins the two single-column ranges into
                ' the one source range passed to the chart routine.
                oChartRange = oExc.Union(oXValues, oYValues)
                Dim iStartRow As Short
                iStartRow = 75
                ' The chart position becomes X = 105 and Y = 150 from the starting values 5 and
                ' 50. Together with the 600 by 400 size, this places it beside the table.
                iStartXPos = iStartXPos + 100
                iStartYPos = iStartYPos + 100
                ' The title is sPreTitle followed by a fixed text. The X axis is labelled with the
                ' power density and the Y axis as the percentile.
                InsertExcelChartNet_NEW(oSheet, iStartRow, oChartRange, iStartXPos, iStartYPos, 600, 400, sPreTitle & "Wind power density distribution", "Wind power density (W/m2)", "Percentile")
                oXValues = Nothing
                oYValues = Nothing
                oChartRange = Nothing
            End If

            ' AutoFit runs after both the results block and the optional table are written, so the
            ' column widths fit every label and value.
            oSheet.Columns.AutoFit()
            releaseObject(oSheet)
            ' Restores the normal cursor once the sheet is finished, after releaseObject has been
            ' given the sheet reference.
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Any failure in the late-bound calls lands here. The cursor is restored first, then
            ' the exception text is shown through IssueErrorMessage and nothing is rethrown.
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error writing Crosswind worksheet." & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region


End Module
