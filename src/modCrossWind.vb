Option Compare Binary
Option Explicit On

Module modCrossWind

    'Friend structures, variables
    Public CrossWind As CrossWind_str 'Cross-wind structure
    ''' <summary>
    ''' Must hold an element at index iRunway before CrossHead_Wind runs. That element receives all
    ''' results.
    ''' </summary>
    Public Runway() As Runway_type 'Cross-wind runway structure
    Public iRunway As Short 'Number of runways

    Public Structure CrossWind_str 'Cross-wind structure

        Public iMaxRunway As Short 'Number of runways

        Public bUse As Boolean 'Calculate cross wind?
        Public dDCC As Double 'Design cross-wind component
        Public bSingleRunway As Boolean 'First ro second shift?

        'The following are not set by user, but are calculated variables

        Public dRO As Double 'Runway orientation first shift
        Public dROS As Double 'Runway orientation second shift
        ''' <summary>
        ''' Multiplies every wind speed in CrossHead_Wind. If left at 0, all components are zero and
        ''' coverage is 100% for any positive design crosswind.
        ''' </summary>
        Public dGustFactor As Double

    End Structure

    ''' <summary>
    ''' A value of -999 in a field means it was not computed, for example when no observation passed
    ''' the bSkip filter.
    ''' </summary>
    Public Structure Runway_type

        'Storage of cross-wind information
        Public dCoverage As Double 'Percent coverage
        Public dCW_Left As Double 'Max CW coming in from left
        Public dCW_Right As Double 'Max CW coming in from right
        Public dHeadwind As Double
        Public dTailwind As Double
        Public dAverageCrosswind As Double
        Public dAverageHeadwind As Double
        Public dCrosswindDistribution() As Double
        Public dHeadwindDistribution() As Double

        Public bError As Boolean

    End Structure

    'Friend constants
    Public iRunwayPercentiles() As Byte = New Byte() {5, 10, 20, 30, 40, 50, 60, 70, 80, 90, 95, 99}
    Const dDeg2Rad As Double = System.Math.PI / 180.0

    ''' <summary>
    ''' Fills Runway(iRunway) from the non-skipped entries of DatiMeteo. Outputs are reset to -999
    ''' first, and a run with no valid observations leaves them there.
    ''' </summary>
    Public Sub CrossHead_Wind(ByVal dRunwayOrientation As Double, ByVal dDesignCrosswind As Double)

        'Calculate cross-head wind

        Try

            Dim iCount As Integer = 0 'Number of valid observations in this computation
            Dim iDCCcount As Integer = 0 'Number of valid observations w/ CW < DCC in this computation
            Dim dCrosswinds() As Double = Nothing 'Array to hold point values
            Dim dHeadwinds() As Double = Nothing 'Array to hold point values

            Dim dTotalPortOrLeading As Double = 0.0
            Dim dTotalStarboardOrTrailing As Double = 0.0
            Dim dMaxPortOrLeading As Double = 0.0
            Dim dMaxStarboardOrTrailing As Double = 0.0
            Dim dStarboardOrTrailing As Double = 0.0
            Dim dPortOrLeading As Double = 0.0

            Runway(iRunway).bError = False
            Runway(iRunway).dCoverage = -999.0

            Runway(iRunway).dAverageCrosswind = -999.0
            Runway(iRunway).dAverageHeadwind = -999.0
            Runway(iRunway).dCW_Left = -999.0
            Runway(iRunway).dCW_Right = -999.0
            Runway(iRunway).dHeadwind = -999.0
            Runway(iRunway).dTailwind = -999.0

            ReDim Runway(iRunway).dCrosswindDistribution(iRunwayPercentiles.GetUpperBound(0))
            ReDim Runway(iRunway).dHeadwindDistribution(iRunwayPercentiles.GetUpperBound(0))
            For i As Byte = 0 To CByte(iRunwayPercentiles.GetUpperBound(0))
                Runway(iRunway).dCrosswindDistribution(i) = -999.0
                Runway(iRunway).dHeadwindDistribution(i) = -999.0
            Next

            'Loop thru data
            For iNdx As Integer = 0 To DataInfo.iValidData - 1

                If Not DatiMeteo(iNdx).bSkip Then 'Skip invalid data

                    iCount += 1 'Increment observations

                    'Cross wind comp. over runway
                    Dim dTheta As Double = (DatiMeteo(iNdx).WDw - dRunwayOrientation) * dDeg2Rad
                    ' With direction 90, runway 0, speed 10 and gust factor 1, the crosswind is 10
                    ' and the head/tailwind 0. Direction 0 gives crosswind 0 and headwind 10.
                    Dim dXwindComp As Double = CrossWind.dGustFactor * DatiMeteo(iNdx).WS * Math.Sin(dTheta)

                    Dim dHeadOrTailwind As Double = CrossWind.dGustFactor * DatiMeteo(iNdx).WS * Math.Cos(dTheta)

                    ' These are boxed as Object, and the lines below rely on Option Strict being
                    ' off to add and compare them as Doubles.
                    Dim dAbsXWindComp As Object = Math.Abs(dXwindComp)
                    Dim dAbsHeadOrTailwindComp As Object = Math.Abs(dHeadOrTailwind)

                    If dXwindComp >= 0 Then
                        dMaxPortOrLeading = System.Math.Max(dMaxPortOrLeading, dXwindComp)
                    Else
                        dMaxStarboardOrTrailing = System.Math.Max(dMaxStarboardOrTrailing, CType(dAbsXWindComp, Double))
                    End If


                    ' Non-negative values (wind within 90 degrees of the runway heading) reach
                    ' dHeadwind through dStarboardOrTrailing. The magnitudes of negative values
                    ' reach dTailwind.
                    If dHeadOrTailwind >= 0 Then
                        dStarboardOrTrailing = System.Math.Max(dStarboardOrTrailing, dHeadOrTailwind)
                    Else
                        dPortOrLeading = System.Math.Max(dPortOrLeading, CType(dAbsHeadOrTailwindComp, Double))
                    End If

                    ReDim Preserve dCrosswinds(iCount - 1)
                    ReDim Preserve dHeadwinds(iCount - 1)

                    dCrosswinds(iCount - 1) = CType(dAbsXWindComp, Double)
                    dHeadwinds(iCount - 1) = CType(dAbsHeadOrTailwindComp, Double)

                    ' Totals are of magnitudes, so the averages ignore side. The coverage test
                    ' uses strict <, so a crosswind equal to the limit does not count as covered.
                    dTotalPortOrLeading += dAbsXWindComp
                    dTotalStarboardOrTrailing += dAbsHeadOrTailwindComp

                    'DCC included
                    If dAbsXWindComp < dDesignCrosswind Then iDCCcount += 1

                End If 'End skip test

            Next 'End loop thru data

            If iCount > 0 Then

                'Calculate coverage percentage and average crosswind
                Dim dTmpCount As Double = iCount

                Runway(iRunway).dCoverage = (iDCCcount / dTmpCount) * 100.0
                Runway(iRunway).dAverageCrosswind = dTotalPortOrLeading / dTmpCount
                Runway(iRunway).dAverageHeadwind = dTotalStarboardOrTrailing / dTmpCount

                'Sort crosswinds
                Array.Sort(dCrosswinds)
                ' Each array is sorted on its own, so the crosswind and headwind at one percentile
                ' need not come from the same observation.
                Array.Sort(dHeadwinds)

                For bIndex As Byte = 0 To CByte(iRunwayPercentiles.GetUpperBound(0))

                    Dim lPct As Integer
                    ' The Integer conversion rounds to nearest, ties to even. With 20
                    ' observations, 50% gives index 10, and 99% gives 19.8, which rounds to 20 and
                    ' is clamped to 19.
                    lPct = CType(iRunwayPercentiles(bIndex) * 0.01 * iCount, Integer)

                    lPct = Math.Min(lPct, iCount - 1)
                    lPct = Math.Max(lPct, 0)

                    Runway(iRunway).dCrosswindDistribution(bIndex) = dCrosswinds(lPct)
                    Runway(iRunway).dHeadwindDistribution(bIndex) = dHeadwinds(lPct)

                Next

                ' Maxima start at 0, so a side with no components reports 0, not -999.
                Runway(iRunway).dCW_Left = dMaxPortOrLeading
                Runway(iRunway).dCW_Right = dMaxStarboardOrTrailing
                Runway(iRunway).dHeadwind = dStarboardOrTrailing
                Runway(iRunway).dTailwind = dPortOrLeading

            End If

        Catch ex As Exception
            IssueErrorMessage("Error calculating crosswinds." & vbCrLf & ex.Message)
            ' Fields written before the exception keep their values. bError is the only sign that
            ' they are incomplete.
            Runway(iRunway).bError = True
        End Try

    End Sub


End Module
