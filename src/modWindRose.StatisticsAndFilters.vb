' Builds the circular-statistics, data-description, exceeding-frequency and date/time-filter
' report sections, writing each to the open file iFn with PrintLine, and most of them also to the
' notes through AddToNotes. It also holds the per-record date/time filter test and two
' calculations that fill module-level arrays. CalculateAutocorrelation fills rAutocorrelation and
' rStructureFunction from DatiMeteo. CalculateTypicalDay turns the hourly sums already stored in
' TypicalDay into means, standard deviations and percentages. The report writers only read shared
' state such as Ranges, DataInfo, DateTimeFilter, rCountsInterval and rCountsAbove, so those
' values must be filled before the writers are called.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Math

Partial Module modWindRose

#Region "Main"
    ''' <summary>
    ''' Writes one block of circular statistics for each data interval and one for all data, and
    ''' stores each result in CircularStatistics(iBlock) for later use.
    ''' </summary>
    Private Sub Get_CircularStatistics(ByVal iFn As Short)

        Dim sString As String = String.Empty

        ' sString is still empty here, so the heading carries no suffix; the same variable is
        ' reused below to build each block's text.
        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "*******************")
        PrintLine(iFn, "Circular statistics " & sString)
        PrintLine(iFn, "*******************")
        PrintLine(iFn, String.Empty)

        AddToNotes(vbCrLf)
        AddToNotes("CIRCULAR STATISTICS " & sString & vbCrLf)

        ' The loop runs to iIntervals inclusive: indexes 0 to iIntervals - 1 are the ranges in
        ' Ranges, and the extra last index holds all data, labelled "All data" below.
        For iBlock As Integer = 0 To iIntervals

            'set in the clsCircularStatistics object wind directions and speeds
            Dim WD(iDataInInterval(iBlock) - 1) As Single
            Dim WS(iDataInInterval(iBlock) - 1) As Single

            ' rWindData stores samples from index 1 in its second dimension, so sample i + 1 goes
            ' into array slot i. When an interval has no data, WD and WS are empty arrays.
            For i As Integer = 0 To iDataInInterval(iBlock) - 1
                WD(i) = rWindData(iBlock, i + 1).rWD
                WS(i) = rWindData(iBlock, i + 1).rWS
            Next

            ' bDefined is cleared first, so an interval with no samples is left marked undefined
            ' and gets no report block.
            CircularStatistics(iBlock).bDefined = False
            sString = String.Empty

            If iDataInInterval(iBlock) > 0 Then

                ' The count and both arrays are set before Calculate, and every result property is
                ' copied out afterwards.
                Dim oCS As New clsCircularStatistics
                oCS.N = iDataInInterval(iBlock)
                oCS.Directions = WD
                oCS.Speeds = WS
                oCS.Calculate()

                CircularStatistics(iBlock).iSampleNumber = iDataInInterval(iBlock)
                CircularStatistics(iBlock).bDefined = True
                CircularStatistics(iBlock).rScalar_WD = oCS.ScalarWindDirectionAverage
                CircularStatistics(iBlock).rScalar_WS = oCS.ScalarWindSpeedAverage
                CircularStatistics(iBlock).rRMS_WS = oCS.RootMeanSquareWindSpeed
                CircularStatistics(iBlock).rVariance_WS = oCS.WindSpeedVariance
                CircularStatistics(iBlock).rVariance_WSX = oCS.XSpeedVariance
                CircularStatistics(iBlock).rVariance_WSY = oCS.YSpeedVariance
                CircularStatistics(iBlock).rVariance_WSXY = oCS.XYSpeedCovariance
                CircularStatistics(iBlock).rVector_WD = oCS.VectorWindDirectionAverage
                CircularStatistics(iBlock).rVector_WS = oCS.VectorWindSpeedAverage
                CircularStatistics(iBlock).rWD_SD = oCS.WindDirectionStandardDeviation_Y1984
                CircularStatistics(iBlock).rPersistence = oCS.Persistence
                CircularStatistics(iBlock).rVariance_CrossWS = oCS.CrossWindSpeedVariance
                CircularStatistics(iBlock).rVariance_AlongWS = oCS.AlongWindSpeedVariance

                oCS = Nothing

                Dim sInitial As Object = "All data"

                ' Only the final block, where iBlock equals iIntervals, keeps the "All data"
                ' label. For example, with iIntervals = 4, blocks 0 to 3 show their range bounds
                ' such as "2 - 4".
                If iBlock <> iIntervals Then sInitial = Ranges(iBlock).InitialValue.ToString & " - " & Ranges(iBlock).FinalValue.ToString
                sString = "Interval: " & sInitial & vbCrLf

                sString = sString & "Counts: " & CircularStatistics(iBlock).iSampleNumber.ToString & vbCrLf
                sString = sString & "Scalar average of direction: " & CircularStatistics(iBlock).rScalar_WD.ToString("f3") & vbCrLf
                sString = sString & "Scalar average of data: " & CircularStatistics(iBlock).rScalar_WS.ToString("f3") & vbCrLf
                sString = sString & "Vector average of direction: " & CircularStatistics(iBlock).rVector_WD.ToString("f3") & vbCrLf
                sString = sString & "Vector average of data: " & CircularStatistics(iBlock).rVector_WS.ToString("f3") & vbCrLf
                sString = sString & "Persistence: " & CircularStatistics(iBlock).rPersistence.ToString("f3") & vbCrLf
                sString = sString & "Standard deviation of direction: " & CircularStatistics(iBlock).rWD_SD.ToString("f3") & vbCrLf
                sString = sString & "Root mean square of data: " & CircularStatistics(iBlock).rRMS_WS.ToString("f3") & vbCrLf
                sString = sString & "Variance of data: " & CircularStatistics(iBlock).rVariance_WS.ToString("f3") & vbCrLf
                sString = sString & "Variance of the X component of data: " & CircularStatistics(iBlock).rVariance_WSX.ToString("f3") & vbCrLf
                sString = sString & "Variance of the Y component of data: " & CircularStatistics(iBlock).rVariance_WSY.ToString("f3") & vbCrLf
                sString = sString & "Covariance of the X and Y components of data: " & CircularStatistics(iBlock).rVariance_WSXY.ToString("f3") & vbCrLf
                sString = sString & "Cross wind data variance: " & CircularStatistics(iBlock).rVariance_CrossWS.ToString("f3") & vbCrLf
                sString = sString & "Along wind data variance: " & CircularStatistics(iBlock).rVariance_AlongWS.ToString("f3") & vbCrLf

                ' The same text goes to both the file and the notes; the notes get one extra line
                ' break to separate the blocks.
                PrintLine(iFn, sString)
                AddToNotes(sString & vbCrLf)

            End If
        Next

    End Sub
