' Writes the report sections for crosswind and runway orientation, sand drift, Beaufort classes,
' typical day and separation distances. Each routine reads results already stored in module-level
' structures (CrossWind, Runway, Sand, TypicalDay, Separation and others), so the calculations
' must run before these writers are called. Every line goes twice: once to the open file number
' iFn through PrintLine, and once to the notes buffer through AddToNotes with an explicit vbCrLf.
' The routines share no state with each other, so each can be called on its own in any order,
' always against a file that is already open.
Option Strict Off
Option Explicit On

Partial Module modWindRose

#Region "Crosswind and orientation"
    ''' <summary>
    ''' Has two layouts. With CrossWind.bSingleRunway set it writes one runway's figures as labelled
    ''' lines. Otherwise it writes a tab-separated table with one row per evaluated orientation, and
    ''' only that table uses iRunwayN as the row count.
    ''' </summary>
    Public Sub WriteCrossWind(ByRef iFn As Short, ByVal iRunwayN As Integer)

        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "***********************************************")
        PrintLine(iFn, "Crosswind and runway orientation")
        PrintLine(iFn, "***********************************************")
        PrintLine(iFn, "Design crosswind component: " & CrossWind.dDCC.ToString & " (user input units)")
        PrintLine(iFn, "Gust factor applied: " & CrossWind.dGustFactor.ToString)
        AddToNotes("CROSSWIND AND RUNWAY ORIENTATION" & vbCrLf)
        AddToNotes("Design crosswind component: " & CrossWind.dDCC.ToString & " (user input units)" & vbCrLf)
        AddToNotes("Gust factor applied: " & CrossWind.dGustFactor.ToString & vbCrLf)
        ' The single-runway branch reads Runway through the module-level iRunway index, not
        ' through the iRunwayN parameter.
        If CrossWind.bSingleRunway Then
            PrintLine(iFn, "Runway orientation: " & CrossWind.dRO.ToString & " degree")
            PrintLine(iFn, "Wind coverage: " & Runway(iRunway).dCoverage.ToString("f1") & " %")
            PrintLine(iFn, "Maximum crosswind from left: " & Runway(iRunway).dCW_Left.ToString("f1") & " (user units)")
            PrintLine(iFn, "Maximum crosswind from right: " & Runway(iRunway).dCW_Right.ToString("f1") & " (user units)")
            PrintLine(iFn, "Average crosswind: " & Runway(iRunway).dAverageCrosswind.ToString("f1") & " (user units)")
            ' Writes one line per configured percentile, pairing iRunwayPercentiles(j) with
            ' element j of the distribution array. Both arrays therefore have to be at least as
            ' long as the percentile list.
            For j As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                PrintLine(iFn, "Percentile " & iRunwayPercentiles(j).ToString & " of absolute values of crosswind " & Runway(iRunway).dCrosswindDistribution(j).ToString("f2") & " (user units)")
            Next
            PrintLine(iFn, "Maximum headwind: " & Runway(iRunway).dHeadwind.ToString("f1") & " (user units)")
            PrintLine(iFn, "Maximum tailwind: " & Runway(iRunway).dTailwind.ToString("f1") & " (user units)")
            PrintLine(iFn, "Average headwind: " & Runway(iRunway).dAverageHeadwind.ToString("f1") & " (user units)")
            For j As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                PrintLine(iFn, "Percentile " & iRunwayPercentiles(j).ToString & " of absolute values of headwind " & Runway(iRunway).dHeadwindDistribution(j).ToString("f2") & " (user units)")
            Next
            ' Repeats the same block for the notes buffer. Any label or format change made above
            ' has to be made here too, or the file and the notes will differ.
            AddToNotes("Runway orientation: " & CrossWind.dRO.ToString & " degree" & vbCrLf)
            AddToNotes("Wind coverage: " & Runway(iRunway).dCoverage.ToString("f1") & " %" & vbCrLf)
            AddToNotes("Maximum crosswind from left: " & Runway(iRunway).dCW_Left.ToString("f1") & " (user units)" & vbCrLf)
            AddToNotes("Maximum crosswind from right: " & Runway(iRunway).dCW_Right.ToString("f1") & " (user units)" & vbCrLf)
            AddToNotes("Average crosswind: " & Runway(iRunway).dAverageCrosswind.ToString("f1") & " (user units)" & vbCrLf)
            For j As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                AddToNotes("Percentile " & iRunwayPercentiles(j).ToString & " of absolute values of crosswind " & Runway(iRunway).dCrosswindDistribution(j).ToString("f2") & " (user units)" & vbCrLf)
            Next
            AddToNotes("Maximum headwind: " & Runway(iRunway).dHeadwind.ToString("f1") & " (user units)" & vbCrLf)
            AddToNotes("Maximum tailwind: " & Runway(iRunway).dTailwind.ToString("f1") & " (user units)" & vbCrLf)
            AddToNotes("Average headwind: " & Runway(iRunway).dAverageHeadwind.ToString("f1") & " (user units)" & vbCrLf)
            For j As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                AddToNotes("Percentile " & iRunwayPercentiles(j).ToString & " of absolute values of headwind " & Runway(iRunway).dHeadwindDistribution(j).ToString("f2") & " (user units)" & vbCrLf)
            Next

        Else
            Dim sTemp As String = String.Empty
            sTemp = "Evaluating runway orientations with step: " & CrossWind.dROS.ToString & " degree"
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
            ' The column order in this header must match the order in which the values are
            ' appended to each row below.
            sTemp = "Orientation(deg)" & vbTab
            sTemp &= "Coverage(%)" & vbTab
            sTemp &= "MaxCrosswindLeft" & vbTab
            sTemp &= "MaxCrosswindRight" & vbTab
            sTemp &= "AvgCrosswind" & vbTab
            sTemp &= "MedianCrosswind" & vbTab
            sTemp &= "MaxHeadwind" & vbTab
            sTemp &= "MaxTailwind" & vbTab
            sTemp &= "AvgHeadwind" & vbTab
            sTemp &= "MedianHeadwind"
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
            ' Finds the position of the 50th percentile in iRunwayPercentiles so the median
            ' columns can read that slot. If no entry equals 50, iMedian stays 0 and the "Median"
            ' columns show the first configured percentile instead.
            Dim iMedian As Byte = 0
            For j As Byte = 0 To iRunwayPercentiles.GetUpperBound(0)
                If iRunwayPercentiles(j) = 50 Then
                    iMedian = j
                    Exit For
                End If
            Next
            ' Row i stands for orientation i * dROS. For example, with a step of 10 degrees, row 3
            ' is printed as "30.0". Runway must hold at least iRunwayN entries laid out in that
            ' same order.
            For i As Integer = 0 To iRunwayN - 1
                Dim dTempOR As Double = i * CrossWind.dROS
                sTemp = dTempOR.ToString("f1") & vbTab
                sTemp &= Runway(i).dCoverage.ToString("f1") & vbTab
                sTemp &= Runway(i).dCW_Left.ToString("f1") & vbTab
                sTemp &= Runway(i).dCW_Right.ToString("f1") & vbTab
                sTemp &= Runway(i).dAverageCrosswind.ToString("f1") & vbTab
                sTemp &= Runway(i).dCrosswindDistribution(iMedian).ToString("f1") & vbTab
                sTemp &= Runway(i).dHeadwind.ToString("f1") & vbTab
                sTemp &= Runway(i).dTailwind.ToString("f1") & vbTab
                sTemp &= Runway(i).dAverageHeadwind.ToString("f1") & vbTab
                sTemp &= Runway(i).dHeadwindDistribution(iMedian).ToString("f1")
                PrintLine(iFn, sTemp)
                AddToNotes(sTemp & vbCrLf)
            Next
        End If
        ' Only the notes get a closing blank line here; nothing extra is written to the file at
        ' this point.
        AddToNotes(vbCrLf)

    End Sub
#End Region

#Region "Sand movement output"
    ''' <summary>
    ''' Writes the sand settings and counts, then a table of speed classes, then a
    ''' direction-by-class event matrix with drift potential per direction, and finally the
    ''' resultant drift summary values.
    ''' </summary>
    Public Sub WriteSandMovement(ByRef iFn As Short)
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "***********************************************")
        PrintLine(iFn, "Sand movement")
        PrintLine(iFn, "***********************************************")
        AddToNotes("SAND MOVEMENT" & vbCrLf)
        Dim sTemp As String = String.Empty
        sTemp = "Calculation method: " & Sand.sMethod
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Anemometer height: " & Sand.rAnemometerHeight.ToString & " (m)"
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Roughness length: " & Sand.rRoughnessLength.ToString & " (m)"
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Time coefficient: " & Sand.rTimeCoefficient.ToString & " (%)"
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Coefficient for conversion in knots: " & Sand.rWS2knots.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Total number of data analyzed: " & Sand.iTotal.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Number of data below threshold (12 knots): " & Sand.iBelowThreshold.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Maximum wind speed at 10 m (knots): " & Sand.rMaxSpeedKnots.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "SpeedClass(knots)" & vbTab & "AvgSpeed(knots)" & vbTab & "WeightingFactor"
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        ' Each speed class i is shown as "lower - upper". The rUpperBound, rAvgSpd and
        ' rWeightingFactor arrays must be at least as long as rLowerBound.
        For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
            sTemp = Sand.rLowerBound(i).ToString & " - " & Sand.rUpperBound(i).ToString & vbTab
            sTemp &= Sand.rAvgSpd(i).ToString() & vbTab
            sTemp &= Sand.rWeightingFactor(i).ToString()
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
        Next
        ' PrintLine adds its own line terminator after vbCrLf, so the file gets two line breaks
        ' here while the notes get one.
        PrintLine(iFn, vbCrLf)
        AddToNotes(vbCrLf)
        ' The sector width is 360 divided by the number of directions. For example, 16 directions
        ' give 22.5, so the rows are labelled 0, 22.5, 45 and so on.
        Dim rDirWidth As Single = CSng(360 / Plot.iDirections)
        sTemp = "Direction(deg)"
        ' The column headers reuse the speed-class bounds, so column j of the matrix below lines
        ' up with class j.
        For i As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
            sTemp &= vbTab & Sand.rLowerBound(i).ToString & " - " & Sand.rUpperBound(i).ToString
        Next
        sTemp &= vbTab & "DriftPotential"
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        For i As Integer = 0 To Plot.iDirections - 1
            sTemp = (i * rDirWidth).ToString
            ' Sand.iEvents is indexed as (speed class, direction). The inner loop walks the
            ' classes for a fixed direction i, which gives one row per direction.
            For j As Integer = 0 To Sand.rLowerBound.GetUpperBound(0)
                sTemp &= vbTab & Sand.iEvents(j, i).ToString
            Next
            sTemp &= vbTab & Sand.rDriftPotential(i).ToString()
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
        Next
        PrintLine(iFn, vbCrLf)
        AddToNotes(vbCrLf)
        sTemp = "Total Drift Potential (TDP): " & Sand.rTotalDriftPotential.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Resultant Drift Potential (RDP): " & Sand.rResultantDriftPotential.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Resultant Drift Potential X component: " & Sand.rXComponent.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Resultant Drift Potential Y component: " & Sand.rYComponent.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "RDP/DP: " & Sand.rRDPoverDP.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        sTemp = "Resultant Drift Direction (RDD): " & Sand.rResultantDriftDirection.ToString
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)
        AddToNotes(vbCrLf)
    End Sub
