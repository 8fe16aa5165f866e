''' <summary>
''' Load data for the formats whose readers were in the first commit: each small file holds one
''' record that the reader counts as invalid.
''' </summary>
Public Class FormatTests

    ''' <summary>
    ''' xUnit creates a new instance of the class for every test, so SetUp runs before each one. The
    ''' tests share module-level state such as DataInfo, DatiMeteo, Filtering and Messages.
    ''' </summary>
    Public Sub New()
        SetUp()
    End Sub

    ''' <summary>
    ''' These are the checks run after each load. The label counts every record read, while
    ''' iValidData counts only those kept. For example, three records with one invalid give
    ''' AssertCounts(3, 2), and no message may have been raised.
    ''' </summary>
    Private Sub AssertCounts(iTotal As Integer, iValid As Integer)
        Assert.True(DataInfo.bInputFileRead)
        Assert.Equal("Total data: " & iTotal, Main.lblTotalData.Text)
        Assert.Equal(iValid, DataInfo.iValidData)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub EnergyPlusWeatherLoads()
        ' Builds one weather data line for a given hour, with the wind direction and speed placed
        ' in their fields. All the other fields are fixed text.
        Dim sRecord = Function(iHour As Integer, sDir As String, sSpeed As String)
                          Return "1999,1," & If(iHour = 24, "1", "1") & "," & iHour & ",60,A7A7A7A7*0?9?9?9?9?9?9?9A7A7A7A7A7A7*0E8*0*0,-5.0,-8.0,78,99100,0,1415,263,0,0,0,0,0,0,0," &
                                 sDir & "," & sSpeed & ",10,10,16.0,77777,9,999999999,0,0.0,0,88,0.000,0.0,0.0"
                      End Function
        ' Eight header lines come first, then three hourly records. The middle record has
        ' direction 999 and speed 999.0, which the reader counts as invalid.
        DataInfo.sFile = TestFile("records.epw",
            "LOCATION,CHICAGO,IL,USA,TMY3,725300,41.98,-87.92,-6.0,201.0",
            "DESIGN CONDITIONS,0", "TYPICAL/EXTREME PERIODS,0", "GROUND TEMPERATURES,0",
            "HOLIDAYS/DAYLIGHT SAVINGS,No,0,0,0", "COMMENTS 1,test", "COMMENTS 2,test",
            "DATA PERIODS,1,1,Data,Sunday, 1/ 1,12/31",
            sRecord(1, "270", "4.1"), sRecord(2, "999", "999.0"), sRecord(24, "90", "2.0"))
        Filtering.bDirectionAbove = True
        ' The number passed to LoadData picks the reader. This test pairs 2 with this file.
        Main.LoadData(2)

        AssertCounts(3, 2)
        ' Index 1 is the third record, because the invalid one is not stored. Its hour 24 of day 1
        ' comes back as hour 0 of day 2.
        Assert.Equal(90.0F, DatiMeteo(1).WD)
        Assert.Equal(2S, DatiMeteo(1).iDay)
        Assert.Equal(0S, DatiMeteo(1).iHour)
    End Sub

    <Fact>
    Public Sub Isc3stFreeAndCardFormatsLoad()
        ' Each record is free-format, with the date and hour followed by direction, speed and
        ' further values. The second record's speed of 999.0 makes it invalid.
        DataInfo.sFile = TestFile("records.met", "12345 2021 67890 2021",
            "21 1 1 1 270.0 4.1 275.0 4 500.0 600.0",
            "21 1 1 2 180.0 999.0 275.0 4 500.0 600.0",
            "21 1 1 3 90.0 2.0 275.0 4 500.0 600.0")
        Filtering.bDataAbove = True
        ' The dialog action is set up before LoadData opens frmISC3ST. Clicking Read with the
        ' default format reads this free-format file.
        WhenShown(Of frmISC3ST)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(4)
        AssertCounts(3, 2)
        Assert.Equal(2.0F, DatiMeteo(1).WS)

        ' Card format puts the date and hour packed together in the first column, followed by
        ' fixed-width fields.
        DataInfo.sFile = TestFile("records.isc", "12345 2021 67890 2021",
            "21010101    270.0      4.1 275.0 4  500.0  600.0",
            "21010102    180.0    999.0 275.0 4  500.0  600.0",
            "21010103     90.0      2.0 275.0 4  500.0  600.0")
        WhenShown(Of frmISC3ST)(Sub(f)
                                    ' Index 1 selects the card format. The stored direction stays
                                    ' 90 below, while the rotation is kept apart in Other.Rotation
                                    ' as 180.
                                    f.cmbFormat.SelectedIndex = 1
                                    f.chkRotate.Checked = True
                                    f.btnRead.PerformClick()
                                End Sub)
        Main.LoadData(4)
        AssertCounts(3, 2)
        Assert.Equal(90.0F, DatiMeteo(1).WD)
        Assert.Equal(3S, DatiMeteo(1).iHour)
        Assert.Equal(180.0F, Other.Rotation)
    End Sub

    ''' <summary>
    ''' Each hour is a date line followed by one line per station, giving speed then direction. The
    ''' second station has 9999.0 in its first hour, so it has one valid record of two.
    ''' </summary>
    Private Shared ReadOnly sSurfaceRecords() As String = {
        "2021 4 1", "4.1 270.0 100 5 275.0 80 1010.0 0", "9999.0 9999.0 100 5 275.0 80 1010.0 0",
        "2021 4 2", "3.0 180.0 100 5 275.0 80 1010.0 0", "2.0 90.0 100 5 275.0 80 1010.0 0"}

    <Fact>
    Public Sub CalmetSurfaceFileLoadsTheChosenStation()
        DataInfo.sFile = TestFile("surf.dat",
            {"SURF.DAT        2.1             Hour Start and End Times with Seconds",
             "1", "Produced for a test", "NONE", "2021 4 1 2021 4 2 1 2", "10001 10002"}.Concat(sSurfaceRecords).ToArray)
        WhenShown(Of frmCALMET)(Sub(f)
                                    ' SelectedIndex 1 picks the second station, 10002, so only its
                                    ' two records are loaded.
                                    f.cmbStation.SelectedIndex = 1
                                    f.btnRead.PerformClick()
                                End Sub)
        Main.LoadData(5)

        AssertCounts(2, 1)
        Assert.Equal(90.0F, DatiMeteo(0).WD)
        Assert.Equal(2.0F, DatiMeteo(0).WS)
        Assert.Equal(2S, DatiMeteo(0).iHour)
    End Sub

    <Fact>
    Public Sub Calmet6SurfaceFileLoadsTheChosenStation()
        ' This header has one more line, a time-zone line, before the period line. The records are
        ' the same as in the test above.
        DataInfo.sFile = TestFile("surf6.dat",
            {"SURF.DAT        2.1             Hour Start and End Times with Seconds",
             "1", "Produced for a test", "NONE", "UTC+0100", "2021 4 1 2021 4 2 1 2", "10001 10002"}.Concat(sSurfaceRecords).ToArray)
        WhenShown(Of frmCALMET6)(Sub(f)
                                     f.cmbStation.SelectedIndex = 1
                                     f.btnRead.PerformClick()
                                 End Sub)
        Main.LoadData(6)

        AssertCounts(2, 1)
        Assert.Equal(90.0F, DatiMeteo(0).WD)
        ' The record's date line "2021 4 2" becomes 4 January 2021 at 02:00. This shows that the
        ' middle number is read as a day of the year.
        Assert.Equal(#2021-01-04 02:00#, DatiMeteo(0).DT)
    End Sub

    <Fact>
    Public Sub NmeaRecordWithABlankFieldIsInvalid()
        ' The second sentence has a blank angle field, which makes it invalid even though its
        ' speeds are filled. WS is taken from the field just before K.
        DataInfo.sFile = TestFile("records.nme",
            "$WIVWR,270.0,R,8.0,N,4.1,M,14.8,4.1,K",
            "$WIVWR,,R,8.0,N,4.1,M,14.8,6.0,K",
            "$WIVWR,090.0,R,8.0,N,4.1,M,14.8,2.0,K")
        Main.LoadData(15)

        AssertCounts(3, 2)
        Assert.Equal(90.0F, DatiMeteo(1).WD)
        Assert.Equal(2.0F, DatiMeteo(1).WS)
    End Sub

    <Fact>
    Public Sub NmeaRecordsAnalyseAfterADatedFile()
        LoadRecords(#2021-01-04 01:00#, 90, 1.0)
        DataInfo.sFile = TestFile("records.nme", "$WIVWR,270.0,R,8.0,N,4.1,M,14.8,4.0,K", "$WIVWR,090.0,R,8.0,N,4.1,M,14.8,2.0,K")
        Main.LoadData(15)
        Analyse()

        Assert.True(bAnalysedCorrectly)
        ' This is the mean of the two NMEA speeds: (4.0 + 2.0) / 2 = 3.0. The earlier dated
        ' record's 1.0 plays no part.
        Assert.Equal(3.0F, DataInfo.rAverageData, 3)
    End Sub

    <Fact>
    Public Sub FrequencyFileLoadsAndAnalysesWithItsOwnCounts()
        ' This first load has an invalid record, so the frequency file's counts must replace what
        ' it left.
        DataInfo.sFile = TestFile("records.nme", "$WIVWR,,R,8.0,N,4.1,M,14.8,6.0,K", "$WIVWR,090.0,R,8.0,N,4.1,M,14.8,2.0,K")
        Main.LoadData(15)
        ' The frequency file has a first line, then sixteen lines of counts, one per direction.
        ' All are zero except the fifth.
        Dim sLines As New List(Of String) From {"4"}
        For iDir As Integer = 0 To 15
            sLines.Add(If(iDir = 4, "10,5,1", "0,0,0"))
        Next
        DataInfo.sFile = TestFile("records.frq", sLines.ToArray)
        Main.LoadData(16)

        Assert.False(bHourly)
        AssertCounts(20, 20)
        Dim sReport As String = Analyse()
        Assert.True(bAnalysedCorrectly)
        Assert.Equal(20, DataInfo.iTotalData)
        ' The report file is named after the input file path.
        Assert.True(sOutputFile.StartsWith(DataInfo.sFile))
        Assert.Contains("Rose on 16 directions", sReport)
    End Sub

End Class
