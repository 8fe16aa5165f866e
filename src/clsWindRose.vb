' Renders wind data as polar charts on a Bitmap, in one of three forms: stacked speed-class wedges
' per direction (PlotWindRose), overlaid maximum, mean, minimum and percentile wedges
' (PlotMinMaxMean), or single observations as markers or centre-to-point lines (PlotRawData).
' Callers fill the private state through the properties and call Initialise to take the centre and
' fixed radius from the PictureBox client area; for the stacked rose they call GetRadiuses before
' PlotWindRose. Each plot method opens its own Graphics on m_Image and, depending on DrawAbove,
' calls PlotPercentageCircles and PlotCardinalPoints before or after the data, so the grid sits
' under or over it. Those helpers share m_Scale, m_MaxRadiusPix and the centre with the plot
' methods, and all three plot methods set the EnableZoomIn and EnableZoomOut flags from a pixel
' radius. Direction 0 is drawn at the top and directions run clockwise.
Option Explicit On

Imports System.Drawing.Drawing2D

''' <summary>
''' Only the array setters check their input, and the four mode setters and speed-array setters do
''' extra work; every other setter stores its value as given, so ranges and call order are left to
''' the caller.
''' </summary>
Friend Class clsWindRose
#Region "Private variables"


#Region "Windrose Display Properties"

    '************** Disegno *******************
    'Form e Immagine in cui fare il disegno
    Private m_picWR As PictureBox 'Form in cui si trova la bitmap
    ''' <summary>
    ''' The bitmap every drawing method writes into through Graphics.FromImage; it must be assigned
    ''' through Img before any Plot method runs.
    ''' </summary>
    Private m_Image As Bitmap 'l'immagine da usare
    'Bordi della rosa dei venti
    Private m_bOutline As Boolean 'Specifica se fare o meno il contorno dei settori
    Private m_OutlineColor As RGB_Tern_str 'Colore dei contorni
    Private m_OutlineWidth As Byte 'Larghezza del contorno
    'Colore dello sfondo
    Private m_BackgroundColor As RGB_Tern_str 'Colore dello sfondo

    '************** Dati della rosa ***********
    Private m_iDirections As Short
    ''' <summary>
    ''' Number of speed classes; it bounds the class loops in GetRadiuses, PlotWindRose and
    ''' PlotRawData, so WindColors, WSLower, WSUpper and the second dimension of JointOccurrencies
    ''' need at least this many entries.
    ''' </summary>
    Private m_iSpeeds As Short

    '************ Ordine di plotting **********
    Private m_bDrawAbove As Boolean 'direzione di plotting del cerchio ; True = above / False = below

    '************ Percent Circles *************
    Private m_PercentCircles As Boolean 'Indica se plottare o meno i cerchi
    ''' <summary>
    ''' When True, PlotPercentageCircles draws exactly m_NumberOfCircles circles; when False it
    ''' derives the count from m_PercentMaxLabel and m_DeltaPercent and overwrites
    ''' m_NumberOfCircles.
    ''' </summary>
    Private m_NumberOfCirclesDefined As Boolean
    Private m_NumberOfCircles As Short
    ''' <summary>
    ''' Step between automatically placed circles; for the wind rose it is compared with
    ''' m_PercentMaxLabel multiplied by 100, for the other plots with m_PercentMaxLabel itself.
    ''' </summary>
    Private m_DeltaPercent As Single
    Private m_PercentCirclesColor As RGB_Tern_str 'Colore dei cerchi
    ''' <summary>
    ''' Format string passed to Format for every circle label and for the value shown in the
    ''' step-too-big message.
    ''' </summary>
    Private m_PercentLabelFormat As String
    '********* Data Setup ***********
    Private m_WindRose As Boolean
    ''' <summary>
    ''' The four mode flags pick what PlotRawData draws (markers for m_RawData, lines for
    ''' m_Spaghetti) and whether PlotPercentageCircles uses the wind-rose percent scaling.
    ''' </summary>
    Private m_RawData As Boolean
    Private m_Spaghetti As Boolean
    Private m_MinMaxMean As Boolean

#Region "Generic Title Variables"
    Private m_ShowTitle As Boolean
    Private m_ShowSubTitle As Boolean
    Private m_ShowLegend As Boolean
#End Region


#End Region
    Private m_iRoseType As Short ' 0=> bihourly, 1=>standard

    'clsTransform Database
    Private m_CentreX As Short
    ''' <summary>
    ''' Centre in client pixels, written only by Initialise; every wedge, marker, circle and label
    ''' is positioned relative to it.
    ''' </summary>
    Private m_CentreY As Short

    ''' <summary>
    ''' Pixel radius of the outermost ring. PlotWindRose and PlotPercentageCircles both assign it,
    ''' and PlotCardinalPoints reads whatever value was written last to size its lines and place its
    ''' labels.
    ''' </summary>
    Private m_MaxRadiusPix As Integer
    ''' <summary>
    ''' Largest per-direction total found by GetRadiuses, in the same units as JointOccurrencies;
    ''' multiplied by m_Scale it gives pixels.
    ''' </summary>
    Private m_MaxRadius As Single

    ''' <summary>
    ''' Count of calm observations; divided by m_DataNumber it gives the fraction printed inside the
    ''' calms disc.
    ''' </summary>
    Private m_CalmsNumber As Integer
    Private m_bCalmsCircle As Boolean
    Private m_CalmsColor As RGB_Tern_str
    ''' <summary>
    ''' Calms fraction, not a percentage: 50 calms out of 1000 observations store 0.05, which the
    ''' "0.0%" format prints as 5.0%.
    ''' </summary>
    Private m_PercentCalms As Single

    ''' <summary>
    ''' Total observation count. It divides the calms count, gives the percent factor 100 /
    ''' m_DataNumber, and bounds the raw-data loop, so DataSpeeds, DataDirections and ThirdVariable
    ''' need at least this many entries.
    ''' </summary>
    Private m_DataNumber As Integer

    'clsDefineParam Database
    Private m_Radiuses() As Single
    Private m_WindColors() As RGB_Tern_str 'Custom wind colors
    ''' <summary>
    ''' Indexed (direction, speed class). GetRadiuses sums each row into m_Radiuses, and
    ''' PlotWindRose subtracts the entries one class at a time from the outer end to find each
    ''' band's inner edge.
    ''' </summary>
    Private m_JointOccurrencies(,) As Single
    'Data Plot
    Private m_DataSpeeds() As Single ' Actual sigle-point wind data speeds
    Private m_DataDirections() As Single ' Actual sigle-point wind data directions
    ''' <summary>
    ''' Lower class bounds, indexed by speed class; together with m_WSUpper each class is the
    ''' half-open range lower &lt;= value &lt; upper.
    ''' </summary>
    Private m_WSLower() As Single
    ''' <summary>
    ''' Upper class bounds; a value equal to a class's upper bound falls into the next class, or
    ''' into none if it is the last bound.
    ''' </summary>
    Private m_WSUpper() As Single

    'Percentage Circles
    Private m_LabelsPercentageCirclesAngle As Single
    ''' <summary>
    ''' Value assigned to the outermost percentage circle; PlotRawData's fixed-size scale and the
    ''' circles in PlotMinMaxMean and PlotRawData use it as the full radius.
    ''' </summary>
    Private m_PercentMaxLabel As Single

    Private m_CardinalLabels() As String
    Private m_CardinalPointsNumber As Short 'Numero dei punti cardinali

    ''' <summary>
    ''' Filled by PlotPercentageCircles with each circle's pixel distance beyond the inner radius,
    ''' one entry per circle; the caller must size it for the number of circles drawn.
    ''' </summary>
    Private m_PercentRadiuses() As Single
    ''' <summary>
    ''' Label value of the circle at the same index in m_PercentRadiuses.
    ''' </summary>
    Private m_PercentRadiusesValues() As Single
    'Dimensione degli archi
    Private m_ArcAngle As Double 'Angolo di un singolo arco
    ''' <summary>
    ''' Indexed (speed class, direction), the reverse of m_JointOccurrencies; PlotWindRose writes
    ''' the final pixel radius of every wedge it visits.
    ''' </summary>
    Private m_ArcRadiusPixels(,) As Single 'raggi degli archi in PIXEL
    ''' <summary>
    ''' Same (speed class, direction) layout holding each wedge's start angle in degrees;
    ''' PlotMinMaxMean writes only row 0.
    ''' </summary>
    Private m_ArcInitAngle(,) As Double 'Angolo iniziale di plot dell'arco
    Private m_Width As Byte 'Spessore della linea della circonferenza
    Private m_Style As String 'Stile della linea
    Private m_SpaceLength As Byte 'Lunghezza dello spazio nella custom dash line
    Private m_DashLength As Byte 'Lunghezza della dash nella custom dash line


    Private m_PercentageSize As Byte 'Size of percentage circles' labels
    '******* Inner circle ********
    Private m_bInnerCircle_Draw As Boolean 'indica se disegnare il cerchio interno
    Private m_lInnerCircle_BorderColor As RGB_Tern_str
    Private m_lInnerCircle_FillColor As RGB_Tern_str
    ''' <summary>
    ''' For example, 15 makes the inner disc 15% of the outer pixel radius, and wedges are squeezed
    ''' into the ring between that disc and the outer edge.
    ''' </summary>
    Private m_rInnerCircle_PercentRadius As Single 'In percent (0-->100)


    'Variabile dati di terzo ordine
    Private m_bUseThirdVariable As Boolean
    ''' <summary>
    ''' Per-observation values aligned by index with DataSpeeds; when m_bUseThirdVariable is on they
    ''' choose the colour class and marker size, while position still comes from speed and
    ''' direction.
    ''' </summary>
    Private m_ThirdVariable() As Single


    'Caratteristiche deilo zoom
    Private m_Scale As Single 'resolution of windrose (like zoom)
    ''' <summary>
    ''' When set and fixed size is off, wind-rose counts are multiplied by 100 / m_DataNumber before
    ''' drawing, so 1000 observations give a factor of 0.1.
    ''' </summary>
    Private m_ScalePercent As Boolean
    Private m_bUseFixedSize As Boolean 'se si vuole che il raggio minimo sia FixedSize
    ''' <summary>
    ''' Half the square side computed in Initialise; it is the outer pixel radius whenever
    ''' m_bUseFixedSize is set.
    ''' </summary>
    Private m_FixedSize As Single
    ''' <summary>
    ''' The two zoom flags are outputs only: each plot method recomputes them, and fixed-size mode
    ''' turns both off.
    ''' </summary>
    Private m_EnableZoomIn As Boolean
    Private m_EnableZoomOut As Boolean

    'clsControlBox database

    Private Const rMinRad As Single = 50
    ''' <summary>
    ''' Pixel bounds for the zoom flags: an outer radius under 50 turns zoom out off, one over 5000
    ''' turns zoom in off.
    ''' </summary>
    Private Const rMaxRad As Single = 5000

    'Linee cardinali
    Private m_CardinalPoints As Boolean  'Indica se plottare o meno i punti cardinali
    'Colori e caratteri di nord e sud
    Private m_CardinalColor As RGB_Tern_str
    Private m_CardinalSize As Byte
    Private m_CardinalBold As Boolean
    'Parametri delle line cardinali
    Private m_bDrawLines As Boolean
    Private m_LineWidth As Byte
    Private m_LineStyle As String
    Private m_LineSpaceLength As Byte
    Private m_LineDashLength As Byte
    Private m_LineColor As RGB_Tern_str

    'Variables for minmaxmean plot
    Private m_PlotMin As Boolean
    Private m_PlotMax As Boolean
    Private m_PlotMean As Boolean
    Private m_PlotPercentile As Boolean

    ''' <summary>
    ''' The four maxima are recomputed whenever the matching speed array is assigned and are never
    ''' below 0.
    ''' </summary>
    Private m_MaxMinimumSpeeds As Single
    Private m_MinimumSpeeds() As Single
    Private m_MaxMaximumSpeeds As Single
    Private m_MaximumSpeeds() As Single
    Private m_MaxMeanSpeeds As Single
    Private m_MeanSpeeds() As Single
    Private m_MaxPercentileSpeeds As Single
    Private m_PercentileSpeeds() As Single

    Private m_MinimumColor As RGB_Tern_str
    Private m_MeanColor As RGB_Tern_str
    Private m_MaximumColor As RGB_Tern_str
    Private m_PercentileColor As RGB_Tern_str

    'Variabili per il raw data
    Private m_PointSize As Short
    Private m_PointFill As Boolean 'Binary
    Private m_PointSizeFixed As Boolean 'Binary
    ''' <summary>
    ''' Multiplier from speed, or third-variable value, to marker diameter in pixels when the size
    ''' is not fixed; a speed of 6 with scale 2 gives a 12-pixel marker.
    ''' </summary>
    Private m_PointScale As Single


