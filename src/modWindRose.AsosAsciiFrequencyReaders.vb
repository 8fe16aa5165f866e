' Reads wind observations from ASOS one-minute and five-minute text files, from ASCII files
' through a dialog, and from wind frequency tables. The results go into the shared DatiMeteo
' records or the rCombinedEvents matrix. The ASOS readers parse fixed columns and convert knots to
' m/s. They then apply the Filtering thresholds, store accepted records through ManageDateTime,
' and write each parsed line to a text report that is opened afterwards. The frequency reader
' first calls bCorrectFrequencyFormat, which checks the file against Plot.iDirections and
' iIntervals before any values are loaded. Each reader resets DataInfo.iValidData and
' nDatiNonValidi before it starts.
Option Strict Off
Option Explicit On

Imports QlmLicenseLib
Imports System.Text.RegularExpressions
Partial Module modWindRose
#Region "Reading meter files"
    ''' <summary>
    ''' Returns True only when the whole file was read without an exception. A record with nothing
    ''' usable in the observation columns, or with a field count other than two or four, is counted
    ''' invalid and left out of the report. A record rejected by the filters is counted invalid but
    ''' still printed.
    ''' </summary>
    Public Function bLeggiMeteoASOS1Min() As Boolean
        Dim bRead As Boolean = False
        Dim xOut, xIn As Short
        Try
            Dim sRecordOut As String

            ' Once any record has year 9999, this stays False for the rest of the file, so no
            ' later record gets its date set.
            Dim bTimes_OK As Boolean = True
            DataInfo.iValidData = 0
            nDatiNonValidi = 0
            Dim sFileOut As Object = ProgramInfo.sApplicationFolder & "asos_1min.txt"
            xOut = FreeFile()

            FileOpen(xOut, sFileOut, OpenMode.Output)
            PrintLine(xOut, "See the bottom lines for additional information")
            PrintLine(xOut, String.Empty)

            sRecordOut = "Date/Time(LST)       WBAN  ICAO  Station  WD2min(deg)  WS2min(m/s) WD5sec(deg)  WS5sec(m/s)"
            PrintLine(xOut, sRecordOut)

            ' Starts at -1 so that it is the index of the last stored record, and the stored count
            ' is iValidData + 1.
            Dim iValidData As Integer = -1

            xIn = FreeFile()
            ' The two files use separate numbers from FreeFile, so the report stays open while the
            ' input is read.
            FileOpen(xIn, DataInfo.sFile, OpenMode.Input)
            Do Until EOF(xIn)

                ' A line shorter than 91 characters is padded with blanks, so a short or blank
                ' line is one invalid record.
                Dim sRecord As String = LineInput(xIn).PadRight(91)
                sRecordOut = String.Empty

                ' Columns 67-90 hold the observation fields.
                Dim sObs As String = sRecord.Substring(67, 24)

                ' Only digits and blanks are accepted, so any letter, sign or decimal point makes
                ' the whole record invalid. An all-blank field passes this test and is caught by
                ' the next branch.
                If Not Regex.IsMatch(sObs, "^[0-9 ]+$") Then
                    nDatiNonValidi += 1
                ElseIf sObs.Trim = String.Empty Then
                    nDatiNonValidi += 1
                Else
                    Dim wban As String = sRecord.Substring(0, 5)
                    Dim icao As String = sRecord.Substring(5, 4)
                    Dim station As String = sRecord.Substring(9, 4)
                    Dim year As String = sRecord.Substring(13, 4)
                    If year = 9999 Then bTimes_OK = False
                    sRecordOut &= year & "-"

                    Dim month As String = sRecord.Substring(17, 2)
                    sRecordOut &= month & "-"

                    Dim day As String = sRecord.Substring(19, 2)
                    sRecordOut &= day & "T"

                    Dim hour As String = sRecord.Substring(21, 2)
                    sRecordOut &= hour & ":"

                    Dim minute As String = sRecord.Substring(23, 2)
                    sRecordOut &= minute

                    sRecordOut &= Space(1) & wban & Space(1) & icao & Space(1) & station

                    ' Splitting on runs of blanks turns, for example, "  270  12  265  14" into
                    ' four fields. Each speed is then multiplied by 0.514444 to go from knots to
                    ' m/s, so 12 kt becomes 6.17 m/s.
                    Dim sData() As String = Regex.Split(sObs.Trim, "\s+")
                    ' -999 marks a value that is absent. With only two fields the 5-second pair
                    ' keeps it and is printed as -999 and -999.00.
                    Dim wd_1min As Single = -999
                    Dim ws_1min As Single = -999
                    Dim wd_5sec As Single = -999
                    Dim ws_5sec As Single = -999
                    If sData.Length = 4 Then
                        wd_1min = CSng(sData(0))
                        ws_1min = CSng(sData(1)) * 0.514444
                        wd_5sec = CSng(sData(2))
                        ws_5sec = CSng(sData(3)) * 0.514444
                    ElseIf sData.Length = 2 Then
                        wd_1min = CSng(sData(0))
                        ws_1min = CSng(sData(1)) * 0.514444
                    Else
                        ' Continue Do skips the PrintLine below, so records with an unexpected
                        ' field count do not appear in the report.
                        nDatiNonValidi += 1
                        Continue Do
                    End If
                    sRecordOut &= Space(1) & wd_1min.ToString("0")
                    sRecordOut &= Space(1) & ws_1min.ToString("0.00")
                    sRecordOut &= Space(1) & wd_5sec.ToString("0")
                    sRecordOut &= Space(1) & ws_5sec.ToString("0.00")

                    ' Only the 1-minute values are filtered and stored. The 5-second values appear
                    ' only in the report.
                    If (Filtering.bDirectionBelow And wd_1min < Filtering.rDirectionBelow) Or
                            (Filtering.bDirectionAbove And wd_1min > Filtering.rDirectionAbove) Or
                            (Filtering.bDataBelow And ws_1min < Filtering.rDataBelow) Or
                            (Filtering.bDataAbove And ws_1min > Filtering.rDataAbove) Then
                        nDatiNonValidi += 1
                    Else
                        iValidData += 1
                        ' Plain ReDim for the first record discards whatever an earlier read left
                        ' in DatiMeteo, because date fields are written only when bTimes_OK holds.
                        ' ReDim Preserve then grows the array one element per record.
                        If iValidData = 0 Then
                            ReDim DatiMeteo(iValidData)
                        Else
                            ReDim Preserve DatiMeteo(iValidData)
                        End If
                        DatiMeteo(iValidData).WD = wd_1min
                        DatiMeteo(iValidData).WS = ws_1min
                        DatiMeteo(iValidData).bSkip = False
                        If bTimes_OK Then
                            ' Seconds are passed as 0 because the record carries only minutes.
                            ManageDateTime(iValidData, CInt(year), CInt(month), CInt(day), CInt(hour), CInt(minute), 0)
                            If DatiMeteo(iValidData).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iValidData).iYear
                            If DatiMeteo(iValidData).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iValidData).iYear
                        End If
                    End If
                    PrintLine(xOut, sRecordOut)
                End If
            Loop
            FileClose(xIn)

            PrintLine(xOut, String.Empty)
            PrintLine(xOut, "Invalid data: " & nDatiNonValidi.ToString)
            FileClose(xOut)

            ' Converts the last index back to a count, which gives 0 when no record was accepted.
            DataInfo.iValidData = iValidData + 1
            DateTimeFilter.bTime0023 = True
            bRead = True

            ' Marks the loaded data as carrying dates, and then the finished report is opened for
            ' the user.
            bUseDateTime = True
            If IO.File.Exists(CType(sFileOut, String)) Then
                OpenDocument(sFileOut)
            End If

        Catch ex As Exception
            ' Closes both file numbers, including whichever one was still open when the error
            ' happened. The count is reset so no partial data is reported as valid.
            FileClose(xIn, xOut)
            IssueErrorMessage("Error reading ASOS 1min input file." & vbNewLine & ex.Message)
            DataInfo.iValidData = 0
        End Try

        Return bRead

    End Function
    ''' <summary>
    ''' Follows the same flow as the 1-minute reader but reads one wind group per line. It also
    ''' counts calms and variable-direction records and appends those totals to the report.
    ''' </summary>
    Public Function bLeggiMeteoASOS5Min() As Boolean
        Dim bRead As Boolean = False
        Dim xOut, xIn As Short
        Try
            Dim iCalmsWS As Integer = 0
            Dim iWDw5p As Integer = 0
            Dim sRecordOut As String

            Dim bTimes_OK As Boolean = True
            DataInfo.iValidData = 0
            nDatiNonValidi = 0
            Dim sFileOut As Object = ProgramInfo.sApplicationFolder & "asos_5min.txt"
            xOut = FreeFile()

            FileOpen(xOut, sFileOut, OpenMode.Output)
            PrintLine(xOut, "See the bottom lines for additional information")
            PrintLine(xOut, String.Empty)

            sRecordOut = "Date/Time(LST)       WBAN  ICAO  Station  WD5min(deg)  WS5min(m/s)"
            PrintLine(xOut, sRecordOut)

            Dim iValidData As Integer = -1

            xIn = FreeFile()
            FileOpen(xIn, DataInfo.sFile, OpenMode.Input)
            Do Until EOF(xIn)

                ' Padded to the end of the wind group, so a short or blank line is one invalid
                ' record.
                Dim sRecord As String = LineInput(xIn).PadRight(78)
                sRecordOut = String.Empty
                ' Only lines whose report-type column reads "5-min" in any letter case are parsed;
                ' any other line is counted invalid and not printed.
                If sRecord.Substring(47, 5).ToLower <> "5-min" Then
                    nDatiNonValidi += 1
                Else
                    Dim wban As String = sRecord.Substring(0, 5)
                    Dim icao As String = sRecord.Substring(5, 4)
                    Dim station As String = sRecord.Substring(9, 4)
                    Dim year As String = sRecord.Substring(13, 4)
                    If year = 9999 Then bTimes_OK = False
                    sRecordOut &= year & "-"

                    Dim month As String = sRecord.Substring(17, 2)
                    sRecordOut &= month & "-"

                    Dim day As String = sRecord.Substring(19, 2)
                    sRecordOut &= day & "T"

                    Dim hour As String = sRecord.Substring(21, 2)
                    sRecordOut &= hour & ":"

                    Dim minute As String = sRecord.Substring(23, 2)
                    sRecordOut &= minute

                    sRecordOut &= Space(1) & wban & Space(1) & icao & Space(1) & station

                    ' The wind group normally starts at column 66. When "AUTO" occupies those
                    ' columns, it starts at column 71 instead.
                    Dim indexWndDirSpd As Integer = 66
                    If sRecord.Substring(66, 4) = "AUTO" Then
                        indexWndDirSpd = 71
                    End If
                    Dim sWndDirSpd As String = sRecord.Substring(indexWndDirSpd, 7)
                    ' A group with neither "KT" nor "G" in its seven characters is skipped without
                    ' being printed.
                    If sWndDirSpd.IndexOf("KT") = -1 AndAlso sWndDirSpd.IndexOf("G") = -1 Then
                        'no consider missing or V09999KT lines
                        nDatiNonValidi += 1
                        Continue Do
                    End If

                    Dim wdir_str As String = String.Empty
                    Dim wspd_str As String = String.Empty
                    Dim wdir As Single = -999
                    Dim wspd As Single = -999
                    ' For a variable wind, the direction stays at -999 and only the two digits
                    ' after "VRB" give the speed. Because of this, a lower direction filter with a
                    ' threshold above -999 rejects every VRB record.
                    If sRecord.Substring(indexWndDirSpd, 3) = "VRB" Then
                        iWDw5p += 1
                        wdir_str = "VRB"
                        wspd_str = sRecord.Substring(indexWndDirSpd + 3, 2)
                        wspd = CSng(wspd_str) * 0.514444
                        '-WD may not be available when the wind is from less than 3 knots (3 mph). 
                        'When the wind velocity is less than 3 KT (3 mph), this field reports VRB (variable) 
                        'to avoid reporting unrepresentative wind directions.
                    Else
                        ' The direction is given in tens of degrees and the speed in three digits
                        ' of knots. For "27012KT", "27" becomes 270 degrees and "012" becomes 12 ×
                        ' 0.514444 = 6.17 m/s.
                        wdir_str = sRecord.Substring(indexWndDirSpd, 2)
                        wspd_str = sRecord.Substring(indexWndDirSpd + 2, 3)
                        'missing wind direction
                        If wdir_str = "99" Or wspd_str = "999" Then
                            nDatiNonValidi += 1
                            Continue Do
                        Else
                            wdir = CSng(wdir_str) * 10
                            wspd = CSng(wspd_str) * 0.514444

                            ' A record with zero direction or zero speed is counted as a calm, but
                            ' it is still filtered and stored like any other.
                            If wdir = 0 Or wspd = 0 Then
                                iCalmsWS += 1
                            End If
                        End If
                    End If
                    sRecordOut &= Space(1) & wdir.ToString("0")
                    sRecordOut &= Space(1) & wspd.ToString("0.00")

                    If (Filtering.bDirectionBelow And wdir < Filtering.rDirectionBelow) Or
                            (Filtering.bDirectionAbove And wdir > Filtering.rDirectionAbove) Or
                            (Filtering.bDataBelow And wspd < Filtering.rDataBelow) Or
                            (Filtering.bDataAbove And wspd > Filtering.rDataAbove) Then
                        nDatiNonValidi += 1
                    Else
                        iValidData += 1
                        If iValidData = 0 Then
                            ReDim DatiMeteo(iValidData)
                        Else
                            ReDim Preserve DatiMeteo(iValidData)
                        End If
                        DatiMeteo(iValidData).WD = wdir
                        DatiMeteo(iValidData).WS = wspd
                        DatiMeteo(iValidData).bSkip = False
                        If bTimes_OK Then
                            ManageDateTime(iValidData, CInt(year), CInt(month), CInt(day), CInt(hour), CInt(minute), 0)
                            If DatiMeteo(iValidData).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iValidData).iYear
                            If DatiMeteo(iValidData).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iValidData).iYear
                        End If
                    End If
                    PrintLine(xOut, sRecordOut)
                End If
            Loop
            FileClose(xIn)

            PrintLine(xOut, String.Empty)
            PrintLine(xOut, "Invalid data: " & nDatiNonValidi.ToString)
            ' The calm and variable counts include records that the filters later rejected.
            PrintLine(xOut, "Calms: " & iCalmsWS.ToString)
            PrintLine(xOut, "Variable: " & iWDw5p.ToString)
            FileClose(xOut)

            DataInfo.iValidData = iValidData + 1
            DateTimeFilter.bTime0023 = True
            bRead = True

            bUseDateTime = True
            If IO.File.Exists(CType(sFileOut, String)) Then
                OpenDocument(sFileOut)
            End If

        Catch ex As Exception
            FileClose(xIn, xOut)
            IssueErrorMessage("Error reading ASOS 5min input file." & vbNewLine & ex.Message)
            DataInfo.iValidData = 0
        End Try

        Return bRead
    End Function
    ''' <summary>
    ''' The reading itself is done by the frmVEC dialog, which must set DataInfo.iValidData and the
    ''' year range. This function reports success only when at least one record was loaded, and it
    ''' then copies the minimum and maximum years into iYears.
    ''' </summary>
    Public Function bLeggiMeteoASCII() As Boolean
        Dim bRead As Boolean = False
        DataInfo.iValidData = 0
        nDatiNonValidi = 0

        frmVEC.ShowDialog()
        If DataInfo.iValidData > 0 Then
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bRead = True
            DateTimeFilter.bTime0023 = True 'ASCII files could store the date in 24 hours period format
        End If

        Return bRead

    End Function
    ''' <summary>
    ''' Loads a ready-made frequency table instead of single observations. The first line holds the
    ''' number of calms, and each following line holds one direction's comma-separated counts per
    ''' speed interval.
    ''' </summary>
    Public Function bLeggiMeteoFrq() As Boolean
        Dim bRead As Boolean = False
        Dim xIn As Integer = FreeFile()
        Try
            DataInfo.iValidData = 0
            nDatiNonValidi = 0
            ' The format check opens and closes the file on its own, so the file is reopened below
            ' only after it has passed.
            If bCorrectFrequencyFormat() = False Then GoTo strExit

            ' The matrix is sized from the current options, which the format check has already
            ' matched against the file.
            ReDim rCombinedEvents(Plot.iDirections - 1, iIntervals - 1)

            FileOpen(xIn, DataInfo.sFile, OpenMode.Input)

            Dim Events As Integer = 0
            Dim csvarr() As String

            Dim Record As String
            '-read calms, may be 0
            Input(xIn, Calms.iNumber)

            '-read freq lines
            For iDir As Integer = 0 To Plot.iDirections - 1
                Record = LineInput(xIn)
                csvarr = Split(Record, ",")
                ' Each value goes into the matrix as a Single but is added to the total through
                ' CInt, so fractional counts are rounded in DataInfo.iValidData.
                For iSpd As Integer = 0 To UBound(csvarr)
                    rCombinedEvents(iDir, iSpd) = CSng(csvarr(iSpd))
                    Events += CInt(csvarr(iSpd))
                Next
            Next

            FileClose(xIn)

            ' The total counts every event plus the calms. For example, 5 calms and rows "1,2,3"
            ' and "0,4,0" give 10 + 5 = 15.
            DataInfo.iValidData = Events + Calms.iNumber
            bRead = True

        Catch ex As Exception
            FileClose(xIn)
            IssueErrorMessage("Error reading frequencies input file." & vbNewLine & ex.Message)
            DataInfo.iValidData = 0
        End Try

