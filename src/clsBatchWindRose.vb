''' <summary>
''' Renders a wind rose chart into a bitmap and saves it to a file, together with an optional
''' legend, notes and a tiled watermark. Callers configure the plot through the write-only
''' properties and pass a direction-by-speed matrix in JointOccurrencies. They then call
''' GetRadiuses, which sums each direction's row into a spoke length and records the largest one,
''' and only after that call PlotWindRose, which divides by that largest value and reads the
''' per-direction totals. PlotWindRose sets m_CentreX and m_CentreY first and then hands the bitmap
''' to PlotPercentageCircles and PlotCardinalPoints, which draw around that shared centre. Those
''' overlays go before or after the spokes depending on DrawAbove, and PlotLegend supplies the
''' legend bitmap that is pasted into the right-hand panel.
''' </summary>
Class clsBatchWindRose

    ' It implements a wind rose plot.

    Private m_Image As Bitmap
    ''' <summary>
    ''' Font family used for the calm percentage, the percentage-circle labels, the cardinal labels
    ''' and the notes, and passed to the legend builder.
    ''' </summary>
    Const m_FontName As String = "Courier"

    Private m_bOutline As Boolean
    ''' <summary>
    ''' Colour fields of type RGB_Tern_str are turned into opaque GDI+ colours through
    ''' Color.FromArgb with their R, G and B members.
    ''' </summary>
    Private m_OutlineColor As modDichiarazioni.RGB_Tern_str
    Private m_OutlineWidth As Byte

    Private m_BackgroundColor As modDichiarazioni.RGB_Tern_str

    ''' <summary>
    ''' Sets the angular step 360 / m_iDirections between spokes and must match the first dimension
    ''' of m_JointOccurrencies.
    ''' </summary>
    Private m_iDirections As Short          ' It corresponds to the number of windrose spokes.
    ''' <summary>
    ''' Must match the second dimension of m_JointOccurrencies, and m_WindColors needs an entry for
    ''' each index from 0 to m_iSpeeds - 1.
    ''' </summary>
    Private m_iSpeeds As Short              ' It is the number of wind speed intervals.
    ''' <summary>
    ''' False draws the percentage circles and cardinal points before the spokes, so the spokes
    ''' cover them; True draws them afterwards, on top.
    ''' </summary>
    Private m_bDrawAbove As Boolean
    Private m_PercentCircles As Boolean
    ''' <summary>
    ''' True takes the circle count from m_NumberOfCircles and labels circle i with
    ''' m_PercentMaxLabel / i; False derives the count from m_ScalingFraction and m_DeltaPercent.
    ''' </summary>
    Private m_NumberOfCirclesDefined As Boolean
    Private m_NumberOfCircles As Short
    Private m_DeltaPercent As Single
    Private m_PercentCirclesColor As modDichiarazioni.RGB_Tern_str
    Private m_PercentLabelFormat As String

    ''' <summary>
    ''' In PlotWindRose, type 0 doubles the number of sectors, so with 16 directions each slice
    ''' sweeps 360 / 32 = 11.25 degrees; type 1 sweeps 360 / 16 = 22.5 degrees.
    ''' </summary>
    Private m_iRoseType As Short             ' 0: the spokes have the width corresponding to two directions
                                                ' 1: ** one direction
    Private m_MaxRadiusPix As Integer
    ''' <summary>
    ''' Largest per-direction total found by GetRadiuses, in the same unit as m_JointOccurrencies;
    ''' PlotWindRose divides by it, so GetRadiuses must run first.
    ''' </summary>
    Private m_MaxRadius As Single
    Private m_CalmsNumber As Integer                 '  The number of calms
    Private m_bCalmsCircle As Boolean
    Private m_CalmsColor As modDichiarazioni.RGB_Tern_str
    ''' <summary>
    ''' Stored as a fraction, not a percentage; the "0.0%" format multiplies it by 100 when drawn.
    ''' </summary>
    Private m_PercentCalms As Single

    ''' <summary>
    ''' Used as the divisor for m_CurrentFraction, the calm fraction and the legend percentages;
    ''' these are floating-point divisions, so a zero here gives Infinity or NaN rather than an
    ''' exception.
    ''' </summary>
    Private m_DataNumber As Integer             '  The total number of data.

    ''' <summary>
    ''' Each entry is the sum of one row of m_JointOccurrencies, computed by GetRadiuses;
    ''' PlotWindRose reads it into a local variable and reduces that copy, leaving the array
    ''' unchanged.
    ''' </summary>
    Private m_Radiuses() As Single        ' It stores the radius of each spoke.
    ''' <summary>
    ''' Indexed (direction, speed); it must cover at least m_iDirections by m_iSpeeds entries or
    ''' PlotWindRose and GetRadiuses go out of bounds.
    ''' </summary>
    Private m_JointOccurrencies(,) As Single

    Private m_LabelsPercentageCirclesAngle As Single      ' it is the angle at which the
    ' percentage circles are plot
    Private m_PercentMaxLabel As Single     ' It is the percentage corresponding 
    ' to the maximum value among
    ' directions
    Private m_CardinalLabels() As String
    ''' <summary>
    ''' Number of labels spaced evenly around the rose; m_CardinalLabels needs at least this many
    ''' entries.
    ''' </summary>
    Private m_CardinalPointsNumber As Short

    ''' <summary>
    ''' Width, Style, SpaceLength and DashLength together configure the pen for the percentage
    ''' circles; SpaceLength and DashLength matter only when Style is "Custom".
    ''' </summary>
    Private m_Width As Byte
    Private m_Style As String
    Private m_SpaceLength As Byte
    Private m_DashLength As Byte

    Private m_bInnerCircle_Draw As Boolean
    Private m_lInnerCircle_BorderColor As modDichiarazioni.RGB_Tern_str
    Private m_lInnerCircle_FillColor As modDichiarazioni.RGB_Tern_str
    ''' <summary>
    ''' A percentage of the outer radius; for example 20 with an outer radius of 270 pixels gives an
    ''' inner circle of radius 54.
    ''' </summary>
    Private m_rInnerCircle_PercentRadius As Single

#Region "Variables used during the plot"

    Private m_Scale As Single                 ' Ratio between pixels and data value. For example,
    ' if m_Scale = 2, then each pixel corresponds to 
    ' 1./2. data value. It is the distance between
    ' circles.
    Private m_CurrentFraction As Single       ' Fraction used with the current plot
    Private m_FN As Integer                 ' Integer identifying the file used for debugging
    ''' <summary>
    ''' Only ever cleared, by PlotWindRose when the file handle is negative, so debug output stays
    ''' off for the rest of this instance's life.
    ''' </summary>
    Private m_Debug As Boolean = True       ' If True, it writes in a file some data used in 
    ' the debugging process


