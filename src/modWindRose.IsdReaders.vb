' Reads a weather file of fixed-width ISD or ISD Lite records into the shared DatiMeteo array, and
' writes a readable log of every record to a text file in the application folder. Each reader
' clears DataInfo.iValidData and nDatiNonValidi, then reads one line per record and cuts its
' fields at fixed offsets. It applies the direction and speed limits held in Filtering, adds the
' accepted records, and widens the year range in DateTimeFilter. After the loop it sets
' DataInfo.iValidData, bUseDateTime and DateTimeFilter.bTime0023 and opens the log. On any
' exception it closes both files and reports zero valid data.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Windows.Forms

Partial Module modWindRose

#Region "Public Functions"

    ''' <summary>
    ''' read ISD format
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function bLeggiMeteoISD() As Boolean
        ' These are declared outside the Try so the Catch block can close whichever files were
        ' opened.
        Dim nFile, nDataFile As Short

        Try

            bLeggiMeteoISD = False

            Dim bHasYear As Boolean = True
            Dim nCalms As Integer = 0
            Dim nVariable As Integer = 0

            DataInfo.iValidData = 0
            nDatiNonValidi = 0

            'write a file with a log info for the ISD format
            Dim sFileISD As Object = (ProgramInfo.sApplicationFolder & "isd.txt")
            nFile = FreeFile()
            ' OpenMode.Output recreates the log on every call, so it only ever describes the
            ' latest read.
            FileOpen(nFile, sFileISD, OpenMode.Output)
            PrintLine(nFile, "See the bottom lines for calms and variable winds")
            PrintLine(nFile, String.Empty)
            Dim sHead As String = "Date/Time(UTC)        USAF   WBAN  Lat   Lon    RepTp Elev  WD  Q T WS   Q "
            sHead = sHead + "CeilH Q D O Vis    Q V C TC    Q TD    Q Prs    Q"
            PrintLine(nFile, sHead)

            'initialize the variables
            Dim I As Integer = -1

            nDataFile = FreeFile()
            FileOpen(nDataFile, DataInfo.sFile, OpenMode.Input)

            While Not EOF(nDataFile)

                'load data from the text file
                Dim sRecord As String = LineInput(nDataFile)
                Dim sPrint As String = String.Empty

                ' The offsets assume each line is at least 105 characters long; a shorter line
                ' makes Substring throw, which sends the whole read to the Catch block.
                Dim sVarChars As String = sRecord.Substring(0, 4)
                Dim sUSAF As String = sRecord.Substring(4, 6)
                Dim sWBAN As String = sRecord.Substring(10, 5)

                Dim sYear As String = sRecord.Substring(15, 4)
                ' With Option Strict Off the text is compared as a number. Once any record has
                ' year 9999, bHasYear stays False for every later record in the file, so none of
                ' them get a date.
                If sYear = 9999 Then bHasYear = False

                sPrint = sPrint & sYear & "-"
                Dim sMonth As String = sRecord.Substring(19, 2)
                sPrint = sPrint & sMonth & "-"

                Dim sDay As String = sRecord.Substring(21, 2)
                sPrint = sPrint & sDay & "T"

                Dim sHour As String = sRecord.Substring(23, 2)
                sPrint = sPrint & sHour & ":"

                Dim sMinute As String = sRecord.Substring(25, 2)
                sPrint = sPrint & sMinute & Space(1)

                sPrint = sPrint & sUSAF & Space(1)
                sPrint = sPrint & sWBAN & Space(1)

                Dim sDataSource As String = sRecord.Substring(27, 1)
                Dim sLatitude As String = sRecord.Substring(28, 6)
                If sLatitude <> "+99999" Then
                    ' Coordinates are stored in thousandths of a degree: "+45123" becomes 45.123.
                    ' The sentinel text is printed unchanged.
                    sLatitude = (CSng(sLatitude) / 1000).ToString
                End If
                sPrint = sPrint & sLatitude & Space(1)

                Dim sLongitude As String = sRecord.Substring(34, 7)
                If sLongitude <> "+999999" Then
                    sLongitude = (CSng(sLongitude) / 1000).ToString
                End If
                sPrint = sPrint & sLongitude & Space(1)

                Dim sReportType As String = sRecord.Substring(41, 5)
                sPrint = sPrint & sReportType & Space(1)

                Dim sElevation As String = sRecord.Substring(46, 5)
                sPrint = sPrint & sElevation & Space(1)

                Dim sWD As String = sRecord.Substring(60, 3)
                sPrint = sPrint & sWD & Space(1)
                ' A coded direction of 999 becomes 999 here and is rejected later by the nWD > 360
                ' test unless the calm branch below sets it to 0.
                Dim nWD As Single = CSng(sWD)

                Dim sQCodeWD As String = sRecord.Substring(63, 1)
                sPrint = sPrint & sQCodeWD & Space(1)
                Dim sTypeWindDirection As String = sRecord.Substring(64, 1)
                sPrint = sPrint & sTypeWindDirection & Space(1)
                'calm winds get a direction of 0; variable winds are counted
                If sTypeWindDirection = "C" Then
                    ' Calm records are stored with direction 0, so a direction filter with a lower
                    ' limit above 0 drops them; variable winds keep the coded direction, and 999
                    ' is dropped below as missing.
                    nWD = 0
                    ' Calms and variable winds are counted before any filtering, so the totals in
                    ' the log include records that are later rejected.
                    nCalms = nCalms + 1
                ElseIf sTypeWindDirection = "V" Then
                    nVariable = nVariable + 1
                End If

                Dim sWS As String = sRecord.Substring(65, 4)
                ' Speed is stored in tenths: "0052" becomes 5.2 and is printed as "5.20". The
                ' missing code "9999" becomes 999.9, which the validity test rejects.
                Dim nWS As Single = CSng(sWS) / 10
                sWS = nWS.ToString("0.00")
                sPrint = sPrint & sWS & Space(1)

                Dim sQCodeWS As String = sRecord.Substring(69, 1)
                sPrint = sPrint & sQCodeWS & Space(1)

                Dim sCeilH As String = sRecord.Substring(70, 5)
                sPrint = sPrint & sCeilH & Space(1)

                Dim sQCodeVD As String = sRecord.Substring(75, 1)
                sPrint = sPrint & sQCodeVD & Space(1)
                Dim sVisD As String = sRecord.Substring(76, 1)
                sPrint = sPrint & sVisD & Space(1)
                Dim sVisDQCode As String = sRecord.Substring(77, 1)
                sPrint = sPrint & sVisDQCode & Space(1)

                Dim sVisH As String = sRecord.Substring(78, 6)
                sPrint = sPrint & sVisH & Space(1)

                Dim sQCodeVH As String = sRecord.Substring(84, 1)
                sPrint = sPrint & sQCodeVH & Space(1)
                Dim sVarCC As String = sRecord.Substring(85, 1)
                sPrint = sPrint & sVarCC & Space(1)
                Dim sVarCCQCode As String = sRecord.Substring(86, 1)
                sPrint = sPrint & sVarCCQCode & Space(1)

                Dim sTC As String = sRecord.Substring(87, 5)
                Dim nTC As Single = CSng(sTC) / 10
                sTC = nTC.ToString("0.00")
                ' A non-negative value gets an extra leading space so that it lines up with
                ' negative values, which carry a minus sign.
                If nTC >= 0 Then
                    sPrint = sPrint & Space(1) & sTC & Space(1)
                Else
                    sPrint = sPrint & sTC & Space(1)
                End If

                Dim sQCodeTC As String = sRecord.Substring(92, 1)
                sPrint = sPrint & sQCodeTC & Space(1)

                Dim sTD As String = sRecord.Substring(93, 5)
                Dim nTD As Single = CSng(sTD) / 10
                sTD = nTD.ToString("0.00")
                If nTD >= 0 Then
                    sPrint = sPrint & Space(1) & sTD & Space(1)
                Else
                    sPrint = sPrint & sTD & Space(1)
                End If

                Dim sQCodeTD As String = sRecord.Substring(98, 1)
                sPrint = sPrint & sQCodeTD & Space(1)

                Dim sPressure As String = sRecord.Substring(99, 5)
                ' Pressure is stored in tenths: "10132" is printed as "1013.2".
                sPressure = (CSng(sPressure) / 10).ToString("0.0")
                sPrint = sPrint & sPressure & Space(1)

                Dim sQCodePres As String = sRecord.Substring(104, 1)
                sPrint = sPrint & sQCodePres & Space(1)

                'add data; a missing direction (999, not calm) or speed (9999) is invalid
                If nWD > 360 Or nWS >= 999.9 Or
                 (Filtering.bDirectionBelow And nWD < Filtering.rDirectionBelow) Or
                 (Filtering.bDirectionAbove And nWD > Filtering.rDirectionAbove) Or
                 (Filtering.bDataBelow And nWS < Filtering.rDataBelow) Or
                 (Filtering.bDataAbove And nWS > Filtering.rDataAbove) Then
                    ' A record that fails any active filter is only counted here; it is still
                    ' written to the log below.
                    nDatiNonValidi = nDatiNonValidi + 1
                Else

                    I = I + 1
                    ' The first accepted record resets the array with ReDim, which drops data from
                    ' any earlier read. Each later record grows it by one with ReDim Preserve, so
                    ' DatiMeteo always ends with exactly I + 1 elements.
                    If I = 0 Then
                        ReDim DatiMeteo(I)
                    Else
                        ReDim Preserve DatiMeteo(I)
                    End If

                    DatiMeteo(I).WD = nWD
                    DatiMeteo(I).WS = nWS
                    DatiMeteo(I).bSkip = False

                    If bHasYear Then
                        ' Seconds are always 0. The year range below reads DatiMeteo(I).iYear
                        ' right after this call, so it depends on this call filling the date
                        ' fields.
                        ManageDateTime(I, CInt(sYear), CInt(sMonth), CInt(sDay), CInt(sHour), CInt(sMinute), 0)

                        'keep track of the range of years
                        If DatiMeteo(I).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(I).iYear
                        ' The minimum and maximum are not reset in this function, so the range
                        ' only widens from whatever values DateTimeFilter held beforehand.
                        If DatiMeteo(I).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(I).iYear
                    End If

                End If

                ' Every input line produces one log line, whether it was accepted or not.
                PrintLine(nFile, sPrint)

            End While

            FileClose(nDataFile)

            PrintLine(nFile, String.Empty)
            PrintLine(nFile, "Number of calms: " & nCalms.ToString)
            PrintLine(nFile, "Number of variable winds: " & nVariable.ToString)
            FileClose(nFile)

            DataInfo.iValidData = I + 1
            DateTimeFilter.bTime0023 = True

            'all data are available
            bLeggiMeteoISD = True

            ' This is set even when bHasYear turned False, in which case later records were stored
            ' without dates.
            bUseDateTime = True

            'open the text file with meteo data
            If File.Exists(sFileISD) Then OpenDocument(sFileISD)

        Catch ex As Exception

            ' The return value stays False because it was set at the start, and the valid count is
            ' cleared so callers see no data.
            FileClose(nDataFile, nFile)
            IssueErrorMessage("Error reading ISD input file." & ControlChars.CrLf & ex.Message)
            DataInfo.iValidData = 0

        End Try

    End Function

    ''' <summary>
    ''' read ISD lite format
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function bLeggiMeteoISD_Lite() As Boolean
        ' These are declared outside the Try so the Catch block can close whichever files were
        ' opened.
        Dim nFile, nDataFile As Short

        Try

            bLeggiMeteoISD_Lite = False

            Dim bHasYear As Boolean = True
            Dim nCalms As Integer = 0

            DataInfo.iValidData = 0
            nDatiNonValidi = 0

            'write a file with a log info for the ISD Lite format
            Dim sFileISD As Object = ProgramInfo.sApplicationFolder & "isd_lite.txt"
            nFile = FreeFile()
            ' OpenMode.Output recreates the log on every call.
            FileOpen(nFile, sFileISD, OpenMode.Output)
            PrintLine(nFile, "See the bottom lines for additional information")
            PrintLine(nFile, String.Empty)
            Dim sHead As String = "Date/Time(UTC)       TC(°C) TD(°C) PMSL(hPa) WD(deg)  WS(m/s) CC(-) PRC1h(mm) PRC6h(mm)"
            PrintLine(nFile, sHead)

            'initialize the variables
            Dim I As Integer = -1

            nDataFile = FreeFile()
            FileOpen(nDataFile, DataInfo.sFile, OpenMode.Input)

            While Not EOF(nDataFile)

                'load data from the text file
                Dim sRecord As String = LineInput(nDataFile)
                Dim sPrint As String = String.Empty

                ' The offsets assume each line is at least 61 characters long; a shorter line
                ' throws and ends the read in the Catch block. The year test behaves as in the ISD
                ' reader: once 9999 is seen, no later record is dated.
                Dim sYear As String = sRecord.Substring(0, 4)
                If sYear = 9999 Then bHasYear = False
                sPrint = sPrint & sYear & "-"

                Dim sMonth As String = sRecord.Substring(5, 2)
                sPrint = sPrint & sMonth & "-"

                Dim sDay As String = sRecord.Substring(8, 2)
                sPrint = sPrint & sDay & "T"

                Dim sHour As String = sRecord.Substring(11, 2)
                ' Records carry only an hour, so ":00" is printed and the minute passed to
                ' ManageDateTime is 0.
                sPrint = sPrint & sHour & ":00"

                Dim sTC As String = sRecord.Substring(14, 5)
                ' Temperatures are in tenths: "-0056" becomes -5.6. The missing code -9999 is
                ' printed as -999.90.
                Dim nTC As Single = CSng(sTC) / 10
                sTC = nTC.ToString("0.00")
                sPrint = sPrint & Space(1) & sTC

                Dim sTD As String = sRecord.Substring(20, 5)
                Dim nTD As Single = CSng(sTD) / 10
                sTD = nTD.ToString("0.00")
                sPrint = sPrint & Space(1) & sTD

                Dim sPressure As String = sRecord.Substring(26, 6)
                ' Pressure is in tenths: "10132" becomes 1013.2.
                Dim nPressure As Single = CSng(sPressure) / 10
                sPressure = nPressure.ToString("0.0")
                sPrint = sPrint & Space(1) & sPressure

                Dim sWD As String = sRecord.Substring(32, 6)
                sPrint = sPrint & Space(1) & sWD
                Dim nWD As Single = CSng(sWD)
                ' Direction 0 is counted as calm before filtering, so the count includes records
                ' that are later rejected.
                If nWD = 0 Then nCalms = nCalms + 1

                Dim sWS As String = sRecord.Substring(38, 6)
                ' Speed is in tenths; the missing code -9999 becomes -999.9, which the nWS < 0
                ' test rejects.
                Dim nWS As Single = CSng(sWS) / 10
                sWS = nWS.ToString("0.00")
                sPrint = sPrint & Space(1) & sWS

                ' The cloud code and the precipitation fields are printed raw; the legend written
                ' after the loop explains their codes.
                Dim sSC As String = sRecord.Substring(44, 6)
                sPrint = sPrint & Space(1) & sSC

                Dim sPr1 As String = sRecord.Substring(50, 6)
                sPrint = sPrint & Space(1) & sPr1

                Dim sPr6 As String = sRecord.Substring(56, 5)
                sPrint = sPrint & Space(1) & sPr6

                'add data; a missing direction or speed (-9999) is invalid
                If nWD < 0 Or nWS < 0 Or
                (Filtering.bDirectionBelow And nWD < Filtering.rDirectionBelow) Or
                (Filtering.bDirectionAbove And nWD > Filtering.rDirectionAbove) Or
                (Filtering.bDataBelow And nWS < Filtering.rDataBelow) Or
                (Filtering.bDataAbove And nWS > Filtering.rDataAbove) Then
                    ' Rejected records are only counted; they still appear in the log.
                    nDatiNonValidi = nDatiNonValidi + 1
                Else

                    I = I + 1
                    ' As in the ISD reader, the first accepted record resets DatiMeteo and each
                    ' later record grows it by one.
                    If I = 0 Then
                        ReDim DatiMeteo(I)
                    Else
                        ReDim Preserve DatiMeteo(I)
                    End If

                    DatiMeteo(I).WD = nWD
                    DatiMeteo(I).WS = nWS
                    DatiMeteo(I).bSkip = False

                    If bHasYear Then
                        ManageDateTime(I, CInt(sYear), CInt(sMonth), CInt(sDay), CInt(sHour), 0, 0)

                        'keep track of the range of years
                        If DatiMeteo(I).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(I).iYear
                        ' The year range is not reset here, so it widens from the values
                        ' DateTimeFilter held before the call.
                        If DatiMeteo(I).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(I).iYear
                    End If

                End If

                ' One log line is written for every input line.
                PrintLine(nFile, sPrint)

            End While

            FileClose(nDataFile)

            ' A legend follows the calm count, so the log can be read without the format
            ' description.
            PrintLine(nFile, String.Empty)
            PrintLine(nFile, "Number of calms: " & nCalms.ToString)
            PrintLine(nFile, String.Empty)
            PrintLine(nFile, "Codes denoting cloud cover")
            PrintLine(nFile, "-9999: Missing value")
            PrintLine(nFile, "0:     None, SKC or CLR")
            PrintLine(nFile, "1:     One okta - 1 / 10 or less but not zero")
            PrintLine(nFile, "2:     Two oktas - 2 / 10 - 3 / 10, or FEW")
            PrintLine(nFile, "3:     Three oktas - 4 / 10")
            PrintLine(nFile, "4:     Four oktas - 5 / 10, or SCT")
            PrintLine(nFile, "5:     Five oktas - 6 / 10")
            PrintLine(nFile, "6:     Six oktas - 7 / 10 - 8 / 10")
            PrintLine(nFile, "7:     Seven oktas - 9 / 10 or more but Not 10/10, or BKN")
            PrintLine(nFile, "8:     Eight oktas - 10 / 10, or OVC")
            PrintLine(nFile, "9:     Sky obscured, or cloud amount cannot be estimated")
            PrintLine(nFile, "10:    Partial obscuration")
            PrintLine(nFile, "11:    Thin scattered")
            PrintLine(nFile, "12:    Scattered")
            PrintLine(nFile, "13:    Dark scattered")
            PrintLine(nFile, "14:    Thin broken")
            PrintLine(nFile, "15:    Broken")
            PrintLine(nFile, "16:    Dark broken")
            PrintLine(nFile, "17:    Thin overcast")
            PrintLine(nFile, "18:    Overcast")
            PrintLine(nFile, "19:    Dark overcast")
            PrintLine(nFile, String.Empty)
            PrintLine(nFile, "Trace precipitation is denoted as -1")
            FileClose(nFile)

            ' If no record passed, the count is 0 but DatiMeteo keeps its previous contents.
            DataInfo.iValidData = I + 1
            DateTimeFilter.bTime0023 = True

            'all data are available
            bLeggiMeteoISD_Lite = True

            ' This is set even if bHasYear turned False during the read.
            bUseDateTime = True

            'open the text file with meteo data
            If File.Exists(sFileISD) Then OpenDocument(sFileISD)

        Catch ex As Exception

            ' The return value stays False because it was set at the start, and the valid count is
            ' cleared so callers see no data.
            FileClose(nDataFile, nFile)
            IssueErrorMessage("Error reading ISD Lite input file." & ControlChars.CrLf & ex.Message)
            DataInfo.iValidData = 0

        End Try

    End Function

#End Region

End Module