#End Region


#Region "Set : Function to assign to private variables"

    Public WriteOnly Property Outline() As Boolean
        Set(ByVal value As Boolean)
            m_bOutline = value
        End Set
    End Property

    Public WriteOnly Property OutlineWidth() As Byte
        Set(ByVal value As Byte)
            m_OutlineWidth = value
        End Set
    End Property

    Public WriteOnly Property OutlineColor() As RGB_Tern_str
        Set(ByVal value As RGB_Tern_str)
            m_OutlineColor = value
        End Set
    End Property

    Public ReadOnly Property EnableZoomIn() As Boolean
        Get
            Return m_EnableZoomIn
        End Get
    End Property

    Public ReadOnly Property EnableZoomOut() As Boolean
        Get
            Return m_EnableZoomOut
        End Get
    End Property
    'Variabili relative ai cardinali

    Public WriteOnly Property CardinalPoints() As Boolean
        Set(ByVal Value As Boolean)
            m_CardinalPoints = Value
        End Set
    End Property

    Public WriteOnly Property CardinalBold() As Boolean
        Set(ByVal Value As Boolean)
            m_CardinalBold = Value
        End Set
    End Property

    Public WriteOnly Property CardinalColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_CardinalColor = Value
        End Set
    End Property

    Public WriteOnly Property CardinalSize() As Byte
        Set(ByVal Value As Byte)
            m_CardinalSize = Value
        End Set
    End Property

    Public WriteOnly Property CardinalLabels() As String()
        Set(ByVal Value As String())
            ' IsArray is False for Nothing, so passing Nothing shows the error box and keeps the
            ' previous array; every array setter below uses the same check.
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.CardinalLabels: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_CardinalLabels = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of labels PlotCardinalPoints spreads evenly around the rose, starting at the top;
    ''' CardinalLabels must hold at least this many strings.
    ''' </summary>
    Public WriteOnly Property CardinalPointsNumber() As Short
        Set(ByVal value As Short)
            m_CardinalPointsNumber = value
        End Set
    End Property

    Public WriteOnly Property bDrawLines() As Boolean
        Set(ByVal Value As Boolean)
            m_bDrawLines = Value
        End Set
    End Property

    Public WriteOnly Property LineWidth() As Byte
        Set(ByVal Value As Byte)
            m_LineWidth = Value
        End Set
    End Property


    Public WriteOnly Property LineDashLength() As Byte
        Set(ByVal Value As Byte)
            m_LineDashLength = Value
        End Set
    End Property

    Public WriteOnly Property LineSpaceLength() As Byte
        Set(ByVal Value As Byte)
            m_LineSpaceLength = Value
        End Set
    End Property

    Public WriteOnly Property LineStyle() As String
        Set(ByVal Value As String)
            m_LineStyle = Value
        End Set
    End Property

    Public WriteOnly Property LineColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_LineColor = Value
        End Set
    End Property

