''' <summary>
''' Each test drives the program's analysis through the Behind module. It loads hourly records as an
''' AERMOD surface file with LoadRecords, sets filter or option globals, runs Analyse, then checks
''' the shared result globals and the written report. xUnit builds a new instance for each test, so
''' the constructor's SetUp call re-initialises the program before every test. Globals such as
''' DateTimeFilter are still reset by hand where a test depends on them.
''' </summary>
Public Class AnalysisTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub HourlyAnalysisWritesTheReportWithCircularStatistics()
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 90, 2.0, #2021-01-04 03:00#, 90, 3.0, #2021-01-04 04:00#, 270, 7.0)
        Dim sReport As String = Analyse()

        Assert.True(bAnalysedCorrectly)
        ' The report is written next to the input, with ".txt" appended to the input path.
        Assert.Equal(DataInfo.sFile & ".txt", sOutputFile)
        ' interval 0 - 5 holds the three easterly records only
        Assert.Equal(3, CircularStatistics(0).iSampleNumber)
        Assert.Equal(2.0F, CircularStatistics(0).rScalar_WS, 3)
        Assert.Equal(90.0F, CircularStatistics(0).rVector_WD, 3)
        Assert.Equal(2.0F, CircularStatistics(0).rVector_WS, 3)
        Assert.Equal(1.0F, CircularStatistics(0).rPersistence, 3)
        Assert.Equal(0.0F, CircularStatistics(0).rWD_SD, 3)
        ' Speeds 1, 2 and 3 deviate from their mean 2 by −1, 0 and 1. The squares sum to 2, and
        ' dividing by n = 3 gives 2/3.
        Assert.Equal(2.0F / 3, CircularStatistics(0).rVariance_WS, 3)
        ' all data: two opposite winds of 2 and 7 on average
        Assert.Equal(4, CircularStatistics(iIntervals).iSampleNumber)
        ' The easterly vectors add to 6 and the westerly one is 7, leaving a net 1 from 270. Over
        ' 4 samples that is 1 / 4 = 0.25.
        Assert.Equal(270.0F, CircularStatistics(iIntervals).rVector_WD, 3)
        Assert.Equal(0.25F, CircularStatistics(iIntervals).rVector_WS, 3)
        Assert.Contains("Circular statistics", sReport)
        Assert.Contains("Scalar average of data: 2.000", sReport)
        ' The analysis also writes an upper-case section header into the main window's notes box.
        Assert.Contains("CIRCULAR STATISTICS", Main.txtNotes.Text)
    End Sub

    <Fact>
    Public Sub DayNightFilterKeepsTheHoursBetweenSunriseAndSunset()
        ' Rome, 21 June 2021: sunrise 04:35 and sunset 19:48, Central European Time
        LoadRecords(#2021-06-21 04:00#, 90, 1.0, #2021-06-21 05:00#, 90, 2.0, #2021-06-21 19:00#, 90, 3.0, #2021-06-21 20:00#, 90, 4.0)
        With DateTimeFilter
            .bApply = True
            .bDayNight = True
            .bDay = True
            .dLatitude = 41.9
            .dLongitude = 12.5
            ' A time zone of 1 is Central European Time, one hour ahead of UTC.
            .dTimeZone = 1
        End With
        Analyse()
        ' The 04:00 record falls before sunrise and the 20:00 record after sunset, so 2.0 and 3.0
        ' remain, with mean 2.5.
        Assert.Equal(2, DataInfo.iFilteredData)
        Assert.Equal(2.5F, DataInfo.rAverageData, 3)

        DateTimeFilter.bDay = False
        Analyse()
        ' The night half keeps 1.0 and 4.0, whose mean is also 2.5.
        Assert.Equal(2.5F, DataInfo.rAverageData, 3)
    End Sub

    <Fact>
    Public Sub WeekdayFilterDropsTheUntickedDay()
        ' 4 January 2021 is a Monday, 10 January a Sunday
        LoadRecords(#2021-01-04 12:00#, 90, 1.0, #2021-01-10 12:00#, 90, 3.0)
        DateTimeFilter.bApply = True
        ' Unticking index 0 drops the Monday record, leaving only the Sunday speed of 3.0.
        DateTimeFilter.bDays(0) = False
        Analyse()
        Assert.Equal(1, DataInfo.iFilteredData)
        Assert.Equal(3.0F, DataInfo.rAverageData, 3)
    End Sub

    <Fact>
    Public Sub BeaufortClassesFollowTheChosenSpeedUnit()
        LoadRecords(#2021-01-04 01:00#, 90, 50.0, #2021-01-04 02:00#, 90, 0.5)
        ' The Beaufort classes now read the loaded speeds as km/h.
        Other.iBeaufortWindSpeedUnits = WindSpeedUnits_enum.kmh
        Analyse()
        ' 50 km/h is 27 knots, below the program's limit of 33 knots for class 7; 0.5 km/h is
        ' calm, class 0
        Assert.Equal(1, iBeaufortEvents(7))
        Assert.Equal(1, iBeaufortEvents(0))
    End Sub

    <Fact>
    Public Sub AverageAndMaximumCoverCalmsAndSpeedsAboveTheLastInterval()
        ' no date filter left by another test
        DateTimeFilter.bApply = False
        Calms.bUse = True
        Calms.rThreshols = 0.5
        ' This speed lies 10 above the end of the last interval, so no interval holds it.
        Dim rAbove As Single = Ranges(iIntervals - 1).FinalValue + 10
        LoadRecords(#2021-01-04 01:00#, 90, 0.2, #2021-01-04 02:00#, 90, 2.0, #2021-01-04 03:00#, 90, rAbove)
        Dim sReport As String = Analyse()
        ' With a calm threshold of 0.5, the 0.2 record is a calm, yet the average still counts all
        ' three records.
        Assert.Equal((0.2F + 2.0F + rAbove) / 3, DataInfo.rAverageData, 3)
        Assert.Equal(rAbove, DataInfo.rMaximumData)
        ' The report prints "Maximum", eight spaces, then the value in its default string form.
        Assert.Contains("Maximum " & Space(8) & rAbove.ToString, sReport)
    End Sub

End Class
