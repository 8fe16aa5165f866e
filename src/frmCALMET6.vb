''' <summary>
''' Reads a SURF.DAT surface meteorological text file, named by DataInfo.sFile, in two passes, and
''' loads one station's readings into DatiMeteo. On load, sGetHeadersCALMET6 walks the header and
''' shows a summary of it. While doing so it counts the lines it consumes in iSkip and fills
''' sStations, and sDateStringProcessed6 sets iStations from the date line. The station and variable
''' combo boxes then hold the user's choice in iStationIndex and iVariableIndex. When Read is
''' clicked, ReadCALMET6Surface reopens the file and steps past iSkip lines. For each time block it
''' reads one line per station, filters the selected station's line and appends it to DatiMeteo, so
''' the header pass must run first.
''' </summary>
Public Class frmCALMET6


    ''' <summary>
    ''' iVariableIndex indexes sVariables and iPointer in parallel; iStationIndex is the zero-based
    ''' position of the chosen station's line within each time block.
    ''' </summary>
    Private iVariableIndex, iStationIndex As Short
    ''' <summary>
    ''' The order must match iPointer, because the combo index is used directly as an index into
    ''' iPointer.
    ''' </summary>
    Private sVariables() As String = {"Wind speed (m/s)", "Opaque sky cover (tenths)", "Air temperature (K)", "Relative humidity (%)", "Atmospheric pressure (mb)"}
    ''' <summary>
    ''' For example, choosing "Air temperature (K)" (index 2) reads sFields(4) of the station line,
    ''' while "Wind speed" (index 0) reads sFields(0).
    ''' </summary>
    Private iPointer() As Short = {0, 3, 4, 5, 6} 'Index of variable to process in array containing reading from file
    ''' <summary>
    ''' Set only by sDateStringProcessed6 from the station count on the date line; while it is 0 the
    ''' per-station loops in both passes do nothing.
    ''' </summary>
    Private iStations As Integer = 0
    Private sStations() As String
    ''' <summary>
    ''' Version text from columns 17-32 of the first line; a value of "2.1" means a UTC time zone
    ''' line comes before the date line.
    ''' </summary>
    Private sDataver As String
    ''' <summary>
    ''' Number of header lines consumed, so that the data pass can start at the first time record;
    ''' reset at the start of each header read.
    ''' </summary>
    Private iSkip As Integer

    Private Sub frmCALMET6_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim i As Short

        Try

            ' Set ToolTip messages for the Buttons
            Dim tipMessage As New System.Windows.Forms.ToolTip

            With tipMessage
                .SetToolTip(btnRead, "Start reading the file")
                .SetToolTip(btnClose, "Exit without reading")
                .Active = True
            End With

            ' Set initial form state
            lblRecord.Visible = False
            btnClose.Enabled = True
            btnRead.Enabled = True
            cmbVariable.Enabled = True

            ' Load variables listbox
            cmbVariable.Items.Clear()
            ' Items are added in sVariables order so that SelectedIndex lines up with iPointer.
            For i = 0 To UBound(sVariables)
                cmbVariable.Items.Add((sVariables(i)))
            Next
            iVariableIndex = 0
            ' Setting SelectedIndex also raises SelectedIndexChanged, whose handler stores the
            ' same index.
            cmbVariable.SelectedIndex = iVariableIndex

            ' Read headers and display them in the form
            Dim oRet As Object = sGetHeadersCALMET6()

            ' An empty result means the header pass has already reported the error and disabled
            ' Read, so the station list is left unfilled.
            If oRet = String.Empty Then Exit Sub
            txtHeaders.Text = oRet

            ' Load stations listbox
            cmbStation.Enabled = True
            cmbStation.Items.Clear()
            For i = 0 To iStations - 1
                cmbStation.Items.Add((sStations(i)))
            Next

            ' Defaults to the first station; iStationIndex is also updated by the combo's
            ' SelectedIndexChanged handler.
            cmbStation.SelectedIndex = 0
            iStationIndex = cmbStation.SelectedIndex

        Catch ex As Exception
            IssueErrorMessage("Error loading CALMET form." & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnClose.Click

        ' Flag that no valid data was found
        DataInfo.iValidData = False
        Me.Close()

    End Sub

    Private Sub btnRead_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnRead.Click

        ' Inputs are locked because the read loop calls Application.DoEvents, which could
        ' otherwise let the station or variable change in the middle of a read.
        btnClose.Enabled = False
        btnRead.Enabled = False
        cmbVariable.Enabled = False
        cmbStation.Enabled = False

        ' The read uses whatever iStationIndex and iVariableIndex hold at this moment.
        ReadCALMET6Surface()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns the header summary text, or an empty string after reporting any failure. Every
    ''' LineInput is paired with iSkip += 1, so the count matches exactly what ReadCALMET6Surface
    ''' must step over.
    ''' </summary>
    Private Function sGetHeadersCALMET6() As String

        ' Function to read the headers of CALMET 6 data
        iSkip = 0

        Dim sRetVal As String = String.Empty
        Dim sRecord As String = String.Empty

        ' Get a free file number
        Dim iFnum As Short = FreeFile()

        Try

            ' The file is closed again before every return, including the error paths.
            FileOpen(iFnum, DataInfo.sFile, OpenMode.Input)

            ' Line 1 - Read dataset name, version and modeling options
            Dim sLine As String = LineInput(iFnum).Trim
            iSkip += 1

            ' The first line is fixed-width: 16 characters of dataset name, 16 of version, then
            ' modeling options. For example, a 50-character line leaves an 18-character Datamod.
            Dim iDatalen As Short = sLine.Length - 32
            Dim sDataset As String = sLine.Substring(0, 16)

            ' The name is trimmed and lower-cased, so "SURF.DAT" and "surf.dat" both pass.
            If LCase(sDataset.Trim) <> "surf.dat" Then
                FileClose(iFnum)
                IssueErrorMessage("Error reading CALMET file headers." & vbCrLf _
                          & "Invalid dataset name found (" & sDataset.Trim & ")." & vbCrLf _
                          & "Expecting SURF.DAT.")
                btnRead.Enabled = False
                Return sRetVal
            End If

            sDataver = sLine.Substring(16, 16).Trim

            Dim sDatamod As String = sLine.Substring(32, iDatalen)

            sRecord = sRecord & "Dataset: " & sDataset.Trim & vbCrLf
            sRecord = sRecord & "Dataver: " & sDataver.Trim & vbCrLf
            sRecord = sRecord & "Datamod: " & sDatamod.Trim & vbCrLf

            Dim iNHead As Short

            ' The line is converted implicitly to Short, so non-numeric text raises an exception
            ' that the Catch handles.
            iNHead = LineInput(iFnum)
            iSkip += 1

            ' Each of the iNHead comment lines is copied verbatim into the summary.
            If iNHead > 0 Then

                For i As Short = 0 To iNHead - 1

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1

                    sRecord = sRecord & sLine & vbCrLf

                Next

            End If

            ' Line 2x - Map projection
            sLine = LineInput(iFnum)
            iSkip += 1

            sRecord = sRecord & "PMAP: " & sLine.Trim & vbCrLf

            ' For PMAP NONE, the date line comes next, preceded by a UTC time zone line only when
            ' the version is 2.1.
            If UCase(sLine.Trim) = "NONE" Then

                If sDataver = "2.1" Then

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1

                    sRecord = sRecord & "UTC time zone: " & sLine & vbCrLf

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1
                    Dim sDateString As String = sDateStringProcessed6(sLine)

                    If sDateString = String.Empty Then
                        FileClose(iFnum)
                        btnRead.Enabled = False
                        Return sRetVal
                    End If
                    sRecord = sRecord & sDateString

                Else

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1
                    Dim sDateString As String = sDateStringProcessed6(sLine)

                    If sDateString = String.Empty Then
                        FileClose(iFnum)
                        btnRead.Enabled = False
                        Return sRetVal
                    End If

                    sRecord = sRecord & sDateString

                End If


                ' The array can only be sized here, because iStations is set inside
                ' sDateStringProcessed6.
                ReDim sStations(iStations - 1)
                Dim iMax As Integer = 0
                Dim iMin As Integer = 0

                sRecord = sRecord & "List of stations: " & vbCrLf

                ' Station ids may be packed several to a line. iMin is the first slot to fill and
                ' iMax the count filled so far. For example, with 5 stations, a line of 3 ids
                ' fills slots 0-2, and a line of 2 fills slots 3-4 and ends the loop.
                While iMax < iStations

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1

                    Dim sFields() As String = System.Text.RegularExpressions.Regex.Split(sLine, "\s+")
                    iMax = iMin + sFields.Length
                    For i As Integer = iMin To iMax - 1
                        sStations(i) = sFields(i - iMin).Trim
                        sRecord = sRecord & sStations(i) & vbCrLf
                    Next

                    iMin = iMax

                End While


            ElseIf UCase(sLine.Trim) = "LL" Then

                ' For PMAP LL, the datum line holds an 8-character datum followed by a
                ' 10-character field, then comes an XY unit line, then the same time lines as the
                ' NONE branch.
                sLine = LineInput(iFnum).Trim
                iSkip += 1

                Dim sDatum As String = sLine.Substring(0, 8)
                Dim sDaten As String = sLine.Substring(8, 10)

                sRecord = sRecord & "Datum: " & sDatum.Trim & vbCrLf
                sRecord = sRecord & "Daten: " & sDaten.Trim & vbCrLf

                sLine = LineInput(iFnum).Trim
                iSkip += 1

                sRecord = sRecord & "XY Unit: " & sLine & vbCrLf

                If sDataver = "2.1" Then

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1

                    sRecord = sRecord & "UTC time zone: " & sLine & vbCrLf

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1
                    Dim sDateString As String = sDateStringProcessed6(sLine)

                    If sDateString = String.Empty Then
                        FileClose(iFnum)
                        btnRead.Enabled = False
                        Return sRetVal
                    End If

                    sRecord = sRecord & sDateString

                Else

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1
                    Dim sDateString As String = sDateStringProcessed6(sLine)

                    If sDateString = String.Empty Then
                        FileClose(iFnum)
                        btnRead.Enabled = False
                        Return sRetVal
                    End If

                    sRecord = sRecord & sDateString

                End If


                ReDim sStations(iStations - 1)

                sRecord = sRecord & "List of stations: " & vbCrLf

                ' In the LL layout each station has its own line; only the first
                ' whitespace-separated token is kept as the id.
                For i As Integer = 0 To iStations - 1

                    sLine = LineInput(iFnum).Trim
                    iSkip += 1
                    Dim sFields() As String = System.Text.RegularExpressions.Regex.Split(sLine, "\s+")
                    sStations(i) = sFields(0)

                    sRecord = sRecord & sStations(i) & vbCrLf

                Next

            Else

                ' Any other PMAP value ends the header pass with an error.
                FileClose(iFnum)
                IssueErrorMessage("Error reading CALMET file headers." & vbCrLf _
                          & "Unknown PMAP header: " & sLine & "." & vbCrLf _
                          & "Expecting NONE or LL.")
                btnRead.Enabled = False
                Return sRetVal

            End If

            FileClose(iFnum)

            sRetVal = sRecord

        Catch ex As Exception
            ' Any exception during parsing closes the file, reports it, disables Read and returns
            ' an empty string.
            FileClose(iFnum)
            IssueErrorMessage("Error reading CALMET file headers." & vbCrLf & ex.Message)
            btnRead.Enabled = False
        End Try

        Return sRetVal

    End Function

    ''' <summary>
    ''' Splits the trimmed date line on whitespace and accepts only 8 or 9 fields. Fields 0-2 are
    ''' the start year, day of year and hour. With 8 fields, the end values are in fields 3-5, the
    ''' time zone in 6 and the station count in 7. With 9 fields, the end values are in 4-6 and the
    ''' station count is in 8.
    ''' </summary>
    Private Function sDateStringProcessed6(ByVal sRecord As String) As String

        ' Function to process the reference time, start and end for
        ' headers of CALMET files
        Dim sRetVal As String = String.Empty

        Try

            ' Callers trim the line first; a leading blank would add an empty first field and
            ' change the count.
            Dim sParts() As String = System.Text.RegularExpressions.Regex.Split(sRecord, "\s+")
            Dim iFields As Short = UBound(sParts) + 1

            If iFields <> 8 And iFields <> 9 Then
                IssueErrorMessage("Error reading CALMET file headers." & vbCrLf _
                          & "Expecting 8 or 9 fields, found " _
                          & iFields.ToString & vbCrLf _
                          & "Header: " & sRecord)
                Return sRetVal
            End If

            Dim sStringToWrite As String = String.Empty

            ' Month 1 with the day-of-year as the day rolls over into later months; for example,
            ' 2001 with day 45 gives 14 February 2001.
            Dim DataStartTime As DateTime = DateSerial(sParts(0), 1, sParts(1))

            sStringToWrite = sStringToWrite & "Initial year: " & DataStartTime.Year.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Initial month: " & DataStartTime.Month.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Initial day: " & DataStartTime.Day.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Initial Julian day: " & sParts(1) & vbCrLf
            sStringToWrite = sStringToWrite & "Initial hour: " & sParts(2) & vbCrLf

            Dim iYear, iJulday As Integer
            Dim sHour As String

            If iFields = 8 Then
                iYear = sParts(3)
                iJulday = sParts(4)
                sHour = sParts(5)
            Else
                iYear = sParts(4)
                iJulday = sParts(5)
                sHour = sParts(6)
            End If

            ' The end date is built the same way, from the end year and day-of-year fields.
            Dim DataEndTime As DateTime = DateSerial(iYear, 1, iJulday)

            sStringToWrite = sStringToWrite & "Final year: " & DataEndTime.Year.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Final month: " & DataEndTime.Month.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Final day: " & DataEndTime.Day.ToString & vbCrLf
            sStringToWrite = sStringToWrite & "Final Julian day: " & If(iFields = 8, sParts(4), sParts(5)) & vbCrLf
            sStringToWrite = sStringToWrite & "Final hour: " & sHour & vbCrLf

            If iFields = 8 Then
                sStringToWrite = sStringToWrite & "Time zone: " & sParts(6) & vbCrLf
            End If

            If iFields = 8 Then
                ' The implicit string-to-integer conversion throws on non-numeric text, which the
                ' Catch turns into an empty result.
                iStations = sParts(7)
                sStringToWrite = sStringToWrite & "Number of stations: " & sParts(7) & vbCrLf
            Else
                iStations = sParts(8)
                sStringToWrite = sStringToWrite & "Number of stations: " & sParts(8) & vbCrLf
            End If

            sRetVal = sStringToWrite

        Catch ex As Exception
            IssueErrorMessage("Error processing date/time header record." & vbCrLf & ex.Message)
            sRetVal = String.Empty
        End Try
        Return sRetVal

    End Function

    ''' <summary>
    ''' Second pass over the same file. Each loop iteration reads one time line, then exactly
    ''' iStations station lines, and only the selected station's line is parsed.
    ''' </summary>
    Private Sub ReadCALMET6Surface()

        ' Get a free file number
        Dim iFnum As Short = FreeFile()

        Try

            Dim i As Integer
            Dim iOkData As Integer = -1
            Dim iRecordCount As Integer = 0
            Dim iRecord As Integer = 0

            Cursor.Current = Cursors.WaitCursor

            FileOpen(iFnum, DataInfo.sFile, OpenMode.Input)

            ' Skip the header
            For i = 1 To iSkip
                LineInput(iFnum)
            Next

            lblRecord.Visible = True
            Do While Not EOF(iFnum)

                Application.DoEvents()

                ' Counts every line read, time and station lines alike; it is used only for the
                ' progress label.
                iRecordCount += 1

                Dim sTemp As String = LineInput(iFnum).Trim

                Dim sFields() As String = System.Text.RegularExpressions.Regex.Split(sTemp, "\s+")

                Dim iYear As Integer = sFields(0)

                ' Two-digit years are windowed: 81-99 become 1981-1999, and 0-80 become 2000-2080.
                ' For example, 95 becomes 1995 and 5 becomes 2005.
                If iYear < 100 Then
                    If iYear > 80 Then
                        iYear += 1900
                    Else
                        iYear += 2000
                    End If
                End If

                ' Field 2 is the hour and field 1 the day of year, so the timestamp is 1 January
                ' at that hour plus (day - 1) days. For example, year 2001, day 45, hour 13 gives
                ' 14 February 2001 at 13:00.
                Dim DataTimeRef As DateTime = New DateTime(iYear, 1, 1, sFields(2), 0, 0)

                Dim rdays As Double = sFields(1) - 1

                Dim dtRecord As DateTime = DateAdd("d", rdays, DataTimeRef)

                ' Loop through all stations
                For iLoc As Integer = 0 To iStations - 1

                    iRecordCount += 1
                    sTemp = LineInput(iFnum).Trim

                    ' Lines for the other stations are still read, so that the file position stays
                    ' aligned with the next time line.
                    If iLoc = iStationIndex Then

                        ' Parse the fields, the input values must be numeric values
                        sFields = System.Text.RegularExpressions.Regex.Split(sTemp, "\s+")
                        ' Column 1 is tested against the direction filters, and the column chosen
                        ' through iPointer is tested against the data filters.
                        Dim fVariable As Single = (sFields(1))
                        Dim fPointer As Single = (sFields(iPointer(iVariableIndex)))

                        ' Check if wind direction is below threshold value
                        If Filtering.bDirectionBelow = True And fVariable < Filtering.rDirectionBelow Then
                            nDatiNonValidi += 1
                            ' Check if wind direction is above threshold value
                        ElseIf Filtering.bDirectionAbove = True And fVariable > Filtering.rDirectionAbove Then
                            nDatiNonValidi += 1
                            ' Check if data value is below threshold value
                        ElseIf Filtering.bDataBelow = True And fPointer < Filtering.rDataBelow Then
                            nDatiNonValidi += 1
                            ' Check if data value is above threshold value
                        ElseIf Filtering.bDataAbove = True And fPointer > Filtering.rDataAbove Then
                            nDatiNonValidi += 1
                            ' Check missing data
                        ElseIf fVariable > 9998.9F Or fPointer > 9998.9F Then
                            nDatiNonValidi += 1
                        Else

                            ' The data values seem to be valid, store them
                            iOkData += 1

                            If iOkData = 0 Then
                                ReDim DatiMeteo(iOkData)
                            Else
                                ReDim Preserve DatiMeteo(iOkData)
                            End If

                            ' WD always receives column 1 and WS receives the selected variable,
                            ' whichever variable that is.
                            DatiMeteo(iOkData).WD = fVariable
                            DatiMeteo(iOkData).WS = fPointer

                            ManageDateTime(iOkData, dtRecord.Year, dtRecord.Month, _
                                            dtRecord.Day, dtRecord.Hour, dtRecord.Minute, dtRecord.Second)

                            DatiMeteo(iOkData).bSkip = False

                            ' Update the range of years as needed
                            If DatiMeteo(iOkData).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iOkData).iYear
                            If DatiMeteo(iOkData).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iOkData).iYear

                        End If

                    End If

                    ' The label is refreshed at the first station line, then whenever at least 20
                    ' more lines have been read since the last refresh.
                    If iRecord = 0 Or iRecordCount - iRecord >= 20 Then
                        iRecord = iRecordCount
                        lblRecord.Text = iRecordCount.ToString
                    End If

                Next

            Loop

            FileClose(iFnum)
            ' Stores the number of accepted records, which is 0 when none passed the filters.
            DataInfo.iValidData = iOkData + 1

            bUseDateTime = True

            Cursor.Current = Cursors.Default
            lblRecord.Visible = False

        Catch ex As Exception
            ' On failure the file is closed, the error is reported, and DataInfo.iValidData is not
            ' changed by this method.
            Cursor.Current = Cursors.Default
            IssueErrorMessage("Error reading CALMET data." & vbCrLf & ex.Message)
            FileClose(iFnum)
        End Try

    End Sub

    Private Sub cmbVariable_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbVariable.SelectedIndexChanged
        iVariableIndex = cmbVariable.SelectedIndex
    End Sub

    Private Sub cmbStation_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbStation.SelectedIndexChanged
        iStationIndex = cmbStation.SelectedIndex
    End Sub

End Class
