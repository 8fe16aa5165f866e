' Writes hub-height wind power results and an autocorrelation table to an open file number, and
' repeats each line into the notes through AddToNotes. It also supplies the Weibull and Rayleigh
' functions that fill the theoretical columns of the speed-bin table. The writers mostly read
' values already stored in WindPower, DataInfo, Other and the module arrays, so those must be
' filled first. WriteWindPower also sorts WindPower.PowerInAir in place. Each writer catches any
' exception and reports it through IssueErrorMessage, leaving lines already written in place.
' Option Strict Off lets the Double results of Math.Exp and ^ be narrowed to Single without
' explicit conversion.
Option Strict Off
Option Explicit On

Partial Module modWindRose
    ''' <summary>
    ''' Writes the wind power section to file number iFn, which must already be open for output. It
    ''' writes the summary values, repeats them into the notes, then writes the speed-bin table and,
    ''' only with enough filtered records, the power density percentiles. The file gets a starred
    ''' banner, while the notes get a single upper-case heading instead.
    ''' </summary>
    Public Sub WriteWindPower(ByVal iFn As Short)
        ' Any exception after this point, such as an index past the end of a results array, jumps
        ' to the handler, so the file and notes keep whatever lines were already written and the
        ' rest of the section is skipped.
        Try
            PrintLine(iFn, String.Empty)
            PrintLine(iFn, "************************************")
            PrintLine(iFn, "Wind power information at hub height")
            PrintLine(iFn, "************************************")
            PrintLine(iFn, String.Empty)
            PrintLine(iFn, "Anemometer height (m): " & WindPower.rAnemometerHeight.ToString)
            PrintLine(iFn, "Hub height (m): " & WindPower.rHubHeight.ToString)
            PrintLine(iFn, "Air density (kg/m3): " & WindPower.rAirDensity.ToString)
            ' Only index 0 selects the logarithmic profile and its roughness length; every other
            ' value prints the exponential method and its exponent, so an unexpected index is
            ' reported as exponential.
            If WindPower.iExtrapolationTypeIndex = 0 Then
                PrintLine(iFn, "Wind speed extrapolation method: Logarithmic")
                PrintLine(iFn, "Roughness length (m): " & WindPower.rRoughnessLength.ToString)
            Else
                PrintLine(iFn, "Wind speed extrapolation method: Exponential")
                PrintLine(iFn, "Exponent (-): " & WindPower.rExponent.ToString)
            End If
            PrintLine(iFn, "Shear coefficient (-): " & WindPower.rShearCoefficient.ToString)
            PrintLine(iFn, "Average wind speed (m/s): " & WindPower.rAverageSpeed.ToString)
            PrintLine(iFn, "Wind speed standard deviation (m/s): " & WindPower.rSpeedStandardDeviation.ToString)
            ' Summary values use default ToString formatting, so their digits vary with the value
            ' and culture, unlike the fixed f3, f1 and E3 formats used in the tables further down.
            PrintLine(iFn, "Experimental power curve - Capacity factor: " & WindPower.Experimental.cf.ToString)
            PrintLine(iFn, "Experimental power curve - Average power (kW): " & WindPower.Experimental.P_avg.ToString)
            PrintLine(iFn, "Experimental power curve - Average energy (kWh): " & WindPower.Experimental.E_avg.ToString)
            PrintLine(iFn, "Empirical energy output (kWh) [Jacobson and Master 2001]: " & WindPower.rEnergyOutputEmpirical.ToString)
            PrintLine(iFn, "Rayleigh distribution parameter (m2/s2): " & WindPower.rReileighParameter.ToString)
            PrintLine(iFn, "Weibull (AVG) shape parameter (-): " & WindPower.Weibull_avg.ShapeParameter.ToString)
            PrintLine(iFn, "Weibull (AVG) scale parameter (-): " & WindPower.Weibull_avg.ScaleParameter.ToString)
            PrintLine(iFn, "Weibull (AVG) most frequent wind speed (m/s): " & WindPower.Weibull_avg.MFWS.ToString)
            PrintLine(iFn, "Weibull (AVG) most energetic wind speed (m/s): " & WindPower.Weibull_avg.MEWS.ToString)
            PrintLine(iFn, "Weibull (MLE) shape parameter (-): " & WindPower.Weibull_mle.ShapeParameter.ToString)
            PrintLine(iFn, "Weibull (MLE) scale parameter (-): " & WindPower.Weibull_mle.ScaleParameter.ToString)
            PrintLine(iFn, "Weibull (MLE) most frequent wind speed (m/s): " & WindPower.Weibull_mle.MFWS.ToString)
            PrintLine(iFn, "Weibull (MLE) most energetic wind speed (m/s): " & WindPower.Weibull_mle.MEWS.ToString)
            PrintLine(iFn, "Theoretical (AVG) operating probability (-): " & WindPower.Probability_avg.Operating.ToString)
            PrintLine(iFn, "Theoretical (AVG) non operating probability below cut-in (-): " & WindPower.Probability_avg.NonOperating_CutIn.ToString)
            PrintLine(iFn, "Theoretical (AVG) non operating probability above cut-out (-): " & WindPower.Probability_avg.NonOperating_CutOut.ToString)
            PrintLine(iFn, "Theoretical (MLE) operating probability (-): " & WindPower.Probability_mle.Operating.ToString)
            PrintLine(iFn, "Theoretical (MLE) non operating probability below cut-in (-): " & WindPower.Probability_mle.NonOperating_CutIn.ToString)
            PrintLine(iFn, "Theoretical (MLE) non operating probability above cut-out (-): " & WindPower.Probability_mle.NonOperating_CutOut.ToString)
            PrintLine(iFn, "Johnson power curve (AVG) - A coefficient: " & WindPower.Johnson_avg.a.ToString)
            PrintLine(iFn, "Johnson power curve (AVG) - B coefficient: " & WindPower.Johnson_avg.b.ToString)
            PrintLine(iFn, "Johnson power curve (AVG) - Capacity factor: " & WindPower.Johnson_avg.cf.ToString)
            PrintLine(iFn, "Johnson power curve (AVG) - Average power (kW): " & WindPower.Johnson_avg.P_avg.ToString)
            PrintLine(iFn, "Johnson power curve (AVG) - Average yearly energy (kWh): " & WindPower.Johnson_avg.E_avg.ToString)
            PrintLine(iFn, "Johnson power curve (MLE) - A coefficient: " & WindPower.Johnson_mle.a.ToString)
            PrintLine(iFn, "Johnson power curve (MLE) - B coefficient: " & WindPower.Johnson_mle.b.ToString)
            PrintLine(iFn, "Johnson power curve (MLE) - Capacity factor: " & WindPower.Johnson_mle.cf.ToString)
            PrintLine(iFn, "Johnson power curve (MLE) - Average power (kW): " & WindPower.Johnson_mle.P_avg.ToString)
            PrintLine(iFn, "Johnson power curve (MLE) - Average yearly energy (kWh): " & WindPower.Johnson_mle.E_avg.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - A0 coefficient: " & WindPower.Quadratic_avg.a0.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - A1 coefficient: " & WindPower.Quadratic_avg.a1.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - A2 coefficient: " & WindPower.Quadratic_avg.a2.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - Capacity factor: " & WindPower.Quadratic_avg.cf.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - Average power (kW): " & WindPower.Quadratic_avg.P_avg.ToString)
            PrintLine(iFn, "Quadratic power curve (AVG) - Average yearly energy (kWh): " & WindPower.Quadratic_avg.E_avg.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - A0 coefficient: " & WindPower.Quadratic_mle.a0.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - A1 coefficient: " & WindPower.Quadratic_mle.a1.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - A2 coefficient: " & WindPower.Quadratic_mle.a2.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - Capacity factor: " & WindPower.Quadratic_mle.cf.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - Average power (kW): " & WindPower.Quadratic_mle.P_avg.ToString)
            PrintLine(iFn, "Quadratic power curve (MLE) - Average yearly energy (kWh): " & WindPower.Quadratic_mle.E_avg.ToString)
            PrintLine(iFn, "Cubic power curve (AVG) - Capacity factor: " & WindPower.Cube_avg.cf.ToString)
            PrintLine(iFn, "Cubic power curve (AVG) - Average power (kW): " & WindPower.Cube_avg.P_avg.ToString)
            PrintLine(iFn, "Cubic power curve (AVG) - Average yearly energy (kWh): " & WindPower.Cube_avg.E_avg.ToString)
            PrintLine(iFn, "Cubic power curve (MLE) - Capacity factor: " & WindPower.Cube_mle.cf.ToString)
            PrintLine(iFn, "Cubic power curve (MLE) - Average power (kW): " & WindPower.Cube_mle.P_avg.ToString)
            PrintLine(iFn, "Cubic power curve (MLE) - Average yearly energy (kWh): " & WindPower.Cube_mle.E_avg.ToString)

            ' Notes
            AddToNotes("WIND POWER INFORMATION AT HUB HEIGHT" & vbNewLine)
            ' The notes receive the same summary in the same order, each entry carrying its own
            ' trailing vbNewLine; the extrapolation branch below repeats the test made for the
            ' file.
            AddToNotes("Anemometer height (m): " & WindPower.rAnemometerHeight.ToString & vbNewLine)
            AddToNotes("Hub height (m): " & WindPower.rHubHeight.ToString & vbNewLine)
            AddToNotes("Air density (kg/m3): " & WindPower.rAirDensity.ToString & vbNewLine)
            If WindPower.iExtrapolationTypeIndex = 0 Then
                AddToNotes("Wind speed extrapolation method: Logarithmic" & vbNewLine)
                AddToNotes("Roughness length (m): " & WindPower.rRoughnessLength.ToString & vbNewLine)
            Else
                AddToNotes("Wind speed extrapolation method: Exponential" & vbNewLine)
                AddToNotes("Exponent (-): " & WindPower.rExponent.ToString & vbNewLine)
            End If
            AddToNotes("Shear coefficient (-): " & WindPower.rShearCoefficient.ToString & vbNewLine)
            AddToNotes("Average wind speed (m/s): " & WindPower.rAverageSpeed.ToString & vbNewLine)
            AddToNotes("Wind speed standard deviation (m/s): " & WindPower.rSpeedStandardDeviation.ToString & vbNewLine)
            AddToNotes("Experimental power curve - Capacity factor: " & WindPower.Experimental.cf.ToString & vbNewLine)
            AddToNotes("Experimental power curve - Average power (kW): " & WindPower.Experimental.P_avg.ToString & vbNewLine)
            AddToNotes("Experimental power curve - Average yearly energy (kWh): " & WindPower.Experimental.E_avg.ToString & vbNewLine)
            AddToNotes("Empirical energy output (kWh) [Jacobson and Master 2001]: " & WindPower.rEnergyOutputEmpirical.ToString & vbNewLine)
            AddToNotes("Rayleigh distribution parameter (m2/s2): " & WindPower.rReileighParameter.ToString & vbNewLine)
            AddToNotes("Weibull (AVG) shape parameter (-): " & WindPower.Weibull_avg.ShapeParameter.ToString & vbNewLine)
            AddToNotes("Weibull (AVG) scale parameter (-): " & WindPower.Weibull_avg.ScaleParameter.ToString & vbNewLine)
            AddToNotes("Weibull (AVG) most frequent wind speed (m/s): " & WindPower.Weibull_avg.MFWS.ToString & vbNewLine)
            AddToNotes("Weibull (AVG) most energetic wind speed (m/s): " & WindPower.Weibull_avg.MEWS.ToString & vbNewLine)
            AddToNotes("Weibull (MLE) shape parameter (-): " & WindPower.Weibull_mle.ShapeParameter.ToString & vbNewLine)
            AddToNotes("Weibull (MLE) scale parameter (-): " & WindPower.Weibull_mle.ScaleParameter.ToString & vbNewLine)
            AddToNotes("Weibull (MLE) most frequent wind speed (m/s): " & WindPower.Weibull_mle.MFWS.ToString & vbNewLine)
            AddToNotes("Weibull (MLE) most energetic wind speed (m/s): " & WindPower.Weibull_mle.MEWS.ToString & vbNewLine)
            AddToNotes("Theoretical (AVG) operating probability (-): " & WindPower.Probability_avg.Operating.ToString & vbNewLine)
            AddToNotes("Theoretical (AVG) non operating probability below cut-in (-): " & WindPower.Probability_avg.NonOperating_CutIn.ToString & vbNewLine)
            AddToNotes("Theoretical (AVG) non operating probability above cut-out (-): " & WindPower.Probability_avg.NonOperating_CutOut.ToString & vbNewLine)
            AddToNotes("Theoretical (MLE) operating probability (-): " & WindPower.Probability_mle.Operating.ToString & vbNewLine)
            AddToNotes("Theoretical (MLE) non operating probability below cut-in (-): " & WindPower.Probability_mle.NonOperating_CutIn.ToString & vbNewLine)
            AddToNotes("Theoretical (MLE) non operating probability above cut-out (-): " & WindPower.Probability_mle.NonOperating_CutOut.ToString & vbNewLine)
            AddToNotes("Johnson power curve (AVG) - A coefficient: " & WindPower.Johnson_avg.a.ToString & vbNewLine)
            AddToNotes("Johnson power curve (AVG) - B coefficient: " & WindPower.Johnson_avg.b.ToString & vbNewLine)
            AddToNotes("Johnson power curve (AVG) - Capacity factor: " & WindPower.Johnson_avg.cf.ToString & vbNewLine)
            AddToNotes("Johnson power curve (AVG) - Average power (kW): " & WindPower.Johnson_avg.P_avg.ToString & vbNewLine)
            AddToNotes("Johnson power curve (AVG) - Average yearly energy (kWh): " & WindPower.Johnson_avg.E_avg.ToString & vbNewLine)
            AddToNotes("Johnson power curve (MLE) - A coefficient: " & WindPower.Johnson_mle.a.ToString & vbNewLine)
            AddToNotes("Johnson power curve (MLE) - B coefficient: " & WindPower.Johnson_mle.b.ToString & vbNewLine)
            AddToNotes("Johnson power curve (MLE) - Capacity factor: " & WindPower.Johnson_mle.cf.ToString & vbNewLine)
            AddToNotes("Johnson power curve (MLE) - Average power (kW): " & WindPower.Johnson_mle.P_avg.ToString & vbNewLine)
            AddToNotes("Johnson power curve (MLE) - Average yearly energy (kWh): " & WindPower.Johnson_mle.E_avg.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - A0 coefficient: " & WindPower.Quadratic_avg.a0.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - A1 coefficient: " & WindPower.Quadratic_avg.a1.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - A2 coefficient: " & WindPower.Quadratic_avg.a2.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - Capacity factor: " & WindPower.Quadratic_avg.cf.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - Average power (kW): " & WindPower.Quadratic_avg.P_avg.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (AVG) - Average yearly energy (kWh): " & WindPower.Quadratic_avg.E_avg.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - A0 coefficient: " & WindPower.Quadratic_mle.a0.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - A1 coefficient: " & WindPower.Quadratic_mle.a1.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - A2 coefficient: " & WindPower.Quadratic_mle.a2.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - Capacity factor: " & WindPower.Quadratic_mle.cf.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - Average power (kW): " & WindPower.Quadratic_mle.P_avg.ToString & vbNewLine)
            AddToNotes("Quadratic power curve (MLE) - Average yearly energy (kWh): " & WindPower.Quadratic_mle.E_avg.ToString & vbNewLine)
            AddToNotes("Cubic power curve (AVG) - Capacity factor: " & WindPower.Cube_avg.cf.ToString & vbNewLine)
            AddToNotes("Cubic power curve (AVG) - Average power (kW): " & WindPower.Cube_avg.P_avg.ToString & vbNewLine)
            AddToNotes("Cubic power curve (AVG) - Average yearly energy (kWh): " & WindPower.Cube_avg.E_avg.ToString & vbNewLine)
            AddToNotes("Cubic power curve (MLE) - Capacity factor: " & WindPower.Cube_mle.cf.ToString & vbNewLine)
            AddToNotes("Cubic power curve (MLE) - Average power (kW): " & WindPower.Cube_mle.P_avg.ToString & vbNewLine)
            AddToNotes("Cubic power curve (MLE) - Average yearly energy (kWh): " & WindPower.Cube_mle.E_avg.ToString & vbNewLine)
            ' A blank line in the notes separates the summary from the bin table that follows.
            AddToNotes(vbNewLine)

            PrintLine(iFn, String.Empty)
            PrintLine(iFn, "Bin size (m/s): " & WindPower.rBinSize.ToString)
            Dim s As String = "Bin" & vbTab & "Speed(m/s)" & vbTab & "Actual probability" & vbTab & "Weibull" & vbTab & "Rayleigh" & vbTab & "Working"
            PrintLine(iFn, s)
            AddToNotes(s & vbNewLine)
            ' The loop includes iBinMax, giving iBinMax+1 rows, so rProbability and iWorkingHours
            ' must each hold at least that many elements.
            For i As Integer = 0 To WindPower.iBinMax
                s = String.Empty
                ' Speed is the centre of bin i: with rBinSize 0.5, bin 0 gives 0.25 m/s and bin 4
                ' gives 4.5 × 0.5 = 2.25 m/s. A positive bin size therefore always gives a
                ' positive speed, so Rayleigh never reaches its rX <= 0 sentinel from this table.
                Dim speed As Single = (i + 0.5) * WindPower.rBinSize
                s = s & i.ToString
                s = s & vbTab & speed.ToString("f3")
                s = s & vbTab & WindPower.rProbability(i).ToString("E3")
                ' The theoretical column uses only the AVG Weibull fit, passing scale before shape
                ' to match the Weibull signature. The value is the density at the bin centre. If
                ' the stored fit has a non-positive parameter, the sentinel appears in the column
                ' as a number, e.g. -888 prints as -8.880E+002.
                Dim value As Single = Weibull(speed, WindPower.Weibull_avg.ScaleParameter, WindPower.Weibull_avg.ShapeParameter)
                s = s & vbTab & value.ToString("E3")
                ' The stored parameter is passed as rS, which Rayleigh squares to get its variance
                ' term.
                value = Rayleigh(speed, WindPower.rReileighParameter)
                s = s & vbTab & value.ToString("E3")
                s = s & vbTab & WindPower.iWorkingHours(i).ToString
                PrintLine(iFn, s)
                AddToNotes(s & vbNewLine)
            Next i
            ' A blank line in the notes follows the bin table whichever branch runs next.
            AddToNotes(vbNewLine)
            ' The percentile section needs at least 100 filtered records: 99 gives 0.99, below 1,
            ' so only the notice is written, while 100 gives exactly 1 and proceeds.
            If DataInfo.iFilteredData * 0.01 < 1 Then
                ' The notice is one string with embedded vbNewLine, so a single PrintLine call
                ' writes it as several lines.
                s = "******************************************" & vbNewLine & _
                    "Wind power distribution will be not" & vbNewLine & _
                    "written because data are too few." & vbNewLine & _
                    "******************************************"
                PrintLine(iFn, String.Empty)
                PrintLine(iFn, s)
                AddToNotes(s & vbNewLine)
            Else
                s = "******************************************" & vbNewLine & _
                    "Wind power density " & vbNewLine & _
                    "Wind power (W) across a 1 m2 surface of" & vbNewLine & _
                    "undisturbed wind streaming (i.e. no rotor)" & vbNewLine & _
                    "Assumptions:" & vbNewLine & _
                    "1) Air density as specified by the user (see above)" & vbNewLine & _
                    "2) No power coefficient applied (Betz law)" & vbNewLine & _
                    "3) Wind speed units are m/s" & vbNewLine & _
                    "******************************************"

                PrintLine(iFn, String.Empty)
                PrintLine(iFn, s)
                AddToNotes(s & vbNewLine)

                ' Average and spread are read from WindPower as stored and shown with three
                ' decimals in both file and notes.
                PrintLine(iFn, "Average of power density (W/m2): " & WindPower.rPowerDensity_Avg.ToString("f3"))
                PrintLine(iFn, "Standard deviation of power density (W/m2): " & WindPower.rPowerDensity_StdDev.ToString("f3"))
                AddToNotes("Average of power density (W/m2): " & WindPower.rPowerDensity_Avg.ToString("f3") & vbNewLine)
                AddToNotes("Standard deviation of power density (W/m2): " & WindPower.rPowerDensity_StdDev.ToString("f3") & vbNewLine)

                PrintLine(iFn, "Percentile Power(W/m2)")
                AddToNotes("Percentile Power(W/m2)" & vbNewLine)
                ' Array.Sort reorders WindPower.PowerInAir in place into ascending order, so any
                ' later code reading it sees sorted values rather than record order. The
                ' percentile lookup below depends on this ascending order.
                Array.Sort(WindPower.PowerInAir)

                ' pos is the last index when the filtered values occupy positions 0 to
                ' iFilteredData-1, so the array must hold at least iFilteredData elements.
                Dim pos As Integer = DataInfo.iFilteredData - 1
                ' Ten percentiles are reported; 100 maps to index pos and so always reports the
                ' largest value.
                Dim percentile As Integer() = New Integer() {1, 5, 10, 25, 50, 75, 90, 95, 99, 100}

                For i As Integer = 0 To percentile.GetUpperBound(0)

                    ' Rank is found by rounding pos × percentile / 100, and CInt rounds halves to
                    ' even. With 200 records (pos 199): 1% gives 1.99 → 2, 25% gives 49.75 → 50,
                    ' 50% gives 99.5 → 100, and 100% gives 199.
                    Dim index As Integer = CInt(pos * percentile(i) / 100)
                    ' Because this branch requires pos >= 99 and the listed percentiles lie
                    ' between 1 and 100, the rounded index already falls within 0 to pos. These
                    ' two clamps only change the index if the percentile list gains values outside
                    ' that range.
                    index = Math.Max(0, index)
                    index = Math.Min(pos, index)
                    Dim p As Single = WindPower.PowerInAir(index)

                    ' Each row is the integer percentile, a tab, and the power density with one
                    ' decimal.
                    s = percentile(i).ToString & vbTab & p.ToString("f1")
                    PrintLine(iFn, s)
                    AddToNotes(s & vbNewLine)
                Next i
            End If
            AddToNotes(vbNewLine)
        Catch e As Exception
            ' The exception text is appended to the message and nothing is rethrown, so the caller
            ' carries on as if the section had completed.
            IssueErrorMessage("Error writing wind power." & vbNewLine & e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the autocorrelation and structure function table to file iFn and to the notes, one
    ''' tab-separated row per lag from 0 through Other.iAutocorrelationLength inclusive. Any failure
    ''' is caught and reported the same way as in WriteWindPower.
    ''' </summary>
    Public Sub WriteAutocorrelation(ByVal iFn As Short)
        Try
            PrintLine(iFn, String.Empty)
            PrintLine(iFn, "**************************************")
            PrintLine(iFn, "Autocorrelation and structure function")
            PrintLine(iFn, "**************************************")
            PrintLine(iFn, String.Empty)
            ' The notes get a blank line before and after their upper-case heading, standing in
            ' for the starred banner written to the file.
            AddToNotes(vbNewLine)
            AddToNotes("AUTOCORRELATION AND STRUCTURE FUNCTION" & vbNewLine)
            AddToNotes(vbNewLine)
            Dim s As String = "Distance" & vbTab & "Autocorrelation" & vbTab & "Structure function"
            PrintLine(iFn, s)
            AddToNotes(s & vbNewLine)
            ' rAutocorrelation and rStructureFunction must each hold iAutocorrelationLength+1
            ' elements. The Distance column is the loop index i itself.
            For i As Integer = 0 To Other.iAutocorrelationLength
                s = i.ToString
                s = s & vbTab & rAutocorrelation(i).ToString("E3")
                s = s & vbTab & rStructureFunction(i).ToString("E3")
                PrintLine(iFn, s)
                AddToNotes(s & vbNewLine)
            Next i
            AddToNotes(vbNewLine)
            PrintLine(iFn, String.Empty)
        Catch e As Exception
            IssueErrorMessage("Error writing autocorrelation and structure function." & vbNewLine & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the two-parameter Weibull density, or the cumulative probability when sType is
    ''' "CDF", at rX. Bad input returns a negative sentinel instead of throwing: -999 for any other
    ''' sType, -888 for a non-positive scale, -777 for a non-positive shape. The type is checked
    ''' first, so a bad type with a bad scale still gives -999.
    ''' </summary>
    Public Function Weibull(rX As Single, rL As Single, rK As Single, Optional sType As String = "PDF") As Single
        ' scale parameter rL: m/s
        ' shape parameter rK: (-)
        Weibull = -999
        If sType <> "PDF" And sType <> "CDF" Then Exit Function
        If rL <= 0 Then Weibull = -888 : Exit Function
        If rK <= 0 Then Weibull = -777 : Exit Function
        ' Negative speeds give zero density; this guard covers only the PDF, so a CDF call with
        ' negative rX continues into the power below.
        If sType = "PDF" And rX < 0 Then Weibull = 0 : Exit Function
        ' t is the speed relative to the scale, and t raised to rK feeds the exponential term of
        ' both forms.
        Dim t As Single = rX / rL
        Dim EstertL As Single = t ^ rK
        If sType = "PDF" Then
            ' Example: rX = rL = 5 and rK = 2 give t = 1, so PDF = 2/5 × 1 × e^-1 ≈ 0.147.
            Weibull = rK / rL * t ^ (rK - 1) * Math.Exp(-EstertL)
        Else
            ' With the same inputs CDF = 1 - e^-1 ≈ 0.632; whenever rX equals rL, t^rK is 1, so
            ' the CDF there is 1 - e^-1 for any shape.
            Weibull = 1 - Math.Exp(-EstertL)
        End If
    End Function
    ''' <summary>
    ''' Returns the Rayleigh density, or the cumulative probability when sType is "CDF", with scale
    ''' rS. Sentinels are -999 for any other sType, -888 for non-positive rS and -777 for
    ''' non-positive rX. The last also applies to the CDF, so a CDF call at rX = 0 returns -777
    ''' rather than 0.
    ''' </summary>
    Public Function Rayleigh(rX As Single, rS As Single, Optional sType As String = "PDF") As Single
        ' scale parameter rS: m/s
        Rayleigh = -999
        If sType <> "PDF" And sType <> "CDF" Then Exit Function
        If rS <= 0 Then Rayleigh = -888 : Exit Function
        If rX <= 0 Then Rayleigh = -777 : Exit Function
        ' Example: rS = 2 gives sigma2 = 4; at rX = 2 the PDF is 2/4 × e^-0.5 ≈ 0.303.
        Dim sigma2 As Single = rS * rS
        If sType = "PDF" Then
            Rayleigh = rX / sigma2 * Math.Exp(-0.5 * rX * rX / sigma2)
        Else
            ' With the same inputs CDF = 1 - e^-0.5 ≈ 0.393.
            Rayleigh = 1 - Math.Exp(-0.5 * rX * rX / sigma2)
        End If
    End Function
End Module
