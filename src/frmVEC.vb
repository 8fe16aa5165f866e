Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Reads a delimited text file of wind records after the user picks the delimiter and the 1-based
''' columns for direction, data, and the optional third variable and dates. The Read button turns
''' those columns into 0-based indices in the four class fields and records the choices in
''' ExcelSelections. It then calls ReadReaderRecords with bDecodeRecord as the line decoder.
''' bDecodeRecord needs those fields set first, and it needs the delimiter list order fixed at load.
''' DataInfo.iValidData tells the caller whether anything was read, and Close sets it to 0.
''' </summary>
Friend Class frmVEC
    Inherits System.Windows.Forms.Form

    ' It is the interface to read delimited ASCII data on records: one record a line, with the
    ' direction, the data, an optional third variable and optional dates in the chosen columns.

    Private iDirection, iData, iData2, iDates As Integer

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Leaving through Close reports no data to the caller.
        DataInfo.iValidData = 0
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPreview.Click
        frmPreviewData.ShowDialog()
    End Sub

    Private Sub btnRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRead.Click

        ' columns are given from 1
        iDirection = Val(txtDirection.Text) - 1
        ' Val returns 0 for blank or non-numeric text, so an empty box gives index -1. For
        ' example, "3" gives index 2.
        iData = Val(txtData.Text) - 1
        iData2 = Val(txtThirdVariable.Text) - 1
        iDates = Val(txtDates.Text) - 1
        ' A negative index is rejected only for the columns in use, so an unchecked third-variable
        ' or date box may stay blank.
        If iDirection < 0 Or iData < 0 Or (chkThirdVariable.Checked And iData2 < 0) Or (chkDates.Checked And iDates < 0) Then
            IssueErrorMessage("Please give the columns as numbers from 1.")
            Exit Sub
        End If

        Me.Enabled = False

        With ExcelSelections
            .bUsed = True
            .sFile = DataInfo.sFile
            .sSheet = "(text file, " & cmbDelimiter.Text & ")"
            .sDirection = txtDirection.Text
            .sData = txtData.Text
            .bUseThirdVariable = chkThirdVariable.Checked
            ' Unchecked options store Nothing instead of the box text, so stale column numbers are
            ' not recorded.
            .sData2 = If(chkThirdVariable.Checked, txtThirdVariable.Text, Nothing)
            .sDates = If(chkDates.Checked, txtDates.Text, Nothing)
            .sDatesFormat = txtDatesFormat.Text
        End With

        ' The header box goes through Val, so blank text gives 0.
        ReadReaderRecords(lblRecord, CInt(Val(txtHeaders.Text)), chkDates.Checked, AddressOf bDecodeRecord, "delimited ASCII")
        If DataInfo.iValidData = 0 Then ExcelSelections.bUsed = False

        Me.Enabled = True
        Me.Close()
    End Sub

    Private Sub frmVEC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TTip As New ToolTip
        TTip.SetToolTip(btnRead, "Start reading the ASCII file")
        TTip.SetToolTip(btnClose, "Exit without reading")
        TTip.SetToolTip(btnPreview, "Preview the first lines of the file")
        TTip.Active = True

        lblRecord.Visible = False

        ' The item order must stay Comma, Semicolon, Tab, Spaces, because bDecodeRecord picks the
        ' separator by SelectedIndex 0 to 3.
        cmbDelimiter.Items.Clear()
        cmbDelimiter.Items.Add("Comma")
        cmbDelimiter.Items.Add("Semicolon")
        cmbDelimiter.Items.Add("Tab")
        cmbDelimiter.Items.Add("Spaces")
        cmbDelimiter.SelectedIndex = 0

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Splits the line at the chosen delimiter and reads the chosen columns. A missing column or a
    ''' non-numeric value, or a date that doesn't fit the format, makes the record invalid.
    ''' </summary>
    Private Function bDecodeRecord(sLine As String, ByRef WD As Single, ByRef WS As Single, ByRef rThird As Single, ByRef dtDate As Date) As Boolean

        Dim sFields() As String
        Select Case cmbDelimiter.SelectedIndex
            Case 0 : sFields = Split(sLine, ",")
            Case 1 : sFields = Split(sLine, ";")
            Case 2 : sFields = Split(sLine, vbTab)
            ' The last choice splits on runs of whitespace. Trimming first stops leading spaces
            ' from making an empty first field, so "  10  5" gives "10" and "5".
            Case Else : sFields = Regex.Split(Trim(sLine), "\s+")
        End Select

        ' iMax is the largest index needed. For example, direction in column 2 and data in column
        ' 5 give iMax 4, so "a,b,c" (upper bound 2) is rejected.
        Dim iMax As Integer = Math.Max(iDirection, iData)
        If chkThirdVariable.Checked Then iMax = Math.Max(iMax, iData2)
        If chkDates.Checked Then iMax = Math.Max(iMax, iDates)
        If sFields.GetUpperBound(0) < iMax Then Return False

        If Not IsNumeric(sFields(iDirection)) Or Not IsNumeric(sFields(iData)) Then Return False
        WD = CSng(sFields(iDirection))
        WS = CSng(sFields(iData))
        ' A direction outside 0 to 360 inclusive makes the record invalid. WS gets no range check.
        If WD < 0 Or WD > 360 Then Return False

        If chkThirdVariable.Checked Then
            If Not IsNumeric(sFields(iData2)) Then Return False
            rThird = CSng(sFields(iData2))
        End If

        If chkDates.Checked Then
            Dim sDate As String = Trim(sFields(iDates))
            ' With no format, the text goes to DateValidated and the record is accepted. With a
            ' format, the exact invariant-culture parse must succeed.
            If Trim(txtDatesFormat.Text) = String.Empty Then
                dtDate = DateValidated(sDate)
            ElseIf Not Date.TryParseExact(sDate, Trim(txtDatesFormat.Text), CultureInfo.InvariantCulture, DateTimeStyles.None, dtDate) Then
                Return False
            End If
        End If
        Return True

    End Function

End Class