'*************** clsPercentCircles "Set" *************
    Public WriteOnly Property bUseFixedSize() As Boolean 'usato da frmLegend
        Set(ByVal Value As Boolean)
            m_bUseFixedSize = Value
        End Set
    End Property

    Public WriteOnly Property Width() As Byte
        Set(ByVal Value As Byte)
            m_Width = Value
        End Set
    End Property

    Public WriteOnly Property DashLength() As Byte
        Set(ByVal Value As Byte)
            m_DashLength = Value
        End Set
    End Property

    Public WriteOnly Property SpaceLength() As Byte
        Set(ByVal Value As Byte)
            m_SpaceLength = Value
        End Set
    End Property
    
    Public WriteOnly Property Style() As String
        Set(ByVal Value As String)
            m_Style = Value
        End Set
    End Property

    ''' <summary>
    ''' The plot methods draw into this bitmap in place; nothing in this class hands it to m_picWR,
    ''' so showing the result is up to the caller.
    ''' </summary>
    Public Property Img() As System.Drawing.Bitmap
        Get
            Return m_Image
        End Get
        Set(ByVal Value As Bitmap)
            m_Image = Value
        End Set
    End Property

    Public WriteOnly Property bUseThirdVariable() As Boolean
        Set(ByVal Value As Boolean)
            m_bUseThirdVariable = Value
        End Set
    End Property

    Public WriteOnly Property ThirdVariable() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.ThirdVariable: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_ThirdVariable = Value
        End Set
    End Property

    Public WriteOnly Property bInnerCircleDraw() As Boolean
        Set(ByVal Value As Boolean)
            m_bInnerCircle_Draw = Value
        End Set
    End Property

    Public WriteOnly Property lInnerCircleBorderColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lInnerCircle_BorderColor = Value
        End Set
    End Property

    Public WriteOnly Property lInnerCircleFillColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lInnerCircle_FillColor = Value
        End Set
    End Property

    Public WriteOnly Property rInnerCirclePercentRadius() As Single
        Set(ByVal Value As Single)
            m_rInnerCircle_PercentRadius = Value
        End Set
    End Property

    Public WriteOnly Property PercentageSize() As Byte
        Set(ByVal Value As Byte)
            m_PercentageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Pixels per data unit. In fixed-size mode PlotWindRose and PlotRawData always overwrite it,
    ''' and PlotMinMaxMean does when one series is enabled, so a value set here only holds reliably
    ''' when bUseFixedSize is False.
    ''' </summary>
    Public WriteOnly Property rScale() As Single
        Set(ByVal Value As Single)
            m_Scale = Value
        End Set
    End Property

    Public WriteOnly Property bScalePercent() As Boolean
        Set(ByVal Value As Boolean)
            m_ScalePercent = Value
        End Set
    End Property

    '*************** clsTransform "Set" *************
    Public ReadOnly Property CentreX() As Single
        Get
            Return m_CentreX
        End Get
    End Property

    Public ReadOnly Property CentreY() As Single
        Get
            Return m_CentreY
        End Get
    End Property

    ''' <summary>
    ''' Set this before any of the four speed-array setters, which read that many entries to find
    ''' their maxima.
    ''' </summary>
    Public Property Directions() As Short
        Get
            Return m_iDirections
        End Get
        Set(ByVal Value As Short)
            m_iDirections = Value
        End Set
    End Property

    ''' <summary>
    ''' Speeds must match the class count used to build JointOccurrencies, WindColors and the class
    ''' bounds.
    ''' </summary>
    Public WriteOnly Property Speeds() As Short
        Set(ByVal Value As Short)
            m_iSpeeds = Value
        End Set
    End Property

    Public WriteOnly Property CalmsCircle() As Boolean
        Set(ByVal Value As Boolean)
            m_bCalmsCircle = Value
        End Set
    End Property

    Public WriteOnly Property DrawAbove() As Boolean
        Set(ByVal Value As Boolean)
            m_bDrawAbove = Value
        End Set
    End Property

    Public WriteOnly Property PercentCircles() As Boolean
        Set(ByVal Value As Boolean)
            m_PercentCircles = Value
        End Set
    End Property

    'Setup dei dati
    Public WriteOnly Property WindRose() As Boolean
        Set(ByVal value As Boolean)
            m_WindRose = value
            ' The modes stay exclusive only when one is switched on: True clears the other three,
            ' False clears nothing, so all four can end up False.
            If m_WindRose Then
                m_RawData = False
                m_Spaghetti = False
                m_MinMaxMean = False
            End If
        End Set
    End Property

    Public WriteOnly Property RawData() As Boolean
        Set(ByVal value As Boolean)
            m_RawData = value
            If m_RawData Then
                m_WindRose = False
                m_Spaghetti = False
                m_MinMaxMean = False
            End If
        End Set
    End Property

    Public WriteOnly Property Spaghetti() As Boolean
        Set(ByVal value As Boolean)
            m_Spaghetti = value
            If m_Spaghetti Then
                m_WindRose = False
                m_RawData = False
                m_MinMaxMean = False
            End If

        End Set
    End Property

    Public WriteOnly Property MinMaxMean() As Boolean
        Set(ByVal value As Boolean)
            m_MinMaxMean = value
            If m_MinMaxMean Then
                m_WindRose = False
                m_Spaghetti = False
                m_RawData = False
            End If
        End Set
    End Property

    'Parametri del plot minmaxmean
    Public WriteOnly Property PlotMin() As Boolean
        Set(ByVal value As Boolean)
            m_PlotMin = value
        End Set
    End Property
    Public WriteOnly Property PlotMax() As Boolean
        Set(ByVal value As Boolean)
            m_PlotMax = value
        End Set
    End Property
    Public WriteOnly Property PlotMean() As Boolean
        Set(ByVal value As Boolean)
            m_PlotMean = value
        End Set
    End Property
    Public WriteOnly Property PlotPercentile() As Boolean
        Set(ByVal value As Boolean)
            m_PlotPercentile = value
        End Set
    End Property

    Public WriteOnly Property MinimumSpeeds() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindRose.MinimumSpeeds: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_MinimumSpeeds = value
            ' Starting from 0 means negative speeds never raise the maximum; values 3, 7, 2 over
            ' three directions give 7.
            m_MaxMinimumSpeeds = 0
            ' Only the first m_iDirections entries are read, so Directions must already be set and
            ' the array must be at least that long; extra entries are ignored.
            For i As Integer = 0 To m_iDirections - 1
                m_MaxMinimumSpeeds = Math.Max(m_MaxMinimumSpeeds, value(i))
            Next
        End Set
    End Property
    Public WriteOnly Property MaximumSpeeds() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindRose.MaximumSpeeds: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_MaximumSpeeds = value
            m_MaxMaximumSpeeds = 0
            For i As Integer = 0 To m_iDirections - 1
                m_MaxMaximumSpeeds = Math.Max(m_MaxMaximumSpeeds, value(i))
            Next
        End Set
    End Property
    Public WriteOnly Property MeanSpeeds() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindRose.MeanSpeeds: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_MeanSpeeds = value
            m_MaxMeanSpeeds = 0
            For i As Integer = 0 To m_iDirections - 1
                m_MaxMeanSpeeds = Math.Max(m_MaxMeanSpeeds, value(i))
            Next
        End Set
    End Property
    Public WriteOnly Property PercentileSpeeds() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindRose.PercentileSpeeds: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_PercentileSpeeds = value
            m_MaxPercentileSpeeds = 0
            For i As Integer = 0 To m_iDirections - 1
                m_MaxPercentileSpeeds = Math.Max(m_MaxPercentileSpeeds, value(i))
            Next
        End Set
    End Property

    Public ReadOnly Property MaxMinimumSpeeds() As Single
        Get
            Return m_MaxMinimumSpeeds
        End Get
    End Property
    Public ReadOnly Property MaxMeanSpeeds() As Single
        Get
            Return m_MaxMeanSpeeds
        End Get
    End Property
    Public ReadOnly Property MaxMaximumSpeeds() As Single
        Get
            Return m_MaxMaximumSpeeds
        End Get
    End Property
    Public ReadOnly Property MaxPercentileSpeeds() As Single
        Get
            Return m_MaxPercentileSpeeds
        End Get
    End Property

    Public WriteOnly Property MinimumColor() As RGB_Tern_str
        Set(ByVal value As RGB_Tern_str)
            m_MinimumColor = value
        End Set
    End Property
    Public WriteOnly Property MeanColor() As RGB_Tern_str
        Set(ByVal value As RGB_Tern_str)
            m_MeanColor = value
        End Set
    End Property
    Public WriteOnly Property MaximumColor() As RGB_Tern_str
        Set(ByVal value As RGB_Tern_str)
            m_MaximumColor = value
        End Set
    End Property
    Public WriteOnly Property PercentileColor() As RGB_Tern_str
        Set(ByVal value As RGB_Tern_str)
            m_PercentileColor = value
        End Set
    End Property

    Public WriteOnly Property ShowTitle() As Boolean
        Set(ByVal Value As Boolean)
            m_ShowTitle = Value
        End Set
    End Property

    Public WriteOnly Property ShowSubTitle() As Boolean
        Set(ByVal Value As Boolean)
            m_ShowSubTitle = Value
        End Set
    End Property

    Public WriteOnly Property ShowLegend() As Boolean
        Set(ByVal Value As Boolean)
            m_ShowLegend = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialise reads this box's client size and sets its colour and visibility, so it must be
    ''' assigned first.
    ''' </summary>
    Public WriteOnly Property PicWR() As PictureBox
        Set(ByVal Value As PictureBox)
            m_picWR = Value
        End Set
    End Property

    ''' <summary>
    ''' 0 selects the bihourly layout in PlotWindRose and PlotMinMaxMean, where each wedge spans
    ''' half its sector; any other value fills the whole sector.
    ''' </summary>
    Public WriteOnly Property RoseType() As Short
        Set(ByVal Value As Short)
            m_iRoseType = Value
        End Set
    End Property




'************ clsDefineParam "Set" *******************

    Public WriteOnly Property CalmsColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_CalmsColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Expected as (direction, speed class), at least Directions by Speeds.
    ''' </summary>
    Public WriteOnly Property JointOccurrencies() As Single(,)
        Set(ByVal Value As Single(,))
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.JointOccurrencies: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_JointOccurrencies = Value
        End Set
    End Property
    ''' <summary>
    ''' One colour per speed class, looked up by class index in PlotWindRose and PlotRawData.
    ''' </summary>
    Public WriteOnly Property WindColors() As RGB_Tern_str()
        Set(ByVal Value As RGB_Tern_str())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.WindColors: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WindColors = Value
        End Set
    End Property

    Public Property CalmsNumber() As Integer
        Get
            Return m_CalmsNumber
        End Get
        Set(ByVal Value As Integer)
            m_CalmsNumber = Value
        End Set
    End Property

    Public Property DataNumber() As Integer
        Get
            Return m_DataNumber
        End Get
        Set(ByVal Value As Integer)
            m_DataNumber = Value
        End Set
    End Property

    Public WriteOnly Property PercentCirclesColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_PercentCirclesColor = Value
        End Set
    End Property

    'Variabili per il raw data
    Public WriteOnly Property PointFill() As Boolean
        Set(ByVal value As Boolean)
            m_PointFill = value
        End Set
    End Property
    Public WriteOnly Property PointSizeFixed() As Boolean
        Set(ByVal value As Boolean)
            m_PointSizeFixed = value
        End Set
    End Property
    Public WriteOnly Property PointScale() As Single
        Set(ByVal value As Single)
            m_PointScale = value
        End Set
    End Property

    Public WriteOnly Property PointSize() As Short
        Set(ByVal value As Short)
            m_PointSize = value
        End Set
    End Property

    'Variables to plot % circles
    Public WriteOnly Property LabelsPercentageCirclesAngle() As Single
        Set(ByVal value As Single)
            m_LabelsPercentageCirclesAngle = value
        End Set
    End Property
    Public WriteOnly Property NumberOfCirclesDefined() As Boolean
        Set(ByVal value As Boolean)
            m_NumberOfCirclesDefined = value
        End Set
    End Property
    ''' <summary>
    ''' Used only when NumberOfCirclesDefined is True; otherwise PlotPercentageCircles replaces it
    ''' with its own count.
    ''' </summary>
    Public WriteOnly Property NumberOfCircles() As Short
        Set(ByVal value As Short)
            m_NumberOfCircles = value
        End Set
    End Property
    Public WriteOnly Property DeltaPercent() As Single
        Set(ByVal value As Single)
            m_DeltaPercent = value
        End Set
    End Property
    Public WriteOnly Property PercentLabelFormat() As String
        Set(ByVal value As String)
            m_PercentLabelFormat = value
        End Set
    End Property

    Public WriteOnly Property PercentMaxLabel() As Single
        Set(ByVal value As Single)
            m_PercentMaxLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the largest direction total from the latest GetRadiuses call, in data units.
    ''' </summary>
    Public ReadOnly Property MaxRadius() As Single
        Get
            Return m_MaxRadius
        End Get
    End Property

    ''' <summary>
    ''' Directions in degrees, paired by index with DataSpeeds; 0 is drawn at the top and angles
    ''' grow clockwise.
    ''' </summary>
    Public WriteOnly Property DataDirections() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.DataDirections: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_DataDirections = Value
        End Set
    End Property

    Public WriteOnly Property DataSpeeds() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.DataSpeeds: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_DataSpeeds = Value
        End Set
    End Property

    Public WriteOnly Property WSLower() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.WSLower: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WSLower = Value
        End Set
    End Property

    Public WriteOnly Property WSUpper() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.WSUpper: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WSUpper = Value
        End Set
    End Property

    Public WriteOnly Property BackgroundColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_BackgroundColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The caller supplies this storage and PlotPercentageCircles writes into it, so it must be at
    ''' least as long as the number of circles drawn.
    ''' </summary>
    Public WriteOnly Property rPercentRadiuses() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.rPercentRadiuses: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_PercentRadiuses = Value
        End Set
    End Property

    Public WriteOnly Property rPercentRadiusesValues() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.rPercentRadiusesValues: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_PercentRadiusesValues = Value
        End Set
    End Property
    'Arc Size

    Public WriteOnly Property rArcRadiusPixels() As Single(,)
        Set(ByVal Value As Single(,))
            ' Supplies the (speed class, direction) array PlotWindRose fills with wedge radii; it
            ' must be at least Speeds by Directions.
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.rArcRadiusPixels: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_ArcRadiusPixels = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the (speed class, direction) array of wedge start angles written by PlotWindRose
    ''' and, in row 0 only, by PlotMinMaxMean.
    ''' </summary>
    Public WriteOnly Property dArcInitAngle() As Double(,)
        Set(ByVal Value As Double(,))
            If Not IsArray(Value) Then
                MessageBox.Show("clsWindRose.dArcInitAngle: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_ArcInitAngle = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Fits the rose into the picture box: it takes 95% of each client dimension, uses the smaller
    ''' one as the fixed-size diameter and places the centre. It must run after PicWR is set and
    ''' before any plot method, since all drawing is measured from the centre and fixed-size mode
    ''' depends on m_FixedSize.
    ''' </summary>
    Public Sub Initialise()
        ' 0.95 leaves a 5% margin in each dimension so the outer ring and labels do not touch the
        ' box edge.
        Const dBasicMargin As Single = 0.95
        Dim rSquareSide As Single

        With m_picWR
            ' Only the box colour; the bitmap's own background comes from BackgroundColor in
            ' PlotWindRose.
            .BackColor = Color.White
            Dim rWidth As Single
            Dim rheight As Single

            rWidth = (.ClientRectangle.Width) * dBasicMargin
            rheight = .ClientRectangle.Height * dBasicMargin
            ' The square side is the smaller of the two reduced sizes; a 400 x 300 client area
            ' gives 380 and 285, so the side is 285 and m_FixedSize becomes 142.5.
            If rWidth <= rheight Then rSquareSide = rWidth
            If rWidth > rheight Then rSquareSide = rheight

            'Raggio cerchio tutto dentro in Pixel e diametro dei cerchi percentuali quando usati fuori
            m_FixedSize = rSquareSide / 2

            'Coordinate del centro della circonferenza
            m_CentreX = CShort(.ClientRectangle.Width * (1 - dBasicMargin) / 2 + rWidth / 2)
            ' Both centre coordinates reduce to half the client size: for 400 x 300, X = 10 + 190
            ' = 200 and Y = 7.5 + 142.5 = 150, so the margin only shrinks the radius and never
            ' shifts the centre; CShort rounds to whole pixels.
            m_CentreY = CShort(.ClientRectangle.Height * (1 - dBasicMargin) / 2 + rheight / 2)
        End With

        m_picWR.Visible = True
        m_picWR.Refresh()
    End Sub

    ''' <summary>
    ''' Hide and Show act on the box passed in, not on m_picWR.
    ''' </summary>
    Public Sub Hide(ByRef PicWR As PictureBox)
        PicWR.Visible = False
    End Sub
    Public Sub Show(ByRef PicWR As PictureBox)
        PicWR.Visible = True
    End Sub

    ''' <summary>
    ''' Draws the stacked rose: for each direction it draws one wedge per speed class, the outermost
    ''' first at the full direction total, then shrinks the radius by each class's count so later,
    ''' smaller wedges paint over the inner part of earlier ones. It needs GetRadiuses to have
    ''' filled m_Radiuses and m_MaxRadius, plus m_Image, WindColors, JointOccurrencies and both arc
    ''' arrays. The bitmap is cleared first, so anything drawn earlier is lost.
    ''' </summary>
    Public Sub PlotWindRose()
        Dim i As Short
        Dim j As Short
        Dim iMult As Short
        Dim rSecAngle As Double
        Dim rArcAngle As Double
        Dim rHalfArcAngle As Double

        'Declaration of the local variables
        Dim rr As Single
        Dim rRadiusPixels As Single
        Dim dAngle As Double
        Dim rCircleCentreX As Single
        Dim rCircleCentreY As Single
        Dim rCircleRadius As Single
        Dim FontStyle1 As FontStyle = New FontStyle
        'Per i calmi
        Dim rInnerRadius As Single

        iMult = 1
        If m_iRoseType = 0 Then iMult = 2 'se bihourly

        rSecAngle = 360 / m_iDirections
        ' With 16 directions the sector is 22.5 degrees; the standard rose draws 22.5-degree
        ' wedges, the bihourly one 11.25-degree wedges centred on the same axes, leaving gaps
        ' between them.
        rArcAngle = 360 / (iMult * m_iDirections)
        rHalfArcAngle = rArcAngle / 2
        m_ArcAngle = rArcAngle
        rInnerRadius = 0

        Dim rScale As Single


        ' Fixed-size mode makes the largest direction total reach m_FixedSize exactly: FixedSize
        ' 142.5 and MaxRadius 57 give m_Scale 2.5; rScale stays 1, so ScalePercent has no effect
        ' here and both zoom flags go off.
        If m_bUseFixedSize Then 'non uso il raggio massimo 
            'Massimo numero di colonne --> raggio minimo
            m_MaxRadiusPix = m_FixedSize

            m_EnableZoomOut = False
            m_EnableZoomIn = False

            'Variazione di scala
            m_Scale = m_MaxRadiusPix / m_MaxRadius 'è diverso dal load image perchè il m_maxradius viene modificato dalla PlotMinMaxMean
            rScale = 1
        Else    'uso il raggio massimo
            ' Otherwise the outer radius follows the caller's m_Scale, and ScalePercent turns
            ' counts into percentages through rScale = 100 / m_DataNumber.
            m_MaxRadiusPix = m_Scale * m_MaxRadius
            If m_ScalePercent Then
                rScale = 100 / m_DataNumber
            Else
                rScale = 1
            End If

            ' With m_Scale 2, MaxRadius 300 and 1000 observations in percent mode the drawn radius
            ' is 600 x 0.1 = 60 pixels, so zoom out stays on; zoom in stays on up to 5000 pixels.
            If (m_MaxRadiusPix * rScale) < rMinRad Then
                m_EnableZoomOut = False
            Else
                m_EnableZoomOut = True
            End If

            If (m_MaxRadiusPix * rScale) > rMaxRad Then
                m_EnableZoomIn = False
            Else
                m_EnableZoomIn = True
            End If

        End If

        'Creazione del grafico
        If m_bCalmsCircle Then rInnerRadius = m_MaxRadiusPix * 0.1 * rScale
        ' The calms disc takes 10% of the outer radius; if the inner circle is also on, its
        ' percentage replaces that value. Outer 200 pixels and 15 percent give 30.
        If m_bInnerCircle_Draw Then rInnerRadius = m_MaxRadiusPix * m_rInnerCircle_PercentRadius * 0.01 * rScale

        'Creazione del grafico
        Dim g As Graphics = Graphics.FromImage(m_Image)

        'Colore il background
        g.Clear(Color.FromArgb(m_BackgroundColor.R, m_BackgroundColor.G, m_BackgroundColor.B))
        ' These quality settings apply only to this Graphics; the helper methods open their own
        ' with AntiAlias.
        g.SmoothingMode = SmoothingMode.HighQuality
        g.CompositingQuality = CompositingQuality.HighQuality
        g.InterpolationMode = InterpolationMode.High


        ' With DrawAbove False the grid is drawn first and the wedges cover it.
        ' PlotPercentageCircles rewrites m_MaxRadiusPix here, and the wedge loop below uses that
        ' rewritten value in its inner-circle remap.
        If m_bDrawAbove = False Then
            If m_PercentCircles Then
                'Plot Circles
                PlotPercentageCircles(m_MaxRadius)
            End If
            PlotCardinalPoints()
        End If

        'Inizio a plottare le pendenze
        For i = 0 To m_iDirections - 1
            ' GDI+ angles run clockwise from the positive x-axis, so 270 points up; for 16
            ' standard directions direction 0 spans 258.75 to 281.25 degrees, centred on the top.
            dAngle = 270 + i * rSecAngle - rHalfArcAngle
            ' Still in data units (count or percent); m_Scale turns it into pixels in the class
            ' loop.
            rRadiusPixels = m_Radiuses(i) * rScale

            ' Directions with no data draw nothing, and their arc-array cells keep whatever they
            ' held before.
            If rRadiusPixels > 0 Then

                ' Counts 10, 5 and 3 for classes 0 to 2 give radii 18, 15 and 10 drawn in that
                ' order, leaving visible bands 0-10, 10-15 and 15-18 in the class colours.
                For j = m_iSpeeds - 1 To 0 Step -1
                    rr = rRadiusPixels * m_Scale
                    If m_bInnerCircle_Draw Or m_bCalmsCircle Then
                        ' Maps 0..max onto inner..max so wedges start at the inner disc's edge:
                        ' max 200, inner 20 and rr 100 give 20 + 100 x 180 / 200 = 110. A zero
                        ' length maps to the inner radius, which the disc drawn later covers.
                        rr = rInnerRadius + rr * (m_MaxRadiusPix - rInnerRadius) / m_MaxRadiusPix
                    End If
                    ' FromArgb with three components gives an opaque colour; a brush is created
                    ' and disposed for each class.
                    Dim FillColor As New SolidBrush(Color.FromArgb(m_WindColors(j).R, m_WindColors(j).G, m_WindColors(j).B))
                    rCircleCentreX = m_CentreX - rr
                    rCircleCentreY = m_CentreY - rr
                    rCircleRadius = 2 * rr
                    If rCircleRadius > 0 Then
                        ' FillPie and DrawPie take the bounding square of the circle, hence the
                        ' corner at centre minus rr and the side 2 x rr.
                        g.FillPie(FillColor, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(dAngle), CSng(rArcAngle))
                        If m_bOutline Then
                            Dim BorderPen As New Pen(Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))
                            g.DrawPie(BorderPen, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(dAngle), CSng(rArcAngle))
                            BorderPen.Dispose()
                        End If
                    End If
                    FillColor.Dispose()
                    ' The stored radius is the final pixel value, including scale and inner-circle
                    ' remap.
                    m_ArcRadiusPixels(j, i) = rr
                    m_ArcInitAngle(j, i) = dAngle

                    ' Removing this class's count, scaled like the total, gives the outer edge of
                    ' class j - 1.
                    rRadiusPixels = rRadiusPixels - (m_JointOccurrencies(i, j) * rScale) 'Tolgo la frequnza per raffigurare l'isto dritto
                Next j
            End If
        Next i
        'Now plot inner circle (calms)
        If m_bCalmsCircle Then
            ' Uses the same DataNumber denominator as the percent scale.
            m_PercentCalms = m_CalmsNumber / m_DataNumber
            Dim CalmColor As Color = Color.FromArgb(m_CalmsColor.R, m_CalmsColor.G, m_CalmsColor.B)
            Dim CalmBrush As SolidBrush = New SolidBrush(CalmColor)
            g.FillEllipse(CalmBrush, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)
            CalmBrush = Nothing

            Dim Font1 As Font = New Font("Arial", 14, FontStyle1)
            Dim Brush1 As SolidBrush = New SolidBrush(Color.DarkBlue)
            ' The percent format multiplies by 100, so 0.05 prints as 5.0%.
            Dim Label As String = Format(m_PercentCalms, "0.0%")
            ' DrawString places the text's top-left corner at the centre, so the label sits below
            ' and right of it.
            g.DrawString(Label, Font1, Brush1, m_CentreX, m_CentreY)
            Font1 = Nothing
            Brush1 = Nothing
        End If

        ' The inner disc uses the same rInnerRadius and is drawn after the calms disc, so with
        ' both flags on it hides the calms disc and its label.
        If m_bInnerCircle_Draw Then
            Dim InnerCircleBorderColor As Color = Color.FromArgb(m_lInnerCircle_BorderColor.R, m_lInnerCircle_BorderColor.G, m_lInnerCircle_BorderColor.B)
            Dim InnerBorderPen As Pen = New Pen(InnerCircleBorderColor)
            ''Specifiche colore riempimento
            Dim InnerCircleFillColor As Color = Color.FromArgb(m_lInnerCircle_FillColor.R, m_lInnerCircle_FillColor.G, m_lInnerCircle_FillColor.B)
            Dim InnerFillColor As SolidBrush = New SolidBrush(InnerCircleFillColor)
            g.FillEllipse(InnerFillColor, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)
            InnerFillColor = Nothing
            g.DrawEllipse(InnerBorderPen, m_CentreX - rInnerRadius, m_CentreY - rInnerRadius, 2 * rInnerRadius, 2 * rInnerRadius)
            InnerBorderPen = Nothing
        End If

        ' With DrawAbove True the grid is drawn over the wedges.
        If m_bDrawAbove = True Then
            If m_PercentCircles Then
                PlotPercentageCircles(m_MaxRadius)
            End If
            PlotCardinalPoints()
        End If
        ' Only the Graphics is released; the drawing stays in m_Image.
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Sums the speed classes of each direction into m_Radiuses and finds m_MaxRadius. Needs
    ''' Directions, Speeds and JointOccurrencies set first.
    ''' </summary>
    Public Sub GetRadiuses()

        ' ReDim discards earlier totals; zero directions leave an empty array and m_MaxRadius 0.
        ReDim m_Radiuses(m_iDirections - 1)
        m_MaxRadius = 0

        Dim i As Integer
        Dim j As Integer

        ' Rows 10, 5, 3 and 4, 0, 1 give totals 18 and 5, and m_MaxRadius 18.
        For i = 0 To m_iDirections - 1
            m_Radiuses(i) = 0
            For j = 0 To m_iSpeeds - 1
                m_Radiuses(i) = m_Radiuses(i) + m_JointOccurrencies(i, j)
                ' m_MaxRadius is the largest direction total of this call. It is a count, not
                ' pixels.
                m_MaxRadius = Math.Max(m_MaxRadius, m_Radiuses(i))
            Next j
        Next i

    End Sub
    'Routine to plot mean 
    Public Sub PlotMinMaxMean()
        ' Draws, per direction, up to four overlaid wedges for the maximum, mean, minimum and
        ' percentile series, each scaled by m_Scale, in that order so later series paint over
        ' earlier ones. It does not clear the bitmap or use m_Radiuses, and its circles are
        ' labelled up to m_PercentMaxLabel. Each enabled speed array needs at least Directions
        ' entries.
        Dim i As Integer 'Loop Index
        Dim iMult As Short ' Ugual a 1 o 2 a seconda dello step
        Dim rSecAngle As Double 'Valore dell'angolo in gradi di un singolo settore
        Dim rArcAngle As Double 'Valore dell'angolo in gradi di un singolo arco
        Dim rHalfArcAngle As Double 'Valore della metà dell'angolo di un singolo arco
        Dim MaxRadius As Single
        Dim rRadiusPixels As Single 'il raggio in pixel
        Dim ArcInitAngle As Double 'Angolo a cui inizia l'arco
        Dim ArcRadius As Single

        MaxRadius = 0

        'Creo un oggetto Graphics dall'immagine
        Dim g As Graphics = Graphics.FromImage(m_Image)
        'Specifico gli attributi di disegno
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Sector and wedge angles follow the same rule as in PlotWindRose.
        iMult = 1
        If m_iRoseType = 0 Then iMult = 2 'se bihourly

        rSecAngle = 360 / m_iDirections
        rArcAngle = 360 / (iMult * m_iDirections)
        rHalfArcAngle = rArcAngle / 2
        m_ArcAngle = rArcAngle

        ' Set Scale and radius when UseFixedSize = True
        If m_bUseFixedSize Then
            ' In fixed-size mode the scale comes from the first enabled series in the order
            ' maximum, mean, minimum, percentile, so that series' largest value reaches
            ' m_FixedSize; 142.5 / 15 gives 9.5. With no series enabled m_Scale is left unchanged.
            ArcRadius = m_FixedSize
            rRadiusPixels = 0
            If m_PlotMax Then
                For i = 0 To m_iDirections - 1
                    rRadiusPixels = Math.Max(m_MaximumSpeeds(i), rRadiusPixels)
                Next
                m_Scale = ArcRadius / rRadiusPixels
            ElseIf m_PlotMean Then
                For i = 0 To m_iDirections - 1
                    rRadiusPixels = Math.Max(m_MeanSpeeds(i), rRadiusPixels)
                Next
                m_Scale = ArcRadius / rRadiusPixels
            ElseIf m_PlotMin Then
                For i = 0 To m_iDirections - 1
                    rRadiusPixels = Math.Max(m_MinimumSpeeds(i), rRadiusPixels)
                Next
                m_Scale = ArcRadius / rRadiusPixels
            ElseIf m_PlotPercentile Then
                For i = 0 To m_iDirections - 1
                    rRadiusPixels = Math.Max(m_PercentileSpeeds(i), rRadiusPixels)
                Next
                m_Scale = ArcRadius / rRadiusPixels
            End If
        End If


        'Now plot circles
        If m_bDrawAbove = False Then
            If m_PercentCircles = True Then
                ' Passing m_PercentMaxLabel makes m_MaxRadiusPix equal m_Scale x
                ' m_PercentMaxLabel, and PlotCardinalPoints then uses that radius.
                PlotPercentageCircles(m_PercentMaxLabel)
            End If
            PlotCardinalPoints()
        End If

        ' Each wedge is centred on 270 + i x sector degrees, as in PlotWindRose.
        For i = 0 To m_iDirections - 1

            'asse del vento ; il +270 e' x rendere 0 par a N
            ArcInitAngle = 270 + CDbl(i * rSecAngle) - rHalfArcAngle * 1

            'adesso plotto 2 o più pendenze sovrapposte per rappresentare ciascuna velocità (partendo dalla massima)

            If m_PlotMax Then
                'grandezza pendenza in pixel
                rRadiusPixels = m_MaximumSpeeds(i) * m_Scale
                ' MaxRadius tracks the largest pixel radius of any drawn series and later sets the
                ' zoom flags.
                MaxRadius = Math.Max(MaxRadius, rRadiusPixels)

                ' Zero or negative values draw nothing for that series in that direction.
                If rRadiusPixels > 0 Then
                    'setto il colore relativo a questa pendenza
                    Dim cColor As Color = Color.FromArgb(m_MaximumColor.R, m_MaximumColor.G, m_MaximumColor.B)

                    Dim FillColor As SolidBrush = New SolidBrush(cColor)

                    Dim rCircleCentreX As Single = m_CentreX - rRadiusPixels
                    Dim rCircleCentreY As Single = m_CentreY - rRadiusPixels
                    Dim rCircleRadius As Single = 2 * rRadiusPixels

                    g.FillPie(FillColor, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))

                    FillColor.Dispose()

                    If m_bOutline Then
                        Dim BorderPen As New Pen(Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))
                        g.DrawPie(BorderPen, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))
                        BorderPen.Dispose()
                    End If

                End If
            End If

            ' The mean is drawn over the maximum, so a smaller mean shows as an inner wedge inside
            ' the maximum wedge.
            If m_PlotMean Then
                'grandezza pendenza in pixel
                rRadiusPixels = m_MeanSpeeds(i) * m_Scale
                MaxRadius = Math.Max(MaxRadius, rRadiusPixels)

                If rRadiusPixels > 0 Then
                    'setto il colore relativo a questa pendenza
                    Dim cColor As Color = Color.FromArgb(m_MeanColor.R, m_MeanColor.G, m_MeanColor.B)

                    Dim FillColor As SolidBrush = New SolidBrush(cColor)

                    Dim rCircleCentreX As Single = m_CentreX - rRadiusPixels
                    Dim rCircleCentreY As Single = m_CentreY - rRadiusPixels
                    Dim rCircleRadius As Single = 2 * rRadiusPixels

                    g.FillPie(FillColor, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))

                    FillColor.Dispose()

                    If m_bOutline Then
                        Dim BorderPen As New Pen(Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))
                        g.DrawPie(BorderPen, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))
                        BorderPen.Dispose()
                    End If

                End If
            End If


            ' The minimum is drawn over both, so it stays visible wherever it is shorter than
            ' them.
            If m_PlotMin Then
                'grandezza pendenza in pixel
                rRadiusPixels = m_MinimumSpeeds(i) * m_Scale
                MaxRadius = Math.Max(MaxRadius, rRadiusPixels)

                If rRadiusPixels > 0 Then
                    'setto il colore relativo a questa pendenza
                    Dim cColor As Color = Color.FromArgb(m_MinimumColor.R, m_MinimumColor.G, m_MinimumColor.B)

                    Dim FillColor As SolidBrush = New SolidBrush(cColor)

                    Dim rCircleCentreX As Single = m_CentreX - rRadiusPixels
                    Dim rCircleCentreY As Single = m_CentreY - rRadiusPixels
                    Dim rCircleRadius As Single = 2 * rRadiusPixels

                    g.FillPie(FillColor, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))

                    FillColor.Dispose()

                    If m_bOutline Then
                        Dim BorderPen As New Pen(Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))
                        g.DrawPie(BorderPen, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))
                        BorderPen.Dispose()
                    End If

                End If
            End If

            ' The percentile is drawn last and covers any earlier wedge within its radius.
            If m_PlotPercentile Then
                'grandezza pendenza in pixel
                rRadiusPixels = m_PercentileSpeeds(i) * m_Scale
                MaxRadius = Math.Max(MaxRadius, rRadiusPixels)

                If rRadiusPixels > 0 Then
                    'setto il colore relativo a questa pendenza
                    Dim cColor As Color = Color.FromArgb(m_PercentileColor.R, m_PercentileColor.G, m_PercentileColor.B)

                    Dim FillColor As SolidBrush = New SolidBrush(cColor)

                    Dim rCircleCentreX As Single = m_CentreX - rRadiusPixels
                    Dim rCircleCentreY As Single = m_CentreY - rRadiusPixels
                    Dim rCircleRadius As Single = 2 * rRadiusPixels

                    g.FillPie(FillColor, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))

                    FillColor.Dispose()

                    If m_bOutline Then
                        Dim BorderPen As New Pen(Color.FromArgb(m_OutlineColor.R, m_OutlineColor.G, m_OutlineColor.B), CSng(m_OutlineWidth))
                        g.DrawPie(BorderPen, rCircleCentreX, rCircleCentreY, rCircleRadius, rCircleRadius, CSng(ArcInitAngle), CSng(rArcAngle))
                        BorderPen.Dispose()
                    End If
                End If
            End If

            ' Only row 0 of the start-angle array is written, one entry per direction.
            m_ArcInitAngle(0, i) = ArcInitAngle

        Next i

        If m_bDrawAbove = True Then
            If m_PercentCircles Then
                PlotPercentageCircles(m_PercentMaxLabel)
            End If
            PlotCardinalPoints()
        End If

        g.Dispose()

        ' The zoom flags come from the largest drawn radius: 40 pixels turns zoom out off, 6000
        ' turns zoom in off.
        If m_bUseFixedSize = True Then 'non uso il raggio massimo 
            m_EnableZoomOut = False
            m_EnableZoomIn = False
        Else
            If MaxRadius < rMinRad Then
                m_EnableZoomOut = False
            Else
                m_EnableZoomOut = True
            End If

            If MaxRadius > rMaxRad Then
                m_EnableZoomIn = False
            Else
                m_EnableZoomIn = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Plots each observation at its speed and direction, as a marker when m_RawData is set or as a
    ''' line from the centre when m_Spaghetti is set, coloured by the speed class its speed or third
    ''' value falls in. It does not clear the bitmap. Observations in no class are skipped and do
    ''' not count toward the largest radius that sets the zoom flags.
    ''' </summary>
    Public Sub PlotRawData()
        Dim DataXPos As Single
        Dim DataYPos As Single
        Dim i As Integer
        Dim ws As Short
        Dim wd As Double
        Dim bPlot As Boolean
        Dim ws_index As Short
        Dim rMaxRadius As Single = 0
        Dim dist As Single
        Dim MarkerSize As Short

        Dim g As Graphics = Graphics.FromImage(m_Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Fixed size makes a speed equal to m_PercentMaxLabel land on the fixed radius: 142.5 / 20
        ' gives 7.125 pixels per unit.
        If m_bUseFixedSize Then 'Se plotto il raw data da losanghe, cerchi o scia, il raggio è sempre fisso 
            'Il calcolo della scala viene fatto con un altro raggio fisso
            m_Scale = m_FixedSize / m_PercentMaxLabel
        End If

        If m_bDrawAbove = False Then
            If m_PercentCircles Then
                PlotPercentageCircles(m_PercentMaxLabel)
            End If
            PlotCardinalPoints()
        End If

        Dim cPen As Pen
        ' A fixed marker size is set once here; otherwise it is recomputed for each plotted point.
        If m_PointSizeFixed Then
            MarkerSize = m_PointSize
        End If
        For i = 0 To m_DataNumber - 1
            bPlot = False
            ' Adding 270 puts 0 degrees at the top: 0 becomes 270 (up) and 90 becomes 360 (right),
            ' so directions run clockwise on screen.
            wd = (m_DataDirections(i) + 270) * Math.PI / 180

            'Calcolo delle coordinate dei punti nella grafica
            DataXPos = CSng(m_CentreX + m_DataSpeeds(i) * Math.Cos(wd) * m_Scale)
            ' Speed 10, scale 5 and direction 90 give the point (centre X + 50, centre Y).
            DataYPos = CSng(m_CentreY + m_DataSpeeds(i) * Math.Sin(wd) * m_Scale)

            ' Every class is checked and the last match wins; a value outside every class leaves
            ' bPlot False.
            For ws_index = 0 To m_iSpeeds - 1 'ws_index = indice della velocità puntuale
                If m_bUseThirdVariable Then
                    ' With a third variable, the class and size come from that value while the
                    ' position still comes from speed and direction.
                    If m_WSLower(ws_index) <= m_ThirdVariable(i) And m_ThirdVariable(i) < m_WSUpper(ws_index) Then
                        ws = ws_index
                        bPlot = True
                        If Not m_PointSizeFixed Then
                            ' Assigning to a Short rounds to a whole pixel: 0.3 becomes 0, which
                            ' the next line raises to 1 so every marker stays visible.
                            MarkerSize = m_ThirdVariable(i) * m_PointScale
                            MarkerSize = Math.Max(1, MarkerSize)
                        End If
                    End If
                Else
                    If m_WSLower(ws_index) <= m_DataSpeeds(i) And m_DataSpeeds(i) < m_WSUpper(ws_index) Then
                        ws = ws_index
                        bPlot = True
                        If Not m_PointSizeFixed Then
                            MarkerSize = m_DataSpeeds(i) * m_PointScale
                            MarkerSize = Math.Max(1, MarkerSize)
                        End If
                    End If
                End If
            Next ws_index

            If bPlot Then
                If m_RawData Then
                    ' Subtracting half the size centres the marker's bounding square on the point.
                    Dim DataXdata As Single = DataXPos - (MarkerSize * 0.5)
                    Dim DataYdata As Single = DataYPos - (MarkerSize * 0.5)
                    If m_PointFill Then
                        Dim FillColor As SolidBrush = New SolidBrush(Color.FromArgb(m_WindColors(ws).R, m_WindColors(ws).G, m_WindColors(ws).B))
                        g.FillEllipse(FillColor, DataXdata, DataYdata, CSng(MarkerSize), CSng(MarkerSize))
                        FillColor.Dispose()
                    Else
                        cPen = New Pen(Color.FromArgb(m_WindColors(ws).R, m_WindColors(ws).G, m_WindColors(ws).B))
                        g.DrawEllipse(cPen, DataXdata, DataYdata, CSng(MarkerSize), CSng(MarkerSize))
                        cPen.Dispose()
                    End If
                End If

                ' Spaghetti mode draws a line from the centre to the point in the class colour
                ' instead of a marker.
                If m_Spaghetti Then
                    cPen = New Pen(Color.FromArgb(m_WindColors(ws).R, m_WindColors(ws).G, m_WindColors(ws).B))
                    g.DrawLine(cPen, CSng(m_CentreX), CSng(m_CentreY), DataXPos, DataYPos)
                    cPen.Dispose()
                End If

                ' The distance equals the absolute speed times m_Scale and feeds the zoom flags.
                dist = CSng(Math.Sqrt((DataXPos - m_CentreX) * (DataXPos - m_CentreX) + (DataYPos - m_CentreY) * (DataYPos - m_CentreY)))
                rMaxRadius = Math.Max(rMaxRadius, dist)
            End If
        Next i

        If m_bDrawAbove = True Then
            If m_PercentCircles Then
                PlotPercentageCircles(m_PercentMaxLabel)
            End If
            PlotCardinalPoints()
        End If

        cPen = Nothing

        g.Dispose()

        ' In fixed-size mode both zoom flags go off; otherwise they follow the farthest plotted
        ' point.
        If m_bUseFixedSize = True Then 'non uso il raggio massimo 
            m_EnableZoomOut = False
            m_EnableZoomIn = False
        Else
            If rMaxRadius < rMinRad Then
                m_EnableZoomOut = False
            Else
                m_EnableZoomOut = True
            End If

            If rMaxRadius > rMaxRad Then
                m_EnableZoomIn = False
            Else
                m_EnableZoomIn = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws concentric reference circles with value labels, sets m_MaxRadiusPix from m_Scale and
    ''' rMxRd, and records each circle's radius and value in the caller-supplied arrays. The circles
    ''' start at the inner or calms radius, so they line up with the remapped wedges. rMxRd is only
    ''' read.
    ''' </summary>
    Public Sub PlotPercentageCircles(ByRef rMxRd As Single)
        Dim g As Graphics = Graphics.FromImage(m_Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim CircleColor As Color = Color.FromArgb(m_PercentCirclesColor.R, m_PercentCirclesColor.G, m_PercentCirclesColor.B)
        'Creo la penna per plottare le circonferenze
        Dim CirclePen As Pen = New Pen(CircleColor)

        'Imposto gli attributi della circonferenza
        With CirclePen
            ' An unrecognised style name leaves the pen's default solid style.
            Select Case m_Style
                Case "Solid"
                    .DashStyle = Drawing2D.DashStyle.Solid
                Case "Dash"
                    .DashStyle = Drawing2D.DashStyle.Dash
                Case "Dot"
                    .DashStyle = Drawing2D.DashStyle.Dot
                Case "DashDot"
                    .DashStyle = Drawing2D.DashStyle.DashDot
                Case "DashDotDot"
                    .DashStyle = Drawing2D.DashStyle.DashDotDot
                Case "Custom"
                    .DashStyle = Drawing2D.DashStyle.Custom
                    ' GDI+ measures DashPattern lengths in pen widths, so width 2 with dash 4 and
                    ' space 2 gives 8-pixel dashes and 4-pixel gaps.
                    Dim vet() As Single = {m_DashLength, m_SpaceLength, m_DashLength, m_SpaceLength}
                    .DashPattern = vet
            End Select
            .Width = CSng(m_Width)
        End With


        ' Creates font style for label
        Dim FontStyle1 As FontStyle = New FontStyle
        ' Creates font with font style
        Dim Font1 As Font = New Font("Arial", m_PercentageSize, FontStyle1)
        'Dichiaro il pennello per il font
        Dim FontBrush1 As SolidBrush = New SolidBrush(Color.Black)

        'Collocazione in gradi del testo sui cerchi
        Dim Angle As Single = ((270 + m_LabelsPercentageCirclesAngle) * Math.PI) / 180

        ' Outer radius in pixels for the value rMxRd.
        m_MaxRadiusPix = m_Scale * rMxRd 'raggio massimo in pixel

        ' Repeats PlotWindRose's percent factor: scale 2, maximum 300 and 1000 observations give
        ' 600, then 60 pixels.
        If (Not m_bUseFixedSize) And m_WindRose And m_ScalePercent Then
            m_MaxRadiusPix = (m_MaxRadiusPix * 100) / m_DataNumber
        End If

        Dim rInnerRadius As Single = 0

        ' Same priority as PlotWindRose, inner circle before calms; no extra factor is applied
        ' because the percent scaling is already in m_MaxRadiusPix.
        If m_bInnerCircle_Draw Then
            rInnerRadius = m_MaxRadiusPix * m_rInnerCircle_PercentRadius * 0.01
        ElseIf m_bCalmsCircle Then
            rInnerRadius = m_MaxRadiusPix * 0.1
        End If

        'Con Number of circles definito
        Dim i As Short
        Dim iMult As Short
        ' With a defined count, circle i gets radius span / i and label m_PercentMaxLabel / i: 4
        ' circles and label 20 give 20, 10, 6.67 and 5 at 1, 1/2, 1/3 and 1/4 of the span.
        If m_NumberOfCirclesDefined Then
            'disegno il numero di cerchi predefiniti
            For i = 1 To m_NumberOfCircles
                'Valore del gradiente di % tra un cerchio e il successivo
                Dim rRadiusChar As Single = (m_MaxRadiusPix - rInnerRadius) / i
                Dim rValueChar As Single = m_PercentMaxLabel / i

                ' Index 0 therefore holds the outermost circle in this branch.
                m_PercentRadiuses(i - 1) = rRadiusChar
                m_PercentRadiusesValues(i - 1) = rValueChar

                Dim Radius As Single = (rInnerRadius + rRadiusChar)
                Dim diameter As Single = 2 * Radius

                'Ridefinisco il raggio della circonferenza aumentato da rInnerRadius
                g.DrawEllipse(CirclePen, m_CentreX - Radius, m_CentreY - Radius, diameter, diameter)

                ' Labels sit on each circle's edge along the chosen label angle, measured
                ' clockwise from the top.
                Dim tx As Single = CSng(m_CentreX + (rInnerRadius + rRadiusChar) * Math.Cos(Angle))
                Dim ty As Single = CSng(m_CentreY + (rInnerRadius + rRadiusChar) * Math.Sin(Angle))
                Dim text As String = Format(rValueChar, m_PercentLabelFormat)
                g.DrawString(text, Font1, FontBrush1, tx, ty)
            Next i

        Else 'devo calcolarmi il numero di cerchi
            Dim rTmpMaxLbl As Single = 0    'Max label value has been stated if data max exeed this value

            ' For the wind rose the label maximum is multiplied by 100 before it is divided by the
            ' step.
            If m_WindRose Then
                iMult = 100
            Else
                iMult = 1
            End If

            ' Int truncates: a label of 0.2 with step 5 gives 20 / 5 = 4 circles, and step 6 gives
            ' 3.
            m_NumberOfCircles = CShort(Int(m_PercentMaxLabel * iMult / m_DeltaPercent))

            ' With zero or fewer circles the message appears and the loop below runs no times.
            If m_NumberOfCircles <= 0 Then
                'qui faccio il messaggio di errore che dice che il delta è troppo grande
                MessageBox.Show("The step between circles is too big." & vbNewLine & "Max value in a single direction is " & Format(m_PercentMaxLabel, m_PercentLabelFormat), "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Counts above Circles.iMaxNumberCircles show a message and draw no circles at all.
            If m_NumberOfCircles > Circles.iMaxNumberCircles Then

                MessageBox.Show("The step between circles is too small." & vbNewLine & "The maximum number of circles that can be plot is " & Circles.iMaxNumberCircles.ToString & vbNewLine & "Cannot plot circles.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                m_NumberOfCircles = 0
            End If

            For i = 1 To m_NumberOfCircles
                Dim rRadiusChar As Single
                Dim rValueChar As Single

                ' Values build up by one step each: label 0.2 and step 5 give 0.05, 0.10, 0.15 and
                ' 0.20, at 1/4, 1/2, 3/4 and the full span.
                rTmpMaxLbl = rTmpMaxLbl + m_DeltaPercent
                rValueChar = rTmpMaxLbl / iMult
                rRadiusChar = (m_MaxRadiusPix - rInnerRadius) * rValueChar / m_PercentMaxLabel


                m_PercentRadiuses(i - 1) = rRadiusChar
                m_PercentRadiusesValues(i - 1) = rValueChar

                Dim Radius As Single = (rInnerRadius + rRadiusChar)
                Dim diameter As Single = 2 * Radius

                'Ridefinisco il raggio della circonferenza aumentato da rInnerRadius
                g.DrawEllipse(CirclePen, m_CentreX - Radius, m_CentreY - Radius, diameter, diameter)

                Dim tx As Single = CSng(m_CentreX + (rInnerRadius + rRadiusChar) * Math.Cos(Angle))
                Dim ty As Single = CSng(m_CentreY + (rInnerRadius + rRadiusChar) * Math.Sin(Angle))
                Dim text As String = Format(rValueChar, m_PercentLabelFormat)
                g.DrawString(text, Font1, FontBrush1, tx, ty)
            Next i
        End If

        ' Every pen, brush and font created here is disposed before returning.
        CirclePen.Dispose()
        g.Dispose()
        FontBrush1.Dispose()
        Font1.Dispose()


    End Sub

    ''' <summary>
    ''' Draws optional reference lines, two diameters and two diagonals, and evenly spaced labels at
    ''' radius m_MaxRadiusPix. It relies on whatever m_MaxRadiusPix the caller or
    ''' PlotPercentageCircles last set, so it is called after those values are in place.
    ''' </summary>
    Public Sub PlotCardinalPoints()
        Dim g As Graphics = Graphics.FromImage(m_Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Reference lines and labels are controlled separately by m_bDrawLines and
        ' m_CardinalPoints.
        If m_bDrawLines Then
            Dim cPen As Pen

            cPen = New Pen(Color.FromArgb(m_LineColor.R, m_LineColor.G, m_LineColor.B))
            Dim rLineX As Single, rLineY As Single

            ' Cosine and sine of 45 degrees are both about 0.7071, so with radius 100 the
            ' diagonals end 70.7 pixels along each axis, on the outer circle.
            rLineX = m_MaxRadiusPix * Math.Cos(CSng(Math.PI / 4))
            rLineY = m_MaxRadiusPix * Math.Sin(CSng(Math.PI / 4))



            With cPen
                ' Same style mapping as the percentage circles, using the separate line settings.
                Select Case m_LineStyle
                    Case "Solid"
                        .DashStyle = Drawing2D.DashStyle.Solid
                    Case "Dash"
                        .DashStyle = Drawing2D.DashStyle.Dash
                    Case "Dot"
                        .DashStyle = Drawing2D.DashStyle.Dot
                    Case "DashDot"
                        .DashStyle = Drawing2D.DashStyle.DashDot
                    Case "DashDotDot"
                        .DashStyle = Drawing2D.DashStyle.DashDotDot
                    Case "Custom"
                        .DashStyle = Drawing2D.DashStyle.Custom
                        Dim vet() As Single = {m_LineDashLength, m_LineSpaceLength, m_LineDashLength, m_LineSpaceLength}
                        .DashPattern = vet
                End Select
                .Width = CSng(m_LineWidth)
            End With


            ' Horizontal then vertical diameter, each 2 x m_MaxRadiusPix long through the centre.
            g.DrawLine(cPen, m_CentreX - m_MaxRadiusPix, CInt(m_CentreY), m_CentreX + m_MaxRadiusPix, CInt(m_CentreY))
            g.DrawLine(cPen, CInt(m_CentreX), m_CentreY - m_MaxRadiusPix, CInt(m_CentreX), m_CentreY + m_MaxRadiusPix)
            ' The two diagonals through the centre at 45 and 135 degrees.
            g.DrawLine(cPen, m_CentreX - rLineX, m_CentreY + rLineY, m_CentreX + rLineX, m_CentreY - rLineY)
            g.DrawLine(cPen, m_CentreX - rLineX, m_CentreY - rLineY, m_CentreX + rLineX, m_CentreY + rLineY)
            cPen.Dispose()
        End If

        'Punti cardinali
        If m_CardinalPoints Then

            ' Creates font style for label
            Dim FontStyle1 As FontStyle
            ' Creates font with font style
            Dim Font1 As Font
            ' A new FontStyle is Regular, and Bold is added with Or when requested.
            FontStyle1 = New FontStyle
            If m_CardinalBold Then
                FontStyle1 = FontStyle1 Or FontStyle.Bold
            End If
            Font1 = New Font("Arial", m_CardinalSize, FontStyle1)


            'Dichiaro il brush
            Dim FontBrush1 As SolidBrush = New SolidBrush(Color.FromArgb(m_CardinalColor.R, m_CardinalColor.G, m_CardinalColor.B))

            'Devo prendere dalla variabile criteri generali
            Dim shortStep As Single
            ' Four labels give 90-degree steps, sixteen give 22.5.
            shortStep = CSng(360 / m_CardinalPointsNumber)

            For i As Short = 0 To m_CardinalPointsNumber - 1
                Dim strSize As SizeF
                strSize = g.MeasureString(m_CardinalLabels(i), Font1)
                ' With four labels the angles are 270, 360, 450 and 540 degrees: top, right,
                ' bottom and left.
                Dim Angle As Single = (((270 + shortStep * i) * Math.PI) / 180)
                ' Subtracting half the measured size centres each label on its point, so half of
                ' it lies outside the outer circle.
                Dim tx As Single = CSng(m_CentreX + m_MaxRadiusPix * Math.Cos(Angle) - strSize.Width / 2)
                Dim ty As Single = CSng(m_CentreY + m_MaxRadiusPix * Math.Sin(Angle) - strSize.Height / 2)
                g.DrawString(m_CardinalLabels(i), Font1, FontBrush1, tx, ty)
            Next i
            FontBrush1.Dispose()
            Font1.Dispose()
        End If

        g.Dispose()
    End Sub
    ''' <summary>
    ''' Sets rAng2 to rAng1 + dDelta through ByRef, so the caller's variable changes: 30 and 22.5
    ''' give 52.5.
    ''' </summary>
    Private Sub SortAngles(ByRef rAng1 As Double, ByRef rAng2 As Double, ByRef dDelta As Double)
        rAng1 = rAng1
        rAng2 = rAng1 + dDelta
    End Sub

    ''' <summary>
    ''' Normalises a pair of angles: if either is negative both gain 360, they are put in ascending
    ''' order, and when the gap exceeds dDelta they are swapped back so rAng1 is the larger,
    ''' treating the pair as an arc that crosses 0.
    ''' </summary>
    Private Sub SortAngles2(ByRef rAng1 As Double, ByRef rAng2 As Double, ByRef dDelta As Double)
        rAng1 = rAng1
        rAng2 = rAng2
        'Se l'angolo è negativo aggiungo 360 gradi
        If rAng1 < 0 Or rAng2 < 0 Then
            ' Both shift together so their difference is kept: -10 and 10 become 350 and 370.
            rAng1 = rAng1 + 360
            rAng2 = rAng2 + 360
        End If
        Dim dTmp As Double
        'Riordino angoli
        If rAng2 < rAng1 Then
            ' Swap so that rAng1 is the smaller angle.
            dTmp = rAng1
            rAng1 = rAng2
            rAng2 = dTmp
        End If
        'Se angolo più piccolo è 350 e più grande arriva a 0, l'angolo più piccolo diventa 0 e più grande diventa 10
        If rAng2 - rAng1 > dDelta Then
            ' For 350 and 0 with dDelta 20, sorting gives 0 and 350; the gap 350 exceeds 20, so
            ' they end as rAng1 = 350 and rAng2 = 0.
            dTmp = rAng1
            rAng1 = rAng2
            rAng2 = dTmp
        End If
    End Sub

End Class
