Option Strict Off
Option Explicit On

Imports System.ComponentModel



''' <summary>
''' Settings object whose public properties are edited in a PropertyGrid. The grid groups them by
''' each Category attribute and shows the Description text as help for the selected row. The
''' constructor fills every value once from ChartOptions(ChartType). Setters only store the new
''' value, with no range or consistency check, and nothing in this class writes the values back into
''' ChartOptions.
''' </summary>
Friend Class PowerChartOptions

    'Attributes
    Private m_TitleShow As Boolean
    ''' <summary>
    ''' Starts as Nothing and receives sTitle in New. The setter takes whatever string the grid
    ''' hands back, so clearing the row stores that text and does not restore the chart type's
    ''' title.
    ''' </summary>
    Private m_TitleText As String
    ''' <summary>
    ''' Color is a Structure, so this field holds its own copy. Setting it in New or through the
    ''' setter never changes the color kept in ChartOptions, and each read through TitleColor hands
    ''' out another copy.
    ''' </summary>
    Private m_TitleColor As System.Drawing.Color
    ''' <summary>
    ''' Rebuilt opaque in New like every color field here. A value set later through the setter
    ''' keeps whatever alpha it carries, because the setter stores the whole structure unchanged.
    ''' </summary>
    Private m_TitleBorderColor As System.Drawing.Color
    ''' <summary>
    ''' If Transparent is picked from the grid's Web color list, alpha 0 is stored here. Only the
    ''' values rebuilt in New are forced opaque.
    ''' </summary>
    Private m_TitleBackColor As System.Drawing.Color
    ''' <summary>
    ''' Font is a class. If cTitleFont holds a Font, this field refers to that same object after
    ''' New. Font properties are read-only, so a grid edit produces a new Font passed to the setter
    ''' and does not alter the shared one.
    ''' </summary>
    Private m_TitleFont As System.Drawing.Font
    ''' <summary>
    ''' ContentAlignment is the System.Drawing enum of nine positions. Like any enum field, it also
    ''' accepts integers that match none of them, and nothing here rejects such a value.
    ''' </summary>
    Private m_TitleAlignment As System.Drawing.ContentAlignment
    ''' <summary>
    ''' Nothing in this class relates this docking side to m_TitleInsideChartArea or
    ''' m_TitleDockingOffset, so the three can be set to any combination.
    ''' </summary>
    Private m_TitleDocking As System.Windows.Forms.DataVisualization.Charting.Docking
    Private m_TitleInsideChartArea As Boolean
    ''' <summary>
    ''' An Integer with no sign or size limit. A negative offset passes through New and the setter
    ''' unchanged.
    ''' </summary>
    Private m_TitleDockingOffset As Integer
    ''' <summary>
    ''' The grid converts typed text with the Int32 converter, so entries such as 1.5 or abc are
    ''' refused before the setter runs. Only whole numbers reach this field through the grid.
    ''' </summary>
    Private m_TitleBorderWidth As Integer
    ''' <summary>
    ''' Holds one member of the chart library's TextStyle enum, copied from cTitleTextStyle in New
    ''' and then changed only through TitleTextStyle.
    ''' </summary>
    Private m_TitleTextStyle As System.Windows.Forms.DataVisualization.Charting.TextStyle


    ''' <summary>
    ''' Only this flag records whether the legend is wanted. The other legend fields keep their
    ''' values while it is False, so turning it back on restores the previous appearance.
    ''' </summary>
    Private m_LegendShow As Boolean
    ''' <summary>
    ''' Separate from m_TitleText. The legend heading and the chart heading never share storage, so
    ''' editing one leaves the other as it was.
    ''' </summary>
    Private m_LegendTitleText As String
    ''' <summary>
    ''' Kept apart from m_LegendFont. The legend heading and the legend entries can therefore use
    ''' different fonts, and replacing one leaves the other reference untouched.
    ''' </summary>
    Private m_LegendTitleFont As System.Drawing.Font
    Private m_LegendTitleForeColor As System.Drawing.Color
    Private m_LegendTitleBackColor As System.Drawing.Color
    ''' <summary>
    ''' Legend box fill. The fill, border and shadow colors are three independent structures with no
    ''' rule tying them together.
    ''' </summary>
    Private m_LegendBackColor As System.Drawing.Color
    Private m_LegendBorderColor As System.Drawing.Color
    Private m_LegendShadowColor As System.Drawing.Color
    ''' <summary>
    ''' Integer border width, kept as given with no lower bound. Zero and negative values are stored
    ''' like any other.
    ''' </summary>
    Private m_LegendBorderWidth As Integer
    ''' <summary>
    ''' Integer shadow offset. m_LegendShadowColor only has an effect together with this value, but
    ''' the class does not enforce any pairing between them.
    ''' </summary>
    Private m_LegendShadowOffset As Integer
    ''' <summary>
    ''' Holds a member of the chart library's LegendStyle enum. The grid lists that enum's member
    ''' names as the choices for the row.
    ''' </summary>
    Private m_LegendStyle As System.Windows.Forms.DataVisualization.Charting.LegendStyle
    Private m_LegendDocking As System.Windows.Forms.DataVisualization.Charting.Docking
    ''' <summary>
    ''' Independent of m_TitleInsideChartArea. The title and the legend each carry their own
    ''' inside-area flag.
    ''' </summary>
    Private m_LegendInsideChartArea As Boolean
    ''' <summary>
    ''' Font for the legend entries, as distinct from m_LegendTitleFont. It shares the reference
    ''' rules described for m_TitleFont.
    ''' </summary>
    Private m_LegendFont As System.Drawing.Font


    ''' <summary>
    ''' Backs XAxisTitleText, not a property called XAxisTitle. The grid labels the row with the
    ''' property name, since no display name is set.
    ''' </summary>
    Private m_XAxisTitle As String
    ''' <summary>
    ''' Despite its name, this holds the X axis title font read from XAxis.TitleFont and exposed as
    ''' XAxisTitleFont.
    ''' </summary>
    Private m_XAxisFont As System.Drawing.Font
    ''' <summary>
    ''' The RGB-only copy of XAxis.TitleForeColor, used as the color of the axis title text.
    ''' </summary>
    Private m_XAxisTitleColor As System.Drawing.Color
    ''' <summary>
    ''' Axis limits are held as Single. Widened back to Double, a limit of 0.1 becomes
    ''' 0.100000001490116, so an equality test against a Double limit can fail.
    ''' </summary>
    Private m_XMinimum As Single
    ''' <summary>
    ''' As a Single, only integers up to 16777216 are exact. A maximum of 16777217 is stored as
    ''' 16777216, and larger limits lose more digits.
    ''' </summary>
    Private m_XMaximum As Single
    ''' <summary>
    ''' The color of the X axis line itself, separate from the title color and from both grid line
    ''' colors.
    ''' </summary>
    Private m_XAxisLineColor As System.Drawing.Color
    Private m_XAxisLineWidth As Integer
    ''' <summary>
    ''' Boolean copied from bIsMarginVisible. Each axis keeps its own margin flag.
    ''' </summary>
    Private m_XAxisIsMarginVisible As Boolean
    Private m_XAxisMinorGridEnabled As Boolean
    ''' <summary>
    ''' Single interval. Binary fractions such as 0.25 or 0.5 are held exactly, but 0.2 is stored
    ''' slightly off, so exact comparisons of intervals can fail.
    ''' </summary>
    Private m_XAxisMinorGridInterval As Single
    ''' <summary>
    ''' Minor grid line width. It is independent of m_XAxisLineWidth, which sets the width of the
    ''' axis line.
    ''' </summary>
    Private m_XAxisMinorGridLineWidth As Integer
    Private m_XAxisMinorGridLineColor As System.Drawing.Color
    ''' <summary>
    ''' Holds a member of the chart library's ChartDashStyle enum. The minor grid and the major grid
    ''' each carry their own dash style.
    ''' </summary>
    Private m_XAxisMinorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_XAxisMajorGridEnabled As Boolean
    ''' <summary>
    ''' Major grid interval, stored as a Single with the same precision limits as
    ''' m_XAxisMinorGridInterval. Nothing ties it to the minor interval.
    ''' </summary>
    Private m_XAxisMajorGridInterval As Single
    Private m_XAxisMajorGridLineWidth As Integer
    Private m_XAxisMajorGridLineColor As System.Drawing.Color
    Private m_XAxisMajorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_XAxisMinorTickMarkEnabled As Boolean
    ''' <summary>
    ''' Tick mark intervals are separate from the grid intervals. Ticks and grid lines may be given
    ''' different spacing.
    ''' </summary>
    Private m_XAxisMinorTickMarkInterval As Single
    Private m_XAxisMajorTickMarkEnabled As Boolean
    ''' <summary>
    ''' Major tick mark interval, held as a Single with the same exactness limits as the other
    ''' intervals.
    ''' </summary>
    Private m_XAxisMajorTickMarkInterval As Single
    ''' <summary>
    ''' Held as String although the XAxisLabelsEnabled property is Boolean. With Option Strict Off,
    ''' every read and write converts between the Boolean and its text form.
    ''' </summary>
    Private m_XAxisLabelsEnabled As String
    ''' <summary>
    ''' Kept verbatim. Nothing in this class parses or checks the label format text.
    ''' </summary>
    Private m_XAxisLabelsFormat As String

    ''' <summary>
    ''' The Y axis fields hold the same 24 settings as the X axis fields, filled from YAxis instead
    ''' of XAxis.
    ''' </summary>
    Private m_YAxisTitle As String
    Private m_YAxisFont As System.Drawing.Font
    Private m_YAxisTitleColor As System.Drawing.Color
    ''' <summary>
    ''' Same Single precision as m_XMinimum. For example, 1234567.89 arriving as a Double is stored
    ''' as 1234567.875.
    ''' </summary>
    Private m_YMinimum As Single
    Private m_YMaximum As Single
    Private m_YAxisLineColor As System.Drawing.Color
    Private m_YAxisLineWidth As Integer
    Private m_YAxisIsMarginVisible As Boolean
    Private m_YAxisMinorGridEnabled As Boolean
    Private m_YAxisMinorGridInterval As Single
    Private m_YAxisMinorGridLineWidth As Integer
    ''' <summary>
    ''' Declared before the color field here, the reverse of the X axis order. Declaration order has
    ''' no effect, because New assigns each field by name.
    ''' </summary>
    Private m_YAxisMinorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_YAxisMinorGridLineColor As System.Drawing.Color
    Private m_YAxisMajorGridEnabled As Boolean
    Private m_YAxisMajorGridInterval As Single
    Private m_YAxisMajorGridLineWidth As Integer
    Private m_YAxisMajorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_YAxisMajorGridLineColor As System.Drawing.Color
    Private m_YAxisMinorTickMarkEnabled As Boolean
    Private m_YAxisMinorTickMarkInterval As Single
    Private m_YAxisMajorTickMarkEnabled As Boolean
    Private m_YAxisMajorTickMarkInterval As Single
    ''' <summary>
    ''' Same String storage behind a Boolean property as m_XAxisLabelsEnabled.
    ''' </summary>
    Private m_YAxisLabelsEnabled As String
    ''' <summary>
    ''' Y axis label format string, stored verbatim like the X axis format.
    ''' </summary>
    Private m_YAxisLabelsFormat As String

    ''' <summary>
    ''' The Y2 fields repeat the Y axis set of 24 settings, filled from the Y2Axis member of the
    ''' same ChartOptions entry.
    ''' </summary>
    Private m_Y2AxisTitle As String
    Private m_Y2AxisFont As System.Drawing.Font
    Private m_Y2AxisTitleColor As System.Drawing.Color
    ''' <summary>
    ''' Single, so the Y2 limits have the same rounding as the X and Y limits.
    ''' </summary>
    Private m_Y2Minimum As Single
    Private m_Y2Maximum As Single
    Private m_Y2AxisLineColor As System.Drawing.Color
    Private m_Y2AxisLineWidth As Integer
    Private m_Y2AxisIsMarginVisible As Boolean
    Private m_Y2AxisMinorGridEnabled As Boolean
    Private m_Y2AxisMinorGridInterval As Single
    Private m_Y2AxisMinorGridLineWidth As Integer
    Private m_Y2AxisMinorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_Y2AxisMinorGridLineColor As System.Drawing.Color
    Private m_Y2AxisMajorGridEnabled As Boolean
    Private m_Y2AxisMajorGridInterval As Single
    Private m_Y2AxisMajorGridLineWidth As Integer
    Private m_Y2AxisMajorGridLineDashStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    Private m_Y2AxisMajorGridLineColor As System.Drawing.Color
    Private m_Y2AxisMinorTickMarkEnabled As Boolean
    Private m_Y2AxisMinorTickMarkInterval As Single
    Private m_Y2AxisMajorTickMarkEnabled As Boolean
    Private m_Y2AxisMajorTickMarkInterval As Single
    ''' <summary>
    ''' Same String storage behind a Boolean property as m_XAxisLabelsEnabled.
    ''' </summary>
    Private m_Y2AxisLabelsEnabled As String
    ''' <summary>
    ''' Y2 label format string, copied from Y2Axis.sLabelsFormat and never parsed here.
    ''' </summary>
    Private m_Y2AxisLabelsFormat As String

    ''' <summary>
    ''' Nothing in this class compares this name with m_Y2SeriesName, so both series can carry the
    ''' same text.
    ''' </summary>
    Private m_YSeriesName As String
    ''' <summary>
    ''' Series border width, stored as an Integer with no range check.
    ''' </summary>
    Private m_YSeriesBorderWidth As Integer
    Private m_YSeriesShadowOffset As Integer
    ''' <summary>
    ''' Series line color, rebuilt opaque in New from the R, G and B of YSeries.LineColor.
    ''' </summary>
    Private m_YSeriesLineColor As System.Drawing.Color
    ''' <summary>
    ''' Despite the name, this holds a line dash style. The chart type of the series is in
    ''' m_YSeriesType.
    ''' </summary>
    Private m_YSeriesStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    ''' <summary>
    ''' SeriesChartType is the chart library's enum of series kinds. Any member can be stored,
    ''' whatever the settings in the axis fields.
    ''' </summary>
    Private m_YSeriesType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
    Private m_YSeriesLabelShow As Boolean
    Private m_YSeriesLabelBackColor As System.Drawing.Color
    Private m_YSeriesLabelBorderColor As System.Drawing.Color
    Private m_YSeriesLabelForeColor As System.Drawing.Color
    ''' <summary>
    ''' Boolean copied from Labels.bSmartStyle. It sits beside m_YSeriesLabelShow, and the two flags
    ''' are stored independently.
    ''' </summary>
    Private m_YSeriesLabelSmartStyle As Boolean
    ''' <summary>
    ''' Typed as plain Font, whereas the title, legend and axis font fields spell out
    ''' System.Drawing.Font.
    ''' </summary>
    Private m_YSeriesLabelFont As Font
    ''' <summary>
    ''' Integer label angle, stored without any limit on its range.
    ''' </summary>
    Private m_YSeriesLabelAngle As Integer
    Private m_YSeriesLabelFormat As String
    ''' <summary>
    ''' Marker fill color, taken from Markers.Color and exposed under the name
    ''' YSeriesMarkerForeColor.
    ''' </summary>
    Private m_YSeriesMarkerForeColor As System.Drawing.Color
    Private m_YSeriesMarkerBorderColor As System.Drawing.Color
    Private m_YSeriesMarkerBorderWidth As Integer
    ''' <summary>
    ''' Integer marker size. Zero or negative sizes are stored like any other value.
    ''' </summary>
    Private m_YSeriesMarkerSize As Integer
    ''' <summary>
    ''' Holds a member of the chart library's MarkerStyle enum. m_YSeriesMarkerSize and the marker
    ''' colors sit beside it with no rule linking them.
    ''' </summary>
    Private m_YSeriesMarkerStyle As System.Windows.Forms.DataVisualization.Charting.MarkerStyle

    ''' <summary>
    ''' The Y2 series fields repeat the 19 Y series settings, filled from Y2Series.
    ''' </summary>
    Private m_Y2SeriesName As String
    Private m_Y2SeriesBorderWidth As Integer
    Private m_Y2SeriesShadowOffset As Integer
    Private m_Y2SeriesLineColor As System.Drawing.Color
    ''' <summary>
    ''' Despite the name, this holds a line dash style. The chart type of the series is in
    ''' m_Y2SeriesType.
    ''' </summary>
    Private m_Y2SeriesStyle As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
    ''' <summary>
    ''' Chart type for the second series, independent of m_YSeriesType, so the two series may use
    ''' different kinds.
    ''' </summary>
    Private m_Y2SeriesType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
    Private m_Y2SeriesLabelShow As Boolean
    Private m_Y2SeriesLabelBackColor As System.Drawing.Color
    Private m_Y2SeriesLabelBorderColor As System.Drawing.Color
    Private m_Y2SeriesLabelForeColor As System.Drawing.Color
    Private m_Y2SeriesLabelSmartStyle As Boolean
    ''' <summary>
    ''' Declared as plain Font, like m_YSeriesLabelFont.
    ''' </summary>
    Private m_Y2SeriesLabelFont As Font
    Private m_Y2SeriesLabelAngle As Integer
    Private m_Y2SeriesLabelFormat As String
    Private m_Y2SeriesMarkerForeColor As System.Drawing.Color
    Private m_Y2SeriesMarkerBorderColor As System.Drawing.Color
    Private m_Y2SeriesMarkerBorderWidth As Integer
    Private m_Y2SeriesMarkerSize As Integer
    ''' <summary>
    ''' The last field. Every field from m_TitleShow down to this one gets its value in New.
    ''' </summary>
    Private m_Y2SeriesMarkerStyle As System.Windows.Forms.DataVisualization.Charting.MarkerStyle

    'Property public to interface the private members of our class
    '
    '-----------------------------------------------------------------------------------------------
    ' chart title
    '-----------------------------------------------------------------------------------------------

    <Description("Defines if title must be shown or not."), Category("Chart title")> _
    Public Property TitleShow() As Boolean
        Get
            ' Returns a copy of the Boolean. The grid shows it as a True/False choice and calls
            ' this getter again whenever it refreshes the row.
            Return m_TitleShow
        End Get
        Set(ByVal Value As Boolean)
            m_TitleShow = Value
        End Set
    End Property

    ''' <summary>
    ''' The row appears under Chart title in the grid, with the Description text in the help pane.
    ''' Rows within a category are sorted alphabetically by default, not by declaration order.
    ''' </summary>
    <Description("The title text."), Category("Chart title")> _
    Public Property TitleText() As String
        Get
            ' Returns the current title text, which may still be the value read from sTitle in
            ' New.
            Return m_TitleText
        End Get
        Set(ByVal Value As String)
            m_TitleText = Value
        End Set
    End Property

    ''' <summary>
    ''' The color from New has no name, so the grid's color converter shows it as components, for
    ''' example 255, 0, 0, not as Red.
    ''' </summary>
    <Description("The title color."), Category("Chart title")> _
    Public Property TitleColor() As System.Drawing.Color
        Get
            Return m_TitleColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' The value is stored with its alpha intact, so a color set here can be translucent,
            ' unlike the value built in New.
            m_TitleColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Font rows open a font dialog and also expand to show Name, Size and similar parts. Each edit
    ''' arrives here as a newly built Font.
    ''' </summary>
    <Description("The title font."), Category("Chart title")> _
    Public Property TitleFont() As System.Drawing.Font
        Get
            ' Returns the stored reference itself, so the caller receives the same Font object
            ' held by this field.
            Return m_TitleFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Accepts Nothing as well as a Font. The previous Font is not disposed here, and any
            ' other holder of that reference keeps it.
            m_TitleFont = Value
        End Set
    End Property

    <Description("The title border color."), Category("Chart title")> _
     Public Property TitleBorderColor() As System.Drawing.Color
        Get
            Return m_TitleBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_TitleBorderColor = Value
        End Set
    End Property


    <Description("The title background color."), Category("Chart title")> _
     Public Property TitleBackColor() As System.Drawing.Color
        Get
            Return m_TitleBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_TitleBackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' ContentAlignment rows get a picker of the nine positions in the grid. The setter receives
    ''' the chosen member.
    ''' </summary>
    <Description("The title text alignment."), Category("Chart title")> _
     Public Property TitleAlignment() As System.Drawing.ContentAlignment
        Get
            Return m_TitleAlignment
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            m_TitleAlignment = Value
        End Set
    End Property


    ''' <summary>
    ''' Docking rows show the four sides from the chart library enum as a dropdown list.
    ''' </summary>
    <Description("The title docking method."), Category("Chart title")> _
    Public Property TitleDocking() As System.Windows.Forms.DataVisualization.Charting.Docking
        Get
            Return m_TitleDocking
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.Docking)
            m_TitleDocking = Value
        End Set
    End Property

    ''' <summary>
    ''' The Description tells the user what True means. The class itself stores the flag without
    ''' acting on it.
    ''' </summary>
    <Description("Must be TRUE for title within chart area."), Category("Chart title")> _
     Public Property TitleInsideChartArea() As Boolean
        Get
            Return m_TitleInsideChartArea
        End Get
        Set(ByVal Value As Boolean)
            m_TitleInsideChartArea = Value
        End Set
    End Property

    ''' <summary>
    ''' The grid parses the offset as Int32, so values outside the Integer range are refused before
    ''' the setter runs.
    ''' </summary>
    <Description("The title docking offset."), Category("Chart title")> _
     Public Property TitleDockingOffset() As Integer
        Get
            Return m_TitleDockingOffset
        End Get
        Set(ByVal Value As Integer)
            m_TitleDockingOffset = Value
        End Set
    End Property

    <Description("The title border width."), Category("Chart title")> _
     Public Property TitleBorderWidth() As Integer
        Get
            Return m_TitleBorderWidth
        End Get
        Set(ByVal Value As Integer)
            ' Stores any Integer the grid accepts. No minimum is enforced, even though the row
            ' describes a width.
            m_TitleBorderWidth = Value
        End Set
    End Property
    ''' <summary>
    ''' The TextStyle row lists the chart library's text style names, and the setter stores the
    ''' member picked.
    ''' </summary>
    <Description("The title text style."), Category("Chart title")> _
     Public Property TitleTextStyle() As System.Windows.Forms.DataVisualization.Charting.TextStyle
        Get
            Return m_TitleTextStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.TextStyle)
            m_TitleTextStyle = Value
        End Set
    End Property


    '-----------------------------------------------------------------------------------------------
    ' chart legend properties
    '-----------------------------------------------------------------------------------------------
    <Description("Defines if legend must be shown or not."), Category("Legend")> _
     Public Property LegendShow() As Boolean
        Get
            ' Returns the flag only. Reading or setting it affects no other field of this class.
            Return m_LegendShow
        End Get
        Set(ByVal Value As Boolean)
            m_LegendShow = Value
        End Set
    End Property

    ''' <summary>
    ''' Legend category rows gather under Legend in the grid. The category names are compared as
    ''' exact strings, so a misspelled category would form a separate group.
    ''' </summary>
    <Description("The legend title text."), Category("Legend")> _
     Public Property LegendTitleText() As String
        Get
            Return m_LegendTitleText
        End Get
        Set(ByVal Value As String)
            m_LegendTitleText = Value
        End Set
    End Property

    ''' <summary>
    ''' The legend heading color, separate from LegendTitleBackColor, so the text and its strip are
    ''' set on their own.
    ''' </summary>
    <Description("The legend title forecolor."), Category("Legend")> _
     Public Property LegendTitleForeColor() As System.Drawing.Color
        Get
            Return m_LegendTitleForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LegendTitleForeColor = Value
        End Set
    End Property

    <Description("The legend title backcolor."), Category("Legend")> _
    Public Property LegendTitleBackColor() As System.Drawing.Color
        Get
            Return m_LegendTitleBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LegendTitleBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The legend heading font, separate from LegendFont further down.
    ''' </summary>
    <Description("The legend title font."), Category("Legend")> _
     Public Property LegendTitleFont() As System.Drawing.Font
        Get
            Return m_LegendTitleFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_LegendTitleFont = Value
        End Set
    End Property


    <Description("The legend background color."), Category("Legend")> _
    Public Property LegendBackColor() As System.Drawing.Color
        Get
            Return m_LegendBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LegendBackColor = Value
        End Set
    End Property


    <Description("The legend border color."), Category("Legend")> _
    Public Property LegendBorderColor() As System.Drawing.Color
        Get
            Return m_LegendBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LegendBorderColor = Value
        End Set
    End Property


    ''' <summary>
    ''' An Integer row. The grid parses typed text with the current culture's Int32 rules before
    ''' calling the setter.
    ''' </summary>
    <Description("The legend border width."), Category("Legend")> _
     Public Property LegendBorderWidth() As Integer
        Get
            Return m_LegendBorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_LegendBorderWidth = Value
        End Set
    End Property

    <Description("The legend shadow color."), Category("Legend")> _
    Public Property LegendShadowColor() As System.Drawing.Color
        Get
            Return m_LegendShadowColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LegendShadowColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadow offset row. Zero and negative values typed here are stored unchanged.
    ''' </summary>
    <Description("The legend shadow offset width."), Category("Legend")> _
     Public Property LegendShadowOffset() As Integer
        Get
            Return m_LegendShadowOffset
        End Get
        Set(ByVal Value As Integer)
            m_LegendShadowOffset = Value
        End Set
    End Property
    ''' <summary>
    ''' LegendStyle row. The dropdown offers the member names of the chart library enum.
    ''' </summary>
    <Description("The legend style."), Category("Legend")> _
     Public Property LegendStyle() As System.Windows.Forms.DataVisualization.Charting.LegendStyle
        Get
            Return m_LegendStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.LegendStyle)
            m_LegendStyle = Value
        End Set
    End Property

    <Description("The legend docking position."), Category("Legend")> _
    Public Property LegendDocking() As System.Windows.Forms.DataVisualization.Charting.Docking
        Get
            Return m_LegendDocking
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.Docking)
            m_LegendDocking = Value
        End Set
    End Property

    ''' <summary>
    ''' An independent Boolean. Setting it changes neither LegendDocking nor TitleInsideChartArea.
    ''' </summary>
    <Description("True if the legend must be inside the chart area."), Category("Legend")> _
     Public Property LegendInsideChartArea() As Boolean
        Get
            Return m_LegendInsideChartArea
        End Get
        Set(ByVal Value As Boolean)
            m_LegendInsideChartArea = Value
        End Set
    End Property
    ''' <summary>
    ''' Legend entries font. The same reference behavior as TitleFont applies.
    ''' </summary>
    <Description("The legend font."), Category("Legend")> _
     Public Property LegendFont() As System.Drawing.Font
        Get
            Return m_LegendFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_LegendFont = Value
        End Set
    End Property

    ' chart X axis properties
    '-----------------------------------------------------------------------------------------------
    <Description("The X axis title text."), Category("X Axis")> _
    Public Property XAxisTitleText() As String
        Get
            ' Returns m_XAxisTitle. The field and property names differ, so a search for
            ' XAxisTitleText alone will not find the field.
            Return m_XAxisTitle
        End Get
        Set(ByVal Value As String)
            m_XAxisTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Axis title color row. The constructor's value is opaque, while a grid choice keeps its
    ''' alpha.
    ''' </summary>
    <Description("The X axis title color."), Category("X Axis")> _
     Public Property XAxisTitleColor() As System.Drawing.Color
        Get
            Return m_XAxisTitleColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_XAxisTitleColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns m_XAxisFont, the title font of the X axis.
    ''' </summary>
    <Description("The X axis title font."), Category("X Axis")> _
     Public Property XAxisTitleFont() As System.Drawing.Font
        Get
            Return m_XAxisFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_XAxisFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Single rows are parsed by the grid with the current culture, so in a culture that uses a
    ''' comma as decimal separator one half is typed as 0,5.
    ''' </summary>
    <Description("The X axis minimum value."), Category("X Axis")> _
    Public Property XAxisMinimum() As Single
        Get
            Return m_XMinimum
        End Get
        Set(ByVal Value As Single)
            ' Stores the Single as given. The value is not compared with XAxisMaximum.
            m_XMinimum = Value
        End Set
    End Property

    ''' <summary>
    ''' Maximum row. The stored value may be below XAxisMinimum, since neither setter compares the
    ''' two.
    ''' </summary>
    <Description("The X axis maximum value."), Category("X Axis")> _
     Public Property XAxisMaximum() As Single
        Get
            Return m_XMaximum
        End Get
        Set(ByVal Value As Single)
            m_XMaximum = Value
        End Set
    End Property


    <Description("The X axis line color."), Category("X Axis")> _
    Public Property XAxisLineColor() As System.Drawing.Color
        Get
            Return m_XAxisLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_XAxisLineColor = Value
        End Set
    End Property


    ''' <summary>
    ''' X axis line width, separate from the minor and major grid line widths.
    ''' </summary>
    <Description("The X axis line width."), Category("X Axis")> _
    Public Property XAxisLineWidth() As Integer
        Get
            Return m_XAxisLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_XAxisLineWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' The margin flag of the X axis only. Each axis row group has its own margin flag.
    ''' </summary>
    <Description("TRUE if the X axis margin is visible."), Category("X Axis")> _
     Public Property XAxisIsMarginVisible() As Boolean
        Get
            Return m_XAxisIsMarginVisible
        End Get
        Set(ByVal Value As Boolean)
            m_XAxisIsMarginVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' Enabling this leaves XAxisMinorGridInterval and the minor line settings as they were. The
    ''' flag and the settings are stored apart.
    ''' </summary>
    <Description("TRUE to enable the X axis minor grid."), Category("X Axis")> _
     Public Property XAxisMinorGridEnabled() As Boolean
        Get
            Return m_XAxisMinorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_XAxisMinorGridEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Interval row typed as Single. A zero or negative value is accepted and stored.
    ''' </summary>
    <Description("The X axis minor grid interval."), Category("X Axis")> _
     Public Property XAxisMinorGridInterval() As Single
        Get
            Return m_XAxisMinorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_XAxisMinorGridInterval = Value
        End Set
    End Property


    <Description("The X axis minor grid line width."), Category("X Axis")> _
    Public Property XAxisMinorGridLineWidth() As Integer
        Get
            Return m_XAxisMinorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_XAxisMinorGridLineWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Dash style row for the minor grid. It lists ChartDashStyle names from the chart library.
    ''' </summary>
    <Description("The X axis minor grid line style."), Category("X Axis")> _
     Public Property XAxisMinorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_XAxisMinorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_XAxisMinorGridLineDashStyle = Value
        End Set
    End Property

    <Description("The X axis minor grid line color."), Category("X Axis")> _
     Public Property XAxisMinorGridLineColor() As System.Drawing.Color
        Get
            Return m_XAxisMinorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_XAxisMinorGridLineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The major grid flag, held apart from the minor grid flag.
    ''' </summary>
    <Description("TRUE to enable the X axis major grid."), Category("X Axis")> _
    Public Property XAxisMajorGridEnabled() As Boolean
        Get
            Return m_XAxisMajorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_XAxisMajorGridEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' The major grid interval is not checked against the minor interval, so either may be the
    ''' larger.
    ''' </summary>
    <Description("The X axis major grid interval."), Category("X Axis")> _
     Public Property XAxisMajorGridInterval() As Single
        Get
            Return m_XAxisMajorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_XAxisMajorGridInterval = Value
        End Set
    End Property

    <Description("The X axis major grid line width."), Category("X Axis")> _
     Public Property XAxisMajorGridLineWidth() As Integer
        Get
            Return m_XAxisMajorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_XAxisMajorGridLineWidth = Value
        End Set
    End Property


    <Description("The X axis major grid line style."), Category("X Axis")> _
    Public Property XAxisMajorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_XAxisMajorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_XAxisMajorGridLineDashStyle = Value
        End Set
    End Property

    <Description("The X axis major grid line color."), Category("X Axis")> _
     Public Property XAxisMajorGridLineColor() As System.Drawing.Color
        Get
            Return m_XAxisMajorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_XAxisMajorGridLineColor = Value
        End Set
    End Property


    ''' <summary>
    ''' The tick mark flags and intervals are stored independently of the grid flags and intervals.
    ''' </summary>
    <Description("TRUE to enable the X axis minor tickmarks."), Category("X Axis")> _
    Public Property XAxisMinorTickMarkEnabled() As Boolean
        Get
            Return m_XAxisMinorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_XAxisMinorTickMarkEnabled = Value
        End Set
    End Property

    <Description("The X axis minor tickmarks interval."), Category("X Axis")> _
    Public Property XAxisMinorTickMarkInterval() As Single
        Get
            Return m_XAxisMinorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_XAxisMinorTickMarkInterval = Value
        End Set
    End Property

    <Description("TRUE to enable the X axis major tickmarks."), Category("X Axis")> _
    Public Property XAxisMajorTickMarkEnabled() As Boolean
        Get
            Return m_XAxisMajorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_XAxisMajorTickMarkEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Major tick interval, a Single with no check on its sign.
    ''' </summary>
    <Description("The X axis major tickmarks interval."), Category("X Axis")> _
    Public Property XAxisMajorTickMarkInterval() As Single
        Get
            Return m_XAxisMajorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_XAxisMajorTickMarkInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' The Boolean is converted to and from the String field on every access.
    ''' </summary>
    <Description("TRUE to enable the X axis labels."), Category("X Axis")> _
     Public Property XAxisLabelsEnabled() As Boolean
        Get
            ' "True" or "False" in any letter case converts, as does numeric text, where non-zero
            ' is True. Any other text throws InvalidCastException when the grid reads this row.
            Return m_XAxisLabelsEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean is stored as the text "True" or "False", which always converts back on the
            ' next read.
            m_XAxisLabelsEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Label format text for the X axis, returned and stored exactly as given.
    ''' </summary>
    <Description("Format of the X axis labels."), Category("X Axis")> _
    Public Property XAxisLabelsFormat() As String
        Get
            Return m_XAxisLabelsFormat
        End Get
        Set(ByVal Value As String)
            m_XAxisLabelsFormat = Value
        End Set
    End Property


    ' chart Y axis properties
    '-----------------------------------------------------------------------------------------------
    <Description("The Y axis title text."), Category("Y Axis")> _
    Public Property YAxisTitleText() As String
        Get
            ' Returns m_YAxisTitle, which is filled from YAxis.sTitle in New.
            Return m_YAxisTitle
        End Get
        Set(ByVal Value As String)
            m_YAxisTitle = Value
        End Set
    End Property

    <Description("The Y axis title color."), Category("Y Axis")> _
     Public Property YAxisTitleColor() As System.Drawing.Color
        Get
            Return m_YAxisTitleColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YAxisTitleColor = Value
        End Set
    End Property

    <Description("The Y axis title font."), Category("Y Axis")> _
     Public Property YAxisTitleFont() As System.Drawing.Font
        Get
            Return m_YAxisFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_YAxisFont = Value
        End Set
    End Property

    ''' <summary>
    ''' The Y axis minimum row, with the same Single parsing and storage as XAxisMinimum.
    ''' </summary>
    <Description("The Y axis minimum value."), Category("Y Axis")> _
    Public Property YAxisMinimum() As Single
        Get
            Return m_YMinimum
        End Get
        Set(ByVal Value As Single)
            m_YMinimum = Value
        End Set
    End Property


    ''' <summary>
    ''' The Y maximum is not compared with YAxisMinimum.
    ''' </summary>
    <Description("The Y axis maximum value."), Category("Y Axis")> _
    Public Property YAxisMaximum() As Single
        Get
            Return m_YMaximum
        End Get
        Set(ByVal Value As Single)
            m_YMaximum = Value
        End Set
    End Property


    <Description("The Y axis line color."), Category("Y Axis")> _
    Public Property YAxisLineColor() As System.Drawing.Color
        Get
            Return m_YAxisLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YAxisLineColor = Value
        End Set
    End Property

    <Description("The Y axis line width."), Category("Y Axis")> _
     Public Property YAxisLineWidth() As Integer
        Get
            Return m_YAxisLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_YAxisLineWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' The Y axis margin flag, independent of the X and Y2 flags.
    ''' </summary>
    <Description("TRUE if the Y axis margin is visible."), Category("Y Axis")> _
     Public Property YAxisIsMarginVisible() As Boolean
        Get
            Return m_YAxisIsMarginVisible
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisIsMarginVisible = Value
        End Set
    End Property

    <Description("TRUE to enable the Y axis minor grid."), Category("Y Axis")> _
     Public Property YAxisMinorGridEnabled() As Boolean
        Get
            Return m_YAxisMinorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisMinorGridEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Y minor grid interval, stored as a Single without a range check.
    ''' </summary>
    <Description("The Y axis minor grid interval."), Category("Y Axis")> _
    Public Property YAxisMinorGridInterval() As Single
        Get
            Return m_YAxisMinorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_YAxisMinorGridInterval = Value
        End Set
    End Property

    <Description("The Y axis minor grid line width."), Category("Y Axis")> _
     Public Property YAxisMinorGridLineWidth() As Integer
        Get
            Return m_YAxisMinorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_YAxisMinorGridLineWidth = Value
        End Set
    End Property


    <Description("The Y axis minor grid line style."), Category("Y Axis")> _
     Public Property YAxisMinorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_YAxisMinorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_YAxisMinorGridLineDashStyle = Value
        End Set
    End Property


    <Description("The Y axis minor grid line color."), Category("Y Axis")> _
    Public Property YAxisMinorGridLineColor() As System.Drawing.Color
        Get
            Return m_YAxisMinorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YAxisMinorGridLineColor = Value
        End Set
    End Property


    <Description("TRUE to enable the Y axis major grid."), Category("Y Axis")> _
    Public Property YAxisMajorGridEnabled() As Boolean
        Get
            Return m_YAxisMajorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisMajorGridEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y major grid interval. Minor and major intervals are stored independently.
    ''' </summary>
    <Description("The Y axis major grid interval."), Category("Y Axis")> _
     Public Property YAxisMajorGridInterval() As Single
        Get
            Return m_YAxisMajorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_YAxisMajorGridInterval = Value
        End Set
    End Property


    <Description("The Y axis major grid line width."), Category("Y Axis")> _
     Public Property YAxisMajorGridLineWidth() As Integer
        Get
            Return m_YAxisMajorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_YAxisMajorGridLineWidth = Value
        End Set
    End Property


    <Description("The Y axis major grid line style."), Category("Y Axis")> _
     Public Property YAxisMajorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_YAxisMajorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_YAxisMajorGridLineDashStyle = Value
        End Set
    End Property


    <Description("The Y axis major grid line color."), Category("Y Axis")> _
    Public Property YAxisMajorGridLineColor() As System.Drawing.Color
        Get
            Return m_YAxisMajorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YAxisMajorGridLineColor = Value
        End Set
    End Property


    ''' <summary>
    ''' Y minor tick flag, stored apart from YAxisMinorGridEnabled.
    ''' </summary>
    <Description("TRUE to enable the Y axis minor tickmarks."), Category("Y Axis")> _
     Public Property YAxisMinorTickMarkEnabled() As Boolean
        Get
            Return m_YAxisMinorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisMinorTickMarkEnabled = Value
        End Set
    End Property

    <Description("The Y axis minor tickmarks interval."), Category("Y Axis")> _
     Public Property YAxisMinorTickMarkInterval() As Single
        Get
            Return m_YAxisMinorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_YAxisMinorTickMarkInterval = Value
        End Set
    End Property


    <Description("TRUE to enable the Y axis major tickmarks."), Category("Y Axis")> _
    Public Property YAxisMajorTickMarkEnabled() As Boolean
        Get
            Return m_YAxisMajorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisMajorTickMarkEnabled = Value
        End Set
    End Property


    <Description("The Y axis major tickmarks interval."), Category("Y Axis")> _
     Public Property YAxisMajorTickMarkInterval() As Single
        Get
            Return m_YAxisMajorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_YAxisMajorTickMarkInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts to and from the String field m_YAxisLabelsEnabled, with the same rules as
    ''' XAxisLabelsEnabled.
    ''' </summary>
    <Description("TRUE to enable the Y axis labels."), Category("Y Axis")> _
    Public Property YAxisLabelsEnabled() As Boolean
        Get
            ' Converts the text in m_YAxisLabelsEnabled on every read, so a value set to text the
            ' conversion rejects fails here, not when it is stored.
            Return m_YAxisLabelsEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_YAxisLabelsEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y axis label format, held verbatim.
    ''' </summary>
    <Description("Format of the Y axis labels."), Category("Y Axis")> _
     Public Property YAxisLabelsFormat() As String
        Get
            Return m_YAxisLabelsFormat
        End Get
        Set(ByVal Value As String)
            m_YAxisLabelsFormat = Value
        End Set
    End Property


    '-----------------------------------------------------------------------------------------------
    ' Y2 Axis Properties
    '-----------------------------------------------------------------------------------------------

    <Description("The Y2 axis title text."), Category("Y2 Axis")> _
    Public Property Y2AxisTitleText() As String
        Get
            ' Returns m_Y2AxisTitle, which is taken from Y2Axis.sTitle in New.
            Return m_Y2AxisTitle
        End Get
        Set(ByVal Value As String)
            m_Y2AxisTitle = Value
        End Set
    End Property

    <Description("The Y2 axis title color."), Category("Y2 Axis")> _
     Public Property Y2AxisTitleColor() As System.Drawing.Color
        Get
            Return m_Y2AxisTitleColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2AxisTitleColor = Value
        End Set
    End Property

    <Description("The Y2 axis title font."), Category("Y2 Axis")> _
     Public Property Y2AxisTitleFont() As System.Drawing.Font
        Get
            Return m_Y2AxisFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            m_Y2AxisFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Y2 minimum row. Its Single limits follow the same precision rules as the X and Y limits.
    ''' </summary>
    <Description("The Y2 axis minimum value."), Category("Y2 Axis")> _
    Public Property Y2AxisMinimum() As Single
        Get
            Return m_Y2Minimum
        End Get
        Set(ByVal Value As Single)
            m_Y2Minimum = Value
        End Set
    End Property


    ''' <summary>
    ''' The Y2 maximum is not checked against Y2AxisMinimum.
    ''' </summary>
    <Description("The Y2 axis maximum value."), Category("Y2 Axis")> _
     Public Property Y2AxisMaximum() As Single
        Get
            Return m_Y2Maximum
        End Get
        Set(ByVal Value As Single)
            m_Y2Maximum = Value
        End Set
    End Property

    <Description("The Y2 axis line color."), Category("Y2 Axis")> _
     Public Property Y2AxisLineColor() As System.Drawing.Color
        Get
            Return m_Y2AxisLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2AxisLineColor = Value
        End Set
    End Property

    <Description("The Y2 axis line width."), Category("Y2 Axis")> _
     Public Property Y2AxisLineWidth() As Integer
        Get
            Return m_Y2AxisLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_Y2AxisLineWidth = Value
        End Set
    End Property


    ''' <summary>
    ''' The Y2 margin flag, separate from the flags of the other axes.
    ''' </summary>
    <Description("TRUE if the Y2 axis margin is visible."), Category("Y2 Axis")> _
    Public Property Y2AxisIsMarginVisible() As Boolean
        Get
            Return m_Y2AxisIsMarginVisible
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisIsMarginVisible = Value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis minor grid."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorGridEnabled() As Boolean
        Get
            Return m_Y2AxisMinorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisMinorGridEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 minor grid interval, stored as given.
    ''' </summary>
    <Description("The Y2 axis minor grid interval."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorGridInterval() As Single
        Get
            Return m_Y2AxisMinorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_Y2AxisMinorGridInterval = Value
        End Set
    End Property

    <Description("The Y2 axis minor grid line width."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorGridLineWidth() As Integer
        Get
            Return m_Y2AxisMinorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_Y2AxisMinorGridLineWidth = Value
        End Set
    End Property


    <Description("The Y2 axis minor grid line style."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_Y2AxisMinorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_Y2AxisMinorGridLineDashStyle = Value
        End Set
    End Property

    <Description("The Y2 axis minor grid line color."), Category("Y2 Axis")> _
    Public Property Y2AxisMinorGridLineColor() As System.Drawing.Color
        Get
            Return m_Y2AxisMinorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2AxisMinorGridLineColor = Value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis major grid."), Category("Y2 Axis")> _
     Public Property Y2AxisMajorGridEnabled() As Boolean
        Get
            Return m_Y2AxisMajorGridEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisMajorGridEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 major grid interval. Nothing checks it against the minor interval.
    ''' </summary>
    <Description("The Y2 axis major grid interval."), Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridInterval() As Single
        Get
            Return m_Y2AxisMajorGridInterval
        End Get
        Set(ByVal Value As Single)
            m_Y2AxisMajorGridInterval = Value
        End Set
    End Property

    <Description("The Y2 axis major grid line width."), Category("Y2 Axis")> _
     Public Property Y2AxisMajorGridLineWidth() As Integer
        Get
            Return m_Y2AxisMajorGridLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_Y2AxisMajorGridLineWidth = Value
        End Set
    End Property

    <Description("The Y2 axis major grid line style."), Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridLineDashStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_Y2AxisMajorGridLineDashStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_Y2AxisMajorGridLineDashStyle = Value
        End Set
    End Property

    <Description("The Y2 axis major grid line color."), Category("Y2 Axis")> _
    Public Property Y2AxisMajorGridLineColor() As System.Drawing.Color
        Get
            Return m_Y2AxisMajorGridLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2AxisMajorGridLineColor = Value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis minor tickmarks."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorTickMarkEnabled() As Boolean
        Get
            Return m_Y2AxisMinorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisMinorTickMarkEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 minor tick interval, a Single with no sign check.
    ''' </summary>
    <Description("The Y2 axis minor tickmarks interval."), Category("Y2 Axis")> _
     Public Property Y2AxisMinorTickMarkInterval() As Single
        Get
            Return m_Y2AxisMinorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_Y2AxisMinorTickMarkInterval = Value
        End Set
    End Property

    <Description("TRUE to enable the Y2 axis major tickmarks."), Category("Y2 Axis")> _
     Public Property Y2AxisMajorTickMarkEnabled() As Boolean
        Get
            Return m_Y2AxisMajorTickMarkEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisMajorTickMarkEnabled = Value
        End Set
    End Property

    <Description("The Y2 axis major tickmarks interval."), Category("Y2 Axis")> _
    Public Property Y2AxisMajorTickMarkInterval() As Single
        Get
            Return m_Y2AxisMajorTickMarkInterval
        End Get
        Set(ByVal Value As Single)
            m_Y2AxisMajorTickMarkInterval = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts to and from the String field m_Y2AxisLabelsEnabled, with the same rules as
    ''' XAxisLabelsEnabled.
    ''' </summary>
    <Description("TRUE to enable the Y2 axis labels."), Category("Y2 Axis")> _
     Public Property Y2AxisLabelsEnabled() As Boolean
        Get
            ' Converts m_Y2AxisLabelsEnabled to Boolean on each read, so a failed conversion
            ' surfaces at read time.
            Return m_Y2AxisLabelsEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_Y2AxisLabelsEnabled = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 label format text, returned unchanged.
    ''' </summary>
    <Description("Format of the Y2 axis labels."), Category("Y2 Axis")> _
     Public Property Y2AxisLabelsFormat() As String
        Get
            Return m_Y2AxisLabelsFormat
        End Get
        Set(ByVal Value As String)
            m_Y2AxisLabelsFormat = Value
        End Set
    End Property

    '-----------------------------------------------------------------------------------------------
    ' chart Y serie properties
    '-----------------------------------------------------------------------------------------------

    <Description("The Y series name."), Category("Y Series")> _
    Public Property YSeriesName() As String
        Get
            ' Returns the series name from New or the last value set. Nothing keeps it distinct
            ' from Y2SeriesName.
            Return m_YSeriesName
        End Get
        Set(ByVal Value As String)
            m_YSeriesName = Value
        End Set
    End Property

    <Description("The Y series border width."), Category("Y Series")> _
     Public Property YSeriesBorderWidth() As Integer
        Get
            Return m_YSeriesBorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_YSeriesBorderWidth = Value
        End Set
    End Property

    <Description("The Y series shadow offset."), Category("Y Series")> _
     Public Property YSeriesShadowOffset() As Integer
        Get
            Return m_YSeriesShadowOffset
        End Get
        Set(ByVal Value As Integer)
            m_YSeriesShadowOffset = Value
        End Set
    End Property

    ''' <summary>
    ''' Series line color row. A grid choice keeps its alpha, unlike the opaque color built in New.
    ''' </summary>
    <Description("The Y series line color."), Category("Y Series")> _
     Public Property YSeriesLineColor() As System.Drawing.Color
        Get
            Return m_YSeriesLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesLineColor = Value
        End Set
    End Property


    ''' <summary>
    ''' The dash style of the series line. The Description calls it style, and the grid offers
    ''' ChartDashStyle names.
    ''' </summary>
    <Description("The Y series style."), Category("Y Series")> _
    Public Property YSeriesStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_YSeriesStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_YSeriesStyle = Value
        End Set
    End Property


    ''' <summary>
    ''' Lists every SeriesChartType member, and the setter accepts whichever one is picked.
    ''' </summary>
    <Description("The Y series chart type."), Category("Y Series")> _
     Public Property YSeriesType() As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
        Get
            Return m_YSeriesType
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.SeriesChartType)
            m_YSeriesType = Value
        End Set
    End Property

    ''' <summary>
    ''' Label visibility flag. The label colors, font, angle and format stay stored while it is
    ''' False.
    ''' </summary>
    <Description("TRUE to show the Y series labels."), Category("Y Series")> _
     Public Property YSeriesLabelShow() As Boolean
        Get
            Return m_YSeriesLabelShow
        End Get
        Set(ByVal Value As Boolean)
            m_YSeriesLabelShow = Value
        End Set
    End Property

    <Description("The Y series back color."), Category("Y Series")> _
     Public Property YSeriesLabelBackColor() As System.Drawing.Color
        Get
            Return m_YSeriesLabelBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesLabelBackColor = Value
        End Set
    End Property

    <Description("The Y series border color."), Category("Y Series")> _
     Public Property YSeriesLabelBorderColor() As System.Drawing.Color
        Get
            Return m_YSeriesLabelBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesLabelBorderColor = Value
        End Set
    End Property

    <Description("The Y series forecolor."), Category("Y Series")> _
    Public Property YSeriesLabelForeColor() As System.Drawing.Color
        Get
            Return m_YSeriesLabelForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesLabelForeColor = Value
        End Set
    End Property


    ''' <summary>
    ''' The smart style flag, stored independently of YSeriesLabelShow.
    ''' </summary>
    <Description("TRUE to use the labels smart style."), Category("Y Series")> _
     Public Property YSeriesLabelSmartStyle() As Boolean
        Get
            Return m_YSeriesLabelSmartStyle
        End Get
        Set(ByVal Value As Boolean)
            m_YSeriesLabelSmartStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared Font reference for the series labels.
    ''' </summary>
    <Description("The Y series labels font."), Category("Y Series")> _
     Public Property YSeriesLabelFont() As Font
        Get
            Return m_YSeriesLabelFont
        End Get
        Set(ByVal Value As Font)
            m_YSeriesLabelFont = Value
        End Set
    End Property


    ''' <summary>
    ''' Label angle as an Integer. No bound is applied here.
    ''' </summary>
    <Description("The Y series labels angle."), Category("Y Series")> _
    Public Property YSeriesLabelAngle() As Integer
        Get
            Return m_YSeriesLabelAngle
        End Get
        Set(ByVal Value As Integer)
            m_YSeriesLabelAngle = Value
        End Set
    End Property

    ''' <summary>
    ''' Format text stored verbatim. The Description asks for a valid string, but nothing here
    ''' checks it.
    ''' </summary>
    <Description("The Y series labels format. Must be a valid string."), Category("Y Series")> _
    Public Property YSeriesLabelFormat() As String
        Get
            Return m_YSeriesLabelFormat
        End Get
        Set(ByVal Value As String)
            m_YSeriesLabelFormat = Value
        End Set
    End Property

    <Description("The Y series markers color."), Category("Y Series")> _
    Public Property YSeriesMarkerForeColor() As System.Drawing.Color
        Get
            Return m_YSeriesMarkerForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesMarkerForeColor = Value
        End Set
    End Property

    <Description("The Y series markers border color."), Category("Y Series")> _
     Public Property YSeriesMarkerBorderColor() As System.Drawing.Color
        Get
            Return m_YSeriesMarkerBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_YSeriesMarkerBorderColor = Value
        End Set
    End Property

    <Description("The Y series markers border width."), Category("Y Series")> _
     Public Property YSeriesMarkerBorderWidth() As Integer
        Get
            Return m_YSeriesMarkerBorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_YSeriesMarkerBorderWidth = Value
        End Set
    End Property


    ''' <summary>
    ''' Marker size row, Integer-parsed by the grid and stored without limits.
    ''' </summary>
    <Description("The Y series markers size."), Category("Y Series")> _
     Public Property YSeriesMarkerSize() As Integer
        Get
            Return m_YSeriesMarkerSize
        End Get
        Set(ByVal Value As Integer)
            m_YSeriesMarkerSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Marker style row, offering MarkerStyle names from the chart library.
    ''' </summary>
    <Description("The Y series markers style."), Category("Y Series")> _
     Public Property YSeriesMarkerStyle() As System.Windows.Forms.DataVisualization.Charting.MarkerStyle
        Get
            Return m_YSeriesMarkerStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.MarkerStyle)
            m_YSeriesMarkerStyle = Value
        End Set
    End Property


    '-----------------------------------------------------------------------------------------------
    ' chart Y2 serie properties
    '-----------------------------------------------------------------------------------------------
    <Description("The Y2 series name."), Category("Y2 Series")> _
    Public Property Y2SeriesName() As String
        Get
            ' Returns the second series name, filled from Y2Series.sName in New.
            Return m_Y2SeriesName
        End Get
        Set(ByVal Value As String)
            m_Y2SeriesName = Value
        End Set
    End Property


    <Description("The Y2 series border width."), Category("Y2 Series")> _
     Public Property Y2SeriesBorderWidth() As Integer
        Get
            Return m_Y2SeriesBorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_Y2SeriesBorderWidth = Value
        End Set
    End Property

    <Description("The Y2 series shadow offset."), Category("Y2 Series")> _
     Public Property Y2SeriesShadowOffset() As Integer
        Get
            Return m_Y2SeriesShadowOffset
        End Get
        Set(ByVal Value As Integer)
            m_Y2SeriesShadowOffset = Value
        End Set
    End Property

    <Description("The Y2 series line color."), Category("Y2 Series")> _
     Public Property Y2SeriesLineColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesLineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesLineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The Y2 line dash style, which is separate from the Y2 chart type held in Y2SeriesType.
    ''' </summary>
    <Description("The Y2 series style."), Category("Y2 Series")> _
    Public Property Y2SeriesStyle() As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle
        Get
            Return m_Y2SeriesStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.ChartDashStyle)
            m_Y2SeriesStyle = Value
        End Set
    End Property


    ''' <summary>
    ''' Chart type for the second series. It is not compared with YSeriesType.
    ''' </summary>
    <Description("The Y2 series chart type."), Category("Y2 Series")> _
     Public Property Y2SeriesType() As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
        Get
            Return m_Y2SeriesType
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.SeriesChartType)
            m_Y2SeriesType = Value
        End Set
    End Property


    <Description("TRUE to show the Y2 series labels."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelShow() As Boolean
        Get
            Return m_Y2SeriesLabelShow
        End Get
        Set(ByVal Value As Boolean)
            m_Y2SeriesLabelShow = Value
        End Set
    End Property

    <Description("The Y2 series back color."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelBackColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesLabelBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesLabelBackColor = Value
        End Set
    End Property

    <Description("The Y2 series border color."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelBorderColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesLabelBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesLabelBorderColor = Value
        End Set
    End Property

    <Description("The Y2 series forecolor."), Category("Y2 Series")> _
    Public Property Y2SeriesLabelForeColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesLabelForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesLabelForeColor = Value
        End Set
    End Property


    <Description("TRUE to use the Y2 labels smart style."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelSmartStyle() As Boolean
        Get
            Return m_Y2SeriesLabelSmartStyle
        End Get
        Set(ByVal Value As Boolean)
            m_Y2SeriesLabelSmartStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the Y2 label font reference, shared in the same way as the other fonts.
    ''' </summary>
    <Description("The Y2 series labels font."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelFont() As Font
        Get
            Return m_Y2SeriesLabelFont
        End Get
        Set(ByVal Value As Font)
            m_Y2SeriesLabelFont = Value
        End Set
    End Property


    <Description("The Y2 series labels angle."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelAngle() As Integer
        Get
            Return m_Y2SeriesLabelAngle
        End Get
        Set(ByVal Value As Integer)
            m_Y2SeriesLabelAngle = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 label format text, kept as given.
    ''' </summary>
    <Description("The Y2 series labels format. Must be a valid string."), Category("Y2 Series")> _
     Public Property Y2SeriesLabelFormat() As String
        Get
            Return m_Y2SeriesLabelFormat
        End Get
        Set(ByVal Value As String)
            m_Y2SeriesLabelFormat = Value
        End Set
    End Property

    <Description("The Y2 series markers color."), Category("Y2 Series")> _
    Public Property Y2SeriesMarkerForeColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesMarkerForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesMarkerForeColor = Value
        End Set
    End Property

    <Description("The Y2 series markers border color."), Category("Y2 Series")> _
     Public Property Y2SeriesMarkerBorderColor() As System.Drawing.Color
        Get
            Return m_Y2SeriesMarkerBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Y2SeriesMarkerBorderColor = Value
        End Set
    End Property

    <Description("The Y2 series markers border width."), Category("Y2 Series")> _
     Public Property Y2SeriesMarkerBorderWidth() As Integer
        Get
            Return m_Y2SeriesMarkerBorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_Y2SeriesMarkerBorderWidth = Value
        End Set
    End Property


    ''' <summary>
    ''' Y2 marker size, stored as any Integer the grid accepts.
    ''' </summary>
    <Description("The Y2 series markers size."), Category("Y2 Series")> _
     Public Property Y2SeriesMarkerSize() As Integer
        Get
            Return m_Y2SeriesMarkerSize
        End Get
        Set(ByVal Value As Integer)
            m_Y2SeriesMarkerSize = Value
        End Set
    End Property


    <Description("The Y2 series markers style."), Category("Y2 Series")> _
     Public Property Y2SeriesMarkerStyle() As System.Windows.Forms.DataVisualization.Charting.MarkerStyle
        Get
            Return m_Y2SeriesMarkerStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.DataVisualization.Charting.MarkerStyle)
            ' The last setter. Like every setter here, it assigns the field and raises no change
            ' event, so other code sees the value only by reading the property.
            m_Y2SeriesMarkerStyle = Value
        End Set
    End Property


    ''' <summary>
    ''' ChartType must select an existing entry of ChartOptions before this object is created. Each
    ''' value is read once here, so later changes to ChartOptions do not show in an existing
    ''' instance; create a new one to pick them up. The assignments do not depend on each other, so
    ''' their order carries no meaning.
    ''' </summary>
    Sub New()

        'Set the initial properties conditions (taken from the current chart type options)
        '
        'Chart title properties
        '--------------------------------------------------------------------------------------

        m_TitleShow = ChartOptions(ChartType).bShowTitle
        ' Copied as given. A Nothing sTitle leaves TitleText Nothing, and the grid shows it as an
        ' empty row.
        m_TitleText = ChartOptions(ChartType).sTitle

        ' Color.FromArgb with only R, G and B always yields alpha 255, so any transparency in the
        ' stored color is lost. A stored A=128, R=255, G=0, B=0 comes back as opaque red, and
        ' Color.Transparent (A=0 with white RGB) comes back as opaque white. The result is not a
        ' named color, so it does not compare equal to Color.Red even with the same RGB. FromArgb
        ' throws ArgumentException if a component is outside 0 to 255.
        m_TitleColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleColor.R, ChartOptions(ChartType).cTitleColor.G, ChartOptions(ChartType).cTitleColor.B)
        ' An unset Color.Empty border comes out as opaque black, and IsEmpty becomes False. After
        ' this rebuild, an unset border can no longer be told from a black one.
        m_TitleBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleBorderColor.R, ChartOptions(ChartType).cTitleBorderColor.G, ChartOptions(ChartType).cTitleBorderColor.B)
        ' A transparent stored back color becomes a solid fill here, white in the case of
        ' Color.Transparent.
        m_TitleBackColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cTitleBackColor.R, ChartOptions(ChartType).cTitleBackColor.G, ChartOptions(ChartType).cTitleBackColor.B)
        ' The font reference is assigned directly, with no clone.
        m_TitleFont = ChartOptions(ChartType).cTitleFont

        ' Under Option Strict Off, a source of another integral type converts to ContentAlignment
        ' implicitly, with no check that the number names a member.
        m_TitleAlignment = ChartOptions(ChartType).cTitleAlignment
        ' The docking value is read straight from cTitleDocking.
        m_TitleDocking = ChartOptions(ChartType).cTitleDocking

        m_TitleInsideChartArea = ChartOptions(ChartType).bTitleInsideChartArea

        ' Under Option Strict Off, a non-Integer source is rounded half to even on assignment, so
        ' 2.5 becomes 2 and 3.5 becomes 4. A value past the Integer range throws
        ' OverflowException.
        m_TitleDockingOffset = ChartOptions(ChartType).iTitleDockingOffset
        ' Border width takes the same implicit conversion rules as the docking offset.
        m_TitleBorderWidth = ChartOptions(ChartType).iTitleBorderWidth
        ' Text style copied from cTitleTextStyle.
        m_TitleTextStyle = ChartOptions(ChartType).cTitleTextStyle


        'Chart legend properties
        '--------------------------------------------------------------------------------------

        m_LegendShow = ChartOptions(ChartType).bShowLegend

        ' The legend title text is copied as given.
        m_LegendTitleText = ChartOptions(ChartType).sLegendTitle

        m_LegendTitleFont = ChartOptions(ChartType).cLegendTitleFont
        ' Rebuilt from R, G and B only, so the legend heading text is opaque however it was
        ' stored.
        m_LegendTitleForeColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendTitleForeColor.R, ChartOptions(ChartType).cLegendTitleForeColor.G, ChartOptions(ChartType).cLegendTitleForeColor.B)
        ' The legend title back color loses its alpha the same way, so a see-through title strip
        ' becomes solid.
        m_LegendTitleBackColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendTitleBackColor.R, ChartOptions(ChartType).cLegendTitleBackColor.G, ChartOptions(ChartType).cLegendTitleBackColor.B)


        ' A transparent legend background becomes a solid box, white in the case of
        ' Color.Transparent.
        m_LegendBackColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendBackColor.R, ChartOptions(ChartType).cLegendBackColor.G, ChartOptions(ChartType).cLegendBackColor.B)
        ' The legend border is made opaque, like the fill color just above.
        m_LegendBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendBorderColor.R, ChartOptions(ChartType).cLegendBorderColor.G, ChartOptions(ChartType).cLegendBorderColor.B)

        ' A half-transparent shadow, such as A=128 black, is rebuilt as solid black.
        m_LegendShadowColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).cLegendShadowColor.R, ChartOptions(ChartType).cLegendShadowColor.G, ChartOptions(ChartType).cLegendShadowColor.B)
        ' Legend border width, converted to Integer by the same implicit rules as the title width.
        m_LegendBorderWidth = ChartOptions(ChartType).iLegendBorderWidth
        ' Shadow offset, copied with the same Integer conversion rules.
        m_LegendShadowOffset = ChartOptions(ChartType).iLegendShadowOffset

        ' Legend style copied directly from cLegendStyle.
        m_LegendStyle = ChartOptions(ChartType).cLegendStyle
        m_LegendDocking = ChartOptions(ChartType).cLegendDocking
        m_LegendInsideChartArea = ChartOptions(ChartType).bLegendInsideChartArea


        ' Legend font reference, assigned without cloning.
        m_LegendFont = ChartOptions(ChartType).cLegendFont

        'Chart X axis properties
        '--------------------------------------------------------------------------------------

        m_XAxisTitle = ChartOptions(ChartType).XAxis.sTitle

        ' The X axis title font reference, shared with XAxis.TitleFont.
        m_XAxisFont = ChartOptions(ChartType).XAxis.TitleFont
        ' The axis title color is rebuilt opaque.
        m_XAxisTitleColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.TitleForeColor.R, ChartOptions(ChartType).XAxis.TitleForeColor.G, ChartOptions(ChartType).XAxis.TitleForeColor.B)

        ' The limits are copied as stored; nothing here requires rMin to be below rMax.
        m_XMinimum = ChartOptions(ChartType).XAxis.Scale.rMin
        ' If rMax is a Double, narrowing to Single loses digits. A value beyond the Single range
        ' becomes Infinity with no exception.
        m_XMaximum = ChartOptions(ChartType).XAxis.Scale.rMax

        ' The X axis line color is rebuilt opaque.
        m_XAxisLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.LineColor.R, ChartOptions(ChartType).XAxis.LineColor.G, ChartOptions(ChartType).XAxis.LineColor.B)
        ' Axis line width, converted to Integer implicitly.
        m_XAxisLineWidth = ChartOptions(ChartType).XAxis.iLineWidth

        ' Margin flag copied from XAxis.bIsMarginVisible.
        m_XAxisIsMarginVisible = ChartOptions(ChartType).XAxis.bIsMarginVisible

        'Minor Grid
        m_XAxisMinorGridEnabled = ChartOptions(ChartType).XAxis.MinorGrid.bEnabled
        ' The interval narrows to Single if the source is wider, so values such as 0.3 come out
        ' slightly off.
        m_XAxisMinorGridInterval = ChartOptions(ChartType).XAxis.MinorGrid.rInterval
        ' Minor grid line width, an implicit Integer conversion.
        m_XAxisMinorGridLineWidth = ChartOptions(ChartType).XAxis.MinorGrid.iLineWidth
        ' Grid line colors lose their alpha as well, so a faint half-transparent grid comes back
        ' fully opaque.
        m_XAxisMinorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.MinorGrid.LineColor.R, ChartOptions(ChartType).XAxis.MinorGrid.LineColor.G, ChartOptions(ChartType).XAxis.MinorGrid.LineColor.B)
        ' Dash style copied directly.
        m_XAxisMinorGridLineDashStyle = ChartOptions(ChartType).XAxis.MinorGrid.LineDashStyle


        'Major Grid
        m_XAxisMajorGridEnabled = ChartOptions(ChartType).XAxis.MajorGrid.bEnabled
        ' The major grid interval gets the same Single narrowing as the minor interval.
        m_XAxisMajorGridInterval = ChartOptions(ChartType).XAxis.MajorGrid.rInterval
        m_XAxisMajorGridLineWidth = ChartOptions(ChartType).XAxis.MajorGrid.iLineWidth
        ' The major grid color is also rebuilt opaque.
        m_XAxisMajorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).XAxis.MajorGrid.LineColor.R, ChartOptions(ChartType).XAxis.MajorGrid.LineColor.G, ChartOptions(ChartType).XAxis.MajorGrid.LineColor.B)
        ' Major grid dash style copied directly.
        m_XAxisMajorGridLineDashStyle = ChartOptions(ChartType).XAxis.MajorGrid.LineDashStyle

        'Minor Tick mark
        m_XAxisMinorTickMarkEnabled = ChartOptions(ChartType).XAxis.MinorTickMark.bEnabled
        ' Minor tick interval, narrowed to Single if needed.
        m_XAxisMinorTickMarkInterval = ChartOptions(ChartType).XAxis.MinorTickMark.rInterval


        'Major Tick mark
        m_XAxisMajorTickMarkEnabled = ChartOptions(ChartType).XAxis.MajorTickMark.bEnabled
        ' Major tick interval, likewise narrowed to Single if needed.
        m_XAxisMajorTickMarkInterval = ChartOptions(ChartType).XAxis.MajorTickMark.rInterval


        'X Axis Labels
        m_XAxisLabelsEnabled = ChartOptions(ChartType).XAxis.bEnableLabels
        ' X axis label format copied verbatim.
        m_XAxisLabelsFormat = ChartOptions(ChartType).XAxis.sLabelsFormat


        '-----------------------------------------------------------------------------------------------
        ' chart Y axis properties
        '-----------------------------------------------------------------------------------------------
        m_YAxisTitle = ChartOptions(ChartType).YAxis.sTitle

        ' Y axis title font reference, assigned without a clone.
        m_YAxisFont = ChartOptions(ChartType).YAxis.TitleFont
        ' The Y axis title color is rebuilt opaque.
        m_YAxisTitleColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.TitleForeColor.R, ChartOptions(ChartType).YAxis.TitleForeColor.G, ChartOptions(ChartType).YAxis.TitleForeColor.B)

        ' The limits are copied as stored; nothing here requires rMin to be below rMax.
        m_YMinimum = ChartOptions(ChartType).YAxis.Scale.rMin
        ' The Y maximum takes the same Single narrowing as the X limits.
        m_YMaximum = ChartOptions(ChartType).YAxis.Scale.rMax

        ' Y axis line color, made opaque.
        m_YAxisLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.LineColor.R, ChartOptions(ChartType).YAxis.LineColor.G, ChartOptions(ChartType).YAxis.LineColor.B)
        m_YAxisLineWidth = ChartOptions(ChartType).YAxis.iLineWidth

        m_YAxisIsMarginVisible = ChartOptions(ChartType).YAxis.bIsMarginVisible


        'Minor Grid
        m_YAxisMinorGridEnabled = ChartOptions(ChartType).YAxis.MinorGrid.bEnabled
        ' Y minor grid interval, narrowed to Single.
        m_YAxisMinorGridInterval = ChartOptions(ChartType).YAxis.MinorGrid.rInterval
        m_YAxisMinorGridLineWidth = ChartOptions(ChartType).YAxis.MinorGrid.iLineWidth
        m_YAxisMinorGridLineDashStyle = ChartOptions(ChartType).YAxis.MinorGrid.LineDashStyle
        ' Y minor grid color, made opaque. Here it is assigned after the dash style, unlike on the
        ' X axis, and the order has no effect.
        m_YAxisMinorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.MinorGrid.LineColor.R, ChartOptions(ChartType).YAxis.MinorGrid.LineColor.G, ChartOptions(ChartType).YAxis.MinorGrid.LineColor.B)

        'Major Grid
        m_YAxisMajorGridEnabled = ChartOptions(ChartType).YAxis.MajorGrid.bEnabled
        ' Y major grid interval, narrowed to Single.
        m_YAxisMajorGridInterval = ChartOptions(ChartType).YAxis.MajorGrid.rInterval
        m_YAxisMajorGridLineWidth = ChartOptions(ChartType).YAxis.MajorGrid.iLineWidth
        m_YAxisMajorGridLineDashStyle = ChartOptions(ChartType).YAxis.MajorGrid.LineDashStyle
        ' Y major grid color, made opaque.
        m_YAxisMajorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YAxis.MajorGrid.LineColor.R, ChartOptions(ChartType).YAxis.MajorGrid.LineColor.G, ChartOptions(ChartType).YAxis.MajorGrid.LineColor.B)

        'Minor Tick mark
        m_YAxisMinorTickMarkEnabled = ChartOptions(ChartType).YAxis.MinorTickMark.bEnabled
        ' Y minor tick interval, narrowed to Single.
        m_YAxisMinorTickMarkInterval = ChartOptions(ChartType).YAxis.MinorTickMark.rInterval

        'Major Tick mark
        m_YAxisMajorTickMarkEnabled = ChartOptions(ChartType).YAxis.MajorTickMark.bEnabled
        ' Y major tick interval, narrowed to Single.
        m_YAxisMajorTickMarkInterval = ChartOptions(ChartType).YAxis.MajorTickMark.rInterval


        'Y Axis Labels
        m_YAxisLabelsEnabled = ChartOptions(ChartType).YAxis.bEnableLabels
        ' Y axis label format copied verbatim.
        m_YAxisLabelsFormat = ChartOptions(ChartType).YAxis.sLabelsFormat

        '-----------------------------------------------------------------------------------------------
        ' chart Y2 axis properties
        '-----------------------------------------------------------------------------------------------
        m_Y2AxisTitle = ChartOptions(ChartType).Y2Axis.sTitle

        ' Y2 axis title font reference, assigned without a clone.
        m_Y2AxisFont = ChartOptions(ChartType).Y2Axis.TitleFont
        ' The Y2 title color is rebuilt opaque.
        m_Y2AxisTitleColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.TitleForeColor.R, ChartOptions(ChartType).Y2Axis.TitleForeColor.G, ChartOptions(ChartType).Y2Axis.TitleForeColor.B)

        ' The limits are copied as stored; nothing here requires rMin to be below rMax.
        m_Y2Minimum = ChartOptions(ChartType).Y2Axis.Scale.rMin
        ' The Y2 maximum is narrowed to Single and not checked against the minimum.
        m_Y2Maximum = ChartOptions(ChartType).Y2Axis.Scale.rMax

        ' Y2 axis line color, made opaque.
        m_Y2AxisLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.LineColor.R, ChartOptions(ChartType).Y2Axis.LineColor.G, ChartOptions(ChartType).Y2Axis.LineColor.B)
        m_Y2AxisLineWidth = ChartOptions(ChartType).Y2Axis.iLineWidth

        m_Y2AxisIsMarginVisible = ChartOptions(ChartType).Y2Axis.bIsMarginVisible

        'Minor Grid
        m_Y2AxisMinorGridEnabled = ChartOptions(ChartType).Y2Axis.MinorGrid.bEnabled
        ' Y2 minor grid interval, narrowed to Single.
        m_Y2AxisMinorGridInterval = ChartOptions(ChartType).Y2Axis.MinorGrid.rInterval
        m_Y2AxisMinorGridLineWidth = ChartOptions(ChartType).Y2Axis.MinorGrid.iLineWidth
        m_Y2AxisMinorGridLineDashStyle = ChartOptions(ChartType).Y2Axis.MinorGrid.LineDashStyle
        ' Y2 minor grid color, made opaque.
        m_Y2AxisMinorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.R, ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.G, ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.B)

        'Major Grid
        m_Y2AxisMajorGridEnabled = ChartOptions(ChartType).Y2Axis.MajorGrid.bEnabled
        ' Y2 major grid interval, narrowed to Single.
        m_Y2AxisMajorGridInterval = ChartOptions(ChartType).Y2Axis.MajorGrid.rInterval
        m_Y2AxisMajorGridLineWidth = ChartOptions(ChartType).Y2Axis.MajorGrid.iLineWidth
        m_Y2AxisMajorGridLineDashStyle = ChartOptions(ChartType).Y2Axis.MajorGrid.LineDashStyle
        ' Y2 major grid color, made opaque.
        m_Y2AxisMajorGridLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.R, ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.G, ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.B)

        'Minor Tick mark
        m_Y2AxisMinorTickMarkEnabled = ChartOptions(ChartType).Y2Axis.MinorTickMark.bEnabled
        ' Y2 minor tick interval, narrowed to Single.
        m_Y2AxisMinorTickMarkInterval = ChartOptions(ChartType).Y2Axis.MinorTickMark.rInterval

        'Major Tick mark
        m_Y2AxisMajorTickMarkEnabled = ChartOptions(ChartType).Y2Axis.MajorTickMark.bEnabled
        ' Y2 major tick interval, narrowed to Single.
        m_Y2AxisMajorTickMarkInterval = ChartOptions(ChartType).Y2Axis.MajorTickMark.rInterval


        'Y2 Axis Labels
        m_Y2AxisLabelsEnabled = ChartOptions(ChartType).Y2Axis.bEnableLabels
        ' Y2 label format copied verbatim.
        m_Y2AxisLabelsFormat = ChartOptions(ChartType).Y2Axis.sLabelsFormat

        '-----------------------------------------------------------------------------------------------
        ' chart Y serie properties
        '-----------------------------------------------------------------------------------------------
        m_YSeriesName = ChartOptions(ChartType).YSeries.sName
        ' Series border width, converted to Integer by the implicit rules.
        m_YSeriesBorderWidth = ChartOptions(ChartType).YSeries.iBorderWidth
        ' Series shadow offset, converted to Integer likewise.
        m_YSeriesShadowOffset = ChartOptions(ChartType).YSeries.iShadowOffset
        ' The series line alpha is dropped, so a half-transparent line is rebuilt as a solid one.
        m_YSeriesLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.LineColor.R, ChartOptions(ChartType).YSeries.LineColor.G, ChartOptions(ChartType).YSeries.LineColor.B)
        ' YSeries.Style fills the dash style field. The series kind comes from YSeries.Type on the
        ' next line.
        m_YSeriesStyle = ChartOptions(ChartType).YSeries.Style
        ' Series chart type copied directly.
        m_YSeriesType = ChartOptions(ChartType).YSeries.Type

        'labels properties
        m_YSeriesLabelShow = ChartOptions(ChartType).YSeries.Labels.bShow
        ' A label back color of Color.Transparent turns into an opaque white box behind each
        ' label.
        m_YSeriesLabelBackColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BackColor.R, ChartOptions(ChartType).YSeries.Labels.BackColor.G, ChartOptions(ChartType).YSeries.Labels.BackColor.B)
        ' The label border color is rebuilt opaque.
        m_YSeriesLabelBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BorderColor.R, ChartOptions(ChartType).YSeries.Labels.BorderColor.G, ChartOptions(ChartType).YSeries.Labels.BorderColor.B)
        ' The label text color is rebuilt opaque.
        m_YSeriesLabelForeColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.ForeColor.R, ChartOptions(ChartType).YSeries.Labels.ForeColor.G, ChartOptions(ChartType).YSeries.Labels.ForeColor.B)
        ' Smart style flag copied directly.
        m_YSeriesLabelSmartStyle = ChartOptions(ChartType).YSeries.Labels.bSmartStyle
        ' Label font reference, assigned without a clone.
        m_YSeriesLabelFont = ChartOptions(ChartType).YSeries.Labels.Font
        ' Label angle, converted to Integer implicitly.
        m_YSeriesLabelAngle = ChartOptions(ChartType).YSeries.Labels.iAngle
        ' Label format copied verbatim.
        m_YSeriesLabelFormat = ChartOptions(ChartType).YSeries.Labels.sFormat

        'marker properties
        m_YSeriesMarkerForeColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.Color.R, ChartOptions(ChartType).YSeries.Markers.Color.G, ChartOptions(ChartType).YSeries.Markers.Color.B)
        ' The marker border color is rebuilt opaque, like the marker fill above it.
        m_YSeriesMarkerBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.BorderColor.R, ChartOptions(ChartType).YSeries.Markers.BorderColor.G, ChartOptions(ChartType).YSeries.Markers.BorderColor.B)
        ' Marker border width, converted to Integer.
        m_YSeriesMarkerBorderWidth = ChartOptions(ChartType).YSeries.Markers.iBorderWidth
        ' Marker size, converted to Integer.
        m_YSeriesMarkerSize = ChartOptions(ChartType).YSeries.Markers.iSize
        ' Marker style copied directly.
        m_YSeriesMarkerStyle = ChartOptions(ChartType).YSeries.Markers.Style


        '-----------------------------------------------------------------------------------------------
        ' chart Y2 serie properties
        '-----------------------------------------------------------------------------------------------
        m_Y2SeriesName = ChartOptions(ChartType).Y2Series.sName
        ' Y2 series border width, converted to Integer.
        m_Y2SeriesBorderWidth = ChartOptions(ChartType).Y2Series.iBorderWidth
        ' Y2 series shadow offset, converted to Integer.
        m_Y2SeriesShadowOffset = ChartOptions(ChartType).Y2Series.iShadowOffset
        ' The series line alpha is dropped, so a half-transparent line is rebuilt as a solid one.
        m_Y2SeriesLineColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.LineColor.R, ChartOptions(ChartType).Y2Series.LineColor.G, ChartOptions(ChartType).Y2Series.LineColor.B)
        ' Y2Series.Style fills the dash style field, not the chart type.
        m_Y2SeriesStyle = ChartOptions(ChartType).Y2Series.Style
        ' Y2 series chart type copied directly.
        m_Y2SeriesType = ChartOptions(ChartType).Y2Series.Type

        'labels properties
        m_Y2SeriesLabelShow = ChartOptions(ChartType).Y2Series.Labels.bShow
        ' A label back color of Color.Transparent turns into an opaque white box behind each
        ' label.
        m_Y2SeriesLabelBackColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BackColor.R, ChartOptions(ChartType).Y2Series.Labels.BackColor.G, ChartOptions(ChartType).Y2Series.Labels.BackColor.B)
        ' The Y2 label border color is made opaque.
        m_Y2SeriesLabelBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BorderColor.R, ChartOptions(ChartType).Y2Series.Labels.BorderColor.G, ChartOptions(ChartType).Y2Series.Labels.BorderColor.B)
        ' The Y2 label text color is made opaque.
        m_Y2SeriesLabelForeColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.ForeColor.R, ChartOptions(ChartType).Y2Series.Labels.ForeColor.G, ChartOptions(ChartType).Y2Series.Labels.ForeColor.B)
        ' Y2 smart style flag copied directly.
        m_Y2SeriesLabelSmartStyle = ChartOptions(ChartType).Y2Series.Labels.bSmartStyle
        ' Y2 label font reference, assigned without a clone.
        m_Y2SeriesLabelFont = ChartOptions(ChartType).Y2Series.Labels.Font
        ' Y2 label angle, converted to Integer.
        m_Y2SeriesLabelAngle = ChartOptions(ChartType).Y2Series.Labels.iAngle
        ' Y2 label format copied verbatim.
        m_Y2SeriesLabelFormat = ChartOptions(ChartType).Y2Series.Labels.sFormat

        'marker properties
        m_Y2SeriesMarkerForeColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.Color.R, ChartOptions(ChartType).Y2Series.Markers.Color.G, ChartOptions(ChartType).Y2Series.Markers.Color.B)
        ' The Y2 marker border color is made opaque.
        m_Y2SeriesMarkerBorderColor = System.Drawing.Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.BorderColor.R, ChartOptions(ChartType).Y2Series.Markers.BorderColor.G, ChartOptions(ChartType).Y2Series.Markers.BorderColor.B)
        ' Y2 marker border width, converted to Integer.
        m_Y2SeriesMarkerBorderWidth = ChartOptions(ChartType).Y2Series.Markers.iBorderWidth
        ' Y2 marker size, converted to Integer.
        m_Y2SeriesMarkerSize = ChartOptions(ChartType).Y2Series.Markers.iSize
        ' The final assignment. If any earlier line throws, the exception leaves New and the
        ' caller receives no instance.
        m_Y2SeriesMarkerStyle = ChartOptions(ChartType).Y2Series.Markers.Style


    End Sub


End Class
