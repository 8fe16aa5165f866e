' Reads a meteorological file named by DataInfo.sFile into the shared DatiMeteo array, keeping for
' each record its date, wind direction and one variable the user picks. Load fills the two combo
' boxes, and their SelectedIndexChanged handlers keep iVariableIndex and iFormat in step with
' them. btnRead locks the controls, calls the free-format or card-format reader, sets
' Other.Rotation and closes the form. Both readers skip one header line, apply the shared
' Filtering bounds, count rejected rows in nDatiNonValidi and widen the DateTimeFilter year range.
' They set DataInfo.iValidData to the kept count on success and leave it 0 on any failure.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmISC3ST
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Zero-based position of the chosen variable in cmbVariable. The free reader adds 5 to reach
	''' its field, so wind speed is field 5 and urban mixing height is field 9. The card reader uses
	''' it directly as an index into sTemp2.
	''' </summary>
	Dim iVariableIndex As Short
	''' <summary>
	''' 0 selects the free reader and 1 selects the card reader, following the item order in
	''' cmbFormat.
	''' </summary>
	Dim iFormat As Short
	''' <summary>
	''' The progress label is refreshed every 20 records, at records 1, 21, 41 and so on.
	''' </summary>
	Const iStep As Integer = 20

	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Leaving without reading tells the caller that no data were loaded.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click

        ' The controls are disabled because the readers call DoEvents, so clicks would otherwise
        ' be processed while a file is being read.
        btnClose.Enabled = False
        btnRead.Enabled = False
        cmbVariable.Enabled = False
        cmbFormat.Enabled = False
        chkRotate.Enabled = False

        If (iFormat = 0) Then
            LeggiISC3ST_Free()
        Else
            LeggiISC3ST_Card()
        End If

        ' The rotation is set whether or not the read succeeded.
        If chkRotate.CheckState = System.Windows.Forms.CheckState.Checked Then
            Other.Rotation = 180
        Else
            Other.Rotation = 0
        End If

        Me.Close()

    End Sub

    Private Sub frmISC3ST_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim MyToolTip As New System.Windows.Forms.ToolTip
            MyToolTip.SetToolTip(btnRead, "Start reading the ISC3ST file")
            MyToolTip.SetToolTip(btnClose, "Exit without reading")
            MyToolTip.Active = True

            Cursor.Current = System.Windows.Forms.Cursors.Default

            lblRecord.Visible = False

            ' The item order must match the field offsets used by both readers.
            cmbVariable.Items.Clear()
            cmbVariable.Items.Add("Wind speed (m/s)")
            cmbVariable.Items.Add("Ambient temperature (K)")
            cmbVariable.Items.Add("Stability class (-)")
            cmbVariable.Items.Add("Rural mixing height (m)")
            cmbVariable.Items.Add("Urban mixing height (m)")
            cmbVariable.SelectedIndex = 0
            cmbVariable.Enabled = True
            iVariableIndex = 0

            cmbFormat.Items.Clear()
            cmbFormat.Items.Add("Free")
            cmbFormat.Items.Add("Card")
            cmbFormat.Enabled = True
            cmbFormat.SelectedIndex = 0
            cmbFormat.Enabled = True
            iFormat = 0

            btnClose.Enabled = True
            btnRead.Enabled = True
            chkRotate.Enabled = True

        Catch ex As Exception
            IssueErrorMessage("Error initialising ISC3ST form." & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub cmbVariable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbVariable.SelectedIndexChanged
        iVariableIndex = cmbVariable.SelectedIndex
    End Sub

    Private Sub cmbFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        iFormat = cmbFormat.SelectedIndex
    End Sub

    Private Sub LeggiISC3ST_Free()
        Dim fd As Short = 0
        Try
            Dim Line As String
            Dim nFields As Short
            Dim iIndex, iRecord, iRecordUsed As Integer
            Dim rData, rDir As Single
            Dim sTemp() As String

            Cursor.Current = Cursors.WaitCursor

            ' Both counters are reset first, so any early exit leaves iValidData at 0.
            DataInfo.iValidData = 0
            nDatiNonValidi = 0

            lblRecord.Visible = True

            ' fd starts at 0 so the Catch block can tell whether a file number was ever assigned
            ' before it calls FileClose.
            fd = FreeFile()
            FileOpen(fd, DataInfo.sFile, OpenMode.Input)

            'Skip the header
            Line = LineInput(fd)

            ' iIndex is the last filled slot, and -1 means none. The final count is iIndex + 1,
            ' which gives 0 when every row is rejected.
            iIndex = -1
            iRecord = 0
            iRecordUsed = 0

            Do While Not EOF(fd)
                System.Windows.Forms.Application.DoEvents()
                iRecord = iRecord + 1
                ' The first record sets iRecordUsed to 1. The label is next refreshed when iRecord
                ' - 1 >= 20, which happens at record 21.
                If iRecordUsed = 0 Or iRecord - iRecordUsed >= iStep Then
                    iRecordUsed = iRecord
                    lblRecord.Text = iRecord.ToString
                End If
                Line = LineInput(fd)
                ' Runs of spaces are collapsed repeatedly until none remain, for example "90   1"
                ' becomes "90 1". Trim then drops edge spaces, so Split yields exactly one element
                ' per field.
                Do While InStr(Line, Space(2))
                    Line = Replace(Line, Space(2), Space(1))
                Loop

                Line = Trim(Line)
                sTemp = Split(Line, " ")
                ' Only 10, 13, 15 or 17 fields are accepted. Any other count on any row aborts the
                ' whole load, not just that row.
                nFields = UBound(sTemp) + 1
                'ISC3ST, at the moment, is always writing 10 fields, but could be usefull having the possibility to read 13 and 15 fields ISC3 files.
                If nFields <> 10 And nFields <> 13 And nFields <> 15 And nFields <> 17 Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    IssueErrorMessage("Invalid ISC3ST meteo FREE file format." & vbCrLf & "Data will be not loaded." & vbCrLf & "Expecting 10 or 13 or 15 or 17 fields, found " & nFields.ToString & " - Record # " & iRecord.ToString)
                    DataInfo.iValidData = 0
                    FileClose(fd)
                    lblRecord.Visible = False
                    Exit Sub
                End If
                ' Fields 0 to 3 hold year, month, day and hour, and field 4 holds wind direction.
                ' CSng throws on non-numeric text, which sends control to the Catch block.
                rDir = CSng(sTemp(4))
                rData = CSng(sTemp(iVariableIndex + 5))

                ' The four filters are tested in order, and the first match rejects the row.
                ' Rejected rows never take an index, so DatiMeteo stays packed with kept records
                ' only.
                If Filtering.bDirectionBelow = True And rDir < Filtering.rDirectionBelow Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDirectionAbove = True And rDir > Filtering.rDirectionAbove Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDataBelow = True And rData < Filtering.rDataBelow Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDataAbove = True And rData > Filtering.rDataAbove Then
                    nDatiNonValidi = nDatiNonValidi + 1
                Else
                    iIndex = iIndex + 1
                    If iIndex = 0 Then
                        ' A plain ReDim on the first kept record discards any array left from an
                        ' earlier load. After that, the array grows by one slot per kept record.
                        ReDim DatiMeteo(iIndex)
                    Else
                        ReDim Preserve DatiMeteo(iIndex)
                    End If
                    DatiMeteo(iIndex).WD = rDir
                    ' Whichever variable was chosen is stored in WS, not only wind speed.
                    DatiMeteo(iIndex).WS = rData

                    ' ManageDateTime fills the date fields of DatiMeteo(iIndex). A negative iYear
                    ' is treated below as an invalid date and aborts the load.
                    ManageDateTime(iIndex, iGetYear(sTemp(0)), CInt(sTemp(1)), CInt(sTemp(2)), CInt(sTemp(3)), 0, 0)

                    If DatiMeteo(iIndex).iYear < 0 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        IssueErrorMessage("Invalid date at record # " & iRecord.ToString & vbCrLf & "Data will be not loaded.")
                        DataInfo.iValidData = 0
                        FileClose(fd)
                        lblRecord.Visible = False
                        Exit Sub
                    End If
                    DatiMeteo(iIndex).bSkip = False

                    ' The year range is only widened here and never reset, so it keeps values from
                    ' earlier loads.
                    If DatiMeteo(iIndex).iYear < DateTimeFilter.iYearMin Then
                        DateTimeFilter.iYearMin = DatiMeteo(iIndex).iYear
                    End If
                    If DatiMeteo(iIndex).iYear > DateTimeFilter.iYearMax Then
                        DateTimeFilter.iYearMax = DatiMeteo(iIndex).iYear
                    End If
                End If

            Loop
            FileClose(fd)
            ' Gives the number of kept records, because indices run from 0 to iIndex.
            DataInfo.iValidData = iIndex + 1

            bUseDateTime = True

            Cursor.Current = System.Windows.Forms.Cursors.Default
            lblRecord.Visible = False

        Catch ex As Exception
            ' Reached on conversion errors, a missing header line or failures opening the file.
            Cursor.Current = System.Windows.Forms.Cursors.Default
            IssueErrorMessage("Invalid ISC3ST meteo FREE file format." & vbCrLf & "Data will be not loaded." & vbCrLf & "See the user's guide for the correct file format." & vbCrLf & ex.Message)
            If fd <> 0 Then FileClose(fd)
            DataInfo.iValidData = 0
            lblRecord.Visible = False
        End Try
    End Sub

    Private Sub LeggiISC3ST_Card()
        ' iRecord is declared outside Try so the Catch block can report which record failed.
        Dim iRecord As Integer
        Dim fd As Short = 0
        Try
            Dim Line As String
            Dim iIndex, iRecordUsed As Integer
            Dim rData, rDir As Single
            Dim sYear, sMonth, sDay, sHour, sDirection As String
            Dim sTemp2(4) As String

            Cursor.Current = Cursors.WaitCursor

            DataInfo.iValidData = 0
            nDatiNonValidi = 0

            lblRecord.Visible = True

            fd = FreeFile()
            FileOpen(fd, DataInfo.sFile, OpenMode.Input)

            'Skip the header
            Line = LineInput(fd)

            iIndex = -1
            iRecord = 0
            iRecordUsed = 0
            Do While Not EOF(fd)
                System.Windows.Forms.Application.DoEvents()
                iRecord = iRecord + 1
                If iRecordUsed = 0 Or iRecord - iRecordUsed >= iStep Then
                    iRecordUsed = iRecord
                    lblRecord.Text = iRecord.ToString
                End If
                Line = LineInput(fd)
                ' Fixed columns are year 1-2, month 3-4, day 5-6, hour 7-8 and direction 9-17.
                ' Then come speed 18-26, temperature 27-32, stability 33-34, rural height 35-41
                ' and urban height 42-48. A short line gives empty pieces, and CSng on an empty
                ' piece throws into the Catch block.
                sYear = Mid(Line, 1, 2)
                sMonth = Mid(Line, 3, 2)
                sDay = Mid(Line, 5, 2)
                sHour = Mid(Line, 7, 2)
                sDirection = Mid(Line, 9, 9)
                sTemp2(0) = Mid(Line, 18, 9)
                sTemp2(1) = Mid(Line, 27, 6)
                sTemp2(2) = Mid(Line, 33, 2)
                sTemp2(3) = Mid(Line, 35, 7)
                sTemp2(4) = Mid(Line, 42, 7)

                rDir = CSng(sDirection)
                ' sTemp2 holds the five variables in the same order as cmbVariable, so no offset
                ' is needed here.
                rData = CSng(sTemp2(iVariableIndex))

                If Filtering.bDirectionBelow = True And rDir < Filtering.rDirectionBelow Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDirectionAbove = True And rDir > Filtering.rDirectionAbove Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDataBelow = True And rData < Filtering.rDataBelow Then
                    nDatiNonValidi = nDatiNonValidi + 1
                ElseIf Filtering.bDataAbove = True And rData > Filtering.rDataAbove Then
                    nDatiNonValidi = nDatiNonValidi + 1
                Else
                    ' The kept-record handling mirrors the free reader: packed indices and
                    ' one-slot growth, with only WD and WS stored from the data columns.
                    iIndex = iIndex + 1
                    If iIndex = 0 Then
                        ReDim DatiMeteo(iIndex)
                    Else
                        ReDim Preserve DatiMeteo(iIndex)
                    End If
                    DatiMeteo(iIndex).WD = rDir
                    DatiMeteo(iIndex).WS = rData

                    ' Year, month, day and hour come from the fixed columns. A negative year set
                    ' by ManageDateTime stops the load below.
                    ManageDateTime(iIndex, iGetYear(sYear), CInt(sMonth), CInt(sDay), CInt(sHour), 0, 0)

                    If DatiMeteo(iIndex).iYear < 0 Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        MsgBox("Invalid date at record # " & iRecord.ToString & vbCrLf & "Data will be not loaded.", MsgBoxStyle.Information)
                        DataInfo.iValidData = 0
                        lblRecord.Visible = False
                        FileClose(fd)
                        Exit Sub
                    End If
                    DatiMeteo(iIndex).bSkip = False

                    ' As in the free reader, the year range only ever widens.
                    If DatiMeteo(iIndex).iYear < DateTimeFilter.iYearMin Then
                        DateTimeFilter.iYearMin = DatiMeteo(iIndex).iYear
                    End If
                    If DatiMeteo(iIndex).iYear > DateTimeFilter.iYearMax Then
                        DateTimeFilter.iYearMax = DatiMeteo(iIndex).iYear
                    End If
                End If
            Loop

            FileClose(fd)
            ' The count of kept records, or 0 when none passed the filters.
            DataInfo.iValidData = iIndex + 1

            bUseDateTime = True

            Cursor.Current = System.Windows.Forms.Cursors.Default
            lblRecord.Visible = False

        Catch ex As Exception
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Dim sMessage As String = "Invalid ISC3ST meteo CARD file format." & vbCrLf
            ' The record number is added only once the loop has started. A failure while opening
            ' the file or reading its header leaves iRecord at 0.
            If iRecord > 0 Then
                sMessage = sMessage & "Problem at record # " & iRecord.ToString & vbCrLf
            End If
            sMessage = sMessage & "Data will be not loaded." & vbCrLf & "See the user's guide for the correct file format."
            IssueErrorMessage(sMessage)
            If fd <> 0 Then FileClose(fd)
            DataInfo.iValidData = 0
            lblRecord.Visible = False
        End Try
    End Sub

End Class