#End Region

#Region "Utility"
    ''' <summary>
    ''' Adds to the notes a description of the data source, the counts, the time zone and the value
    ''' filters. The worksheet details appear only when the data came from Excel selections.
    ''' </summary>
    Private Sub AddDataInfoToNotes()

        If ExcelSelections.bUsed Then
            AddToNotes("Worksheet with data: " & ExcelSelections.sSheet & vbCrLf)
            AddToNotes("Column with directions: " & ExcelSelections.sDirection & vbCrLf)
            AddToNotes("Column with data: " & ExcelSelections.sData & vbCrLf)
            If ExcelSelections.bUseThirdVariable Then
                AddToNotes("Column with 3rd variable: " & ExcelSelections.sData2 & vbCrLf)
            Else
                AddToNotes("Column with 3rd variable: Not used" & vbCrLf)
            End If
            ' In VB, comparing a String with Nothing treats Nothing as an empty string, so an
            ' empty date column is also reported as not used.
            If ExcelSelections.sDates <> Nothing Then
                AddToNotes("Column with dates: " & ExcelSelections.sDates & vbCrLf)
                AddToNotes("Date/time format: " & ExcelSelections.sDatesFormat & vbCrLf)
            Else
                AddToNotes("Column with dates: Not used" & vbCrLf)
            End If
        End If

        AddToNotes(vbCrLf)
        AddToNotes("Total number of data in file: " & DataInfo.iTotalData.ToString & vbCrLf & vbCrLf)
        AddToNotes("Number of valid data: " & DataInfo.iValidData.ToString & vbCrLf & vbCrLf)
        AddToNotes("Time zone: " & Other.rTimeZone.ToString & vbCrLf)
        AddToNotes("Time zone is applied to data while reading them." & vbCrLf & vbCrLf)

        ' Any one of the six below/above flags turns on the itemised list; with none set, the line
        ' reads "None".
        Dim bFiltering As Boolean = Filtering.bDataBelow Or Filtering.bDataAbove Or Filtering.bDirectionBelow Or Filtering.bDirectionAbove Or Filtering.bThirdVariableBelow Or Filtering.bThirdVariableAbove
        Dim sString As String = "Data filtering options: "

        If bFiltering Then
            If Filtering.bDirectionBelow Then sString = sString & vbCrLf & "Directions below " & Filtering.rDirectionBelow.ToString
            If Filtering.bDirectionAbove Then sString = sString & vbCrLf & "Directions above " & Filtering.rDirectionAbove.ToString
            If Filtering.bDataBelow Then sString = sString & vbCrLf & "Data below " & Filtering.rDataBelow.ToString
            If Filtering.bDataAbove Then sString = sString & vbCrLf & "Data above " & Filtering.rDataAbove.ToString
            If Filtering.bThirdVariableBelow Then sString = sString & vbCrLf & "Third variable below " & Filtering.rThirdVariableBelow.ToString
            If Filtering.bThirdVariableAbove Then sString = sString & vbCrLf & "Third variable above " & Filtering.rThirdVariableAbove.ToString
        Else
            sString = sString & "None"
        End If

        AddToNotes(sString & vbCrLf & vbCrLf)

        ' Records the count left after filtering, as held in DataInfo.iFilteredData.
        AddToNotes("Number of data after date/time filtering: " & DataInfo.iFilteredData.ToString & vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Returns True when the record should be left out and False when it passes every requirement.
    ''' bDat starts True and is set False only at the very end, once year, month, hour or day/night,
    ''' and weekday all pass.
    ''' </summary>
    Public Function bApplyDateTimeFilter(ByRef iY As Short, ByRef iM As Short, ByRef iD As Short,
                                         ByRef iH As Short, ByRef dtDT As Date) As Boolean

        Dim iYY, iDW As Short
        Dim bDat As Boolean = True
        Dim bDay As Boolean

        Dim bOK As Boolean = False
        ' Checks that iY lies in the inclusive range iYears(0) to iYears(1). If the start year is
        ' after the end year, the loop never runs, so every record is left out.
        For iYY = CShort(DateTimeFilter.iYears(0)) To CShort(DateTimeFilter.iYears(1))
            If iY = iYY Then bOK = True
        Next

        If bOK Then  'year requirement is met
            ' iM is the month from 1 to 12, while bMonths is indexed from 0; for example, March
            ' (3) checks bMonths(2).
            If DateTimeFilter.bMonths(iM - 1) Then  'month requirement is met
                ' In day/night mode the hour flags are not consulted; the record is kept only if
                ' its daytime state matches DateTimeFilter.bDay.
                If DateTimeFilter.bDayNight Then  'data to be considered are those during the day or during the night

                    Dim oSun As New clsSunrise

                    oSun.Longitude = DateTimeFilter.dLongitude
                    oSun.Latitude = DateTimeFilter.dLatitude
                    oSun.TimeZone = DateTimeFilter.dTimeZone
                    oSun.DateDay = dtDT
                    oSun.CalculateSun()
                    ' A time counts as daytime when it lies between sunrise and sunset for that
                    ' date, both ends included.
                    If oSun.Sunrise <= dtDT And dtDT <= oSun.Sunset Then
                        bDay = True
                    Else
                        bDay = False
                    End If

                    oSun = Nothing

                    If DateTimeFilter.bDay = bDay Then
                    Else
                        ' Jumping out here returns with bDat still True, so the record is
                        ' excluded.
                        GoTo CheckOut
                    End If

                Else  'check hour
                    ' iH indexes bHours directly, so it is expected to be from 0 to 23.
                    If DateTimeFilter.bHours(iH) Then
                    Else
                        GoTo CheckOut
                    End If
                End If

                ' DayOfWeek numbers Sunday as 0 through Saturday as 6, while bDays runs Monday (0)
                ' to Sunday (6).
                iDW = (dtDT.DayOfWeek + 6) Mod 7

                ' For example, a Monday gives DayOfWeek 1, so iDW = 7 Mod 7 = 0.
                If DateTimeFilter.bDays(iDW) Then 'day requirement is met
                    bDat = False
                End If

            End If

        End If

' Every failed requirement reaches this point with bDat still True.
CheckOut:

        Return bDat

    End Function

#End Region

#Region "Autocorrelation"
    ''' <summary>
    ''' For each lag from 0 to Other.iAutocorrelationLength, computes the wind speed autocorrelation
    ''' and structure function from DatiMeteo. bAutocorrelationDone is set True only if every lag
    ''' completes.
    ''' </summary>
    Private Sub CalculateAutocorrelation()

        Try

            bAutocorrelationDone = False

            ' Both arrays get one slot for each lag, including lag 0.
            ReDim rAutocorrelation(Other.iAutocorrelationLength)
            ReDim rStructureFunction(Other.iAutocorrelationLength)

            For iTime As Integer = 0 To Other.iAutocorrelationLength

                ' iV is the number of pairs (i, i + iTime) that fit within the valid data. For
                ' example, 100 valid records at lag 3 give 97 pairs.
                Dim iV As Integer = DataInfo.iValidData - iTime

                'means
                Dim rM1 As Single = 0
                Dim rM2 As Single = 0

                ' Only the first record of each pair is checked for bSkip. The lagged partner is
                ' used whatever its own flag.
                For i As Integer = 0 To iV - 1
                    If DatiMeteo(i).bSkip = False Then
                        rM1 = rM1 + DatiMeteo(i).WS
                        rM2 = rM2 + DatiMeteo(i + iTime).WS
                    End If
                Next

                ' The sums cover only the pairs that are not skipped, but they are divided by iV,
                ' the full number of pairs.
                rM1 = rM1 / iV
                rM2 = rM2 / iV

                'standard deviations
                Dim rVar1 As Single = 0
                Dim rVar2 As Single = 0
                Dim rCovar As Single = 0
                Dim rStrFunc As Single = 0

                For i As Integer = 0 To iV - 1
                    If DatiMeteo(i).bSkip = False Then
                        Dim r1 = DatiMeteo(i).WS - rM1
                        Dim r2 = DatiMeteo(i + iTime).WS - rM2
                        rCovar = rCovar + r1 * r2
                        rVar1 = rVar1 + r1 * r1
                        rVar2 = rVar2 + r2 * r2
                        rStrFunc = rStrFunc + (DatiMeteo(i).WS - DatiMeteo(i + iTime).WS) * (DatiMeteo(i).WS - DatiMeteo(i + iTime).WS)
                    End If
                Next

                ' Pearson correlation of the series with its lagged copy. At lag 0 both deviations
                ' are equal, so the value is 1 whenever the variance is nonzero.
                rAutocorrelation(iTime) = rCovar / (Sqrt(rVar1) * Sqrt(rVar2))
                ' Mean squared difference between lagged values. For example, speeds 1, 2, 4 at
                ' lag 1 give iV = 2 and squared differences 1 and 4, so the result is 5 / 2 = 2.5.
                rStructureFunction(iTime) = rStrFunc / iV

            Next

            bAutocorrelationDone = True

        Catch ex As Exception

            ' Any exception clears the flag, so later code that checks bAutocorrelationDone will
            ' not use partly filled arrays.
            bAutocorrelationDone = False

            IssueErrorMessage("Error calculating autocorrelation and structure function." & vbCrLf & ex.Message)

        End Try

    End Sub
#End Region

#Region "Calculations"
    ''' <summary>
    ''' Turns the hourly accumulators in TypicalDay into statistics in place. It expects sums of
    ''' sines and cosines, sums of values, and sums of squared values stored in the standard
    ''' deviation fields. Because it overwrites those sums, it must run only once after they are
    ''' gathered.
    ''' </summary>
    Private Sub CalculateTypicalDay()

        Dim iH As Short
        Dim rM, rV As Single
        Dim arq, s As Double

        For iH = 0 To 23

            ' Hours that are turned off in the filter keep their raw sums.
            If DateTimeFilter.bHours(iH) = True Then

                'mean
                If TypicalDay.iCounts(iH) > 0 Then

                    'wind direction mean and standard deviation
                    TypicalDay.dAveSinWD(iH) = TypicalDay.dAveSinWD(iH) / TypicalDay.iCounts(iH)
                    TypicalDay.dAveCosWD(iH) = TypicalDay.dAveCosWD(iH) / TypicalDay.iCounts(iH)

                    ' Atan alone gives only -90 to 90 degrees, so the quadrant is fixed below. For
                    ' example, mean sin 0.5 and cos -0.5 give -45, plus 180, which is 135.
                    TypicalDay.dAveWD(iH) = Atan(TypicalDay.dAveSinWD(iH) / TypicalDay.dAveCosWD(iH)) * (180 / PI)

                    ' A negative cosine adds 180. A negative sine with a positive cosine adds 360;
                    ' for example, sin -0.5 and cos 0.5 give -45 + 360 = 315.
                    If TypicalDay.dAveCosWD(iH) < 0 Then
                        TypicalDay.dAveWD(iH) = TypicalDay.dAveWD(iH) + 180
                    ElseIf TypicalDay.dAveSinWD(iH) < 0 Then
                        TypicalDay.dAveWD(iH) = TypicalDay.dAveWD(iH) + 360
                    Else
                        'do not change value
                    End If

                    ' arq is 1 minus the squared length of the mean unit vector. If all directions
                    ' are the same, that length is 1, so arq and the standard deviation are both
                    ' 0.
                    arq = 1 - TypicalDay.dAveSinWD(iH) * TypicalDay.dAveSinWD(iH) - TypicalDay.dAveCosWD(iH) * TypicalDay.dAveCosWD(iH)

                    ' Clamping tiny rounding residues to 0 keeps Sqrt from returning NaN on a
                    ' slightly negative value.
                    If Abs(arq) < 0.000001 Then arq = 0

                    arq = Sqrt(arq)

                    ' The standard deviation is the arcsine of arq scaled by a cubic correction in
                    ' arq, then converted from radians to degrees.
                    s = Asin(arq) * (1 + 0.154700538379252 * arq * arq * arq)
                    TypicalDay.rStdDevWD(iH) = s * (180 / PI)

                    'wind speed and data mean and standard deviation
                    TypicalDay.rAveWS(iH) = TypicalDay.rAveWS(iH) / TypicalDay.iCounts(iH)
                    rM = TypicalDay.rStdDevWS(iH)
                    ' Population variance, worked out as the mean of the squares minus the squared
                    ' mean. For example, speeds 2 and 4 give 20 / 2 - 9 = 1, so the standard
                    ' deviation is 1.
                    rV = 1 / TypicalDay.iCounts(iH) * rM - TypicalDay.rAveWS(iH) * TypicalDay.rAveWS(iH)
                    ' A zero or negative result from rounding gives a standard deviation of 0, so
                    ' no root of a negative number is taken.
                    If rV > 0 Then
                        TypicalDay.rStdDevWS(iH) = rV ^ 0.5
                    Else
                        TypicalDay.rStdDevWS(iH) = 0
                    End If

                    ' The third variable follows the same sum and sum-of-squares steps, but only
                    ' when a third column is in use.
                    If ExcelSelections.bUseThirdVariable Then

                        TypicalDay.rAve3rdVar(iH) = TypicalDay.rAve3rdVar(iH) / TypicalDay.iCounts(iH)
                        rM = TypicalDay.rStdDev3rdVar(iH)
                        rV = 1 / TypicalDay.iCounts(iH) * rM - TypicalDay.rAve3rdVar(iH) * TypicalDay.rAve3rdVar(iH)
                        If rV > 0 Then
                            TypicalDay.rStdDev3rdVar(iH) = rV ^ 0.5
                        Else
                            TypicalDay.rStdDev3rdVar(iH) = 0
                        End If

                    End If

                End If

                'percent in direction intervals
                Dim k As Short
                For k = 0 To Plot.iDirections - 1
                    ' Converts counts per direction sector into percentages of the hour's total;
                    ' for example, 3 of 12 gives 25.
                    If TypicalDay.iCounts(iH) > 0 Then
                        TypicalDay.rDirDist(k, iH) = TypicalDay.rDirDist(k, iH) / TypicalDay.iCounts(iH) * 100
                    End If
                Next

                'percent in intervals
                For k = 0 To iIntervals - 1
                    ' Does the same for each data interval; hours with zero counts keep their raw
                    ' values.
                    If TypicalDay.iCounts(iH) > 0 Then
                        TypicalDay.rDataDist(k, iH) = TypicalDay.rDataDist(k, iH) / TypicalDay.iCounts(iH) * 100
                    End If
                Next

            End If

        Next

    End Sub
#End Region

#Region "Text reports"
    ''' <summary>
    ''' Writes the table of interval and exceeding frequencies to the file and the notes. Both
    ''' percentages are taken against DataInfo.iFilteredData.
    ''' </summary>
    Public Sub WriteExceedingFrequencies(ByRef iFn As Short)

        Dim sString As String = String.Empty

        ' bGE records whether exceeding counts were made with >= or >; this only labels the
        ' heading.
        If bGE Then
            sString = "(Calculated using >=)"
        Else
            sString = "(Calculated using >)"
        End If

        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "*********************")
        PrintLine(iFn, "Exceeding frequencies " & sString)
        PrintLine(iFn, "*********************")
        PrintLine(iFn, String.Empty)

        AddToNotes(vbCrLf)
        AddToNotes("EXCEEDING FREQUENCIES " & sString & vbCrLf)

        sString = "Interval" & vbTab & "Counts" & vbTab & "Frequency(%)" & vbTab &
            "Value" & vbTab & "Exceeding counts" & vbTab & "Exceeding frequency(%)"
        PrintLine(iFn, sString)
        AddToNotes(sString & vbCrLf)

        For iRange As Integer = 0 To iIntervals - 1

            Dim rC, rCa As Single

            ' For example, 25 values in an interval out of 200 filtered values give 12.5 percent.
            rC = rCountsInterval(iRange) / DataInfo.iFilteredData * 100
            rCa = rCountsAbove(iRange) / DataInfo.iFilteredData * 100

            sString = Ranges(iRange).InitialValue.ToString & " - " &
                Ranges(iRange).FinalValue.ToString & vbTab

            sString = sString & rCountsInterval(iRange).ToString & vbTab
            sString = sString & rC.ToString("f3") & vbTab

            ' The Value column is the lower bound of the interval, which acts as the threshold
            ' that rCountsAbove is measured against.
            sString = sString & Ranges(iRange).InitialValue.ToString & vbTab
            sString = sString & rCountsAbove(iRange).ToString & vbTab
            sString = sString & rCa.ToString("f3") & vbTab

            PrintLine(iFn, sString)
            AddToNotes(sString & vbCrLf)

        Next

        PrintLine(iFn, String.Empty)
        AddToNotes(vbCrLf)

    End Sub

    ''' <summary>
    ''' Writes the active date/time filter settings and the filtered count to the report file only;
    ''' none of this goes to the notes.
    ''' </summary>
    Public Sub WriteFilteringOptions(ByRef iFn As Short)

        Dim sMonth() As String = New String(11) {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul",
                                                 "Aug", "Sep", "Oct", "Nov", "Dec"}
        ' Day names start on Monday, which matches the order of bDays used in
        ' bApplyDateTimeFilter.
        Dim sDAY() As String = New String(6) {"Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}
        Dim sString As String
        Dim j As Short

        PrintLine(iFn, String.Empty)
        PrintLine(iFn, "***************************")
        PrintLine(iFn, "Date/time filtering options")
        PrintLine(iFn, "***************************")
        PrintLine(iFn, String.Empty)

        PrintLine(iFn, "Time zone: " & Other.rTimeZone.ToString)
        PrintLine(iFn, "Time zone is applied to data while reading them.")
        PrintLine(iFn, String.Empty)

        ' The "0000" format pads years to four digits.
        PrintLine(iFn, "Years from " & Format(DateTimeFilter.iYears(0), "0000") & " to " & Format(DateTimeFilter.iYears(1), "0000"))

        sString = String.Empty
        For j = 0 To 11
            If DateTimeFilter.bMonths(j) Then sString = sString & sMonth(j) & " "
        Next j
        PrintLine(iFn, "Months: " & sString)

        sString = String.Empty
        For j = 0 To 6
            If DateTimeFilter.bDays(j) Then
                sString = sString & sDAY(j) & " "
            End If
        Next j
        PrintLine(iFn, "Days: " & sString)

        ' In day/night mode the hour list is replaced by a single day or night line, matching how
        ' bApplyDateTimeFilter skips the hour flags.
        If DateTimeFilter.bDayNight Then

            If DateTimeFilter.bDay Then
                PrintLine(iFn, "Hours: considering only DAY hours")
            Else
                PrintLine(iFn, "Hours: considering only NIGHT hours")
            End If

        Else

            sString = String.Empty
            For j = 0 To 23
                If DateTimeFilter.bHours(j) Then
                    ' The same flag index j is labelled 00 to 23 when bTime0023 is set, and 01 to
                    ' 24 otherwise.
                    If DateTimeFilter.bTime0023 Then
                        sString = sString & Format(j, "00") & " "
                    Else
                        sString = sString & Format(j + 1, "00") & " "
                    End If
                End If
            Next j
            PrintLine(iFn, "Hours: " & sString)

        End If

        ' The sunrise and sunset caveats are printed only when day/night filtering is active.
        If DateTimeFilter.bDayNight Then
            PrintLine(iFn, String.Empty)
            PrintLine(iFn, "NOTE: 1) Sunrise and sunset times are based on the ideal situation, where no")
            PrintLine(iFn, "      hills or mountains obscure the view and the flat horizon is at the")
            PrintLine(iFn, "      same altitude as the observer. Sunrise is the time when the upper part")
            PrintLine(iFn, "      of the Sun is visible, and sunset is when the last part of the Sun is")
            PrintLine(iFn, "      about to disappear below the horizon (in clear weather conditions).")
            PrintLine(iFn, "      2) Daylight saving time is not considered.")
            PrintLine(iFn, "      3) Atmospheric refraction is not considered.")
            PrintLine(iFn, String.Empty)
        End If

        PrintLine(iFn, String.Empty)
        ' The "0" format writes the count as a whole number with no separators.
        PrintLine(iFn, "Number of data after filtering: " & Format(DataInfo.iFilteredData, "0"))
        PrintLine(iFn, String.Empty)

    End Sub
#End Region

End Module
