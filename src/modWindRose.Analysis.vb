' Bins wind records by direction sector and by speed or third-variable interval, then derives the
' statistics and writes the text report for one analysis run. AnalizzaDati first resets the shared
' module-level arrays and rotates every valid direction. A single pass over DatiMeteo then fills
' the joint-frequency matrix, the per-sector speed statistics, the per-hour and per-month sums,
' the Beaufort counts and the exceedance counts. After the pass it finishes averages and
' percentiles and runs the optional calculations (wind power, crosswind, sand, separation, typical
' day, autocorrelation). Only then does it open the output file and write sections that read those
' results. bAnalysedCorrectly becomes True only as the last step of the Try, so an early exit or
' an exception leaves it False.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports System.Resources
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Globalization.CultureInfo


Partial Module modWindRose


    Public Sub AnalizzaDati()
        ' The file number is taken before the Try so that the Catch block can close the same
        ' number when any later step throws.
        Dim iFile As Short
        iFile = FreeFile()

        Try

            Dim Dir As Short
            Dim Giorno As Integer
            Dim Intervallo As Short

            Dim Settore As Integer
            Dim iIndexBeaufort As Integer

            Dim jj As Integer
            Dim QuantiRunways As Short
            ' Initial column capacity of rPercentileData; it grows by 100 whenever a sector's
            ' count reaches it, and the one value is shared by all sectors because the array is
            ' two-dimensional.
            Dim MaxPercentile As Integer = 100
            Dim bThirdVar As Boolean = False

            ' nMonthData counts binned records per month (0 = January). iMaxNAveMonth is the
            ' largest of those counts and fixes the second dimension of rMonthlyWS, which stores
            ' every speed per month for the monthly percentiles.
            Dim nMonthData(11) As Integer, iMaxNAveMonth As Integer, rMonthlyWS(,) As Single
            Dim MonthNumberAdv As Byte
            Dim rPercentileData(,) As Object

            ' Cleared first so that the early Exit Sub for an empty filter result, and any
            ' exception, both leave the flag False.
            bAnalysedCorrectly = False

            ' Joint counts indexed by direction sector and interval; every report table and the
            ' direction and interval percentages are summed from this matrix.
            ReDim rCombinedEvents(Plot.iDirections - 1, iIntervals - 1)

            ReDim rAverageSpeed(Plot.iDirections - 1)
            ReDim nAverageSpeed(Plot.iDirections - 1)
            ReDim rMinimumSpeed(Plot.iDirections - 1)
            ReDim rMaximumSpeed(Plot.iDirections - 1)
            ReDim TypicalDay.rDirDist(Plot.iDirections - 1, 23)

            If Plot.bPercentile = True Then
                ReDim rPercentileData(Plot.iDirections - 1, MaxPercentile)
                ReDim rPercentileSpeed(Plot.iDirections - 1)
            End If

            ' rWindData has iIntervals + 1 rows: one per interval plus a last row that receives
            ' every binned record. It starts with 4000 columns and grows by 1000 as needed.
            Dim iLimitedData As Integer = 4000
            ReDim rWindData(iIntervals, iLimitedData)
            ' The extra slot at index iIntervals holds the running total of binned records,
            ' matching the extra row of rWindData.
            ReDim iDataInInterval(iIntervals)   'to save data for TOU

            Calms.iNumber = 0


            'Mascheramento
            For Dir = 0 To Plot.iDirections - 1
                For Intervallo = 0 To iIntervals - 1
                    rCombinedEvents(Dir, Intervallo) = 0
                Next Intervallo
            Next Dir

            'ridefinizione classi
            ReDim rCountsAbove(iIntervals - 1)
            ReDim rCountsInterval(iIntervals - 1)
            For Intervallo = 0 To iIntervals - 1
                rCountsAbove(Intervallo) = 0
                rCountsInterval(Intervallo) = 0
                iDataInInterval(Intervallo) = 0
            Next Intervallo
            For iIndexBeaufort = 0 To iBeaufortClasses - 1
                iBeaufortEvents(iIndexBeaufort) = 0
            Next iIndexBeaufort

            Dim rStart_Width As Single
            Dim rDirStart() As Single
            ReDim rDirStart(Plot.iDirections - 1)
            rStart_Width = 360 / Plot.iDirections
            rDirStart(0) = -rStart_Width * 0.5
            For Dir = 1 To Plot.iDirections - 1
                rDirStart(Dir) = rDirStart(Dir - 1) + rStart_Width
            Next Dir

            rDirStart(0) = 360 - rStart_Width * 0.5

            'apply rotation to data
            For Giorno = 0 To DataInfo.iValidData - 1
                ' Rotated direction is reduced to [0, 360) by subtracting whole turns. Int floors,
                ' so 350 + 20 = 370 becomes 10, and -10 becomes -10 - (-1)*360 = 350.
                DatiMeteo(Giorno).WDw = DatiMeteo(Giorno).WD + Other.Rotation
                DatiMeteo(Giorno).WDw = DatiMeteo(Giorno).WDw - Int(DatiMeteo(Giorno).WDw / 360) * 360
            Next Giorno

            For Settore = 0 To Plot.iDirections - 1
                rAverageSpeed(Settore) = 0
                nAverageSpeed(Settore) = 0
                ' Extreme sentinels so the first Min/Max in a sector takes the record's speed;
                ' sectors that get no record are reset to 0 after the pass.
                rMinimumSpeed(Settore) = 10 ^ 10
                rMaximumSpeed(Settore) = -(10 ^ 10)
            Next Settore


            ' Sentinel for the running maximum over all filtered records, calms included.
            DataInfo.rMaximumData = -999

            'data distribution for energy calculation
            If bUseDateTime Then
                ' The typical-day accumulators are indexed by hour 0..23. rDataDist is cleared
                ' over rows 0..24, and rDirDist over every sector. They are only reset and filled
                ' when the data carry dates.
                For iIndexBeaufort = 0 To 23
                    TypicalDay.iCounts(iIndexBeaufort) = 0
                    TypicalDay.dAveWD(iIndexBeaufort) = 0
                    TypicalDay.dAveCosWD(iIndexBeaufort) = 0
                    TypicalDay.dAveSinWD(iIndexBeaufort) = 0
                    TypicalDay.rAveWS(iIndexBeaufort) = 0
                    TypicalDay.rAve3rdVar(iIndexBeaufort) = 0
                    TypicalDay.rStdDevWD(iIndexBeaufort) = 0
                    TypicalDay.rStdDevWS(iIndexBeaufort) = 0
                    TypicalDay.rStdDev3rdVar(iIndexBeaufort) = 0
                    For Settore = 0 To Plot.iDirections - 1
                        TypicalDay.rDirDist(Settore, iIndexBeaufort) = 0
                    Next Settore
                    For Intervallo = 0 To 24
                        TypicalDay.rDataDist(Intervallo, iIndexBeaufort) = 0
                    Next Intervallo
                Next iIndexBeaufort

                'initialize monthly and dimension of monthly data arrays
                For iIndexBeaufort = 0 To 11
                    nMonthData(iIndexBeaufort) = 0
                    MonthlyAverage(iIndexBeaufort) = 0
                Next iIndexBeaufort
            End If

            Dim Massimo As Single
            Dim iDateCounter As Integer
            Dim sString As String
            Dim rPercentualeValidi As Single
            Dim iBeaufortClass As Integer


            ' Massimo tracks the largest speed among non-calm records only, unlike
            ' DataInfo.rMaximumData, which also includes calms.
            Massimo = -(10 ^ 10)
            DataInfo.rAverageData = 0
            iDateCounter = -1
            ' Main pass: every valid record is tested against the date/time filter. Surviving
            ' records feed the overall totals. Non-calm ones are then binned by sector and
            ' interval, and every survivor feeds the Beaufort and exceedance counts.
            For Giorno = 0 To DataInfo.iValidData - 1
                DatiMeteo(Giorno).bSkip = False
                If bUseDateTime = True And DateTimeFilter.bApply = True Then    'filter data according with month number or daytime hours
                    ' bSkip is reset for each record above, so a record is skipped only when the
                    ' filter is active and bApplyDateTimeFilter returns True for it.
                    DatiMeteo(Giorno).bSkip = bApplyDateTimeFilter(DatiMeteo(Giorno).iYear, DatiMeteo(Giorno).iMonth, DatiMeteo(Giorno).iDay, DatiMeteo(Giorno).iHour, DatiMeteo(Giorno).DT)
                End If

                If DatiMeteo(Giorno).bSkip = False Then
                    iDateCounter = iDateCounter + 1
                    ' vSortedData grows by one element per surviving record and keeps every
                    ' filtered speed, calms included. It is sorted after the pass and feeds the
                    ' data-distribution percentiles of the report.
                    ReDim Preserve vSortedData(iDateCounter)
                    vSortedData(iDateCounter) = DatiMeteo(Giorno).WS
                    DataInfo.rAverageData = DataInfo.rAverageData + DatiMeteo(Giorno).WS
                    DataInfo.rMaximumData = Max(DataInfo.rMaximumData, DatiMeteo(Giorno).WS)

                    ' A calm is only counted. It stays out of sectors, intervals, per-sector
                    ' statistics, percentile data, typical-day and monthly sums, and Massimo. It
                    ' is still counted in vSortedData, the overall average and maximum, the
                    ' Beaufort classes and the exceedance counts.
                    If Calms.bUse = True And DatiMeteo(Giorno).WS <= Calms.rThreshols Then ' calm
                        Calms.iNumber = Calms.iNumber + 1
                    Else
                        'in which direction
                        If DatiMeteo(Giorno).WDw > rDirStart(0) And DatiMeteo(Giorno).WDw <= 360 Or DatiMeteo(Giorno).WDw <= rDirStart(1) Then
                            ' The test reads as (above rDirStart(0) and up to 360) or (up to
                            ' rDirStart(1)), because And binds tighter than Or. With 16
                            ' directions, 355 and 5 both land in sector 0.
                            Settore = 0

                            'solo l'ultimo settore nell'if
                        ElseIf DatiMeteo(Giorno).WDw > rDirStart(Plot.iDirections - 1) And DatiMeteo(Giorno).WDw <= rDirStart(0) Then
                            ' The last sector lies between rDirStart of the last index and the
                            ' moved rDirStart(0); with 16 directions that is 326.25 < WDw <=
                            ' 348.75.
                            Settore = Plot.iDirections - 1
                            'tutti gli altri settori
                        Else
                            ' Remaining sectors are left-open, right-closed: with 16 directions,
                            ' 30 lies in 11.25 < 30 <= 33.75 and gives sector 1.
                            For Dir = 1 To Plot.iDirections - 2  'escludo anche l'ultimo
                                If DatiMeteo(Giorno).WDw > rDirStart(Dir) And DatiMeteo(Giorno).WDw <= rDirStart(Dir + 1) Then
                                    Settore = Dir
                                    Exit For
                                End If
                            Next Dir
                        End If

                        'in which interval
                        Intervallo = -999
                        ' The condition does not depend on the record, so bThirdVar has the same
                        ' value for every record in the run; when True, the interval is chosen
                        ' from rThirdVariable instead of the speed.
                        If (ExcelSelections.bUseThirdVariable AndAlso (Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays)) = True Then bThirdVar = True
                        If bThirdVar = True Then
                            ' bGE selects half-open intervals [Initial, Final) instead of
                            ' (Initial, Final]. Every interval is scanned without an early exit,
                            ' so if ranges overlap the highest matching index wins; -999 remains
                            ' when no range contains the value.
                            If bGE = True Then
                                For Dir = 0 To iIntervals - 1
                                    If DatiMeteo(Giorno).rThirdVariable >= Ranges(Dir).InitialValue And DatiMeteo(Giorno).rThirdVariable < Ranges(Dir).FinalValue Then
                                        Intervallo = Dir
                                    End If
                                Next Dir
                            Else
                                For Dir = 0 To iIntervals - 1
                                    If DatiMeteo(Giorno).rThirdVariable > Ranges(Dir).InitialValue And DatiMeteo(Giorno).rThirdVariable <= Ranges(Dir).FinalValue Then
                                        Intervallo = Dir
                                    End If
                                Next Dir

                            End If
                        Else    'use measured data
                            ' Same interval search as above, applied to the speed; with bGE True
                            ' and ranges 0–2 and 2–4, a speed of 2 falls in interval 1, otherwise
                            ' in interval 0.
                            If bGE = True Then
                                For Dir = 0 To iIntervals - 1
                                    If DatiMeteo(Giorno).WS >= Ranges(Dir).InitialValue And DatiMeteo(Giorno).WS < Ranges(Dir).FinalValue Then
                                        Intervallo = Dir
                                    End If
                                Next Dir
                            Else
                                For Dir = 0 To iIntervals - 1
                                    If DatiMeteo(Giorno).WS > Ranges(Dir).InitialValue And DatiMeteo(Giorno).WS <= Ranges(Dir).FinalValue Then
                                        Intervallo = Dir
                                    End If
                                Next Dir

                            End If
                        End If

                        'get the maximum value
                        Massimo = Max(DatiMeteo(Giorno).WS, Massimo)

                        'barra la matrice
                        If Intervallo >= 0 Then
                            ' Records outside every interval skip this block, so they are missing
                            ' from rCombinedEvents, rWindData and the per-sector statistics and
                            ' percentiles, yet they still count in the denominators of the later
                            ' percentages.
                            rCombinedEvents(Settore, Intervallo) = rCombinedEvents(Settore, Intervallo) + 1
                            iDataInInterval(Intervallo) += 1
                            iDataInInterval(iIntervals) += 1            'for the whole set in rwindata
                            ' Counters are incremented before storing, so the first record of each
                            ' row goes to column 1. Only the total count is checked against the
                            ' capacity, which is enough because no interval's count can exceed the
                            ' total.
                            If iDataInInterval(iIntervals) > iLimitedData Then
                                iLimitedData = iLimitedData + 1000
                                ReDim Preserve rWindData(iIntervals, iLimitedData)
                            End If
                            rWindData(Intervallo, iDataInInterval(Intervallo)).rWD = DatiMeteo(Giorno).WDw
                            rWindData(Intervallo, iDataInInterval(Intervallo)).rWS = DatiMeteo(Giorno).WS
                            rWindData(iIntervals, iDataInInterval(iIntervals)).rWD = DatiMeteo(Giorno).WDw
                            rWindData(iIntervals, iDataInInterval(iIntervals)).rWS = DatiMeteo(Giorno).WS

                            'for average wind speed per direction
                            nAverageSpeed(Settore) += 1
                            ' Per-sector sum, count, minimum and maximum; the sum is turned into a
                            ' mean after the pass, and the count also gives the storage index for
                            ' percentile data.
                            rAverageSpeed(Settore) = rAverageSpeed(Settore) + DatiMeteo(Giorno).WS
                            rMinimumSpeed(Settore) = Min(rMinimumSpeed(Settore), DatiMeteo(Giorno).WS)
                            rMaximumSpeed(Settore) = Max(rMaximumSpeed(Settore), DatiMeteo(Giorno).WS)
                            If Plot.bPercentile = True Then
                                ' Capacity grows by 100 columns when a sector's count reaches
                                ' MaxPercentile. ReDim Preserve runs for every record while
                                ' percentiles are on, which is allowed because only the last
                                ' dimension changes.
                                If nAverageSpeed(Settore) >= MaxPercentile Then
                                    MaxPercentile = MaxPercentile + 100
                                End If
                                ReDim Preserve rPercentileData(Plot.iDirections - 1, MaxPercentile)
                                ' Stored at count - 1, so each sector's speeds occupy columns 0 to
                                ' nAverageSpeed - 1, which is the range the sort after the pass
                                ' copies out.
                                rPercentileData(Settore, nAverageSpeed(Settore) - 1) = DatiMeteo(Giorno).WS
                            End If
                        End If

                        If bUseDateTime = True Then
                            ' iHour indexes the 24-slot arrays directly, so it must lie in 0..23.
                            ' Cosine and sine sums allow a vector-averaged direction, and speed
                            ' and third-variable squares allow a standard deviation. All these
                            ' sums are finished by CalculateTypicalDay.
                            TypicalDay.iCounts(DatiMeteo(Giorno).iHour) = TypicalDay.iCounts(DatiMeteo(Giorno).iHour) + 1
                            TypicalDay.dAveCosWD(DatiMeteo(Giorno).iHour) = TypicalDay.dAveCosWD(DatiMeteo(Giorno).iHour) + Cos(DatiMeteo(Giorno).WDw * (Math.PI / 180))
                            TypicalDay.dAveSinWD(DatiMeteo(Giorno).iHour) = TypicalDay.dAveSinWD(DatiMeteo(Giorno).iHour) + Sin(DatiMeteo(Giorno).WDw * (Math.PI / 180))
                            TypicalDay.rAveWS(DatiMeteo(Giorno).iHour) = TypicalDay.rAveWS(DatiMeteo(Giorno).iHour) + DatiMeteo(Giorno).WS
                            TypicalDay.rStdDevWS(DatiMeteo(Giorno).iHour) = TypicalDay.rStdDevWS(DatiMeteo(Giorno).iHour) + DatiMeteo(Giorno).WS * DatiMeteo(Giorno).WS
                            ' The direction count per hour is added even when the record fell
                            ' outside every interval, so hourly direction totals can exceed the
                            ' hourly interval totals.
                            TypicalDay.rDirDist(Settore, DatiMeteo(Giorno).iHour) = TypicalDay.rDirDist(Settore, DatiMeteo(Giorno).iHour) + 1
                            If bThirdVar = False Then
                                If Intervallo >= 0 Then TypicalDay.rDataDist(Intervallo, DatiMeteo(Giorno).iHour) = TypicalDay.rDataDist(Intervallo, DatiMeteo(Giorno).iHour) + 1
                            End If
                            If ExcelSelections.bUseThirdVariable = True Then
                                TypicalDay.rAve3rdVar(DatiMeteo(Giorno).iHour) = TypicalDay.rAve3rdVar(DatiMeteo(Giorno).iHour) + DatiMeteo(Giorno).rThirdVariable
                                TypicalDay.rStdDev3rdVar(DatiMeteo(Giorno).iHour) = TypicalDay.rStdDev3rdVar(DatiMeteo(Giorno).iHour) + DatiMeteo(Giorno).rThirdVariable * DatiMeteo(Giorno).rThirdVariable
                            End If

                            ' iMonth must be 1..12 so that the Byte index lands in 0..11 of the
                            ' monthly arrays.
                            MonthNumberAdv = DatiMeteo(Giorno).iMonth - 1

                            'monthly average of wind data
                            If iMaxNAveMonth = 0 Then
                                ' First use creates the array. Each later record grows the second
                                ' dimension to the current largest monthly count. A month's first
                                ' record goes to column 0, its second to column 1, and so on,
                                ' always within the allocated size.
                                ReDim rMonthlyWS(11, iMaxNAveMonth)
                            Else
                                ReDim Preserve rMonthlyWS(11, iMaxNAveMonth)
                            End If
                            rMonthlyWS(MonthNumberAdv, nMonthData(MonthNumberAdv)) = DatiMeteo(Giorno).WS
                            MonthlyAverage(MonthNumberAdv) += DatiMeteo(Giorno).WS
                            nMonthData(MonthNumberAdv) += 1
                            iMaxNAveMonth = Max(iMaxNAveMonth, nMonthData(MonthNumberAdv))
                        End If

                    End If


                    ' Beaufort classification applies to every filtered record, calms included; a
                    ' negative class from iGetBeaufortScale is not counted.
                    iBeaufortClass = iGetBeaufortScale(DatiMeteo(Giorno).WS, Other.iBeaufortWindSpeedUnits)
                    If iBeaufortClass >= 0 Then
                        iBeaufortEvents(iBeaufortClass) = iBeaufortEvents(iBeaufortClass) + 1
                    End If

                    'data distribution
                    For Intervallo = 0 To iIntervals - 1
                        ' Exceedance and in-interval counts use the speed even when the rose is
                        ' binned on the third variable, and they include calms. rCountsAbove
                        ' counts values at or above (or strictly above) each lower bound,
                        ' following bGE.
                        If bGE = True Then
                            If DatiMeteo(Giorno).WS >= Ranges(Intervallo).InitialValue Then rCountsAbove(Intervallo) = rCountsAbove(Intervallo) + 1
                            If DatiMeteo(Giorno).WS >= Ranges(Intervallo).InitialValue And DatiMeteo(Giorno).WS < Ranges(Intervallo).FinalValue Then
                                rCountsInterval(Intervallo) = rCountsInterval(Intervallo) + 1
                            End If

                        Else
                            If DatiMeteo(Giorno).WS > Ranges(Intervallo).InitialValue Then rCountsAbove(Intervallo) = rCountsAbove(Intervallo) + 1
                            If DatiMeteo(Giorno).WS > Ranges(Intervallo).InitialValue And DatiMeteo(Giorno).WS <= Ranges(Intervallo).FinalValue Then
                                rCountsInterval(Intervallo) = rCountsInterval(Intervallo) + 1
                            End If

                        End If
                    Next Intervallo
                End If

            Next Giorno

            ' iDateCounter started at -1, so adding one gives the number of records that passed
            ' the filter.
            DataInfo.iFilteredData = iDateCounter + 1

            If DataInfo.iFilteredData = 0 Then
                ' Leaving here skips the report, and the output file is not opened, so the Catch
                ' is not reached and bAnalysedCorrectly stays False.
                MessageBox.Show("There are no data after applying the date/time filter.", "WindRose PRO", MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Divisor is non-zero because the empty case exited above.
            DataInfo.rAverageData = DataInfo.rAverageData / (DataInfo.iFilteredData)

            'no data string in output because max data value exceeds 
            If (Plot.bPercentile = True Or Plot.bMax = True Or Plot.bMean = True) Then
                ' Massimo ignores calms. A value above the last upper bound is in no interval, so
                ' it is absent from the per-sector mean, max and percentile roses.
                If Massimo > Ranges(iIntervals - 1).FinalValue Then
                    MessageBox.Show("The upper bound of the last data interval (" & Ranges(iIntervals - 1).FinalValue.ToString & ") " &
                                    vbCrLf & "is smaller than the maximum value in file (" & Massimo.ToString & ")." & vbCrLf &
                                    "Some values will be filtered plotting the wind rose of average, maximum and percentile values." & vbCrLf &
                                    "If this is not intentional, increase the upper bound of the last interval to avoid errors.",
                                    "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            Dim indexMaximumDate As Integer
            Dim maximumDatum As Integer
            Dim rSortedSpeed() As Single
            Dim nserie As Integer

            'complete average speed in dir
            indexMaximumDate = 0
            maximumDatum = 0
            For Settore = 0 To Plot.iDirections - 1
                If nAverageSpeed(Settore) > 0 Then
                    rAverageSpeed(Settore) = rAverageSpeed(Settore) / nAverageSpeed(Settore)
                Else
                    ' Empty sectors get 0 in place of the Min/Max sentinels so the tables and
                    ' plots show zero.
                    rAverageSpeed(Settore) = 0
                    rMinimumSpeed(Settore) = 0
                    rMaximumSpeed(Settore) = 0
                End If
                If nAverageSpeed(Settore) > maximumDatum Then
                    indexMaximumDate = Settore
                    maximumDatum = nAverageSpeed(Settore)
                End If

                'sort data to get percentile
                If Plot.bPercentile = True Then
                    If nAverageSpeed(Settore) = 0 Then
                        rPercentileSpeed(Settore) = 0
                    Else
                        ReDim rSortedSpeed(nAverageSpeed(Settore) - 1)
                        For nserie = 0 To nAverageSpeed(Settore) - 1
                            rSortedSpeed(nserie) = rPercentileData(Settore, nserie)
                        Next nserie
                        Array.Sort(rSortedSpeed)
                        ' Percentile index: for p = 90 and 25 speeds, 0.9*25 = 22.5. CInt rounds
                        ' half to even, giving 22, so jj = 21, the 22nd smallest value. The clamp
                        ' keeps very small samples at the smallest value.
                        jj = CInt(0.01 * Plot.rPercentileValue * nAverageSpeed(Settore)) - 1
                        jj = Max(jj, 0)
                        rPercentileSpeed(Settore) = rSortedSpeed(jj)
                    End If

                End If
            Next Settore

            ' Centre of the prevailing sector: with 16 directions, sector 3 gives 56.25 + 11.25 =
            ' 67.5. Sector 0 gives 348.75 + 11.25 = 360.
            DataInfo.rPrevailingDirection = rDirStart(indexMaximumDate) + 0.5 * rStart_Width


            'analyze sorted wind speed data
            Array.Sort(vSortedData)
            ' vSortedData was sorted just above and is read later for the percentiles of the
            ' report. The wind-power section is written later only when bComputeEnergy is False
            ' after Get_WindPower.
            Dim bComputeEnergy As Boolean = True

            If WindPower.bCalculate = True Then
                Get_WindPower(bComputeEnergy)
            End If

            If bUseDateTime = True Then
                ' Twelve months by columns 0..100; only columns 1..100 are filled, one per
                ' percentile rank.
                ReDim MonthlyDataDistribution(11, 100)
                For iIndexBeaufort = 0 To 11
                    If nMonthData(iIndexBeaufort) > 0 Then
                        ReDim rSortedSpeed(nMonthData(iIndexBeaufort) - 1)
                        For nserie = 0 To nMonthData(iIndexBeaufort) - 1
                            rSortedSpeed(nserie) = rMonthlyWS(iIndexBeaufort, nserie)
                        Next nserie
                        Array.Sort(rSortedSpeed)
                        For nserie = 1 To 100
                            ' This spreads 100 ranks over the month's sorted speeds and stores rank
                            ' p at index p, as the chart and the Excel sheet read it. With 11
                            ' readings, rank 50 gives CInt(5) = 5, the median, and rank 100 gives
                            ' index 10, the maximum.
                            jj = CInt(0.01 * nserie * (nMonthData(iIndexBeaufort) - 1))
                            jj = Max(jj, 0)
                            jj = Min(jj, nMonthData(iIndexBeaufort) - 1)
                            MonthlyDataDistribution(iIndexBeaufort, nserie) = rSortedSpeed(jj)

                        Next nserie
                        ' The monthly sum becomes a mean here. Months with no data get -999 and an
                        ' all-zero distribution below.
                        MonthlyAverage(iIndexBeaufort) = MonthlyAverage(iIndexBeaufort) / nMonthData(iIndexBeaufort)
                    Else
                        For nserie = 1 To 100
                            MonthlyDataDistribution(iIndexBeaufort, nserie) = 0
                        Next nserie
                        MonthlyAverage(iIndexBeaufort) = -999
                    End If

                Next iIndexBeaufort
            End If

            'calculate CrossWind
            iRunway = 0
            ' A single runway is analysed at its given orientation; otherwise runways are spread
            ' over 360 degrees at steps of dROS, with a progress bar kept responsive by DoEvents.
            If CrossWind.bUse = True Then
                If CrossWind.bSingleRunway = True Then
                    CrossHead_Wind(CrossWind.dRO, CrossWind.dDCC)
                Else
                    ' Runway count: a step of 10 degrees gives 36 runways at 0, 10, … 350 degrees.
                    QuantiRunways = CShort(360 / CrossWind.dROS)
                    frmMain.pgbMainMask.Visible = True
                    frmMain.pgbMainMask.AutoSize = True
                    frmMain.pgbMainMask.Minimum = 0
                    frmMain.pgbMainMask.Maximum = QuantiRunways - 1
                    For Giorno = 0 To QuantiRunways - 1
                        frmMain.pgbMainMask.Value = Giorno
                        Application.DoEvents()
                        CrossHead_Wind(Giorno * CrossWind.dROS, CrossWind.dDCC)
                        ' The loop stops at the first runway reporting an error. iRunway is not
                        ' advanced for that runway, so it ends as the number of runways computed
                        ' before the failure.
                        If Runway(iRunway).bError Then Exit For
                        iRunway = iRunway + 1
                    Next Giorno
                    frmMain.pgbMainMask.Visible = False
                End If
            End If

            If Sand.bUse = True Then
                Fryberger()
            End If


            If Separation.bCalculate = True Then
                SeparationDistance()
            End If

            ' The typical day is computed whenever the data have dates, since its sums are
            ' gathered and charted always; the report writes it only with an active date/time
            ' filter.
            If bUseDateTime = True Then CalculateTypicalDay()

            ' Cleared before the optional calculation; WriteAutocorrelation runs later only when
            ' the flag is True after this block.
            bAutocorrelationDone = False

            If Other.bAutocorrelation Then
                ' Autocorrelation is refused with an active date/time filter, or when the lag
                ' length is not smaller than the filtered record count.
                If bUseDateTime = True And DateTimeFilter.bApply = True Then
                    MessageBox.Show("Autocorrelation and structure function cannot be calculated" & vbCrLf &
                                    "when time filtering is applied.",
                                    "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ElseIf Other.iAutocorrelationLength >= DataInfo.iFilteredData Then
                    MessageBox.Show("Autocorrelation and structure function will be not calculated" & vbCrLf &
                                    "because autocorrelation length exceeds number of data.",
                                    "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    CalculateAutocorrelation()
                End If
            End If


            Dim tNow As DateTime = Now
            ' The year is shown in the report banner, and the same instant stamps the file name
            ' and the creation line.
            Dim sYear As String = Year(Now)

            'output file creation
            If Other.bAddDateTimeOutput Then
                ' With the option on, the report name is the input name plus "_" and a 14-digit
                ' timestamp, so repeated runs do not overwrite each other.
                sOutputFile = DataInfo.sFile & "_" & Format(tNow, "yyyyMMddHHmmss") & ".txt"
            Else
                sOutputFile = DataInfo.sFile & ".txt"
            End If

            ' OpenMode.Output creates the report or truncates an existing file with the same name.
            FileOpen(iFile, sOutputFile, OpenMode.Output)  'add to free file for output

            PrintLine(iFile, "----------------------------------------------------")
            PrintLine(iFile, "WindRose PRO is copyright Zalronia srl (" & sYear & ")")
            PrintLine(iFile, "             https://www.zalronia.com")
            PrintLine(iFile, "----------------------------------------------------")
            PrintLine(iFile)
            PrintLine(iFile, "File created at " & tNow)

            ' Titles are written only when shown and not blank after trimming.
            If TitoloPlot.bShow = True And Trim(TitoloPlot.Caption) <> "" Then
                PrintLine(iFile, Trim(TitoloPlot.Caption))
                PrintLine(iFile)
            End If

            If SubTitlePlot.bShow = True And Trim(SubTitlePlot.Caption) <> "" Then
                PrintLine(iFile, Trim(SubTitlePlot.Caption))
                PrintLine(iFile)
            End If
            PrintLine(iFile, "Input file: " & Trim(DataInfo.sFile))
            PrintLine(iFile, "Configuration file: " & sConfigurationFile)


            ' Worksheet details are reported only for spreadsheet input; the dates line appears
            ' only when a dates column was chosen.
            If ExcelSelections.bUsed = True Then
                PrintLine(iFile, "Worksheet with data: " & ExcelSelections.sSheet)
                PrintLine(iFile, "Column with directions: " & ExcelSelections.sDirection)
                PrintLine(iFile, "Column with data: " & ExcelSelections.sData)
                If ExcelSelections.bUseThirdVariable = True Then
                    PrintLine(iFile, "Column with 3rd variable: " & ExcelSelections.sData2)
                Else
                    PrintLine(iFile, "Column with 3rd variable: Not used")
                End If

                If ExcelSelections.sDates <> vbNullString Then
                    PrintLine(iFile, "Column with dates: " & ExcelSelections.sDates)
                    PrintLine(iFile, "Date/time format: " & ExcelSelections.sDatesFormat)
                Else
                    PrintLine(iFile, "Column with dates: Not used")
                End If

            End If

            PrintLine(iFile)


            PrintLine(iFile, "Total data: " & DataInfo.iTotalData.ToString)
            ' Valid data as a share of all records read, before the date/time filter; the later
            ' percentages use the filtered count instead.
            rPercentualeValidi = DataInfo.iValidData / DataInfo.iTotalData * 100
            PrintLine(iFile, "Valid data: " & DataInfo.iValidData.ToString & " (" & rPercentualeValidi.ToString("f2") & "% of total data)")

            'in case of EPW file
            If bEPW = True Then
                PrintLine(iFile)
                PrintLine(iFile, "***********************")
                PrintLine(iFile, "EnergyPlus Weather data")
                PrintLine(iFile, "***********************")
                PrintLine(iFile, "City: " & EPW_Header.sCity)
                PrintLine(iFile, "State: " & EPW_Header.sState)
                PrintLine(iFile, "Country: " & EPW_Header.sCountry)
                PrintLine(iFile, "Data source: " & EPW_Header.sDataSource)
                PrintLine(iFile, "WMO station code: " & EPW_Header.sWMO)
                PrintLine(iFile, "Longitude (degrees): " & EPW_Header.sLongitude)
                PrintLine(iFile, "Latitude (degrees): " & EPW_Header.sLatitude)
                PrintLine(iFile, "Elevation (m): " & EPW_Header.sElevation)
                PrintLine(iFile, "Time zone: " & EPW_Header.sTimeZone)
            End If

            'time filtering
            If bUseDateTime = True Then WriteFilteringOptions(iFile)
            ' Each report figure is also added to the notes through AddToNotes, so the notes
            ' repeat the report sections in a labelled one-line form.
            AddDataInfoToNotes()
            PrintLine(iFile)
            PrintLine(iFile, "*****************")
            PrintLine(iFile, "Data distribution")
            PrintLine(iFile, "*****************")

            ' vSortedData is sorted ascending, so element 0 is the smallest filtered speed, calms
            ' included.
            PrintLine(iFile, "Minimum " & Space(8) & vSortedData(0).ToString)
            AddToNotes("Minimum value: " & vSortedData(0).ToString & vbCrLf)

            ' Percentile position: CInt(n * fraction) clamped to 1..n, then used 1-based. With 200
            ' records the 5th percentile is element 9 (the 10th smallest); with 10 records
            ' CInt(0.5) = 0 is raised to 1, the minimum.
            Giorno = CInt(DataInfo.iFilteredData * 0.05)
            Giorno = Max(Giorno, 1)
            Giorno = Min(Giorno, DataInfo.iFilteredData)
            PrintLine(iFile, "5th percentile " & Space(1) & vSortedData(Giorno - 1).ToString)
            AddToNotes("5th percentile: " & vSortedData(Giorno - 1).ToString & vbCrLf)

            Giorno = CInt(DataInfo.iFilteredData * 0.25)
            Giorno = Max(Giorno, 1)
            Giorno = Min(Giorno, DataInfo.iFilteredData)
            PrintLine(iFile, "25th percentile " & vSortedData(Giorno - 1).ToString)
            AddToNotes("25th percentile: " & vSortedData(Giorno - 1).ToString & vbCrLf)

            Giorno = CInt(DataInfo.iFilteredData * 0.5)
            Giorno = Max(Giorno, 1)
            Giorno = Min(Giorno, DataInfo.iFilteredData)
            PrintLine(iFile, "50th percentile " & vSortedData(Giorno - 1).ToString)
            AddToNotes("50th percentile: " & vSortedData(Giorno - 1).ToString & vbCrLf)

            Giorno = CInt(DataInfo.iFilteredData * 0.75)
            Giorno = Max(Giorno, 1)
            Giorno = Min(Giorno, DataInfo.iFilteredData)
            PrintLine(iFile, "75th percentile " & vSortedData(Giorno - 1).ToString)
            AddToNotes("75th percentile: " & vSortedData(Giorno - 1).ToString & vbCrLf)

            Giorno = CInt(DataInfo.iFilteredData * 0.95)
            Giorno = Max(Giorno, 1)
            Giorno = Min(Giorno, DataInfo.iFilteredData)
            PrintLine(iFile, "95th percentile " & vSortedData(Giorno - 1).ToString)
            AddToNotes("95th percentile: " & vSortedData(Giorno - 1).ToString & vbCrLf)

            ' The maximum comes from the running maximum, which equals the last sorted element.
            PrintLine(iFile, "Maximum " & Space(8) & DataInfo.rMaximumData.ToString())
            AddToNotes("Maximum value: " & DataInfo.rMaximumData.ToString & vbCrLf & vbCrLf)

            'write pivot table result on screen
            PrintLine(iFile)
            PrintLine(iFile, "**********************")
            PrintLine(iFile, "Rose on " & Plot.iDirections.ToString & " directions.")
            PrintLine(iFile, "**********************")
            PrintLine(iFile, "Dir    Angle(deg)    Percent")

            For Dir = 0 To Plot.iDirections - 1
                ' Settore is reused as the total of one direction row across all intervals.
                Settore = 0
                For Intervallo = 0 To iIntervals - 1
                    Settore = Settore + rCombinedEvents(Dir, Intervallo)
                Next Intervallo

                Dim angle As Single
                ' The printed angle is the sector centre: Dir * width, so 0 for the sector that
                ' wraps through north.
                angle = Dir * rStart_Width
                ' Percentages are divided by all filtered records, so calms and out-of-range
                ' values make the rows add up to less than 100.
                rPercentualeValidi = Settore / DataInfo.iFilteredData * 100
                PrintLine(iFile, Dir.ToString & Space(5) & angle.ToString("f3") & Space(7) & rPercentualeValidi.ToString("f3"))
                AddToNotes("Direction: " & Dir.ToString & Space(1) & "Angle: " & angle.ToString("f3") & Space(1) & "Data (%): " & rPercentualeValidi.ToString("f3") & vbCrLf)
            Next Dir
            AddToNotes(vbCrLf)

            PrintLine(iFile)
            PrintLine(iFile, "*************************************************************")
            PrintLine(iFile, "Second variable (wind speed, stability, ...) on " & iIntervals.ToString & " intervals.")
            PrintLine(iFile, "*************************************************************")
            PrintLine(iFile, "Int.       From       To       Data       Percent")

            'write pivot table for wind speeds
            For Intervallo = 0 To iIntervals - 1
                ' Column totals per interval; the same percentages are stored in LegendaPlot for
                ' the chart legend.
                Settore = 0
                For Dir = 0 To Plot.iDirections - 1
                    Settore = Settore + rCombinedEvents(Dir, Intervallo)
                Next Dir
                rPercentualeValidi = Settore / DataInfo.iFilteredData * 100
                LegendaPlot.rPercentages(Intervallo) = rPercentualeValidi
                ' Pads the count to a 12-character field so the percentage column lines up.
                Giorno = 12 - Len(Settore.ToString)
                PrintLine(iFile, Format(Intervallo, "00").ToString & Space(9) &
                          Ranges(Intervallo).InitialValue.ToString & Space(4) & Ranges(Intervallo).FinalValue.ToString & Space(2) &
                          Settore.ToString & Space(Giorno) & rPercentualeValidi.ToString("f3"))
                AddToNotes("Interval: " & Intervallo.ToString & Space(1) & "From: " & Ranges(Intervallo).InitialValue.ToString & Space(1) & "To: " & Ranges(Intervallo).FinalValue.ToString & Space(1) & "#Data: " & Settore.ToString & Space(1) & "Data (%): " & rPercentualeValidi.ToString("f3") & vbCrLf)
            Next Intervallo

            'percentile value
            If Plot.bPercentile = True Then
                AddToNotes(vbCrLf)
                PrintLine(iFile)
                PrintLine(iFile, "*************************************************************")
                PrintLine(iFile, "Percentile " & Plot.rPercentileValue.ToString & " in each direction.")
                PrintLine(iFile, "*************************************************************")

                PrintLine(iFile, "Dir    Angle(deg)    Value of percentile")

                ' Percentile values are printed in exponential format with three decimals, one row
                ' per sector centre.
                For Dir = 0 To Plot.iDirections - 1
                    Dim rAngolo As Single
                    rAngolo = Dir * rStart_Width
                    PrintLine(iFile, Dir.ToString & Space(5) & rAngolo.ToString("f3") & Space(7) & rPercentileSpeed(Dir).ToString("e3"))
                    AddToNotes("Direction: " & Dir.ToString & Space(1) & "Angle: " & rAngolo.ToString("f3") & Space(1) & "Percentile value: " & rPercentileSpeed(Dir).ToString("e3") & vbCrLf)

                Next Dir
            End If

            ' The exceedance section is written even when no other optional section is enabled.
            WriteExceedingFrequencies(iFile)
            AddToNotes(vbCrLf)


            PrintLine(iFile)
            PrintLine(iFile, "Input directions rotated of " & Other.Rotation.ToString & " deg.")
            AddToNotes("Input directions rotated of " & Other.Rotation.ToString & " degree" & vbCrLf)
            AddToNotes(vbCrLf)


            'write calm events
            If Calms.bUse = True Then
                PrintLine(iFile)
                PrintLine(iFile, "Calms defined as values <= " & Calms.rThreshols.ToString)
                ' Calms are shown as a share of the filtered records, which the label calls valid
                ' data.
                rPercentualeValidi = Calms.iNumber / DataInfo.iFilteredData * 100
                PrintLine(iFile, "Number of calms: " & Calms.iNumber.ToString & " (" & rPercentualeValidi.ToString("f2") & "% of valid data)")
                AddToNotes("Calms defined as values <= " & Calms.rThreshols.ToString & vbCrLf)
                AddToNotes("Number of calms: " & Calms.iNumber.ToString & " (" & rPercentualeValidi.ToString("f2") & "% of valid data)" & vbCrLf)
                AddToNotes(vbCrLf)
            End If

            PrintLine(iFile)
            PrintLine(iFile, "Maximum data value (units of input) " & DataInfo.rMaximumData.ToString)
            PrintLine(iFile)
            PrintLine(iFile, "**************************************")
            PrintLine(iFile, "Joint frequencies (directions on rows)")
            PrintLine(iFile, "**************************************")


            'print pivot table
            For Dir = 0 To Plot.iDirections - 1
                ' One row per direction; each count except the last is padded to a 7-character
                ' field, so columns follow the interval order of the earlier table.
                sString = ""
                For Intervallo = 0 To iIntervals - 1
                    sString = sString & rCombinedEvents(Dir, Intervallo).ToString
                    If Intervallo <> iIntervals - 1 Then
                        Giorno = 7 - Len(rCombinedEvents(Dir, Intervallo).ToString)
                        sString = sString & Space(Giorno)
                    End If
                Next Intervallo
                PrintLine(iFile, sString)
            Next Dir

            'average data in each direction
            PrintLine(iFile)
            PrintLine(iFile, "****************************************************************")
            PrintLine(iFile, "Average data value along each direction (in units of input data)")
            PrintLine(iFile, "****************************************************************")
            PrintLine(iFile, "Dir    Angle(deg)    #Data      Min     Mean    Max")
            For Dir = 0 To Plot.iDirections - 1
                Dim angle As Single
                angle = Dir * rStart_Width
                ' Pads the count to a 12-character field; Min, Mean and Max come from the
                ' per-sector pass, with 0 for empty sectors.
                Giorno = 12 - Len(nAverageSpeed(Dir).ToString)
                PrintLine(iFile, Dir.ToString & Space(5) & angle.ToString("f3") & _
                          Space(7) & nAverageSpeed(Dir).ToString & Space(Giorno) & _
                          rMinimumSpeed(Dir).ToString("f3") & Space(3) & rAverageSpeed(Dir).ToString("f3") & Space(3) & rMaximumSpeed(Dir).ToString("f3"))
                AddToNotes("Direction: " & Dir.ToString & Space(1) & "Angle: " & angle.ToString("f3") & Space(1) & "Min: " & rMinimumSpeed(Dir).ToString("f3") & Space(1) & "Avg: " & rAverageSpeed(Dir).ToString("f3") & Space(1) & "Max: " & rMaximumSpeed(Dir).ToString("f3") & vbCrLf)
            Next Dir
            AddToNotes(vbCrLf)

            'Beaufort scale
            If Other.bBeaufort = True Then WriteBeaufortClasses(iFile)

            'typical day
            If bUseDateTime = True And DateTimeFilter.bApply = True Then WriteTypicalDay(iFile)

            'write information about separation distance
            If Separation.bCalculate = True Then WriteSeparationDistances(iFile)

            ' Circular statistics are always written, whatever options are on.
            Get_CircularStatistics(iFile)

            'autocorrelation and structure function
            If bAutocorrelationDone = True Then WriteAutocorrelation(iFile)

            ' The wind-power section needs both the option and bComputeEnergy set to False after
            ' Get_WindPower.
            If WindPower.bCalculate = True And bComputeEnergy = False Then WriteWindPower(iFile)

            If Other.bErosion = True Then WindErosion(iFile)

            ' QuantiRunways is zero when a single runway was analysed, since it is only set in the
            ' multi-runway branch.
            If CrossWind.bUse = True Then WriteCrossWind(iFile, QuantiRunways)

            If Sand.bUse = True Then WriteSandMovement(iFile)

            If Other.bSummary = True Then
                ' The summary needs 4, 8 or 16 directions; any other count only shows a message
                ' and the summary is omitted.
                If Plot.iDirections = 4 Or Plot.iDirections = 8 Or Plot.iDirections = 16 Then
                    PrintLine(iFile)
                    PrintLine(iFile)
                    WriteSummary(iFile)
                Else
                    MessageBox.Show("Summary file can be written only for 4, 8 or 16 directions.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If

            ' The report is closed before the chart scales are updated and the menus enabled.
            FileClose(iFile)


            UpdateChartsScales()

            frmMain.OutputToolStripMenuItem.Enabled = True
            frmMain.XLSToolStripMenuItem.Enabled = True

            ' Set only after every step above has completed, so other code can rely on the arrays
            ' and the report being complete.
            bAnalysedCorrectly = True

        Catch ex As Exception

            ' Closes the report opened with the number reserved before the Try.
            FileClose(iFile)

            ' With no valid records the message names missing data; otherwise it reports a failed
            ' analysis, both with the exception text.
            If DataInfo.iValidData <= 0 Then
                IssueErrorMessage("No data have been loaded." & vbCrLf &
                    ex.Message)
            Else
                IssueErrorMessage("Error analysing data." & vbCrLf &
                    ex.Message)
            End If
            ' Drawing and output menus are disabled so that results of the failed run are not
            ' used.
            frmMain.DrawToolStripMenuItem.Enabled = False

            frmMain.OutputToolStripMenuItem.Enabled = False
            bAnalysedCorrectly = False
        End Try

    End Sub

End Module
