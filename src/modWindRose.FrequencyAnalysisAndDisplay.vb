' Turns the joint direction-by-interval counts in rCombinedEvents into a text report and a
' parallel set of notes, and manages the main form's command states and display. AnalizzaDatiFrq
' writes the output file and the notes in one pass. Along the way it fills rCountsInterval,
' rCountsAbove, LegendaPlot.rPercentages and the prevailing direction, and only then updates chart
' scales and enables the result menus. ButtonsInitialState and UpdateElements both end by calling
' ClearDisplay. The remaining helpers build save-dialog filters, map a wind speed to a Beaufort
' class and append exceptions or messages to the debug log file.
#Region "Imports"

Imports System.IO
Imports System.Runtime.InteropServices
Imports WindRose_NET.modUtilities
Imports WindRose_NET.modDichiarazioni
Imports WindRose_NET.modLicensing
Imports System.Drawing.Drawing2D

#End Region ' Imports

Partial Module modWindRose


#Region "Analysis"

    ''' <summary>
    ''' Sets bAnalysedCorrectly to True only after every step has finished, including closing the
    ''' file and updating chart scales. Any exception leaves it False, closes the file if it is open
    ''' and is reported through IssueErrorMessage.
    ''' </summary>
    Public Sub AnalizzaDatiFrq()
        bAnalysedCorrectly = False
        Dim iStart As Int16
        ' Tracks whether iStart is open, so the Catch block closes it only when FileOpen succeeded
        ' and FileClose has not yet run.
        Dim bFileOpened As Boolean = False

        ' Elaborates data expressed as joint frequencies
        Try
            Dim i As Int16, j As Int16
            Dim rMyPerc As Single = 0
            Dim rAngles() As Single
            Dim sMyNote As String = String.Empty
            Dim rStepAngle As Single


            'Aggiornamento angoli direzionali
            ReDim rAngles(Plot.iDirections - 1)
            ' Width of one sector in degrees; for example, 16 directions give 22.5.
            rStepAngle = 360 / (Plot.iDirections)

            ' Boundaries start half a step before north so each sector is centred on its
            ' direction: with 22.5 the loop yields -11.25, 11.25, 33.75 and so on. Element 0 is
            ' replaced by its wrapped value 348.75 only afterwards, because the loop needs the
            ' negative base.
            rAngles(0) = -rStepAngle * 0.5
            For k As Integer = 1 To Plot.iDirections - 1
                rAngles(k) = rAngles(0) + (k * rStepAngle)
            Next k
            rAngles(0) = 360 - rStepAngle * 0.5

            ' FreeFile supplies an unused file number for the VB file functions used below.
            iStart = FreeFile()


            ' says days, month and year
            Dim dToday As DateTime = Now
            Dim sYear As String = Year(Now)


            'Crea file txt nuovo se necessario
            If Other.bAddDateTimeOutput = True Then
                ' The yyyyMMddHHmmss timestamp keeps each run's report separate; without it the
                ' same .txt name is reused and OpenMode.Output overwrites the previous report.
                sOutputFile = DataInfo.sFile & "_" & Format(dToday, "yyyyMMddHHmmss") & ".txt"
            Else
                sOutputFile = DataInfo.sFile & ".txt"
            End If

            AddToNotes(vbCrLf)

            FileOpen(iStart, sOutputFile, OpenMode.Output)
            bFileOpened = True

            PrintLine(iStart, "------------------------------------------------")
            PrintLine(iStart, "WindRose is copyright Zalronia srl (" & sYear & ")")
            PrintLine(iStart, "           https://www.zalronia.com")
            PrintLine(iStart, "------------------------------------------------")
            PrintLine(iStart, "")
            PrintLine(iStart, "File created on " & dToday)

            ' A caption is printed only when it is shown and non-blank after trimming.
            If TitoloPlot.bShow And Trim(TitoloPlot.Caption) <> String.Empty Then
                PrintLine(iStart, Trim(TitoloPlot.Caption))
                PrintLine(iStart, "")
            End If

            If SubTitlePlot.bShow And Trim(SubTitlePlot.Caption) <> String.Empty Then
                PrintLine(iStart, Trim(SubTitlePlot.Caption))
                PrintLine(iStart, "")
            End If

            PrintLine(iStart, "Input file: " & Trim$(DataInfo.sFile))
            AddToNotes("Input file: " & DataInfo.sFile & vbCrLf)
            PrintLine(iStart, String.Empty)
            PrintLine(iStart, "Total data: " & DataInfo.iTotalData.ToString)
            AddToNotes("Total data: " & DataInfo.iTotalData.ToString & vbCrLf)
            PrintLine(iStart, "")
            PrintLine(iStart, "**********************")
            PrintLine(iStart, "Rose on " & Plot.iDirections.ToString & " directions.")
            PrintLine(iStart, "**********************")
            PrintLine(iStart, "Dir    Angle(deg)    Percent")

            AddToNotes(vbCrLf)
            AddToNotes("DIRECTION DISTRIBUTION" & vbCrLf)
            AddToNotes("Number of directions:" & vbTab & Plot.iDirections.ToString & vbCrLf)
            AddToNotes("Number of intervals:" & vbTab & iIntervals.ToString & vbCrLf)

            AddToNotes("Direction" & vbTab & "Angle(deg)" & vbTab & "Percent" & vbCrLf)

            ' Holds the highest percentage seen so far. Because the test is strictly greater, ties
            ' keep the lowest-index direction, and if every direction is at 0 %
            ' DataInfo.rPrevailingDirection keeps its previous value.
            Dim rPrevailingDirection As Single = 0

            For i = 0 To Plot.iDirections - 1
                Dim rSubTotal As Single = 0
                Dim rAngle As Single

                ' The row total over all intervals gives the share of data coming from direction
                ' i.
                For j = 0 To iIntervals - 1
                    rSubTotal += rCombinedEvents(i, j)
                Next j

                ' The printed angle is the sector centre, i times the step; for example, direction
                ' 4 of 16 prints 90.000.
                rAngle = i * rStepAngle

                ' DataInfo.iTotalData is the denominator; for example, 45 of 600 records gives
                ' 7.500.
                rMyPerc = (rSubTotal / DataInfo.iTotalData) * 100

                PrintLine(iStart, i.ToString & Space(5) & rAngle.ToString("f3") & Space(7) & rMyPerc.ToString("f3"))
                sMyNote = i.ToString & vbTab & rAngle.ToString("f3") & vbTab & rMyPerc.ToString("f3")
                AddToNotes(sMyNote & vbCrLf)

                If rMyPerc > rPrevailingDirection Then
                    DataInfo.rPrevailingDirection = rAngle
                    rPrevailingDirection = rMyPerc
                End If
            Next i

            'azzeramento array rCountInt e rCountsAboves
            ReDim rCountsAbove(0 To iIntervals - 1)
            ReDim rCountsInterval(0 To iIntervals - 1)

            For j = 0 To iIntervals - 1
                rCountsAbove(j) = 0
                rCountsInterval(j) = 0
            Next

            'alimentazione array rCountInt e rCountsAboves
            For j = 0 To iIntervals - 1
                For i = 0 To Plot.iDirections - 1
                    rCountsInterval(j) += rCombinedEvents(i, j)
                    ' rCountsAbove(j) sums interval j and every higher interval across all
                    ' directions, so it is cumulative from the top: interval totals 5, 3, 2 give
                    ' 10, 5, 2, while rCountsInterval gets 5, 3, 2.
                    For z As Int16 = j To iIntervals - 1
                        rCountsAbove(j) += (rCombinedEvents(i, z))
                    Next
                Next
            Next


            ' ********************************************************
            ' ********************************************************

            PrintLine(iStart, "")
            PrintLine(iStart, "*************************************************************")
            PrintLine(iStart, "Second variable (wind speed, stability, ...) on " & iIntervals.ToString & " intervals.")
            PrintLine(iStart, "*************************************************************")
            PrintLine(iStart, "Int.       From       To       Data       Percent")

            AddToNotes(vbCrLf)
            AddToNotes("DATA DISTRIBUTION" & vbCrLf)
            sMyNote = "Int." & vbTab & "From" & vbTab & "To" & vbTab & "#Data" & vbTab & "Percent"
            AddToNotes(sMyNote & vbCrLf)

            For j = 0 To iIntervals - 1
                Dim rSubTotal As Single = 0
                For i = 0 To Plot.iDirections - 1
                    rSubTotal += rCombinedEvents(i, j)
                Next i
                ' Column totals use the same denominator. Each interval's percentage is also
                ' stored in LegendaPlot.rPercentages, which must hold at least iIntervals entries.
                rMyPerc = (rSubTotal / DataInfo.iTotalData) * 100

                LegendaPlot.rPercentages(j) = rMyPerc
                ' Pads the count to a 12-character column before the percentage; for example, a
                ' subtotal of 125 gets 9 spaces.
                Dim iStep As Integer = 12 - Len(rSubTotal.ToString)

                PrintLine(iStart, j.ToString & Space(9) & Ranges(j).InitialValue.ToString & Space(4) & Ranges(j).FinalValue.ToString _
                          & Space(2) & rSubTotal.ToString & Space(iStep) & rMyPerc.ToString("f3"))

                sMyNote = j.ToString & vbTab & Ranges(j).InitialValue.ToString & vbTab & Ranges(j).FinalValue.ToString _
                    & vbTab & rSubTotal.ToString & vbTab & rMyPerc.ToString("f3")
                AddToNotes(sMyNote & vbCrLf)
            Next j

            PrintLine(iStart, String.Empty)

            ' ********************************************************
            ' ********************************************************

            If Calms.bCircle Then
                PrintLine(iStart, String.Empty)
                ' The threshold line is written only when Calms.bCircle is set; the calm count
                ' below is written in every case.
                PrintLine(iStart, "Calms defined as values <= " & Calms.rThreshols.ToString)
            End If

            ' The calms' share of all data; for example, 30 calms in 600 records gives 5.00 %.
            Dim rCalmPerdent As Single = CType(Calms.iNumber / DataInfo.iTotalData * 100, Single)
            PrintLine(iStart, "Number of calms: " & Calms.iNumber.ToString & " (" & rCalmPerdent.ToString("f2") & " % of valid data)")

            AddToNotes(vbCrLf)
            AddToNotes("CALMS" & vbCrLf)
            AddToNotes("Number of calms:" & vbTab & Calms.iNumber.ToString & vbCrLf)
            AddToNotes("Percent of calms:" & vbTab & rCalmPerdent.ToString("f2") & vbCrLf)


            ' ********************************************************

            PrintLine(iStart, String.Empty)
            PrintLine(iStart, "**************************************")
            PrintLine(iStart, "Joint frequencies (directions on rows)")
            PrintLine(iStart, "**************************************")

            AddToNotes(vbCrLf)
            AddToNotes("JOINT DISTRIBUTION" & vbCrLf)

            Dim sLigne As String
            For i = 0 To Plot.iDirections - 1
                sLigne = String.Empty
                sMyNote = String.Empty

                For j = 0 To iIntervals - 1
                    ' The text file aligns columns by padding each value to 7 characters, while
                    ' the notes separate the same values with tabs; neither adds a separator after
                    ' the last interval.
                    sLigne = sLigne & rCombinedEvents(i, j).ToString
                    sMyNote = sMyNote & rCombinedEvents(i, j).ToString

                    If j <> iIntervals - 1 Then 'not the last column

                        Dim iStep As Integer = 7 - Len(rCombinedEvents(i, j).ToString)
                        sLigne = sLigne & Space(iStep)
                        sMyNote = sMyNote & vbTab

                    End If
                Next j

                PrintLine(iStart, sLigne)
                AddToNotes(sMyNote & vbCrLf)
            Next i
            ' Clearing bFileOpened right after closing stops the Catch block from closing the file
            ' a second time if UpdateChartsScales or a later step fails.
            FileClose(iStart)
            bFileOpened = False

            'Updates internal scales for each chart
            UpdateChartsScales()

            ' Result menus are enabled only once the report has been completely written.
            frmMain.OutputToolStripMenuItem.Enabled = True
            frmMain.XLSToolStripMenuItem.Enabled = True
            bAnalysedCorrectly = True

            ' if no filtering has been carried out (option of filtering not completed) then
            ' iFilteredData variable has to be set to iValidData variable (the distinction
            ' of valid data and filtered data is useful when the filtering options
            ' for missing or invalid data have been applied)
            DataInfo.iFilteredData = DataInfo.iValidData

        Catch oErr As Exception
            If bFileOpened Then FileClose(iStart)
            IssueErrorMessage("Error analysing data of frequencies." & vbCrLf & oErr.Message)
        End Try
    End Sub

#End Region ' Analysis

    ''' <summary>
    ''' Returns the form to its no-data state: disables the analysis, drawing, export, printing,
    ''' zoom and batch controls, then clears the plot area.
    ''' </summary>
    Public Sub ButtonsInitialState()
        Dim MyMainForm As frmMain = frmMain

        MyMainForm.AnalyseAndDrawToolStripButton.Enabled = False

        MyMainForm.ExportToolStripMenuItem.Enabled = False
        MyMainForm.DrawToolStripMenuItem.Enabled = False
        MyMainForm.AnalyseToolStripMenuItem.Enabled = False
        MyMainForm.CopyToolStripMenuItem.Enabled = False
        MyMainForm.OutputToolStripMenuItem.Enabled = False
        MyMainForm.XLSToolStripMenuItem.Enabled = False
        MyMainForm.SaveToolStripMenuItem.Enabled = False
        MyMainForm.DXFToolStripMenuItem.Enabled = False
        MyMainForm.KMLToolStripMenuItem.Enabled = False
        MyMainForm.SHPToolStripMenuItem.Enabled = False
        MyMainForm.ChartsToolStripMenuItem.Enabled = False
        MyMainForm.PrintToolStripMenuItem.Enabled = False

        MyMainForm.DrawToolStripButton.Enabled = False
        MyMainForm.AnalyseToolStripButton.Enabled = False
        MyMainForm.CopyToolStripButton.Enabled = False
        MyMainForm.SaveToolStripButton1.Enabled = False
        MyMainForm.ChartsToolStripDropDownButton.Enabled = False
        MyMainForm.PrintToolStripDropDownButton1.Enabled = False
        MyMainForm.ExportToolStripDropDownButton1.Enabled = False

        MyMainForm.ExcelToolStripMenuItem.Enabled = False
        MyMainForm.ASCIIOutputToolStripMenuItem.Enabled = False
        MyMainForm.SHPToolStripMenuItem1.Enabled = False
        MyMainForm.DXFToolStripMenuItem.Enabled = False
        MyMainForm.KMLToolStripMenuItem1.Enabled = False
        MyMainForm.SHPToolStripMenuItem.Enabled = False
        MyMainForm.DXFToolStripMenuItem1.Enabled = False
        MyMainForm.BatchProcessingToolStripMenuItem.Enabled = False
        MyMainForm.BatchProcessingToolStripButton.Enabled = False

        MyMainForm.ZoomInToolStripButton.Enabled = False
        MyMainForm.ZoomOutToolStripButton.Enabled = False
        MyMainForm.cmbZoomStep.Enabled = False

        ClearDisplay()
    End Sub

    ''' <summary>
    ''' Acts only after an input file has been read: enables the analyse commands, disables the
    ''' result commands and clears the plot. With no file read it changes nothing.
    ''' </summary>
    Public Sub UpdateElements()

        If DataInfo.bInputFileRead Then
            Dim MyMainForm As frmMain = frmMain
            MyMainForm.AnalyseAndDrawToolStripButton.Enabled = True

            MyMainForm.AnalyseToolStripMenuItem.Enabled = True
            MyMainForm.ExportToolStripMenuItem.Enabled = False
            MyMainForm.DrawToolStripMenuItem.Enabled = False
            MyMainForm.ChartsToolStripMenuItem.Enabled = False
            MyMainForm.CopyToolStripMenuItem.Enabled = False
            MyMainForm.XLSToolStripMenuItem.Enabled = False
            MyMainForm.OutputToolStripMenuItem.Enabled = False
            MyMainForm.SaveToolStripMenuItem.Enabled = False
            MyMainForm.DXFToolStripMenuItem.Enabled = False
            MyMainForm.PrintToolStripMenuItem.Enabled = False
            MyMainForm.ExportToolStripDropDownButton1.Enabled = False

            MyMainForm.DrawToolStripButton.Enabled = False
            MyMainForm.ChartsToolStripDropDownButton.Enabled = False
            MyMainForm.CopyToolStripButton.Enabled = False
            MyMainForm.SaveToolStripButton1.Enabled = False
            MyMainForm.PrintToolStripDropDownButton1.Enabled = False

            ClearDisplay()
        End If


    End Sub

    ''' <summary>
    ''' Appends one entry in the form title (pattern)|pattern, adding a | separator only when the
    ''' filter already has text. An empty filter plus Text files and *.txt gives Text files
    ''' (*.txt)|*.txt.
    ''' </summary>
    Public Sub AddSaveFilter(ByVal dlg As SaveFileDialog, ByVal filter_title As String, ByVal filter_value As String)
        ' Adds a file type to this dialog box's Filter property.
        Dim new_filter As String = dlg.Filter
        If Len(new_filter) > 0 Then new_filter &= "|"
        new_filter &= filter_title & " (" & filter_value & ")|" & filter_value
        dlg.Filter = new_filter
    End Sub

    ''' <summary>
    ''' Gives the title, subtitle, notes, legend and logo boxes the main picture's back colour and
    ''' hides them, then clears the main picture and marks no plot as drawn. Passing False leaves
    ''' everything unchanged.
    ''' </summary>
    Public Sub ClearDisplay(Optional bClear As Boolean = True)
        If bClear Then
            Dim BackColor As Color = frmMain.pic.BackColor

            With frmMain.picTitle
                .BackColor = BackColor
                .Visible = False
            End With

            With frmMain.picSubTitle
                .BackColor = BackColor
                .Visible = False
            End With

            With frmMain.picNotes
                .BackColor = BackColor
                .Visible = False
            End With

            With frmMain.picLegend
                .BackColor = BackColor
                .Visible = False
            End With

            With frmMain.picLogo
                .BackColor = BackColor
                .Visible = False
            End With

            ClearPictureBox(frmMain.pic)
            bPlotDrawn = False

        End If
    End Sub

#Region "Beaufors scale"
    ''' <summary>
    ''' Returns -1 for a negative speed. Otherwise it scales the speed by the factor for its unit
    ''' and returns the index of the first Beaufort.rLimits entry the speed is below, or 12 when it
    ''' is below none of the iBeaufortClasses limits.
    ''' </summary>
    Friend Function iGetBeaufortScale(rWS As Single, iWSU As WindSpeedUnits_enum) As Integer

        If rWS < 0 Then
            iGetBeaufortScale = -1
            Exit Function
        End If

        ' Factors are picked by the numeric value of iWSU, so the enum's order must match this
        ' array; the factor 1 leaves that unit's speed unchanged.
        Dim rConversionArray() As Single = {1.9438462, 0.53995680346, 0.8695652, 1}
        Dim rTmpWS As Single = rWS * rConversionArray(iWSU)

        For i As Integer = 0 To iBeaufortClasses - 1
            If rTmpWS < Beaufort.rLimits(i) Then
                iGetBeaufortScale = i
                Exit Function
            End If
        Next

        iGetBeaufortScale = 12

    End Function