#End Region

#Region "Beaufort output"
    ''' <summary>
    ''' Writes one row per Beaufort class with its event count and its share of the filtered data.
    ''' Wave height and description come from the Beaufort text arrays at the same index.
    ''' </summary>
    Public Sub WriteBeaufortClasses(ByVal iFn As Short)
        Dim sTemp As String = "Class" & vbTab & "#Events" & vbTab & "Percentage" & vbTab & "Wave heights (m)" & vbTab & "Description"
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "****************")
        PrintLine(iFn, "Beaufort classes")
        PrintLine(iFn, "****************")
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, sTemp)
        AddToNotes("BEAUFORT CLASSES" & vbCrLf)
        AddToNotes(sTemp & vbCrLf)
        For i As Integer = 0 To iBeaufortClasses - 1
            ' The percentage is events divided by filtered records, times 100. For example, 25
            ' events out of 200 gives 12.500. Because both operands are Single, a zero
            ' DataInfo.iFilteredData produces Infinity or NaN rather than an exception.
            Dim iTemp As Single = CSng(iBeaufortEvents(i)) / CSng(DataInfo.iFilteredData) * 100
            sTemp = String.Empty
            sTemp &= i.ToString & vbTab
            sTemp &= iBeaufortEvents(i).ToString & vbTab
            sTemp &= iTemp.ToString("f3") & vbTab
            sTemp &= Beaufort.sWaveHeight(i) & vbTab
            sTemp &= Beaufort.sDescription(i)
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
        Next
        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf)
    End Sub
