' Computes wind power statistics for the current meteorological data by gathering the accepted
' wind speeds and passing them, together with the turbine and site settings held in the
' module-level WindPower structure, to a clsWindPower calculator. The results are then copied back
' into WindPower. All inputs are assigned before the single call to Calculate, and all results are
' read after it. A failure is shown through IssueErrorMessage and reported to the caller through
' the ByRef flag, not rethrown. The probability for each speed bin is derived from the returned
' working-hours counts divided by the number of accepted samples.
Option Explicit On

Imports QlmLicenseLib
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module modWindRose

#Region "Wind Power"

    ''' <summary>
    ''' The flag is set True at the start and becomes False only after every result has been copied,
    ''' so the caller sees True whenever an exception interrupts the work.
    ''' </summary>
    Private Sub Get_WindPower(ByRef bWP_Error As Boolean)
        Try
            bWP_Error = True

            Dim rSpeeds() As Single = Nothing
            Dim iBinCount As Integer = -1
            ' Only indexes 0 to DataInfo.iValidData - 1 are scanned, and rows flagged bSkip are
            ' dropped, so rSpeeds keeps the accepted speeds in their original order. iBinCount
            ' ends as the last index used: three kept rows leave it at 2, and no kept rows leave
            ' it at -1.
            For i As Integer = 0 To DataInfo.iValidData - 1
                If Not DatiMeteo(i).bSkip Then
                    iBinCount += 1
                    ReDim Preserve rSpeeds(iBinCount)
                    rSpeeds(iBinCount) = DatiMeteo(i).WS
                End If
            Next
            ' This allocation is later replaced by the calculator's own PowerInAir array, which is
            ' assigned after Calculate.
            ReDim WindPower.PowerInAir(iBinCount - 1)
            WindPower.lSamplings = iBinCount
            Dim v() As Single = Nothing
            Dim p() As Single = Nothing
            ' The power-curve pairs are copied into fresh arrays only when levels exist. Otherwise
            ' v and p stay Nothing and the curve arrays are never assigned.
            If WindPower.iLevels > 0 Then
                ReDim v(WindPower.iLevels - 1)
                ReDim p(WindPower.iLevels - 1)
                For i As Integer = 0 To WindPower.iLevels - 1
                    v(i) = WindPower.rWindSpeed(i)
                    p(i) = WindPower.rPower(i)
                Next
            End If
            Dim objWP As New clsWindPower
            With objWP
                .Speeds = rSpeeds
                ' Only extrapolation index 0 selects the logarithmic option. Every other index
                ' leaves it False, and Exponent is passed either way.
                .UseLogarithm = (WindPower.iExtrapolationTypeIndex = 0)
                .Exponent = WindPower.rExponent
                .AnemometerHeight = WindPower.rAnemometerHeight
                .CutIn = WindPower.rCutIn
                .CutOut = WindPower.rCutOut
                .Diameter = WindPower.rDiameter
                .TimeStep = CInt(WindPower.rTimeStep)
                ' The total time is multiplied by 60 before CInt rounds it to the nearest integer,
                ' with halves going to even; 1.5 becomes 90.
                .TimeTotal = CInt(WindPower.rTotalTime * 60)
                .HubHeight = WindPower.rHubHeight
                .RatedSpeed = WindPower.rRatedSpeed
                .RatedPower = WindPower.rRatedPower
                .Z0 = WindPower.rRoughnessLength
                .Curve_Couples = WindPower.iLevels
                If WindPower.iLevels > 0 Then
                    .SpeedsInPowerCurve = v
                    .PowersInPowerCurve = p
                End If
                .WindSpeedBinSize = WindPower.rBinSize
                .AirDensity = WindPower.rAirDensity
                ' Calculate must come after every input assignment above, because all the reads
                ' below take their values from it.
                .Calculate()

                WindPower.rShearCoefficient = .ShearCoefficient
                WindPower.Weibull_avg.ShapeParameter = .Weibull_avg.Shape
                WindPower.Weibull_avg.ScaleParameter = .Weibull_avg.Scale
                WindPower.Weibull_avg.MFWS = .Weibull_avg.MFWS
                WindPower.Weibull_avg.MEWS = .Weibull_avg.MEWS
                WindPower.Weibull_mle.ShapeParameter = .Weibull_mle.Shape
                WindPower.Weibull_mle.ScaleParameter = .Weibull_mle.Scale
                WindPower.Weibull_mle.MFWS = .Weibull_mle.MFWS
                WindPower.Weibull_mle.MEWS = .Weibull_mle.MEWS
                WindPower.rReileighParameter = .Rayleigh_mle_par

                WindPower.Johnson_avg.a = .Johnson_avg.a
                WindPower.Johnson_avg.b = .Johnson_avg.b
                WindPower.Johnson_avg.cf = .Johnson_avg.cf
                WindPower.Johnson_avg.E_avg = .Johnson_avg.E_avg
                WindPower.Johnson_avg.P_avg = .Johnson_avg.P_avg

                WindPower.Johnson_mle.a = .Johnson_mle.a
                WindPower.Johnson_mle.b = .Johnson_mle.b
                WindPower.Johnson_mle.cf = .Johnson_mle.cf
                WindPower.Johnson_mle.E_avg = .Johnson_mle.E_avg
                WindPower.Johnson_mle.P_avg = .Johnson_mle.P_avg

                WindPower.Quadratic_avg.a0 = .Quadratic_avg.A0
                WindPower.Quadratic_avg.a1 = .Quadratic_avg.A1
                WindPower.Quadratic_avg.a2 = .Quadratic_avg.A2
                WindPower.Quadratic_avg.cf = .Quadratic_avg.cf
                WindPower.Quadratic_avg.E_avg = .Quadratic_avg.E_avg
                WindPower.Quadratic_avg.P_avg = .Quadratic_avg.P_avg

                WindPower.Quadratic_mle.a0 = .Quadratic_mle.A0
                WindPower.Quadratic_mle.a1 = .Quadratic_mle.A1
                WindPower.Quadratic_mle.a2 = .Quadratic_mle.A2
                WindPower.Quadratic_mle.cf = .Quadratic_mle.cf
                WindPower.Quadratic_mle.E_avg = .Quadratic_mle.E_avg
                WindPower.Quadratic_mle.P_avg = .Quadratic_mle.P_avg

                ' The Cube result fields are filled from the calculator's Wang results.
                WindPower.Cube_avg.cf = .Wang_avg.cf
                WindPower.Cube_avg.E_avg = .Wang_avg.E_avg
                WindPower.Cube_avg.P_avg = .Wang_avg.P_avg

                WindPower.Cube_mle.cf = .Wang_mle.cf
                WindPower.Cube_mle.E_avg = .Wang_mle.E_avg
                WindPower.Cube_mle.P_avg = .Wang_mle.P_avg

                WindPower.Experimental.cf = .Experimental.cf
                WindPower.Experimental.E_avg = .Experimental.E_avg
                WindPower.Experimental.P_avg = .Experimental.P_avg

                WindPower.Probability_avg.Operating = .Probabilities_avg.Operational
                WindPower.Probability_avg.NonOperating_CutIn = .Probabilities_avg.NonOperational_Below_CI
                WindPower.Probability_avg.NonOperating_CutOut = .Probabilities_avg.NonOperational_Above_CO

                WindPower.Probability_mle.Operating = .Probabilities_mle.Operational
                WindPower.Probability_mle.NonOperating_CutIn = .Probabilities_mle.NonOperational_Below_CI
                WindPower.Probability_mle.NonOperating_CutOut = .Probabilities_mle.NonOperational_Above_CO

                WindPower.rEnergyOutputEmpirical = .Energy_Empirical

                WindPower.rAverageSpeed = .AverageWindSpeed
                WindPower.rSpeedStandardDeviation = .WindSpeedStandardDeviation
                WindPower.PowerInAir = .PowerInAir
                WindPower.rPowerDensity_Avg = .PowerDensity_Avg
                WindPower.rPowerDensity_StdDev = .PowerDensity_StdDev
                ' MaxBins is used as the highest bin index, so the two arrays below each get
                ' MaxBins + 1 elements.
                WindPower.iBinMax = .MaxBins
                ReDim WindPower.iWorkingHours(WindPower.iBinMax)
                ReDim WindPower.rProbability(WindPower.iBinMax)
                ' This assignment replaces the array allocated just above with the calculator's
                ' WorkingHours array, so the loop below relies on that array having at least
                ' iBinMax + 1 entries.
                WindPower.iWorkingHours = .WorkingHours
                ' For example, a bin with 2 working hours and 10 accepted samples (iBinCount 9)
                ' gets a probability of 0.2.
                For BinNum As Integer = 0 To WindPower.iBinMax
                    ' iBinCount is the last index, so the number of samples is iBinCount + 1.
                    WindPower.rProbability(BinNum) = CSng(WindPower.iWorkingHours(BinNum)) / CSng(iBinCount + 1)
                Next
            End With
            ' The reference is dropped once all results have been copied out of the calculator.
            If Not objWP Is Nothing Then
                objWP = Nothing
            End If
            bWP_Error = False
        Catch ex As Exception
            ' The flag is set True again here, so a failure is reported even if the exception came
            ' after some results were already copied.
            bWP_Error = True
            ' The message joins a fixed description with the exception's own text, separated by a
            ' line break.
            IssueErrorMessage("Error calculating wind power parameters." & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

End Module
