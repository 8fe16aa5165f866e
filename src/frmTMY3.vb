Option Strict Off
Option Explicit On

Friend Class frmTMY3
    Inherits System.Windows.Forms.Form

    ' It is the interface to read Typical Meteorological Year TMY3 files: a station line, a line
    ' of column names, then one comma-separated record per hour, times 01:00-24:00 local standard
    ' time.

    Private iDirIndex As Integer
    ''' <summary>
    ''' The column of each cmbVariable entry, from the column names on the second line.
    ''' </summary>
    Private iPointer As New List(Of Integer)

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Leaving through Close reports no data to the caller.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click
        btnClose.Enabled = False
        btnRead.Enabled = False
        cmbVariable.Enabled = False

        ExcelSelections.bUsed = False
        ExcelSelections.bUseThirdVariable = False
        ' first line = station, second line = column names
        ReadReaderRecords(lblRecord, 2, True, AddressOf bDecodeRecord, "TMY3")

        Me.Close()
    End Sub

    Private Sub frmTMY3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip
        TTip.SetToolTip(btnRead, "Start reading the TMY3 file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.Active = True

        lblRecord.Visible = False
        cmbVariable.Items.Clear()
        iPointer.Clear()
        btnClose.Enabled = True
        btnRead.Enabled = False

        ' The variables are the numeric columns named on the second line; their source and
        ' uncertainty flags are left out.
        Try
            Dim sLines() As String = IO.File.ReadLines(DataInfo.sFile).Take(2).ToArray
            Dim sNames() As String = Split(sLines(1), ",")
            iDirIndex = Array.IndexOf(sNames, "Wdir (degrees)")
            If iDirIndex < 0 Then iDirIndex = 43
            For i As Integer = 2 To sNames.GetUpperBound(0)
                If InStr(sNames(i), "source") = 0 And InStr(sNames(i), "uncert") = 0 And i <> iDirIndex Then
                    cmbVariable.Items.Add(sNames(i))
                    iPointer.Add(i)
                End If
            Next
            cmbVariable.SelectedIndex = Math.Max(0, cmbVariable.Items.IndexOf("Wspd (m/s)"))
            btnRead.Enabled = True
            cmbVariable.Enabled = True
        Catch ex As Exception
            IssueErrorMessage("Invalid TMY3 file format." & vbCrLf & "Expecting the column names on the second line." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fields: 0 date (MM/DD/YYYY), 1 time (HH:MM, 01:00-24:00), the wind direction and the chosen
    ''' variable. A missing value (-9900 and below) or a non-numeric field is missing.
    ''' </summary>
    Private Function bDecodeRecord(sLine As String, ByRef WD As Single, ByRef WS As Single, ByRef rThird As Single, ByRef dtDate As Date) As Boolean

        Dim sFields() As String = Split(sLine, ",")
        Dim k As Integer = iPointer(cmbVariable.SelectedIndex)
        If sFields.GetUpperBound(0) < Math.Max(k, iDirIndex) Then Return False
        If Not IsNumeric(sFields(iDirIndex)) Or Not IsNumeric(sFields(k)) Then Return False
        WD = CSng(sFields(iDirIndex))
        WS = CSng(sFields(k))
        If WD < 0 Or WD > 360 Or WS <= -9900 Then Return False

        Dim sDate() As String = Split(sFields(0), "/")
        Dim sTime() As String = Split(sFields(1), ":")
        dtDate = New Date(CInt(sDate(2)), CInt(sDate(0)), CInt(sDate(1))).AddHours(CInt(sTime(0)))
        Return True

    End Function

End Class