#End Region

#Region "Typical day output"
    ''' <summary>
    ''' Writes three hour-by-hour tables: averages and standard deviations per hour, then the
    ''' direction distribution per hour, then the data-interval distribution per hour. Only hours
    ''' enabled in DateTimeFilter.bHours are written.
    ''' </summary>
    Public Sub WriteTypicalDay(ByRef iFn As Short)
        ' 0 to 23 current analysis
        Dim iHour As Short
        ' iDay first holds the displayed hour label and is later reused as the column counter for
        ' the header loops.
        Dim iDay As Short
        Dim sTemp As String = "Hour" & vbTab & "AveDir" & vbTab & "AveData"
        ' The optional third-variable columns are added to the header under the same flag that
        ' adds them to each row, which keeps the columns aligned.
        If ExcelSelections.bUseThirdVariable Then
            sTemp = sTemp & vbTab & "Ave3rdVar"
        End If
        sTemp = sTemp & vbTab & "StdDevDir" & vbTab & "StdDevData"
        If ExcelSelections.bUseThirdVariable Then
            sTemp = sTemp & vbTab & "StdDev3rdVar"
        End If
        sTemp = sTemp & vbTab & "Events"
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "***********")
        PrintLine(iFn, "Typical day")
        PrintLine(iFn, "***********")
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, sTemp)
        AddToNotes("TYPICAL DAY" & vbCrLf)
        AddToNotes(sTemp & vbCrLf)

        ' Data arrays are always indexed by iHour from 0 to 23. Only the printed label changes:
        ' with bTime0023 cleared, index 0 is shown as "01" and index 23 as "24".
        For iHour = 0 To 23
            If DateTimeFilter.bTime0023 Then
                iDay = iHour
            Else
                iDay = CShort(iHour + 1)
            End If
            ' Hours excluded by the filter are skipped entirely, so the table can have fewer than
            ' 24 rows with gaps in the hour labels.
            If DateTimeFilter.bHours(iHour) Then
                sTemp = Format(iDay, "00") & vbTab
                sTemp = sTemp & TypicalDay.dAveWD(iHour).ToString("f3") & vbTab
                sTemp = sTemp & TypicalDay.rAveWS(iHour).ToString("f3")
                If ExcelSelections.bUseThirdVariable Then
                    sTemp = sTemp & vbTab & TypicalDay.rAve3rdVar(iHour).ToString("f3")
                End If
                sTemp = sTemp & vbTab & TypicalDay.rStdDevWD(iHour).ToString("f3") & vbTab
                sTemp = sTemp & TypicalDay.rStdDevWS(iHour).ToString("f3")
                If ExcelSelections.bUseThirdVariable Then
                    sTemp = sTemp & vbTab & TypicalDay.rStdDev3rdVar(iHour).ToString("f3")
                End If
                sTemp = sTemp & vbTab & TypicalDay.iCounts(iHour).ToString

                PrintLine(iFn, sTemp)
                AddToNotes(sTemp & vbCrLf)
            End If
        Next

        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "*****************************")
        PrintLine(iFn, "Hourly direction distribution")
        PrintLine(iFn, "*****************************")
        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf & "HOURLY DIRECTION DISTRIBUTION" & vbCrLf)

        sTemp = "Hour" & vbTab
        ' Direction columns are numbered from 00 to iDirections - 1 and match the first index of
        ' TypicalDay.rDirDist.
        For iDay = 0 To CShort(Plot.iDirections - 1)
            sTemp = sTemp & "Dir" & Format(iDay, "00") & vbTab
        Next
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)

        ' Uses the same hour filter and label rule as the first table, so the rows of all three
        ' tables line up.
        For iHour = 0 To 23
            If DateTimeFilter.bHours(iHour) Then
                If DateTimeFilter.bTime0023 Then
                    iDay = iHour
                Else
                    iDay = CShort(iHour + 1)
                End If
                sTemp = Format(iDay, "00")
                For i As Short = 0 To CShort(Plot.iDirections - 1)
                    ' rDirDist is indexed as (direction, hour), so this loop fills one row across
                    ' all directions for a fixed hour.
                    sTemp = sTemp & vbTab & TypicalDay.rDirDist(i, iHour).ToString("f3")
                Next

                PrintLine(iFn, sTemp)
                AddToNotes(sTemp & vbCrLf)
            End If
        Next
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "************************")
        PrintLine(iFn, "Hourly data distribution")
        PrintLine(iFn, "************************")
        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf & "HOURLY DATA DISTRIBUTION" & vbCrLf)

        sTemp = "Hour" & vbTab
        ' The number of data columns is iIntervals, which matches the first dimension read from
        ' TypicalDay.rDataDist below.
        For iDay = 0 To CShort(iIntervals - 1)
            sTemp = sTemp & "Data" & Format(iDay, "00") & vbTab
        Next
        PrintLine(iFn, sTemp)
        AddToNotes(sTemp & vbCrLf)

        For iHour = 0 To 23
            If DateTimeFilter.bHours(iHour) Then
                If DateTimeFilter.bTime0023 Then
                    iDay = iHour
                Else
                    iDay = CShort(iHour + 1)
                End If
                sTemp = Format(iDay, "00")
                For i As Short = 0 To CShort(iIntervals - 1)
                    sTemp = sTemp & vbTab & TypicalDay.rDataDist(i, iHour).ToString("f3")
                Next

                PrintLine(iFn, sTemp)
                AddToNotes(sTemp & vbCrLf)
            End If
        Next

        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf)
    End Sub
#End Region

#Region "Separation Distances"
    ''' <summary>
    ''' Writes two direction tables of distance and X/Y components: one from the G arrays under the
    ''' German heading and one from the A arrays under the Austrian heading. Both use the same
    ''' sector angles.
    ''' </summary>
    Public Sub WriteSeparationDistances(ByRef iFn As Short)
        ' The sector width is 360 / iDirections. Row i is labelled i times that width with two
        ' decimals; for example, with 8 directions, row 3 is "135.00".
        Dim rDirWidth As Single = CSng(360 / Plot.iDirections)
        Dim sTemp As String = "Direction" & vbTab & "Distance (m)" & vbTab & "X (m)" & vbTab & "Y (m)"
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "**************************************")
        PrintLine(iFn, "SEPARATION DISTANCES (GERMAN EQUATION)")
        PrintLine(iFn, "**************************************")
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, sTemp)
        AddToNotes("SEPARATION DISTANCES (GERMAN EQUATION)" & vbCrLf)
        AddToNotes(sTemp & vbCrLf)
        For i As Short = 0 To CShort(Plot.iDirections - 1)
            Dim rTempDir As Single = i * rDirWidth
            sTemp = rTempDir.ToString("F2") & vbTab
            sTemp &= Separation.rDistanceG(i).ToString("F1") & vbTab
            sTemp &= Separation.rXG(i).ToString("F2") & vbTab
            sTemp &= Separation.rYG(i).ToString("F2")
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
        Next
        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf)

        ' The header string is rebuilt because sTemp was overwritten by the last row of the first
        ' table.
        sTemp = "Direction" & vbTab & "Distance (m)" & vbTab & "X (m)" & vbTab & "Y (m)"
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "****************************************")
        PrintLine(iFn, "SEPARATION DISTANCES (AUSTRIAN EQUATION)")
        PrintLine(iFn, "****************************************")
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, sTemp)
        AddToNotes("SEPARATION DISTANCES (AUSTRIAN EQUATION)" & vbCrLf)
        AddToNotes(sTemp & vbCrLf)
        ' Reads rDistanceA, rXA and rYA at the same direction index i, so those arrays need at
        ' least iDirections entries.
        For i As Short = 0 To CShort(Plot.iDirections - 1)
            Dim rTempDir As Single = i * rDirWidth
            sTemp = rTempDir.ToString("F2") & vbTab
            sTemp &= Separation.rDistanceA(i).ToString("F1") & vbTab
            sTemp &= Separation.rXA(i).ToString("F2") & vbTab
            sTemp &= Separation.rYA(i).ToString("F2")
            PrintLine(iFn, sTemp)
            AddToNotes(sTemp & vbCrLf)
        Next

    End Sub
#End Region
End Module
