''' <summary>
''' Loads an EPW weather file into the shared DatiMeteo array. bLeggiMeteoEnergyPlus reads
''' DataInfo.sFile line by line, hands the first eight lines to bParseEnergyPlusHeaders and every
''' later line to bParseEnergyPlusData, which fills the module-level EPW_Data record. Wind speed and
''' direction from that record are checked against the Filtering limits, and only rows that pass are
''' appended to DatiMeteo with their date parts. Any parse failure stops the load, closes the file
''' and leaves DataInfo.iValidData at 0.
''' </summary>
Module modEnergyPlus

    Public EPW_Header As EPW_Header_type
    ''' <summary>
    ''' Holds only the record most recently parsed; each call to bParseEnergyPlusData overwrites it,
    ''' so the loader copies what it needs before reading the next line.
    ''' </summary>
    Private EPW_Data As EPW_Data_type

    Public bEPW As Boolean

    ''' <summary>
    ''' Fields follow the column order of an EPW data line, from index 0 for iYear through index 31
    ''' for iDaysSinceLastSnowfall.
    ''' </summary>
    Private Structure EPW_Data_type
        Dim iYear As Short
        Dim iMonth As Short
        Dim iDay As Short
        Dim iHour As Short
        Dim iMinute As Short
        Dim sUncertaintyFlags As String
        Dim dDryBulbTemperature As Double
        Dim dDewPointTemperature As Double
        Dim dRelativeHumidity As Double
        Dim dAtmosphericPressure As Double
        Dim dExtraterrestrialHorizontalRadiation As Double
        Dim dExtraterrestrialDirectNormalRadiation As Double
        Dim dHorizontalInfraredRadiation As Double
        Dim dGlobalHorizontalRadiation As Double
        Dim dDirectNormalRadiation As Double
        Dim dDiffuseHorizontalRadiation As Double
        Dim dGlobalHorizontalIlluminance As Double
        Dim dDirectNormalIlluminance As Double
        Dim dDiffuseHorizontalIlluminance As Double
        Dim dZenithLuminance As Double
        Dim dWindDirection As Double
        Dim dWindSpeed As Double
        Dim dTotalSkyCover As Double
        Dim dOpaqueSkyCover As Double
        Dim dVisibility As Double
        Dim dCeilingHeight As Double
        Dim dPresentWeatherObservation As Double
        Dim dPresentWeatherCodes As Double
        Dim dPrecipitableWater As Double
        Dim dAerosolOpticalDepth As Double
        Dim dSnowDepth As Double
        Dim iDaysSinceLastSnowfall As Short
    End Structure

    ''' <summary>
    ''' Filled only from the LOCATION header line, and every value is kept as the raw text between
    ''' commas, so latitude, longitude, time zone and elevation are not converted to numbers here.
    ''' </summary>
    Friend Structure EPW_Header_type
        Dim sCity As String
        Dim sState As String
        Dim sCountry As String
        Dim sDataSource As String
        Dim sLatitude As String
        Dim sLongitude As String
        Dim sTimeZone As String
        Dim sElevation As String
        Dim sWMO As String
    End Structure

    ''' <summary>
    ''' Returns True only when the whole file was read; in that case DataInfo.iValidData is the
    ''' count of rows kept in DatiMeteo and bUseDateTime is set.
    ''' </summary>
    Public Function bLeggiMeteoEnergyPlus() As Boolean

        Dim bRet As Boolean = False

        Dim f As Short = FreeFile()

        Try

            ' Both counters restart on every load; nDatiNonValidi counts data rows rejected by the
            ' filters, not rows that failed to parse.
            DataInfo.iValidData = 0
            nDatiNonValidi = 0

            ' iOut is the index of the last row written to DatiMeteo, so -1 means nothing has been
            ' kept yet and iOut + 1 is always the count.
            Dim iOut As Integer = -1
            Dim iRec As Integer = 0
            FileOpen(f, DataInfo.sFile, OpenMode.Input)
            While Not EOF(f)
                ' Keeps the window responsive while long files are read.
                Application.DoEvents()

                iRec += 1
                Dim sRec As String = LineInput(f)
                ' Exactly eight header lines are assumed; a ninth header line would go to the data
                ' parser and fail its field count check.
                If iRec <= 8 Then
                    If Not bParseEnergyPlusHeaders(sRec) Then
                        DataInfo.iValidData = 0
                        FileClose(f)
                        GoTo ExitFunction
                    End If
                Else
                    If Not bParseEnergyPlusData(sRec, iRec) Then
                        DataInfo.iValidData = 0
                        FileClose(f)
                        GoTo ExitFunction
                    End If
                    ' Wind values are narrowed from Double to Single before filtering and storing.
                    Dim sngWS As Single = EPW_Data.dWindSpeed
                    Dim sngWD As Single = EPW_Data.dWindDirection
                    ' The four checks run in this order and a row is counted once, by the first
                    ' limit it breaks; with bDirectionAbove set and rDirectionAbove 300, a row
                    ' with direction 350 adds 1 to nDatiNonValidi and is not stored, whatever its
                    ' speed.
                    If Filtering.bDirectionBelow And sngWD < Filtering.rDirectionBelow Then
                        nDatiNonValidi += 1
                    ElseIf Filtering.bDirectionAbove And sngWD > Filtering.rDirectionAbove Then
                        nDatiNonValidi += 1
                    ElseIf Filtering.bDataBelow And sngWS < Filtering.rDataBelow Then
                        nDatiNonValidi += 1
                    ElseIf Filtering.bDataAbove And sngWS > Filtering.rDataAbove Then
                        nDatiNonValidi += 1
                    Else
                        iOut += 1
                        ' The first kept row creates a fresh one-element array, dropping rows from
                        ' any earlier load; each later row grows it by one with ReDim Preserve.
                        If iOut = 0 Then
                            ReDim DatiMeteo(iOut)
                        Else
                            ReDim Preserve DatiMeteo(iOut)
                        End If
                        DatiMeteo(iOut).WD = sngWD
                        DatiMeteo(iOut).WS = sngWS
                        ' bParseEnergyPlusData has already turned hour 24 and minute 60 into valid
                        ' values, so those file values never reach this constructor.
                        DatiMeteo(iOut).DT = New Date(EPW_Data.iYear, EPW_Data.iMonth, EPW_Data.iDay, EPW_Data.iHour, EPW_Data.iMinute, 0)
                        DatiMeteo(iOut).iYear = EPW_Data.iYear
                        DatiMeteo(iOut).iMonth = EPW_Data.iMonth
                        DatiMeteo(iOut).iDay = EPW_Data.iDay
                        DatiMeteo(iOut).iHour = EPW_Data.iHour
                        DatiMeteo(iOut).iMinute = EPW_Data.iMinute
                        ' The year range is only widened here, never reset, so it also keeps
                        ' bounds set before this load.
                        If DatiMeteo(iOut).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iOut).iYear
                        If DatiMeteo(iOut).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iOut).iYear
                        DatiMeteo(iOut).bSkip = False
                    End If

                End If
            End While
            ' Reached only when every line parsed; the early exits jump to ExitFunction and return
            ' False instead.
            FileClose(f)
            DataInfo.iValidData = iOut + 1
            bUseDateTime = True
            bRet = True

        Catch ex As Exception
            ' Restores the default cursor before showing the error.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Error reading Energy Plus input file." & vbCrLf & ex.Message)
            ' DatiMeteo may already hold rows from this read, but a count of 0 marks none of them
            ' as usable.
            DataInfo.iValidData = 0
            FileClose(f)
        End Try

