' Estimates potential sand drift from the shared wind records and stores every result in the
' module-level Sand structure. Fryberger reduces each unskipped record to a whole-knot speed at 10
' m through Get_SpeedKnots. It then counts the record into iEvents by speed class and direction
' sector, or into iBelowThreshold if the wind is calm. Per-class weighting factors, scaled by
' rTimeCoefficient, turn those counts into a drift potential per sector. The vector sum of those
' potentials gives the resultant magnitude and direction. Height, roughness, time coefficient,
' sMethod, Plot.iDirections and the records must be set before the call.
Imports WindRose_NET.modDichiarazioni

Module modSand

    Public Structure Sand_str

        Public bUse As Boolean

        ''' <summary>
        ''' Measuring height in metres; exactly 10 skips the log-profile correction in
        ''' Get_SpeedKnots.
        ''' </summary>
        Public rAnemometerHeight As Single
        ''' <summary>
        ''' Roughness length z0 used in both logarithms of the height correction.
        ''' </summary>
        Public rRoughnessLength As Single

        ''' <summary>
        ''' Factor applied after the height correction to express speeds in knots.
        ''' </summary>
        Dim rWS2knots As Single

        ''' <summary>
        ''' Uniform multiplier on every per-sector drift potential.
        ''' </summary>
        Public rTimeCoefficient As Single
        ''' <summary>
        ''' Compared with the entries of sSandMovementCalculationMethods to choose how each class's
        ''' representative speed is set.
        ''' </summary>
        Public sMethod As String

        ''' <summary>
        ''' Holds the running sum of speeds while counting, and the representative class speed
        ''' afterwards.
        ''' </summary>
        Public rAvgSpd() As Single
        Dim iAvgSpdCount() As Integer
        ''' <summary>
        ''' Counts indexed by (speed class, direction sector).
        ''' </summary>
        Public iEvents(,) As Integer
        Public rWeightingFactor() As Single
        Public rDriftPotential() As Single
        Public rTotalDriftPotential As Single
        Public rResultantDriftPotential As Single
        Public rResultantDriftDirection As Single
        Public rRDPoverDP As Single
        ''' <summary>
        ''' Drift vector components; the summed wind vector is negated because drift runs opposite
        ''' to the direction the wind comes from.
        ''' </summary>
        Public rXComponent As Single
        Public rYComponent As Single
        Public iTotal As Integer
        ''' <summary>
        ''' Records at 11 knots or less, which move no sand here.
        ''' </summary>
        Public iBelowThreshold As Integer

        Public rLowerBound() As Single
        Public rUpperBound() As Single
        Public rMaxSpeedKnots As Single

    End Structure

    Public Sand As Sand_str

    Private Const dDeg2Rad As Double = 0.017453292519943295

    Public Sub Fryberger()

        Try

            Dim rWS0 As Single = 12.0#

            ReDim Sand.rLowerBound(0 To 4)
            ReDim Sand.rUpperBound(0 To 4)

            ' Bounds are inclusive whole knots, so rounded speeds such as 16 and 17 leave no gap
            ' between classes; above 40 falls in no class.
            Sand.rLowerBound(0) = 11.0#
            Sand.rLowerBound(1) = 17.0#
            Sand.rLowerBound(2) = 22.0#
            Sand.rLowerBound(3) = 28.0#
            Sand.rLowerBound(4) = 34.0#
            Sand.rUpperBound(0) = 16.0#
            Sand.rUpperBound(1) = 21.0#
            Sand.rUpperBound(2) = 27.0#
            Sand.rUpperBound(3) = 33.0#
            Sand.rUpperBound(4) = 40.0#

            ReDim Sand.rAvgSpd(0 To Sand.rLowerBound.GetUpperBound(0))
            ReDim Sand.iAvgSpdCount(0 To Sand.rLowerBound.GetUpperBound(0))

            ' ReDim allocates zero-filled arrays, so all counts start at 0.
            ReDim Sand.iEvents(0 To Sand.rLowerBound.GetUpperBound(0), 0 To Plot.iDirections - 1)

            For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)

                Sand.rAvgSpd(i) = 0.0#
                Sand.iAvgSpdCount(i) = 0
                For z As Integer = 1 To Plot.iDirections - 1

                    Sand.iEvents(i, z) = 0

                Next

            Next

            Dim iSpd As Integer
            Dim rSectorAngle As Single()

            Dim Count As Integer = 0

            iSpd = 0
            Dim rDirAmplitude As Single = 360.0# / Plot.iDirections

            'Create the array of direction
            ReDim rSectorAngle(0 To Plot.iDirections - 1)
            ' With 16 sectors the width is 22.5, so boundaries run -11.25, 11.25, 33.75 … 326.25,
            ' and index 0 is then replaced by 348.75.
            rSectorAngle(0) = -rDirAmplitude * 0.5

            For z As Integer = 1 To Plot.iDirections - 1

                rSectorAngle(z) = rSectorAngle(z - 1) + rDirAmplitude

            Next

            rSectorAngle(0) = 360.0# - rDirAmplitude * 0.5

            Sand.iBelowThreshold = 0
            Sand.rMaxSpeedKnots = 0.0#

            For i As Integer = 0 To DataInfo.iValidData - 1

                If DatiMeteo(i).bSkip = False Then

                    Count += 1

                    Dim rWS As Single = Get_SpeedKnots(DatiMeteo(i).WS)

                    Sand.rMaxSpeedKnots = Math.Max(Sand.rMaxSpeedKnots, rWS)

                    ' 11 equals the first lower bound, but it counts as calm, so class 0
                    ' effectively starts at 12.
                    If rWS <= 11.0# Then
                        Sand.iBelowThreshold += 1
                    Else

                        ' Stays -1 when the speed exceeds 40 knots, so such records count in
                        ' iTotal but in no class.
                        iSpd = -1
                        For y As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
                            If rWS >= Sand.rLowerBound(y) And rWS <= Sand.rUpperBound(y) Then
                                Sand.iAvgSpdCount(y) += 1
                                Sand.rAvgSpd(y) += rWS
                                iSpd = y
                                Exit For
                            End If
                        Next

                        Dim iDir As Integer

                        ' And binds tighter than Or, so sector 0 is (348.75, 360] together with
                        ' everything up to 11.25 in the 16-sector case; sector j covers (boundary
                        ' j, boundary j+1].
                        If DatiMeteo(i).WDw > rSectorAngle(0) And DatiMeteo(i).WDw <= 360.0# Or DatiMeteo(i).WDw <= rSectorAngle(1) Then
                            iDir = 0
                        ElseIf DatiMeteo(i).WDw > rSectorAngle(Plot.iDirections - 1) And DatiMeteo(i).WDw <= rSectorAngle(0) Then
                            iDir = Plot.iDirections - 1
                        Else
                            For j As Integer = 1 To Plot.iDirections - 2
                                If DatiMeteo(i).WDw > rSectorAngle(j) And DatiMeteo(i).WDw <= rSectorAngle(j + 1) Then
                                    iDir = j
                                    Exit For
                                End If
                            Next
                        End If

                        If iSpd >= 0 Then Sand.iEvents(iSpd, iDir) += 1 'events per direction

                    End If

                End If

            Next

            ' Includes calm records and records faster than 40 knots, not just the classified
            ' ones.
            Sand.iTotal = Count
            ReDim Sand.rWeightingFactor(0 To Sand.rLowerBound.GetUpperBound(0))

            For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)

                If Sand.sMethod = "Fryberger" Then
                    ' Fryberger (1979) method

                    Sand.rAvgSpd(i) = 0.5 * (Sand.rLowerBound(i) + Sand.rUpperBound(i))

                ElseIf Sand.sMethod = "Kilibarda" Then
                    ' Kilibarda (2011) method

                    If Sand.iAvgSpdCount(i) > 0 Then
                        ' Kilibarda uses the mean of the observed speeds; an empty class gets 0,
                        ' so its factor is 0.
                        Sand.rAvgSpd(i) = Sand.rAvgSpd(i) / Sand.iAvgSpdCount(i)
                    Else
                        Sand.rAvgSpd(i) = 0.0#
                    End If

                End If

                ' V²(V−12)/100 with threshold 12; for the Fryberger midpoint 13.5 this gives
                ' 182.25×1.5/100 ≈ 2.73.
                Sand.rWeightingFactor(i) = Sand.rAvgSpd(i) * Sand.rAvgSpd(i) * (Sand.rAvgSpd(i) - rWS0) / 100

            Next

            ReDim Sand.rDriftPotential(0 To Plot.iDirections - 1)
            Sand.rTotalDriftPotential = 0.0#

            Dim rRad As Single
            Dim rSigmaDPCosTeta As Single = 0.0F
            Dim rSigmaDPSinTeta As Single = 0.0F

            For Direction As Integer = 0 To Plot.iDirections - 1

                Sand.rDriftPotential(Direction) = 0.0#

                For iSpd = 0 To Sand.rLowerBound.GetUpperBound(0)

                    Dim temp As Single = Sand.rWeightingFactor(iSpd) * Sand.iEvents(iSpd, Direction) * Sand.rTimeCoefficient
                    Sand.rDriftPotential(Direction) += temp

                Next

                Sand.rTotalDriftPotential += Sand.rDriftPotential(Direction)

                ' Calculate vectors for the resultant drift direction
                rRad = Direction * rDirAmplitude * dDeg2Rad
                ' Sector angles are compass bearings, so sine gives the east component and cosine
                ' the north component.
                rSigmaDPSinTeta += Sand.rDriftPotential(Direction) * Math.Sin(rRad)
                rSigmaDPCosTeta += Sand.rDriftPotential(Direction) * Math.Cos(rRad)

            Next

            ' Calculate the resultant drift direction
            Sand.rResultantDriftPotential = Math.Sqrt(rSigmaDPSinTeta * rSigmaDPSinTeta + rSigmaDPCosTeta * rSigmaDPCosTeta)
            Sand.rRDPoverDP = Sand.rResultantDriftPotential / Sand.rTotalDriftPotential

            Sand.rXComponent = -rSigmaDPSinTeta
            Sand.rYComponent = -rSigmaDPCosTeta

            If Sand.rYComponent <> 0.0# Then

                ' Angle of the resultant above the east–west axis; if X equals Y, both positive,
                ' then rTan is 45 and the direction is 90−45 = 45.
                Dim rTan As Single = Math.Asin(Math.Abs(Sand.rYComponent) / Sand.rResultantDriftPotential) * 180.0# / Math.PI

                If Sand.rYComponent > 0.0# Then
                    If Sand.rXComponent >= 0.0# Then
                        ' The four branches convert the quadrant angle into a bearing clockwise
                        ' from north: NE 90−t, NW 270+t, SE 90+t, SW 270−t.
                        Sand.rResultantDriftDirection = 90 - rTan
                    Else
                        Sand.rResultantDriftDirection = 270 + rTan
                    End If
                Else
                    If Sand.rXComponent >= 0.0# Then
                        Sand.rResultantDriftDirection = 90 + rTan
                    Else
                        Sand.rResultantDriftDirection = 270 - rTan
                    End If
                End If

                If Sand.rResultantDriftDirection < 0 Then
                    Sand.rResultantDriftDirection += 360.0#
                End If

                If Sand.rResultantDriftDirection > 360.0# Then
                    Sand.rResultantDriftDirection -= 360.0#
                End If

            Else

                ' A purely east–west resultant points due west if X is negative and due east
                ' otherwise.
                If Sand.rXComponent < 0 Then
                    Sand.rResultantDriftDirection = 270
                Else
                    Sand.rResultantDriftDirection = 90
                End If

            End If

        Catch ex As Exception
            ' Any failure is reported, and the Sand fields already written are left as they are.
            IssueErrorMessage("Error calculating sand movement with Fryberger/Kilibarda." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Accepted values of Sand.sMethod.
    ''' </summary>
    Public sSandMovementCalculationMethods() As String = {"Fryberger", "Kilibarda"}

    Private Function Get_SpeedKnots(rWS As Single) As Single
        ' This function gets the wind speed, reports it at 10m and converts it to knots

        Get_SpeedKnots = rWS

        If Sand.rAnemometerHeight <> 10 Then

            ' Log wind profile: for height 2 and z0 0.1, ln(100)/ln(20) ≈ 1.54 scales the speed up
            ' to its 10 m value.
            Get_SpeedKnots = rWS * Math.Log(10 / Sand.rRoughnessLength) / Math.Log(Sand.rAnemometerHeight / Sand.rRoughnessLength)

        End If

        Get_SpeedKnots *= Sand.rWS2knots

        ' Whole knots, so the integer class bounds cover every speed from 12 to 40; Math.Round
        ' rounds halves to even.
        Get_SpeedKnots = Math.Round(Get_SpeedKnots)

    End Function

End Module
