' Draws a power curve from the rows of another open form and lets the user restyle the chart,
' print it, save it as an image file or copy it to the clipboard. ShowPowerCurve rebuilds the
' series from the source rows and then calls the Set* helpers, which read every style setting from
' the shared ChartOptions entry selected by modDichiarazioni.ChartType. A PowerChartOptions object
' shown in a property grid holds the user's pending edits. Nothing reaches the chart until Apply
' runs bCheckInput, copies the edits into that ChartOptions entry and calls ShowPowerCurve again.
' The Set* helpers look up series by the names stored in ChartOptions, so ShowPowerCurve must
' create the series under those names before it calls them.
Option Explicit On 

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The chart window keeps one PowerChartOptions edit buffer for as long as it is open. All drawing
''' state comes from the shared ChartOptions entry, so two windows of this form would draw from, and
''' write back to, the same settings for the current chart type.
''' </summary>
Public Class frmChartPowerCurve

    ''' <summary>
    ''' Edit buffer bound to the property grid. It is created in the Load handler, read by
    ''' bCheckInput and btnOk_Click, and set to Nothing in FormClosed, so those two readers assume
    ''' the form is still open.
    ''' </summary>
    Private m_Options As PowerChartOptions
    Private rMinX As Single = 1000000000000000000000000000000.0F      'minimum value for the X axis
    Private rMaxX As Single = -rMinX                 'maximum value for the X axis
    Private rMinY As Single = 1000000000000000000000000000000.0F      'minimum value for the Y axis
    Private rMaxY As Single = -rMinY                 'maximum value for the Y axis
    Private rMinY2 As Single = 1000000000000000000000000000000.0F     'minimum value for the Y2 axis
    Private rMaxY2 As Single = -rMinY2               'maximum value for the Y2 axis

