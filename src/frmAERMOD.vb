' Lets the user pick one quantity from an AERMOD surface meteorological file and loads it into the
' shared DatiMeteo array, paired with the wind direction. Load fills the combo, and iPointer maps
' the chosen item to a field position. Read then runs bLeggiAERMOD, which parses each
' space-separated line, applies the shared Filtering thresholds and stores each accepted record
' with its date. The number of stored records goes into DataInfo.iValidData, which stays zero if
' the user closes, a record is malformed or an exception occurs.
Option Strict Off
Option Explicit On

Friend Class frmAERMOD
    Inherits System.Windows.Forms.Form

    ' It is the interface to read AERMOD ISC3 surface meteo file

    Private Const iDirIndex As Short = 16 ' ---> 17 fields position in the file line
    ''' <summary>
    ''' WS always reads this field, whatever quantity is chosen, so WS holds heat flux when that
    ''' item is selected.
    ''' </summary>
    Private iVariableIndex As Short

    ''' <summary>
    ''' There is one entry per combo item, in the same order: item 0 (heat flux) reads field 5, item
    ''' 6 (wind speed) reads field 15 and item 11 (cloud cover) reads field 24. Index 24 is the
    ''' largest, which is why a line needs at least 25 fields.
    ''' </summary>
    Private iPointer() As Short = {5, 6, 7, 9, 10, 11, 15, 18, 21, 22, 23, 24}

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' A count of zero marks the dialog as left without loading.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub
    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click

        ' These are disabled so that the DoEvents calls in the read loop cannot start a second
        ' read or change the variable partway through.
        btnClose.Enabled = False
        btnRead.Enabled = False
        cmbVariable.Enabled = False

        bLeggiAERMOD()

        ' The form closes whether or not the read succeeded; DataInfo.iValidData tells the two
        ' cases apart.
        Me.Close()
    End Sub
    Private Sub cmbVariable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbVariable.SelectedIndexChanged

        iVariableIndex = iPointer(cmbVariable.SelectedIndex)

    End Sub
    Private Sub frmAERMOD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Re-enabling keeps the controls usable if this form instance is shown again after a read
        ' has disabled them.
        btnClose.Enabled = True
        btnRead.Enabled = True
        cmbVariable.Enabled = True

    End Sub
    Private Sub frmAERMOD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip

        TTip.SetToolTip(btnRead, "Start reading the AERMOD file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.Active = True

        System.Windows.Forms.Cursor.Current = Cursors.Default

        lblRecord.Visible = False

        cmbVariable.Items.Clear()
        cmbVariable.Items.Add("Heat flux (W/m2)")
        cmbVariable.Items.Add("Friction velocity (m/s)")
        cmbVariable.Items.Add("Convective velocity (m/s)")
        cmbVariable.Items.Add("Convective mixing height (m)")
        cmbVariable.Items.Add("Mechanical mixing height (m)")
        cmbVariable.Items.Add("Monin-Obukhov length (m)")
        cmbVariable.Items.Add("Wind speed (m/s)")
        cmbVariable.Items.Add("Ambient temperature (K)")
        cmbVariable.Items.Add("Precipitation rate (mm)")
        cmbVariable.Items.Add("Relative humidity (%)")
        cmbVariable.Items.Add("Surface pressure (mb)")
        cmbVariable.Items.Add("Cloud cover (tenths)")

        ' Index 6 is wind speed, so by default WS reads field 15.
        cmbVariable.SelectedIndex = 6
        cmbVariable.Enabled = True
        iVariableIndex = iPointer(cmbVariable.SelectedIndex)

        ' controls' enabling
        btnClose.Enabled = True
        btnRead.Enabled = True

    End Sub

    Private Sub bLeggiAERMOD()
        Dim idx As Short = 0
        Try
            Dim WD, WS As Single
            Dim sNumYear, sInRead As String
            Dim sInData() As String


            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Windrose data en enabling filtering settings
            DataInfo.iValidData = 0
            ' This counts the records rejected by the filters and is reset for each read.
            nDatiNonValidi = 0
            lblRecord.Visible = True

            ' open input file
            idx = FreeFile()
            ' The first line is a header, which is read and discarded before the loop.
            FileOpen(idx, DataInfo.sFile, OpenMode.Input)

            ' first line = header
            sInRead = LineInput(idx)

            ' init vars
            Dim iData As Integer = -1
            ' i counts data lines, excluding the header, and is used in the progress label and
            ' error messages.
            Dim i As Integer = 0
            Dim iPercRecord = 0

            ' read data
            Do While Not EOF(idx)

                System.Windows.Forms.Application.DoEvents()
                i = i + 1

                ' show the record # in the label
                If iPercRecord = 0 Or i - iPercRecord >= 20 Then
                    ' The label refreshes on the first record and every 20 after it, showing 1,
                    ' 21, 41 and so on.
                    iPercRecord = i
                    lblRecord.Text = i.ToString
                End If

                ' read line, trim it and count field #
                sInRead = LineInput(idx)
                ' Repeated replacement collapses any run of spaces to one, so "2010  1   5"
                ' becomes "2010 1 5" and Split yields one entry per field with no empty entries.
                Do While InStr(sInRead, Space(2))
                    sInRead = Replace(sInRead, Space(2), Space(1))
                Loop
                sInRead = Trim(sInRead)
                sInData = Split(sInRead, " ")

                sNumYear = UBound(sInData) + 1
                ' A single short line aborts the whole load rather than skipping that record.
                If sNumYear < 25 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    IssueErrorMessage("Invalid AERMOD surface meteo file format." & vbCrLf & _
                        "Data will be not loaded." & vbCrLf & _
                        "Expecting at least 25 fields, found " & sNumYear.ToString & " - Record # " & i.ToString)
                    lblRecord.Visible = False
                    DataInfo.iValidData = 0
                    FileClose(idx)
                    Exit Sub
                Else

                    ' Non-numeric text makes CSng throw, which sends control to the Catch and
                    ' abandons the load.
                    WD = CSng(sInData(iDirIndex))
                    WS = CSng(sInData(iVariableIndex))

                    ' Check the filter settings
                    If Filtering.bDirectionBelow And WD < Filtering.rDirectionBelow Then
                        ' The filters are tested in order, and the first one that matches rejects
                        ' the record; rejected records are only counted, never stored.
                        nDatiNonValidi = nDatiNonValidi + 1
                    ElseIf Filtering.bDirectionAbove And WD > Filtering.rDirectionAbove Then
                        nDatiNonValidi = nDatiNonValidi + 1
                    ElseIf Filtering.bDataBelow And WS < Filtering.rDataBelow Then
                        nDatiNonValidi = nDatiNonValidi + 1
                    ElseIf Filtering.bDataAbove And WS > Filtering.rDataAbove Then
                        nDatiNonValidi = nDatiNonValidi + 1
                    Else

                        ' no filtered data, let's store the record
                        iData = iData + 1
                        ' The array grows by one per accepted record; the first ReDim has no
                        ' Preserve because there is nothing to keep.
                        If iData = 0 Then
                            ReDim DatiMeteo(iData)
                        Else
                            ReDim Preserve DatiMeteo(iData)
                        End If

                        DatiMeteo(iData).WD = WD
                        DatiMeteo(iData).WS = WS

                        ' store date and dinamically update the min & max year
                        ManageDateTime(iData, iGetYear(sInData(0)), _
                                       CInt(sInData(1)), _
                                       CInt(sInData(2)), _
                                       CInt(sInData(4)), _
                                       0, 0)

                        ' error in date format
                        If DatiMeteo(iData).iYear < 0 Then
                            ' The date is built from fields 0, 1, 2 and 4, with field 3 unused; a
                            ' negative stored year aborts the whole load.
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            IssueErrorMessage("Invalid date at record # " & i.ToString & vbCrLf & _
                                "Data will be not loaded.")
                            lblRecord.Visible = False
                            DataInfo.iValidData = 0
                            FileClose(idx)
                            Exit Sub
                        Else
                            DatiMeteo(iData).bSkip = False
                            ' The year range only ever widens, so it covers every accepted record
                            ' plus whatever it held before this read.
                            If DatiMeteo(iData).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iData).iYear
                            If DatiMeteo(iData).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iData).iYear
                        End If

                    End If

                End If

            Loop

            FileClose(idx)
            ' iData is the last used index, so the count is iData + 1; if every record was
            ' filtered out, iData stays -1 and the count is 0.
            DataInfo.iValidData = iData + 1
            bUseDateTime = True

            System.Windows.Forms.Cursor.Current = Cursors.Default
            lblRecord.Visible = False

        Catch ex As Exception
            ' FreeFile returns positive numbers, so idx > 0 means a file number was allocated
            ' before the exception.
            If idx > 0 Then FileClose(idx)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            IssueErrorMessage("Invalid AERMOD meteo file format." & vbCrLf & _
                "Data will be not loaded." & vbCrLf & _
                "See the user's guide for the correct file format." & vbCrLf & _
                ex.Message)
            DataInfo.iValidData = 0
            lblRecord.Visible = False
        End Try

    End Sub


End Class