ExitFunction:

        Return bRet

    End Function

    ''' <summary>
    ''' Recognises a header line by its first comma-separated field, compared without regard to
    ''' case; returns False and shows a message for an unknown keyword or for a line too short for
    ''' its fields.
    ''' </summary>
    Private Function bParseEnergyPlusHeaders(ByVal sRecord As String) As Boolean

        bParseEnergyPlusHeaders = False

        Try
            Dim sRec As String = Trim(sRecord)
            Dim sElement() = Split(sRec, ",")
            sRec = UCase(sElement(0))
            Select Case sRec
                Case "LOCATION"
                    ' LOCATION needs at least ten fields, with the WMO code at index 5 before
                    ' latitude; fewer fields make an index throw, which the Catch turns into a
                    ' False result.
                    EPW_Header.sCity = sElement(1)
                    EPW_Header.sState = sElement(2)
                    EPW_Header.sCountry = sElement(3)
                    EPW_Header.sDataSource = sElement(4)
                    EPW_Header.sWMO = sElement(5)
                    EPW_Header.sLatitude = sElement(6)
                    EPW_Header.sLongitude = sElement(7)
                    EPW_Header.sTimeZone = sElement(8)
                    EPW_Header.sElevation = sElement(9)
                ' These header kinds are accepted but their content is not stored.
                Case "DESIGN CONDITIONS", "TYPICAL/EXTREME PERIODS", "GROUND TEMPERATURES", "HOLIDAYS/DAYLIGHT SAVINGS", "COMMENTS 1", "COMMENTS 2", "DATA PERIODS"
                    ' skip
                Case Else
                    IssueErrorMessage("Unknown header records starting with: " & sRec &
                                      vbCrLf & "Verify if EPW file is corrupted.")
                    GoTo ExitFunction
            End Select
            bParseEnergyPlusHeaders = True
        Catch ex As Exception
            IssueErrorMessage("Error parsing headers of EPW file." & vbCrLf & "Data will be not loaded." & vbCrLf & "Please verify the correct file format." & vbCrLf & ex.Message)
        End Try
ExitFunction:

    End Function

    ''' <summary>
    ''' lR is the line number counted from 1, used only in the field count message.
    ''' </summary>
    Private Function bParseEnergyPlusData(ByVal sRecord As String, ByVal lR As Integer) As Boolean

        bParseEnergyPlusData = False

        Try

            Dim sRec As String = Trim(sRecord)
            Dim sElement() = Split(sRec, ",")

            ' UBound is one less than the field count, so 31 or 34 means 32 or 35 fields; only
            ' indexes 0 to 31 are read and any extra three are ignored.
            If UBound(sElement) <> 31 And UBound(sElement) <> 34 Then
                MessageBox.Show("Error parsing data of EPW file." & vbCrLf & "Wrong number of fields at record " & lR.ToString & vbCrLf & "Fields in each data record must be 32 or 35." &
                             vbCrLf & "Data will be not loaded." & vbCrLf & "Please verify the correct file format.",
                             "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo ExitFunction
            End If

            With EPW_Data
                .iYear = CShort(sElement(0))
                .iMonth = CShort(sElement(1))
                .iDay = CShort(sElement(2))
                .iHour = CShort(sElement(3))
                ' A minute of 60 is stored as 0 while the hour is kept as read.
                If CShort(sElement(4)) = 60 Then
                    .iMinute = 0
                Else
                    .iMinute = CShort(sElement(4))
                End If
                ' DateTime rejects hour 24, so the time is built at 23 and moved on one hour,
                ' which also rolls day, month and year; 1999,12,31,24,60 gets minute 0, then 23:00
                ' on 31 Dec 1999 plus one hour gives 1 Jan 2000 at 00:00.
                If .iHour = 24 Then
                    Dim dt As DateTime = New DateTime(.iYear, .iMonth, .iDay, 23, .iMinute, 0)
                    Dim ndt As DateTime
                    ndt = dt.AddHours(1)
                    .iYear = CShort(ndt.Year)
                    .iMonth = CShort(ndt.Month)
                    .iDay = CShort(ndt.Day)
                    .iHour = CShort(ndt.Hour)
                End If
                ' An empty or non-numeric field makes CDbl or CShort throw, which the Catch
                ' reports and turns into a False result.
                .sUncertaintyFlags = sElement(5)
                .dDryBulbTemperature = CDbl(sElement(6))
                .dDewPointTemperature = CDbl(sElement(7))
                .dRelativeHumidity = CDbl(sElement(8))
                .dAtmosphericPressure = CDbl(sElement(9))
                .dExtraterrestrialHorizontalRadiation = CDbl(sElement(10))
                .dExtraterrestrialDirectNormalRadiation = CDbl(sElement(11))
                .dHorizontalInfraredRadiation = CDbl(sElement(12))
                .dGlobalHorizontalRadiation = CDbl(sElement(13))
                .dDirectNormalRadiation = CDbl(sElement(14))
                .dDiffuseHorizontalRadiation = CDbl(sElement(15))
                .dGlobalHorizontalIlluminance = CDbl(sElement(16))
                .dDirectNormalIlluminance = CDbl(sElement(17))
                .dDiffuseHorizontalIlluminance = CDbl(sElement(18))
                .dZenithLuminance = CDbl(sElement(19))
                .dWindDirection = CDbl(sElement(20))
                .dWindSpeed = CDbl(sElement(21))
                .dTotalSkyCover = CDbl(sElement(22))
                .dOpaqueSkyCover = CDbl(sElement(23))
                .dVisibility = CDbl(sElement(24))
                .dCeilingHeight = CDbl(sElement(25))
                .dPresentWeatherObservation = CDbl(sElement(26))
                .dPresentWeatherCodes = CDbl(sElement(27))
                .dPrecipitableWater = CDbl(sElement(28))
                .dAerosolOpticalDepth = CDbl(sElement(29))
                .dSnowDepth = CDbl(sElement(30))
                .iDaysSinceLastSnowfall = CShort(sElement(31))
            End With

            ' Reached only when the field count passed and all 32 fields converted.
            bParseEnergyPlusData = True

        Catch ex As Exception
            IssueErrorMessage("Error parsing data of EPW file." & vbCrLf & "Data will be not loaded." & vbCrLf & "Please verify the correct file format." & vbCrLf & ex.Message)
        End Try

ExitFunction:

    End Function

End Module
