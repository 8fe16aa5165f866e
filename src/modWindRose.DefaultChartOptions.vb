''' <summary>
''' Fills the module-level ChartOptions array with the default look of the program's cartesian
''' charts. A single loop first gives every slot from 0 to iMaxChartTypes - 1 the same title,
''' legend, axis, series, label and marker styling. Slots 0 through 7 are then overwritten one by
''' one with their titles, series names and chart types, axis ranges and the bHas flags that switch
''' chart parts on or off. Several ranges are copied from DataInfo and iIntervals at the moment of
''' the call, so those values must already hold the data they describe. Each call also overwrites
''' every field it touches, including any earlier changes to them.
''' </summary>
Module modWindRose
    ''' <summary>Loads the setup for cartesian charts.</summary>
    Private Sub LoadDefaultChartsOptions()
        Dim i As Integer

        ' Base styling for every slot is written first so the per-chart blocks after the loop only
        ' need to set what differs. The later blocks index slots 0 to 7 directly, so
        ' iMaxChartTypes must be at least 8 and ChartOptions must have at least that many
        ' elements. If iMaxChartTypes is 0 or less, the loop body never runs.
        For i = 0 To (iMaxChartTypes - 1) Step 1
            ' Each colour is filled one component at a time through its R, G and B fields. Here
            ' the title text is black (0,0,0) while its border and background below are white
            ' (255,255,255).
            ChartOptions(i).bShowTitle = True
            ChartOptions(i).cTitleColor.R = 0
            ChartOptions(i).cTitleColor.G = 0
            ChartOptions(i).cTitleColor.B = 0
            ChartOptions(i).cTitleBorderColor.R = 255
            ChartOptions(i).cTitleBorderColor.G = 255
            ChartOptions(i).cTitleBorderColor.B = 255
            ChartOptions(i).cTitleBackColor.R = 255
            ChartOptions(i).cTitleBackColor.G = 255
            ChartOptions(i).cTitleBackColor.B = 255
            ' The New inside the loop gives each slot its own Font instance, so changing one
            ' chart's title font object does not change another's.
            ChartOptions(i).cTitleFont = New Font("Arial", 16, FontStyle.Bold)
            ChartOptions(i).sTitleTooltip = String.Empty
            ' The title is centred, docked to the top and kept outside the chart area, with zero
            ' docking offset and zero border width.
            ChartOptions(i).cTitleAlignment = ContentAlignment.MiddleCenter
            ChartOptions(i).cTitleDocking = DataVisualization.Charting.Docking.Top
            ChartOptions(i).bTitleInsideChartArea = False
            ChartOptions(i).iTitleDockingOffset = 0
            ChartOptions(i).iTitleBorderWidth = 0
            ChartOptions(i).cTitleTextStyle = DataVisualization.Charting.TextStyle.Default
            ' Unlike the title, the legend is drawn inside the chart area and docked on the right.
            ' Each chart can still hide it through bHasLegend below.
            ChartOptions(i).bShowLegend = True
            ChartOptions(i).bLegendInsideChartArea = True
            ChartOptions(i).cLegendBackColor.R = 255
            ChartOptions(i).cLegendBackColor.G = 255
            ChartOptions(i).cLegendBackColor.B = 255
            ChartOptions(i).cLegendBorderColor.R = 255
            ChartOptions(i).cLegendBorderColor.G = 255
            ChartOptions(i).cLegendBorderColor.B = 255
            ChartOptions(i).cLegendDocking = DataVisualization.Charting.Docking.Right
            ChartOptions(i).cLegendFont = New Font("Arial", 10, FontStyle.Regular)
            ' The legend's shadow colour is white, and iLegendShadowOffset is set to 0 a few lines
            ' further down.
            ChartOptions(i).cLegendShadowColor.R = 255
            ChartOptions(i).cLegendShadowColor.G = 255
            ChartOptions(i).cLegendShadowColor.B = 255
            ChartOptions(i).cLegendStyle = DataVisualization.Charting.LegendStyle.Row
            ChartOptions(i).cLegendTitleBackColor.R = 255
            ChartOptions(i).cLegendTitleBackColor.G = 255
            ChartOptions(i).cLegendTitleBackColor.B = 255
            ChartOptions(i).cLegendTitleForeColor.R = 0
            ChartOptions(i).cLegendTitleForeColor.G = 0
            ChartOptions(i).cLegendTitleForeColor.B = 0
            ' The legend title font is 12 point, between the 10 point legend font and the 16 point
            ' chart title font.
            ChartOptions(i).cLegendTitleFont = New Font("Arial", 12, FontStyle.Regular)
            ChartOptions(i).iLegendBorderWidth = 0
            ChartOptions(i).iLegendShadowOffset = 0
            ' Every slot gets this same literal legend title, and none of the per-chart blocks
            ' after the loop replace it.
            ChartOptions(i).sLegendTitle = "Legend title here"

            ' 0R is a Double zero. No per-chart block sets dInterval again, so every chart keeps
            ' this value for all three axes.
            ChartOptions(i).XAxis.Scale.dInterval = 0R
            ChartOptions(i).XAxis.bIsLogarithmic = False
            ChartOptions(i).XAxis.bIsMarginVisible = False
            ' A logarithm base of 10 is stored even though bIsLogarithmic is False, so switching
            ' an axis to logarithmic later already has a base to use.
            ChartOptions(i).XAxis.rLogarithmBase = 10
            ChartOptions(i).XAxis.bReverse = False
            ChartOptions(i).XAxis.iLineWidth = 1
            ChartOptions(i).XAxis.LineColor.R = 0
            ChartOptions(i).XAxis.LineColor.G = 0
            ChartOptions(i).XAxis.LineColor.B = 0
            ChartOptions(i).XAxis.MajorGrid.bEnabled = True
            ChartOptions(i).XAxis.MajorGrid.iLineWidth = 1
            ' Major grid lines are light grey (200,200,200), which sets them apart from the black
            ' axis line above.
            ChartOptions(i).XAxis.MajorGrid.LineColor.R = 200
            ChartOptions(i).XAxis.MajorGrid.LineColor.G = 200
            ChartOptions(i).XAxis.MajorGrid.LineColor.B = 200
            ChartOptions(i).XAxis.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ' The minor grid is off, but its width, colour and dash style are still filled in.
            ' Turning it on later therefore gives it the same look as the major grid.
            ChartOptions(i).XAxis.MinorGrid.bEnabled = False
            ChartOptions(i).XAxis.MinorGrid.iLineWidth = 1
            ChartOptions(i).XAxis.MinorGrid.LineColor.R = 200
            ChartOptions(i).XAxis.MinorGrid.LineColor.G = 200
            ChartOptions(i).XAxis.MinorGrid.LineColor.B = 200
            ChartOptions(i).XAxis.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ' Major tick marks are on and minor ones are off, matching the grid settings above.
            ChartOptions(i).XAxis.MajorTickMark.bEnabled = True
            ChartOptions(i).XAxis.MinorTickMark.bEnabled = False
            ChartOptions(i).XAxis.TitleFont = New Font("Arial", 10, FontStyle.Regular)
            ChartOptions(i).XAxis.TitleForeColor.R = 0
            ChartOptions(i).XAxis.TitleForeColor.G = 0
            ChartOptions(i).XAxis.TitleForeColor.B = 0
            ChartOptions(i).XAxis.bEnableLabels = True
            ' "f1" is the .NET fixed-point format with one decimal place, so 12.34 is shown as
            ' "12.3" and 5 as "5.0".
            ChartOptions(i).XAxis.sLabelsFormat = "f1"
            ' Only the X axis gets a label orientation; the Y and Y2 blocks below leave
            ' iLabelsOrientation untouched.
            ChartOptions(i).XAxis.iLabelsOrientation = 0

            ' The Y axis defaults repeat the X axis values field for field, apart from the label
            ' orientation.
            ChartOptions(i).YAxis.Scale.dInterval = 0R
            ChartOptions(i).YAxis.bIsLogarithmic = False
            ChartOptions(i).YAxis.bIsMarginVisible = False
            ChartOptions(i).YAxis.rLogarithmBase = 10
            ChartOptions(i).YAxis.bReverse = False
            ChartOptions(i).YAxis.iLineWidth = 1
            ChartOptions(i).YAxis.LineColor.R = 0
            ChartOptions(i).YAxis.LineColor.G = 0
            ChartOptions(i).YAxis.LineColor.B = 0
            ChartOptions(i).YAxis.MajorGrid.bEnabled = True
            ChartOptions(i).YAxis.MajorGrid.iLineWidth = 1
            ChartOptions(i).YAxis.MajorGrid.LineColor.R = 200
            ChartOptions(i).YAxis.MajorGrid.LineColor.G = 200
            ChartOptions(i).YAxis.MajorGrid.LineColor.B = 200
            ChartOptions(i).YAxis.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ChartOptions(i).YAxis.MinorGrid.bEnabled = False
            ChartOptions(i).YAxis.MinorGrid.iLineWidth = 1
            ChartOptions(i).YAxis.MinorGrid.LineColor.R = 200
            ChartOptions(i).YAxis.MinorGrid.LineColor.G = 200
            ChartOptions(i).YAxis.MinorGrid.LineColor.B = 200
            ChartOptions(i).YAxis.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ChartOptions(i).YAxis.MajorTickMark.bEnabled = True
            ChartOptions(i).YAxis.MinorTickMark.bEnabled = False
            ChartOptions(i).YAxis.TitleFont = New Font("Arial", 10, FontStyle.Regular)
            ChartOptions(i).YAxis.TitleForeColor.R = 0
            ChartOptions(i).YAxis.TitleForeColor.G = 0
            ChartOptions(i).YAxis.TitleForeColor.B = 0
            ChartOptions(i).YAxis.bEnableLabels = True
            ChartOptions(i).YAxis.sLabelsFormat = "f1"

            ' Y2 gets the same defaults even on charts that never show it. Whether it appears is
            ' decided only by bHasY2Axis in the per-chart blocks.
            ChartOptions(i).Y2Axis.Scale.dInterval = 0R
            ChartOptions(i).Y2Axis.bIsLogarithmic = False
            ChartOptions(i).Y2Axis.bIsMarginVisible = False
            ChartOptions(i).Y2Axis.rLogarithmBase = 10
            ChartOptions(i).Y2Axis.bReverse = False
            ChartOptions(i).Y2Axis.iLineWidth = 1
            ChartOptions(i).Y2Axis.LineColor.R = 0
            ChartOptions(i).Y2Axis.LineColor.G = 0
            ChartOptions(i).Y2Axis.LineColor.B = 0
            ChartOptions(i).Y2Axis.MajorGrid.bEnabled = True
            ChartOptions(i).Y2Axis.MajorGrid.iLineWidth = 1
            ChartOptions(i).Y2Axis.MajorGrid.LineColor.R = 200
            ChartOptions(i).Y2Axis.MajorGrid.LineColor.G = 200
            ChartOptions(i).Y2Axis.MajorGrid.LineColor.B = 200
            ChartOptions(i).Y2Axis.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ChartOptions(i).Y2Axis.MinorGrid.bEnabled = False
            ChartOptions(i).Y2Axis.MinorGrid.iLineWidth = 1
            ChartOptions(i).Y2Axis.MinorGrid.LineColor.R = 200
            ChartOptions(i).Y2Axis.MinorGrid.LineColor.G = 200
            ChartOptions(i).Y2Axis.MinorGrid.LineColor.B = 200
            ChartOptions(i).Y2Axis.MinorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ChartOptions(i).Y2Axis.MajorTickMark.bEnabled = True
            ChartOptions(i).Y2Axis.MinorTickMark.bEnabled = False
            ChartOptions(i).Y2Axis.TitleFont = New Font("Arial", 10, FontStyle.Regular)
            ChartOptions(i).Y2Axis.TitleForeColor.R = 0
            ChartOptions(i).Y2Axis.TitleForeColor.G = 0
            ChartOptions(i).Y2Axis.TitleForeColor.B = 0
            ChartOptions(i).Y2Axis.bEnableLabels = True
            ChartOptions(i).Y2Axis.sLabelsFormat = "f1"

            ' The primary series is drawn as a solid red (255,0,0) line, 5 wide, with no shadow
            ' offset.
            ChartOptions(i).YSeries.iBorderWidth = 5
            ChartOptions(i).YSeries.iShadowOffset = 0
            ChartOptions(i).YSeries.LineColor.R = 255
            ChartOptions(i).YSeries.LineColor.G = 0
            ChartOptions(i).YSeries.LineColor.B = 0
            ChartOptions(i).YSeries.Style = DataVisualization.Charting.ChartDashStyle.Solid
            ' Point labels are off by default, yet their colours, font, angle and "f1" format are
            ' filled so that enabling bShow needs no further setup.
            ChartOptions(i).YSeries.Labels.bShow = False
            ChartOptions(i).YSeries.Labels.BackColor.R = 255
            ChartOptions(i).YSeries.Labels.BackColor.G = 255
            ChartOptions(i).YSeries.Labels.BackColor.B = 255
            ChartOptions(i).YSeries.Labels.BorderColor.R = 255
            ChartOptions(i).YSeries.Labels.BorderColor.G = 255
            ChartOptions(i).YSeries.Labels.BorderColor.B = 255
            ChartOptions(i).YSeries.Labels.ForeColor.R = 0
            ChartOptions(i).YSeries.Labels.ForeColor.G = 0
            ChartOptions(i).YSeries.Labels.ForeColor.B = 0
            ChartOptions(i).YSeries.Labels.bSmartStyle = False
            ChartOptions(i).YSeries.Labels.Font = New Font("Arial", 8, FontStyle.Regular)
            ChartOptions(i).YSeries.Labels.iAngle = 0
            ChartOptions(i).YSeries.Labels.sFormat = "f1"
            ' Markers are blue (0,0,255) circles of size 10, with a white border of width 0.
            ChartOptions(i).YSeries.Markers.Color.R = 0
            ChartOptions(i).YSeries.Markers.Color.G = 0
            ChartOptions(i).YSeries.Markers.Color.B = 255
            ChartOptions(i).YSeries.Markers.BorderColor.R = 255
            ChartOptions(i).YSeries.Markers.BorderColor.G = 255
            ChartOptions(i).YSeries.Markers.BorderColor.B = 255
            ChartOptions(i).YSeries.Markers.iBorderWidth = 0
            ChartOptions(i).YSeries.Markers.iSize = 10
            ChartOptions(i).YSeries.Markers.Style = DataVisualization.Charting.MarkerStyle.Circle

            ' Y2Series receives exactly the YSeries styling. On the charts that enable both series
            ' (slots 1, 4, 5 and 7) both are set to the same red line and blue markers.
            ChartOptions(i).Y2Series.iBorderWidth = 5
            ChartOptions(i).Y2Series.iShadowOffset = 0
            ChartOptions(i).Y2Series.LineColor.R = 255
            ChartOptions(i).Y2Series.LineColor.G = 0
            ChartOptions(i).Y2Series.LineColor.B = 0
            ChartOptions(i).Y2Series.Style = DataVisualization.Charting.ChartDashStyle.Solid
            ChartOptions(i).Y2Series.Labels.bShow = False
            ChartOptions(i).Y2Series.Labels.BackColor.R = 255
            ChartOptions(i).Y2Series.Labels.BackColor.G = 255
            ChartOptions(i).Y2Series.Labels.BackColor.B = 255
            ChartOptions(i).Y2Series.Labels.BorderColor.R = 255
            ChartOptions(i).Y2Series.Labels.BorderColor.G = 255
            ChartOptions(i).Y2Series.Labels.BorderColor.B = 255
            ChartOptions(i).Y2Series.Labels.ForeColor.R = 0
            ChartOptions(i).Y2Series.Labels.ForeColor.G = 0
            ChartOptions(i).Y2Series.Labels.ForeColor.B = 0
            ChartOptions(i).Y2Series.Labels.bSmartStyle = False
            ChartOptions(i).Y2Series.Labels.Font = New Font("Arial", 8, FontStyle.Regular)
            ChartOptions(i).Y2Series.Labels.iAngle = 0
            ChartOptions(i).Y2Series.Labels.sFormat = "f1"
            ChartOptions(i).Y2Series.Markers.Color.R = 0
            ChartOptions(i).Y2Series.Markers.Color.G = 0
            ChartOptions(i).Y2Series.Markers.Color.B = 255
            ChartOptions(i).Y2Series.Markers.BorderColor.R = 255
            ChartOptions(i).Y2Series.Markers.BorderColor.G = 255
            ChartOptions(i).Y2Series.Markers.BorderColor.B = 255
            ChartOptions(i).Y2Series.Markers.iBorderWidth = 0
            ChartOptions(i).Y2Series.Markers.iSize = 10
            ChartOptions(i).Y2Series.Markers.Style = DataVisualization.Charting.MarkerStyle.Circle

        Next

        ' 0=raw data
        ChartOptions(0).sTitle = "Raw data"
        ' Slot 0 plots the raw records: X runs from 0 to DataInfo.iTotalData and Y from 0 to
        ' DataInfo.rMaximumData. With 8760 records and a maximum of 25.3, for example, X spans
        ' 0–8760 and Y spans 0–25.3. These numbers are copied now, so later changes to DataInfo do
        ' not reach them until this sub runs again.
        ChartOptions(0).YSeries.sName = "Data value"
        ChartOptions(0).YSeries.Type = DataVisualization.Charting.SeriesChartType.FastLine
        ' "Series2" is a filler name for a series that this slot switches off with bHasY2Series =
        ' False.
        ChartOptions(0).Y2Series.sName = "Series2"
        ChartOptions(0).Y2Series.Type = DataVisualization.Charting.SeriesChartType.FastLine
        ChartOptions(0).XAxis.sTitle = "Record number"
        ChartOptions(0).XAxis.Scale.rMin = 0
        ChartOptions(0).XAxis.Scale.rMax = DataInfo.iTotalData
        ChartOptions(0).YAxis.sTitle = "Data value"
        ChartOptions(0).YAxis.Scale.rMin = 0
        ChartOptions(0).YAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(0).Y2Axis.sTitle = String.Empty
        ' Both Y2 limits are -999, an equal pair that cannot form a range. This same pair appears
        ' on every axis that has no limits set here.
        ChartOptions(0).Y2Axis.Scale.rMin = -999
        ChartOptions(0).Y2Axis.Scale.rMax = -999
        ' The bHas flags switch on the legend, title, X axis, Y axis and primary series, and leave
        ' both Y2 parts off.
        ChartOptions(0).bHasLegend = True
        ChartOptions(0).bHasTitle = True
        ChartOptions(0).bHasXAxis = True
        ChartOptions(0).bHasYAxis = True
        ChartOptions(0).bHasY2Axis = False
        ChartOptions(0).bHasYSeries = True
        ChartOptions(0).bHasY2Series = False

        ' 1=typical day
        ChartOptions(1).sTitle = "Typical day"
        ' Slot 1 plots direction as points on a Y axis fixed at 0–360, and the data value as a
        ' line on a second axis from 0 to DataInfo.rMaximumData. The X range of 0 to 23 covers one
        ' position per hour of a 24-hour day.
        ChartOptions(1).YSeries.sName = "Direction"
        ChartOptions(1).YSeries.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(1).Y2Series.sName = "Data value"
        ChartOptions(1).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Line
        ChartOptions(1).XAxis.sTitle = "Hour"
        ChartOptions(1).XAxis.Scale.rMin = 0
        ChartOptions(1).XAxis.Scale.rMax = 23
        ChartOptions(1).YAxis.sTitle = "Direction"
        ChartOptions(1).YAxis.Scale.rMin = 0
        ChartOptions(1).YAxis.Scale.rMax = 360
        ChartOptions(1).Y2Axis.sTitle = "Data value"
        ChartOptions(1).Y2Axis.Scale.rMin = 0
        ChartOptions(1).Y2Axis.Scale.rMax = DataInfo.rMaximumData
        ' Slot 1 and slot 7 are the only ones that turn bHasY2Axis on, and slot 1 uses it for the
        ' data-value line.
        ChartOptions(1).bHasLegend = True
        ChartOptions(1).bHasTitle = True
        ChartOptions(1).bHasXAxis = True
        ChartOptions(1).bHasYAxis = True
        ChartOptions(1).bHasY2Axis = True
        ChartOptions(1).bHasYSeries = True
        ChartOptions(1).bHasY2Series = True

        ' 2=monthly quartiles
        ChartOptions(2).sTitle = "Monthly distribution"
        ' Slot 2 uses a candlestick series. Its X range of 0 to 13 leaves one empty unit on each
        ' side if the months are placed at 1 through 12.
        ChartOptions(2).YSeries.sName = "Data value"
        ChartOptions(2).YSeries.Type = DataVisualization.Charting.SeriesChartType.Candlestick
        ChartOptions(2).Y2Series.sName = "Series2"
        ChartOptions(2).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(2).XAxis.sTitle = "Months"
        ChartOptions(2).XAxis.Scale.rMin = 0
        ChartOptions(2).XAxis.Scale.rMax = 13
        ChartOptions(2).YAxis.sTitle = "Data values"
        ChartOptions(2).YAxis.Scale.rMin = 0
        ChartOptions(2).YAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(2).Y2Axis.sTitle = String.Empty
        ChartOptions(2).Y2Axis.Scale.rMin = -999
        ChartOptions(2).Y2Axis.Scale.rMax = -999
        ' Slot 2 is the only slot with its legend switched off, since only the single primary
        ' series is enabled.
        ChartOptions(2).bHasLegend = False
        ChartOptions(2).bHasTitle = True
        ChartOptions(2).bHasXAxis = True
        ChartOptions(2).bHasYAxis = True
        ChartOptions(2).bHasY2Axis = False
        ChartOptions(2).bHasYSeries = True
        ChartOptions(2).bHasY2Series = False

        ' 3=distribution
        ChartOptions(3).sTitle = "Data distribution"
        ' Slot 3 draws columns with X from 0 to iIntervals + 1, so 10 intervals give an X range of
        ' 0–11. Y is fixed at 0–100.
        ChartOptions(3).YSeries.sName = "Data value"
        ChartOptions(3).YSeries.Type = DataVisualization.Charting.SeriesChartType.Column
        ChartOptions(3).Y2Series.sName = "Series2"
        ChartOptions(3).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(3).XAxis.sTitle = String.Empty
        ChartOptions(3).XAxis.Scale.rMin = 0
        ChartOptions(3).XAxis.Scale.rMax = iIntervals + 1
        ChartOptions(3).YAxis.sTitle = String.Empty
        ChartOptions(3).YAxis.Scale.rMin = 0
        ChartOptions(3).YAxis.Scale.rMax = 100
        ChartOptions(3).Y2Axis.sTitle = String.Empty
        ChartOptions(3).Y2Axis.Scale.rMin = -999
        ChartOptions(3).Y2Axis.Scale.rMax = -999
        ChartOptions(3).bHasLegend = True
        ChartOptions(3).bHasTitle = True
        ' Both bHasXAxis and bHasYAxis are False here even though ranges were set above, and both
        ' axis titles are empty.
        ChartOptions(3).bHasXAxis = False
        ChartOptions(3).bHasYAxis = False
        ChartOptions(3).bHasY2Axis = False
        ChartOptions(3).bHasYSeries = True
        ChartOptions(3).bHasY2Series = False

        ' 4=Weibull MLE PDF
        ChartOptions(4).sTitle = "Actual data and Weibull (MLE) probability density functions"
        ' Slots 4 and 5 differ only in their title. Each compares an actual-data line with
        ' theoretical points over X from 0 to DataInfo.rMaximumData and Y from 0 to 1.
        ChartOptions(4).YSeries.sName = "Actual values"
        ChartOptions(4).YSeries.Type = DataVisualization.Charting.SeriesChartType.Line
        ChartOptions(4).Y2Series.sName = "Theoretical values"
        ChartOptions(4).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(4).XAxis.sTitle = "Wind speed (m/s)"
        ChartOptions(4).XAxis.Scale.rMin = 0
        ChartOptions(4).XAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(4).YAxis.sTitle = "PDF"
        ChartOptions(4).YAxis.Scale.rMin = 0
        ChartOptions(4).YAxis.Scale.rMax = 1
        ChartOptions(4).Y2Axis.sTitle = String.Empty
        ChartOptions(4).Y2Axis.Scale.rMin = -999
        ChartOptions(4).Y2Axis.Scale.rMax = -999
        ChartOptions(4).bHasLegend = True
        ChartOptions(4).bHasTitle = True
        ' bHasY2Series is True while bHasY2Axis stays False, so no separate second axis is enabled
        ' for the theoretical points.
        ChartOptions(4).bHasXAxis = True
        ChartOptions(4).bHasYAxis = True
        ChartOptions(4).bHasY2Axis = False
        ChartOptions(4).bHasYSeries = True
        ChartOptions(4).bHasY2Series = True

        ' 5=Rayleigh PDF
        ChartOptions(5).sTitle = "Actual data and Rayleigh probability density functions"
        ' These settings repeat slot 4 value for value, with only sTitle changed.
        ChartOptions(5).YSeries.sName = "Actual values"
        ChartOptions(5).YSeries.Type = DataVisualization.Charting.SeriesChartType.Line
        ChartOptions(5).Y2Series.sName = "Theoretical values"
        ChartOptions(5).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(5).XAxis.sTitle = "Wind speed (m/s)"
        ChartOptions(5).XAxis.Scale.rMin = 0
        ChartOptions(5).XAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(5).YAxis.sTitle = "PDF"
        ChartOptions(5).YAxis.Scale.rMin = 0
        ChartOptions(5).YAxis.Scale.rMax = 1
        ChartOptions(5).Y2Axis.sTitle = String.Empty
        ChartOptions(5).Y2Axis.Scale.rMin = -999
        ChartOptions(5).Y2Axis.Scale.rMax = -999
        ' Like slot 4, this slot shows both series on the X and Y axes with a legend, so the two
        ' series names above are what the legend lists.
        ChartOptions(5).bHasLegend = True
        ChartOptions(5).bHasTitle = True
        ChartOptions(5).bHasXAxis = True
        ChartOptions(5).bHasYAxis = True
        ChartOptions(5).bHasY2Axis = False
        ChartOptions(5).bHasYSeries = True
        ChartOptions(5).bHasY2Series = True

        ' 6=working events
        ChartOptions(6).sTitle = "Working events"
        ' Slot 6 shares slot 0's ranges: X from 0 to DataInfo.iTotalData and Y from 0 to
        ' DataInfo.rMaximumData. Only the titles and the series name differ.
        ChartOptions(6).YSeries.sName = "Wind speed"
        ChartOptions(6).YSeries.Type = DataVisualization.Charting.SeriesChartType.Line
        ChartOptions(6).Y2Series.sName = "Series2"
        ChartOptions(6).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(6).XAxis.sTitle = "Events"
        ChartOptions(6).XAxis.Scale.rMin = 0
        ChartOptions(6).XAxis.Scale.rMax = DataInfo.iTotalData
        ChartOptions(6).YAxis.sTitle = "Wind speed (m/s)"
        ChartOptions(6).YAxis.Scale.rMin = 0
        ChartOptions(6).YAxis.Scale.rMax = DataInfo.rMaximumData
        ChartOptions(6).Y2Axis.sTitle = String.Empty
        ChartOptions(6).Y2Axis.Scale.rMin = -999
        ChartOptions(6).Y2Axis.Scale.rMax = -999
        ' Only the primary wind-speed series is enabled; the Y2 axis and Y2 series are both off.
        ChartOptions(6).bHasLegend = True
        ChartOptions(6).bHasTitle = True
        ChartOptions(6).bHasXAxis = True
        ChartOptions(6).bHasYAxis = True
        ChartOptions(6).bHasY2Axis = False
        ChartOptions(6).bHasYSeries = True
        ChartOptions(6).bHasY2Series = False

        ' 7=power curve
        ChartOptions(7).sTitle = String.Empty
        ' Slot 7's title text is empty even though bHasTitle is set to True further down.
        ChartOptions(7).YSeries.sName = "Power"
        ChartOptions(7).YSeries.Type = DataVisualization.Charting.SeriesChartType.Line
        ChartOptions(7).Y2Series.sName = "Power coefficient"
        ChartOptions(7).Y2Series.Type = DataVisualization.Charting.SeriesChartType.Point
        ChartOptions(7).XAxis.sTitle = "Wind speed (m/s)"
        ' Slot 7 is the only slot whose X and Y axes, and not just Y2, all carry the -999 pair. No
        ' range here depends on DataInfo.
        ChartOptions(7).XAxis.Scale.rMin = -999
        ChartOptions(7).XAxis.Scale.rMax = -999
        ChartOptions(7).YAxis.sTitle = "Power (kW)"
        ChartOptions(7).YAxis.Scale.rMin = -999
        ChartOptions(7).YAxis.Scale.rMax = -999
        ChartOptions(7).Y2Axis.sTitle = "Power coefficient (-)"
        ChartOptions(7).Y2Axis.Scale.rMin = -999
        ChartOptions(7).Y2Axis.Scale.rMax = -999
        ' Every bHas flag is True for slot 7, so it is the one chart with all parts switched on:
        ' power as a line on Y and the power coefficient as points on Y2.
        ChartOptions(7).bHasLegend = True
        ChartOptions(7).bHasTitle = True
        ChartOptions(7).bHasXAxis = True
        ChartOptions(7).bHasYAxis = True
        ChartOptions(7).bHasY2Axis = True
        ChartOptions(7).bHasYSeries = True
        ChartOptions(7).bHasY2Series = True

    End Sub

End Module
