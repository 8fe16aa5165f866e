Imports NPOI.XSSF.UserModel

''' <summary>
''' Load data for the formats whose dialogs were missing: each small file holds one record with a
''' missing value, which counts as invalid.
''' </summary>
Public Class ReaderTests

    Public Sub New()
        SetUp()
    End Sub

    ''' <summary>
    ''' Checks a load against the status labels: the total label must match exactly, the valid label
    ''' only up to the opening parenthesis after the count, and no message may have been recorded.
    ''' </summary>
    Private Sub AssertCounts(iTotal As Integer, iValid As Integer)
        Assert.True(DataInfo.bInputFileRead)
        Assert.Equal("Total data: " & iTotal, Main.lblTotalData.Text)
        Assert.StartsWith("Valid data: " & iValid & " (", Main.lblValidData.Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub ExcelRecordsLoadWithTheChosenColumnsAndThirdVariable()
        Dim oBook As New XSSFWorkbook()
        Dim oSheet = oBook.CreateSheet("Station")
        ' A header row then four records; the third has Nothing for speed, so it is the one
        ' invalid record, giving 4 total and 3 valid.
        Dim oRows()() As Object = {New Object() {"Direction", "Speed", "Temperature", "Date"},
                                   New Object() {90.0, 2.0, 10.0, "2021-01-04 01:00"},
                                   New Object() {180.0, 4.0, 12.0, "2021-01-04 02:00"},
                                   New Object() {270.0, Nothing, 14.0, "2021-01-04 03:00"},
                                   New Object() {360.0, 6.0, 16.0, "2021-01-04 04:00"}}
        For i As Integer = 0 To oRows.Length - 1
            Dim oRow = oSheet.CreateRow(i)
            For j As Integer = 0 To 3
                ' Nothing is neither Double nor String, so no cell is created and that row's speed
                ' cell is simply missing from the sheet.
                If TypeOf oRows(i)(j) Is Double Then oRow.CreateCell(j).SetCellValue(CDbl(oRows(i)(j)))
                If TypeOf oRows(i)(j) Is String Then oRow.CreateCell(j).SetCellValue(CStr(oRows(i)(j)))
            Next
        Next
        DataInfo.sFile = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "records.xlsx")
        Using oStream As New FileStream(DataInfo.sFile, FileMode.Create)
            oBook.Write(oStream)
        End Using

        ' The handler has to be registered before LoadData opens the Excel dialog; it chooses the
        ' third column as third variable, the fourth entry of the date list, and a format matching
        ' the date strings written above.
        WhenShown(Of frmExcel)(Sub(f)
                                   f.chkThirdVariable.Checked = True
                                   f.cmbData2.SelectedIndex = 2
                                   f.chkDates.Checked = True
                                   f.cmbDates.SelectedIndex = 3
                                   f.cmbDatesFormat.Text = "yyyy-MM-dd HH:mm"
                                   f.btnRead.PerformClick()
                               End Sub)
        Main.LoadData(1)

        AssertCounts(4, 3)
        Assert.True(ExcelSelections.bUsed)
        Assert.Equal("Station", ExcelSelections.sSheet)
        Assert.Equal("C - Temperature", ExcelSelections.sData2)
        ' DatiMeteo holds only the valid records in file order, so index 2 is the last row:
        ' temperature 16 at 04:00.
        Assert.Equal(16.0F, DatiMeteo(2).rThirdVariable)
        Assert.Equal(4S, DatiMeteo(2).iHour)
        Analyse()
        ' The mean of the valid speeds 2, 4 and 6 is 4; counting the missing speed as zero would
        ' give 3 instead.
        Assert.Equal(4.0F, DataInfo.rAverageData, 3)
    End Sub

    ''' <summary>
    ''' Loads a semicolon-delimited file through the ASCII dialog: dates in column 1, speeds in
    ''' column 2, directions in column 3.
    ''' </summary>
    Private Sub LoadAscii()
        ' Three records, the second with speed n/a, so 3 total and 2 valid; the dialog below is
        ' pointed at the columns by number.
        DataInfo.sFile = TestFile("records.csv",
            "date;speed;direction",
            "2021-01-04 01:00;2.5;90",
            "2021-01-04 02:00;n/a;180",
            "2021-01-04 03:00;3.5;270")
        WhenShown(Of frmVEC)(Sub(f)
                                 f.cmbDelimiter.SelectedIndex = 1
                                 ' Column numbers are typed counting from 1, following the
                                 ' header's order of date, speed, direction.
                                 f.txtDirection.Text = "3"
                                 f.txtData.Text = "2"
                                 f.chkDates.Checked = True
                                 f.txtDates.Text = "1"
                                 f.btnRead.PerformClick()
                             End Sub)
        Main.LoadData(8)
    End Sub

    <Fact>
    Public Sub DelimitedAsciiRecordsLoadWithTheChosenDelimiterAndColumns()
        LoadAscii()

        AssertCounts(3, 2)
        ' Index 1 is the third line, because the n/a line is not stored: 270 degrees at hour 03.
        Assert.Equal(270.0F, DatiMeteo(1).WD)
        Assert.Equal(3S, DatiMeteo(1).iHour)
        Assert.True(bUseDateTime)
        Analyse()
        ' (2.5 + 3.5) / 2 = 3, the n/a record taking no part.
        Assert.Equal(3.0F, DataInfo.rAverageData, 3)
    End Sub

    <Fact>
    Public Sub AsciiColumnChoicesAreNotReportedForTheNextFile()
        LoadAscii()
        ' A load through LoadRecords after the ASCII load; the report for this second file must
        ' not mention the ASCII dialog's column choices.
        LoadRecords(#2021-01-04 01:00#, 90, 1.0)
        Assert.DoesNotContain("Column with directions", Analyse())
    End Sub

    <Fact>
    Public Sub AsciiHoursAreReportedFromMidnightAfterAnAermodLoad()
        ' AERMOD hours run from 01 to 24
        LoadRecords(#2021-01-04 01:00#, 90, 1.0)
        LoadAscii()
        ' After the AERMOD load the ASCII file's hours must be listed from 00, not in the 01 to 24
        ' numbering left from the previous load.
        Assert.Contains("Hours: 00 01 02", Analyse())
    End Sub

    ''' <summary>
    ''' Shows the ASCII dialog for sFile through Load data, presses Preview and returns what the
    ''' preview shows.
    ''' </summary>
    Private Function PreviewAscii(sFile As String) As String
        Dim sPreview As String = Nothing
        DataInfo.sFile = sFile
        WhenShown(Of frmVEC)(Sub(f)
                                 ' The preview handler is registered inside the ASCII dialog's
                                 ' handler, before Preview is pressed, so it is ready when
                                 ' frmPreviewData opens; the ASCII dialog is then closed rather
                                 ' than read.
                                 WhenShown(Of frmPreviewData)(Sub(p)
                                                                  sPreview = p.txtPreview.Text
                                                                  p.btnClose.PerformClick()
                                                              End Sub)
                                 f.btnPreview.PerformClick()
                                 f.btnClose.PerformClick()
                             End Sub)
        Main.LoadData(8)
        Return sPreview
    End Function

    <Fact>
    Public Sub AsciiPreviewShowsTheChosenFileAlone()
        PreviewAscii(TestFile("first.csv", "datetime,wd,ws", "2021-01-04 01:00,90,2.5"))
        ' The second preview must show the second file alone, each line ended by CRLF, with
        ' nothing carried over from first.csv.
        Assert.Equal("datetime,wd,ws" & vbCrLf & "2021-01-04 02:00,180,3.5" & vbCrLf,
                     PreviewAscii(TestFile("second.csv", "datetime,wd,ws", "2021-01-04 02:00,180,3.5")))
    End Sub

    <Fact>
    Public Sub TD1440RecordsLoadInMetresPerSecond()
        Dim sFill As String = New String(" "c, 25)
        ' Three fixed-width lines of 79 characters; the second has blanks where the others have
        ' digits and is expected to be the invalid record.
        DataInfo.sFile = TestFile("records.dat",
            ("1473588030100" & sFill & "300729622800" & New String(" "c, 30)).Substring(0, 79),
            ("1473588030101" & sFill & "  102962").PadRight(79),
            ("1473588030102" & sFill & "091029622800").PadRight(79))
        WhenShown(Of frmTD1440)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(7)

        AssertCounts(3, 2)
        Assert.Equal(300.0F, DatiMeteo(0).WD)
        ' The file's speed of 7 is converted to metres per second by the factor 0.514444, compared
        ' to 4 decimal places.
        Assert.Equal(7 * 0.514444F, DatiMeteo(0).WS, 4)
        ' Index 1 is the third line, since the blank record is not stored.
        Assert.Equal(1988S, DatiMeteo(1).iYear)
        Assert.Equal(2S, DatiMeteo(1).iHour)
    End Sub

    <Fact>
    Public Sub TMY2RecordsLoadWithHour24OnTheNextDay()
        Dim sHead As String = " 94846 CHICAGO                IL  -6 N 41 47 W  87 45   190"
        Dim sZero As String = New String("0"c, 89)
        ' A station header then three hourly lines, each cut to 90 characters before the wind
        ' fields and padded with zeros; the second carries '?' where the others carry 'A' and is
        ' expected to be the invalid record.
        DataInfo.sFile = TestFile("records.tm2", sHead,
            (" 880101" & "01" & sZero).Substring(0, 90) & "270A7050A7" & New String("0"c, 42),
            (" 880101" & "02" & sZero).Substring(0, 90) & "090?7050A7" & New String("0"c, 42),
            (" 880101" & "24" & sZero).Substring(0, 90) & "180A7031A7" & New String("0"c, 42))
        WhenShown(Of frmTMY2)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(9)

        AssertCounts(3, 2)
        Assert.Equal(5.0F, DatiMeteo(0).WS, 4)
        Assert.Equal(180.0F, DatiMeteo(1).WD)
        ' Hour 24 of 1 January becomes hour 0 of 2 January, so the last stored record reports day
        ' 2, hour 0.
        Assert.Equal(2S, DatiMeteo(1).iDay)
        Assert.Equal(0S, DatiMeteo(1).iHour)
    End Sub

    <Fact>
    Public Sub TMY3RecordsLoadFromTheNamedColumns()
        ' 71 column names, with the date, time, wind direction and wind speed headers placed at
        ' positions 0, 1, 43 and 46 and numbered fillers elsewhere.
        Dim sNames(70) As String
        For i As Integer = 0 To 70
            sNames(i) = "Field " & i
        Next
        sNames(0) = "Date (MM/DD/YYYY)" : sNames(1) = "Time (HH:MM)"
        sNames(43) = "Wdir (degrees)" : sNames(44) = "Wdir source" : sNames(45) = "Wdir uncert (%)"
        sNames(46) = "Wspd (m/s)" : sNames(47) = "Wspd source" : sNames(48) = "Wspd uncert (%)"
        ' Builds one 71-field record of zeros with only the date, time, direction and speed fields
        ' filled in.
        Dim sRecord = Function(sDate As String, sTime As String, sDir As String, sSpeed As String)
                          Dim sFields(70) As String
                          For i As Integer = 0 To 70
                              sFields(i) = "0"
                          Next
                          sFields(0) = sDate : sFields(1) = sTime : sFields(43) = sDir : sFields(46) = sSpeed
                          Return String.Join(",", sFields)
                      End Function
        ' A station line and the header line precede the records; the second record's speed of
        ' -9900 makes it the invalid one, and the third, at 24:00, is expected on 2 January.
        DataInfo.sFile = TestFile("records.csv", "690150,""TWENTYNINE PALMS"",CA,-8.0,34.300,-116.167,626", String.Join(",", sNames),
            sRecord("01/01/1988", "01:00", "250", "4.1"),
            sRecord("01/01/1988", "02:00", "260", "-9900"),
            sRecord("01/01/1988", "24:00", "270", "2.1"))
        WhenShown(Of frmTMY3)(Sub(f) f.btnRead.PerformClick())
        Main.LoadData(10)

        AssertCounts(3, 2)
        Assert.Equal(4.1F, DatiMeteo(0).WS)
        Assert.Equal(270.0F, DatiMeteo(1).WD)
        Assert.Equal(2S, DatiMeteo(1).iDay)
    End Sub

End Class
