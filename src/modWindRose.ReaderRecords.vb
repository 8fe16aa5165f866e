Partial Module modWindRose

#Region "Reader dialogs"
    ''' <summary>
    ''' Decodes one line of a reader dialog's file into direction, data, third variable and date;
    ''' False when the record is missing or invalid.
    ''' </summary>
    Friend Delegate Function RecordDecoder(sLine As String, ByRef WD As Single, ByRef WS As Single, ByRef rThird As Single, ByRef dtDate As Date) As Boolean

    ''' <summary>
    ''' Reads DataInfo.sFile for a reader dialog: skips iHeaderLines, decodes each further line and
    ''' stores it through StoreReaderRecord; a line that does not decode counts as invalid. Sets
    ''' DataInfo.iValidData (0 on any error) and bUseDateTime.
    ''' </summary>
    Friend Sub ReadReaderRecords(lblRecord As Label, iHeaderLines As Integer, bDates As Boolean, decode As RecordDecoder, sFormat As String)
        Dim idx As Short = FreeFile()
        Try
            Dim WD, WS, rThird As Single
            Dim dtDate As Date
            Dim sLine As String

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            DataInfo.iValidData = 0
            nDatiNonValidi = 0
            lblRecord.Visible = True

            FileOpen(idx, DataInfo.sFile, OpenMode.Input)
            For iLine As Integer = 1 To iHeaderLines
                If Not EOF(idx) Then sLine = LineInput(idx)
            Next

            Dim iData As Integer = -1
            Dim i As Integer = 0
            Do While Not EOF(idx)
                System.Windows.Forms.Application.DoEvents()
                i = i + 1
                If i Mod 20 = 1 Then lblRecord.Text = i.ToString
                sLine = LineInput(idx)
                If Trim(sLine) = String.Empty Then Continue Do
                rThird = 0
                If decode(sLine, WD, WS, rThird, dtDate) Then
                    StoreReaderRecord(iData, WD, WS, rThird, bDates, dtDate)
                Else
                    nDatiNonValidi = nDatiNonValidi + 1
                End If
            Loop

            FileClose(idx)
            DataInfo.iValidData = iData + 1
            bUseDateTime = bDates

        Catch ex As Exception
            FileClose(idx)
            IssueErrorMessage("Invalid " & sFormat & " file format." & vbCrLf & "Data will be not loaded." & vbCrLf & ex.Message)
            DataInfo.iValidData = 0
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            lblRecord.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Applies the value filters to a record read by a reader dialog (frmExcel, frmVEC, frmTD1440,
    ''' frmTMY2, frmTMY3). A record that passes is stored after the last stored record iData, with
    ''' its date when bDates is set, and widens the year range; one that fails counts as invalid.
    ''' </summary>
    Friend Sub StoreReaderRecord(ByRef iData As Integer, WD As Single, WS As Single, rThird As Single, bDates As Boolean, dtDate As Date)

        If Filtering.bDirectionBelow And WD < Filtering.rDirectionBelow Then
            nDatiNonValidi = nDatiNonValidi + 1
        ElseIf Filtering.bDirectionAbove And WD > Filtering.rDirectionAbove Then
            nDatiNonValidi = nDatiNonValidi + 1
        ElseIf Filtering.bDataBelow And WS < Filtering.rDataBelow Then
            nDatiNonValidi = nDatiNonValidi + 1
        ElseIf Filtering.bDataAbove And WS > Filtering.rDataAbove Then
            nDatiNonValidi = nDatiNonValidi + 1
        ElseIf ExcelSelections.bUseThirdVariable And Filtering.bThirdVariableBelow And rThird < Filtering.rThirdVariableBelow Then
            nDatiNonValidi = nDatiNonValidi + 1
        ElseIf ExcelSelections.bUseThirdVariable And Filtering.bThirdVariableAbove And rThird > Filtering.rThirdVariableAbove Then
            nDatiNonValidi = nDatiNonValidi + 1
        Else
            ' no filtered data, let's store the record
            iData = iData + 1
            If iData = 0 Then
                ReDim DatiMeteo(iData)
            Else
                ReDim Preserve DatiMeteo(iData)
            End If
            DatiMeteo(iData).WD = WD
            DatiMeteo(iData).WS = WS
            DatiMeteo(iData).rThirdVariable = rThird
            DatiMeteo(iData).bSkip = False
            If bDates Then
                ManageDateTime(iData, dtDate.Year, dtDate.Month, dtDate.Day, dtDate.Hour, dtDate.Minute, 0)
                If DatiMeteo(iData).iYear < DateTimeFilter.iYearMin Then DateTimeFilter.iYearMin = DatiMeteo(iData).iYear
                If DatiMeteo(iData).iYear > DateTimeFilter.iYearMax Then DateTimeFilter.iYearMax = DatiMeteo(iData).iYear
            End If
        End If

    End Sub
#End Region

End Module
