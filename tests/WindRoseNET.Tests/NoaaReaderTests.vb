''' <summary>
''' Load data for the NOAA formats whose readers end by opening their log: each file holds one
''' record that the reader counts as invalid, and the load goes through the opener without error.
''' Each good file is loaded after a file of its format that fails to load.
''' </summary>
Public Class NoaaReaderTests

    Public Sub New()
        SetUp()
    End Sub

    ''' <summary>
    ''' Loads a file that the reader can't read, a record of each format whose year is no number,
    ''' then DataInfo.sFile: the failed load must leave neither the data file nor the log open.
    ''' </summary>
    Private Sub LoadAfterAFailedLoad(iFileType As Integer)
        Dim sFile As String = DataInfo.sFile
        DataInfo.sFile = TestFile("bad.dat", New String("x"c, 47) & "5-min".PadRight(20) & "   270    10".PadRight(24))
        Main.LoadData(iFileType)
        Assert.False(DataInfo.bInputFileRead)
        Assert.Single(Messages)
        Messages.Clear()
        DataInfo.sFile = sFile
        Main.LoadData(iFileType)
    End Sub

    Private Sub AssertLoaded(iTotal As Integer, iValid As Integer, sLog As String)
        Assert.True(DataInfo.bInputFileRead)
        Assert.Equal("Total data: " & iTotal, Main.lblTotalData.Text)
        Assert.Equal(iValid, DataInfo.iValidData)
        Assert.Empty(Messages)
        Assert.True(File.Exists(ProgramInfo.sApplicationFolder & sLog))
    End Sub

    <Fact>
    Public Sub IsdRecordsLoad()
        Dim sRecord = Function(sDate As String, sDir As String, sType As String, sSpeed As String)
                          Return "0118" & "010010" & "99999" & sDate & "4" & "+70933" & "-008667" & "FM-12" & "+0009" & "ENJA V020" &
                                 sDir & "1" & sType & sSpeed & "1" & "22000" & "1" & "9" & "N" & "020000" & "1" & "9" & "9" &
                                 "-0059" & "1" & "-0070" & "1" & "10176" & "1"
                      End Function
        DataInfo.sFile = TestFile("records.isd",
            sRecord("202101010000", "270", "N", "0050"),
            sRecord("202101010100", "999", "C", "0000"),
            sRecord("202101010200", "090", "N", "9999"),
            sRecord("202101010300", "999", "9", "0050"))
        Filtering.bDataAbove = True
        LoadAfterAFailedLoad(11)

        ' a missing direction is no reading
        AssertLoaded(4, 2, "isd.txt")
        Assert.Equal(270.0F, DatiMeteo(0).WD)
        Assert.Equal(5.0F, DatiMeteo(0).WS)
        Assert.Equal(0.0F, DatiMeteo(1).WD)
        Assert.Equal(1S, DatiMeteo(1).iHour)
    End Sub

    <Fact>
    Public Sub IsdLiteRecordsLoad()
        DataInfo.sFile = TestFile("records.isl",
            "2021 01 01 00   -59   -70 10176   270    50     8 -9999 -9999",
            "2021 01 01 01   -59   -70 10176   180    32     8 -9999 -9999",
            "2021 01 01 02   -59   -70 10176   090 -9999     8 -9999 -9999",
            "2021 01 01 03   -59   -70 10176 -9999    50     8 -9999 -9999")
        Filtering.bDataBelow = True
        LoadAfterAFailedLoad(12)

        ' a missing direction is no reading
        AssertLoaded(4, 2, "isd_lite.txt")
        Assert.Equal(180.0F, DatiMeteo(1).WD)
        Assert.Equal(3.2F, DatiMeteo(1).WS, 4)
    End Sub

    <Fact>
    Public Sub Asos1MinuteRecordsLoadInMetresPerSecond()
        Dim sRecord = Function(sTime As String, sObs As String)
                          Return ("14739KBOS BOS2021010" & sTime & "0509").PadRight(67) & sObs.PadRight(24)
                      End Function
        DataInfo.sFile = TestFile("records.dat",
            sRecord("1" & "0000", "   270    10   275    12"),
            sRecord("1" & "0001", "   M      M     M     M "),
            "",
            sRecord("1" & "0002", "   090     4"))
        LoadAfterAFailedLoad(13)

        ' a blank line is one invalid record, and the read goes on
        AssertLoaded(4, 2, "asos_1min.txt")
        Assert.Equal(270.0F, DatiMeteo(0).WD)
        Assert.Equal(10 * 0.514444F, DatiMeteo(0).WS, 4)
        Assert.Equal(2S, DatiMeteo(1).iMinute)
    End Sub

    <Fact>
    Public Sub Asos5MinuteRecordsLoadAndAMissingWindGroupIsNotStored()
        Dim sRecord = Function(sTime As String, sWind As String)
                          Return ("14739KBOS BOS20210101" & sTime & "0509").PadRight(47) & ("5-MIN KBOS 01" & sTime & "Z").PadRight(19) & sWind & " 10SM CLR"
                      End Function
        DataInfo.sFile = TestFile("records.dat",
            sRecord("0000", "27010KT"),
            sRecord("0005", "99999KT"),
            "",
            sRecord("0010", "09004KT"))
        LoadAfterAFailedLoad(14)

        AssertLoaded(4, 2, "asos_5min.txt")
        Assert.Equal(90.0F, DatiMeteo(1).WD)
        Assert.Equal(4 * 0.514444F, DatiMeteo(1).WS, 4)
    End Sub

    <Fact>
    Public Sub TheLogReachesTheOpenerWithThePlatformsSeparatorAndLinksStayAsTheyAre()
        ' an opener first on the path that records what it is given
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "opener")
        Dim sOpened As String = Path.Combine(sFolder, "opened.txt")
        Directory.CreateDirectory(sFolder)
        File.Delete(sOpened)
        File.WriteAllText(Path.Combine(sFolder, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> """ & sOpened & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(sFolder, "xdg-open")).WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", sFolder & Path.PathSeparator & sPath)
        Try
            DataInfo.sFile = TestFile("records.isl", "2021 01 01 00   -59   -70 10176   270    50     8 -9999 -9999")
            Main.LoadData(12)
            Click(Main.EmailToolStripMenuItem)
            For i As Integer = 1 To 100
                If File.Exists(sOpened) AndAlso File.ReadAllLines(sOpened).Length = 2 Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            Environment.SetEnvironmentVariable("PATH", sPath)
        End Try

        Dim sLog As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Zalronia", "WindRosePRO", "isd_lite.txt")
        Assert.Equal({"mailto:info@meteo-vendor.example", sLog}, File.ReadAllLines(sOpened).OrderBy(Function(s) s.Length).ToArray())
    End Sub

End Class