#End Region

    ''' <summary>
    ''' File number passed to PrintLine for debug output; a negative value switches debugging off at
    ''' the next PlotWindRose call.
    ''' </summary>
    Public WriteOnly Property FileHandle As Integer

        Set(ByVal value As Integer)

            m_FN = value

        End Set

    End Property

    ''' <summary>
    ''' It is the text that can be inserted (Optionally) in the image.
    ''' </summary>
    ''' <remarks></remarks>

    Private m_Text As String
    ''' <summary>
    ''' An unset value compares equal to String.Empty in Visual Basic, so no notes are drawn unless
    ''' text is assigned.
    ''' </summary>
    WriteOnly Property Text As String

        Set(ByVal value As String)

            m_Text = value

        End Set

    End Property

    ' Legend variables

    Private m_ShowLegend As Boolean

    Private m_ShowLegendPercentages As Boolean
    Private m_LegendDecimals As Byte

    Private m_FontSize As Byte

    ''' <summary>
    ''' Stored as a Single although the property accepts a Byte; it becomes the legend square size
    ''' and, when a legend file is set, the legend's X offset.
    ''' </summary>
    Private m_SquareSize As Single

    WriteOnly Property ShowLegend As Boolean

        Set(ByVal value As Boolean)

            m_ShowLegend = value

        End Set

    End Property

    WriteOnly Property ShowLegendPercentages As Boolean

        Set(ByVal value As Boolean)

            m_ShowLegendPercentages = value

        End Set

    End Property

    WriteOnly Property LegendDecimals As Byte

        Set(ByVal value As Byte)

            m_LegendDecimals = value

        End Set

    End Property

    WriteOnly Property FontSize As Byte

        Set(ByVal value As Byte)

            m_FontSize = value

        End Set

    End Property

    WriteOnly Property SquareSize As Byte

        Set(ByVal value As Byte)

            m_SquareSize = value

        End Set

    End Property


    ' --------------------------------------------
    ' Pay attention to the difference with clsWindRose class. In that class m_WSLower and m_WSUpper variables
    ' are arrays of currently 17 elements, related to standard intervals.
    ' Here two arrays are used to store the boundaries of the intervals to be plot.


    Private m_WSLower() As Single
    ''' <summary>
    ''' A Nothing array fails IsArray, so an error box is shown and the previously stored array is
    ''' kept; the values become the left side of each legend caption.
    ''' </summary>
    WriteOnly Property WSLower As Single()

        Set(ByVal value As Single())

            If Not IsArray(value) Then

                MessageBox.Show(
                                    "clsWindRose.WSLower: Parameter is not an array",
                                    "Error",
               MessageBoxButtons.OK,
               MessageBoxIcon.Error)

                Exit Property

            End If

            m_WSLower = value

        End Set

    End Property

    Private m_WSUpper() As Single

    ''' <summary>
    ''' Paired index by index with WSLower to build the legend captions in the form "lower - upper".
    ''' </summary>
    WriteOnly Property WSUpper As Single()

        Set(ByVal value As Single())

            If Not IsArray(value) Then

                MessageBox.Show(
                                    "clsWindRose.WSUpper: Parameter is not an array",
                                    "Error",
               MessageBoxButtons.OK,
               MessageBoxIcon.Error)

                Exit Property

            End If

            m_WSUpper = value

        End Set

    End Property

    ' -----------------------------------------------------------

    Private m_WindColors() As modDichiarazioni.RGB_Tern_str
    ''' <summary>
    ''' Indexed by speed class; it supplies each slice's fill colour and both the fill and outline
    ''' colours of the legend squares.
    ''' </summary>
    WriteOnly Property WindColors As modDichiarazioni.RGB_Tern_str()

        Set(ByVal value As modDichiarazioni.RGB_Tern_str())

            If Not IsArray(value) Then

                MessageBox.Show(
                                    "clsWindRose.WindColors: Parameter is not an array",
                                    "Error",
               MessageBoxButtons.OK,
               MessageBoxIcon.Error)

                Exit Property

            End If

            m_WindColors = value

        End Set

    End Property

    ''' <summary>
    ''' When True, every drawn slice also gets a DrawPie border using OutlineColor and OutlineWidth.
    ''' </summary>
    WriteOnly Property Outline As Boolean

        Set(ByVal value As Boolean)

            m_bOutline = value

        End Set

    End Property

    WriteOnly Property OutlineWidth As Byte

        Set(ByVal value As Byte)

            m_OutlineWidth = value

        End Set

    End Property

    WriteOnly Property OutlineColor As modDichiarazioni.RGB_Tern_str

        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_OutlineColor = value

        End Set

    End Property

    Private m_CardinalPoints As Boolean
    ''' <summary>
    ''' Controls only the text labels; the guide lines are controlled separately by bDrawLines.
    ''' </summary>
    WriteOnly Property CardinalPoints As Boolean

        Set(ByVal value As Boolean)

            m_CardinalPoints = value

        End Set

    End Property

    Private m_CardinalBold As Boolean
    WriteOnly Property CardinalBold As Boolean

        Set(ByVal value As Boolean)

            m_CardinalBold = value

        End Set

    End Property

    Private m_CardinalColor As modDichiarazioni.RGB_Tern_str
    WriteOnly Property CardinalColor As modDichiarazioni.RGB_Tern_str

        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_CardinalColor = value

        End Set

    End Property

    ''' <summary>
    ''' Labels are placed clockwise starting from the top of the rose, so entry 0 sits at the top.
    ''' </summary>
    WriteOnly Property CardinalLabels As String()

        Set(ByVal value As String())

            If Not IsArray(value) Then

                MessageBox.Show(
                                    "clsWindRose.CardinalLabels: Parameter is not an array",
                                    "Error",
               MessageBoxButtons.OK,
               MessageBoxIcon.Error)

                Exit Property

            End If

            m_CardinalLabels = value

        End Set

    End Property

    WriteOnly Property CardinalPointsNumber As Short

        Set(ByVal value As Short)

            m_CardinalPointsNumber = value

        End Set

    End Property

    Private m_bDrawLines As Boolean
    ''' <summary>
    ''' When True, PlotCardinalPoints draws four fixed diameters (horizontal, vertical and two
    ''' diagonals) whatever the number of directions.
    ''' </summary>
    WriteOnly Property bDrawLines As Boolean

        Set(ByVal value As Boolean)

            m_bDrawLines = value

        End Set

    End Property

    Private m_LineWidth As Byte
    WriteOnly Property LineWidth As Byte

        Set(ByVal value As Byte)

            m_LineWidth = value

        End Set

    End Property

    Private m_LineDashLength As Byte
    WriteOnly Property LineDashLength As Byte

        Set(ByVal value As Byte)

            m_LineDashLength = value

        End Set

    End Property

    Private m_LineSpaceLength As Byte
    WriteOnly Property LineSpaceLength As Byte

        Set(ByVal value As Byte)

            m_LineSpaceLength = value

        End Set

    End Property

    Private m_LineStyle As String
    WriteOnly Property LineStyle As String

        Set(ByVal value As String)

            m_LineStyle = value

        End Set

    End Property

    Private m_LineColor As modDichiarazioni.RGB_Tern_str
    WriteOnly Property LineColor As modDichiarazioni.RGB_Tern_str

        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_LineColor = value

        End Set

    End Property

    Private m_File As String
    ''' <summary>
    ''' Path handed to Bitmap.Save at the end of PlotWindRose, together with FileFormat.
    ''' </summary>
    WriteOnly Property File As String

        Set(ByVal value As String)

            m_File = value

        End Set

    End Property

    Private m_FileFormat As System.Drawing.Imaging.ImageFormat

    WriteOnly Property FileFormat As System.Drawing.Imaging.ImageFormat

        Set(ByVal value As System.Drawing.Imaging.ImageFormat)

            m_FileFormat = value

        End Set

    End Property

    Private m_LegendFile As String
    ''' <summary>
    ''' A non-empty name makes PlotWindRose run PlotLegend even when ShowLegend is False, and it
    ''' shifts the legend's X origin by the square size.
    ''' </summary>
    WriteOnly Property LegendFile As String

        Set(ByVal value As String)

            m_LegendFile = value

        End Set

    End Property

    WriteOnly Property DashLength As Byte

        Set(ByVal value As Byte)

            m_DashLength = value

        End Set

    End Property

    WriteOnly Property SpaceLength As Byte

        Set(ByVal value As Byte)

            m_SpaceLength = value

        End Set

    End Property

    WriteOnly Property Style As String

        Set(ByVal value As String)

            m_Style = value

        End Set

    End Property

    WriteOnly Property Width As Byte

        Set(ByVal value As Byte)

            m_Width = value

        End Set

    End Property

    WriteOnly Property bInnerCircleDraw As Boolean
        Set(ByVal value As Boolean)

            m_bInnerCircle_Draw = value

        End Set
    End Property

    WriteOnly Property lInnerCircleBorderColor As modDichiarazioni.RGB_Tern_str
        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_lInnerCircle_BorderColor = value

        End Set
    End Property

    WriteOnly Property lInnerCircleFillColor As modDichiarazioni.RGB_Tern_str
        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_lInnerCircle_FillColor = value

        End Set
    End Property

    WriteOnly Property rInnerCirclePercentRadius As Single
        Set(ByVal value As Single)

            m_rInnerCircle_PercentRadius = value

        End Set
    End Property

    Private m_ScalingFraction As Single
    ''' <summary>
    ''' Divisor in m_Scale and in the percentage-circle spacing; it is the data fraction that maps
    ''' to the full outer radius.
    ''' </summary>
    WriteOnly Property rScalingFraction As Single

        Set(ByVal value As Single)

            m_ScalingFraction = value

        End Set

    End Property

    Private m_ImageHeight As Integer
    ''' <summary>
    ''' The rose uses 90 percent of this height, and the remaining 10 percent is split into top and
    ''' bottom margins.
    ''' </summary>
    WriteOnly Property ImageHeight As Integer

        Set(ByVal value As Integer)

            m_ImageHeight = value

        End Set

    End Property

    Private m_AspectRatio As Single
    ''' <summary>
    ''' Image width is height times this ratio; for example height 600 and ratio 1.5 give width 900,
    ''' and the 300-pixel strip to the right of the square rose area holds the legend and notes.
    ''' </summary>
    WriteOnly Property AspectRatio As Single

        Set(ByVal value As Single)

            m_AspectRatio = value

        End Set

    End Property

    Private m_CentreX As Short
    ''' <summary>
    ''' Holds the value computed in the last PlotWindRose call; before any call it is 0.
    ''' </summary>
    ReadOnly Property CentreX As Single

        Get

            CentreX = m_CentreX

        End Get

    End Property

    Private m_CentreY As Short
    ReadOnly Property CentreY As Single

        Get

            CentreY = m_CentreY

        End Get

    End Property


    ''' <summary>
    ''' Also read back by callers; changing it after GetRadiuses leaves m_Radiuses sized for the old
    ''' count.
    ''' </summary>
    Property Directions As Short

        Get

            Directions = m_iDirections

        End Get

        Set(ByVal value As Short)

            m_iDirections = value

        End Set

    End Property

    WriteOnly Property Speeds As Short

        Set(ByVal value As Short)

            m_iSpeeds = value

        End Set

    End Property

    WriteOnly Property CalmsCircle As Boolean

        Set(ByVal value As Boolean)

            m_bCalmsCircle = value

        End Set

    End Property

    WriteOnly Property DrawAbove As Boolean

        Set(ByVal value As Boolean)

            m_bDrawAbove = value

        End Set

    End Property

    WriteOnly Property PercentCircles As Boolean

        Set(ByVal value As Boolean)

            m_PercentCircles = value

        End Set

    End Property


    WriteOnly Property RoseType As Short

        Set(ByVal value As Short)

            m_iRoseType = value

        End Set

    End Property

    WriteOnly Property CalmsColor As modDichiarazioni.RGB_Tern_str

        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_CalmsColor = value

        End Set

    End Property

    ''' <summary>
    ''' A Nothing value fails IsArray, so an error box is shown and the previous matrix is kept.
    ''' </summary>
    WriteOnly Property JointOccurrencies As Single(,)

        Set(ByVal value As Single(,))

            If Not IsArray(value) Then

                MessageBox.Show(
                            "clsWindRose.JointOccurrencies: Parameter is not an array",
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)

                Exit Property

            End If

            m_JointOccurrencies = value

        End Set

    End Property

    Property CalmsNumber As Integer

        Get

            CalmsNumber = m_CalmsNumber

        End Get

        Set(ByVal value As Integer)

            m_CalmsNumber = value

        End Set

    End Property

    Property DataNumber As Integer

        Get

            DataNumber = m_DataNumber

        End Get

        Set(ByVal value As Integer)

            m_DataNumber = value

        End Set

    End Property


    WriteOnly Property PercentCirclesColor As modDichiarazioni.RGB_Tern_str

        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_PercentCirclesColor = value

        End Set

    End Property

    WriteOnly Property LabelsPercentageCirclesAngle As Single

        Set(ByVal value As Single)

            m_LabelsPercentageCirclesAngle = value

        End Set

    End Property

    WriteOnly Property NumberOfCirclesDefined As Boolean

        Set(ByVal value As Boolean)

            m_NumberOfCirclesDefined = value

        End Set

    End Property

    WriteOnly Property NumberOfCircles As Short
        Set(ByVal value As Short)

            m_NumberOfCircles = value

        End Set
    End Property

    WriteOnly Property DeltaPercent As Single
        Set(ByVal value As Single)

            m_DeltaPercent = value

        End Set
    End Property

    WriteOnly Property PercentLabelFormat As String
        Set(ByVal value As String)

            m_PercentLabelFormat = value

        End Set
    End Property

    ''' <summary>
    ''' Used as the top label when the circle count is defined, and it is quoted in the "step too
    ''' big" message.
    ''' </summary>
    WriteOnly Property PercentMaxLabel As Single
        Set(ByVal value As Single)

            m_PercentMaxLabel = value

        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after GetRadiuses has run.
    ''' </summary>
    ReadOnly Property MaxRadius As Single

        Get
            MaxRadius = m_MaxRadius
        End Get

    End Property


    WriteOnly Property BackgroundColor As modDichiarazioni.RGB_Tern_str
        Set(ByVal value As modDichiarazioni.RGB_Tern_str)

            m_BackgroundColor = value

        End Set
    End Property


    ''' <summary>
    ''' Builds the whole image in a local bitmap, saves it to m_File and disposes it; only
    ''' m_CentreX, m_CentreY, m_Scale, m_CurrentFraction, m_MaxRadiusPix and m_PercentCalms keep
    ''' values afterwards.
    ''' </summary>
    Sub PlotWindRose()

        ' This procedure draws in a bitmap the wind rose.

        If m_FN < 0 Then

            ' m_Debug is not set back to True anywhere, so one negative handle disables debugging
            ' for later calls too.
            m_Debug = False

        End If

        ' Fraction of the image height used by the rose.
        Const rPlotFraction As Single = 0.9

        Dim drwFont As Font
        Dim FontStyle As System.Drawing.FontStyle
        FontStyle = System.Drawing.FontStyle.Regular

        Dim iExtremesNumber, iDescrFact, iInterv As Short
        Dim dStartAng, dArcWid, dAng1, dAng0 As Double
        Dim rRad, rInnerRadius, rOuterRadius, rDrawRadius As Single

        Dim iDirection, iSpeed, iDescrIndex As Short

        iExtremesNumber = 1
        If m_iRoseType = 0 Then iExtremesNumber = 2

        ' dStartAng is the angle between spoke centres, and dArcWid is the sweep of one slice;
        ' with 8 directions and rose type 0 these are 45 and 22.5 degrees.
        dStartAng = 360 / m_iDirections
        iDescrFact = iExtremesNumber * m_iDirections
        dArcWid = 360 / iDescrFact
        dAng1 = dArcWid / 2
        Dim rEllipseWidth As Single

        rInnerRadius = 0
        ' Outer radius is half of 90 percent of the height; for example 600 pixels gives 270.
        rOuterRadius = rPlotFraction * m_ImageHeight / 2

        ' We have two different radiuses. The external one is the max radius, i.e.
        ' rOuterRadius, which represents the largest among the spokes. 
        ' The inner radius instead corresponds to the size
        ' of the inner circles that can be plot.

        m_CurrentFraction = m_MaxRadius / m_DataNumber
        ' m_CurrentFraction is the longest spoke's share of the data, and m_Scale is that share
        ' relative to m_ScalingFraction; for example 120 / 1000 = 0.12, then 0.12 / 0.15 = 0.8, so
        ' the longest spoke gets CInt(270 * 0.8) = 216 pixels.
        m_Scale = m_CurrentFraction / m_ScalingFraction
        m_MaxRadiusPix = CInt(rOuterRadius * m_Scale)

        If m_bCalmsCircle = True Then

            ' The calm circle takes 10 percent of the outer radius; PlotPercentageCircles uses the
            ' same rule so the circles start where the spokes start.
            rInnerRadius = CSng(rOuterRadius * 0.1)

        End If

        ' When both circles are enabled, this assignment wins over the calm-circle radius. The
        ' radius here is based on the outer radius, as for the percentage circles.
        If m_bInnerCircle_Draw = True Then

            rInnerRadius = CSng(rOuterRadius * m_rInnerCircle_PercentRadius * 0.01)

        End If

        Dim iImWid As Integer
        ' The bitmap uses 32-bit ARGB, and the three-argument Color.FromArgb below gives an opaque
        ' background.
        iImWid = CInt(m_ImageHeight * m_AspectRatio)
        Dim mbm As New Bitmap(iImWid, m_ImageHeight, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim gr As Graphics = Graphics.FromImage(mbm)

        gr.Clear(Color.FromArgb(m_BackgroundColor.R, m_BackgroundColor.G, m_BackgroundColor.B))

        gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        gr.InterpolationMode = Drawing2D.InterpolationMode.High

        ' We assume to write the notes with a width equal to 10% of the image height.

        Dim iTextHeight As Integer
        ' Top margin; for example height 600 gives 30 pixels, which also becomes the legend's Y
        ' position.
        iTextHeight = CInt(m_ImageHeight * (1 - rPlotFraction) / 2)

        ' The centre sits below the top margin by the outer radius, for example 30 + 270 = 300; X
        ' is set equal to Y so the rose fills the left square of the image.
        m_CentreY = CShort(iTextHeight + rPlotFraction * m_ImageHeight / 2)

        m_CentreX = m_CentreY

        If m_bDrawAbove = False Then

            ' If we'd want to plot the percentage circles and the cardinal points
            ' above the rose, we don't plot them now.

            If m_PercentCircles Then PlotPercentageCircles(mbm, rOuterRadius)
            ' Called unconditionally because PlotCardinalPoints checks its own line and label
            ' flags.
            PlotCardinalPoints(mbm, rOuterRadius)

        End If

        If m_Debug = True Then

            ' Debug

            PrintLine(m_FN, String.Empty)
            PrintLine(m_FN, "Debug")
            PrintLine(m_FN, "m_AbsoluteMaxRadiusPix " & rOuterRadius.ToString)
            PrintLine(m_FN, "m_MaxRadiusPix " & m_MaxRadiusPix.ToString)
            PrintLine(m_FN, "m_MaxRadius " & m_MaxRadius.ToString)
            PrintLine(m_FN, "m_ScalingFraction " & m_ScalingFraction.ToString)
            PrintLine(m_FN, "m_Scale " & m_Scale.ToString)
            PrintLine(m_FN, "m_DataNumber " & m_DataNumber.ToString)
            PrintLine(m_FN, "rInnerRadius " & rInnerRadius.ToString)
            PrintLine(m_FN, "m_rInnerCircle_PercentRadius " & m_rInnerCircle_PercentRadius.ToString)
            PrintLine(m_FN, "m_ImageWidth " & iImWid.ToString)
            PrintLine(m_FN, "m_CentreX " & m_CentreX.ToString)
            PrintLine(m_FN, "m_CentreY " & m_CentreY.ToString)
            PrintLine(m_FN, String.Empty)

        End If


        ' Each direction is drawn as nested pie slices of one colour per speed class.
        For iDirection = 0 To m_iDirections - 1

            ' 270 degrees points straight up in GDI+ because Y grows downward, so direction 0 is
            ' at the top and later directions step clockwise.
            dAng0 = 270 + iDirection * dStartAng

            ' Centres the slice on its direction; for example direction 1 of 16 with type 0 gives
            ' 292.5 - 5.625 = 286.875 as the start, sweeping 11.25 degrees.
            dAng1 = dAng0 - 0.5 * dArcWid

            rRad = m_Radiuses(iDirection)

            'Debug

            If m_Debug = True Then

                PrintLine(m_FN, String.Empty)

                PrintLine(m_FN, "Debug")
                PrintLine(m_FN, "dAngolo " & dAng0.ToString)
                PrintLine(m_FN, "dAngIni " & dAng1.ToString)
                PrintLine(m_FN, "iDir " & iDirection.ToString)
                PrintLine(m_FN, "m_Radiuses(iDir) " & m_Radiuses(iDirection).ToString)
                PrintLine(m_FN, "rTmpRadius " & rRad.ToString)
                PrintLine(m_FN, String.Empty)

            End If
            ' -----------------------------------------------------

            If rRad > 0 Then
                ' Drawn from the highest speed class downwards; each slice's radius is the
                ' cumulative total of classes 0 to iSpeed, so every smaller slice painted later
                ' covers the inner part of the previous one and leaves visible bands.
                For iSpeed = m_iSpeeds - 1 To 0 Step -1

                    ' Converts the cumulative value to pixels so that m_MaxRadius maps to
                    ' m_MaxRadiusPix; for example 60 of 120 with 216 pixels gives 108. The value
                    ' is a radius, despite the variable name.
                    rEllipseWidth = rRad * m_MaxRadiusPix / m_MaxRadius

                    ' Maps the range 0..rOuterRadius onto rInnerRadius..rOuterRadius, as the
                    ' percentage circles do, so that spokes start at the circle's edge. For
                    ' example, with an inner radius of 30, an outer radius of 300 and a raw value
                    ' of 150, the result is 30 + 150 * 270 / 300 = 165.
                    If m_bInnerCircle_Draw = True Or m_bCalmsCircle = True Then

                        ' In this case we need to scale the dimension of the ellipses.

                        rEllipseWidth = rInnerRadius + rEllipseWidth * (rOuterRadius - rInnerRadius) / rOuterRadius
                    End If

                    If rEllipseWidth <> 0 Then
                        Dim brush As New SolidBrush(Color.FromArgb(
                                                m_WindColors(iSpeed).R, m_WindColors(iSpeed).G, m_WindColors(iSpeed).B))

                        ' The coordinates of the ellipse, i.e. rX, rY, 
                        ' are the upper left.

                        Dim rX, rY, rWidth As Single
                        ' FillPie takes the bounding square of the full circle, so its top-left
                        ' corner is offset from the centre by one radius in each direction.
                        rX = CSng(m_CentreX - rEllipseWidth)
                        rY = CSng(m_CentreY - rEllipseWidth)
                        rWidth = 2 * rEllipseWidth

                        ' GDI+ pie calls need a positive size; a negative cumulative radius is
                        ' skipped here.
                        If rWidth > 0 Then

                            gr.FillPie(brush, rX, rY, rWidth, rWidth, CSng(dAng1), CSng(dArcWid))

                            If m_bOutline = True Then

                                ' Draw the outline of the ellipse

                                Dim pPensOutline As New Pen(
                                    Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))

                                gr.DrawPie(pPensOutline, rX, rY, rWidth, rWidth, CSng(dAng1), CSng(dArcWid))

                                ' The outline pen is created and disposed once per slice.
                                pPensOutline.Dispose()
                                pPensOutline = Nothing

                            End If
                        End If

                        brush.Dispose()
                        brush = Nothing

                        If m_Debug = True Then

                            ' Debug


                            PrintLine(m_FN, String.Empty)
                            PrintLine(m_FN, "  Debug")
                            PrintLine(m_FN, "  iSpd " & iSpeed.ToString)
                            PrintLine(m_FN, "  rDrawRadius " & rEllipseWidth.ToString)
                            PrintLine(m_FN, "  rTmpRadius " & rRad.ToString)
                            PrintLine(m_FN, "  m_Scale " & m_Scale.ToString)
                            PrintLine(m_FN, "  m_JointOccurrencies(iDir, iSpd) " & m_JointOccurrencies(iDirection, iSpeed).ToString)

                            PrintLine(m_FN, String.Empty)

                        End If

                        ' Removes this class so that the next, lower class gets the remaining
                        ' cumulative total; for example classes 10, 20 and 30 give radii for
                        ' totals 60, then 30, then 10.
                        rRad = rRad - m_JointOccurrencies(iDirection, iSpeed)

                    End If
                Next iSpeed
            End If
        Next


        ' Drawn after the spokes, whose mapped radii start at rInnerRadius, so the disc fills the
        ' empty centre.
        If m_bCalmsCircle Then

            ' For example 50 calms out of 1000 data give 0.05, shown as "5.0%".
            m_PercentCalms = m_CalmsNumber / m_DataNumber

            Dim clrC As Color
            clrC = Color.FromArgb(m_CalmsColor.R, m_CalmsColor.G, m_CalmsColor.B)

            Dim brSC As SolidBrush = New SolidBrush(clrC)

            gr.FillEllipse(brSC, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)

            brSC = Nothing

            Dim drwFontCalmsPercent As Font
            drwFontCalmsPercent = New Font(m_FontName, m_FontSize, FontStyle)

            Dim brS As System.Drawing.SolidBrush

            brS = New System.Drawing.SolidBrush(Color.DarkBlue)

            Dim Str As String = Format(m_PercentCalms, "0.0%")

            ' The string's top-left corner is placed at the centre, so the text lies down and to
            ' the right of it.
            gr.DrawString(Str, drwFontCalmsPercent, brS, m_CentreX, m_CentreY)

            drwFontCalmsPercent = Nothing

            brS = Nothing

        End If


        ' Uses the same rInnerRadius as the calm disc and is drawn after it, so when both are
        ' enabled this fill covers the calm disc and its label.
        If m_bInnerCircle_Draw Then

            Dim pPens As New Pen(
                  Color.FromArgb(m_lInnerCircle_BorderColor.R, m_lInnerCircle_BorderColor.G, m_lInnerCircle_BorderColor.B))

            Dim InnerCircleColor As Color
            InnerCircleColor = Color.FromArgb(m_lInnerCircle_FillColor.R, m_lInnerCircle_FillColor.G, m_lInnerCircle_FillColor.B)

            Dim brushInnerCircle As New SolidBrush(InnerCircleColor)

            gr.FillEllipse(
                brushInnerCircle, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)

            brushInnerCircle = Nothing

            gr.DrawEllipse(pPens, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)

            pPens = Nothing

        End If

        If m_bDrawAbove Then

            If m_PercentCircles Then PlotPercentageCircles(mbm, rOuterRadius)
            PlotCardinalPoints(mbm, rOuterRadius)

        End If

        Dim bmLeg As Bitmap
        bmLeg = Nothing

        ' Now we write the notes.
        Dim iTmpWidth As Integer
        ' Width of the right-hand panel; notes and legend start 5 pixels into it, for example at
        ' 900 - 300 + 5 = 605.
        iTmpWidth = CInt((m_AspectRatio - 1) * m_ImageHeight)
        Dim iXul As Integer = CInt(iImWid - iTmpWidth + 5)

        ' The Y coordinate for the table keeping track of the Y location

        Dim iYul As Integer
        iYul = 0

        ' With the legend shown, notes move below it; with only a legend file, PlotLegend still
        ' runs but leaves bmLeg as Nothing.
        If m_ShowLegend = True Then

            PlotLegend(bmLeg)

            iYul = iTextHeight

        ElseIf m_LegendFile <> String.Empty Then

            PlotLegend(bmLeg)

        End If

        If m_Text <> String.Empty Then

            If bmLeg IsNot Nothing Then
                ' For example a 30-pixel margin and a 200-pixel legend put the notes at 30 + 60 +
                ' 200 = 290, 60 pixels below the legend, which is drawn at Y 30.
                iYul = CInt(iYul + (iTextHeight * 2 + bmLeg.Height))

            Else

                iYul = iTextHeight

            End If

            PlotText(gr, iXul, iYul, CInt(iImWid))

        End If

        ' bmLeg stays Nothing if PlotLegend failed, so nothing is pasted in that case.
        If m_ShowLegend = True AndAlso bmLeg IsNot Nothing Then
            gr.DrawImage(bmLeg, iXul, iTextHeight)

        End If

        ' Watermark

        Dim bmLogo As Bitmap

        ' Copies the image of the picWM control on frmMain; its displayed Size, not the image
        ' size, sets the tiling steps.
        bmLogo = New Bitmap(My.Forms.frmMain.picWM.Image)

        Dim dX, dY, iXDesc, iYDesc As Integer

        ' dX and dY centre one logo in the image; other copies are offset by twice its width
        ' horizontally and three times its height vertically.
        dX = (iImWid - My.Forms.frmMain.picWM.Size.Width) \ 2
        dY = (m_ImageHeight - My.Forms.frmMain.picWM.Size.Height) \ 2
        iXDesc = 2 * My.Forms.frmMain.picWM.Size.Width
        iYDesc = 3 * My.Forms.frmMain.picWM.Size.Height

        ' 5 columns by 7 rows give 35 DrawWatermark calls, centred on the image and running past
        ' its edges.
        For iX As Short = -2 To 2

            For iY As Short = -3 To 3

                DrawWatermark(bmLogo, mbm, dX + iX * iXDesc, dY + iY * iYDesc)

            Next

        Next

        ' Saved before the graphics and bitmap are disposed; a failing save throws out of this
        ' method, skipping the disposals below.
        mbm.Save(m_File, m_FileFormat)

        bmLogo.Dispose()
        gr.Dispose()
        mbm.Dispose()

        mbm = Nothing

        gr = Nothing

    End Sub


    ''' <summary>
    ''' Draws m_Text at the given top-left corner on the caller's Graphics; any exception is
    ''' reported in a message box and not rethrown.
    ''' </summary>
    Sub PlotText(ByVal gr As Graphics, ByVal iXul As Integer, ByRef iYul As Integer, ByVal m_ImageWidth As Integer)

        ' Note that the font size should not be a single, otherwise the words are out of the image. We keep
        ' it as an integer variable.

        Dim FontStyle As System.Drawing.FontStyle
        FontStyle = System.Drawing.FontStyle.Regular

        Try

            ' The size is in pixels here, while the other fonts in this class use the default
            ' point unit, so the same m_FontSize renders at different heights.
            Dim fnt As Font = New Font(m_FontName, m_FontSize, FontStyle, GraphicsUnit.Pixel)
            Dim brushBlack As New SolidBrush(Color.Black)

            Dim sizf As SizeF
            sizf = gr.MeasureString(m_Text, fnt)

            Dim iTextWidth As Integer = CInt(sizf.Width + 2)
            Dim iTextHeight As Integer = CInt(sizf.Height + 2)

            ' These settings stay on the caller's Graphics, so the later legend and watermark
            ' drawing in PlotWindRose uses antialiasing.
            gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            gr.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gr.InterpolationMode = Drawing2D.InterpolationMode.High

            gr.DrawString(m_Text, fnt, brushBlack, iXul, iYul)

        Catch ex As Exception

            MessageBox.Show("Error writing plot notes." & vbCrLf & ex.Message, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sums each row of m_JointOccurrencies into m_Radiuses and keeps the running maximum in
    ''' m_MaxRadius; it must run after Directions, Speeds and JointOccurrencies are set and before
    ''' PlotWindRose.
    ''' </summary>
    Sub GetRadiuses()

        ' Reallocates the array, discarding earlier totals; a direction count of 0 gives an empty
        ' array and leaves m_MaxRadius at 0.
        ReDim m_Radiuses(m_iDirections - 1)
        m_MaxRadius = 0
        Dim iDirection As Short
        Dim iSpeed As Short

        For iDirection = 0 To m_iDirections - 1

            ' For each direction we can compute the radius.
            m_Radiuses(iDirection) = 0
            For iSpeed = 0 To m_iSpeeds - 1
                ' With non-negative entries the running maximum ends equal to the largest row
                ' total; for example totals 40, 120 and 75 give 120.
                m_Radiuses(iDirection) += m_JointOccurrencies(iDirection, iSpeed)
                ' m_MaxRadius is the largest spoke of this call.
                m_MaxRadius = Math.Max(m_MaxRadius, m_Radiuses(iDirection))
            Next

        Next

    End Sub

    ''' <summary>
    ''' Draws concentric reference circles between the inner radius and rMaxRadPix and labels each
    ''' one at a point on a single ray.
    ''' </summary>
    Sub PlotPercentageCircles(ByVal oImg As Bitmap, ByVal rMaxRadPix As Single)

        Dim drwFont As Font
        Dim FontStyle As System.Drawing.FontStyle
        FontStyle = System.Drawing.FontStyle.Regular

        Dim rRadius As Single
        Dim rInnerRadius As Single
        Dim iInterv As Short
        Dim dTheta As Single

        Dim oGraf As Graphics = Graphics.FromImage(oImg)
        oGraf.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim pPens As New Pen(
        Color.FromArgb(m_PercentCirclesColor.R, m_PercentCirclesColor.G, m_PercentCirclesColor.B))

        ' Style strings other than the listed ones leave the pen at its default solid style.
        Select Case m_Style

            Case "Solid"

                pPens.DashStyle = Drawing2D.DashStyle.Solid

            Case "Dash"

                pPens.DashStyle = Drawing2D.DashStyle.Dash

            Case "Dot"

                pPens.DashStyle = Drawing2D.DashStyle.Dot

            Case "DashDot"

                pPens.DashStyle = Drawing2D.DashStyle.DashDot

            Case "DashDotDot"

                pPens.DashStyle = Drawing2D.DashStyle.DashDotDot

            Case "Custom"

                pPens.DashStyle = Drawing2D.DashStyle.Custom
                ' The dash and gap lengths are repeated to form a four-element pattern measured in
                ' pen widths.
                Dim array() As Single = {m_DashLength, m_SpaceLength, m_DashLength, m_SpaceLength}
                pPens.DashPattern = array

        End Select

        pPens.Width = m_Width

        Dim stri As String

        ' Here the percentage denoting the maximum radius is written.

        Dim sgPerc, sgPercTot, tmpPerc As Single

        drwFont = New Font(m_FontName, m_FontSize, FontStyle)
        Dim brs As System.Drawing.SolidBrush
        brs = New System.Drawing.SolidBrush(Color.Black)

        ' The label ray is measured clockwise from the top; for example 45 gives 315 degrees,
        ' toward the upper right.
        dTheta = CSng((((270 + m_LabelsPercentageCirclesAngle) * System.Math.PI) / 180.0))

        Dim sgDeltaRad As Single

        rInnerRadius = 0

        ' The inner circle takes precedence over the calm circle, matching PlotWindRose, so the
        ' reference circles share the spokes' starting edge.
        If m_bInnerCircle_Draw = True Then

            rInnerRadius = CSng(rMaxRadPix * m_rInnerCircle_PercentRadius * 0.01)

        ElseIf m_bCalmsCircle = True Then

            rInnerRadius = CSng(rMaxRadPix * 0.1)

        End If

        Dim iPercNumber As Short
        If m_NumberOfCirclesDefined = True Then

            iPercNumber = m_NumberOfCircles

        Else

            ' I plot circles such that their percentages are integers.

            sgPerc = 100
            ' Int truncates; for example 0.15 * 100 / 5 gives 3 circles, and 0.15 * 100 / 4 = 3.75
            ' also gives 3.
            iPercNumber = CShort(Int(m_ScalingFraction * sgPerc / m_DeltaPercent))

            ' Writes the derived count back, overwriting any value set through NumberOfCircles.
            m_NumberOfCircles = iPercNumber

            sgPercTot = 0

            ' Only a warning is shown; the loop below is skipped because the count is not
            ' positive.
            If iPercNumber <= 0 Then

                MessageBox.Show("The step between circles is too big." & vbCrLf & "Max value in a single direction is " & Format(m_PercentMaxLabel, m_PercentLabelFormat),
                                "WindRose PRO",
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Exclamation)

            End If

            ' Exceeding the limit in Circles.iMaxNumberCircles clears the count, so no circles are
            ' drawn at all.
            If iPercNumber > Circles.iMaxNumberCircles Then

                MessageBox.Show("The step between circles is too small." &
                                vbCrLf & "The maximum number of circles that can be plot is " & Circles.iMaxNumberCircles.ToString &
                                vbCrLf & "Cannot plot circles.",
                                "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                m_NumberOfCircles = 0
                iPercNumber = 0

            End If

        End If

        If iPercNumber > 0 Then

            For iInterv = 1 To iPercNumber
                ' With a defined count, circle i sits at 1/i of the span, so circle 1 is
                ' outermost; for example a span of 243 and label 12 give radii 243, 121.5 and 81
                ' above the inner radius, labelled 12.0, 6.0 and 4.0.
                If m_NumberOfCirclesDefined = True Then

                    ' I first compute the radius. Then I don't use it. I compute the radius percentage.
                    sgDeltaRad = (rMaxRadPix - rInnerRadius) / iInterv

                    tmpPerc = m_PercentMaxLabel / iInterv
                    sgPercTot = tmpPerc

                Else

                    ' The percentages should be multiple of 1.
                    sgPercTot = sgPercTot + m_DeltaPercent

                    tmpPerc = sgPercTot / (m_ScalingFraction * sgPerc)
                    sgDeltaRad = (rMaxRadPix - rInnerRadius) * tmpPerc

                End If

                Dim rRad As Single = rInnerRadius + sgDeltaRad
                Dim rWidth As Single = 2 * rRad

                oGraf.DrawEllipse(pPens, m_CentreX - rRad, m_CentreY - rRad, rWidth, rWidth)

                If m_Debug = True Then

                    ' Debug

                    PrintLine(m_FN, String.Empty)
                    PrintLine(m_FN, "Debug CIRCLES")
                    PrintLine(m_FN, "rRadius " & rRad.ToString)
                    PrintLine(m_FN, "Vi " & tmpPerc.ToString)
                    PrintLine(m_FN, "m_DeltaPercent " & m_DeltaPercent.ToString)
                    PrintLine(m_FN, String.Empty)

                End If

                Dim iX, iY As Single
                ' The label's top-left corner is put on the circle where it meets the label ray.
                iX = CSng(m_CentreX + (rInnerRadius + sgDeltaRad) * System.Math.Cos(dTheta))
                iY = CSng(m_CentreY + (rInnerRadius + sgDeltaRad) * System.Math.Sin(dTheta))

                ' Labels use a fixed one-decimal format; m_PercentLabelFormat appears only in the
                ' warning message.
                stri = sgPercTot.ToString("0.0")
                oGraf.DrawString(stri, drwFont, brs, iX, iY)

            Next iInterv

        End If

        pPens.Dispose()
        drwFont.Dispose()
        brs.Dispose()
        oGraf.Dispose()

        pPens = Nothing

        oGraf = Nothing
        brs = Nothing

    End Sub

    ''' <summary>
    ''' Draws optional guide diameters and optional direction labels centred on the circle of radius
    ''' rMaxRadPix.
    ''' </summary>
    Sub PlotCardinalPoints(ByVal oImg As Bitmap, ByVal rMaxRadPix As Single)

        Dim oGraf As Graphics = Graphics.FromImage(oImg)

        Dim drwFont As Font
        Dim FontStyle As System.Drawing.FontStyle
        FontStyle = System.Drawing.FontStyle.Regular

        oGraf.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        If m_bDrawLines = True Then

            Dim pPensCard As New Pen(
                Color.FromArgb(m_LineColor.R, m_LineColor.G, m_LineColor.B))

            Select Case m_LineStyle

                Case "Solid"

                    pPensCard.DashStyle = Drawing2D.DashStyle.Solid

                Case "Dash"

                    pPensCard.DashStyle = Drawing2D.DashStyle.Dash

                Case "Dot"

                    pPensCard.DashStyle = Drawing2D.DashStyle.Dot

                Case "DashDot"

                    pPensCard.DashStyle = Drawing2D.DashStyle.DashDot

                Case "DashDotDot"

                    pPensCard.DashStyle = Drawing2D.DashStyle.DashDotDot

                Case "Custom"

                    pPensCard.DashStyle = Drawing2D.DashStyle.Custom
                    Dim array() As Single = {m_LineDashLength, m_LineSpaceLength, m_LineDashLength, m_LineSpaceLength}
                    pPensCard.DashPattern = array

            End Select

            pPensCard.Width = m_LineWidth

            'We assume the cardinal points can be plot also for full directed rose.

            Dim ArrCardX, ArrCardY As Single

            ' Draw W-E line

            ArrCardX = CSng(rMaxRadPix * System.Math.Cos(CSng(System.Math.PI / 4)))

            ArrCardY = CSng(rMaxRadPix * System.Math.Sin(CSng(System.Math.PI / 4)))


            oGraf.DrawLine(pPensCard, m_CentreX - rMaxRadPix, CSng(m_CentreY), m_CentreX + rMaxRadPix, CSng(m_CentreY))

            ' Draw S-N line

            oGraf.DrawLine(pPensCard, CSng(m_CentreX), m_CentreY - rMaxRadPix, CSng(m_CentreX), m_CentreY + rMaxRadPix)

            oGraf.DrawLine(pPensCard, m_CentreX - ArrCardX, m_CentreY + ArrCardY,
                           m_CentreX + ArrCardX, m_CentreY - ArrCardY)


            oGraf.DrawLine(pPensCard, m_CentreX - ArrCardX, m_CentreY - ArrCardY,
                           m_CentreX + ArrCardX, m_CentreY + ArrCardY)

            pPensCard.Dispose()
            pPensCard = Nothing

        End If

        If m_CardinalPoints = True Then

            If m_CardinalBold = True Then

                ' Combines flags so that bold is added to the regular style rather than replacing
                ' it.
                FontStyle = FontStyle Or Drawing.FontStyle.Bold

            End If

            drwFont = New Font(m_FontName, m_FontSize, FontStyle)

            Dim brs As System.Drawing.SolidBrush
            brs = New System.Drawing.SolidBrush(Color.FromArgb(m_CardinalColor.R, m_CardinalColor.G, m_CardinalColor.B))

            Dim dTheta As Single
            Dim iCard As Short
            Dim dAng As Single
            ' For example 4 labels give 90-degree steps at 270, 360, 450 and 540 degrees: top,
            ' right, bottom and left. With 0 labels the loop does not run.
            dAng = CSng((360 / m_CardinalPointsNumber))
            For iCard = 0 To m_CardinalPointsNumber - 1

                Dim sz As SizeF
                sz = oGraf.MeasureString(m_CardinalLabels(iCard), drwFont)

                dTheta = CSng((((270 + dAng * iCard) * System.Math.PI) / 180.0))

                Dim iX As Single
                Dim iY As Single
                ' Subtracting half the measured size centres each label on the circle, so labels
                ' spill into the 5 percent margins.
                iX = CSng(m_CentreX + rMaxRadPix * System.Math.Cos(dTheta) - sz.Width / 2)
                iY = CSng(m_CentreY + rMaxRadPix * System.Math.Sin(dTheta) - sz.Height / 2)

                oGraf.DrawString(m_CardinalLabels(iCard), drwFont, brs, iX, iY)

            Next iCard

            brs.Dispose()
            drwFont.Dispose()
            brs = Nothing

        End If

        oGraf.Dispose()
        oGraf = Nothing

    End Sub

    ''' <summary>
    ''' Builds the inputs for clsCreateLegend from this plot's colours, interval bounds and
    ''' per-class percentages, runs its Plot method, and returns the bitmap through bmLegend only
    ''' when the legend is shown in the image.
    ''' </summary>
    Private Sub PlotLegend(ByRef bmLegend As Bitmap)

        ' It calls a class (clsCreateLegend), which returns a bitmap (bmLegend).
        ' It will not be used if the user decides to save it in a 
        ' separate file.

        Try

            Dim oCL As New clsCreateLegend

            Dim iInterv As Short

            ' Boundaries corresponding to the number of speeds.

            ' I need to introduce aLower, aUpper and aBrushColors in such a way to use 
            ' the values currently adopted to plot the figure

            Dim lFillColors(iIntervals - 1) As modDichiarazioni.RGB_Tern_str
            ' iIntervals sets the legend level count, so m_WindColors, m_WSLower and m_WSUpper
            ' need at least that many entries.
            Dim lOutlineColors(iIntervals - 1) As modDichiarazioni.RGB_Tern_str

            For iInterv = 0 To iIntervals - 1

                lFillColors(iInterv) = m_WindColors(iInterv)
                ' Each level uses its wind colour for both fill and outline, so the squares look
                ' solid.
                lOutlineColors(iInterv) = m_WindColors(iInterv)

            Next iInterv

            oCL.sFileBMP = m_LegendFile
            oCL.WantBitmap = m_ShowLegend

            oCL.rSquareSize = m_SquareSize

            'This is the distance betweenthe rectangle filled with color and
            ' the writing of the interval
            oCL.rDistLab = 1.5

            If m_LegendFile <> String.Empty Then

                ' A separate legend file is offset horizontally by one square size; the legend
                ' pasted into the plot starts at X 0.
                oCL.rX = m_SquareSize

            Else

                oCL.rX = 0

            End If

            oCL.rY = 0

            oCL.iLevelsNumber = CShort(iIntervals)

            oCL.BackColor = m_BackgroundColor

            oCL.bFntBold = False
            oCL.bFntItalic = False
            oCL.bFntUnderline = False

            oCL.bUseSingleColor = True
            oCL.iFntSize = m_FontSize

            oCL.lFillColors = lFillColors
            oCL.lOutlineColors = lOutlineColors

            oCL.iThickness = 2

            ' The legend class takes colours as OLE values, so Color.Black is converted with
            ' ColorTranslator.ToOle.
            oCL.lFntColor = ColorTranslator.ToOle(Color.Black)
            oCL.lLabelColors = lOutlineColors

            oCL.lSingleColor = ColorTranslator.ToOle(Color.Black)

            oCL.sFntName = m_FontName

            Dim lsti(0) As String

            For iInterv = 0 To 0

                ' A single title line taken from LegendaPlot.sTitolo.
                lsti(iInterv) = LegendaPlot.sTitolo

            Next iInterv

            oCL.sTitle = lsti
            oCL.iTitles = 1

            Dim sLabels(iIntervals - 1) As String

            oCL.bFill = True
            oCL.bOutline = True

            For iInterv = 0 To iIntervals - 1

                ' Captions use the default numeric text of each bound, for example "0.5 - 2".
                sLabels(iInterv) = m_WSLower(iInterv).ToString & " - " & m_WSUpper(iInterv).ToString

            Next iInterv

            oCL.sLevelCaptions = sLabels

            ' We need to compute the different percentages.
            ' Each speed interval has its own percentage.

            Dim dPercentage() As Single
            ' Sized by m_iSpeeds, while the colours and captions are sized by iIntervals.
            ReDim dPercentage(m_iSpeeds - 1)

            If m_ShowLegendPercentages = True Then

                For iSpeed As Short = 0 To m_iSpeeds - 1

                    Dim dInterv As Single
                    dInterv = 0

                    For iDirection As Short = 0 To m_iDirections - 1

                        dInterv += m_JointOccurrencies(iDirection, iSpeed)

                    Next

                    ' Column sum across directions as a percentage of all data; for example 250 of
                    ' 1000 gives 25.
                    dPercentage(iSpeed) = dInterv / m_DataNumber * 100

                Next

            Else

                For iSpeed As Short = 0 To m_iSpeeds - 1

                    ' Zeros are passed when percentages are off, so the array passed to the legend
                    ' always has m_iSpeeds entries.
                    dPercentage(iSpeed) = 0


                Next

            End If

            oCL.ShowPercentages = m_ShowLegendPercentages
            oCL.Percentages = dPercentage
            oCL.Decimals = m_LegendDecimals

            oCL.Plot()

            ' When only a legend file is requested, the bitmap is not taken and bmLegend keeps the
            ' caller's value.
            If m_ShowLegend = True Then

                bmLegend = oCL.Bitmap

            End If

            If oCL IsNot Nothing Then

                oCL = Nothing

            End If
        Catch ex As Exception

            ' Any failure leaves bmLegend unassigned, so PlotWindRose draws no legend and still
            ' lays out the notes.
            IssueErrorMessage("Error creating the plot legend." & vbCrLf & ex.Message)

            Exit Sub

        End Try

    End Sub

End Class