strExit:
        Return bRead

    End Function
    ''' <summary>
    ''' Returns True only when every check passes. All problems found are gathered into one warning,
    ''' and each kind of field-count message is added at most once because its flag turns off after
    ''' the first hit.
    ''' </summary>
    Public Function bCorrectFrequencyFormat() As Boolean
        'Supports the user during the file format selection.
        'When user creates or changes from another type of file...
        Dim bOk As Boolean = False
        Dim xIn As Integer = FreeFile()

        Try
            Dim bDataNumOK As Boolean = True
            Dim bDirNumOK As Boolean = True
            Dim sMessage As String = String.Empty
            FileOpen(xIn, DataInfo.sFile, OpenMode.Input)

            ' Only the first line's content is checked here; its value is read later by
            ' bLeggiMeteoFrq.
            If Not IsNumeric(LineInput(xIn)) Then
                sMessage &= vbNewLine & "- Number of calms must be numeric. "
            End If

            Dim Record As String
            Dim iTotalDirection As Integer = 0
            Dim iNfields As Integer
            Dim iNfieldsOld As Integer = 0
            'rread freq lines
            Do While EOF(xIn) = False
                ' Keeps the interface responsive while a long file is scanned.
                Application.DoEvents()
                iTotalDirection += 1
                ' Every remaining line counts as one direction, including a trailing blank line,
                ' which counts as a direction with one field.
                iNfields = UBound(Split(LineInput(xIn), ",")) + 1
                ' Each line's field count is compared with the line before it, so the first line
                ' has nothing to compare against.
                If bDataNumOK = True And iTotalDirection > 1 Then 'not applicable for first record
                    If iNfields <> iNfieldsOld Then
                        sMessage &= vbNewLine & "- Number of fields must be the same for each direction."
                        bDataNumOK = False
                    End If
                End If
                iNfieldsOld = iNfields
                If bDirNumOK = True Then
                    If Not iNfields = iIntervals Then
                        sMessage &= vbNewLine & "- Number of fields (" & iNfields.ToString & ") must be equal to the number of speed intervals (" & iIntervals.ToString & ")."
                        bDirNumOK = False
                    End If
                End If
            Loop
            FileClose(xIn)

            ' This check runs after the loop because the number of directions is known only once
            ' the whole file has been read.
            If iTotalDirection <> Plot.iDirections Then
                sMessage &= vbNewLine & "- Number of records after calms (" & iTotalDirection.ToString & ") must be equal to the number of direction intervals (" & Plot.iDirections.ToString & ")."
            End If

            If sMessage <> String.Empty Then
                sMessage = "Inconsistencies between frequency file and options:" & vbNewLine & sMessage & vbNewLine & "Please check options and file."
                MessageBox.Show(sMessage, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo strExit
            End If
            bOk = True

        Catch ex As Exception
            FileClose(xIn)
            IssueErrorMessage("Error checking frequencies input file." & vbNewLine & ex.Message)
        End Try
strExit:
        Return bOk
    End Function
#End Region
#Region "Main"
    ''' <summary>
    ''' Builds the record's date from its parts and stores it, with the time zone shift applied,
    ''' into the record at index iRc. Hour 24 is turned into midnight of the next day. For example,
    ''' 31 December 2020 at 24:00 becomes 1 January 2021 at 00:00.
    ''' </summary>
    Public Sub ManageDateTime(iRc As Integer, iYr As Integer, iMn As Integer, iDy As Integer, iHr As Integer,
                              iMi As Integer, iSc As Integer)
        Try
            Dim dt As DateTime = Nothing
            If iHr = 24 Then
                dt = New DateTime(iYr, iMn, iDy, 0, iMi, iSc)
                dt = dt.AddDays(1)
            Else
                dt = New DateTime(iYr, iMn, iDy, iHr, iMi, iSc)
            End If

            'time zone adjustment 
            If Other.rTimeZone = 0 Then
            Else
                dt = dt.AddHours(Other.rTimeZone)
            End If

            DatiMeteo(iRc).iYear = CShort(dt.Year)
            DatiMeteo(iRc).iMonth = CShort(dt.Month)
            DatiMeteo(iRc).iDay = CShort(dt.Day)
            DatiMeteo(iRc).iHour = CShort(dt.Hour)
            DatiMeteo(iRc).iMinute = CShort(dt.Minute)
            DatiMeteo(iRc).DT = dt

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Appends the text to the notes box with no separator added, and enables the clear, copy and
    ''' save buttons now that there is content.
    ''' </summary>
    Public Sub AddToNotes(sStr As String)
        With frmMain
            .txtNotes.Text &= sStr
            .btnClearNotes.Enabled = True
            .btnCopyNotes.Enabled = True
            .btnSaveNotes.Enabled = True
        End With
    End Sub
#End Region
End Module
