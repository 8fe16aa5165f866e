' Builds a wind-rose summary report and a wind-erosion emission estimate, both written into an
' output file the caller has already opened. WriteSummary copies a user template file line by line
' and passes each line through ProcessTags, which swaps placeholder tags for statistics taken from
' the module's direction tables, sorted data and data counts. WindErosion sums an erosion term
' over the meteorological records, scales it into four particle-size factors stored in rErosionEF,
' and writes them to the report and to the notes.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module modWindRose
    ''' <summary>
    ''' iFn must already be open for output. The template gets its own handle from FreeFile. If the
    ''' template is missing, only an explanatory message is written.
    ''' </summary>
    Public Sub WriteSummary(ByRef iFn As Short)
        Dim fn As Short = FreeFile()
        Try
            Dim sTag As String = String.Empty
            Dim sOUT As String = String.Empty
            PrintLine(iFn, "*******")
            PrintLine(iFn, "Summary")
            PrintLine(iFn, "*******")
            PrintLine(iFn, String.Empty)
            ' Returning here, before the template is opened, leaves nothing to close.
            If (File.Exists(Other.sFSummary) = False) Then
                PrintLine(iFn, "Unable to write summary because user template does not exist.")
                PrintLine(iFn, "User template is: " & Trim(Other.sFSummary))
                PrintLine(iFn, String.Empty)
                Exit Sub
            End If

            FileOpen(fn, Other.sFSummary, OpenMode.Input)
            Do Until EOF(fn)
                sTag = LineInput(fn)
                ' ProcessTags recomputes every statistic for each template line. If it fails, it
                ' reports the error and leaves sOUT holding whatever it held before.
                ProcessTags(sTag, sOUT)
                PrintLine(iFn, sOUT)
            Loop
            FileClose(fn)
        Catch ex As Exception
            ' Closing in the handler releases the template handle when reading or printing throws
            ' partway through.
            FileClose(fn)
            IssueErrorMessage("Error writing summary." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills iD so that iD(n) holds the replacement text for sTags(n), then substitutes those
    ''' values into sLineIN.
    ''' </summary>
    Public Sub ProcessTags(ByRef sLineIN As String, ByRef sLineOUT As String)
        Try
            Dim sLine As String
            Dim i, j, k, s, iCol As Short
            Dim iLast As Integer
            Dim iE(), [iS]() As Integer
            Dim iD(0 To 23) As String
            ' Labels run clockwise from north. Any direction count other than 16 or 8 fills only
            ' the first four labels.
            Dim sDir(0 To Plot.iDirections - 1) As String
            If Plot.iDirections = 16 Then
                sDir(0) = "N"
                sDir(1) = "NNE"
                sDir(2) = "NE"
                sDir(3) = "ENE"
                sDir(4) = "E"
                sDir(5) = "ESE"
                sDir(6) = "SE"
                sDir(7) = "SSE"
                sDir(8) = "S"
                sDir(9) = "SSW"
                sDir(10) = "SW"
                sDir(11) = "WSW"
                sDir(12) = "W"
                sDir(13) = "WNW"
                sDir(14) = "NW"
                sDir(15) = "NNW"
            ElseIf Plot.iDirections = 8 Then
                sDir(0) = "N"
                sDir(1) = "NE"
                sDir(2) = "E"
                sDir(3) = "SE"
                sDir(4) = "S"
                sDir(5) = "SW"
                sDir(6) = "W"
                sDir(7) = "NW"
            Else
                sDir(0) = "N"
                sDir(1) = "E"
                sDir(2) = "S"
                sDir(3) = "W"
            End If

            ' The order of these 24 tags must match the iD indices assigned below.
            Dim sTags() As String = Split("WR_TOTDATA,WR_VALDATA,WR_PCTDATAVAL,WR_W100,WR_W95,WR_W50,WR_DMAX01,WR_DMAX02,WR_DMAX03,WR_DMAXPCT01,WR_DMAXPCT02,WR_DMAXPCT03,WR_WMAX01,WR_WMAX02,WR_WMAX03,WR_WMAXDIR01,WR_WMAXDIR02,WR_WMAXDIR03,WR_WAVE01,WR_WAVE02,WR_WAVE03,WR_WAVEDIR01,WR_WAVEDIR02,WR_WAVEDIR03", ",")
            iD(0) = DataInfo.iTotalData.ToString
            iD(1) = DataInfo.iValidData.ToString
            iD(2) = Format(DataInfo.iValidData / DataInfo.iTotalData * 100, "0.000")
            ' vSortedData is read at the last filtered entry and at 95% and 50% of that index. The
            ' Double index is rounded to an Integer: with 200 entries, iLast is 199, so the
            ' indices are 199, 189 (from 189.05) and 100 (from 99.5, rounded to even).
            iLast = DataInfo.iFilteredData - 1
            iD(3) = CSng(vSortedData(iLast)).ToString("E3")
            iD(4) = CSng(vSortedData(iLast * 0.95)).ToString("E3")
            iD(5) = CSng(vSortedData(iLast * 0.5)).ToString("E3")

            ' Total events per direction, summed over every class in rCombinedEvents.
            ReDim iE(0 To Plot.iDirections - 1)
            ReDim [iS](0 To Plot.iDirections - 1)
            For i = 0 To Plot.iDirections - 1
                iE(i) = 0
                For j = 0 To iIntervals - 1
                    iE(i) = iE(i) + rCombinedEvents(i, j)
                Next
            Next

            For i = 0 To Plot.iDirections - 1
                [iS](i) = iE(i)
            Next
            ' The sorted ascending copy puts the three largest totals at the end, while iE keeps
            ' them in direction order for matching.
            Array.Sort([iS])

            'max 3 freqs
            iCol = 6
            ' Each of the top three totals is matched back to its direction(s). A total equal to
            ' the one just handled is skipped, because its tied directions were already listed on
            ' the earlier pass. Example: totals 50, 50, 30 fill iD(6) and iD(7) with both
            ' 50-directions, skip the second 50, then give iD(8) the 30-direction. iCol stops at
            ' 9.
            For i = Plot.iDirections - 1 To Plot.iDirections - 3 Step -1
                For j = 0 To Plot.iDirections - 1
                    If iCol = 9 Then Exit For
                    If [iS](i) = iE(j) AndAlso (i = Plot.iDirections - 1 OrElse [iS](i) <> [iS](i + 1)) Then
                        iD(iCol) = sDir(j)
                        iCol = iCol + 1
                    End If
                Next
            Next

            ' Shares are relative to iFilteredData, not to the event sum, and use the named
            ' "Scientific" format.
            iD(9) = Format(CSng([iS](Plot.iDirections - 1) / DataInfo.iFilteredData * 100), "Scientific")
            iD(10) = Format(CSng([iS](Plot.iDirections - 2) / DataInfo.iFilteredData * 100), "Scientific")
            iD(11) = Format(CSng([iS](Plot.iDirections - 3) / DataInfo.iFilteredData * 100), "Scientific")

            ' Sorted ascending, so the last three elements are the three highest maximum speeds.
            Dim f(0 To Plot.iDirections - 1) As Object
            For i = 0 To Plot.iDirections - 1
                f(i) = rMaximumSpeed(i)
            Next
            Array.Sort(f)
            iD(12) = CType(f(Plot.iDirections - 1), Single).ToString("f3")
            iD(13) = CType(f(Plot.iDirections - 2), Single).ToString("f3")
            iD(14) = CType(f(Plot.iDirections - 3), Single).ToString("f3")
            ' Same tie-skipping match as above. j caps the listed directions at three, filling
            ' iD(15) to iD(17).
            iCol = 15
            j = 0
            For i = Plot.iDirections - 1 To Plot.iDirections - 3 Step -1
                For k = 0 To Plot.iDirections - 1
                    If j = 3 Then Exit For
                    If (f(i) = rMaximumSpeed(k)) AndAlso (i = Plot.iDirections - 1 OrElse f(i) <> f(i + 1)) Then
                        j = j + 1
                        iD(iCol) = sDir(k)
                        iCol = iCol + 1
                    End If
                Next
            Next

            ' The same top-three procedure is repeated for average speeds, filling iD(18) to
            ' iD(23).
            ReDim f(0 To Plot.iDirections - 1)
            For i = 0 To Plot.iDirections - 1
                f(i) = rAverageSpeed(i)
            Next
            Array.Sort(f)
            iD(18) = CType(f(Plot.iDirections - 1), Single).ToString("f3")
            iD(19) = CType(f(Plot.iDirections - 2), Single).ToString("f3")
            iD(20) = CType(f(Plot.iDirections - 3), Single).ToString("f3")
            iCol = 21
            j = 0
            For i = Plot.iDirections - 1 To Plot.iDirections - 3 Step -1
                For k = 0 To Plot.iDirections - 1
                    If j = 3 Then Exit For
                    If (f(i) = rAverageSpeed(k)) AndAlso (i = Plot.iDirections - 1 OrElse f(i) <> f(i + 1)) Then
                        j = j + 1
                        iD(iCol) = sDir(k)
                        iCol = iCol + 1
                    End If
                Next
            Next

            sLine = sLineIN
            ' InStr is called once per tag, so only the first occurrence of each tag in a line is
            ' replaced.
            For i = 0 To 23
                s = InStr(1, sLine, sTags(i))
                If s > 0 Then
                    ' A tag at position 1 has no prefix to keep, so the value starts the line.
                    If s > 1 Then
                        sLine = Mid(sLine, 1, s - 1) & iD(i) & Mid(sLine, s + Len(sTags(i)))
                    Else
                        sLine = iD(i) & Mid(sLine, s + Len(sTags(i)))
                    End If
                End If
            Next

            sLineOUT = sLine
        Catch ex As Exception
            IssueErrorMessage("Error processing summary tags." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Totals an erosion term over the records, stores the four size fractions in rErosionEF, sets
    ''' lDisturbingEvents, and appends the results to file fn and to the notes.
    ''' </summary>
    Public Sub WindErosion(ByVal fn As Integer)
        'emission factor for fine wind erosion is EF = 1.9 (s / 1.5)(365-p / 235)f (g / m2)

        'For industrial sources EF = 58 (u* - ut*)^2 + 25(u* - ut*)

        'where:

        'u* = the surface friction velocity (m / sec)
        '     calculated from surface roughness height and extrapolated from measured
        '     or assumed wind speed, and
        '     4.0 can be substituted for U* in most regularly graded areas.
        'ut* = the threshold friction velocity(m / sec) which is the friction velocity at which
        '     the dust-generating process is initiated.If U* is not known, a default value of 12
        '     may be used for U*.

        'Threshold friction velocity values for potential windblown sources have been estimated to be as follows:

        'Source TSP (m / sec)
        'Overburden 1.02
        'Scraper loading area 1.33
        'Scraper unloading area 0.55
        'Niddle train loading area 1.12
        'Niddle train unloading area 0.97
        'Open storage pill(continuously loading) 0.62
        'Active storage pile 0.54
        Try
            Dim fE, fTau0, fTaut, fTotalE As Single
            ' Other.iMaterial indexes this table and must lie in 0 to 6.
            Dim iErosionThresholds() As Single = {1000.0F, 1.02F, 1.33F, 0.55F, 1.12F, 0.62F, 0.54F}
            ' Fractions of the total for PM30, PM15, PM10 and PM2.5, in that order, matching the
            ' rErosionEF slots printed below.
            Dim iErosionPercent() As Single = {1.0F, 0.6F, 0.5F, 0.075F}
            Dim i As Integer

            fTotalE = 0
            lDisturbingEvents = 0

            ' Only the first iValidData records are scanned, and records flagged bSkip are
            ' ignored.
            For i = 0 To DataInfo.iValidData - 1
                If (DatiMeteo(i).bSkip) Then Continue For
                ' Example: WS = 10 gives fTau0 = 12 and 0.053 * 12 = 0.636. With iMaterial 3
                ' (0.55) the excess is 0.086, so fE = 58 * 0.007396 + 25 * 0.086 ≈ 2.579.
                fTau0 = 1.2 * DatiMeteo(i).WS
                fTaut = CSng(0.053 * fTau0) - iErosionThresholds(Other.iMaterial)
                ' A zero or negative excess adds no emission and is not counted as a disturbing
                ' event.
                If (fTaut <= 0) Then Continue For
                lDisturbingEvents = lDisturbingEvents + 1
                ' PM30 (g/m2) = f(ust-utst) (g/m2) for industrial wind erosion
                fE = 58 * fTaut * fTaut + 25 * fTaut
                fTotalE = fTotalE + fE
            Next

            ' Example: a total of 2.579 gives a PM10 factor of 0.5 * 2.579 ≈ 1.29.
            For i = 0 To 3
                rErosionEF(i) = iErosionPercent(i) * fTotalE
            Next i

            ' Appended to the caller's open file; it is not closed here.
            PrintLine(fn, String.Empty)
            PrintLine(fn, "***********************************************")
            PrintLine(fn, "Emission factor (g/m2) due to wind erosion")
            PrintLine(fn, "calculated using the AP42 methodology")
            PrintLine(fn, "(chapter 13.2.5 Industrial wind erosion).")
            PrintLine(fn, " Multiply the emission factor and the")
            PrintLine(fn, "exposed surface to get the total emissions over")
            PrintLine(fn, "the period.")
            PrintLine(fn, "Assumptions:")
            PrintLine(fn, "1) Wind speed units are m/s")
            PrintLine(fn, "2) Anemometer height is 10 m above ground")
            PrintLine(fn, "3) Almost flat pile (height/base < 0.2)")
            PrintLine(fn, "***********************************************")

            PrintLine(fn, "Material: " & Other.sMaterial)
            PrintLine(fn, "Number of disturbing events: " & lDisturbingEvents.ToString)
            PrintLine(fn, "Emission factor for PM30  (g/m2): " & rErosionEF(0).ToString("e3"))
            PrintLine(fn, "Emission factor for PM15  (g/m2): " & rErosionEF(1).ToString("e3"))
            PrintLine(fn, "Emission factor for PM10  (g/m2): " & rErosionEF(2).ToString("e3"))
            PrintLine(fn, "Emission factor for PM2.5 (g/m2): " & rErosionEF(3).ToString("e3"))

            ' The same figures go to the notes, so both outputs show identical values.
            AddToNotes("Erosion material: " & Other.sMaterial & vbCrLf)
            AddToNotes("Number of disturbing events: " & lDisturbingEvents.ToString & vbCrLf)
            AddToNotes("Emission factor for PM30  (g/m2): " & rErosionEF(0).ToString("e3") & vbCrLf)
            AddToNotes("Emission factor for PM15  (g/m2): " & rErosionEF(1).ToString("e3") & vbCrLf)
            AddToNotes("Emission factor for PM10  (g/m2): " & rErosionEF(2).ToString("e3") & vbCrLf)
            AddToNotes("Emission factor for PM2.5 (g/m2): " & rErosionEF(3).ToString("e3") & vbCrLf)
            AddToNotes(vbCrLf)

        Catch ex As Exception
            ' A failure mid-loop is only reported. rErosionEF and lDisturbingEvents may then hold
            ' partial results.
            IssueErrorMessage("Error calculating wind erosion." & vbCrLf & ex.Message)
        End Try
    End Sub

End Module
