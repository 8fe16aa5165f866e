' Turns the computed wind statistics into output: a text block of plot notes, a DXF drawing of the
' rose built through clsDXF, and one bitmap merged from the on-screen plot pieces. It also wires
' the menu and toolbar commands for drawing, output, copy and save. MakeDXF reads shared form
' state filled by earlier plotting: Plot, Scales, Circles, Ranges, the per-direction speed arrays
' and rCombinedEvents. It writes the DXF sections in the fixed order header, tables, blocks,
' entities. Only when a DXF build succeeds does it call EnableAfterPlot, which turns on the
' export, copy, save and print commands, and set bDXF_Ok.
Imports System.Math
Imports System.Drawing
Imports System.IO.File
Imports System.Drawing.Imaging
Imports System.Data.OleDb

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the DXF writer from the latest MakeDXF run. Each run replaces it just before the
    ''' header is written, but an early exit for an unsupported plot type leaves the previous
    ''' instance in place.
    ''' </summary>
    Private oDXF As clsDXF

    ''' <summary>
    ''' Declared WithEvents so the Click handlers below can bind through Handles clauses;
    ''' EnableAfterPlot switches these items on.
    ''' </summary>
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DXFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SHPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Builds the notes text with one line per enabled entry, in fixed order: total, valid, calms,
    ''' average, maximum, prevailing direction. Every entry after the total is prefixed with vbCrLf,
    ''' so when the total is hidden the text starts with a line break. If nothing is enabled the
    ''' result is an empty string.
    ''' </summary>
    Private Function PrepareTextNotes() As String

        PrepareTextNotes = String.Empty

        If NotesPlot.TotalData.bShow Then
            PrepareTextNotes = PrepareTextNotes & NotesPlot.TotalData.sText & Space(1) & DataInfo.iTotalData.ToString
        End If

        ' The valid-data, average and maximum entries appear only when bHourly is set, whatever
        ' their bShow flags say.
        If NotesPlot.ValidData.bShow And bHourly Then
            If NotesPlot.ValidData.bPercent Then
                ' NO ROUND On PERCENTAGES !
                Dim fPercent As Single = (CSng(DataInfo.iValidData) / CSng(DataInfo.iTotalData)) * 100
                ' The valid percentage is taken over all records: 870 valid out of 1000 total with
                ' iDecimals 2 gives "87.00". Because the division is done in Single, a zero total
                ' yields infinity or NaN text rather than an exception.
                Dim Fmt As String = "f" & NotesPlot.ValidData.iDecimals.ToString
                PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.ValidData.sText & Space(1) & fPercent.ToString(Fmt)
            Else
                PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.ValidData.sText & Space(1) & DataInfo.iValidData.ToString
            End If
        End If

        If Calms.bUse And NotesPlot.Calms.bShow Then
            If NotesPlot.Calms.bPercent Then
                ' NO ROUND On PERCENTAGES !
                Dim fPercent As Single = (CSng(Calms.iNumber) / CSng(DataInfo.iFilteredData)) * 100
                ' The calms percentage uses iFilteredData, not iTotalData, as its base. This is
                ' the same base MakeDXF uses for the rose percentages.
                Dim Fmt As String = "f" & NotesPlot.Calms.iDecimals.ToString
                PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.Calms.sText & Space(1) & fPercent.ToString(Fmt)
            Else
                PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.Calms.sText & Space(1) & Calms.iNumber.ToString
            End If
        End If

        If NotesPlot.AverageValue.bShow And bHourly Then
            ' ROUND
            Dim Fmt As String = "f" & NotesPlot.AverageValue.iDecimals.ToString
            ' The fixed-decimal format rounds, so 12.346 with iDecimals 2 becomes "12.35".
            PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.AverageValue.sText & Space(1) & DataInfo.rAverageData.ToString(Fmt)
        End If

        If NotesPlot.MaximumValue.bShow And bHourly Then
            ' ROUND
            Dim Fmt As String = "f" & NotesPlot.MaximumValue.iDecimals.ToString
            PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.MaximumValue.sText & Space(1) & DataInfo.rMaximumData.ToString(Fmt)
        End If

        If NotesPlot.PrevailingDirection.bShow Then
            ' The prevailing direction uses default formatting and ignores any decimals setting.
            PrepareTextNotes = PrepareTextNotes & vbCrLf & NotesPlot.PrevailingDirection.sText & Space(1) & DataInfo.rPrevailingDirection.ToString
        End If

    End Function

    ''' <summary>
    ''' Builds the DXF wind rose in a 7000 by 7000 drawing centred at 3500,3500, using the results
    ''' already held in form state. Any exception is reported in a message box and leaves bDXF_Ok
    ''' False.
    ''' </summary>
    Private Sub MakeDXF()
        Try

            Dim rPercent As Single
            Dim i As Integer
            Dim sRose As String, iRose As Short, rRadius As Single
            Dim iDirection As Short, iInterval As Short
            ' Legend captions are rebuilt from Ranges on every call, one per speed interval,
            ' before the legend code further down reads them.
            ReDim LegendaPlot.Caption(iIntervals - 1)
            For iInterval = 0 To iIntervals - 1
                LegendaPlot.Caption(iInterval) = Ranges(iInterval).Caption
            Next iInterval
            LegendaPlot.iNumLivelli = iIntervals

            ' Classical rose
            If Not bHourly And (Plot.Type = Ptype.MMM Or Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays) Then ' E' per orari non acquisiti...
                ' Frequency input supports only the classical rose. Leaving here happens before
                ' oDXF is replaced, and it leaves bDXF_Ok and the menu states unchanged.
                Cursor.Current = Cursors.Default
                MessageBox.Show("Only classical roses can be plotted when input" & vbCrLf & "are given as frequencies. Modify the plot options.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim rScale As Single
            ' rScale converts data values into drawing units; wind-rose event counts and speed
            ' values use separate factors from Scales.
            If Plot.Type = Ptype.WindRose Then
                rScale = Scales.rWR
            Else
                rScale = Scales.rData
            End If

            ' Zoom e plot stampa
            Dim rZoom As Single = 1
            ' In percent mode rZoom converts event counts into percentages of the filtered data.
            ' With 200 filtered records rZoom is 0.5, so a stack of 40 events is drawn as 20. A
            ' zero count makes the division yield infinity.
            If Plot.Type = Ptype.WindRose And Scales.bScalePercent Then
                rZoom = 100 / DataInfo.iFilteredData 'Range 0 - 100%
            End If

            Dim rLabelsAngle As Single = Circles.rLabelsAngle * PI / 180
            ' The extremes start at ±1E30 so that the first direction always replaces them.
            Dim rMinMin As Single = 1.0E+30
            Dim rMinMax As Single = 1.0E+30
            Dim rMinAve As Single = 1.0E+30
            Dim rMaxMin As Single = -1.0E+30
            Dim rMaxMax As Single = -1.0E+30
            Dim rMaxAve As Single = -1.0E+30
            Dim RadiusSum(Plot.iDirections - 1) As Single
            Dim iMaxRadiusPercent As Single = 0
            ' A single pass gathers the min and max of each speed series across directions and
            ' builds RadiusSum, each direction's total of rCombinedEvents over all intervals.
            ' iMaxRadiusPercent keeps the largest running sum seen: events 3, 5 and 2 give a
            ' RadiusSum of 10.
            For iDirection = 0 To Plot.iDirections - 1
                rMinMin = Math.Min(rMinMin, rMinimumSpeed(iDirection))
                rMinMax = Math.Min(rMinMax, rMaximumSpeed(iDirection))
                rMinAve = Math.Min(rMinAve, rAverageSpeed(iDirection))
                rMaxMin = Math.Max(rMaxMin, rMinimumSpeed(iDirection))
                rMaxMax = Math.Max(rMaxMax, rMaximumSpeed(iDirection))
                rMaxAve = Math.Max(rMaxAve, rAverageSpeed(iDirection))
                ' raggio somma freq per settore
                RadiusSum(iDirection) = 0
                For iInterval = 0 To iIntervals - 1
                    RadiusSum(iDirection) = RadiusSum(iDirection) + rCombinedEvents(iDirection, iInterval)
                    iMaxRadiusPercent = Math.Max(iMaxRadiusPercent, RadiusSum(iDirection))
                Next iInterval
            Next iDirection

            ' A series whose smallest value is 0 is switched off in Plot itself, so the change
            ' carries over to later plots. The cursor drops to the default only while the message
            ' is on screen.
            If Plot.Type = Ptype.MMM And Plot.bMin Then
                If rMinMin = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Min values will be not plotted because null.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Plot.bMin = False
                    Cursor.Current = Cursors.WaitCursor
                End If
            End If
            If Plot.Type = Ptype.MMM And Plot.bMean Then
                If rMinAve = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Mean values will be not plotted because null.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Plot.bMean = False
                    Cursor.Current = Cursors.WaitCursor
                End If
            End If
            If Plot.Type = Ptype.MMM And Plot.bMax Then
                If rMinMax = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Max values will be not plotted because null.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Plot.bMax = False
                    Cursor.Current = Cursors.WaitCursor
                End If
            End If

            ' [1] Identifico il valore massimo: lo  prendo dalla scala oppure dal massimo valore misurato
            Dim rMedMaxValue As Single = 0
            ' rPercent is the top value the circles are labelled against. For the rose it is the
            ' longest stack as a percentage of filtered data (40 of 200 gives 20). Otherwise it is
            ' the largest value of the highest series still enabled. rMedMaxValue is that same
            ' maximum expressed in drawing units.
            If Plot.Type = Ptype.WindRose Then
                rPercent = (iMaxRadiusPercent / DataInfo.iFilteredData) * 100
                rMedMaxValue = iMaxRadiusPercent * rScale
            Else
                If Plot.Type = Ptype.MMM Then
                    If Plot.bMax Then
                        rPercent = rMaxMax
                    ElseIf Plot.bMean Then
                        rPercent = rMaxAve
                    Else
                        rPercent = rMaxMin
                    End If
                Else
                    rPercent = rMaxMax
                End If
                rMedMaxValue = rPercent * rScale
            End If
            ' Circle labels and the legend title use a text height of 5% of the zoomed outer
            ' radius.
            Dim rLabelsDist As Single = rMedMaxValue * rZoom * 0.05
            Dim rCalmsRadius As Single = 0
            ' The calms hole is either InnerCircle's percentage of the outer radius or a fixed 10%
            ' when only Calms.bCircle is set. Its radius is subtracted from the space available
            ' for the rings below.
            If InnerCircle.bDraw Then
                rCalmsRadius = rMedMaxValue * InnerCircle.rPercentRadius * 0.01
            ElseIf Calms.bCircle Then
                rCalmsRadius = rMedMaxValue * 0.1
            End If

            ' [2]  Calcolo centro origine e lunghezza circonferenze concentriche e dei settori
            Dim iCirclesNumber As Byte = 0
            ' Both arrays stay Nothing when circles are off or the count is 0; every later read of
            ' them is guarded by iCirclesNumber > 0.
            Dim rRadiusValues() As Single = Nothing
            Dim rPercentValues() As Single = Nothing
            If Circles.bDraw Then
                ' Calcolo percentuali e valori dei raggi cerchi rosa
                Dim rSum As Single = 0
                ' The circle count is either fixed or Int(rPercent / rDeltaPercent).
                ' iCirclesNumber is a Byte, so a result above 255 raises an overflow, which the
                ' Catch handles.
                If Circles.bFixedNumber Then
                    iCirclesNumber = Circles.iPercentCircles
                Else
                    If Plot.Type = Ptype.WindRose Then
                        iCirclesNumber = Int(rPercent / Circles.rDeltaPercent)
                    Else
                        iCirclesNumber = Int(rPercent / Circles.rDeltaPercent)
                    End If
                End If
                If iCirclesNumber > 0 Then
                    Dim rNewRadius As Single, rpercent2 As Single
                    For iOrd = 1 To iCirclesNumber
                        ' With a fixed count, circle k gets 1/k of the usable radius and 1/k of
                        ' rPercent, so 3 circles sit at full, half and a third. In delta mode,
                        ' rDeltaPercent 5 and rPercent 17 give 3 circles labelled 5, 10 and 15.
                        ' They sit at 5/17, 10/17 and 15/17 of (rMedMaxValue - rCalmsRadius) times
                        ' rZoom.
                        If Circles.bFixedNumber Then
                            ' Numero di cerchi specificato dall'utente
                            rNewRadius = ((rMedMaxValue - rCalmsRadius) / iOrd) * rZoom
                            rpercent2 = (rPercent / iOrd)
                        Else
                            ' Stesso intervallo percentuale per ogni cerchio
                            rSum = rSum + Circles.rDeltaPercent
                            rpercent2 = rSum
                            rNewRadius = (rMedMaxValue - rCalmsRadius) * rpercent2 / rPercent * rZoom
                        End If
                        ' The arrays grow by one slot per circle; the first pass allocates them
                        ' because they start as Nothing.
                        If iOrd = 1 Then
                            ReDim rRadiusValues(0)
                            ReDim rPercentValues(0)
                        Else
                            ReDim Preserve rRadiusValues(iOrd - 1)
                            ReDim Preserve rPercentValues(iOrd - 1)
                        End If
                        rRadiusValues(iOrd - 1) = rNewRadius
                        rPercentValues(iOrd - 1) = rpercent2
                    Next iOrd
                End If
            End If

            ' The drawing extents are a fixed 7000-unit square; the rose radii come from rScale
            ' and are not fitted to this square.
            Dim rOrigX As Single = 7000
            Dim rOrigY As Single = 7000
            Dim rCenterX As Single = rOrigX * 0.5
            Dim rCenterY As Single = rOrigY * 0.5

            ' The writer is driven in a set order: Initialise, Header, tables section, blocks
            ' section, entities section. Each section start is paired with its end.
            oDXF = New clsDXF

            oDXF.Initialise()
            oDXF.Header(rOrigX, rOrigY, 0, "AC1009", 1, 0, 0, 0, 0, 0,
                        0, 0, 0, 100, 100, 1, 1, "STANDARD", 0, 1)

            oDXF.TablesSectionStart()
            oDXF.VportTable(0, 0, 1, 1, 3500, 3500, 0, 0, 1, 1,
                            0, 0, 0, 0, 1, 0, 0, 0, 100, 1.55F,
                            50, 0, 0, 0, 0, 0, 100, 1, 1, 0,
                            0, 0, 0)
            ' Each TableStart receives the number of entries that follow; here that is the 2 line
            ' types.
            oDXF.TableStart("LTYPE", 2)
            oDXF.LtypeTable("CONTINUOUS", "Solid Line", 0, 0, 0, 0)
            oDXF.LtypeTable("ACAD_ISO02W100", "Linea ISO __ __ __ __ __ __ __ __ __ __ __ __ _",
                            2, 15, 12, -3)
            oDXF.TableEnd()
            If Plot.Type = Ptype.WindRose Then
                ' The rose layer count is the five fixed layers plus one ROSEn layer per interval,
                ' and ROSEn takes colour index n. The other plot types declare exactly the 8
                ' layers listed.
                oDXF.TableStart("LAYER", iIntervals + 5)
                oDXF.LayerTable("0", -999, "CONTINUOUS")
                oDXF.LayerTable("CIRCLES", 255, "ACAD_ISO02W100")
                oDXF.LayerTable("TITLE", 7, "CONTINUOUS")
                oDXF.LayerTable("LEGEND", 7, "CONTINUOUS")
                oDXF.LayerTable("CARDINALS", 255, "ACAD_ISO02W100")
                For iInterval = 1 To iIntervals
                    oDXF.LayerTable("ROSE" & iInterval.ToString, iInterval, "CONTINUOUS")
                Next iInterval
            Else
                oDXF.TableStart("LAYER", 8)
                oDXF.LayerTable("0", -999, "CONTINUOUS")
                oDXF.LayerTable("CIRCLES", 255, "ACAD_ISO02W100")
                oDXF.LayerTable("TITLE", 7, "CONTINUOUS")
                oDXF.LayerTable("LEGEND", 7, "CONTINUOUS")
                oDXF.LayerTable("CARDINALS", 255, "ACAD_ISO02W100")
                oDXF.LayerTable("MIN_WINDS", 1, "CONTINUOUS")
                oDXF.LayerTable("MEAN_WINDS", 2, "CONTINUOUS")
                oDXF.LayerTable("MAX_WINDS", 3, "CONTINUOUS")
            End If
            oDXF.TableEnd()
            ' The VIEW table is written empty with a count of 0, and the BLOCKS section is also
            ' written empty.
            oDXF.TableStart("VIEW", 0)
            oDXF.TableEnd()
            oDXF.TableStart("DIMSTYLE", 1)
            oDXF.DimstyleTable("STANDARD", 1, 0.18F, 0.0625F, 0.38F, 0.18F, 0, 0, 0, 0,
                               0.18F, 0.09F, 0, 25.4F, 1, 0, 1, 0.09F, 0, 0,
                               1, 1, 0, 0, 0, 0, 0, 2, 0, 0,
                               0, 0, 0, 0, 0)
            oDXF.TableEnd()
            oDXF.TablesSectionEnd()

            oDXF.BlocksSectionStart()
            oDXF.BlocksSectionEnd()

            oDXF.EntitiesSectionStart()

            ' Circles and cardinals are emitted here, before the rose wedges, unless bDrawAboveAll
            ' is set. In that case the block after the wedges emits them instead.
            If Not Circles.bDrawAboveAll Then
                ' PLOT CIRCLES
                If Circles.bDraw Then
                    If iCirclesNumber > 0 Then
                        For i = 0 To iCirclesNumber - 1
                            ' Each ring's label sits on the ring along rLabelsAngle, already
                            ' converted to radians, with text height rLabelsDist. Only rose labels
                            ' get a percent sign.
                            Dim x1 As Single = rCenterX + (rRadiusValues(i) * Cos(rLabelsAngle))
                            Dim y1 As Single = rCenterY + (rRadiusValues(i) * Sin(rLabelsAngle))
                            oDXF.DrawCircle("CIRCLES", rCenterX, rCenterY, 0, rRadiusValues(i), 0, -999)
                            Dim sPerc As String = rPercentValues(i).ToString("f1")
                            If Plot.Type = Ptype.WindRose Then
                                sPerc = sPerc & "%"
                            End If
                            oDXF.DrawText("CIRCLES", x1, y1, 0, rLabelsDist, sPerc, 0, -999, 0)
                        Next i
                    End If
                End If

                ' PLOT CARDINALS
                If Circles.bDrawCardinals Then
                    ' The cardinal labels are placed around the outer radius scaled by rZoom.
                    DrawDXFCardinals("CARDINALS", rCenterX, rCenterY, rMedMaxValue * rZoom, rLabelsDist)
                End If
            End If

            ' Rose
            Dim rDirections As Double, rEnd As Double, rStart As Double
            ' With gaps, iNumero 2 halves each sector: 16 directions give 11.25° wedges inside
            ' 22.5° sectors. With bNoSpaces the wedge fills the whole sector.
            If Plot.Type = Ptype.WindRose Then
                Dim iNumero As Byte = 2
                If Plot.bNoSpaces Then iNumero = 1
                Dim rSector As Double = 360 / Plot.iDirections
                rDirections = 360 / (iNumero * Plot.iDirections)
                Dim rDelta As Double = rDirections * 0.5
                ' Intervals run from outermost to innermost. Each wedge is drawn at the current
                ' cumulative RadiusSum, and then that interval's events are subtracted. For events
                ' 3, 5 and 2 the wedges are drawn at 10, then 8, then 3, so the smaller wedges
                ' come later in the entity list. RadiusSum is used up by this loop.
                For iInterval = iIntervals - 1 To 0 Step -1
                    iRose = iInterval + 1
                    sRose = "ROSE" & iRose.ToString
                    For iDirection = 0 To Plot.iDirections - 1
                        Dim rAngoloDXF As Double
                        rAngoloDXF = 270 + (iDirection * rSector) + rDelta
                        rRadius = RadiusSum(iDirection) * rZoom * rScale
                        RadiusSum(iDirection) = RadiusSum(iDirection) - rCombinedEvents(iDirection, iInterval)
                        ' With a calms hole, radii are compressed into the ring between the hole
                        ' and the outer radius. A hole of 100, a maximum of 1000 and a radius of
                        ' 500 give 100 + 500 × 0.9 = 550.
                        If InnerCircle.bDraw Or Calms.bCircle Then
                            rRadius = rCalmsRadius + (rRadius * (rMedMaxValue - rCalmsRadius) / rMedMaxValue)
                        End If
                        ' DXF arcs run counterclockwise from east, so each wedge mirrors the
                        ' screen's and centres on its direction. For 16 directions with gaps,
                        ' direction 0 spans 84.375° to 95.625°, and each following direction moves
                        ' 22.5° clockwise.
                        rStart = 90 - (rAngoloDXF - 270)
                        rEnd = rStart + rDirections
                        oDXF.DrawSemiCircle(sRose, rCenterX, rCenterY, 0, rRadius, rStart, rEnd, iInterval, iInterval)
                    Next iDirection
                Next iInterval
            End If

            ' MMM
            If Plot.Type = Ptype.MMM Then
                Dim iNumero As Byte = 2
                If Plot.bNoSpaces Then iNumero = 1
                Dim rSector As Double = 360 / Plot.iDirections
                rDirections = 360 / (iNumero * Plot.iDirections)
                Dim rDelta As Double = rDirections * 0.5
                ' MMM wedges use the same angular layout as the rose, with one layer per series.
                ' Their radius is the speed times rScale, with no zoom and no calms offset.
                If Plot.bMax Then
                    For iDirection = 0 To Plot.iDirections - 1
                        Dim rAngoloDXF As Double
                        rAngoloDXF = 270 + (iDirection * rSector) + rDelta
                        rStart = 90 - (rAngoloDXF - 270)
                        rEnd = rStart + rDirections
                        oDXF.DrawSemiCircle("MAX_WINDS", rCenterX, rCenterY, 0, rMaximumSpeed(iDirection) * rScale, rStart, rEnd, 0, -999)
                    Next iDirection
                End If
                If Plot.bMean Then
                    For iDirection = 0 To Plot.iDirections - 1
                        Dim rAngoloDXF As Double
                        rAngoloDXF = 270 + (iDirection * rSector) + rDelta
                        rStart = 90 - (rAngoloDXF - 270)
                        rEnd = rStart + rDirections
                        oDXF.DrawSemiCircle("MEAN_WINDS", rCenterX, rCenterY, 0, rAverageSpeed(iDirection) * rScale, rStart, rEnd, 0, -999)
                    Next iDirection
                End If
                If Plot.bMin Then
                    For iDirection = 0 To Plot.iDirections - 1
                        Dim rAngoloDXF As Double
                        rAngoloDXF = 270 + (iDirection * rSector) + rDelta
                        rStart = 90 - (rAngoloDXF - 270)
                        rEnd = rStart + rDirections
                        oDXF.DrawSemiCircle("MIN_WINDS", rCenterX, rCenterY, 0, rMinimumSpeed(iDirection) * rScale, rStart, rEnd, 0, -999)
                    Next iDirection
                End If
            End If

            ' Bar graphs
            If Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays Then

            End If

            ' This is the same circle and cardinal output as above, emitted after the wedges when
            ' bDrawAboveAll is set.
            If Circles.bDrawAboveAll Then
                ' PLOT CIRCLES
                If Circles.bDraw Then
                    If iCirclesNumber > 0 Then
                        For i = 0 To iCirclesNumber - 1
                            Dim x1 As Single = rCenterX + (rRadiusValues(i) * Cos(rLabelsAngle))
                            Dim y1 As Single = rCenterY + (rRadiusValues(i) * Sin(rLabelsAngle))
                            oDXF.DrawCircle("CIRCLES", rCenterX, rCenterY, 0, rRadiusValues(i), 0, -999)
                            Dim sPerc As String = rPercentValues(i).ToString("f1")
                            If Plot.Type = Ptype.WindRose Then
                                sPerc = sPerc & "%"
                            End If
                            oDXF.DrawText("CIRCLES", x1, y1, 0, rLabelsDist, sPerc, 0, -999, 0)
                        Next i
                    End If
                End If

                ' PLOT CARDINALS
                If Circles.bDrawCardinals Then
                    DrawDXFCardinals("CARDINALS", rCenterX, rCenterY, rMedMaxValue * rZoom, rLabelsDist)
                End If
            End If

            ' PLOT data LEGEND
            If Plot.Type = Ptype.MMM Then
                If LegendaPlot.bShow Then
                    ' The MMM legend is anchored at the top-right corner of the outer radius. Each
                    ' enabled series adds a square one 1.1 × DimSquare step lower, in the order
                    ' min, mean, max. Each caption starts 0.7 × DimSquare to the right of its
                    ' square.
                    oDXF.DrawText("LEGEND", rCenterX + rMedMaxValue, rCenterY + rMedMaxValue, 0, rLabelsDist, LegendaPlot.sTitolo, 0, -999, 0)
                    Dim xP As Single = rCenterX + rMedMaxValue
                    Dim xC As Single = xP + LegendaPlot.DimSquare
                    Dim yC As Single = rCenterY + rMedMaxValue - LegendaPlot.DimSquare
                    If Plot.bMin Then
                        sRose = "MIN_WINDS"
                        yC = yC - LegendaPlot.DimSquare * 1.1
                        Dim yP As Single = yC + LegendaPlot.DimSquare
                        oDXF.DrawBorder(sRose, xP, yC, 0, xC, yP, 0)
                        oDXF.DrawText(sRose, xC + LegendaPlot.DimSquare * 0.7, yC, 0, LegendaPlot.DimSquare * 0.7, LegendaPlot.MinCaption, 0, -999, 0)
                    End If
                    If Plot.bMean Then
                        sRose = "MEAN_WINDS"
                        yC = yC - LegendaPlot.DimSquare * 1.1
                        Dim yP As Single = yC + LegendaPlot.DimSquare
                        oDXF.DrawBorder(sRose, xP, yC, 0, xC, yP, 0)
                        oDXF.DrawText(sRose, xC + LegendaPlot.DimSquare * 0.7, yC, 0, LegendaPlot.DimSquare * 0.7, LegendaPlot.AveCaption, 0, -999, 0)
                    End If
                    If Plot.bMax Then
                        sRose = "MAX_WINDS"
                        yC = yC - LegendaPlot.DimSquare * 1.1
                        Dim yP As Single = yC + LegendaPlot.DimSquare
                        oDXF.DrawBorder(sRose, xP, yC, 0, xC, yP, 0)
                        oDXF.DrawText(sRose, xC + LegendaPlot.DimSquare * 0.7, yC, 0, LegendaPlot.DimSquare * 0.7, LegendaPlot.MaxCaption, 0, -999, 0)
                    End If
                End If

            Else
                ' Classical rose legend
                If LegendaPlot.bShow Then
                    ' Load legend colors
                    For iInterval = 0 To iIntervals - 1
                        ' The fill colours are copied into lColori; the DXF squares themselves
                        ' take their colour from their ROSEn layer.
                        LegendaPlot.lColori(iInterval) = Ranges(iInterval).FillColor
                    Next iInterval
                    ' The rose legend is offset by the zoomed radius so that it stays at the
                    ' plot's top-right corner in percent mode.
                    Dim rOff As Single = rZoom * rMedMaxValue
                    oDXF.DrawText("LEGEND", rCenterX + rOff, rCenterY + rOff, 0, rLabelsDist, LegendaPlot.sTitolo, 0, -999, 0)
                    Dim xP As Single = rCenterX + rOff
                    Dim xC As Single = xP + LegendaPlot.DimSquare
                    Dim yC As Single = rCenterY + rOff - LegendaPlot.DimSquare
                    For iInterval = 0 To iIntervals - 1
                        iRose = iInterval + 1
                        sRose = "ROSE" & iRose.ToString
                        yC = yC - LegendaPlot.DimSquare * 1.1
                        Dim yP As Single = yC + LegendaPlot.DimSquare
                        oDXF.DrawBorder(sRose, xP, yC, 0, xC, yP, 0)
                        oDXF.DrawText(sRose, xC + LegendaPlot.DimSquare * 0.7, yC, 0, LegendaPlot.DimSquare * 0.7, LegendaPlot.Caption(iInterval), 0, -999, 0)
                    Next iInterval
                End If
            End If

            ' PLOT TITLE
            If TitoloPlot.bShow Then
                ' The title is placed below and to the left of the rose, at 1.5 times the label
                ' text height.
                Dim rOff As Single = rMedMaxValue
                If Plot.Type = Ptype.WindRose Then
                    rOff = rZoom * rMedMaxValue
                End If
                oDXF.DrawText("TITLE", rCenterX - (rOff * 1.2), rCenterY - rOff, 0, rLabelsDist * 1.5, TitoloPlot.Caption, 0, -999, 0)
            End If

            If iTimeS < 30 Then
                ' Fastest plot
                Timer1.Enabled = True
                Timer1.Interval = 51000
            End If
            iTimeS = iGetSeconds()

            Cursor.Current = Cursors.Default

            ' The entities section is closed before the success flag is set, so bDXF_Ok True means
            ' the full sequence of sections was written.
            oDXF.EntitiesSectionEnd()

            ' IMPORTANTE: CHIAMATA PER PLOT() CHE CHIAMA EnableAfterPlot !!
            EnableAfterPlot()

            ' Imposta variabile globale utilizzata dalle routine di uscita
            bDXF_Ok = True

        Catch ex As Exception
            ' After a failure, a partly built oDXF may remain in the field, but bDXF_Ok is False
            ' and this call enables no export commands.
            Cursor.Current = Cursors.Default
            MessageBox.Show("Error plotting the DXF wind rose." & vbCrLf & ex.Message, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            bDXF_Ok = False
        End Try
    End Sub


#Region "Output, copy and save plot"

    ''' <summary>
    ''' Enables the output commands after a successful plot. The DXF, KML and SHP entries, in both
    ''' their menu and toolbar forms, are enabled only for the classical rose; for other plot types
    ''' they keep their current state. Batch processing and the zoom controls are enabled for every
    ''' plot type.
    ''' </summary>
    Private Sub EnableAfterPlot()
        ExportToolStripMenuItem.Enabled = True
        CopyToolStripMenuItem.Enabled = True
        SaveToolStripMenuItem.Enabled = True
        ChartsToolStripMenuItem.Enabled = True
        PrintToolStripMenuItem.Enabled = True
        CopyToolStripButton.Enabled = True
        SaveToolStripButton1.Enabled = True
        ChartsToolStripDropDownButton.Enabled = True
        PrintToolStripDropDownButton1.Enabled = True
        If Plot.Type = Ptype.WindRose Then
            ' Only no RAWDATA !!
            DXFToolStripMenuItem.Enabled = True
            KMLToolStripMenuItem.Enabled = True
            SHPToolStripMenuItem.Enabled = True
            KMLToolStripMenuItem1.Enabled = True
            SHPToolStripMenuItem1.Enabled = True
            DXFToolStripMenuItem1.Enabled = True
        End If

        BatchProcessingToolStripButton.Enabled = True
        BatchProcessingToolStripMenuItem.Enabled = True

        ZoomInToolStripButton.Enabled = True
        ZoomOutToolStripButton.Enabled = True
        cmbZoomStep.Enabled = True

    End Sub

    ''' <summary>
    ''' Redraws the plot through MakePlot.
    ''' </summary>
    Private Sub DrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawToolStripMenuItem.Click
        MakePlot()
    End Sub

    Private Sub OutputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputToolStripMenuItem.Click
        ' For TIFF output, frmWind is shown modally before the output file is opened with
        ' ShowFile.
        If sImageType = "tif" Then frmWind.ShowDialog()
        ShowFile(sOutputFile)
    End Sub

    Private Sub CopyPlot()
        MsgBox("This function is not available during evaluation.", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' The copy menu item and the copy toolbar button share CopyPlot, and the two save handlers
    ''' likewise share SavePlot.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        CopyPlot()
    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        CopyPlot()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SavePlot()
    End Sub

    Private Sub SaveToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton1.Click
        SavePlot()
    End Sub
    Private Sub SavePlot()
        MessageBox.Show("This function is not available during evaluation.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Flattens the plot into one bitmap the size of pic. The main image goes first, then each
    ''' enabled overlay (title, subtitle, notes, legend, logo) at its control's Left and Top, so
    ''' later overlays cover earlier ones where they overlap. The caller owns the returned bitmap.
    ''' On any error a message is shown and Nothing is returned.
    ''' </summary>
    Private Function CombineImages() As Bitmap
        Try

            Dim bmp As New Bitmap(pic.Width, pic.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)

            g.DrawImage(pic.Image, 0, 0)
            If TitoloPlot.bShow Then g.DrawImage(picTitle.Image, picTitle.Left, picTitle.Top)
            If SubTitlePlot.bShow Then g.DrawImage(picSubTitle.Image, picSubTitle.Left, picSubTitle.Top)
            If NotesPlot.bShow Then g.DrawImage(picNotes.Image, picNotes.Left, picNotes.Top)
            If LegendaPlot.bShow Then g.DrawImage(picLegend.Image, picLegend.Left, picLegend.Top)
            If Logo.bUse Then g.DrawImage(picLogo.Image, picLogo.Left, picLogo.Top)

            ' The Graphics object is disposed before returning, but the bitmap is handed back
            ' undisposed.
            g.Dispose()
            g = Nothing

            Return bmp

        Catch ex As Exception
            IssueErrorMessage("Error combining images." & vbCrLf & ex.Message)
            Return Nothing
        End Try

    End Function

#End Region

End Class
