Imports System.IO
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        ' show info
        frmAbout.ShowDialog()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' close the form
        Close()

    End Sub

    Private Sub ExitToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripButton.Click
        Close()
    End Sub

    Private Sub LoadDataToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDataToolStripButton.Click

        SelectInputFile()


    End Sub

    Private Sub LoadDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDataToolStripMenuItem.Click

        ' select the file and load it 
        SelectInputFile()

    End Sub

    Private Sub AnalyseData()

        ' The warning appears only when calms are in use and their threshold differs from the
        ' lower bound of the first speed class. Answering No ends the analysis before the cursor
        ' changes and before the notes are touched.
        If Calms.bUse AndAlso Calms.rThreshols <> Ranges(0).InitialValue Then

            If MessageBox.Show("Warning. The threshold value for calms (" & Calms.rThreshols.ToString & ")" & vbNewLine & _
                               "does not coincide with the lower bound of the" & vbNewLine & _
                               "first interval (" & Ranges(0).InitialValue.ToString & ")" & vbNewLine & _
                               "Proceed anyway ?", "WindRose PRO", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

        End If

        Cursor.Current = Cursors.WaitCursor

        ' With this option off, new notes are appended after the previous ones. The buttons are
        ' disabled because the box is now empty.
        If bDeleteNotesAnalysing Then ' clear previous notes on analysis
            txtNotes.Text = String.Empty
            btnClearNotes.Enabled = False
            btnCopyNotes.Enabled = False
            btnSaveNotes.Enabled = False
        End If

        ' fill notes
        AddToNotes("Current date/time: " & Now.ToString(sDateTimeFormat, UserCultureInfo) & vbNewLine)
        AddToNotes(vbNewLine)
        AddToNotes("File: " & DataInfo.sFile & vbNewLine)
        AddToNotes(vbNewLine)

        ' analyse data
        If bHourly Then
            AnalizzaDati()
        Else
            AnalizzaDatiFrq()
        End If

        Cursor.Current = Cursors.Default

        ' increase timer interval is analysis if slow
        If iTimeS < 30 Then
            ' The interval is 60000 ms, which is one minute.
            Timer1.Enabled = True
            Timer1.Interval = 60000
        End If

        ' enable functions after analysis if events if data were processed correctly
        '   if cdps are null (no events)
        '       inhibit plot and export

        If bAnalysedCorrectly Then

            ' This sums the joint occurrences over every direction and class. rCombinedEvents must
            ' have at least Plot.iDirections rows and iIntervals columns, with direction as the
            ' first index.
            Dim rSum As Single
            rSum = 0
            For iAux1 As Int32 = 0 To Plot.iDirections - 1
                For iAux2 As Int32 = 0 To iIntervals - 1
                    rSum = rSum + rCombinedEvents(iAux1, iAux2)
                Next
            Next

            ' A zero total means nothing can be drawn, so drawing and export stay disabled.
            If rSum > 0 Then
                EnableAfterAnalysis()
            Else
                ' tell user that no events could be found...
                MessageBox.Show("No events found using the current options." & vbNewLine & _
                                "Unable to plot." & vbNewLine & _
                                "Check your data and your options." & vbNewLine & _
                                "(If you are plotting frequency data - *.FRQ - then load them again).", "WindRose PRO", _
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        End If

    End Sub
    Private Sub EnableAfterAnalysis()

        DrawToolStripMenuItem.Enabled = True
        DrawToolStripButton.Enabled = True

        ExportToolStripMenuItem.Enabled = True
        ExportToolStripDropDownButton1.Enabled = True
        XLSToolStripMenuItem.Enabled = True

        OutputToolStripMenuItem.Enabled = True
        ASCIIOutputToolStripMenuItem.Enabled = True
        ExcelToolStripMenuItem.Enabled = True

    End Sub

    Private Sub AnalyseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyseToolStripMenuItem.Click

        AnalyseData()

    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyseToolStripButton.Click

        AnalyseData()

    End Sub

    Private Sub AnalyseAndDrawToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalyseAndDrawToolStripButton.Click

        AnalyseData()
        ' The plot follows only when the analysis sets bAnalysedCorrectly, because MakePlot reads
        ' the arrays the analysis fills.
        If bAnalysedCorrectly Then
            MakePlot()
        End If

    End Sub

    Private Sub MakePlot()

        ' computes the radiuses and plot the wind rose
        '   then plot the legend if requested
        Dim rDirections() As Single = Nothing
        Dim rSpeeds() As Single = Nothing
        Dim rThirdVariable() As Single = Nothing
        ' These two arrays are indexed class first, then direction, which is the reverse of
        ' rCombinedEvents. They are handed to the rose object below.
        Dim dArcInitAngle(iIntervals - 1, Plot.iDirections - 1) As Double
        Dim rArcRadiusPixels(iIntervals - 1, Plot.iDirections - 1) As Single
        Dim RosaDeiVenti As clsWindRose = Nothing
        Try

            ' For tif output, the frmWind dialog is shown before any drawing starts.
            If sImageType = "tif" Then
                frmWind.ShowDialog()
            End If

            Cursor.Current = Cursors.WaitCursor

            ' set labels for legend of colors
            ReDim LegendaPlot.Caption(0 To iIntervals - 1)
            For iAux As Int16 = 0 To iIntervals - 1
                LegendaPlot.Caption(iAux) = Ranges(iAux).Caption
            Next iAux
            ' This sets one legend level per speed class.
            LegendaPlot.iNumLivelli = iIntervals

            ' if the input were hourly data
            '   get arrays of direction and speeds without the skipped values
            If bHourly Then
                ' The arrays are sized by the filtered count but filled by scanning the valid
                ' count and skipping flagged rows. The number of rows without bSkip must equal
                ' iFilteredData. For example, 10 valid rows with 3 skipped give 7 slots, and
                ' iIndex ends at 6.
                ReDim rDirections(DataInfo.iFilteredData - 1)
                ReDim rSpeeds(DataInfo.iFilteredData - 1)
                If ExcelSelections.bUseThirdVariable Then
                    ReDim rThirdVariable(DataInfo.iFilteredData - 1)
                End If
                Dim iIndex As Int32 = -1
                For ii As Integer = 0 To DataInfo.iValidData - 1
                    If Not DatiMeteo(ii).bSkip Then
                        iIndex = iIndex + 1
                        rDirections(iIndex) = DatiMeteo(ii).WDw
                        rSpeeds(iIndex) = DatiMeteo(ii).WS
                        If ExcelSelections.bUseThirdVariable Then
                            rThirdVariable(iIndex) = DatiMeteo(ii).rThirdVariable
                        End If
                    End If
                Next
            End If

            ' initialize wind rose
            RosaDeiVenti = New clsWindRose
            With RosaDeiVenti

                ' Frequency input has no individual readings, so only the classic rose can be
                ' drawn. The check happens before anything is cleared or drawn.
                If Not bHourly And (Plot.Type = Ptype.MMM Or Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays) Then
                    ' exit if data were given in frequencies
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Only classical roses can be plotted when input" & vbNewLine & _
                                    "are given as frequencies. Modify the plot options.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Cursor.Current = Cursors.WaitCursor

                ClearPictureBox(pic)

                Dim iWidth As Int32 = pic.Width
                Dim iHeight As Int32 = pic.Height
                ' This is a fresh white bitmap the size of the picture box. The rose draws into
                ' it, not into the box directly.
                Dim bmpPB As Bitmap = New Bitmap(iWidth, iHeight, Imaging.PixelFormat.Format32bppArgb)
                Using gClear As Graphics = Graphics.FromImage(bmpPB)
                    gClear.Clear(Color.White)
                End Using
                .Img = bmpPB
                .PicWR = pic ' picture box

                .BackgroundColor = PlotBackgroundColor

                .bUseFixedSize = Scales.bFixedSize
                ' The classic rose uses the rWR scale, and every other plot type uses rData.
                If Plot.Type = Ptype.WindRose Then
                    .rScale = Scales.rWR
                Else
                    .rScale = Scales.rData
                End If
                .bScalePercent = Scales.bScalePercent

                ' The image, picture box, background colour and scale are assigned before
                ' Initialise. All remaining options are set after it.
                .Initialise()

                ' calms
                .CalmsCircle = Calms.bCircle
                .CalmsColor = Calms.Color

                ' inner circle
                .bInnerCircleDraw = InnerCircle.bDraw
                .rInnerCirclePercentRadius = InnerCircle.rPercentRadius
                .lInnerCircleBorderColor = InnerCircle.BorderColor
                .lInnerCircleFillColor = InnerCircle.FillColor

                ' type of plot
                .WindRose = (Plot.Type = Ptype.WindRose)
                .MinMaxMean = (Plot.Type = Ptype.MMM)
                .RawData = (Plot.Type = Ptype.RawData)
                .Spaghetti = (Plot.Type = Ptype.Rays)

                ' number of directions and classes
                .Directions = Plot.iDirections
                .Speeds = iIntervals

                ' legend
                .ShowLegend = LegendaPlot.bShow

                ' title and subtitle
                .ShowTitle = TitoloPlot.bShow
                .ShowSubTitle = SubTitlePlot.bShow

                ' number of calms
                .CalmsNumber = Calms.iNumber
                ' number of data
                .DataNumber = DataInfo.iFilteredData

                ' option to turn off spaces between sectors
                .RoseType = CShort(Plot.bNoSpaces)

                ' if hourly data have been processed send the speed
                '   and direction to rose of winds object (if RawDataPlot is to be drawn)
                If bHourly Then
                    .DataDirections = rDirections
                    .DataSpeeds = rSpeeds
                End If

                ' if user selected to use a third variable to colour the rays send it to plot.
                If ExcelSelections.bUseThirdVariable Then
                    .ThirdVariable = rThirdVariable
                End If
                .bUseThirdVariable = ExcelSelections.bUseThirdVariable

                ' limits for total intervals and relative colors
                ' must be in ascending order
                Dim WSLower(0 To iIntervals - 1) As Single ' lower speed bounds of classes
                Dim WSUpper(0 To iIntervals - 1) As Single ' upper speed bounds of classes
                Dim RGBColors(0 To iIntervals - 1) As RGB_Tern_str
                ' NOTE:
                '   WSLower and WSUpper should be a single array
                '   with WSUpper(i) = WSLower(i + 1)
                '   since to be plotted classes should be adjacent.
                '   but in these structures - clsRosaVenti for instance - I opted for using 2 arrays
                '   containing the lower and upper class bounds
                '   mainly because otherwise the code does not appear as clear as it is
                '   if you wish to implement a new similar program using this code
                '   and you can load data as u1 u2 u3 ... un, l1 l2 .. ln, c1 c2 c3 ... cn
                '   then you can use a single array for the bounds u1 = l2 ... un-1 = ln and relative colors.
                For ii As Int16 = 0 To iIntervals - 1
                    WSLower(ii) = Ranges(ii).InitialValue
                    WSUpper(ii) = Ranges(ii).FinalValue
                    RGBColors(ii) = Ranges(ii).FillColor
                Next ii
                .WSLower = WSLower
                .WSUpper = WSUpper
                .WindColors = RGBColors

                ' send combined events and enable order check
                .JointOccurrencies = rCombinedEvents ' dim dimension must be Plot.iDirections,iIntervals)

                ' percent circles
                .PercentCircles = Circles.bDraw
                .PercentCirclesColor = Circles.CirclesColor
                .LabelsPercentageCirclesAngle = Circles.rLabelsAngle

                ' option to set the number of circles to be drawn in advance
                .NumberOfCirclesDefined = Circles.bFixedNumber
                .NumberOfCircles = Circles.iPercentCircles
                .DeltaPercent = Circles.rDeltaPercent

                .Width = Circles.iWidth
                .Style = Circles.sStyle
                .DashLength = Circles.iDashLength
                .SpaceLength = Circles.iSpaceLength
                .PercentageSize = Circles.iPercentageSize

                ' cardinal points
                .CardinalPoints = Circles.bDrawCardinals
                .CardinalPointsNumber = Circles.iCardinalPoints
                .CardinalLabels = Circles.sCardinalLabels
                .CardinalSize = Circles.iCardinalSize
                .CardinalBold = Circles.bCardinalBold
                .CardinalColor = Circles.CardinalColor
                .DrawAbove = Circles.bDrawAboveAll

                ' lines
                .bDrawLines = Circles.bDrawLines
                .LineWidth = Circles.iLineWidth
                .LineStyle = Circles.sLineStyle
                .LineDashLength = Circles.iLineDashLength
                .LineSpaceLength = Circles.iLineSpaceLength
                .LineColor = Circles.LineColor

                ' if the plot is of type max, min, mean, or percentile send these options
                .PlotMax = Plot.bMax
                .PlotMin = Plot.bMin
                .PlotMean = Plot.bMean
                .PlotPercentile = Plot.bPercentile

                ' If a statistic's maximum is zero, it is switched off in Plot itself and not just
                ' for this drawing. It stays off in later plots until it is enabled again.
                If Plot.Type = Ptype.MMM And Plot.bMin Then ' if plotting min
                    ' set minimum values for min rays
                    .MinimumSpeeds = rMinimumSpeed
                    ' check if all zeroes
                    If .MaxMinimumSpeeds = 0 Then
                        ' The cursor is reset while the message is shown and set back to the wait
                        ' cursor afterwards, because plotting continues.
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Min values will be not plotted because null.", "WindRose PRO", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Plot.bMin = False
                        .PlotMin = Plot.bMin
                        Cursor.Current = Cursors.WaitCursor
                    End If
                End If

                If Plot.Type = Ptype.MMM And Plot.bMax Then ' if plotting max
                    ' set maximum values for max rays
                    .MaximumSpeeds = rMaximumSpeed

                    ' check if all zeroes
                    If .MaxMaximumSpeeds = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Max values will be not plotted because null.", "WindRose PRO", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Plot.bMax = False
                        .PlotMax = Plot.bMax
                        Cursor.Current = Cursors.WaitCursor
                    End If
                End If

                If Plot.Type = Ptype.MMM And Plot.bMean Then ' if plotting mean
                    ' set mean values for mean rays
                    .MeanSpeeds = rAverageSpeed

                    ' check if all zeroes
                    If .MaxMeanSpeeds = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Mean values will be not plotted because null.", "WindRose PRO", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Plot.bMean = False
                        .PlotMean = Plot.bMean
                        Cursor.Current = Cursors.WaitCursor
                    End If
                End If

                ' Unlike min, max and mean, an all-zero percentile ends the whole plot here.
                ' Nothing is drawn, and bPlotDrawn is not set.
                If Plot.Type = Ptype.MMM And Plot.bPercentile Then ' if plotting percentile
                    ' set percentile values for percentile rays
                    .PercentileSpeeds = rPercentileSpeed

                    ' compute values and check if all zeroes
                    If .MaxPercentileSpeeds = 0 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Percentile values will be not plotted because null.", "WindRose PRO", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Plot.bPercentile = False
                        .PlotPercentile = Plot.bPercentile
                        Exit Sub
                    End If
                End If

                ' Raw and ray plots also take the maximum speeds. MaxMaximumSpeeds below sets the
                ' circle range for these types.
                If Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays Then
                    .MaximumSpeeds = rMaximumSpeed
                End If

                ' now get radiuses in RosaDeiVenti properties procedures...
                .GetRadiuses()

                If Circles.bDraw Then
                    ' IMPORTANT
                    ' in these 2 functions ratio between radiuses
                    ' and values of circles is computed, so percent circles
                    ' MUST be plotted after calling this

                    ' show maximum value in percent circles and how many circles will have to be drawn
                    ' if speeds exceed the maximum of circles..
                    Dim rPlotPercentMax As Single
                    Dim sPercentFormat As String
                    If Plot.Type = Ptype.WindRose Then
                        ' For the classic rose the largest circle is a fraction shown with the
                        ' "0.0%" format. A ratio of 0.15 is displayed as 15.0%.
                        rPlotPercentMax = .MaxRadius / DataInfo.iFilteredData
                        sPercentFormat = "0.0%"
                    Else
                        ' Max takes precedence over mean, and mean over min. When the percentile
                        ' is on, it overrides all three.
                        If Plot.Type = Ptype.MMM Then
                            If Plot.bMax Then
                                rPlotPercentMax = .MaxMaximumSpeeds
                            ElseIf Plot.bMean Then
                                rPlotPercentMax = .MaxMeanSpeeds
                            Else
                                rPlotPercentMax = .MaxMinimumSpeeds
                            End If
                            If Plot.bPercentile Then
                                rPlotPercentMax = .MaxPercentileSpeeds
                            End If
                        Else
                            rPlotPercentMax = .MaxMaximumSpeeds
                        End If
                        sPercentFormat = "0.0"
                    End If
                    ' set string to be used for displaying percent circles numbers
                    .PercentLabelFormat = sPercentFormat
                    .PercentMaxLabel = rPlotPercentMax ' to find the biggest circle to be drawn
                End If

                ' allocate space for circles radiuses
                Dim rPercentRadiuses(0 To Circles.iMaxNumberCircles - 1) As Single
                Dim rPercentRadiusesValues(0 To Circles.iMaxNumberCircles - 1) As Single
                ' send values and encode ratio
                .rPercentRadiuses = rPercentRadiuses
                .rPercentRadiusesValues = rPercentRadiusesValues

                ' if appropriate rather than computing by resizing next array setup it here
                .dArcInitAngle = dArcInitAngle
                .rArcRadiusPixels = rArcRadiusPixels

                ' Each plot type reaches exactly one of the three drawing calls below.
                If Plot.Type = Ptype.WindRose Then
                    ' outline
                    .Outline = WindRoseOutline.bOutline
                    .OutlineWidth = CByte(WindRoseOutline.iWidth)
                    .OutlineColor = WindRoseOutline.OutlineColor
                    .PlotWindRose()
                End If

                If Plot.Type = Ptype.MMM Then
                    ' set options setup before
                    '   then plot
                    .Outline = WindRoseOutline.bOutline
                    .OutlineWidth = CByte(WindRoseOutline.iWidth)
                    .OutlineColor = WindRoseOutline.OutlineColor

                    ' minimum
                    .MinimumColor = LegendaPlot.MinColor

                    ' maximum
                    .MaximumColor = LegendaPlot.MaxColor

                    ' mean
                    .MeanColor = LegendaPlot.AveColor

                    ' percentile
                    .PercentileColor = LegendaPlot.PctColor

                    ' finally plot
                    .PlotMinMaxMean()
                End If

                If Plot.Type = Ptype.RawData Or Plot.Type = Ptype.Rays Then
                    .PointSizeFixed = Plot.bFixedSize
                    .PointSize = Plot.iPointSize
                    .PointScale = Plot.rScale
                    .PointFill = Plot.bFillPoint
                    .PlotRawData()
                End If

            End With

            ' This is set before the legend, titles and notes. Each of those catches its own
            ' errors, so a failure there does not clear the flag.
            bPlotDrawn = True ' global variable

            PlotLegend()

            PlotTitle()

            PlotSubTitle()

            PlotNotes()

            ' in any case if plotting takes more than 30 sec set interval of timer1 in minutes
            '   so it prevents object from being disposed (RosaDeiVenti)
            If iTimeS < 30 Then
                Timer1.Enabled = True
                Timer1.Interval = 51000
            End If
            ' iTimeS is refreshed only after the check, so the next check uses this new value.
            iTimeS = iGetSeconds()

            ' plot logo by user
            PlotLogo()

            ' set image
            pic.Image = RosaDeiVenti.Img

            ' Both bitmaps are new copies. The watermark source image is left unchanged, and the
            ' rose copy replaces pic.Image at the end.
            Dim bmpProtection As New Bitmap(picWM.Image)
            Dim bmpRose As New Bitmap(pic.Image)

            ' top corner left of picture where watermark is drawn
            Dim xStart As Int32 = (pic.Size.Width - picWM.Size.Width) \ 2
            Dim yStart As Int32 = (pic.Size.Height - picWM.Size.Height) \ 2

            ' The grid has 5 columns and 7 rows, giving 35 copies. With a 100 × 40 mark they are
            ' 200 px apart across and 120 px apart down, so the outer copies fall partly or wholly
            ' outside the image.
            Dim DistX As Int32 = 2 * picWM.Size.Width ' distance between logo in x
            Dim DistY As Int32 = 3 * picWM.Size.Height ' distance between logo in y

            For i As Int16 = -2 To 2
                For j As Int16 = -3 To 3
                    DrawWatermark(bmpProtection, bmpRose, xStart + i * DistX, yStart + j * DistY)
                Next j
            Next i

            Dim imgReplaced As System.Drawing.Image = pic.Image
            pic.Image = bmpRose
            If imgReplaced IsNot Nothing Then imgReplaced.Dispose()
            bmpProtection.Dispose()

            ' default cursor
            Cursor.Current = Cursors.Default

            EnableAfterPlot()

            ' enable zooms after plotting
            ZoomInToolStripButton.Enabled = RosaDeiVenti.EnableZoomIn
            ZoomOutToolStripButton.Enabled = RosaDeiVenti.EnableZoomOut

            ' This only drops the local reference, because the image has already been copied into
            ' pic.
            If Not RosaDeiVenti Is Nothing Then RosaDeiVenti = Nothing

        Catch ex As Exception

            ' error
            Cursor.Current = Cursors.Default
            MessageBox.Show("Error plotting the wind rose." & vbNewLine & ex.Message, "WindRose PRO", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If Not RosaDeiVenti Is Nothing Then RosaDeiVenti = Nothing

        End Try

    End Sub

    Private Sub PlotLegend()
        ' writes the legend using the relative class

        Try


            If Plot.Type = Ptype.MMM Then
                '
                ' plotting min max mean or percentile rosa dei venti
                '

                ' set properties
                picLegend.Visible = LegendaPlot.bShow
                If LegendaPlot.bShow Then
                    ' There are at most three entries. When the percentile is on, it is listed
                    ' alone, and min, max and mean are left out.
                    Dim lLevelColors(0 To 2) As RGB_Tern_str ' divided in max, min, ave classes 3 max
                    Dim sLevelCaptions(0 To 2) As String
                    ' This starts at -1 so that the count is iLevels + 1. If no statistic is
                    ' enabled, the legend gets zero levels.
                    Dim iLevels As Int16 = -1
                    If Plot.bPercentile Then
                        iLevels = iLevels + 1
                        lLevelColors(iLevels) = LegendaPlot.PctColor
                        sLevelCaptions(iLevels) = LegendaPlot.PctCaption
                    Else
                        If Plot.bMin Then
                            iLevels = iLevels + 1
                            lLevelColors(iLevels) = LegendaPlot.MinColor
                            sLevelCaptions(iLevels) = LegendaPlot.MinCaption
                        End If
                        If Plot.bMax Then
                            iLevels = iLevels + 1
                            lLevelColors(iLevels) = LegendaPlot.MaxColor
                            sLevelCaptions(iLevels) = LegendaPlot.MaxCaption
                        End If
                        If Plot.bMean Then
                            iLevels = iLevels + 1
                            lLevelColors(iLevels) = LegendaPlot.AveColor
                            sLevelCaptions(iLevels) = LegendaPlot.AveCaption
                        End If
                    End If

                    ' initialize legend object
                    With New clsPicLegend

                        .PicLeg = picLegend

                        ' sets properties
                        .DistLab = 1.5
                        .FntBold = LegendaPlot.bFontBold
                        .FntColor = LegendaPlot.lColoreTitolo
                        .BackColor = LegendaPlot.BackColor
                        .FntItalic = LegendaPlot.bFontItalic
                        .FntName = LegendaPlot.sFontName
                        .FntSize = LegendaPlot.iFontSize
                        .FntUnderline = False
                        .LabelColors = lLevelColors
                        .LevelCaptions = sLevelCaptions
                        .LevelColors = lLevelColors
                        ' Only the first iLevels + 1 entries of the two arrays are filled.
                        .LevelsNumber = iLevels + 1
                        .SingleColor = LegendaPlot.lLabelsColor
                        .Title = LegendaPlot.sTitolo
                        .UseSingleColor = LegendaPlot.bSingleColorLabels
                        .MarginX = 5
                        .MarginY = 5

                        ' plot
                        .Plot()

                        ' terminate
                    End With
                End If

            Else
                '
                ' drawing classical or rawdata wind rose
                '

                ' set properties
                picLegend.Visible = LegendaPlot.bShow
                If LegendaPlot.bShow Then

                    ' force colors for labels = colors of intervals
                    For iAux As Int16 = 0 To iIntervals - 1
                        LegendaPlot.lColori(iAux) = Ranges(iAux).FillColor
                    Next iAux

                    ' initialize legend object
                    With New clsPicLegend

                        .PicLeg = picLegend

                        ' sets properties
                        .DistLab = 1.5
                        .FntBold = LegendaPlot.bFontBold
                        .FntColor = LegendaPlot.lColoreTitolo
                        .BackColor = LegendaPlot.BackColor
                        .FntItalic = LegendaPlot.bFontItalic
                        .FntName = LegendaPlot.sFontName
                        .FntSize = LegendaPlot.iFontSize
                        .FntUnderline = False
                        .LabelColors = LegendaPlot.lColori
                        .LevelCaptions = LegendaPlot.Caption
                        .LevelColors = LegendaPlot.lColori
                        .LevelsNumber = LegendaPlot.iNumLivelli
                        .SingleColor = LegendaPlot.lLabelsColor
                        .Title = LegendaPlot.sTitolo
                        .UseSingleColor = LegendaPlot.bSingleColorLabels
                        .MarginX = 5
                        .MarginY = 5

                        ' post frequencies if requested
                        .ShowPercentages = LegendaPlot.bShowPercentages
                        .Decimals = LegendaPlot.iDecimals
                        ' The percentages are taken as they are currently stored in LegendaPlot.
                        .Percentages = LegendaPlot.rPercentages

                        ' plot
                        .Plot()

                        ' terminate
                    End With
                End If

            End If

        Catch ex As Exception

            IssueErrorMessage("Error plotting legend." & vbNewLine & ex.Message)
        End Try

    End Sub
    Friend Sub PlotTitle()

        ' plots the title on a picture box

        Try

            ' When the title is off, the box is hidden, not cleared.
            If TitoloPlot.bShow Then

                ' initialize title object
                With New clsPicTitle

                    .PicTit = picTitle


                    ' font attributes 
                    .FntBold = TitoloPlot.bFontBold
                    .FntItalic = TitoloPlot.bFontItalic
                    .FntUnderline = TitoloPlot.bFontUnderlined
                    .FntName = TitoloPlot.sFontName
                    .FntSize = TitoloPlot.iFontSize
                    .MarginX = 5
                    .MarginY = 5

                    ' colors
                    .FntColor = TitoloPlot.ForeColor
                    .BackColor = TitoloPlot.BackColor

                    ' caption
                    .Text = TitoloPlot.Caption

                    ' plot title
                    .Plot()

                    ' set visible
                    picTitle.Visible = True

                    ' terminate
                End With
            Else
                ' set invisible if title is not to be shown.
                picTitle.Visible = False
            End If

        Catch ex As Exception

            IssueErrorMessage("Error plotting title." & vbNewLine & ex.Message)
        End Try

    End Sub
    Friend Sub PlotSubTitle()

        ' displays subtitle on a picture box

        Try

            If SubTitlePlot.bShow Then

                ' initialize title object
                With New clsPicTitle

                    .PicTit = picSubTitle


                    ' font attributes 
                    .FntBold = SubTitlePlot.bFontBold
                    .FntItalic = SubTitlePlot.bFontItalic
                    .FntUnderline = SubTitlePlot.bFontUnderlined
                    .FntName = SubTitlePlot.sFontName
                    .FntSize = SubTitlePlot.iFontSize
                    .MarginX = 5
                    .MarginY = 5

                    ' colors
                    .FntColor = SubTitlePlot.ForeColor
                    .BackColor = SubTitlePlot.BackColor

                    ' caption
                    .Text = SubTitlePlot.Caption

                    ' plot title
                    .Plot()

                    ' set visible
                    picSubTitle.Visible = True

                    ' terminate
                End With
            Else
                ' set invisible if title is not to be shown.
                picSubTitle.Visible = False
            End If

        Catch ex As Exception

            IssueErrorMessage("Error plotting sub-title." & vbNewLine & ex.Message)
        End Try

    End Sub
    Friend Sub PlotNotes()

        ' get data and print on plot in left corner

        Try

            ' take data text
            Dim sTxt As String = PrepareTextNotes()

            ' An empty notes string hides the box and clears NotesPlot.bShow, so NotesPlot.bShow
            ' follows what is actually shown.
            If sTxt <> String.Empty Then ' plot

                With New clsPlotNotes

                    .Pic = picNotes

                    ' font attributes 
                    .FntBold = False
                    .FntItalic = False
                    .FntName = NotesPlot.sFontName
                    .FntSize = NotesPlot.iFontSize
                    .MarginX = 5
                    .MarginY = 5

                    ' colors
                    .FntColor = NotesPlot.ForeColor
                    .BackColor = NotesPlot.BackColor

                    ' caption
                    .Text = sTxt

                    ' plot title
                    .Plot()

                    ' set visible as true
                    picNotes.Visible = True
                    NotesPlot.bShow = True

                    ' terminate
                End With

            Else

                ' set invisible
                picNotes.Visible = False
                NotesPlot.bShow = False

            End If

        Catch ex As Exception

            IssueErrorMessage("Error plotting notes." & vbNewLine & ex.Message)
        End Try


    End Sub


    Private Sub PlotLogo()

        ' plot logo by user

        Try

            ' default
            picLogo.Visible = False ' make image invisible

            ' if the logo is to be printed print it before resizing the legend picture box
            '   which is contained within it

            ' if user selected to draw a logo
            If Logo.bUse Then
                ' If the file is missing, the method reports it and ends, leaving the logo hidden.
                If Not File.Exists(Logo.sFile) Then
                    IssueErrorMessage("Unable to find user logo file: " & vbNewLine & Logo.sFile)
                    Exit Sub
                End If
                ' display user logo 
                Dim imgOldLogo As System.Drawing.Image = picLogo.Image
                Using fsLogo As New FileStream(Logo.sFile, FileMode.Open, FileAccess.Read)
                    Using imgFile As System.Drawing.Image = System.Drawing.Image.FromStream(fsLogo)
                        picLogo.Image = New Bitmap(imgFile)
                    End Using
                End Using
                If imgOldLogo IsNot Nothing Then imgOldLogo.Dispose()
                ' AutoSize resizes the picture box to the logo's own size.
                picLogo.SizeMode = PictureBoxSizeMode.AutoSize
                ' show 
                picLogo.Visible = True
            End If

        Catch ex As Exception

            ' error message with more accurate caption
            picLogo.Visible = False
            IssueErrorMessage("Error plotting logo." & vbNewLine & ex.Message)

        End Try

    End Sub


End Class
