''' <summary>
''' Produces a text log and a set of wind rose images, one image per hour, three-hour block, month
''' or three-month season, depending on which groupings the global Batch settings enable. RunBatch
''' drives the work in two passes. The first pass calls BatchAnalyze over every group with a dummy
''' file handle, only to find the largest prevailing-direction fraction. The second pass analyses
''' each group again with the log handle and hands the result to MakeBatchPlot with that shared
''' scaling fraction. BatchAnalyze leaves its results in the module-level BatchVariables, which
''' sPrepareText and MakeBatchPlot read, so each plot must directly follow the analysis of its own
''' group. The speed-class bounds and colours, the circle spacing and the first-plot flag are also
''' module state that RunBatch prepares.
''' </summary>
Module modBatch

    ''' <summary>
    ''' Tells BatchAnalyze which record field to filter on and how to read iValIni and iValEnd: an
    ''' hour for Hourly, an inclusive hour range for ThreeHours, a month for Monthly and an
    ''' inclusive month range for Seasonal; any other value applies no grouping filter.
    ''' </summary>
    Public Enum ProcessingTypes As Integer
        Hourly
        ThreeHours
        Monthly
        Period
        Seasonal
    End Enum

    Const sPROCESSING_LOG As String = "Processing.log"                      'LOG file name

    ''' <summary>
    ''' Results of the latest BatchAnalyze call; every call overwrites them, so anything that reads
    ''' them must run right after the analysis of the group it describes.
    ''' </summary>
    Private BatchVariables As BatchVariables_type
    ''' <summary>
    ''' Lower speed bound of each class, copied from Ranges at the start of RunBatch and handed to
    ''' every plot, together with the upper bounds and colours below.
    ''' </summary>
    Private rInitialVal() As Single
    Private rFinalVal() As Single
    Private oFillColor() As RGB_Tern_str
    ''' <summary>
    ''' Spacing between percent circles for the plots; it starts from the Circles setting and, when
    ''' circle optimisation is on, is replaced for each grouping by DefineDeltaPercentage.
    ''' </summary>
    Private rDeltaPercent As Single
    ''' <summary>
    ''' True until the first image of a run is drawn; MakeBatchPlot uses it to write the separate
    ''' legend file only once.
    ''' </summary>
    Private bFirstTime As Boolean

    'run batch processing
    Public Sub RunBatch()
        Dim FnO As Short
        Dim iDelta As Integer
        Dim iDir As Short
        Dim iFraction As Short
        Dim oStart, oEnd As Date
        Dim sData As String
        Dim sFileOut As String
        Dim sOutDir As String
        Dim sYear As String

        ' The log is written into the output directory with the user prefix in front, e.g. prefix
        ' St1 gives St1Processing.log.
        sFileOut = Batch.sOutputDirectory & "\" & Batch.sPrefix & sPROCESSING_LOG
        FnO = FreeFile()
        ' Reset on every run, so each run writes its own legend file again.
        bFirstTime = True

        Try

            'log file definition
            oStart = Now
            sYear = Year(Now())
            ' OpenMode.Output replaces any log left by an earlier run with the same prefix.
            FileOpen(FnO, sFileOut, OpenMode.Output)
            PrintLine(FnO, "----------------------------------------------------")
            PrintLine(FnO, "WindRose PRO3 is copyright Zalronia srl (" & sYear & ")")
            PrintLine(FnO, "             https://www.zalronia.com")
            PrintLine(FnO, "----------------------------------------------------")
            PrintLine(FnO, String.Empty)
            PrintLine(FnO, "Processing started at " & oStart)

            'ok...set wait cursor and collect data
            Cursor.Current = Cursors.WaitCursor

            'set fixed data information
            ReDim rInitialVal(iIntervals - 1)
            ReDim rFinalVal(iIntervals - 1)
            ReDim oFillColor(iIntervals - 1)
            ' Flattens the configured speed classes into arrays with one slot per class (upper
            ' bound iIntervals - 1), the form the plot object takes.
            For iFraction = 0 To iIntervals - 1
                rInitialVal(iFraction) = Ranges(iFraction).InitialValue
                rFinalVal(iFraction) = Ranges(iFraction).FinalValue
                oFillColor(iFraction) = Ranges(iFraction).FillColor
            Next iFraction

            ' iDelta counts images across all groupings and drives the progress bar, so it keeps
            ' growing from one grouping to the next instead of restarting.
            iDelta = 0
            rDeltaPercent = Circles.rDeltaPercent
            sOutDir = Batch.sOutputDirectory & IO.Path.DirectorySeparatorChar
            ' The prefix is joined straight onto the group label, e.g. prefix St1 and hour 5 give
            ' St105 followed by a dot and the format name.
            If Batch.sPrefix.Trim <> String.Empty Then sOutDir = sOutDir & Batch.sPrefix

            'hourly processing...
            If Batch.bHourly Then

                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Hourly processing")
                PrintLine(FnO, String.Empty)

                ' Only the first flag that is set is logged; BatchAnalyze tests the flags in the
                ' same order, so the log matches the grouping actually used.
                If Batch.bInitialHour Then
                    PrintLine(FnO, "Grouping according to initial hour")
                ElseIf Batch.bFinalHour Then
                    PrintLine(FnO, "Grouping according to final hour")
                ElseIf Batch.bClosestHour Then
                    PrintLine(FnO, "Grouping according to closest hour")
                End If

                'get the maximum fraction of data for all 24 hours
                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Getting maximum fraction of events along single direction ...")
                ' First pass: handle -999 stops BatchAnalyze from logging, so only the largest
                ' prevailing-direction fraction over the 24 hours is collected; hours without data
                ' add nothing.
                Dim rMaxFraction As Single = 0.0F
                For iDir = 0 To 23
                    BatchAnalyze(-999, ProcessingTypes.Hourly, iDir, -999)
                    If BatchVariables.iPopulation > 0 Then rMaxFraction = Math.Max(rMaxFraction, BatchVariables.rMaxFraction)
                Next iDir
                PrintLine(FnO, "Maximum (scaling) fraction of events is: " & rMaxFraction.ToString)

                'get the percentage increment
                If Batch.bOptimizeCircles Then rDeltaPercent = DefineDeltaPercentage(rMaxFraction)

                'now plot data
                For iDir = 0 To 23
                    ' Second pass repeats the analysis with the real log handle, because
                    ' BatchVariables only holds the last group analysed; every image of this
                    ' grouping gets the same rMaxFraction so their scales match.
                    iDelta += 1
                    My.Forms.frmBatch.pgbBatch.Value = iDelta
                    sData = iDir.ToString
                    PrintLine(FnO, String.Empty)
                    PrintLine(FnO, "Processing data for hour " & sData)
                    BatchAnalyze(FnO, ProcessingTypes.Hourly, iDir, -999)
                    ' A group with no usable data produces no image but still advances the
                    ' progress bar.
                    If BatchVariables.iPopulation > 0 Then
                        Dim sString As String = sPrepareText("Hour " & iDir.ToString("00"))
                        MakeBatchPlot(sOutDir & iDir.ToString("00") & "." & Batch.oFmt.ToString, FnO, rMaxFraction, sString)
                    End If
                Next

            End If

            'run the three hour processing
            If Batch.bTriHourly Then
                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "3-Hour processing")
                ' Eight blocks of three hours; BatchAnalyze treats both ends as inclusive, so
                ' block 0-2 covers hours 0, 1 and 2.
                Dim iHi() As Short = {0, 3, 6, 9, 12, 15, 18, 21}
                Dim iHf() As Short = {2, 5, 8, 11, 14, 17, 20, 23}

                'get the maximum fraction of data for all three hour couples
                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Getting maximum fraction of events along single direction ...")
                Dim rMaxFraction As Single = 0.0F
                For iFraction = 0 To iHi.GetUpperBound(0)
                    Dim iStart As Short = iHi(iFraction)
                    Dim iFinal As Short = iHf(iFraction)
                    BatchAnalyze(-999, ProcessingTypes.ThreeHours, iStart, iFinal)
                    If BatchVariables.iPopulation > 0 Then rMaxFraction = Math.Max(rMaxFraction, BatchVariables.rMaxFraction)
                Next iFraction
                PrintLine(FnO, "Maximum (scaling) fraction of events is: " & rMaxFraction.ToString)

                'get the percentage increment
                If Batch.bOptimizeCircles Then rDeltaPercent = DefineDeltaPercentage(rMaxFraction)

                'now plot
                For iFraction = 0 To iHi.GetUpperBound(0)
                    iDelta += 1
                    My.Forms.frmBatch.pgbBatch.Value = iDelta
                    Dim iStart As Short = iHi(iFraction)
                    Dim iFinal As Short = iHf(iFraction)
                    PrintLine(FnO, String.Empty)
                    PrintLine(FnO, "Processing data for hours " & iStart.ToString & " - " & iFinal.ToString)
                    BatchAnalyze(FnO, ProcessingTypes.ThreeHours, iStart, iFinal)
                    If BatchVariables.iPopulation > 0 Then
                        Dim sString As String = sPrepareText(iStart.ToString("00") & "-" & iFinal.ToString("00"))
                        MakeBatchPlot(sOutDir & iStart.ToString("00") & "-" & iFinal.ToString("00") & "." & Batch.oFmt.ToString, FnO, rMaxFraction, sString)
                    End If
                Next iFraction

            End If

            'run the monthly processing
            If Batch.bMonthly Then

                Dim sMonths() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Monthly processing")

                'get the maximum fraction of data for all twelve months
                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Getting maximum fraction of events along single direction ...")
                Dim rMaxFraction As Single = 0.0F
                ' Months run from 1 to 12 to match the records' iMonth, while sMonths is indexed
                ' from zero, hence iDir - 1 below.
                For iDir = 1 To 12
                    BatchAnalyze(-999, ProcessingTypes.Monthly, iDir, -999)
                    If BatchVariables.iPopulation > 0 Then rMaxFraction = Math.Max(rMaxFraction, BatchVariables.rMaxFraction)
                Next iDir
                PrintLine(FnO, "Maximum (scaling) fraction of events is: " & rMaxFraction.ToString)

                'get the percentage increment
                If Batch.bOptimizeCircles Then rDeltaPercent = DefineDeltaPercentage(rMaxFraction)

                'cycle on months
                For iDir = 1 To 12
                    PrintLine(FnO, String.Empty)
                    PrintLine(FnO, "Processing data for " & sMonths(iDir - 1))
                    iDelta += 1
                    My.Forms.frmBatch.pgbBatch.Value = iDelta
                    BatchAnalyze(FnO, ProcessingTypes.Monthly, iDir, -999)
                    If BatchVariables.iPopulation > 0 Then
                        Dim sString As String = sPrepareText(sMonths(iDir - 1))
                        MakeBatchPlot(sOutDir & sMonths(iDir - 1) & "." & Batch.oFmt.ToString, FnO, rMaxFraction, sString)
                    End If
                Next iDir

            End If

            'run the seasonal processing
            If Batch.bSeasonal Then

                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Seasonal processing")
                ' Four seasons as inclusive month ranges, e.g. 4 to 6 covers April, May and June;
                ' sSeason gives the matching label and file name.
                Dim iMi() As Short = {1, 4, 7, 10}
                Dim iMf() As Short = {3, 6, 9, 12}
                Dim sSeason() As String = {"Jan-Mar", "Apr-Jun", "Jul-Sep", "Oct-Dec"}

                'get the maximum fraction of data for all seasons
                PrintLine(FnO, String.Empty)
                PrintLine(FnO, "Getting maximum fraction of events along single direction ...")
                Dim rMaxFraction As Single = 0.0F
                For iFraction = 0 To iMi.GetUpperBound(0)
                    Dim iStart As Short = iMi(iFraction)
                    Dim iFinal As Short = iMf(iFraction)
                    BatchAnalyze(-999, ProcessingTypes.Seasonal, iStart, iFinal)
                    If BatchVariables.iPopulation > 0 Then rMaxFraction = Math.Max(rMaxFraction, BatchVariables.rMaxFraction)
                Next iFraction
                PrintLine(FnO, "Maximum (scaling) fraction of events is: " & rMaxFraction.ToString)

                'get the percentage increment
                If Batch.bOptimizeCircles Then rDeltaPercent = DefineDeltaPercentage(rMaxFraction)

                'now plot
                For iFraction = 0 To iMi.GetUpperBound(0)
                    iDelta += 1
                    My.Forms.frmBatch.pgbBatch.Value = iDelta
                    Dim iStart As Short = iMi(iFraction)
                    Dim iFinal As Short = iMf(iFraction)
                    PrintLine(FnO, String.Empty)
                    PrintLine(FnO, "Processing data for months " & iStart.ToString & " - " & iFinal.ToString & " (" & sSeason(iFraction) & ")")
                    BatchAnalyze(FnO, ProcessingTypes.Seasonal, iStart, iFinal)
                    If BatchVariables.iPopulation > 0 Then
                        Dim sString As String = sPrepareText(sSeason(iFraction))
                        MakeBatchPlot(sOutDir & sSeason(iFraction) & "." & Batch.oFmt.ToString, FnO, rMaxFraction, sString)
                    End If
                Next iFraction

            End If

            'log the end of processing
            oEnd = Now
            PrintLine(FnO, String.Empty)
            PrintLine(FnO, "Processing terminated at " & oEnd)
            ' The log is closed here on success and by the handler below on failure.
            FileClose(FnO)

            'reset cursor
            Cursor.Current = Cursors.Default

        Catch ex As Exception

            'reset cursor
            Cursor.Current = Cursors.Default
            ' Resets the cursor and closes the log before reporting, so a failure does not leave
            ' the wait cursor or an open file.
            FileClose(FnO)
            IssueErrorMessage("Error running batch processing." & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds, for one group of records, the joint table of direction sector by speed class and the
    ''' summary figures in BatchVariables, and writes them to log file iFn when iFn is above zero; a
    ''' handle of zero or below (the callers use -999) turns all logging off.
    ''' </summary>
    Public Sub BatchAnalyze(ByVal iFn As Integer,
                            ByVal oProcessingType As ProcessingTypes,
                            ByVal iValIni As Short,
                            ByVal iValEnd As Short)
        Dim sString As String
        Dim iDir As Short
        Dim iFraction As Short
        Dim iWD As Short
        Dim iWS As Short
        Dim iPrev As Integer
        Dim iPrevTot As Integer
        Dim iRecords As Integer
        Dim iCalms As Integer
        Dim rDir As Single
        Dim rPrevDir() As Single

        Try

            'init parameters
            ReDim BatchVariables.rCombinedEvents(Plot.iDirections - 1, iIntervals - 1) 'joint WSxWS table
            ' Assigning Nothing to these numeric fields sets them to zero; rPrev stays -999 if the
            ' group turns out to be empty.
            BatchVariables.iPopulation = Nothing
            BatchVariables.rAvg = Nothing
            BatchVariables.rMax = Nothing
            BatchVariables.rPrev = -999.0
            BatchVariables.rCalms = 0.0F

            'set up a zero joint table
            For iWD = 0 To Plot.iDirections - 1
                For iWS = 0 To iIntervals - 1
                    BatchVariables.rCombinedEvents(iWD, iWS) = Nothing
                Next iWS
            Next iWD

            'array for prevailing direction
            ReDim rPrevDir(0 To Plot.iDirections - 1)
            ' Sector edges are built as a running sum. With 16 directions rDir is 22.5,
            ' rPrevDir(0) starts at -11.25, so rPrevDir(1) is 11.25, rPrevDir(2) is 33.75 and so
            ' on up to rPrevDir(15) at 326.25.
            rDir = CSng(360.0 / Plot.iDirections)
            rPrevDir(0) = CSng(-rDir * 0.5)
            For iDir = 1 To Plot.iDirections - 1
                rPrevDir(iDir) = rPrevDir(iDir - 1) + CSng(rDir)
            Next iDir
            ' rPrevDir(0) held -rDir/2 only to seed the sum; it is then replaced by the wrapped
            ' lower edge of the north sector, 348.75 with 16 directions.
            rPrevDir(0) = CSng(360.0 - rDir * 0.5)

            'now rotate data
            For iRecords = 0 To DataInfo.iValidData - 1
                ' Applies the configured rotation and folds the result into 0 to 360, e.g. 350 +
                ' 20 = 370 becomes 10, and -10 becomes 350 because Int rounds down.
                DatiMeteo(iRecords).WDw = DatiMeteo(iRecords).WD + Other.Rotation
                DatiMeteo(iRecords).WDw = DatiMeteo(iRecords).WDw - Int(DatiMeteo(iRecords).WDw / 360.0F) * 360.0F
            Next iRecords

            'now find the Wind Class and Wind Sector
            iRecords = -1
            For iRecords = 0 To DataInfo.iValidData - 1
                ' bSkip is recomputed on every call, so a record excluded by the date filter is
                ' tested again for each group.
                DatiMeteo(iRecords).bSkip = False

                'check date time filter
                If bUseDateTime And DateTimeFilter.bApply Then
                    ' The date filter only marks the record; the group tests below still run first
                    ' and can drop it with Continue For.
                    DatiMeteo(iRecords).bSkip = bApplyDateTimeFilter(DatiMeteo(iRecords).iYear, DatiMeteo(iRecords).iMonth, DatiMeteo(iRecords).iDay, DatiMeteo(iRecords).iHour, DatiMeteo(iRecords).DT)
                End If

                'check data according to processing type
                If oProcessingType = ProcessingTypes.Hourly Then
                    ' Initial-hour grouping keeps records whose hour equals iValIni, whatever
                    ' their minutes.
                    If Batch.bInitialHour Then
                        If DatiMeteo(iRecords).iHour <> iValIni Then Continue For
                    ElseIf Batch.bFinalHour Then
                        ' Final-hour grouping keeps readings that end at hour iValIni: exactly
                        ' hh:00 of that hour or any time after the full hour in the hour before,
                        ' e.g. for hour 0 that is 00:00 or 23:01 to 23:59.
                        Dim bToBeUsed As Boolean = False
                        If DatiMeteo(iRecords).iHour = iValIni And DatiMeteo(iRecords).iMinute = 0 Then
                            bToBeUsed = True
                        Else
                            Dim iHf As Short = iValIni - 1
                            If iHf < 0 Then iHf = 23
                            If DatiMeteo(iRecords).iHour = iHf And DatiMeteo(iRecords).iMinute > 0 Then bToBeUsed = True
                        End If
                        If Not bToBeUsed Then Continue For
                    ElseIf Batch.bClosestHour Then
                        ' Closest-hour grouping keeps times within half an hour of iValIni, e.g.
                        ' for hour 5 from 04:31 to 05:30; the hour before wraps from 0 to 23.
                        Dim bToBeUsed As Boolean = False
                        Dim iHf As Short = iValIni - 1
                        If iHf < 0 Then iHf = 23
                        If (DatiMeteo(iRecords).iHour = iHf And DatiMeteo(iRecords).iMinute > 30) Or
                           (DatiMeteo(iRecords).iHour = iValIni And DatiMeteo(iRecords).iMinute <= 30) Then bToBeUsed = True
                        If Not bToBeUsed Then Continue For
                    End If

                ElseIf oProcessingType = ProcessingTypes.ThreeHours Then
                    ' Three-hour blocks keep hours from iValIni to iValEnd inclusive; blocks never
                    ' cross midnight.
                    If DatiMeteo(iRecords).iHour < iValIni Or DatiMeteo(iRecords).iHour > iValEnd Then Continue For

                ElseIf oProcessingType = ProcessingTypes.Monthly Then
                    If DatiMeteo(iRecords).iMonth <> iValIni Then Continue For

                ElseIf oProcessingType = ProcessingTypes.Seasonal Then
                    ' Seasons keep months from iValIni to iValEnd inclusive.
                    If DatiMeteo(iRecords).iMonth < iValIni Or DatiMeteo(iRecords).iMonth > iValEnd Then Continue For

                End If

                'if we are here, process data
                If Not DatiMeteo(iRecords).bSkip Then

                    'total records
                    iPrev += 1

                    'remove the calms
                    If Calms.bUse And DatiMeteo(iRecords).WS <= Calms.rThreshols Then
                        ' Calms are counted apart and leave the loop before they are classified,
                        ' so they never enter the joint table, iPopulation or the average.
                        BatchVariables.rCalms += 1.0F
                        Continue For
                    End If

                    'is it N?
                    If DatiMeteo(iRecords).WDw > rPrevDir(0) And DatiMeteo(iRecords).WDw <= 360.0 Then
                        ' Sector 0 straddles north: directions above rPrevDir(0) up to 360, or at
                        ' most rPrevDir(1), belong to it, i.e. above 348.75 or up to 11.25 with 16
                        ' sectors.
                        iDir = 0
                    ElseIf DatiMeteo(iRecords).WDw <= rPrevDir(1) Then
                        iDir = 0
                    ElseIf DatiMeteo(iRecords).WDw > rPrevDir(Plot.iDirections - 1) And DatiMeteo(iRecords).WDw <= rPrevDir(0) Then
                        ' Between the last edge and the wrapped north edge, e.g. (326.25, 348.75]
                        ' with 16 sectors, a record goes to the last sector.
                        iDir = CShort(Plot.iDirections - 1)
                    Else
                        ' The remaining sectors are searched by their edges, each range open below
                        ' and closed above.
                        For iFraction = 1 To Plot.iDirections - 2
                            If DatiMeteo(iRecords).WDw > rPrevDir(iFraction) And DatiMeteo(iRecords).WDw <= rPrevDir(iFraction + 1) Then
                                iDir = iFraction
                                Exit For
                            End If
                        Next iFraction
                    End If

                    'now find wind speed class
                    iWS = -999
                    ' bGE chooses classes closed at the lower bound instead of the upper one. The
                    ' loop does not stop at a match, so with overlapping ranges the last class
                    ' wins; a speed that fits no class leaves iWS at -999, and the record is left
                    ' out of the table and the statistics.
                    If bGE Then
                        For iFraction = 0 To iIntervals - 1
                            If DatiMeteo(iRecords).WS >= Ranges(iFraction).InitialValue And
                               DatiMeteo(iRecords).WS < Ranges(iFraction).FinalValue Then iWS = iFraction
                        Next iFraction
                    Else
                        For iFraction = 0 To iIntervals - 1
                            If DatiMeteo(iRecords).WS > Ranges(iFraction).InitialValue And
                               DatiMeteo(iRecords).WS <= Ranges(iFraction).FinalValue Then iWS = iFraction
                        Next iFraction
                    End If

                    'select a proper direction
                    If iWS >= 0 Then
                        ' rMax starts at zero, so it ends up as the largest speed among the
                        ' classified records; rAvg holds a sum until it is divided below.
                        BatchVariables.rCombinedEvents(iDir, iWS) += 1.0F
                        BatchVariables.iPopulation += 1
                        BatchVariables.rMax = Math.Max(BatchVariables.rMax, DatiMeteo(iRecords).WS)
                        BatchVariables.rAvg += DatiMeteo(iRecords).WS
                    End If

                End If

            Next iRecords

            'no data?
            If BatchVariables.iPopulation = 0 Then
                ' A zero fraction lets RunBatch skip empty groups both in its maximum search and
                ' when plotting; the other statistics keep their reset values.
                BatchVariables.rMaxFraction = 0.0F
                If iFn > 0 Then
                    sString = "There are no data for the current processing."
                    PrintLine(iFn, sString)
                    PrintLine(iFn, String.Empty)
                End If
                Exit Sub
            End If

            'return average wind speed
            BatchVariables.rAvg /= BatchVariables.iPopulation

            'return preeminent direction
            iDir = 0
            ' With rAvg now a mean, the sector whose speed classes hold the most events is sought;
            ' the strict comparison keeps the lowest-numbered sector on ties.
            iPrevTot = 0
            For iCalms = 0 To Plot.iDirections - 1

                'sum events for a direction
                iPrev = 0
                For iWS = 0 To iIntervals - 1
                    iPrev += BatchVariables.rCombinedEvents(iCalms, iWS)
                Next

                'is it the preeminent one?
                If iPrev > iPrevTot Then
                    iPrevTot = iPrev
                    iDir = iCalms
                End If

            Next iCalms
            ' Reports the centre of the winning sector, e.g. with 16 sectors sector 1 gives 11.25
            ' + 11.25 = 22.5, and sector 0 gives 348.75 + 11.25 = 360.
            BatchVariables.rPrev = CSng(rPrevDir(iDir) + 0.5 * rDir)

            'store fraction
            BatchVariables.rMaxFraction = CSng(iPrevTot) / BatchVariables.iPopulation

            'if required print out a report on the processed data
            If iFn > 0 Then
                PrintLine(iFn, "Number of data: " & BatchVariables.iPopulation.ToString)
                PrintLine(iFn, "Average value: " & BatchVariables.rAvg.ToString)
                PrintLine(iFn, "Maximum value: " & BatchVariables.rMax.ToString)
                PrintLine(iFn, "Prevailing direction: " & BatchVariables.rPrev.ToString)
                PrintLine(iFn, "Events in prevailing direction: " & iPrevTot.ToString)
                PrintLine(iFn, "Fraction of data in prevailing direction: " & BatchVariables.rMaxFraction.ToString)
            End If

        Catch ex As Exception

            ' On failure the log handle passed in is closed here, so the caller's handle is no
            ' longer open.
            If iFn > 0 Then FileClose(iFn)
            IssueErrorMessage("Error analyzing data for batch." & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Configures a new clsBatchWindRose from the global plot settings, the module's speed-class
    ''' arrays and the current BatchVariables, then has it draw one image to sFile. rScalingFraction
    ''' is the largest prevailing fraction of the whole grouping, so all images of a grouping share
    ''' one scale.
    ''' </summary>
    Private Sub MakeBatchPlot(ByVal sFile As String,
                              ByVal iFileHandle As Integer,
                              ByVal rScalingFraction As Single,
                              ByVal sText As String)
        Dim oBatchWR As clsBatchWindRose

        'define a new batch wind rose
        oBatchWR = New clsBatchWindRose

        'initialize it
        oBatchWR.FileHandle = -999

        'set the output file name and format
        oBatchWR.File = sFile
        oBatchWR.FileFormat = Batch.oFmt

        'set the background color for the plot
        oBatchWR.BackgroundColor = PlotBackgroundColor

        'image height
        oBatchWR.ImageHeight = Batch.iImageHeight

        'set the scaling factor for population...
        oBatchWR.rScalingFraction = rScalingFraction

        'set calms features
        oBatchWR.CalmsCircle = Calms.bCircle
        oBatchWR.CalmsColor = Calms.Color

        'set inner circle draw and properties
        oBatchWR.bInnerCircleDraw = InnerCircle.bDraw
        oBatchWR.rInnerCirclePercentRadius = InnerCircle.rPercentRadius
        oBatchWR.lInnerCircleBorderColor = InnerCircle.BorderColor
        oBatchWR.lInnerCircleFillColor = InnerCircle.FillColor

        'set number of directions and speeds
        oBatchWR.Directions = Plot.iDirections
        oBatchWR.Speeds = iIntervals

        'define legend characteristics
        oBatchWR.ShowLegend = Batch.bShowlegend
        oBatchWR.ShowLegendPercentages = Batch.bLegendPercentages
        oBatchWR.LegendDecimals = LegendaPlot.iDecimals

        'batch title characteristics
        oBatchWR.FontSize = Batch.iFontSize
        oBatchWR.SquareSize = Batch.rSquareSize

        'text for data information
        If Batch.bDataInformation Then
            oBatchWR.Text = sText
        Else
            oBatchWR.Text = String.Empty
        End If

        'required aspect ratio
        If Batch.bShowlegend Or Batch.bDataInformation Then
            ' The wider 4:3 frame is used whenever a legend or the data text needs room beside the
            ' rose; otherwise the image is square.
            oBatchWR.AspectRatio = CSng(4.0 / 3.0)
        Else
            oBatchWR.AspectRatio = 1.0F
        End If

        'if requested include the legend in the first plot
        Dim sLegendFile As String
        sLegendFile = String.Empty
        ' When the legend is not drawn inside the plots, it goes once, with the first image of the
        ' run, into a separate bitmap named with the prefix, e.g. St1Legend.bmp.
        If bFirstTime And Batch.bShowlegend = False Then sLegendFile = Batch.sOutputDirectory & IO.Path.DirectorySeparatorChar & Batch.sPrefix & "Legend.bmp"
        oBatchWR.LegendFile = sLegendFile

        'set output information
        oBatchWR.CalmsNumber = CInt(BatchVariables.rCalms)
        ' Calm and classified counts come from the group just analysed; the calm count is held as
        ' Single and converted here.
        oBatchWR.DataNumber = BatchVariables.iPopulation

        'set roses features
        oBatchWR.RoseType = CShort(Plot.bNoSpaces)
        oBatchWR.WSLower = rInitialVal
        oBatchWR.WSUpper = rFinalVal
        oBatchWR.WindColors = oFillColor
        ' BatchAnalyze allocates rCombinedEvents anew with ReDim on every call, so this is the
        ' current group's table.
        oBatchWR.JointOccurrencies = BatchVariables.rCombinedEvents

        'set percent circles features
        oBatchWR.PercentCircles = Circles.bDraw
        oBatchWR.PercentCirclesColor = Circles.CirclesColor
        oBatchWR.LabelsPercentageCirclesAngle = Circles.rLabelsAngle
        oBatchWR.NumberOfCirclesDefined = Circles.bFixedNumber
        oBatchWR.NumberOfCircles = Circles.iPercentCircles
        oBatchWR.DeltaPercent = rDeltaPercent
        oBatchWR.Width = Circles.iWidth
        oBatchWR.Style = Circles.sStyle
        oBatchWR.DashLength = Circles.iDashLength
        oBatchWR.SpaceLength = Circles.iSpaceLength
        oBatchWR.CardinalPoints = Circles.bDrawCardinals
        oBatchWR.CardinalPointsNumber = Circles.iCardinalPoints
        oBatchWR.CardinalLabels = Circles.sCardinalLabels
        oBatchWR.CardinalBold = Circles.bCardinalBold
        oBatchWR.CardinalColor = Circles.CardinalColor
        oBatchWR.DrawAbove = Circles.bDrawAboveAll

        'draw percent circle's lines
        oBatchWR.bDrawLines = Circles.bDrawLines
        oBatchWR.LineWidth = Circles.iLineWidth
        oBatchWR.LineStyle = Circles.sLineStyle
        oBatchWR.LineDashLength = Circles.iLineDashLength
        oBatchWR.LineSpaceLength = Circles.iLineSpaceLength
        oBatchWR.LineColor = Circles.LineColor

        'get the rades according to percent circles
        oBatchWR.GetRadiuses()

        'set only if data requested to be plotted
        If Circles.bDraw Then

            'get increments for the number of checks and max
            Dim rIncreCircle As Single = oBatchWR.MaxRadius / BatchVariables.iPopulation

            'percent labeling
            Dim sPercentFormat As String = "0.0%"

            'set percent labeling
            oBatchWR.PercentLabelFormat = sPercentFormat
            ' The label value is the plot's MaxRadius divided by the group's record count;
            ' MaxRadius is read only after GetRadiuses has run above.
            oBatchWR.PercentMaxLabel = rIncreCircle

        End If

        'windrose outline
        oBatchWR.Outline = WindRoseOutline.bOutline
        oBatchWR.OutlineWidth = WindRoseOutline.iWidth
        oBatchWR.OutlineColor = WindRoseOutline.OutlineColor

        'and plot the windrose
        oBatchWR.PlotWindRose()
        ' Cleared only after a successful draw, so the legend file goes with the first image
        ' actually produced.
        bFirstTime = False

        'eliminate oBatchWR and free up memory
        If Not oBatchWR Is Nothing Then oBatchWR = Nothing

    End Sub

    ''' <summary>
    ''' Picks a circle spacing from the largest prevailing fraction, one step per tenth: e.g. 0.27
    ''' gives index 2 and a spacing of 5, while 0.95 or 1.0 gives index 9 (10 is capped to 9) and
    ''' 20.
    ''' </summary>
    Private Function DefineDeltaPercentage(ByVal rMaxFraction As Single) As Single
        Dim iIndex As Byte
        Dim rDeltaVal() As Single = {2.0F, 4.0F, 5.0F, 8.0F, 9.0F, 10.0F, 12.0F, 15.0F, 20.0F, 20.0F}

        iIndex = CByte(Int(rMaxFraction * 10))
        iIndex = CByte(Math.Min(iIndex, CByte(9)))
        DefineDeltaPercentage = rDeltaVal(iIndex)

    End Function

    ''' <summary>
    ''' Builds the multi-line caption for one image from the current BatchVariables, so it must be
    ''' called after BatchAnalyze for the same group; it has no trailing text after the last line
    ''' break.
    ''' </summary>
    Private Function sPrepareText(ByVal sTitle As String) As String
        sPrepareText = sTitle & vbCrLf
        sPrepareText &= "Number of data: " & BatchVariables.iPopulation.ToString & vbCrLf
        sPrepareText &= "Number of calms: " & BatchVariables.rCalms.ToString("0") & vbCrLf
        sPrepareText &= "Average value: " & BatchVariables.rAvg.ToString("0.0") & vbCrLf
        sPrepareText &= "Maximum value: " & BatchVariables.rMax.ToString("0.0") & vbCrLf
        sPrepareText &= "Prevailing direction: " & BatchVariables.rPrev.ToString & vbCrLf
    End Function

    ''' <summary>
    ''' Results of one BatchAnalyze call, reset at the start of each call.
    ''' </summary>
    Structure BatchVariables_type
        ''' <summary>
        ''' Indexed by (direction sector, speed class), sized from Plot.iDirections and iIntervals.
        ''' </summary>
        Dim rCombinedEvents(,) As Single        'Joint table of events
        Dim rAvg As Single                      'average wind speed
        Dim rMax As Single                      'max wind speed
        Dim rPrev As Single                     'prevailing direction
        Dim rCalms As Single                    'number of calms
        ''' <summary>
        ''' Counts records that passed the filters, were not calms and fell into a speed class.
        ''' </summary>
        Dim iPopulation As Integer              'total number of records
        ''' <summary>
        ''' Events in the prevailing sector divided by iPopulation, from 0 to 1, or 0 for an empty
        ''' group.
        ''' </summary>
        Dim rMaxFraction As Single              'fraction of max direction events
    End Structure

End Module
