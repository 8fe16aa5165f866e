Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Editable snapshot of the display settings of one chart, read from ChartOptions(ChartType) when
''' the object is built. The Description and Category attributes give each property its help text
''' and its group in a property grid. The grid groups by Category, not by declaration order, and
''' with its default sorting it lists groups and entries alphabetically. Editing a property changes
''' only this object. Nothing in this class writes back to ChartOptions or touches a chart.
''' </summary>
Friend Class LocalChartOptions

    ''' <summary>
    ''' Sub New fills each field below once from the ChartOptions entry picked by ChartType, and
    ''' afterwards the matching property setter writes it, so the object's state is the values read
    ''' at construction plus any edits made since.
    ''' </summary>
    Private m_TitleShow As Boolean
    ''' <summary>
    ''' A String field keeps a reference to an immutable string, so if the store later replaces its
    ''' title, this field still holds the text read in Sub New.
    ''' </summary>
    Private m_TitleText As String
    ''' <summary>
    ''' Color is a structure, so the field holds its own ARGB value. Reading TitleColor hands out a
    ''' copy, and changing that copy leaves the field as it was.
    ''' </summary>
    Private m_TitleColor As Drawing.Color
    Private m_TitleBorderColor As Drawing.Color
    Private m_TitleBackColor As Drawing.Color
    ''' <summary>
    ''' Font is a class, so after Sub New this field points at the same Font object the store entry
    ''' returned, not a copy. Disposing that Font anywhere leaves this field referring to a disposed
    ''' object as well.
    ''' </summary>
    Private m_TitleFont As Drawing.Font
    ''' <summary>
    ''' ContentAlignment has nine members, one for each pairing of Top, Middle or Bottom with Left,
    ''' Center or Right, for example TopCenter or MiddleRight.
    ''' </summary>
    Private m_TitleAlignment As Drawing.ContentAlignment
    ''' <summary>
    ''' Docking is the enum from the Charting namespace imported above, with the members Top, Right,
    ''' Bottom and Left.
    ''' </summary>
    Private m_TitleDocking As Docking
    Private m_TitleInsideChartArea As Boolean
    ''' <summary>
    ''' An Integer holds whole numbers only. In a property grid, text the Integer converter cannot
    ''' parse, such as 2.5, is refused by the grid and never reaches the setter.
    ''' </summary>
    Private m_TitleDockingOffset As Integer
    Private m_TitleBorderWidth As Integer
    ''' <summary>
    ''' TextStyle comes from the Charting namespace. Its members are Default, Shadow, Emboss, Embed
    ''' and Frame.
    ''' </summary>
    Private m_TitleTextStyle As TextStyle
    ''' <summary>
    ''' The legend fields run from here to m_LegendFont: a show flag, title text and font, five
    ''' colors, a border width, a shadow offset, a style, docking, an inside-chart-area flag and a
    ''' separate font for the legend entries.
    ''' </summary>
    Private m_LegendShow As Boolean
    Private m_LegendTitleText As String
    ''' <summary>
    ''' The legend title font and the legend font are two fields filled from two store members,
    ''' cLegendTitleFont and cLegendFont. Setting one through its property leaves the other
    ''' untouched, even when both started as the same Font object.
    ''' </summary>
    Private m_LegendTitleFont As Drawing.Font
    Private m_LegendTitleForeColor As Drawing.Color
    Private m_LegendTitleBackColor As Drawing.Color
    Private m_LegendBackColor As Drawing.Color
    Private m_LegendBorderColor As Drawing.Color
    ''' <summary>
    ''' After Sub New, the shadow color is opaque like every other color here, so a shadow the store
    ''' held as partly transparent is held here as solid.
    ''' </summary>
    Private m_LegendShadowColor As Drawing.Color
    Private m_LegendBorderWidth As Integer
    ''' <summary>
    ''' The offset is an Integer taken as given. Zero and negative values are kept.
    ''' </summary>
    Private m_LegendShadowOffset As Integer
    ''' <summary>
    ''' LegendStyle has the members Column, Row and Table.
    ''' </summary>
    Private m_LegendStyle As LegendStyle
    Private m_LegendDocking As Docking
    Private m_LegendInsideChartArea As Boolean
    Private m_LegendFont As Drawing.Font

    ''' <summary>
    ''' The X axis fields start here. Three number types appear: Single for the bounds and the grid
    ''' and tick intervals, Double for the main interval and the interval offset, and Integer for
    ''' widths and orientation.
    ''' </summary>
    Private m_XAxisTitle As String
    Private m_XAxisFont As Drawing.Font
    Private m_XAxisTitleColor As Drawing.Color
    ''' <summary>
    ''' A Single covers about plus or minus 3.4E38, so any bound in that range is kept, rounded to
    ''' about seven significant digits.
    ''' </summary>
    Private m_XMinimum As Single
    Private m_XMaximum As Single
    ''' <summary>
    ''' This interval is a Double, while the grid and tick intervals are Single. For example, 0.1
    ''' held as a Single reads 0.100000001490116 once widened to Double, but this field holds the
    ''' nearest Double to 0.1 directly.
    ''' </summary>
    Private m_XInterval As Double
    Private m_XAxisLineColor As Drawing.Color
    Private m_XAxisLineWidth As Integer
    Private m_XAxisIsMarginVisible As Boolean
    Private m_XAxisIsLogarithmic As Boolean
    ''' <summary>
    ''' The minor grid group is five fields: an enabled flag, a Single interval, an Integer width, a
    ''' color and a dash style. The major grid group after it has the same five.
    ''' </summary>
    Private m_XAxisMinorGridEnabled As Boolean
    Private m_XAxisMinorGridInterval As Single
    Private m_XAxisMinorGridLineWidth As Integer
    Private m_XAxisMinorGridLineColor As Drawing.Color
    ''' <summary>
    ''' ChartDashStyle has the members NotSet, Dash, DashDot, DashDotDot, Dot and Solid.
    ''' </summary>
    Private m_XAxisMinorGridLineDashStyle As ChartDashStyle
    Private m_XAxisMajorGridEnabled As Boolean
    Private m_XAxisMajorGridInterval As Single
    Private m_XAxisMajorGridLineWidth As Integer
    Private m_XAxisMajorGridLineColor As Drawing.Color
    Private m_XAxisMajorGridLineDashStyle As ChartDashStyle
    ''' <summary>
    ''' Each tick mark group keeps only an enabled flag and a Single interval. Unlike the grid
    ''' groups, it holds no width, color or dash style.
    ''' </summary>
    Private m_XAxisMinorTickMarkEnabled As Boolean
    Private m_XAxisMinorTickMarkInterval As Single
    Private m_XAxisMajorTickMarkEnabled As Boolean
    Private m_XAxisMajorTickMarkInterval As Single
    ''' <summary>
    ''' The interval offset is a Double, like m_XInterval, so it is not rounded to Single precision.
    ''' </summary>
    Private m_XAxisIntervalOffset As Double
    Private m_XAxisLabelsEnabled As String
    ''' <summary>
    ''' The format is plain text, and nothing in this class checks it as a format pattern.
    ''' </summary>
    Private m_XAxisLabelsFormat As String
    Private m_XAxisLabelsOrientation As Integer

    ''' <summary>
    ''' The Y axis fields run to m_YAxisLabelsFormat and use the same types as their X counterparts.
    ''' </summary>
    Private m_YAxisTitle As String
    Private m_YAxisFont As Drawing.Font
    Private m_YAxisTitleColor As Drawing.Color
    Private m_YMinimum As Single
    Private m_YMaximum As Single
    Private m_YInterval As Double
    Private m_YAxisLineColor As Drawing.Color
    Private m_YAxisLineWidth As Integer
    Private m_YAxisIsMarginVisible As Boolean
    Private m_YAxisMinorGridEnabled As Boolean
    Private m_YAxisMinorGridInterval As Single
    Private m_YAxisMinorGridLineWidth As Integer
    ''' <summary>
    ''' In the Y and Y2 blocks the dash style field is declared before the color field, the reverse
    ''' of the X block. Declaration order has no effect on how the grid lists the properties.
    ''' </summary>
    Private m_YAxisMinorGridLineDashStyle As ChartDashStyle
    Private m_YAxisMinorGridLineColor As Drawing.Color
    Private m_YAxisMajorGridEnabled As Boolean
    Private m_YAxisMajorGridInterval As Single
    Private m_YAxisMajorGridLineWidth As Integer
    Private m_YAxisMajorGridLineDashStyle As ChartDashStyle
    Private m_YAxisMajorGridLineColor As Drawing.Color
    Private m_YAxisMinorTickMarkEnabled As Boolean
    Private m_YAxisMinorTickMarkInterval As Single
    Private m_YAxisMajorTickMarkEnabled As Boolean
    Private m_YAxisMajorTickMarkInterval As Single
    Private m_YAxisLabelsEnabled As String
    Private m_YAxisLabelsFormat As String

    ''' <summary>
    ''' The Y2 axis fields match the Y block in kind, type and order.
    ''' </summary>
    Private m_Y2AxisTitle As String
    Private m_Y2AxisFont As Drawing.Font
    Private m_Y2AxisTitleColor As Drawing.Color
    Private m_Y2Minimum As Single
    Private m_Y2Maximum As Single
    Private m_Y2Interval As Double
    Private m_Y2AxisLineColor As Drawing.Color
    Private m_Y2AxisLineWidth As Integer
    Private m_Y2AxisIsMarginVisible As Boolean
    Private m_Y2AxisMinorGridEnabled As Boolean
    Private m_Y2AxisMinorGridInterval As Single
    Private m_Y2AxisMinorGridLineWidth As Integer
    Private m_Y2AxisMinorGridLineDashStyle As ChartDashStyle
    Private m_Y2AxisMinorGridLineColor As Drawing.Color
    Private m_Y2AxisMajorGridEnabled As Boolean
    Private m_Y2AxisMajorGridInterval As Single
    Private m_Y2AxisMajorGridLineWidth As Integer
    Private m_Y2AxisMajorGridLineDashStyle As ChartDashStyle
    Private m_Y2AxisMajorGridLineColor As Drawing.Color
    Private m_Y2AxisMinorTickMarkEnabled As Boolean
    Private m_Y2AxisMinorTickMarkInterval As Single
    Private m_Y2AxisMajorTickMarkEnabled As Boolean
    Private m_Y2AxisMajorTickMarkInterval As Single
    Private m_Y2AxisLabelsEnabled As String
    Private m_Y2AxisLabelsFormat As String

    ''' <summary>
    ''' The fields from here to m_YSeriesMarkerStyle hold nineteen settings for the first data
    ''' series, and the Y2 series fields after them repeat the same nineteen for the second.
    ''' </summary>
    Private m_YSeriesName As String
    Private m_YSeriesBorderWidth As Integer
    Private m_YSeriesShadowOffset As Integer
    Private m_YSeriesLineColor As Drawing.Color
    ''' <summary>
    ''' Despite the name, the type is ChartDashStyle, so this field holds a line dash pattern. The
    ''' chart type of the series is held in m_YSeriesType.
    ''' </summary>
    Private m_YSeriesStyle As ChartDashStyle
    ''' <summary>
    ''' SeriesChartType lists the drawing kinds of the Charting library, for example Point, Line,
    ''' Spline, Column and Area.
    ''' </summary>
    Private m_YSeriesType As SeriesChartType
    Private m_YSeriesLabelShow As Boolean
    ''' <summary>
    ''' The labels have three separate color fields, for background, border and text, and Sub New
    ''' makes each of them opaque.
    ''' </summary>
    Private m_YSeriesLabelBackColor As Drawing.Color
    Private m_YSeriesLabelBorderColor As Drawing.Color
    Private m_YSeriesLabelForeColor As Drawing.Color
    Private m_YSeriesLabelSmartStyle As Boolean
    ''' <summary>
    ''' After Sub New, the label font is the store's own Font object, like the other Font fields.
    ''' </summary>
    Private m_YSeriesLabelFont As Drawing.Font
    ''' <summary>
    ''' The angle is an Integer. A grid entry such as -45 is converted and kept, and no range is
    ''' applied.
    ''' </summary>
    Private m_YSeriesLabelAngle As Integer
    Private m_YSeriesLabelFormat As String
    Private m_YSeriesMarkerForeColor As Drawing.Color
    Private m_YSeriesMarkerBorderColor As Drawing.Color
    Private m_YSeriesMarkerBorderWidth As Integer
    ''' <summary>
    ''' The marker size, like the marker border width above it, is an Integer kept without bounds,
    ''' so 0 or a negative size is accepted.
    ''' </summary>
    Private m_YSeriesMarkerSize As Integer
    ''' <summary>
    ''' MarkerStyle has the members None, Square, Circle, Diamond, Triangle, Cross, Star4, Star5,
    ''' Star6 and Star10.
    ''' </summary>
    Private m_YSeriesMarkerStyle As MarkerStyle

    ''' <summary>
    ''' The Y2 series fields match the Y series fields one for one and type for type.
    ''' </summary>
    Private m_Y2SeriesName As String
    Private m_Y2SeriesBorderWidth As Integer
    Private m_Y2SeriesShadowOffset As Integer
    Private m_Y2SeriesLineColor As Drawing.Color
    Private m_Y2SeriesStyle As ChartDashStyle
    Private m_Y2SeriesType As SeriesChartType
    Private m_Y2SeriesLabelShow As Boolean
    Private m_Y2SeriesLabelBackColor As Drawing.Color
    Private m_Y2SeriesLabelBorderColor As Drawing.Color
    Private m_Y2SeriesLabelForeColor As Drawing.Color
    Private m_Y2SeriesLabelSmartStyle As Boolean
    Private m_Y2SeriesLabelFont As Drawing.Font
    Private m_Y2SeriesLabelAngle As Integer
    Private m_Y2SeriesLabelFormat As String
    Private m_Y2SeriesMarkerForeColor As Drawing.Color
    Private m_Y2SeriesMarkerBorderColor As Drawing.Color
    Private m_Y2SeriesMarkerBorderWidth As Integer
    Private m_Y2SeriesMarkerSize As Integer
    Private m_Y2SeriesMarkerStyle As MarkerStyle


    ''' <summary>
    ''' Reads the entry for the ChartType current at construction time. If ChartType or that
    ''' ChartOptions entry changes later, this object does not follow, so build a new instance to
    ''' pick up the change. Each assignment reads the store and writes only its own field, so the
    ''' order of the blocks below does not matter.
    ''' </summary>
    Sub New()

        ' Each assignment evaluates ChartOptions(ChartType) again. All fields come from one entry
        ' only if ChartType and that entry stay unchanged for the whole run of Sub New.
        m_TitleShow = ChartOptions(ChartType).bShowTitle

        ' Only the string reference is copied. Strings are immutable, so replacing the store's
        ' title later leaves m_TitleText with the text read here.
        m_TitleText = ChartOptions(ChartType).sTitle
        ' Every color is rebuilt from its R, G and B parts only. Color.FromArgb with three
        ' arguments always sets alpha to 255, so any transparency in the stored color is lost. For
        ' example, a stored color with A 100, R 10, G 20, B 30 becomes A 255, R 10, G 20, B 30.
        ' The rebuilt color is also never a named or known color, so comparing it with Color.Red
        ' or a system color is false even when the RGB matches.
        m_TitleColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleColor.R, _
                                        ChartOptions(ChartType).cTitleColor.G, _
                                        ChartOptions(ChartType).cTitleColor.B)
        ' Color.Empty has A, R, G and B all zero, so a store holding Empty gives opaque black
        ' here: A 255, R 0, G 0, B 0, and IsEmpty is False afterwards.
        m_TitleBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleBorderColor.R, _
                                        ChartOptions(ChartType).cTitleBorderColor.G, _
                                        ChartOptions(ChartType).cTitleBorderColor.B)
        ' Color.Transparent is A 0 with R, G and B at 255, so a transparent title background comes
        ' back as opaque white: A 255, R 255, G 255, B 255.
        m_TitleBackColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleBackColor.R, _
                                        ChartOptions(ChartType).cTitleBackColor.G, _
                                        ChartOptions(ChartType).cTitleBackColor.B)
        ' Fonts are taken as they come from the store and are not rebuilt the way the colors are.
        m_TitleFont = ChartOptions(ChartType).cTitleFont
        ' Enum values are copied as they are, with no mapping or range check, so an undefined
        ' numeric value in the store passes straight into the field.
        m_TitleAlignment = ChartOptions(ChartType).cTitleAlignment
        m_TitleDocking = ChartOptions(ChartType).cTitleDocking
        m_TitleInsideChartArea = ChartOptions(ChartType).bTitleInsideChartArea
        ' The Integer offset carries over unchanged, zero and negative values included.
        m_TitleDockingOffset = ChartOptions(ChartType).iTitleDockingOffset
        m_TitleBorderWidth = ChartOptions(ChartType).iTitleBorderWidth
        m_TitleTextStyle = ChartOptions(ChartType).cTitleTextStyle

        ' The legend block reads the show flag and title text first, then the title font and five
        ' colors, then the width, offset, style, docking, placement flag and legend font.
        m_LegendShow = ChartOptions(ChartType).bShowLegend
        m_LegendTitleText = ChartOptions(ChartType).sLegendTitle
        ' Like every Font read in Sub New, the legend title font is the store's own object. The
        ' store and this object share it until a setter stores a different Font.
        m_LegendTitleFont = ChartOptions(ChartType).cLegendTitleFont
        ' The legend colors follow the same rule: RGB kept, alpha forced to 255.
        m_LegendTitleForeColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendTitleForeColor.R, _
                                        ChartOptions(ChartType).cLegendTitleForeColor.G, _
                                        ChartOptions(ChartType).cLegendTitleForeColor.B)
        m_LegendTitleBackColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendTitleBackColor.R, _
                                       ChartOptions(ChartType).cLegendTitleBackColor.G, _
                                       ChartOptions(ChartType).cLegendTitleBackColor.B)
        m_LegendBackColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendBackColor.R, _
                                        ChartOptions(ChartType).cLegendBackColor.G, _
                                        ChartOptions(ChartType).cLegendBackColor.B)
        m_LegendBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendBorderColor.R, _
                                        ChartOptions(ChartType).cLegendBorderColor.G, _
                                        ChartOptions(ChartType).cLegendBorderColor.B)
        ' A shadow meant to be see-through loses its transparency here. For example, A 128, R 0, G
        ' 0, B 0 is held as A 255, R 0, G 0, B 0, which is solid black.
        m_LegendShadowColor = Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendShadowColor.R, _
                                        ChartOptions(ChartType).cLegendShadowColor.G, _
                                        ChartOptions(ChartType).cLegendShadowColor.B)
        ' The legend width and offset come across as Integers with no clamping, so a zero or
        ' negative value in the store is kept.
        m_LegendBorderWidth = ChartOptions(ChartType).iLegendBorderWidth
        m_LegendShadowOffset = ChartOptions(ChartType).iLegendShadowOffset
        m_LegendStyle = ChartOptions(ChartType).cLegendStyle
        m_LegendDocking = ChartOptions(ChartType).cLegendDocking
        m_LegendInsideChartArea = ChartOptions(ChartType).bLegendInsideChartArea
        ' The legend entry font is read from cLegendFont, separately from the legend title font
        ' read above.
        m_LegendFont = ChartOptions(ChartType).cLegendFont

        ' X axis block: title, scale, axis line, minor and major grid, minor and major tick marks,
        ' then labels.
        m_XAxisTitle = ChartOptions(ChartType).XAxis.sTitle
        m_XAxisFont = ChartOptions(ChartType).XAxis.TitleFont
        ' The axis title color is read from the store's TitleForeColor member and made opaque like
        ' the others.
        m_XAxisTitleColor = Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.TitleForeColor.R, _
                                        ChartOptions(ChartType).XAxis.TitleForeColor.G, _
                                        ChartOptions(ChartType).XAxis.TitleForeColor.B)
        ' Minimum and maximum are held as Single. A Single keeps about seven significant digits,
        ' so a bound such as 16777217 is stored as 16777216. The interval on the next lines is a
        ' Double.
        m_XMinimum = ChartOptions(ChartType).XAxis.Scale.rMin
        m_XMaximum = ChartOptions(ChartType).XAxis.Scale.rMax
        m_XInterval = ChartOptions(ChartType).XAxis.Scale.dInterval
        m_XAxisLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.LineColor.R, _
                                        ChartOptions(ChartType).XAxis.LineColor.G, _
                                        ChartOptions(ChartType).XAxis.LineColor.B)
        ' The axis line width is an Integer copy, taken even if it is zero.
        m_XAxisLineWidth = ChartOptions(ChartType).XAxis.iLineWidth
        m_XAxisIsMarginVisible = ChartOptions(ChartType).XAxis.bIsMarginVisible
        ' The logarithmic flag exists only for the X axis in this class. The Y and Y2 blocks have
        ' no counterpart.
        m_XAxisIsLogarithmic = ChartOptions(ChartType).XAxis.bIsLogarithmic
        m_XAxisMinorGridEnabled = ChartOptions(ChartType).XAxis.MinorGrid.bEnabled
        ' The minor grid interval lands in a Single field, so 0.1 is held as the nearest Single,
        ' which reads 0.100000001490116 when widened to Double.
        m_XAxisMinorGridInterval = ChartOptions(ChartType).XAxis.MinorGrid.rInterval
        m_XAxisMinorGridLineWidth = ChartOptions(ChartType).XAxis.MinorGrid.iLineWidth
        m_XAxisMinorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.MinorGrid.LineColor.R, _
                                        ChartOptions(ChartType).XAxis.MinorGrid.LineColor.G, _
                                        ChartOptions(ChartType).XAxis.MinorGrid.LineColor.B)
        m_XAxisMinorGridLineDashStyle = ChartOptions(ChartType).XAxis.MinorGrid.LineDashStyle
        ' The major grid reads follow the minor grid reads, with the same five settings.
        m_XAxisMajorGridEnabled = ChartOptions(ChartType).XAxis.MajorGrid.bEnabled
        m_XAxisMajorGridInterval = ChartOptions(ChartType).XAxis.MajorGrid.rInterval
        m_XAxisMajorGridLineWidth = ChartOptions(ChartType).XAxis.MajorGrid.iLineWidth
        m_XAxisMajorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.MajorGrid.LineColor.R, _
                                        ChartOptions(ChartType).XAxis.MajorGrid.LineColor.G, _
                                        ChartOptions(ChartType).XAxis.MajorGrid.LineColor.B)
        m_XAxisMajorGridLineDashStyle = ChartOptions(ChartType).XAxis.MajorGrid.LineDashStyle
        ' Each tick mark group reads only its enabled flag and interval. No width, color or dash
        ' style is read for tick marks.
        m_XAxisMinorTickMarkEnabled = ChartOptions(ChartType).XAxis.MinorTickMark.bEnabled
        m_XAxisMinorTickMarkInterval = ChartOptions(ChartType).XAxis.MinorTickMark.rInterval
        m_XAxisMajorTickMarkEnabled = ChartOptions(ChartType).XAxis.MajorTickMark.bEnabled
        m_XAxisMajorTickMarkInterval = ChartOptions(ChartType).XAxis.MajorTickMark.rInterval
        ' The interval offset is held only for the X axis in this class.
        m_XAxisIntervalOffset = ChartOptions(ChartType).XAxis.IntervalOffset
        m_XAxisLabelsEnabled = ChartOptions(ChartType).XAxis.bEnableLabels
        ' The format string reference is copied as is, so a store value of Nothing stays Nothing
        ' here.
        m_XAxisLabelsFormat = ChartOptions(ChartType).XAxis.sLabelsFormat
        ' Label orientation is held only for the X axis in this class, as a plain Integer.
        m_XAxisLabelsOrientation = ChartOptions(ChartType).XAxis.iLabelsOrientation

        ' The Y axis block has the same layout as the X block, minus the logarithmic flag, the
        ' interval offset and the label orientation.
        m_YAxisTitle = ChartOptions(ChartType).YAxis.sTitle
        m_YAxisFont = ChartOptions(ChartType).YAxis.TitleFont
        m_YAxisTitleColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.TitleForeColor.R, _
                                        ChartOptions(ChartType).YAxis.TitleForeColor.G, _
                                        ChartOptions(ChartType).YAxis.TitleForeColor.B)
        ' The Y bounds go into Single fields and get the same rounding as the X bounds.
        m_YMinimum = ChartOptions(ChartType).YAxis.Scale.rMin
        m_YMaximum = ChartOptions(ChartType).YAxis.Scale.rMax
        m_YInterval = ChartOptions(ChartType).YAxis.Scale.dInterval
        m_YAxisLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.LineColor.R, _
                                        ChartOptions(ChartType).YAxis.LineColor.G, _
                                        ChartOptions(ChartType).YAxis.LineColor.B)
        m_YAxisLineWidth = ChartOptions(ChartType).YAxis.iLineWidth
        m_YAxisIsMarginVisible = ChartOptions(ChartType).YAxis.bIsMarginVisible
        m_YAxisMinorGridEnabled = ChartOptions(ChartType).YAxis.MinorGrid.bEnabled
        m_YAxisMinorGridInterval = ChartOptions(ChartType).YAxis.MinorGrid.rInterval
        m_YAxisMinorGridLineWidth = ChartOptions(ChartType).YAxis.MinorGrid.iLineWidth
        m_YAxisMinorGridLineDashStyle = ChartOptions(ChartType).YAxis.MinorGrid.LineDashStyle
        m_YAxisMinorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.MinorGrid.LineColor.R, _
                                        ChartOptions(ChartType).YAxis.MinorGrid.LineColor.G, _
                                        ChartOptions(ChartType).YAxis.MinorGrid.LineColor.B)
        m_YAxisMajorGridEnabled = ChartOptions(ChartType).YAxis.MajorGrid.bEnabled
        m_YAxisMajorGridInterval = ChartOptions(ChartType).YAxis.MajorGrid.rInterval
        m_YAxisMajorGridLineWidth = ChartOptions(ChartType).YAxis.MajorGrid.iLineWidth
        m_YAxisMajorGridLineDashStyle = ChartOptions(ChartType).YAxis.MajorGrid.LineDashStyle
        m_YAxisMajorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.MajorGrid.LineColor.R, _
                                        ChartOptions(ChartType).YAxis.MajorGrid.LineColor.G, _
                                        ChartOptions(ChartType).YAxis.MajorGrid.LineColor.B)
        ' Each Y tick mark group makes the same two reads as on the X axis.
        m_YAxisMinorTickMarkEnabled = ChartOptions(ChartType).YAxis.MinorTickMark.bEnabled
        m_YAxisMinorTickMarkInterval = ChartOptions(ChartType).YAxis.MinorTickMark.rInterval
        m_YAxisMajorTickMarkEnabled = ChartOptions(ChartType).YAxis.MajorTickMark.bEnabled
        m_YAxisMajorTickMarkInterval = ChartOptions(ChartType).YAxis.MajorTickMark.rInterval
        m_YAxisLabelsEnabled = ChartOptions(ChartType).YAxis.bEnableLabels
        m_YAxisLabelsFormat = ChartOptions(ChartType).YAxis.sLabelsFormat

        ' The Y2 axis block mirrors the Y axis block field for field.
        m_Y2AxisTitle = ChartOptions(ChartType).Y2Axis.sTitle
        m_Y2AxisFont = ChartOptions(ChartType).Y2Axis.TitleFont
        m_Y2AxisTitleColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.TitleForeColor.R, _
                                        ChartOptions(ChartType).Y2Axis.TitleForeColor.G, _
                                        ChartOptions(ChartType).Y2Axis.TitleForeColor.B)
        ' The Y2 bounds also go into Single fields.
        m_Y2Minimum = ChartOptions(ChartType).Y2Axis.Scale.rMin
        m_Y2Maximum = ChartOptions(ChartType).Y2Axis.Scale.rMax
        m_Y2Interval = ChartOptions(ChartType).Y2Axis.Scale.dInterval
        m_Y2AxisLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.LineColor.R, _
                                        ChartOptions(ChartType).Y2Axis.LineColor.G, _
                                        ChartOptions(ChartType).Y2Axis.LineColor.B)
        m_Y2AxisLineWidth = ChartOptions(ChartType).Y2Axis.iLineWidth
        m_Y2AxisIsMarginVisible = ChartOptions(ChartType).Y2Axis.bIsMarginVisible
        m_Y2AxisMinorGridEnabled = ChartOptions(ChartType).Y2Axis.MinorGrid.bEnabled
        m_Y2AxisMinorGridInterval = ChartOptions(ChartType).Y2Axis.MinorGrid.rInterval
        m_Y2AxisMinorGridLineWidth = ChartOptions(ChartType).Y2Axis.MinorGrid.iLineWidth
        m_Y2AxisMinorGridLineDashStyle = ChartOptions(ChartType).Y2Axis.MinorGrid.LineDashStyle
        m_Y2AxisMinorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.R, _
                                        ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.G, _
                                        ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.B)
        m_Y2AxisMajorGridEnabled = ChartOptions(ChartType).Y2Axis.MajorGrid.bEnabled
        m_Y2AxisMajorGridInterval = ChartOptions(ChartType).Y2Axis.MajorGrid.rInterval
        m_Y2AxisMajorGridLineWidth = ChartOptions(ChartType).Y2Axis.MajorGrid.iLineWidth
        m_Y2AxisMajorGridLineDashStyle = ChartOptions(ChartType).Y2Axis.MajorGrid.LineDashStyle
        m_Y2AxisMajorGridLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.R, _
                                        ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.G, _
                                        ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.B)
        m_Y2AxisMinorTickMarkEnabled = ChartOptions(ChartType).Y2Axis.MinorTickMark.bEnabled
        m_Y2AxisMinorTickMarkInterval = ChartOptions(ChartType).Y2Axis.MinorTickMark.rInterval
        m_Y2AxisMajorTickMarkEnabled = ChartOptions(ChartType).Y2Axis.MajorTickMark.bEnabled
        m_Y2AxisMajorTickMarkInterval = ChartOptions(ChartType).Y2Axis.MajorTickMark.rInterval
        m_Y2AxisLabelsEnabled = ChartOptions(ChartType).Y2Axis.bEnableLabels
        m_Y2AxisLabelsFormat = ChartOptions(ChartType).Y2Axis.sLabelsFormat

        ' The Y series block covers line, chart type, data point labels and markers. The Y2 block
        ' below has the same layout.
        m_YSeriesName = ChartOptions(ChartType).YSeries.sName
        ' The series border width is an Integer copied without bounds.
        m_YSeriesBorderWidth = ChartOptions(ChartType).YSeries.iBorderWidth
        m_YSeriesShadowOffset = ChartOptions(ChartType).YSeries.iShadowOffset
        m_YSeriesLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.LineColor.R, _
                                       ChartOptions(ChartType).YSeries.LineColor.G, _
                                       ChartOptions(ChartType).YSeries.LineColor.B)
        ' Style goes into a ChartDashStyle field and Type, on the next line, into a
        ' SeriesChartType field. The two are separate settings with separate properties.
        m_YSeriesStyle = ChartOptions(ChartType).YSeries.Style
        m_YSeriesType = ChartOptions(ChartType).YSeries.Type
        ' The label settings come from the nested Labels member: a show flag, three colors, smart
        ' style, font, angle and format.
        m_YSeriesLabelShow = ChartOptions(ChartType).YSeries.Labels.bShow
        m_YSeriesLabelBackColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BackColor.R, _
                                       ChartOptions(ChartType).YSeries.Labels.BackColor.G, _
                                       ChartOptions(ChartType).YSeries.Labels.BackColor.B)
        m_YSeriesLabelBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BorderColor.R, _
                                       ChartOptions(ChartType).YSeries.Labels.BorderColor.G, _
                                       ChartOptions(ChartType).YSeries.Labels.BorderColor.B)
        m_YSeriesLabelForeColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.ForeColor.R, _
                                       ChartOptions(ChartType).YSeries.Labels.ForeColor.G, _
                                       ChartOptions(ChartType).YSeries.Labels.ForeColor.B)
        m_YSeriesLabelSmartStyle = ChartOptions(ChartType).YSeries.Labels.bSmartStyle
        ' The label font is the store's Font object itself, not a new Font.
        m_YSeriesLabelFont = ChartOptions(ChartType).YSeries.Labels.Font
        m_YSeriesLabelAngle = ChartOptions(ChartType).YSeries.Labels.iAngle
        m_YSeriesLabelFormat = ChartOptions(ChartType).YSeries.Labels.sFormat
        ' The marker fore color is read from Markers.Color, which has no "Fore" in its name.
        m_YSeriesMarkerForeColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.Color.R, _
                                       ChartOptions(ChartType).YSeries.Markers.Color.G, _
                                       ChartOptions(ChartType).YSeries.Markers.Color.B)
        m_YSeriesMarkerBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.BorderColor.R, _
                                       ChartOptions(ChartType).YSeries.Markers.BorderColor.G, _
                                       ChartOptions(ChartType).YSeries.Markers.BorderColor.B)
        ' The marker border width and size come from the nested Markers member as Integers with no
        ' bounds.
        m_YSeriesMarkerBorderWidth = ChartOptions(ChartType).YSeries.Markers.iBorderWidth
        m_YSeriesMarkerSize = ChartOptions(ChartType).YSeries.Markers.iSize
        ' The marker style is copied as a MarkerStyle value with no range check.
        m_YSeriesMarkerStyle = ChartOptions(ChartType).YSeries.Markers.Style

        ' The Y2 series block mirrors the Y series block.
        m_Y2SeriesName = ChartOptions(ChartType).Y2Series.sName
        m_Y2SeriesBorderWidth = ChartOptions(ChartType).Y2Series.iBorderWidth
        m_Y2SeriesShadowOffset = ChartOptions(ChartType).Y2Series.iShadowOffset
        m_Y2SeriesLineColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.LineColor.R, _
                                       ChartOptions(ChartType).Y2Series.LineColor.G, _
                                       ChartOptions(ChartType).Y2Series.LineColor.B)
        m_Y2SeriesStyle = ChartOptions(ChartType).Y2Series.Style
        ' The Y2 chart type is read separately from the Y chart type, so the two series can hold
        ' different SeriesChartType values.
        m_Y2SeriesType = ChartOptions(ChartType).Y2Series.Type
        m_Y2SeriesLabelShow = ChartOptions(ChartType).Y2Series.Labels.bShow
        m_Y2SeriesLabelBackColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BackColor.R, _
                                       ChartOptions(ChartType).Y2Series.Labels.BackColor.G, _
                                       ChartOptions(ChartType).Y2Series.Labels.BackColor.B)
        m_Y2SeriesLabelBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BorderColor.R, _
                                       ChartOptions(ChartType).Y2Series.Labels.BorderColor.G, _
                                       ChartOptions(ChartType).Y2Series.Labels.BorderColor.B)
        m_Y2SeriesLabelForeColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.ForeColor.R, _
                                       ChartOptions(ChartType).Y2Series.Labels.ForeColor.G, _
                                       ChartOptions(ChartType).Y2Series.Labels.ForeColor.B)
        m_Y2SeriesLabelSmartStyle = ChartOptions(ChartType).Y2Series.Labels.bSmartStyle
        ' The Y2 label font is shared with the store in the same way as the Y label font.
        m_Y2SeriesLabelFont = ChartOptions(ChartType).Y2Series.Labels.Font
        m_Y2SeriesLabelAngle = ChartOptions(ChartType).Y2Series.Labels.iAngle
        m_Y2SeriesLabelFormat = ChartOptions(ChartType).Y2Series.Labels.sFormat
        m_Y2SeriesMarkerForeColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.Color.R, _
                                       ChartOptions(ChartType).Y2Series.Markers.Color.G, _
                                       ChartOptions(ChartType).Y2Series.Markers.Color.B)
        m_Y2SeriesMarkerBorderColor = Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.BorderColor.R, _
                                       ChartOptions(ChartType).Y2Series.Markers.BorderColor.G, _
                                       ChartOptions(ChartType).Y2Series.Markers.BorderColor.B)
        m_Y2SeriesMarkerBorderWidth = ChartOptions(ChartType).Y2Series.Markers.iBorderWidth
        m_Y2SeriesMarkerSize = ChartOptions(ChartType).Y2Series.Markers.iSize
        m_Y2SeriesMarkerStyle = ChartOptions(ChartType).Y2Series.Markers.Style

    End Sub

    ''' <summary>
    ''' Every property below only reads or writes its backing field. Setters do no validation and
    ''' raise no change notification.
    ''' </summary>
    <Description("Defines if title must be shown or not."), _
    Category("Chart title")> _
    Public Property TitleShow As Boolean
        Get
            Return m_TitleShow
        End Get
        Set(ByVal value As Boolean)
            ' A property grid shows a Boolean as a True/False drop-down, and the value stored is
            ' the one picked.
            m_TitleShow = value
        End Set
    End Property

    ''' <summary>
    ''' The Description text appears in the grid's help pane when this row is selected. Category
    ''' puts the row under the Chart title heading with the other title properties.
    ''' </summary>
    <Description("The title text."), _
    Category("Chart title")> _
    Public Property TitleText As String
        Get
            ' If the store held Nothing for the title, Nothing is returned here until something is
            ' set.
            Return m_TitleText
        End Get
        Set(ByVal value As String)
            m_TitleText = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the color exactly as given, alpha and name included. Only the constructor
    ''' forces colors to be opaque.
    ''' </summary>
    <Description("The title color."), _
    Category("Chart title")> _
    Public Property TitleColor As Drawing.Color
        Get
            Return m_TitleColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_TitleColor = value
        End Set
    End Property

    ''' <summary>
    ''' A Font's properties are read-only, so a change to size or style always arrives here as a
    ''' whole new Font through this setter.
    ''' </summary>
    <Description("The title font."), _
    Category("Chart title")> _
    Public Property TitleFont As Drawing.Font
        Get
            ' The getter returns the Font object itself, so a caller shares it with this object
            ' rather than getting a copy.
            Return m_TitleFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_TitleFont = value
        End Set
    End Property

    <Description("The title border color."), _
    Category("Chart title")> _
    Public Property TitleBorderColor As Drawing.Color
        Get
            Return m_TitleBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            ' Border color and back color are separate fields, so setting one leaves the other as
            ' it was.
            m_TitleBorderColor = value
        End Set
    End Property

    <Description("The title background color."), _
    Category("Chart title")> _
    Public Property TitleBackColor As Drawing.Color
        Get
            Return m_TitleBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_TitleBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' ContentAlignment values range over the nine combinations of vertical and horizontal
    ''' position, and a grid offers them as a choice rather than free text.
    ''' </summary>
    <Description("The title text alignment."), _
    Category("Chart title")> _
    Public Property TitleAlignment As Drawing.ContentAlignment
        Get
            Return m_TitleAlignment
        End Get
        Set(ByVal value As Drawing.ContentAlignment)
            m_TitleAlignment = value
        End Set
    End Property

    ''' <summary>
    ''' A grid lists the four Docking members, Top, Right, Bottom and Left, in a drop-down.
    ''' </summary>
    <Description("The title docking method."), _
    Category("Chart title")> _
    Public Property TitleDocking As Docking
        Get
            Return m_TitleDocking
        End Get
        Set(ByVal value As Docking)
            m_TitleDocking = value
        End Set
    End Property

    ''' <summary>
    ''' The Description asks for True to put the title inside the chart area, and the setter accepts
    ''' both True and False.
    ''' </summary>
    <Description("Must be TRUE for title within chart area."), _
    Category("Chart title")> _
    Public Property TitleInsideChartArea As Boolean
        Get
            Return m_TitleInsideChartArea
        End Get
        Set(ByVal value As Boolean)
            m_TitleInsideChartArea = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is stored, negative values included.
    ''' </summary>
    <Description("The title docking offset."), _
    Category("Chart title")> _
    Public Property TitleDockingOffset As Integer
        Get
            Return m_TitleDockingOffset
        End Get
        Set(ByVal value As Integer)
            m_TitleDockingOffset = value
        End Set
    End Property

    ''' <summary>
    ''' The border width is taken as any Integer, so 0 and negative widths are held just as they are
    ''' given.
    ''' </summary>
    <Description("The title border width."), _
    Category("Chart title")> _
    Public Property TitleBorderWidth As Integer
        Get
            Return m_TitleBorderWidth
        End Get
        Set(ByVal value As Integer)
            m_TitleBorderWidth = value
        End Set
    End Property

    ''' <summary>
    ''' A grid lists the five TextStyle members in a drop-down.
    ''' </summary>
    <Description("The title text style."), _
    Category("Chart title")> _
    Public Property TitleTextStyle As TextStyle
        Get
            Return m_TitleTextStyle
        End Get
        Set(ByVal value As TextStyle)
            m_TitleTextStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The show flag is independent of the other legend settings, so setting it to False leaves the
    ''' legend's text, colors and fonts held here unchanged.
    ''' </summary>
    <Description("Defines if legend must be shown or not."), _
    Category("Legend")> _
    Public Property LegendShow As Boolean
        Get
            Return m_LegendShow
        End Get
        Set(ByVal value As Boolean)
            m_LegendShow = value
        End Set
    End Property

    ''' <summary>
    ''' The legend title text is separate from the chart title text in TitleText, and setting one
    ''' has no effect on the other.
    ''' </summary>
    <Description("The legend title text."), _
    Category("Legend")> _
    Public Property LegendTitleText As String
        Get
            Return m_LegendTitleText
        End Get
        Set(ByVal value As String)
            m_LegendTitleText = value
        End Set
    End Property

    <Description("The legend title forecolor."), _
    Category("Legend")> _
    Public Property LegendTitleForeColor As Drawing.Color
        Get
            Return m_LegendTitleForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            ' The legend title fore color is kept exactly as set, like every color setter in this
            ' class.
            m_LegendTitleForeColor = value
        End Set
    End Property

    <Description("The legend title backcolor."), _
    Category("Legend")> _
    Public Property LegendTitleBackColor As Drawing.Color
        Get
            Return m_LegendTitleBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_LegendTitleBackColor = value
        End Set
    End Property

    <Description("The legend title font."), _
    Category("Legend")> _
    Public Property LegendTitleFont As Drawing.Font
        Get
            ' The getter returns the shared Font object, as TitleFont does.
            Return m_LegendTitleFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_LegendTitleFont = value
        End Set
    End Property

    <Description("The legend background color."), _
    Category("Legend")> _
    Public Property LegendBackColor As Drawing.Color
        Get
            Return m_LegendBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_LegendBackColor = value
        End Set
    End Property

    <Description("The legend border color."), _
    Category("Legend")> _
    Public Property LegendBorderColor As Drawing.Color
        Get
            Return m_LegendBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_LegendBorderColor = value
        End Set
    End Property

    <Description("The legend border width."), _
    Category("Legend")> _
    Public Property LegendBorderWidth As Integer
        Get
            Return m_LegendBorderWidth
        End Get
        Set(ByVal value As Integer)
            ' The legend border width is an Integer with no lower bound applied.
            m_LegendBorderWidth = value
        End Set
    End Property

    <Description("The legend shadow color."), _
    Category("Legend")> _
    Public Property LegendShadowColor As Drawing.Color
        Get
            Return m_LegendShadowColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_LegendShadowColor = value
        End Set
    End Property

    <Description("The legend shadow offset width."), _
    Category("Legend")> _
    Public Property LegendShadowOffset As Integer
        Get
            Return m_LegendShadowOffset
        End Get
        Set(ByVal value As Integer)
            ' The shadow offset is held as given, so zero and negative offsets are both kept.
            m_LegendShadowOffset = value
        End Set
    End Property

    ''' <summary>
    ''' The property and its type share the name LegendStyle. The grid lists the three members
    ''' Column, Row and Table.
    ''' </summary>
    <Description("The legend style."), _
    Category("Legend")> _
    Public Property LegendStyle As LegendStyle
        Get
            Return m_LegendStyle
        End Get
        Set(ByVal value As LegendStyle)
            m_LegendStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The legend has its own Docking value, independent of TitleDocking, so the legend and the
    ''' title can dock to the same side or to different sides.
    ''' </summary>
    <Description("The legend docking position."), _
    Category("Legend")> _
    Public Property LegendDocking As Docking
        Get
            Return m_LegendDocking
        End Get
        Set(ByVal value As Docking)
            m_LegendDocking = value
        End Set
    End Property

    <Description("True if the legend must be inside the chart area."), _
    Category("Legend")> _
    Public Property LegendInsideChartArea As Boolean
        Get
            Return m_LegendInsideChartArea
        End Get
        Set(ByVal value As Boolean)
            m_LegendInsideChartArea = value
        End Set
    End Property

    ''' <summary>
    ''' The legend entry font is held apart from LegendTitleFont, so a new Font set here does not
    ''' change the legend title font.
    ''' </summary>
    <Description("The legend font."), _
    Category("Legend")> _
    Public Property LegendFont As Drawing.Font
        Get
            Return m_LegendFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_LegendFont = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_XAxisTitle. The property name and the field name differ.
    ''' </summary>
    <Description("The X axis title text."), _
    Category("X Axis")> _
    Public Property XAxisTitleText As String
        Get
            ' If the store held Nothing for the X axis title, Nothing is returned here until
            ' something is set.
            Return m_XAxisTitle
        End Get
        Set(ByVal value As String)
            m_XAxisTitle = value
        End Set
    End Property

    <Description("The X axis title color."), _
    Category("X Axis")> _
    Public Property XAxisTitleColor As Drawing.Color
        Get
            Return m_XAxisTitleColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_XAxisTitleColor = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_XAxisFont. The property name and the field name differ.
    ''' </summary>
    <Description("The X axis title font."), _
    Category("X Axis")> _
    Public Property XAxisTitleFont As Drawing.Font
        Get
            Return m_XAxisFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_XAxisFont = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without checks. Nothing here keeps the minimum below XAxisMaximum or rejects equal
    ''' bounds.
    ''' </summary>
    <Description("The X axis minimum value."), _
    Category("X Axis")> _
    Public Property XAxisMinimum As Single
        Get
            Return m_XMinimum
        End Get
        Set(ByVal value As Single)
            m_XMinimum = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing relates the maximum to XAxisMinimum, so a minimum of 10 with a maximum of 5 is held
    ''' as given.
    ''' </summary>
    <Description("The X axis maximum value."), _
    Category("X Axis")> _
    Public Property XAxisMaximum As Single
        Get
            Return m_XMaximum
        End Get
        Set(ByVal value As Single)
            m_XMaximum = value
        End Set
    End Property

    ''' <summary>
    ''' Any Double is accepted, including zero and negative values.
    ''' </summary>
    <Description("The X axis interval."), _
    Category("X Axis")> _
    Public Property XAxisInterval As Double
        Get
            ' The interval getter returns the Double unchanged, with no rounding to Single.
            Return m_XInterval
        End Get
        Set(ByVal value As Double)
            m_XInterval = value
        End Set
    End Property

    <Description("The X axis line color."), _
    Category("X Axis")> _
    Public Property XAxisLineColor As Drawing.Color
        Get
            Return m_XAxisLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_XAxisLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' The axis line width is an Integer with no bounds applied.
    ''' </summary>
    <Description("The X axis line width."), _
    Category("X Axis")> _
    Public Property XAxisLineWidth As Integer
        Get
            Return m_XAxisLineWidth
        End Get
        Set(ByVal value As Integer)
            m_XAxisLineWidth = value
        End Set
    End Property

    <Description("TRUE if the X axis margin is visible."), _
    Category("X Axis")> _
    Public Property XAxisIsMarginVisible As Boolean
        Get
            Return m_XAxisIsMarginVisible
        End Get
        Set(ByVal value As Boolean)
            m_XAxisIsMarginVisible = value
        End Set
    End Property

    ''' <summary>
    ''' The logarithmic flag is stored without regard to XAxisMinimum, so True is held next to a
    ''' minimum of zero or below.
    ''' </summary>
    <Description("TRUE if the X axis scale is logarithmic."), _
    Category("X Axis")> _
    Public Property XAxisIsLogarithmic As Boolean
        Get
            Return m_XAxisIsLogarithmic
        End Get
        Set(ByVal value As Boolean)
            m_XAxisIsLogarithmic = value
        End Set
    End Property


    <Description("TRUE to enable the X axis minor grid."), _
    Category("X Axis")> _
    Public Property XAxisMinorGridEnabled As Boolean
        Get
            Return m_XAxisMinorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_XAxisMinorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The minor grid interval is a Single, so a value such as 0.1 reads back widened as
    ''' 0.100000001490116 when compared with a Double.
    ''' </summary>
    <Description("The X axis minor grid interval."), _
    Category("X Axis")> _
    Public Property XAxisMinorGridInterval As Single
        Get
            Return m_XAxisMinorGridInterval
        End Get
        Set(ByVal value As Single)
            m_XAxisMinorGridInterval = value
        End Set
    End Property

    <Description("The X axis minor grid line width."), _
    Category("X Axis")> _
    Public Property XAxisMinorGridLineWidth As Integer
        Get
            Return m_XAxisMinorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_XAxisMinorGridLineWidth = value
        End Set
    End Property

    ''' <summary>
    ''' A grid lists the six ChartDashStyle members, NotSet, Dash, DashDot, DashDotDot, Dot and
    ''' Solid.
    ''' </summary>
    <Description("The X axis minor grid line style."), _
    Category("X Axis")> _
    Public Property XAxisMinorGridLineDashStyle As ChartDashStyle
        Get
            Return m_XAxisMinorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_XAxisMinorGridLineDashStyle = value
        End Set
    End Property

    <Description("The X axis minor grid line color."), _
    Category("X Axis")> _
    Public Property XAxisMinorGridLineColor As Drawing.Color
        Get
            Return m_XAxisMinorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_XAxisMinorGridLineColor = value
        End Set
    End Property


    <Description("TRUE to enable the X axis major grid."), _
    Category("X Axis")> _
    Public Property XAxisMajorGridEnabled As Boolean
        Get
            Return m_XAxisMajorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_XAxisMajorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing ties the major grid interval to the minor one, so a minor interval larger than the
    ''' major interval is stored as given.
    ''' </summary>
    <Description("The X axis major grid interval."), _
    Category("X Axis")> _
    Public Property XAxisMajorGridInterval As Single
        Get
            Return m_XAxisMajorGridInterval
        End Get
        Set(ByVal value As Single)
            m_XAxisMajorGridInterval = value
        End Set
    End Property

    <Description("The X axis major grid line width."), _
    Category("X Axis")> _
    Public Property XAxisMajorGridLineWidth As Integer
        Get
            Return m_XAxisMajorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_XAxisMajorGridLineWidth = value
        End Set
    End Property

    <Description("The X axis major grid line style."), _
    Category("X Axis")> _
    Public Property XAxisMajorGridLineDashStyle As ChartDashStyle
        Get
            Return m_XAxisMajorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_XAxisMajorGridLineDashStyle = value
        End Set
    End Property

    <Description("The X axis major grid line color."), _
    Category("X Axis")> _
    Public Property XAxisMajorGridLineColor As Drawing.Color
        Get
            Return m_XAxisMajorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_XAxisMajorGridLineColor = value
        End Set
    End Property


    <Description("TRUE to enable the X axis minor tickmarks."), _
    Category("X Axis")> _
    Public Property XAxisMinorTickMarkEnabled As Boolean
        Get
            Return m_XAxisMinorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_XAxisMinorTickMarkEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The minor tick mark interval is a Single and is not checked against the minor grid interval.
    ''' </summary>
    <Description("The X axis minor tickmarks interval."), _
    Category("X Axis")> _
    Public Property XAxisMinorTickMarkInterval As Single
        Get
            Return m_XAxisMinorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_XAxisMinorTickMarkInterval = value
        End Set
    End Property

    <Description("TRUE to enable the X axis major tickmarks."), _
    Category("X Axis")> _
    Public Property XAxisMajorTickMarkEnabled As Boolean
        Get
            Return m_XAxisMajorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_XAxisMajorTickMarkEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The major tick mark interval is also a Single, unrelated here to XAxisInterval, which is a
    ''' Double.
    ''' </summary>
    <Description("The X axis major tickmarks interval."), _
    Category("X Axis")> _
    Public Property XAxisMajorTickMarkInterval As Single
        Get
            Return m_XAxisMajorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_XAxisMajorTickMarkInterval = value
        End Set
    End Property

    ''' <summary>
    ''' The interval offset is a Double, so it keeps more precision than the Single grid and tick
    ''' intervals.
    ''' </summary>
    <Description("The interval offset of the X axis' labels."), _
    Category("X Axis")> _
    Public Property XAxisIntervalOffset As Double
        Get
            Return m_XAxisIntervalOffset
        End Get
        Set(ByVal value As Double)
            m_XAxisIntervalOffset = value
        End Set
    End Property

    <Description("TRUE to enable the X axis labels."), _
    Category("X Axis")> _
    Public Property XAxisLabelsEnabled As Boolean
        Get
            Return m_XAxisLabelsEnabled
        End Get
        Set(ByVal value As Boolean)
            m_XAxisLabelsEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The label format text is stored without parsing, so any string, an empty one included, is
    ''' kept.
    ''' </summary>
    <Description("Format of the X axis labels."), _
    Category("X Axis")> _
    Public Property XAxisLabelsFormat As String
        Get
            Return m_XAxisLabelsFormat
        End Get
        Set(ByVal value As String)
            m_XAxisLabelsFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is stored. No range is enforced here.
    ''' </summary>
    <Description("Orientation of the X axis labels."), _
    Category("X Axis")> _
    Public Property XAxisLabelsOrientation As Integer
        Get
            Return m_XAxisLabelsOrientation
        End Get
        Set(ByVal value As Integer)
            m_XAxisLabelsOrientation = value
        End Set
    End Property

    <Description("The Y axis title text."), _
    Category("Y Axis")> _
    Public Property YAxisTitleText As String
        Get
            ' The getter reads m_YAxisTitle, and the property name adds "Text" as on the X axis.
            Return m_YAxisTitle
        End Get
        Set(ByVal value As String)
            m_YAxisTitle = value
        End Set
    End Property

    <Description("The Y axis title color."), _
    Category("Y Axis")> _
    Public Property YAxisTitleColor As Drawing.Color
        Get
            Return m_YAxisTitleColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YAxisTitleColor = value
        End Set
    End Property

    <Description("The Y axis title font."), _
    Category("Y Axis")> _
    Public Property YAxisTitleFont As Drawing.Font
        Get
            ' The getter reads m_YAxisFont, and the property name adds "Title" as on the X axis.
            Return m_YAxisFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_YAxisFont = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without checks against YAxisMaximum.
    ''' </summary>
    <Description("The Y axis minimum value."), _
    Category("Y Axis")> _
    Public Property YAxisMinimum As Single
        Get
            Return m_YMinimum
        End Get
        Set(ByVal value As Single)
            m_YMinimum = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing relates the Y maximum to YAxisMinimum, so an inverted pair is held as given.
    ''' </summary>
    <Description("The Y axis maximum value."), _
    Category("Y Axis")> _
    Public Property YAxisMaximum As Single
        Get
            Return m_YMaximum
        End Get
        Set(ByVal value As Single)
            m_YMaximum = value
        End Set
    End Property

    <Description("The Y axis interval."), _
    Category("Y Axis")> _
    Public Property YAxisInterval As Double
        Get
            ' The Y interval is a Double returned unchanged.
            Return m_YInterval
        End Get
        Set(ByVal value As Double)
            m_YInterval = value
        End Set
    End Property

    <Description("The Y axis line color."), _
    Category("Y Axis")> _
    Public Property YAxisLineColor As Drawing.Color
        Get
            Return m_YAxisLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YAxisLineColor = value
        End Set
    End Property

    <Description("The Y axis line width."), _
    Category("Y Axis")> _
    Public Property YAxisLineWidth As Integer
        Get
            Return m_YAxisLineWidth
        End Get
        Set(ByVal value As Integer)
            m_YAxisLineWidth = value
        End Set
    End Property

    <Description("TRUE if the Y axis margin is visible."), _
    Category("Y Axis")> _
    Public Property YAxisIsMarginVisible As Boolean
        Get
            Return m_YAxisIsMarginVisible
        End Get
        Set(ByVal value As Boolean)
            m_YAxisIsMarginVisible = value
        End Set
    End Property


    ''' <summary>
    ''' The Y minor and major grids each have their own enabled flag, so one can be on while the
    ''' other is off.
    ''' </summary>
    <Description("TRUE to enable the Y axis minor grid."), _
    Category("Y Axis")> _
    Public Property YAxisMinorGridEnabled As Boolean
        Get
            Return m_YAxisMinorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_YAxisMinorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y minor grid interval is a Single and is not checked against YAxisMajorGridInterval.
    ''' </summary>
    <Description("The Y axis minor grid interval."), _
    Category("Y Axis")> _
    Public Property YAxisMinorGridInterval As Single
        Get
            Return m_YAxisMinorGridInterval
        End Get
        Set(ByVal value As Single)
            m_YAxisMinorGridInterval = value
        End Set
    End Property

    <Description("The Y axis minor grid line width."), _
    Category("Y Axis")> _
    Public Property YAxisMinorGridLineWidth As Integer
        Get
            Return m_YAxisMinorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_YAxisMinorGridLineWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The Y minor grid dash style is set separately from the major grid's, so the two grids can
    ''' use different patterns.
    ''' </summary>
    <Description("The Y axis minor grid line style."), _
    Category("Y Axis")> _
    Public Property YAxisMinorGridLineDashStyle As ChartDashStyle
        Get
            Return m_YAxisMinorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_YAxisMinorGridLineDashStyle = value
        End Set
    End Property

    <Description("The Y axis minor grid line color."), _
    Category("Y Axis")> _
    Public Property YAxisMinorGridLineColor As Drawing.Color
        Get
            Return m_YAxisMinorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YAxisMinorGridLineColor = value
        End Set
    End Property

    <Description("TRUE to enable the Y axis major grid."), _
    Category("Y Axis")> _
    Public Property YAxisMajorGridEnabled As Boolean
        Get
            Return m_YAxisMajorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_YAxisMajorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y major grid interval is a Single with no relation enforced to YAxisInterval.
    ''' </summary>
    <Description("The Y axis major grid interval."), _
    Category("Y Axis")> _
    Public Property YAxisMajorGridInterval As Single
        Get
            Return m_YAxisMajorGridInterval
        End Get
        Set(ByVal value As Single)
            m_YAxisMajorGridInterval = value
        End Set
    End Property

    <Description("The Y axis major grid line width."), _
    Category("Y Axis")> _
    Public Property YAxisMajorGridLineWidth As Integer
        Get
            Return m_YAxisMajorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_YAxisMajorGridLineWidth = value
        End Set
    End Property

    <Description("The Y axis major grid line style."), _
    Category("Y Axis")> _
    Public Property YAxisMajorGridLineDashStyle As ChartDashStyle
        Get
            Return m_YAxisMajorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_YAxisMajorGridLineDashStyle = value
        End Set
    End Property

    <Description("The Y axis major grid line color."), _
    Category("Y Axis")> _
    Public Property YAxisMajorGridLineColor As Drawing.Color
        Get
            Return m_YAxisMajorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YAxisMajorGridLineColor = value
        End Set
    End Property

    <Description("TRUE to enable the Y axis minor tickmarks."), _
    Category("Y Axis")> _
    Public Property YAxisMinorTickMarkEnabled As Boolean
        Get
            Return m_YAxisMinorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_YAxisMinorTickMarkEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Like the X tick marks, the Y tick marks expose only an enabled flag and a Single interval.
    ''' </summary>
    <Description("The Y axis minor tickmarks interval."), _
    Category("Y Axis")> _
    Public Property YAxisMinorTickMarkInterval As Single
        Get
            Return m_YAxisMinorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_YAxisMinorTickMarkInterval = value
        End Set
    End Property

    <Description("TRUE to enable the Y axis major tickmarks."), _
    Category("Y Axis")> _
    Public Property YAxisMajorTickMarkEnabled As Boolean
        Get
            Return m_YAxisMajorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_YAxisMajorTickMarkEnabled = value
        End Set
    End Property

    <Description("The Y axis major tickmarks interval."), _
    Category("Y Axis")> _
    Public Property YAxisMajorTickMarkInterval As Single
        Get
            Return m_YAxisMajorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_YAxisMajorTickMarkInterval = value
        End Set
    End Property

    <Description("TRUE to enable the Y axis labels."), _
    Category("Y Axis")> _
    Public Property YAxisLabelsEnabled As Boolean
        Get
            Return m_YAxisLabelsEnabled
        End Get
        Set(ByVal value As Boolean)
            m_YAxisLabelsEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y label format is stored as text without checks, as on the X axis.
    ''' </summary>
    <Description("Format of the Y axis labels."), _
    Category("Y Axis")> _
    Public Property YAxisLabelsFormat As String
        Get
            Return m_YAxisLabelsFormat
        End Get
        Set(ByVal value As String)
            m_YAxisLabelsFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 properties sit under their own Y2 Axis category and mirror the Y Axis properties one
    ''' for one.
    ''' </summary>
    <Description("The Y2 axis title text."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisTitleText As String
        Get
            Return m_Y2AxisTitle
        End Get
        Set(ByVal value As String)
            m_Y2AxisTitle = value
        End Set
    End Property

    <Description("The Y2 axis title color."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisTitleColor As Drawing.Color
        Get
            Return m_Y2AxisTitleColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2AxisTitleColor = value
        End Set
    End Property

    <Description("The Y2 axis title font."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisTitleFont As Drawing.Font
        Get
            ' The getter reads m_Y2AxisFont, matching the naming used for the X and Y title fonts.
            Return m_Y2AxisFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_Y2AxisFont = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without checks against Y2AxisMaximum.
    ''' </summary>
    <Description("The Y2 axis minimum value."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinimum As Single
        Get
            Return m_Y2Minimum
        End Get
        Set(ByVal value As Single)
            m_Y2Minimum = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing relates the Y2 maximum to Y2AxisMinimum, so an inverted pair is held as given.
    ''' </summary>
    <Description("The Y2 axis maximum value."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMaximum As Single
        Get
            Return m_Y2Maximum
        End Get
        Set(ByVal value As Single)
            m_Y2Maximum = value
        End Set
    End Property

    <Description("The Y2 axis interval."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisInterval As Double
        Get
            ' The Y2 interval is a Double returned unchanged.
            Return m_Y2Interval
        End Get
        Set(ByVal value As Double)
            m_Y2Interval = value
        End Set
    End Property

    <Description("The Y2 axis line color."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisLineColor As Drawing.Color
        Get
            Return m_Y2AxisLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2AxisLineColor = value
        End Set
    End Property

    <Description("The Y2 axis line width."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisLineWidth As Integer
        Get
            Return m_Y2AxisLineWidth
        End Get
        Set(ByVal value As Integer)
            m_Y2AxisLineWidth = value
        End Set
    End Property

    <Description("TRUE if the Y2 axis margin is visible."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisIsMarginVisible As Boolean
        Get
            Return m_Y2AxisIsMarginVisible
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisIsMarginVisible = value
        End Set
    End Property


    <Description("TRUE to enable the Y2 axis minor grid."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridEnabled As Boolean
        Get
            Return m_Y2AxisMinorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisMinorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 minor grid interval is a Single held without checks.
    ''' </summary>
    <Description("The Y2 axis minor grid interval."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridInterval As Single
        Get
            Return m_Y2AxisMinorGridInterval
        End Get
        Set(ByVal value As Single)
            m_Y2AxisMinorGridInterval = value
        End Set
    End Property

    <Description("The Y2 axis minor grid line width."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridLineWidth As Integer
        Get
            Return m_Y2AxisMinorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_Y2AxisMinorGridLineWidth = value
        End Set
    End Property

    <Description("The Y2 axis minor grid line style."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridLineDashStyle As ChartDashStyle
        Get
            Return m_Y2AxisMinorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_Y2AxisMinorGridLineDashStyle = value
        End Set
    End Property

    <Description("The Y2 axis minor grid line color."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridLineColor As Drawing.Color
        Get
            Return m_Y2AxisMinorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2AxisMinorGridLineColor = value
        End Set
    End Property


    <Description("TRUE to enable the Y2 axis major grid."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridEnabled As Boolean
        Get
            Return m_Y2AxisMajorGridEnabled
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisMajorGridEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 major grid interval is a Single, independent of the Y axis value of the same name.
    ''' </summary>
    <Description("The Y2 axis major grid interval."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridInterval As Single
        Get
            Return m_Y2AxisMajorGridInterval
        End Get
        Set(ByVal value As Single)
            m_Y2AxisMajorGridInterval = value
        End Set
    End Property

    <Description("The Y2 axis major grid line width."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridLineWidth As Integer
        Get
            Return m_Y2AxisMajorGridLineWidth
        End Get
        Set(ByVal value As Integer)
            m_Y2AxisMajorGridLineWidth = value
        End Set
    End Property

    <Description("The Y2 axis major grid line style."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridLineDashStyle As ChartDashStyle
        Get
            Return m_Y2AxisMajorGridLineDashStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_Y2AxisMajorGridLineDashStyle = value
        End Set
    End Property

    <Description("The Y2 axis major grid line color."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridLineColor As Drawing.Color
        Get
            Return m_Y2AxisMajorGridLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2AxisMajorGridLineColor = value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis minor tickmarks."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorTickMarkEnabled As Boolean
        Get
            Return m_Y2AxisMinorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisMinorTickMarkEnabled = value
        End Set
    End Property

    <Description("The Y2 axis minor tickmarks interval."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMinorTickMarkInterval As Single
        Get
            Return m_Y2AxisMinorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_Y2AxisMinorTickMarkInterval = value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis major tickmarks."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorTickMarkEnabled As Boolean
        Get
            Return m_Y2AxisMajorTickMarkEnabled
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisMajorTickMarkEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 tick mark intervals are Singles, set and read apart from the Y axis ones.
    ''' </summary>
    <Description("The Y2 axis major tickmarks interval."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisMajorTickMarkInterval As Single
        Get
            Return m_Y2AxisMajorTickMarkInterval
        End Get
        Set(ByVal value As Single)
            m_Y2AxisMajorTickMarkInterval = value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis labels."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisLabelsEnabled As Boolean
        Get
            Return m_Y2AxisLabelsEnabled
        End Get
        Set(ByVal value As Boolean)
            m_Y2AxisLabelsEnabled = value
        End Set
    End Property

    <Description("Format of the Y2 axis labels."), _
    Category("Y2 Axis")> _
    Public Property Y2AxisLabelsFormat As String
        Get
            Return m_Y2AxisLabelsFormat
        End Get
        Set(ByVal value As String)
            ' The Y2 label format is stored as text without checks.
            m_Y2AxisLabelsFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The name is stored as given. Nothing here stops it being empty or equal to Y2SeriesName.
    ''' </summary>
    <Description("The Y series name."), _
    Category("Y Series")> _
    Public Property YSeriesName As String
        Get
            Return m_YSeriesName
        End Get
        Set(ByVal value As String)
            m_YSeriesName = value
        End Set
    End Property

    ''' <summary>
    ''' The series border width is an Integer with no bounds applied.
    ''' </summary>
    <Description("The Y series border width."), _
    Category("Y Series")> _
    Public Property YSeriesBorderWidth As Integer
        Get
            Return m_YSeriesBorderWidth
        End Get
        Set(ByVal value As Integer)
            m_YSeriesBorderWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The shadow offset is held as given, so zero and negative values are kept.
    ''' </summary>
    <Description("The Y series shadow offset."), _
    Category("Y Series")> _
    Public Property YSeriesShadowOffset As Integer
        Get
            Return m_YSeriesShadowOffset
        End Get
        Set(ByVal value As Integer)
            m_YSeriesShadowOffset = value
        End Set
    End Property

    <Description("The Y series line color."), _
    Category("Y Series")> _
    Public Property YSeriesLineColor As Drawing.Color
        Get
            Return m_YSeriesLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YSeriesLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' Despite the name, this property holds a ChartDashStyle line pattern, while the chart type is
    ''' held in YSeriesType.
    ''' </summary>
    <Description("The Y series style."), _
    Category("Y Series")> _
    Public Property YSeriesStyle As ChartDashStyle
        Get
            Return m_YSeriesStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_YSeriesStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a SeriesChartType member. A property grid offers the enum members in a drop-down list.
    ''' </summary>
    <Description("The Y series chart type."), _
    Category("Y Series")> _
    Public Property YSeriesType As SeriesChartType
        Get
            Return m_YSeriesType
        End Get
        Set(ByVal value As SeriesChartType)
            m_YSeriesType = value
        End Set
    End Property

    ''' <summary>
    ''' The label show flag is independent of the other label settings, which stay held here when it
    ''' is False.
    ''' </summary>
    <Description("TRUE to show the Y series labels."), _
    Category("Y Series")> _
    Public Property YSeriesLabelShow As Boolean
        Get
            Return m_YSeriesLabelShow
        End Get
        Set(ByVal value As Boolean)
            m_YSeriesLabelShow = value
        End Set
    End Property

    ''' <summary>
    ''' The Description speaks of the series, but the backing field is the label background color.
    ''' </summary>
    <Description("The Y series back color."), _
    Category("Y Series")> _
    Public Property YSeriesLabelBackColor As Drawing.Color
        Get
            Return m_YSeriesLabelBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YSeriesLabelBackColor = value
        End Set
    End Property

    <Description("The Y series border color."), _
    Category("Y Series")> _
    Public Property YSeriesLabelBorderColor As Drawing.Color
        Get
            Return m_YSeriesLabelBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YSeriesLabelBorderColor = value
        End Set
    End Property

    <Description("The Y series forecolor."), _
    Category("Y Series")> _
    Public Property YSeriesLabelForeColor As Drawing.Color
        Get
            Return m_YSeriesLabelForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YSeriesLabelForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' The smart style setting is a plain Boolean flag with no further options held in this class.
    ''' </summary>
    <Description("TRUE to use the labels smart style."), _
    Category("Y Series")> _
    Public Property YSeriesLabelSmartStyle As Boolean
        Get
            Return m_YSeriesLabelSmartStyle
        End Get
        Set(ByVal value As Boolean)
            m_YSeriesLabelSmartStyle = value
        End Set
    End Property

    <Description("The Y series labels font."), _
    Category("Y Series")> _
    Public Property YSeriesLabelFont As Drawing.Font
        Get
            ' The getter returns the shared Font object rather than a copy.
            Return m_YSeriesLabelFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_YSeriesLabelFont = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is stored. No range is enforced here.
    ''' </summary>
    <Description("The Y series labels angle."), _
    Category("Y Series")> _
    Public Property YSeriesLabelAngle As Integer
        Get
            Return m_YSeriesLabelAngle
        End Get
        Set(ByVal value As Integer)
            m_YSeriesLabelAngle = value
        End Set
    End Property

    ''' <summary>
    ''' The description asks for a valid format string, but the setter stores any text, Nothing
    ''' included.
    ''' </summary>
    <Description("The Y series labels format. Must be a valid string."), _
    Category("Y Series")> _
    Public Property YSeriesLabelFormat As String
        Get
            Return m_YSeriesLabelFormat
        End Get
        Set(ByVal value As String)
            m_YSeriesLabelFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_YSeriesMarkerForeColor, which the constructor fills from YSeries.Markers.Color.
    ''' </summary>
    <Description("The Y series markers color."), _
    Category("Y Series")> _
    Public Property YSeriesMarkerForeColor As Drawing.Color
        Get
            Return m_YSeriesMarkerForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_YSeriesMarkerForeColor = value
        End Set
    End Property

    <Description("The Y series markers border color."), _
    Category("Y Series")> _
    Public Property YSeriesMarkerBorderColor As Drawing.Color
        Get
            Return m_YSeriesMarkerBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            ' The marker border color is kept exactly as set, separately from the marker fore
            ' color.
            m_YSeriesMarkerBorderColor = value
        End Set
    End Property

    <Description("The Y series markers border width."), _
    Category("Y Series")> _
    Public Property YSeriesMarkerBorderWidth As Integer
        Get
            Return m_YSeriesMarkerBorderWidth
        End Get
        Set(ByVal value As Integer)
            m_YSeriesMarkerBorderWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The marker size is an Integer, so 0 or a negative size is held as given.
    ''' </summary>
    <Description("The Y series markers size."), _
    Category("Y Series")> _
    Public Property YSeriesMarkerSize As Integer
        Get
            Return m_YSeriesMarkerSize
        End Get
        Set(ByVal value As Integer)
            m_YSeriesMarkerSize = value
        End Set
    End Property

    ''' <summary>
    ''' A grid lists the MarkerStyle members, None, Square, Circle, Diamond, Triangle, Cross, Star4,
    ''' Star5, Star6 and Star10, in a drop-down.
    ''' </summary>
    <Description("The Y series markers style."), _
    Category("Y Series")> _
    Public Property YSeriesMarkerStyle As MarkerStyle
        Get
            Return m_YSeriesMarkerStyle
        End Get
        Set(ByVal value As MarkerStyle)
            m_YSeriesMarkerStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The name is stored as given. Nothing here stops it being empty or equal to YSeriesName.
    ''' </summary>
    <Description("The Y2 series name."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesName As String
        Get
            Return m_Y2SeriesName
        End Get
        Set(ByVal value As String)
            m_Y2SeriesName = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 series properties sit under their own Y2 Series category and mirror the Y Series
    ''' properties.
    ''' </summary>
    <Description("The Y2 series border width."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesBorderWidth As Integer
        Get
            Return m_Y2SeriesBorderWidth
        End Get
        Set(ByVal value As Integer)
            m_Y2SeriesBorderWidth = value
        End Set
    End Property

    <Description("The Y2 series shadow offset."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesShadowOffset As Integer
        Get
            Return m_Y2SeriesShadowOffset
        End Get
        Set(ByVal value As Integer)
            m_Y2SeriesShadowOffset = value
        End Set
    End Property

    <Description("The Y2 series line color."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLineColor As Drawing.Color
        Get
            Return m_Y2SeriesLineColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' As with YSeriesStyle, this property holds a ChartDashStyle line pattern, not the chart type.
    ''' </summary>
    <Description("The Y2 series style."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesStyle As ChartDashStyle
        Get
            Return m_Y2SeriesStyle
        End Get
        Set(ByVal value As ChartDashStyle)
            m_Y2SeriesStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 chart type is held apart from YSeriesType, so the two series can use different
    ''' SeriesChartType values.
    ''' </summary>
    <Description("The Y2 series chart type."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesType As SeriesChartType
        Get
            Return m_Y2SeriesType
        End Get
        Set(ByVal value As SeriesChartType)
            m_Y2SeriesType = value
        End Set
    End Property

    <Description("TRUE to show the Y2 series labels."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelShow As Boolean
        Get
            Return m_Y2SeriesLabelShow
        End Get
        Set(ByVal value As Boolean)
            m_Y2SeriesLabelShow = value
        End Set
    End Property

    ''' <summary>
    ''' The Description speaks of the series, but the backing field is the label background color.
    ''' </summary>
    <Description("The Y2 series back color."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelBackColor As Drawing.Color
        Get
            Return m_Y2SeriesLabelBackColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesLabelBackColor = value
        End Set
    End Property

    <Description("The Y2 series border color."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelBorderColor As Drawing.Color
        Get
            Return m_Y2SeriesLabelBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesLabelBorderColor = value
        End Set
    End Property

    <Description("The Y2 series forecolor."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelForeColor As Drawing.Color
        Get
            Return m_Y2SeriesLabelForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesLabelForeColor = value
        End Set
    End Property

    <Description("TRUE to use the Y2 labels smart style."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelSmartStyle As Boolean
        Get
            Return m_Y2SeriesLabelSmartStyle
        End Get
        Set(ByVal value As Boolean)
            m_Y2SeriesLabelSmartStyle = value
        End Set
    End Property

    <Description("The Y2 series labels font."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelFont As Drawing.Font
        Get
            ' The getter returns the shared Font object rather than a copy.
            Return m_Y2SeriesLabelFont
        End Get
        Set(ByVal value As Drawing.Font)
            m_Y2SeriesLabelFont = value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is stored. No range is enforced here.
    ''' </summary>
    <Description("The Y2 series labels angle."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelAngle As Integer
        Get
            Return m_Y2SeriesLabelAngle
        End Get
        Set(ByVal value As Integer)
            m_Y2SeriesLabelAngle = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores any text, Nothing included, whatever the description asks.
    ''' </summary>
    <Description("The Y2 series labels format. Must be a valid string."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesLabelFormat As String
        Get
            Return m_Y2SeriesLabelFormat
        End Get
        Set(ByVal value As String)
            m_Y2SeriesLabelFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_Y2SeriesMarkerForeColor, which the constructor fills from
    ''' Y2Series.Markers.Color.
    ''' </summary>
    <Description("The Y2 series markers color."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesMarkerForeColor As Drawing.Color
        Get
            Return m_Y2SeriesMarkerForeColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesMarkerForeColor = value
        End Set
    End Property

    <Description("The Y2 series markers border color."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesMarkerBorderColor As Drawing.Color
        Get
            Return m_Y2SeriesMarkerBorderColor
        End Get
        Set(ByVal value As Drawing.Color)
            m_Y2SeriesMarkerBorderColor = value
        End Set
    End Property

    <Description("The Y2 series markers border width."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesMarkerBorderWidth As Integer
        Get
            Return m_Y2SeriesMarkerBorderWidth
        End Get
        Set(ByVal value As Integer)
            ' The Y2 marker border width is an Integer with no bounds applied.
            m_Y2SeriesMarkerBorderWidth = value
        End Set
    End Property

    <Description("The Y2 series markers size."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesMarkerSize As Integer
        Get
            Return m_Y2SeriesMarkerSize
        End Get
        Set(ByVal value As Integer)
            ' The Y2 marker size is held as given, zero and negative values included.
            m_Y2SeriesMarkerSize = value
        End Set
    End Property

    <Description("The Y2 series markers style."), _
    Category("Y2 Series")> _
    Public Property Y2SeriesMarkerStyle As MarkerStyle
        Get
            Return m_Y2SeriesMarkerStyle
        End Get
        Set(ByVal value As MarkerStyle)
            ' The MarkerStyle value is stored unchecked, so an undefined numeric value set from
            ' code is kept.
            m_Y2SeriesMarkerStyle = value
        End Set
    End Property

End Class
