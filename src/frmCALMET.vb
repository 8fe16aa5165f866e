' Reads a SURF.DAT surface meteorological file in two passes. On load, sGetHeadersCALMET parses
' the header block into display text and fills the station list. It also counts every header line
' it consumes in iSkip. On Read, ReadCALMETSurface reopens the file, skips those lines, then walks
' each timestamp record followed by one line per station, keeping only the chosen station's
' direction and chosen variable. Accepted values are appended to DatiMeteo. The header pass must
' run first because it sets iStations, sStations and iSkip, which the data pass relies on.
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions

Public Class frmCALMET

  Dim iVariableIndex As Short
  Dim iStationIndex As Short

  ''' <summary>
  ''' Display names for the variable combo, in the same order as iPointer.
  ''' </summary>
  Dim sVariables() As String = {"Wind speed (m/s)", "Opaque sky cover (tenths)", "Air temperature (K)", _
                                "Relative humidity (%)", "Atmospheric pressure (mb)"}
  ''' <summary>
  ''' Maps a combo index to the field position in a station data line; field 1 is always read as
  ''' direction, so choosing "Air temperature (K)" (index 2) reads field 4.
  ''' </summary>
  Dim iPointer() As Short = {0, 3, 4, 5, 6}
  Dim iStations As Integer = 0
  Dim sStations() As String

  ''' <summary>
  ''' Number of lines consumed by the header parse, so the data pass can skip exactly that many.
  ''' </summary>
  Dim iSkip As Integer

  ' Form load
  '
  Private Sub frmCALMET_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    Try

      ' Initiate tooltips on buttons
      '
      Dim tooltip1 As New ToolTip()
      tooltip1.SetToolTip(btnRead, "Start reading the file")
      tooltip1.SetToolTip(btnClose, "Exit without reading")
      tooltip1.Active = True

      ' Hide record message
      lblRecord.Visible = False

      ' Enable buttons
      '
      btnClose.Enabled = True
      btnRead.Enabled = True
      cmbVariable.Enabled = True

      ' Load variables
      '
      cmbVariable.Items.Clear()
      For i As Short = 0 To UBound(sVariables)
        cmbVariable.Items.Add(sVariables(i))
      Next
      iVariableIndex = 0 ' Variables(0)
      cmbVariable.SelectedIndex = iVariableIndex

      ' Read CALMET header
      '
      Dim sHead As Object = sGetHeadersCALMET()
      ' An empty result means the header parse has already reported its error and disabled Read,
      ' so the station combo is left unfilled.
      If sHead = String.Empty Then Exit Sub
      txtHeaders.Text = sHead

      ' Load stations
      '
      cmbStation.Enabled = True
      cmbStation.Items.Clear()
      For i As Short = 0 To iStations - 1
        cmbStation.Items.Add(sStations(i))
      Next
      cmbStation.SelectedIndex = 0
      iStationIndex = cmbStation.SelectedIndex

    Catch err As Exception
      IssueErrorMessage("Error loading CALMET form." & vbCrLf & err.Message)
    End Try

  End Sub

  ' Close button
  '
  Private Sub btnClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnClose.Click
    ' A zero count tells the rest of the program that nothing was loaded.
    DataInfo.iValidData = 0
    Close()
  End Sub

  ' Read CALMET file
  '
  Private Sub btnRead_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnRead.Click

    btnClose.Enabled = False
    btnRead.Enabled = False
    cmbVariable.Enabled = False
    cmbStation.Enabled = False

    ' Depends on iSkip, iStations, iStationIndex and iVariableIndex as left by the load and combo
    ' handlers.
    ReadCALMETSurface()


    Close()

  End Sub

  ''' <summary>
  ''' Returns the header as display text, or an empty string after reporting an error. As side
  ''' effects it sets iSkip, iStations (through sDateStringProcessed) and sStations.
  ''' </summary>
  Private Function sGetHeadersCALMET() As String

    iSkip = 0
    Dim sHead As String = String.Empty
    Dim sList As String = String.Empty

    Dim iUnit As Short = FreeFile()

    Try

      FileOpen(iUnit, DataInfo.sFile, OpenMode.Input)

      ' Read first header row
      '
      Dim sRow As String = LineInput(iUnit).Trim

      ' Get dataset name
      '
      Dim iLength As Short = sRow.Length - 32
      ' The first row is fixed-width: 16 columns of name, 16 of version, and the remainder as
      ' modification (iLength = length - 32); a row shorter than 32 characters makes Substring
      ' throw, which the Catch reports.
      Dim sDatasetname As String = sRow.Substring(0, 16)
      If LCase(sDatasetname.Trim) <> "surf.dat" Then
        FileClose(iUnit)
        IssueErrorMessage("Error reading CALMET file headers." & vbCrLf & _
                          "Invalid dataset name found (" & sDatasetname.Trim & ")." & vbCrLf & _
                          "Expecting SURF.DAT.")
        btnRead.Enabled = False
        Return String.Empty
      End If

      ' Get dataset version
      '
      Dim sDatasetversion As String = sRow.Substring(16, 16)

      ' Get dataset modification
      '
      Dim sDatasetmodification As String = sRow.Substring(32, iLength)

      sList &= "Dataset: " & sDatasetname.Trim & vbCrLf
      sList &= "Dataver: " & sDatasetversion.Trim & vbCrLf
      sList &= "Datamod: " & sDatasetmodification.Trim & vbCrLf

      iSkip += 1

      ' Read user defined header records, if any
      '
      Dim iHeaders As Short = LineInput(iUnit)
      iSkip += 1
      If iHeaders > 0 Then
        For i As Short = 0 To iHeaders - 1
          Dim sHeader As String = LineInput(iUnit).Trim
          iSkip += 1
          sList &= sHeader & vbCrLf
        Next
      End If

      ' Read projection
      '
      sRow = LineInput(iUnit)
      iSkip += 1
      sList &= "PMAP: " & sRow.Trim & vbCrLf

      ' NONE and LL layouts differ in the lines between the projection and the station list, and
      ' in how station IDs are laid out.
      If UCase(sRow.Trim) = "NONE" Then ' No map projection

        sRow = LineInput(iUnit).Trim
        iSkip += 1
        Dim sDateString As String = sDateStringProcessed(sRow)
        If sDateString = String.Empty Then
          FileClose(iUnit)
          btnRead.Enabled = False
          Return String.Empty
        End If
        sList &= sDateString

        ' Allocate file names
        ReDim sStations(iStations - 1)

        Dim iTop As Integer = 0
        Dim iBottom As Integer = 0

        sList &= "List of stations: " & vbCrLf
        ' Station IDs may be packed several to a line. For example, with 5 stations on lines of 3
        ' and 2 IDs, the first pass fills slots 0-2 and sets iBottom to 3, the second fills 3-4,
        ' and iTop reaching 5 ends the loop.
        While iTop < iStations

          sRow = LineInput(iUnit).Trim
          iSkip += 1
          Dim sRecord() As String = Regex.Split(sRow, "\s+")

          iTop = iBottom + sRecord.Length
          For k As Integer = iBottom To iTop - 1
            sStations(k) = sRecord(k - iBottom).Trim
            sList &= sStations(k) & vbCrLf
          Next
          iBottom = iTop

        End While

      ElseIf UCase(sRow.Trim) = "LL" Then ' Latitude-longitude grid

        sRow = LineInput(iUnit).Trim
        iSkip += 1
        ' Datum occupies columns 0-7 and the following 10 columns hold the second field.
        Dim sDatum As String = sRow.Substring(0, 8)
        Dim sDaten As String = sRow.Substring(8, 10)
        sList &= "Datum: " & sDatum.Trim & vbCrLf
        sList &= "Daten: " & sDaten.Trim & vbCrLf

        ' Redad XY units
        '
        sRow = LineInput(iUnit).Trim
        iSkip += 1
        sList &= "XY Unit: " & sRow & vbCrLf

        ' Redad date range etc.
        '
        sRow = LineInput(iUnit).Trim
        iSkip += 1
        Dim sDateString As String = sDateStringProcessed(sRow)
        If sDateString = String.Empty Then
          FileClose(iUnit)
          btnRead.Enabled = False
          Return String.Empty
        End If
        sList &= sDateString

        ' Allocate file names
        ReDim sStations(iStations - 1)

        sList &= "List of stations: " & vbCrLf
        ' In this layout each station sits on its own line, with its ID as the first token.
        For k As Integer = 0 To iStations - 1
          sRow = LineInput(iUnit).Trim
          iSkip += 1
          Dim sRecord() As String = Regex.Split(sRow, "\s+")
          sStations(k) = sRecord(0)
          sList &= sStations(k) & vbCrLf
        Next

      Else

        FileClose(iUnit)
        IssueErrorMessage("Error reading CALMET file headers." & vbCrLf & _
                          "Unknown PMAP header: " & sRow & "." & vbCrLf & _
                          "Expecting NONE or LL.")
        btnRead.Enabled = False
        Return String.Empty

      End If

      FileClose(iUnit)

      sHead = sList
      Return sHead

    Catch err As Exception

      FileClose(iUnit)
      IssueErrorMessage("Error reading CALMET file headers." & vbCrLf & err.Message)
      btnRead.Enabled = False

    End Try

    ' Reached only after the Catch has handled an exception.
    Return String.Empty

  End Function

  ''' <summary>
  ''' Expects exactly eight whitespace-separated fields: start year, start Julian day, start hour,
  ''' end year, end Julian day, end hour, time zone, station count. It also sets iStations.
  ''' </summary>
  Private Function sDateStringProcessed(ByVal sRecord As String) As String

    Dim sDateString As String = String.Empty
    Try

      Dim sField() As String = Regex.Split(sRecord, "\s+")
      Dim iFields As Short = UBound(sField) + 1
      If iFields <> 8 Then
        IssueErrorMessage("Error reading CALMET file headers." & vbCrLf & _
                          "Expecting 8 fields, found " & iFields.ToString & vbCrLf & _
                          "Header: " & sRecord)
        Return String.Empty
      End If

      Dim sList As String = String.Empty
      ' DateSerial with month 1 rolls the day-of-year into the right month, e.g. year 2001, day 32
      ' becomes 1 February.
      Dim t As Date = DateSerial(CInt(sField(0)), 1, CInt(sField(1)))
      sList &= "Initial year: " & t.Year.ToString & vbCrLf
      sList &= "Initial month: " & t.Month.ToString & vbCrLf
      sList &= "Initial day: " & t.Day.ToString & vbCrLf
      sList &= "Initial Julian day: " & sField(1) & vbCrLf
      sList &= "Initial hour: " & sField(2) & vbCrLf

      t = DateSerial(CInt(sField(3)), 1, CInt(sField(4)))
      sList &= "Final year: " & t.Year.ToString & vbCrLf
      sList &= "Final month: " & t.Month.ToString & vbCrLf
      sList &= "Final day: " & t.Day.ToString & vbCrLf
      sList &= "Final Julian day: " & sField(4) & vbCrLf
      sList &= "Final hour: " & sField(5) & vbCrLf

      sList &= "Time zone: " & sField(6) & vbCrLf
      ' This count sizes sStations in both header layouts and drives the per-timestamp line loop
      ' in ReadCALMETSurface.
      iStations = sField(7)
      sList &= "Number of stations: " & sField(7) & vbCrLf

      sDateString = sList

    Catch err As Exception
      IssueErrorMessage("Error processing date/time header record." & vbCrLf & err.Message)
      Return String.Empty
    End Try

    Return sDateString

  End Function

  ''' <summary>
  ''' Loads the selected station and variable into DatiMeteo. On success it sets
  ''' DataInfo.iValidData; an exception skips that assignment.
  ''' </summary>
  Private Sub ReadCALMETSurface()

    Dim iUnit As Short = FreeFile()

    Try

      Dim iBottom As Integer = -1
      Dim iCounter As Integer = 0
      Dim iCounterLast As Integer = 0
      Cursor.Current = Cursors.WaitCursor

      ' Skip header lines
      '
      FileOpen(iUnit, DataInfo.sFile, OpenMode.Input)
      ' Discards the header lines counted by sGetHeadersCALMET.
      For j As Integer = 1 To iSkip
        LineInput(iUnit)
      Next

      lblRecord.Visible = True
      ' Each block is one timestamp line followed by iStations station lines, so a wrong iStations
      ' misaligns every later block.
      While Not EOF(iUnit)

        Application.DoEvents()

        iCounter += 1

        ' Read timestamp
        '
        Dim sRecord As String = LineInput(iUnit).Trim
        Dim sField() As String = Regex.Split(sRecord, "\s+")
        Dim iYear As Integer = CInt(sField(0))
        ' Two-digit years above 80 map to 1900s and the rest to 2000s: 95 becomes 1995, 05 becomes
        ' 2005.
        If iYear < 100 Then
          If iYear > 80 Then
            iYear += 1900
          Else
            iYear += 2000
          End If
        End If
        ' Starts at 1 January at the record's hour and adds (Julian day - 1) days: year 2001, day
        ' 60, hour 12 gives 1 March 2001 12:00. An hour outside 0-23 makes New Date throw.
        Dim t As Date = New Date(iYear, 1, 1, CInt(sField(2)), 0, 0)
        Dim d As Double = CDbl(sField(1)) - 1.0
        Dim dt As Date = DateAdd("d", d, t)

        For k As Integer = 0 To iStations - 1

          iCounter += 1

          ' Read data
          '
          sRecord = LineInput(iUnit).Trim
          ' Other stations' lines are read only to advance the file.
          If k = iStationIndex Then

            sField = Regex.Split(sRecord, "\s+")
            Dim rDirection As Single = CSng(sField(1))
            Dim rData As Single = CSng(sField(iPointer(iVariableIndex)))

            ' Checks run in order and the first match rejects the value, counting it in
            ' nDatiNonValidi; values above 9998.9 are rejected after the user filters.
            If Filtering.bDirectionBelow And rDirection < Filtering.rDirectionBelow Then
              nDatiNonValidi = nDatiNonValidi + 1
            ElseIf Filtering.bDirectionAbove And rDirection > Filtering.rDirectionAbove Then
              nDatiNonValidi += 1
            ElseIf Filtering.bDataBelow And rData < Filtering.rDataBelow Then
              nDatiNonValidi += 1
            ElseIf Filtering.bDataAbove And rData > Filtering.rDataAbove Then
              nDatiNonValidi += 1
            ElseIf rDirection > 9998.9F Or rData > 9998.9F Then
              nDatiNonValidi += 1
            Else
              iBottom += 1

              ' The array grows by one per accepted value; the first acceptance uses ReDim without
              ' Preserve, dropping anything DatiMeteo held before this read.
              If iBottom = 0 Then
                ReDim DatiMeteo(iBottom)
              Else
                ReDim Preserve DatiMeteo(iBottom)
              End If
              DatiMeteo(iBottom).WD = rDirection
              DatiMeteo(iBottom).WS = rData

              ManageDateTime(iBottom, dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
              DatiMeteo(iBottom).bSkip = False

              ' Widens the global year range to cover every accepted record.
              If DatiMeteo(iBottom).iYear < DateTimeFilter.iYearMin Then
                DateTimeFilter.iYearMin = DatiMeteo(iBottom).iYear
              End If
              If DatiMeteo(iBottom).iYear > DateTimeFilter.iYearMax Then
                DateTimeFilter.iYearMax = DatiMeteo(iBottom).iYear
              End If
            End If

          End If

          ' The counter includes timestamp and station lines; the label refreshes on the first
          ' line and then about every 20 lines.
          If iCounterLast = 0 Or (iCounter - iCounterLast) >= 20 Then
            iCounterLast = iCounter
            lblRecord.Text = iCounter.ToString
          End If

        Next

      End While

      FileClose(iUnit)

      ' iBottom starts at -1, so this is the number of accepted records, zero if none passed.
      DataInfo.iValidData = iBottom + 1

      bUseDateTime = True

      Cursor.Current = Cursors.Default
      lblRecord.Visible = False

    Catch err As Exception
      Cursor.Current = Cursors.Default
      IssueErrorMessage("Error reading CALMET data." & vbCrLf & err.Message)
      FileClose(iUnit)
    End Try

  End Sub

  ''' <summary>
  ''' Read by ReadCALMETSurface through iPointer.
  ''' </summary>
  Private Sub cmbVariable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbVariable.SelectedIndexChanged
    iVariableIndex = cmbVariable.SelectedIndex
  End Sub

  ''' <summary>
  ''' Zero-based position among station lines within each timestamp block.
  ''' </summary>
  Private Sub cmbStation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStation.SelectedIndexChanged
    iStationIndex = cmbStation.SelectedIndex
  End Sub

End Class