#End Region ' Beaufort Scale

    ''' <summary>
    ''' Appends a timestamped block to ProgramInfo.sDebugFile and creates the file if absent.
    ''' WriteLine(vbCrLf) yields a blank separator line, and a missing inner exception writes an
    ''' empty line.
    ''' </summary>
    Public Sub WriteErrorLog(ex As Exception)
        Dim sMsg As String = DateAndTime.Now.ToString

        Dim sw As StreamWriter = File.AppendText(ProgramInfo.sDebugFile)
        sw.WriteLine(vbCrLf)
        sw.WriteLine(sMsg)
        sw.WriteLine(ex.Message)
        sw.WriteLine("********************")
        sw.WriteLine(ex.InnerException)
        sw.WriteLine("********************")
        sw.WriteLine(ex.StackTrace)
        sw.WriteLine("********************")
        sw.WriteLine(ex.ToString())
        sw.Close()
    End Sub

    ''' <summary>
    ''' Appends a single line, timestamp then text, to the same debug file that WriteErrorLog uses.
    ''' </summary>
    Public Sub WriteDebugLog(sText As String)

        Dim sMsg As String = DateAndTime.Now.ToString

        Dim sw As StreamWriter = File.AppendText(ProgramInfo.sDebugFile)
        sw.WriteLine(sMsg & " " & sText)
        sw.Close()
    End Sub

End Module
