Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports Microsoft.VisualBasic


Partial Module modWindRose


#Region "Definizioni globali"

#End Region


#Region "Gestione del Grafico"

    ''' <summary>
    ''' Reads DataInfo.iTotalData, DataInfo.rMaximumData and iIntervals as they stand, so it must
    ''' run after those are updated by a load; every axis starts at 0.
    ''' </summary>
    Friend Sub UpdateChartsScales()

        'Charts scales update
        ChartOptions(0).XAxis.Scale.rMin = 0
        ' Charts 0 and 6 share the same ranges: record count on X, maximum data value on Y.
        ChartOptions(0).XAxis.Scale.rMax = DataInfo.iTotalData
        ChartOptions(0).YAxis.Scale.rMin = 0
        ChartOptions(0).YAxis.Scale.rMax = DataInfo.rMaximumData

        ChartOptions(1).XAxis.Scale.rMin = 0
        ChartOptions(1).XAxis.Scale.rMax = 23
        ChartOptions(1).YAxis.Scale.rMin = 0
        ChartOptions(1).YAxis.Scale.rMax = 360
        ChartOptions(1).Y2Axis.Scale.rMin = 0
        ' Chart 1 has a second Y axis, scaled to the same maximum as the data axis of charts 0, 2
        ' and 6.
        ChartOptions(1).Y2Axis.Scale.rMax = DataInfo.rMaximumData

        ChartOptions(2).XAxis.Scale.rMin = 0
        ChartOptions(2).XAxis.Scale.rMax = 13
        ChartOptions(2).YAxis.Scale.rMin = 0
        ChartOptions(2).YAxis.Scale.rMax = DataInfo.rMaximumData

        ChartOptions(3).XAxis.Scale.rMin = 0
        ChartOptions(3).XAxis.Scale.rMax = iIntervals + 1
        ChartOptions(3).YAxis.Scale.rMin = 0
        ChartOptions(3).YAxis.Scale.rMax = 100

        ChartOptions(4).XAxis.Scale.rMin = 0
        ChartOptions(4).XAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(4).YAxis.Scale.rMin = 0
        ChartOptions(4).YAxis.Scale.rMax = 1

        ChartOptions(5).XAxis.Scale.rMin = 0
        ChartOptions(5).XAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(5).YAxis.Scale.rMin = 0
        ChartOptions(5).YAxis.Scale.rMax = 1

        ChartOptions(6).XAxis.Scale.rMin = 0
        ChartOptions(6).XAxis.Scale.rMax = DataInfo.iTotalData
        ChartOptions(6).YAxis.Scale.rMin = 0
        ChartOptions(6).YAxis.Scale.rMax = DataInfo.rMaximumData

    End Sub

#End Region