#Region "Form"

    ''' <summary>
    ''' Runs once when the form opens. It sets up tooltips, makes the chart area see-through, binds
    ''' a new PowerChartOptions to the grid and draws the first chart. The first drawing reads only
    ''' ChartOptions, so the values shown in the grid affect the chart only after the user presses
    ''' Apply.
    ''' </summary>
    Private Sub frmChartsZ_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' One ToolTip component serves all five buttons; each SetToolTip call registers text for
        ' one control.
        Dim ctlToolTip As New ToolTip
        ctlToolTip.SetToolTip(btnExit, "Exit")
        ctlToolTip.SetToolTip(btnOk, "Apply options")
        ctlToolTip.SetToolTip(btnPrint, "Print chart")
        ctlToolTip.SetToolTip(btnSave, "Save chart as image")
        ctlToolTip.SetToolTip(btnCopy, "Copy chart")
        ctlToolTip.Active = True

        ' With a transparent back color and border, the chart area shows the chart control's own
        ' background and has no frame of its own.
        Chart1.ChartAreas("ChartArea1").BackColor = Color.Transparent
        Chart1.ChartAreas("ChartArea1").BorderColor = Color.Transparent

        ' The grid edits this object's properties in place. btnOk_Click later reads them back one
        ' by one, so every property shown in the grid needs a matching assignment there to have
        ' any effect.
        m_Options = New PowerChartOptions
        prgOptions.SelectedObject = m_Options

        ' Drawing comes last so the grid is already bound. ShowPowerCurve catches its own errors,
        ' so a bad source row shows a message and the form still opens.
        ShowPowerCurve()

    End Sub

    ''' <summary>
    ''' Removes the secondary series when both series are present and releases the edit buffer. The
    ''' shared ChartOptions entry is left untouched, so whatever Apply last stored is still in place
    ''' for the next drawing of this chart type.
    ''' </summary>
    Private Sub frmChartPowerCurve_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Only the series at index 1 is removed, and only when exactly two exist; with a single Y
        ' series nothing is taken out.
        If Chart1.Series.Count = 2 Then
            Chart1.Series.RemoveAt(1)
        End If
        m_Options = Nothing

    End Sub

#End Region

#Region "Menu commands"

    ''' <summary>
    ''' Rebuilds the chart from scratch. It clears all series, creates the Y series (and the Y2
    ''' series when the chart type has one) under the names stored in ChartOptions, copies one point
    ''' per source row, then applies axis, series, title, legend and annotation settings. iCaller
    ''' selects the source: 1 reads the turbine grid, and any other value reads the wind power list
    ''' view. An exception while creating series or reading rows jumps to the single handler, which
    ''' skips every later step for that call.
    ''' </summary>
    Private Sub ShowPowerCurve()

        Try
            ' Clearing first means a second call, after Apply, does not stack new series on the
            ' old ones. It also frees the old names, so a series renamed in the grid can be added
            ' under its new name.
            Chart1.Series.Clear()

            ' Series names must be unique within Chart1.Series. If the Y and Y2 names stored in
            ' ChartOptions are equal, the second Add throws an ArgumentException, and the catch
            ' below reports it.
            Dim YSeries As Series = Chart1.Series.Add(ChartOptions(modDichiarazioni.ChartType).YSeries.sName)
            YSeries.ChartArea = "ChartArea1"
            ' Y2Series stays Nothing when the chart type has no second series. Every later use is
            ' guarded by the same bHasY2Series test, and those tests must stay in step with this
            ' one.
            Dim Y2Series As Series = Nothing
            If ChartOptions(modDichiarazioni.ChartType).bHasY2Series Then
                Y2Series = Chart1.Series.Add(ChartOptions(modDichiarazioni.ChartType).Y2Series.sName)
                Y2Series.ChartArea = "ChartArea1"
            End If

            ' The row count comes from whichever form iCaller selects. With zero rows the loop
            ' body never runs; the series stay empty and the axes, title and legend are still
            ' styled.
            Dim nValues As Integer
            If iCaller = 1 Then
                nValues = frmTurbines.grdPowerCurve.RowCount
            Else
                nValues = frmWindPower.lstViewPower.Items.Count
            End If

            Dim i As Integer
            Dim rX, rY, rY2 As Single
            ' Rows become points in row order, with no sorting by X. For example, rows (3, 0), (4,
            ' 50) and (5, 120) give three points drawn left to right, while rows in reverse order
            ' would be joined in reverse by a line type.
            For i = 0 To nValues - 1
                If iCaller = 1 Then
                    ' Grid cell values are Objects that are converted implicitly to Single. An
                    ' empty cell (Nothing) becomes 0, and text that cannot be read as a number
                    ' throws, which aborts the whole rebuild.
                    rX = frmTurbines.grdPowerCurve.Rows(i).Cells(0).Value
                    rY = frmTurbines.grdPowerCurve.Rows(i).Cells(1).Value
                Else
                    ' CSng parses the list view text using the current culture's number format, so
                    ' the decimal separator in the text must match that culture. Text that does
                    ' not parse throws, and the catch below reports it.
                    rX = CSng(frmWindPower.lstViewPower.Items(i).SubItems(0).Text)
                    rY = CSng(frmWindPower.lstViewPower.Items(i).SubItems(1).Text)
                    If ChartOptions(modDichiarazioni.ChartType).bHasY2Series Then
                        ' The third column is read only when the chart type has a Y2 series. The
                        ' Y2 point shares its X value with the Y point of the same row.
                        rY2 = CSng(frmWindPower.lstViewPower.Items(i).SubItems(2).Text)
                    End If
                End If
                ' Points are added before any axis or series styling. The styling calls below
                ' change only appearance and leave the data as added here.
                YSeries.Points.AddXY(rX, rY)
                If ChartOptions(modDichiarazioni.ChartType).bHasY2Series Then
                    Y2Series.Points.AddXY(rX, rY2)
                End If
            Next

            ' The axes are styled first, then the Y series. SetYSeries finds its series by the
            ' name used in the Add call above, so it must run after that series exists.
            SetXAxis()
            SetYAxis()
            SetYSeries()

            If ChartOptions(modDichiarazioni.ChartType).bHasY2Series Then
                ' The Y2 series is moved to the secondary axis before SetY2Axis styles AxisY2.
                ' Otherwise its values would be plotted against the primary Y scale.
                Y2Series.YAxisType = AxisType.Secondary
                SetY2Axis()
                SetY2Series()
            End If

            ' Title and legend come after the series so the legend can list the series that now
            ' exist under their current names.
            SetTitle()
            SetLegend()

            ' The annotation is added last, on top of the finished chart.
            SetAnn()
        Catch ex As Exception
            ' A failure here stops the rebuild partway, so the chart may show the points without
            ' the later styling steps applied.
            IssueErrorMessage("Error plotting power curve chart." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a rectangle annotation with fixed multi-line text in bold 12-point Arial on an opaque
    ''' white background. The user cannot move it, move its anchor or select it.
    ''' </summary>
    Private Sub SetAnn()

        Dim RA2 As New RectangleAnnotation
        Dim fnt As System.Drawing.Font = New Font("Arial", 12, FontStyle.Bold)
        ' With no axes attached, the anchor values are relative chart coordinates in percent (0 to
        ' 100), so the box is placed at 30% across and 35% down whatever the window size.
        RA2.AnchorX = 30
        RA2.AnchorY = 35
        RA2.Font = fnt
        RA2.Text = "WindRose PRO" & ControlChars.NewLine & "Evaluation version" & ControlChars.NewLine & "Copyright Zalronia srl" & ControlChars.NewLine & "https://www.zalronia.com"
        ' An opaque white fill keeps the text readable over grid lines and series drawn beneath
        ' it.
        RA2.BackColor = Color.FromArgb(255, 255, 255)
        RA2.ClipToChartArea = "Default"
        ' The three Allow flags together keep the annotation fixed where it was placed.
        RA2.AllowMoving = False
        RA2.AllowAnchorMoving = False
        RA2.AllowSelecting = False
        Chart1.Annotations.Add(RA2)

    End Sub

    ''' <summary>
    ''' Copies the title settings for the current chart type onto the first title defined on Chart1,
    ''' and docks it to ChartArea1. If Chart1 has no title at index 0, the lookup throws and only
    ''' the title step is reported; the other Set* helpers still run.
    ''' </summary>
    Private Sub SetTitle()

        Try
            With Chart1.Titles(0)
                .Visible = ChartOptions(modDichiarazioni.ChartType).bShowTitle
                .Text = ChartOptions(modDichiarazioni.ChartType).sTitle
                ' Each color is rebuilt from its stored R, G and B, which gives full opacity. For
                ' example, stored (255, 0, 0) becomes opaque red, and no transparency is carried
                ' through.
                .ForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cTitleColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).cTitleColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).cTitleColor.B)
                .BorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.R, _
                                              ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.G, _
                                              ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.B)
                .BorderWidth = ChartOptions(modDichiarazioni.ChartType).iTitleBorderWidth
                .BackColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.B)
                .Font = ChartOptions(modDichiarazioni.ChartType).cTitleFont
                .Alignment = ChartOptions(modDichiarazioni.ChartType).cTitleAlignment
                .TextStyle = ChartOptions(modDichiarazioni.ChartType).cTitleTextStyle
                ' The title is always tied to ChartArea1. IsDockedInsideChartArea then decides
                ' whether it sits inside or just outside that area, and DockingOffset shifts it
                ' from its docked position.
                .DockedToChartArea = "ChartArea1"
                .Docking = ChartOptions(modDichiarazioni.ChartType).cTitleDocking
                .IsDockedInsideChartArea = ChartOptions(modDichiarazioni.ChartType).bTitleInsideChartArea
                .DockingOffset = ChartOptions(modDichiarazioni.ChartType).iTitleDockingOffset
            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting title properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the legend settings to the first legend defined on Chart1. The legend lists the
    ''' series by name, so the Y and Y2 names stored in ChartOptions appear as its entries.
    ''' </summary>
    Private Sub SetLegend()
        Try
            With Chart1.Legends(0)
                .Enabled = ChartOptions(modDichiarazioni.ChartType).bShowLegend
                ' Auto-fit lets the chart shrink the legend text when the entries do not fit the
                ' space the docking leaves.
                .IsTextAutoFit = True
                .LegendStyle = ChartOptions(modDichiarazioni.ChartType).cLegendStyle
                .Docking = ChartOptions(modDichiarazioni.ChartType).cLegendDocking
                .IsDockedInsideChartArea = ChartOptions(modDichiarazioni.ChartType).bLegendInsideChartArea
                ' Inside placement ties the legend to ChartArea1. An empty area name detaches it,
                ' so Docking then refers to the edges of the whole chart.
                If ChartOptions(modDichiarazioni.ChartType).bLegendInsideChartArea Then
                    .DockedToChartArea = "ChartArea1"
                Else
                    .DockedToChartArea = ""
                End If
                .BackColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cLegendBackColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).cLegendBackColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).cLegendBackColor.B)
                .BorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.R, _
                                              ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.G, _
                                              ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.B)
                .BorderWidth = ChartOptions(modDichiarazioni.ChartType).iLegendBorderWidth
                .ShadowOffset = ChartOptions(modDichiarazioni.ChartType).iLegendShadowOffset
                .ShadowColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.R, _
                                              ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.G, _
                                              ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.B)
                .Font = ChartOptions(modDichiarazioni.ChartType).cLegendFont
                .Title = ChartOptions(modDichiarazioni.ChartType).sLegendTitle
                .TitleFont = ChartOptions(modDichiarazioni.ChartType).cLegendTitleFont
                .TitleForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.B)
                .TitleBackColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.B)
            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting legend properties." & ControlChars.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns on cursor selection and zoom for the X axis, then copies the X axis title, scale,
    ''' line, label, grid and tick settings from ChartOptions. Only this axis is made zoomable here.
    ''' </summary>
    Private Sub SetXAxis()

        Try
            ' Together with Zoomable below, this lets the user drag across the plot to select an X
            ' range and zoom into it.
            Chart1.ChartAreas("ChartArea1").CursorX.IsUserEnabled = True
            Chart1.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
            With Chart1.ChartAreas("ChartArea1").AxisX
                ' The label at each end of the axis is drawn even when it falls on the axis
                ' boundary.
                .LabelStyle.IsEndLabelVisible = True
                .ScaleView.Zoomable = True

                .Title = ChartOptions(modDichiarazioni.ChartType).XAxis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.B)
                .TitleFont = ChartOptions(modDichiarazioni.ChartType).XAxis.TitleFont

                ' -999 in either bound means automatic scaling: both bounds are set to NaN and the
                ' chart computes them from the data. For example, rMin -999 and rMax 25 autoscale
                ' both ends and ignore the 25, while rMin 0 and rMax 25 fix the axis to 0..25. The
                ' test is an exact match, so -998 is used as a real bound.
                If ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMin = -999 Or _
                   ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMax = -999 Then
                    .Minimum = Double.NaN
                    .Maximum = Double.NaN
                Else
                    .Minimum = ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMin
                    .Maximum = ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMax
                End If

                .LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.B)
                .LineWidth = ChartOptions(modDichiarazioni.ChartType).XAxis.iLineWidth

                .IsMarginVisible = ChartOptions(modDichiarazioni.ChartType).XAxis.bIsMarginVisible
                ' The stored flag is honoured here, but btnOk_Click always writes False for it, so
                ' after Apply the axis is linear.
                .IsLogarithmic = ChartOptions(modDichiarazioni.ChartType).XAxis.bIsLogarithmic

                .LabelStyle.Enabled = ChartOptions(modDichiarazioni.ChartType).XAxis.bEnableLabels
                .LabelStyle.Format = ChartOptions(modDichiarazioni.ChartType).XAxis.sLabelsFormat

                ' FixedCount makes the automatic interval aim for a roughly constant number of
                ' intervals. LabelsAngleStep30 lets crowded labels tilt in 30-degree steps instead
                ' of overlapping.
                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                .LabelAutoFitStyle = LabelAutoFitStyles.LabelsAngleStep30

                .MinorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.bEnabled
                .MinorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineDashStyle

                .MajorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineDashStyle

                .MinorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).XAxis.MinorTickMark.rInterval

                .MajorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).XAxis.MajorTickMark.rInterval

            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting X axis properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the Y axis settings in the same order as SetXAxis. There is no cursor, zoom or
    ''' end-label setup, so the Y axis keeps whatever the designer set for those.
    ''' </summary>
    Private Sub SetYAxis()

        Try
            With Chart1.ChartAreas("ChartArea1").AxisY

                .Title = ChartOptions(modDichiarazioni.ChartType).YAxis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.B)
                .TitleFont = ChartOptions(modDichiarazioni.ChartType).YAxis.TitleFont

                ' The same -999 rule applies: one sentinel bound makes both bounds NaN, so the
                ' chart scales the Y axis from the data.
                If ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMin = -999 Or _
                   ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMax = -999 Then
                    .Minimum = Double.NaN
                    .Maximum = Double.NaN
                Else
                    .Minimum = ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMin
                    .Maximum = ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMax
                End If

                .LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.B)
                .LineWidth = ChartOptions(modDichiarazioni.ChartType).YAxis.iLineWidth

                .IsMarginVisible = ChartOptions(modDichiarazioni.ChartType).YAxis.bIsMarginVisible
                ' As with X, btnOk_Click stores False for this flag, so the Y axis becomes linear
                ' after any Apply.
                .IsLogarithmic = ChartOptions(modDichiarazioni.ChartType).YAxis.bIsLogarithmic

                .LabelStyle.Enabled = ChartOptions(modDichiarazioni.ChartType).YAxis.bEnableLabels
                .LabelStyle.Format = ChartOptions(modDichiarazioni.ChartType).YAxis.sLabelsFormat

                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                .LabelAutoFitStyle = LabelAutoFitStyles.LabelsAngleStep30

                .MinorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.bEnabled
                .MinorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineDashStyle

                .MajorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineDashStyle

                .MinorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).YAxis.MinorTickMark.rInterval

                .MajorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).YAxis.MajorTickMark.rInterval

            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting Y axis properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Styles the secondary Y axis, which carries the Y2 series. It is called only when the chart
    ''' type has a Y2 series; otherwise AxisY2 keeps its existing settings.
    ''' </summary>
    Private Sub SetY2Axis()

        Try
            With Chart1.ChartAreas("ChartArea1").AxisY2

                .Title = ChartOptions(modDichiarazioni.ChartType).Y2Axis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.B)
                .TitleFont = ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleFont

                ' The -999 sentinel works as on the other two axes, so the Y2 scale can be
                ' automatic while the Y scale is fixed, or the other way round.
                If ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMin = -999 Or _
                   ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMax = -999 Then
                    .Minimum = Double.NaN
                    .Maximum = Double.NaN
                Else
                    .Minimum = ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMin
                    .Maximum = ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMax
                End If

                .LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.R, _
                                            ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.G, _
                                            ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.B)
                .LineWidth = ChartOptions(modDichiarazioni.ChartType).Y2Axis.iLineWidth

                .IsMarginVisible = ChartOptions(modDichiarazioni.ChartType).Y2Axis.bIsMarginVisible
                .IsLogarithmic = ChartOptions(modDichiarazioni.ChartType).Y2Axis.bIsLogarithmic

                .LabelStyle.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Axis.bEnableLabels
                .LabelStyle.Format = ChartOptions(modDichiarazioni.ChartType).Y2Axis.sLabelsFormat

                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                .LabelAutoFitStyle = LabelAutoFitStyles.LabelsAngleStep30

                .MinorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.bEnabled
                .MinorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineDashStyle

                .MajorGrid.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.R, _
                                                      ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.G, _
                                                      ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineDashStyle

                .MinorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorTickMark.rInterval

                .MajorTickMark.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorTickMark.rInterval

            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting Y2 axis properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the Y series by the name stored in ChartOptions and applies its drawing type, line,
    ''' label and marker settings. If no series has that name, the lookup fails and the handler
    ''' below reports it, leaving the series with default styling.
    ''' </summary>
    Private Sub SetYSeries()

        Try
            With Chart1.Series(ChartOptions(modDichiarazioni.ChartType).YSeries.sName)

                ' Any SeriesChartType stored in ChartOptions is applied here; the restriction to
                ' six types is enforced only when Apply runs bValidChartTypeSeriesY.
                .ChartType = ChartOptions(modDichiarazioni.ChartType).YSeries.Type
                .BorderWidth = ChartOptions(modDichiarazioni.ChartType).YSeries.iBorderWidth
                .ShadowOffset = ChartOptions(modDichiarazioni.ChartType).YSeries.iShadowOffset
                ' For line-type series, BorderColor, BorderWidth and BorderDashStyle define how
                ' the line itself is drawn, so these three together style the curve.
                .BorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.R, _
                                              ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.G, _
                                              ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.B)
                .BorderDashStyle = ChartOptions(modDichiarazioni.ChartType).YSeries.Style

                ' The label settings apply to every point of the series. When IsValueShownAsLabel
                ' is False the label colors, font, angle and format are still stored but nothing
                ' is drawn.
                .IsValueShownAsLabel = ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.bShow
                .LabelBackColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.B)
                .LabelBorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.R, _
                                                   ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.G, _
                                                   ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.B)
                .LabelForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.B)
                ' Smart labels let the chart move labels that would overlap; with it off, each
                ' label stays at its default spot beside its point.
                .SmartLabelStyle.Enabled = ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.bSmartStyle
                .Font = ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.Font
                .LabelAngle = ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.iAngle
                .LabelFormat = ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.sFormat

                ' Marker colors are rebuilt opaque from R, G and B, like the other colors. Size
                ' and style decide whether markers show at all on line types.
                .MarkerColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.R, _
                                              ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.G, _
                                              ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.B)
                .MarkerBorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.R, _
                                                    ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.G, _
                                                    ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.B)
                .MarkerBorderWidth = ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.iBorderWidth
                .MarkerSize = ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.iSize
                .MarkerStyle = ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Style

            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting Y series properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors SetYSeries for the second series, looking it up by the Y2 name stored in
    ''' ChartOptions. It is called only after that series was created and moved to the secondary
    ''' axis.
    ''' </summary>
    Private Sub SetY2Series()

        Try
            With Chart1.Series(ChartOptions(modDichiarazioni.ChartType).Y2Series.sName)

                ' Like the Y series, the stored type is applied as is; bValidChartTypeSeriesY2
                ' limits it only when Apply runs.
                .ChartType = ChartOptions(modDichiarazioni.ChartType).Y2Series.Type
                .BorderWidth = ChartOptions(modDichiarazioni.ChartType).Y2Series.iBorderWidth
                .ShadowOffset = ChartOptions(modDichiarazioni.ChartType).Y2Series.iShadowOffset
                .BorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.R, _
                                              ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.G, _
                                              ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.B)
                .BorderDashStyle = ChartOptions(modDichiarazioni.ChartType).Y2Series.Style

                .IsValueShownAsLabel = ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.bShow
                .LabelBackColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.B)
                .LabelBorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.R, _
                                                   ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.G, _
                                                   ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.B)
                .LabelForeColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.R, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.G, _
                                                 ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.B)
                .SmartLabelStyle.Enabled = ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.bSmartStyle
                .Font = ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.Font
                .LabelAngle = ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.iAngle
                .LabelFormat = ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.sFormat

                .MarkerColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.R, _
                                              ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.G, _
                                              ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.B)
                .MarkerBorderColor = Color.FromArgb(ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.R, _
                                                    ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.G, _
                                                    ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.B)
                .MarkerBorderWidth = ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.iBorderWidth
                .MarkerSize = ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.iSize
                .MarkerStyle = ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Style

            End With
        Catch ex As Exception
            IssueErrorMessage("Error setting Y2 series properties." & ControlChars.NewLine & ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Closing the form raises FormClosed, which removes the second series and clears m_Options.
    ''' </summary>
    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the grid edits before Apply copies them. It tests each section in a fixed order and
    ''' stops at the first problem with one warning, so the user sees at most one message per click.
    ''' Each section runs only when the current chart type has that part, per the bHas* flags in
    ''' ChartOptions. For example, with the legend shown and both legend fonts empty, only the
    ''' title-font warning appears.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        Dim sMsg As String = String.Empty
        ' The function name is set to False first so every Exit Function below returns False; only
        ' the final assignment returns True.
        bCheckInput = False
        If ChartOptions(modDichiarazioni.ChartType).bHasTitle Then
            If m_Options.TitleShow Then
                If m_Options.TitleFont Is Nothing Then
                    MessageBox.Show("Chart title: Specify a font.", "Warning", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasLegend Then
            If m_Options.LegendShow Then
                If m_Options.LegendTitleFont Is Nothing Then
                    MessageBox.Show("Legend: Specify a font for the title.", "Warning", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
                If m_Options.LegendFont Is Nothing Then
                    MessageBox.Show("Legend: Specify a font for the body.", "Warning", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasXAxis Then
            ' Equal bounds are rejected because the test is >=. For example, min 0 and max 0 fail,
            ' and min -999 with max 20 passes and then autoscales through the -999 rule in
            ' SetXAxis. Both bounds at -999 cannot pass this test.
            If m_Options.XAxisMinimum >= m_Options.XAxisMaximum Then
                MessageBox.Show("X Axis: Maximum value must be greater than minimum value.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
            If m_Options.XAxisTitleFont Is Nothing Then
                MessageBox.Show("X Axis: Specify a font for the title.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasYAxis Then
            ' The same bound rule as X applies: the minimum must be strictly below the maximum,
            ' and a single -999 in the minimum is enough to request automatic scaling.
            If m_Options.YAxisMinimum >= m_Options.YAxisMaximum Then
                MessageBox.Show("Y Axis: Maximum value must be greater than minimum value.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
            If m_Options.YAxisTitleFont Is Nothing Then
                MessageBox.Show("Y Axis: Specify a font for the title.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasY2Axis Then
            ' The Y2 bounds are checked only when the chart type declares a Y2 axis, using the
            ' same strict ordering as the other axes.
            If m_Options.Y2AxisMinimum >= m_Options.Y2AxisMaximum Then
                MessageBox.Show("Y2 Axis: Maximum value must be greater than minimum value.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
            If m_Options.Y2AxisTitleFont Is Nothing Then
                MessageBox.Show("Y2 Axis: Specify a font for the title.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasYSeries Then
            ' Trim makes a name of only spaces count as empty. Uniqueness against the Y2 name is
            ' not tested here; a clash surfaces later when ShowPowerCurve adds the second series.
            If m_Options.YSeriesName.Trim = String.Empty Then
                MessageBox.Show("Y Series: Specify a valid name.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If

            If m_Options.YSeriesLabelShow Then
                If m_Options.YSeriesLabelFont Is Nothing Then
                    MessageBox.Show("Y Series: Specify a font for the labels.", "Warning", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If

            ' The series type is checked last in this section, after the name and label font.
            If Not bValidChartTypeSeriesY() Then Exit Function
        End If

        If ChartOptions(modDichiarazioni.ChartType).bHasY2Series Then
            If m_Options.Y2SeriesName.Trim = String.Empty Then
                MessageBox.Show("Y2 Series: Specify a valid name.", "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If

            If m_Options.Y2SeriesLabelShow Then
                If m_Options.Y2SeriesLabelFont Is Nothing Then
                    MessageBox.Show("Y2 Series: Specify a font for the labels.", "Warning", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            End If

            ' The Y2 type check runs only when the chart type has a Y2 series, so an invalid type
            ' for an absent series never blocks Apply.
            If Not bValidChartTypeSeriesY2() Then Exit Function
        End If

        bCheckInput = True

    End Function

    ''' <summary>
    ''' Accepts only Point, FastPoint, Line, FastLine, Spline and Column for the Y series. Any other
    ''' type, such as Pie or Bar, shows a warning and returns False.
    ''' </summary>
    Private Function bValidChartTypeSeriesY() As Boolean
        bValidChartTypeSeriesY = False

        ' The condition is true only when the type differs from all six allowed types. VB's And
        ' evaluates every comparison, which is harmless here since none has side effects.
        If m_Options.YSeriesType <> SeriesChartType.Point And _
               m_Options.YSeriesType <> SeriesChartType.FastPoint And _
                m_Options.YSeriesType <> SeriesChartType.Line And _
                 m_Options.YSeriesType <> SeriesChartType.FastLine And _
                  m_Options.YSeriesType <> SeriesChartType.Spline And _
                    m_Options.YSeriesType <> SeriesChartType.Column Then
            MessageBox.Show("Y Series: Invalid series type." & ControlChars.NewLine & _
                            "Valid types for this chart are: Point, FastPoint, Line, FastLine, Spline and Column.", "Warning", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        Return True

    End Function

    ''' <summary>
    ''' Applies the same six-type rule to the Y2 series with its own warning text, so the message
    ''' names the series at fault.
    ''' </summary>
    Private Function bValidChartTypeSeriesY2() As Boolean
        bValidChartTypeSeriesY2 = False

        If m_Options.Y2SeriesType <> SeriesChartType.Point And _
               m_Options.Y2SeriesType <> SeriesChartType.FastPoint And _
                m_Options.Y2SeriesType <> SeriesChartType.Line And _
                 m_Options.Y2SeriesType <> SeriesChartType.FastLine And _
                  m_Options.Y2SeriesType <> SeriesChartType.Spline And _
                    m_Options.Y2SeriesType <> SeriesChartType.Column Then
            MessageBox.Show("Y2 Series: Invalid series type." & ControlChars.NewLine & _
                            "Valid types for this chart are: Point, FastPoint, Line, FastLine, Spline and Column.", "Warning", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        Return True

    End Function

    ''' <summary>
    ''' The Apply button. If validation passes, it copies every grid property into the shared
    ''' ChartOptions entry for the current chart type and redraws. Because the entry is shared, the
    ''' new settings stay in effect after this form closes. If one assignment throws partway
    ''' through, the fields already copied stay overwritten and the redraw is skipped.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click

        If bCheckInput() Then

            Try
                'from the grid to the options
                ChartOptions(modDichiarazioni.ChartType).bShowTitle = m_Options.TitleShow
                ChartOptions(modDichiarazioni.ChartType).sTitle = m_Options.TitleText
                ' The title tooltip is always cleared; the grid offers no value for it.
                ChartOptions(modDichiarazioni.ChartType).sTitleTooltip = String.Empty
                ChartOptions(modDichiarazioni.ChartType).cTitleFont = m_Options.TitleFont
                ' Colors are stored one component at a time, and alpha is not kept. The Set*
                ' helpers rebuild them as opaque colors.
                ChartOptions(modDichiarazioni.ChartType).cTitleColor.R = m_Options.TitleColor.R
                ChartOptions(modDichiarazioni.ChartType).cTitleColor.G = m_Options.TitleColor.G
                ChartOptions(modDichiarazioni.ChartType).cTitleColor.B = m_Options.TitleColor.B
                ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.R = m_Options.TitleBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.G = m_Options.TitleBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).cTitleBorderColor.B = m_Options.TitleBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.R = m_Options.TitleBackColor.R
                ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.G = m_Options.TitleBackColor.G
                ChartOptions(modDichiarazioni.ChartType).cTitleBackColor.B = m_Options.TitleBackColor.B
                ChartOptions(modDichiarazioni.ChartType).cTitleAlignment = m_Options.TitleAlignment
                ChartOptions(modDichiarazioni.ChartType).cTitleDocking = m_Options.TitleDocking
                ChartOptions(modDichiarazioni.ChartType).bTitleInsideChartArea = m_Options.TitleInsideChartArea
                ChartOptions(modDichiarazioni.ChartType).iTitleDockingOffset = m_Options.TitleDockingOffset
                ChartOptions(modDichiarazioni.ChartType).iTitleBorderWidth = m_Options.TitleBorderWidth
                ChartOptions(modDichiarazioni.ChartType).cTitleTextStyle = m_Options.TitleTextStyle

                ChartOptions(modDichiarazioni.ChartType).bShowLegend = m_Options.LegendShow
                ChartOptions(modDichiarazioni.ChartType).sLegendTitle = m_Options.LegendTitleText
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.R = m_Options.LegendTitleForeColor.R
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.G = m_Options.LegendTitleForeColor.G
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleForeColor.B = m_Options.LegendTitleForeColor.B
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.R = m_Options.LegendTitleBackColor.R
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.G = m_Options.LegendTitleBackColor.G
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleBackColor.B = m_Options.LegendTitleBackColor.B
                ChartOptions(modDichiarazioni.ChartType).cLegendTitleFont = m_Options.LegendTitleFont
                ChartOptions(modDichiarazioni.ChartType).cLegendStyle = m_Options.LegendStyle
                ChartOptions(modDichiarazioni.ChartType).cLegendDocking = m_Options.LegendDocking
                ChartOptions(modDichiarazioni.ChartType).bLegendInsideChartArea = m_Options.LegendInsideChartArea
                ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.R = m_Options.LegendBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.G = m_Options.LegendBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).cLegendBorderColor.B = m_Options.LegendBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).iLegendBorderWidth = m_Options.LegendBorderWidth
                ChartOptions(modDichiarazioni.ChartType).iLegendShadowOffset = m_Options.LegendShadowOffset
                ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.R = m_Options.LegendShadowColor.R
                ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.G = m_Options.LegendShadowColor.G
                ChartOptions(modDichiarazioni.ChartType).cLegendShadowColor.B = m_Options.LegendShadowColor.B
                ChartOptions(modDichiarazioni.ChartType).cLegendFont = m_Options.LegendFont

                ChartOptions(modDichiarazioni.ChartType).XAxis.sTitle = m_Options.XAxisTitleText
                ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.R = m_Options.XAxisTitleColor.R
                ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.G = m_Options.XAxisTitleColor.G
                ChartOptions(modDichiarazioni.ChartType).XAxis.TitleForeColor.B = m_Options.XAxisTitleColor.B
                ' Bounds are stored as entered, so a -999 typed in the grid reaches SetXAxis
                ' unchanged and turns on automatic scaling.
                ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMin = m_Options.XAxisMinimum
                ChartOptions(modDichiarazioni.ChartType).XAxis.Scale.rMax = m_Options.XAxisMaximum
                ChartOptions(modDichiarazioni.ChartType).XAxis.TitleFont = m_Options.XAxisTitleFont
                ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.R = m_Options.XAxisLineColor.R
                ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.G = m_Options.XAxisLineColor.G
                ChartOptions(modDichiarazioni.ChartType).XAxis.LineColor.B = m_Options.XAxisLineColor.B
                ChartOptions(modDichiarazioni.ChartType).XAxis.iLineWidth = m_Options.XAxisLineWidth
                ChartOptions(modDichiarazioni.ChartType).XAxis.bIsMarginVisible = m_Options.XAxisIsMarginVisible
                ' All three axes store False for logarithmic scaling regardless of the grid, so
                ' Apply always leaves them linear.
                ChartOptions(modDichiarazioni.ChartType).XAxis.bIsLogarithmic = False
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.bEnabled = m_Options.XAxisMinorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.rInterval = m_Options.XAxisMinorGridInterval
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.iLineWidth = m_Options.XAxisMinorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineDashStyle = m_Options.XAxisMinorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.R = m_Options.XAxisMinorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.G = m_Options.XAxisMinorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorGrid.LineColor.B = m_Options.XAxisMinorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.bEnabled = m_Options.XAxisMajorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.rInterval = m_Options.XAxisMajorGridInterval
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.iLineWidth = m_Options.XAxisMajorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineDashStyle = m_Options.XAxisMajorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.R = m_Options.XAxisMajorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.G = m_Options.XAxisMajorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorGrid.LineColor.B = m_Options.XAxisMajorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorTickMark.bEnabled = m_Options.XAxisMinorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).XAxis.MinorTickMark.rInterval = m_Options.XAxisMinorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorTickMark.bEnabled = m_Options.XAxisMajorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).XAxis.MajorTickMark.rInterval = m_Options.XAxisMajorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).XAxis.bEnableLabels = m_Options.XAxisLabelsEnabled
                ChartOptions(modDichiarazioni.ChartType).XAxis.sLabelsFormat = m_Options.XAxisLabelsFormat

                ChartOptions(modDichiarazioni.ChartType).YAxis.sTitle = m_Options.YAxisTitleText
                ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.R = m_Options.YAxisTitleColor.R
                ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.G = m_Options.YAxisTitleColor.G
                ChartOptions(modDichiarazioni.ChartType).YAxis.TitleForeColor.B = m_Options.YAxisTitleColor.B
                ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMin = m_Options.YAxisMinimum
                ChartOptions(modDichiarazioni.ChartType).YAxis.Scale.rMax = m_Options.YAxisMaximum
                ChartOptions(modDichiarazioni.ChartType).YAxis.TitleFont = m_Options.YAxisTitleFont
                ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.R = m_Options.YAxisLineColor.R
                ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.G = m_Options.YAxisLineColor.G
                ChartOptions(modDichiarazioni.ChartType).YAxis.LineColor.B = m_Options.YAxisLineColor.B
                ChartOptions(modDichiarazioni.ChartType).YAxis.iLineWidth = m_Options.YAxisLineWidth
                ChartOptions(modDichiarazioni.ChartType).YAxis.bIsMarginVisible = m_Options.YAxisIsMarginVisible
                ChartOptions(modDichiarazioni.ChartType).YAxis.bIsLogarithmic = False
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.bEnabled = m_Options.YAxisMinorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.rInterval = m_Options.YAxisMinorGridInterval
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.iLineWidth = m_Options.YAxisMinorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineDashStyle = m_Options.YAxisMinorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.R = m_Options.YAxisMinorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.G = m_Options.YAxisMinorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorGrid.LineColor.B = m_Options.YAxisMinorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.bEnabled = m_Options.YAxisMajorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.rInterval = m_Options.YAxisMajorGridInterval
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.iLineWidth = m_Options.YAxisMajorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineDashStyle = m_Options.YAxisMajorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.R = m_Options.YAxisMajorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.G = m_Options.YAxisMajorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorGrid.LineColor.B = m_Options.YAxisMajorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorTickMark.bEnabled = m_Options.YAxisMinorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).YAxis.MinorTickMark.rInterval = m_Options.YAxisMinorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorTickMark.bEnabled = m_Options.YAxisMajorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).YAxis.MajorTickMark.rInterval = m_Options.YAxisMajorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).YAxis.bEnableLabels = m_Options.YAxisLabelsEnabled
                ChartOptions(modDichiarazioni.ChartType).YAxis.sLabelsFormat = m_Options.YAxisLabelsFormat

                ChartOptions(modDichiarazioni.ChartType).Y2Axis.sTitle = m_Options.Y2AxisTitleText
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.R = m_Options.Y2AxisTitleColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.G = m_Options.Y2AxisTitleColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleForeColor.B = m_Options.Y2AxisTitleColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMin = m_Options.Y2AxisMinimum
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.Scale.rMax = m_Options.Y2AxisMaximum
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.TitleFont = m_Options.Y2AxisTitleFont
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.R = m_Options.Y2AxisLineColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.G = m_Options.Y2AxisLineColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.LineColor.B = m_Options.Y2AxisLineColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.iLineWidth = m_Options.Y2AxisLineWidth
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.bIsMarginVisible = m_Options.Y2AxisIsMarginVisible
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.bIsLogarithmic = False
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.bEnabled = m_Options.Y2AxisMinorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.rInterval = m_Options.Y2AxisMinorGridInterval
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.iLineWidth = m_Options.Y2AxisMinorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineDashStyle = m_Options.Y2AxisMinorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.R = m_Options.Y2AxisMinorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.G = m_Options.Y2AxisMinorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorGrid.LineColor.B = m_Options.Y2AxisMinorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.bEnabled = m_Options.Y2AxisMajorGridEnabled
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.rInterval = m_Options.Y2AxisMajorGridInterval
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.iLineWidth = m_Options.Y2AxisMajorGridLineWidth
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineDashStyle = m_Options.Y2AxisMajorGridLineDashStyle
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.R = m_Options.Y2AxisMajorGridLineColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.G = m_Options.Y2AxisMajorGridLineColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorGrid.LineColor.B = m_Options.Y2AxisMajorGridLineColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorTickMark.bEnabled = m_Options.Y2AxisMinorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MinorTickMark.rInterval = m_Options.Y2AxisMinorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorTickMark.bEnabled = m_Options.Y2AxisMajorTickMarkEnabled
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.MajorTickMark.rInterval = m_Options.Y2AxisMajorTickMarkInterval
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.bEnableLabels = m_Options.Y2AxisLabelsEnabled
                ChartOptions(modDichiarazioni.ChartType).Y2Axis.sLabelsFormat = m_Options.Y2AxisLabelsFormat

                ' A new name takes effect safely because ShowPowerCurve clears the series and adds
                ' them under the stored names before SetYSeries looks them up.
                ChartOptions(modDichiarazioni.ChartType).YSeries.sName = m_Options.YSeriesName
                ChartOptions(modDichiarazioni.ChartType).YSeries.iBorderWidth = m_Options.YSeriesBorderWidth
                ChartOptions(modDichiarazioni.ChartType).YSeries.iShadowOffset = m_Options.YSeriesShadowOffset
                ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.R = m_Options.YSeriesLineColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.G = m_Options.YSeriesLineColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.LineColor.B = m_Options.YSeriesLineColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Style = m_Options.YSeriesStyle
                ChartOptions(modDichiarazioni.ChartType).YSeries.Type = m_Options.YSeriesType
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.bShow = m_Options.YSeriesLabelShow
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.R = m_Options.YSeriesLabelBackColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.G = m_Options.YSeriesLabelBackColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BackColor.B = m_Options.YSeriesLabelBackColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.R = m_Options.YSeriesLabelBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.G = m_Options.YSeriesLabelBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.BorderColor.B = m_Options.YSeriesLabelBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.R = m_Options.YSeriesLabelForeColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.G = m_Options.YSeriesLabelForeColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.ForeColor.B = m_Options.YSeriesLabelForeColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.bSmartStyle = m_Options.YSeriesLabelSmartStyle
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.Font = m_Options.YSeriesLabelFont
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.iAngle = m_Options.YSeriesLabelAngle
                ChartOptions(modDichiarazioni.ChartType).YSeries.Labels.sFormat = m_Options.YSeriesLabelFormat
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.R = m_Options.YSeriesMarkerForeColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.G = m_Options.YSeriesMarkerForeColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Color.B = m_Options.YSeriesMarkerForeColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.R = m_Options.YSeriesMarkerBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.G = m_Options.YSeriesMarkerBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.BorderColor.B = m_Options.YSeriesMarkerBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.iBorderWidth = m_Options.YSeriesMarkerBorderWidth
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.iSize = m_Options.YSeriesMarkerSize
                ChartOptions(modDichiarazioni.ChartType).YSeries.Markers.Style = m_Options.YSeriesMarkerStyle

                ' The Y2 settings are copied even when the chart type has no Y2 series. The
                ' drawing code reads them only when bHasY2Series is set.
                ChartOptions(modDichiarazioni.ChartType).Y2Series.sName = m_Options.Y2SeriesName
                ChartOptions(modDichiarazioni.ChartType).Y2Series.iBorderWidth = m_Options.Y2SeriesBorderWidth
                ChartOptions(modDichiarazioni.ChartType).Y2Series.iShadowOffset = m_Options.Y2SeriesShadowOffset
                ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.R = m_Options.Y2SeriesLineColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.G = m_Options.Y2SeriesLineColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.LineColor.B = m_Options.Y2SeriesLineColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Style = m_Options.Y2SeriesStyle
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Type = m_Options.Y2SeriesType
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.bShow = m_Options.Y2SeriesLabelShow
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.R = m_Options.Y2SeriesLabelBackColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.G = m_Options.Y2SeriesLabelBackColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BackColor.B = m_Options.Y2SeriesLabelBackColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.R = m_Options.Y2SeriesLabelBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.G = m_Options.Y2SeriesLabelBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.BorderColor.B = m_Options.Y2SeriesLabelBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.R = m_Options.Y2SeriesLabelForeColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.G = m_Options.Y2SeriesLabelForeColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.ForeColor.B = m_Options.Y2SeriesLabelForeColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.bSmartStyle = m_Options.Y2SeriesLabelSmartStyle
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.Font = m_Options.Y2SeriesLabelFont
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.iAngle = m_Options.Y2SeriesLabelAngle
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Labels.sFormat = m_Options.Y2SeriesLabelFormat
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.R = m_Options.Y2SeriesMarkerForeColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.G = m_Options.Y2SeriesMarkerForeColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Color.B = m_Options.Y2SeriesMarkerForeColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.R = m_Options.Y2SeriesMarkerBorderColor.R
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.G = m_Options.Y2SeriesMarkerBorderColor.G
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.BorderColor.B = m_Options.Y2SeriesMarkerBorderColor.B
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.iBorderWidth = m_Options.Y2SeriesMarkerBorderWidth
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.iSize = m_Options.Y2SeriesMarkerSize
                ChartOptions(modDichiarazioni.ChartType).Y2Series.Markers.Style = m_Options.Y2SeriesMarkerStyle

                ' Redrawing after all fields are copied means the chart never shows a mix of old
                ' and new settings when every assignment succeeds.
                ShowPowerCurve()
            Catch ex As Exception
                IssueErrorMessage("Error assigning chart options." & ControlChars.NewLine & ex.Message)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Passing True shows the print dialog first, so the user can pick a printer or cancel.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Chart1.Printing.Print(True)
    End Sub

    ''' <summary>
    ''' Saves the chart in a format chosen from the file name's ending. FilterIndex is 1-based, so 2
    ''' preselects JPEG. RestoreDirectory puts the working directory back after the dialog closes.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "Bitmap (*.bmp)|*.bmp|" & _
                     "JPEG (*.jpg)|*.jpg|" & _
                     "EMF (*.emf)|*.emf|" & _
                     "PNG (*.png)|*.png|" & _
                     "GIF (*.gif)|*.gif|" & _
                     "TIFF (*.tif)|*.tif"
        sfd.FilterIndex = 2
        sfd.RestoreDirectory = True

        Dim sFileName As String = String.Empty
        If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFileName = sfd.FileName
            ' Bmp is only an initial value; each branch below sets the format, and the Else branch
            ' exits without saving.
            Dim cif As ChartImageFormat = ChartImageFormat.Bmp
            ' EndsWith is case-sensitive, so a name like chart.PNG matches none of the lowercase
            ' endings and falls through to the unknown-format message.
            If sFileName.EndsWith("bmp") Then
                cif = ChartImageFormat.Bmp
            ElseIf sFileName.EndsWith("jpg") Then
                cif = ChartImageFormat.Jpeg
            ElseIf sFileName.EndsWith("emf") Then
                cif = ChartImageFormat.Emf
            ElseIf sFileName.EndsWith("gif") Then
                cif = ChartImageFormat.Gif
            ElseIf sFileName.EndsWith("png") Then
                cif = ChartImageFormat.Png
            ElseIf sFileName.EndsWith("tif") Then
                cif = ChartImageFormat.Tiff
            Else
                MessageBox.Show("Unknown file format. Cannot save", "WindRose PRO", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Writes the image to the chosen path in the matched format; the chart on screen is
            ' not changed.
            Chart1.SaveImage(sFileName, cif)
        End If
    End Sub

    ''' <summary>
    ''' Renders the chart into memory as a BMP, wraps that in a Bitmap and puts it on the clipboard,
    ''' where other programs can paste it as an image.
    ''' </summary>
    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        Dim ms As New MemoryStream
        Chart1.SaveImage(ms, ImageFormat.Bmp)
        System.Windows.Forms.Clipboard.SetDataObject(New Bitmap(ms))
    End Sub

End Class
