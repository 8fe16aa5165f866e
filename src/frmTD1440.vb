' Form that reads TD-1440 hourly records through the shared reader loop. Load fills the variable
' list and enables the controls; Read disables them and hands bDecodeRecord to ReadReaderRecords
' with no header lines and dates kept, then closes. The selected cmbVariable index picks the field
' bDecodeRecord returns as data, so the list order in Load must match its Select Case.
Option Strict Off
Option Explicit On

Friend Class frmTD1440
    Inherits System.Windows.Forms.Form

    ' It is the interface to read NCDC TD-1440 (CD-144) surface hourly files: one 80-column
    ' record per hour, hours 00-23 local standard time.

    Private Const rKnotsToMs As Single = 0.514444

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' A zero valid count tells the caller that nothing was loaded.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click
        ' The combo stays locked during the read because bDecodeRecord checks its selection on
        ' every record.
        btnClose.Enabled = False
        btnRead.Enabled = False
        cmbVariable.Enabled = False

        ExcelSelections.bUsed = False
        ' With this off, StoreReaderRecord skips the third-variable filters.
        ExcelSelections.bUseThirdVariable = False
        ReadReaderRecords(lblRecord, 0, True, AddressOf bDecodeRecord, "TD-1440")

        Me.Close()
    End Sub

    Private Sub frmTD1440_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip
        TTip.SetToolTip(btnRead, "Start reading the TD-1440 file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.Active = True

        lblRecord.Visible = False

        cmbVariable.Items.Clear()
        cmbVariable.Items.Add("Wind speed (m/s)")
        cmbVariable.Items.Add("Wind speed (kn)")
        cmbVariable.Items.Add("Dry bulb temperature (F)")
        cmbVariable.Items.Add("Relative humidity (%)")
        cmbVariable.SelectedIndex = 0

        ' controls' enabling
        cmbVariable.Enabled = True
        btnClose.Enabled = True
        btnRead.Enabled = True

    End Sub

    ''' <summary>
    ''' Columns (1-based): 6-7 year (19yy), 8-9 month, 10-11 day, 12-13 hour, 39-40 wind direction
    ''' in tens of degrees, 41-42 wind speed in knots, 47-49 dry bulb (F, "-" or "X" in 47 for
    ''' negative), 53-55 relative humidity. A blank or non-numeric field is missing.
    ''' </summary>
    Private Function bDecodeRecord(sLine As String, ByRef WD As Single, ByRef WS As Single, ByRef rThird As Single, ByRef dtDate As Date) As Boolean

        If Len(sLine) < 42 Then Return False
        ' Padding makes fields past the line's end read as blanks, and so as missing.
        sLine = sLine.PadRight(80)

        Dim sDir As String = Mid(sLine, 39, 2)
        Dim sSpeed As String = Mid(sLine, 41, 2)
        ' Column 42 is tested on its own so that a left-justified speed such as "5 " is rejected.
        If Not IsNumeric(sDir) Or Not IsNumeric(sSpeed) Or Mid(sLine, 42, 1) = " " Then Return False
        If CInt(sDir) > 36 Then Return False
        WD = CInt(sDir) * 10

        Select Case cmbVariable.SelectedIndex
            Case 0
                ' For example, 10 knots gives 5.14444 m/s.
                WS = CInt(sSpeed) * rKnotsToMs
            Case 1
                WS = CInt(sSpeed)
            Case 2
                Dim sSign As String = Mid(sLine, 47, 1)
                If Not IsNumeric(Mid(sLine, 48, 2)) Then Return False
                WS = CInt(Mid(sLine, 48, 2))
                ' For example, sign "1" with "05" gives 105 F, and "-" with "12" gives -12 F.
                If sSign = "-" Or sSign = "X" Then
                    WS = -WS
                ElseIf IsNumeric(sSign) Then
                    WS = WS + 100 * CInt(sSign)
                End If
            Case 3
                If Not IsNumeric(Mid(sLine, 53, 3)) Then Return False
                WS = CInt(Mid(sLine, 53, 3))
        End Select

        If Not IsNumeric(Mid(sLine, 6, 8)) Then Return False
        ' A valid yymmddhh string, such as "75061214", gives 14:00 on 12 June 1975. An impossible
        ' month or day throws, and ReadReaderRecords then drops the whole file.
        dtDate = New Date(1900 + CInt(Mid(sLine, 6, 2)), CInt(Mid(sLine, 8, 2)), CInt(Mid(sLine, 10, 2))).AddHours(CInt(Mid(sLine, 12, 2)))
        Return True

    End Function

End Class
