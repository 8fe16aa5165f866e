Option Strict Off
Option Explicit On

Friend Class frmTMY2
    Inherits System.Windows.Forms.Form

    ' It is the interface to read Typical Meteorological Year TMY2 files: a header line, then one
    ' 142-column record per hour, hours 1-24 local standard time.

    ''' <summary>
    ''' For each cmbVariable entry, in the Load handler's order: first column (1-based), width,
    ''' the column of its source flag, and the scale factor to its unit.
    ''' </summary>
    Private iColumn() As Integer = {96, 68, 74, 80, 85, 18}
    Private iWidth() As Integer = {3, 4, 4, 3, 4, 4}
    Private rScale() As Single = {0.1, 0.1, 0.1, 1, 1, 1}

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
        ' first line = header
        ReadReaderRecords(lblRecord, 1, True, AddressOf bDecodeRecord, "TMY2")

        Me.Close()
    End Sub

    Private Sub frmTMY2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip
        TTip.SetToolTip(btnRead, "Start reading the TMY2 file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.Active = True

        lblRecord.Visible = False

        cmbVariable.Items.Clear()
        cmbVariable.Items.Add("Wind speed (m/s)")
        cmbVariable.Items.Add("Dry bulb temperature (C)")
        cmbVariable.Items.Add("Dew point temperature (C)")
        cmbVariable.Items.Add("Relative humidity (%)")
        cmbVariable.Items.Add("Station pressure (mbar)")
        cmbVariable.Items.Add("Global horizontal radiation (Wh/m2)")
        cmbVariable.SelectedIndex = 0

        ' controls' enabling
        cmbVariable.Enabled = True
        btnClose.Enabled = True
        btnRead.Enabled = True

    End Sub

    ''' <summary>
    ''' Columns (1-based): 2-3 year (19yy), 4-5 month, 6-7 day, 8-9 hour (1-24), 91-93 wind
    ''' direction (degrees) with its source flag in 94; the chosen variable with its source flag
    ''' right after it. A "?" source flag or a non-numeric field is missing.
    ''' </summary>
    Private Function bDecodeRecord(sLine As String, ByRef WD As Single, ByRef WS As Single, ByRef rThird As Single, ByRef dtDate As Date) As Boolean

        Dim k As Integer = cmbVariable.SelectedIndex
        If Len(sLine) < 100 Then Return False

        Dim sDir As String = Mid(sLine, 91, 3)
        Dim sData As String = Mid(sLine, iColumn(k), iWidth(k))
        If Not IsNumeric(sDir) Or Mid(sLine, 94, 1) = "?" Then Return False
        If Not IsNumeric(sData) Or Mid(sLine, iColumn(k) + iWidth(k), 1) = "?" Then Return False
        WD = CSng(sDir)
        If WD > 360 Then Return False
        WS = CSng(sData) * rScale(k)

        If Not IsNumeric(Mid(sLine, 2, 8)) Then Return False
        dtDate = New Date(1900 + CInt(Mid(sLine, 2, 2)), CInt(Mid(sLine, 4, 2)), CInt(Mid(sLine, 6, 2))).AddHours(CInt(Mid(sLine, 8, 2)))
        Return True

    End Function

End Class