#Region "Lettura Dati e Distribuzioni"

    'meteo data reading: generic format
    Public Function bLeggiMeteo() As Boolean
        Dim w As Single
        Dim d As String
        Dim s As Single
        Dim n As Integer
        Dim iFileNr As Short
        Dim cInput As String
        Dim sTemp() As String
        Dim Lunghezza As Integer

        '
        'funzione che legge il file meteorologico e ricava il numero totale dei dati
        '
        bLeggiMeteo = False

        Try

            DataInfo.iValidData = 0 'number of valid data
            nDatiNonValidi = 0 'number of non valid data

            iFileNr = FreeFile()

            FileOpen(iFileNr, DataInfo.sFile, OpenMode.Input)

            'Test #1
            sTemp = Split(LineInput(iFileNr), ",")
            Lunghezza = UBound(sTemp)

            ' Lunghezza is the upper bound of the split, not the count: "w,s" gives 1 and passes,
            ' while three or more fields give 2 or more and are rejected.
            If Lunghezza > 0 And Lunghezza <> 1 Then
                FileClose(iFileNr)
                MessageBox.Show("Invalid input file format." & vbCrLf & _
                                "Data will be not loaded." & vbCrLf & _
                                "The problem could be the presence of more than 2 fields per record." & vbCrLf & _
                                "See the help for the correct file format.", _
                                        "WindRose PRO", _
                                        Windows.Forms.MessageBoxButtons.OK, _
                                        Windows.Forms.MessageBoxIcon.Exclamation)
                DataInfo.iValidData = 0
                Exit Function
            End If

            ' Closing before Test #2 means its early exit leaves no file open.
            FileClose(iFileNr)

            'Test #2
            cInput = sTemp(0)
            d = sTemp(1)

            ' Or does not short-circuit, so both fields are always tested; a text header fails
            ' IsNumeric on either field.
            If Not IsNumeric(cInput) Or Not IsNumeric(d) Then
                MessageBox.Show("Invalid input file format." & vbCrLf & _
                                "Data will be not loaded." & vbCrLf & _
                                "The problem could be the presence of a file header." & vbCrLf & _
                                "See the help for the correct file format.", _
                                        "WindRose PRO", _
                                        Windows.Forms.MessageBoxButtons.OK, _
                                        Windows.Forms.MessageBoxIcon.Exclamation)
                DataInfo.iValidData = 0
                Exit Function
            End If

            ' The file is reopened so reading starts again at the first line, which was consumed
            ' by LineInput during the tests; the first pair is therefore loaded like any other.
            FileOpen(iFileNr, DataInfo.sFile, OpenMode.Input)

            n = -1 'I prepared the procedure for reading files with variable length of data records 
            While Not EOF(iFileNr)
                ' Input reads the next comma- or line-delimited value, not a whole line, so each
                ' pass takes the next two values in the file as one direction and speed pair
                ' wherever the line breaks fall.
                Input(iFileNr, w)
                Input(iFileNr, s)

                'data filtering 
                If Filtering.bDirectionBelow And w < Filtering.rDirectionBelow Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDirectionAbove And w > Filtering.rDirectionAbove Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDataBelow And s < Filtering.rDataBelow Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDataAbove And s > Filtering.rDataAbove Then
                    nDatiNonValidi += 1
                    Continue While
                End If

                n += 1

                ' The first accepted record replaces whatever DatiMeteo held from a previous load;
                ' each later record grows it by one, keeping earlier entries.
                If n = 0 Then
                    ReDim DatiMeteo(n)
                Else
                    ReDim Preserve DatiMeteo(n)
                End If
                DatiMeteo(n).WD = w
                DatiMeteo(n).WS = s
            End While

            FileClose(iFileNr)

            ' n starts at -1, so n + 1 is the accepted count: three accepted records leave n = 2
            ' and iValidData = 3. With none accepted it is 0 and DatiMeteo is not touched, so
            ' iValidData is what bounds its use.
            DataInfo.iValidData = n + 1 'to be compatible with the following code

            'reading end
            bLeggiMeteo = True

            Exit Function

        Catch ex As Exception
            FileClose(iFileNr)
            IssueErrorMessage("Error reading input file." & vbCrLf & ex.Message)
            DataInfo.iValidData = 0
        End Try

    End Function

    'meteo data reading: NMEA format
    Public Function bLeggiMeteoNMEA() As Boolean
        Dim w As Single
        Dim s As Single
        Dim n As Integer
        Dim iFileNr As Integer
        Dim cInput As String
        Dim sTemp() As String
        Dim bReadOkay As Boolean
        Dim sErrors As String = String.Empty
        Dim sErrRecord As String
        Dim nErrors As System.Int16
        Dim nRecordNumber As Integer
        Const nMaxErrors As Short = 10

        'da ritornare
        bLeggiMeteoNMEA = False

        'resetto il file handle di input
        iFileNr = FreeFile()

        Try

            'inizializzo le variabili utilizzate
            DataInfo.iValidData = 0 'numero dei dati utilizzabili
            nDatiNonValidi = 0 'numero dei dati scartati, per qualsiasi motivo

            'apro il file in modalità lettura
            FileOpen(iFileNr, DataInfo.sFile, OpenMode.Input)

            'test del formato sulla prima riga
            cInput = LineInput(iFileNr)
            sTemp = Split(cInput, ",")

            ' UBound 9 or 10 means 10 or 11 comma-separated pieces on the first line; only this
            ' line is checked for count, later lines are checked by their first field.
            If UBound(sTemp) <> 9 And UBound(sTemp) <> 10 Then
                'testo con 10 campi sul primo record in quanto nel vecchio modello non veniva controllato il formato del file e quindi c'è questo caso
                FileClose(iFileNr)
                MessageBox.Show("Invalid input file format." & vbCrLf & _
                                "Each record must be composed by 9 or 10 fields." & vbCrLf & _
                                "Data will be not loaded." & vbCrLf & _
                                "See the help for the correct file format.", _
                        "WindRose PRO", _
                        Windows.Forms.MessageBoxButtons.OK, _
                        Windows.Forms.MessageBoxIcon.Exclamation)
                DataInfo.iValidData = 0
                Exit Function
            End If

            'chiudo il file
            FileClose(iFileNr)

            'riapro il file e comincio a leggere le linee
            FileOpen(iFileNr, DataInfo.sFile, OpenMode.Input)

            n = -1
            nRecordNumber = 0
            While Not EOF(iFileNr)
                nRecordNumber += 1
                cInput = LineInput(iFileNr)
                sTemp = Split(cInput, ",")

                'test formato sul nome record
                If sTemp(0) <> "$WIVWR" Then
                    'codice di errore
                    FileClose(iFileNr)
                    ' A single record with a different first field aborts the whole load with
                    ' iValidData = 0, even after many good records.
                    MessageBox.Show("Invalid input file format." & vbCrLf & _
                                        "Error at record number " & nRecordNumber.ToString & _
                                        " (" & cInput & ")" & vbCrLf & _
                                        "The first field of each record must be $WIVWR." & vbCrLf & _
                                        "Data will be not loaded." & vbCrLf & _
                                        "See the help for the correct file format.", _
                                        "WindRose PRO", _
                                        Windows.Forms.MessageBoxButtons.OK, _
                                        Windows.Forms.MessageBoxIcon.Exclamation)
                    DataInfo.iValidData = 0
                    Exit Function
                End If

                bReadOkay = True

                ' Direction is always field 1 and speed is always the second-to-last field, so 10-
                ' and 11-piece records both work and the last piece is never read. Both fields
                ' must be non-blank for either to be checked or converted.
                If Trim(sTemp(1)) <> vbNullString And Trim(sTemp(UBound(sTemp) - 1)) <> vbNullString Then
                    If Not IsNumeric(sTemp(1)) Then
                        bReadOkay = False
                        ' A record failing both checks adds two lines to the list. Once the cap is
                        ' reached, later bad records still count as invalid but are not listed.
                        If nErrors <= 10 Then
                            nErrors += 1
                            sErrRecord = cInput
                            sErrors = sErrors & "Record # " & Format(nRecordNumber, "0") & ": " & sErrRecord & vbCrLf
                        End If
                    End If
                    If Not IsNumeric(sTemp(UBound(sTemp) - 1)) Then
                        bReadOkay = False
                        If nErrors <= 10 Then
                            nErrors += 1
                            sErrRecord = cInput
                            sErrors = sErrors & "Record # " & Format(nRecordNumber, "0") & ": " & sErrRecord & vbCrLf
                        End If
                    End If

                    If bReadOkay Then
                        w = CSng(sTemp(1))
                        s = CSng(sTemp(UBound(sTemp) - 1))
                    End If

                Else
                    ' a blank direction or speed is a missing value
                    bReadOkay = False
                End If

                If Not bReadOkay Then
                    nDatiNonValidi += 1
                    Continue While
                End If

                'filtraggio dei dati
                If Filtering.bDirectionBelow And w < Filtering.rDirectionBelow Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDirectionAbove And w > Filtering.rDirectionAbove Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDataBelow And s < Filtering.rDataBelow Then
                    nDatiNonValidi += 1
                    Continue While
                End If
                If Filtering.bDataAbove And s > Filtering.rDataAbove Then
                    nDatiNonValidi += 1
                    Continue While
                End If

                n += 1

                If n = 0 Then
                    ReDim DatiMeteo(n)
                Else
                    ReDim Preserve DatiMeteo(n)
                End If
                DatiMeteo(n).WD = w
                DatiMeteo(n).WS = s

            End While

            'chiudo il file
            FileClose(iFileNr)

            ' Warnings are shown only after the whole file is read; the load still returns True
            ' with the records that passed.
            If nErrors > 0 Then
                Dim smsg As String = "Some warning messages have been generated during reading." & vbCrLf & _
                "A maximum of " & nMaxErrors.ToString & " messages follows:" & vbCrLf & sErrors
                MessageBox.Show(smsg, _
                        "WindRose PRO", _
                        Windows.Forms.MessageBoxButtons.OK, _
                        Windows.Forms.MessageBoxIcon.Exclamation)
            End If

            DataInfo.iValidData = n + 1

            'lettura terminata con successo
            bLeggiMeteoNMEA = True

            ' NMEA records carry no date.
            bUseDateTime = False

            Exit Function

        Catch ex As Exception
            ' The file is closed here because the exception can come from any point after
            ' FileOpen.
            FileClose(iFileNr) 'to be closed!!
            IssueErrorMessage("Error reading input file." & vbCrLf & ex.Message)
            DataInfo.iValidData = 0
        End Try

    End Function

    'meteo data reading: Excel format
    Public Function bLeggiMeteoExcel() As Boolean
        'funzione che legge i dati meteo da un file Excel

        bLeggiMeteoExcel = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        ' The dialog does the reading and sets DataInfo.iValidData; it was zeroed just above, so a
        ' dialog closed without reading leaves it at 0 and the function returns False.
        frmExcel.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            ' The year filter is widened to the full span in iYearMin and iYearMax, so the
            ' previous year selection does not hide the new data.
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoExcel = True
            DateTimeFilter.bTime0023 = True 'Excel files could store the date in 24 hours period format
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: AERMOD format
    Public Function bLeggiMeteoAERMOD() As Boolean
        'funzione che legge i dati meteo da file in formato AERMOD
        bLeggiMeteoAERMOD = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        ' Same pattern as the Excel reader: the dialog fills the data and a zero count returns
        ' False.
        frmAERMOD.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoAERMOD = True
            DateTimeFilter.bTime0023 = False 'AERMOD files could store the date in two format: 1-24 and 0-23; for this reason, I put another condition and flag setting
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: CALMET format
    Public Function bLeggiMeteoCALMET() As Boolean
        'funzione che legge i dati meteo da file in formato CALMET
        bLeggiMeteoCALMET = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data


        ' Same pattern as the Excel reader; the flag below is True, as for Excel, TD1440 and TMY.
        frmCALMET.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoCALMET = True
            DateTimeFilter.bTime0023 = True
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: CALMET 6320 versions format
    Public Function bLeggiMeteoCALMET6() As Boolean
        'funzione che legge i dati meteo da file in formato CALMET 6320 versions
        bLeggiMeteoCALMET6 = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        frmCALMET6.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoCALMET6 = True
            DateTimeFilter.bTime0023 = True
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: TD1440 format
    Public Function bLeggiMeteoTD1440() As Boolean
        'funzione che legge i dati meteo da file in formato TD1440
        bLeggiMeteoTD1440 = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        ' Same pattern as the Excel reader; bTime0023 is set only when some data were read.
        frmTD1440.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoTD1440 = True
            DateTimeFilter.bTime0023 = True
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: ISC3/ST format
    Public Function bLeggiMeteoISC3ST() As Boolean
        'funzione che legge i dati meteo da file in formato ISC3/ST
        bLeggiMeteoISC3ST = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        ' Same pattern as the Excel reader; bTime0023 is False here, as for AERMOD.
        frmISC3ST.ShowDialog()

        If DataInfo.iValidData > 0 Then  'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoISC3ST = True
            DateTimeFilter.bTime0023 = False 'ISC3 files could store the date in two format: 1-24 and 0-23; for this reason, I put another condition and flag setting
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: TMY2 format
    Public Function bLeggiMeteoTMY2() As Boolean
        'funzione che legge i dati meteo da file in formato TMY2
        bLeggiMeteoTMY2 = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        frmTMY2.ShowDialog()

        If DataInfo.iValidData > 0 Then  'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoTMY2 = True
            DateTimeFilter.bTime0023 = True
        Else
            Exit Function
        End If

    End Function

    'meteo data reading: TMY3 format
    Public Function bLeggiMeteoTMY3() As Boolean
        'funzione che legge i dati meteo da file in formato TMY3
        bLeggiMeteoTMY3 = False

        DataInfo.iValidData = 0 'number of valid data
        nDatiNonValidi = 0 'number of non valid data

        frmTMY3.ShowDialog()

        If DataInfo.iValidData > 0 Then 'some data have been read
            DateTimeFilter.iYears(0) = DateTimeFilter.iYearMin
            DateTimeFilter.iYears(1) = DateTimeFilter.iYearMax
            bLeggiMeteoTMY3 = True
            DateTimeFilter.bTime0023 = True
        Else
            Exit Function
        End If

    End Function

#End Region

End Module
