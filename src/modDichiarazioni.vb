Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Holds the constants, enums, structures and module-level variables that the program's forms and
''' modules share. Each Public variable has one copy for the whole process, so one part writes a
''' setting and another reads it later; for example, frmVEC fills ExcelSelections and resets
''' DataInfo.iValidData. Structures are value types: copying one copies its scalar and
''' nested-structure fields, while its array, Font and ImageFormat fields stay shared references.
''' Arrays declared without bounds are Nothing until sized.
''' </summary>
Module modDichiarazioni

#Region "Constants"
    Public Const PI As Double = Math.PI
    ''' <summary>
    ''' Multiplying degrees by dToRad gives radians. For example, 90 * dToRad is about 1.5708, and
    ''' 360 * dToRad is 2 * PI.
    ''' </summary>
    Public Const dToRad As Double = PI / 180
    ''' <summary>
    ''' Sizes iBeaufortEvents to 13 entries, indices 0 to 12.
    ''' </summary>
    Public Const iBeaufortClasses As Integer = 13
    ''' <summary>
    ''' Sizes ChartOptions to eight entries, indices 0 to 7, the same range as the CHtype values.
    ''' Adding a chart type means raising this too, or its index falls outside ChartOptions.
    ''' </summary>
    Public Const iMaxChartTypes As Integer = 8
#End Region

#Region "Enums"
    ''' <summary>
    ''' Values are fixed from 0 to 7, matching the ChartOptions bounds. ChartType starts at RawData,
    ''' because 0 is an enum field's default.
    ''' </summary>
    Public Enum CHtype
        RawData = 0
        TypicalDay = 1
        MonthlyDistribution = 2
        DataColumn = 3
        Weibull = 4
        Rayleigh = 5
        Working = 6
        PowerCurve = 7
    End Enum

    ''' <summary>
    ''' Plot.Type holds one of these. The values are explicit, so reordering the members does not
    ''' change the stored numbers.
    ''' </summary>
    Public Enum Ptype
        WindRose = 0
        RawData = 1
        Rays = 2
        MMM = 3
    End Enum

    ''' <summary>
    ''' Other.iBeaufortWindSpeedUnits holds one of these. ms is 0, so an unset field reads as ms.
    ''' </summary>
    Public Enum WindSpeedUnits_enum
        ms = 0
        kmh = 1
        mph = 2
        kn = 3
    End Enum

    ''' <summary>
    ''' With no explicit values, Title is 0 and each following member adds 1. Positioning therefore
    ''' starts at Title.
    ''' </summary>
    Public Enum ElementPositioning
        Title
        Legend
        Notes
        KMLLegend
    End Enum
#End Region

#Region "Structures"
    ''' <summary>
    ''' A colour as three bytes, each 0 to 255. Converting a larger number to Byte throws
    ''' OverflowException instead of clipping.
    ''' </summary>
    Public Structure RGB_Tern_str
        Public R As Byte
        Public G As Byte
        Public B As Byte
    End Structure

    ''' <summary>
    ''' One turbine's data. rWindSpeed and rPower are Nothing until sized, and a copy of the
    ''' structure shares those arrays with the original. The same field names also appear in
    ''' WindPower_str.
    ''' </summary>
    Public Structure Turbine_Type
        Public rWindSpeed() As Single
        Public rPower() As Single
        Public sBuilder As String
        Public sID As String
        Public sModel As String
        Public rRatedPower As Single
        Public rDiameter As Single
        Public rSweptArea As Single
        Public rMinHubHeight As Single
        Public rMaxHubHeight As Single
        Public rCutIn As Single
        Public rRatedSpeed As Single
        Public rCutOut As Single
        Public iLevels As Integer
    End Structure

    ''' <summary>
    ''' A value band with its fill colour and caption. The Ranges array holds these and is Nothing
    ''' until sized.
    ''' </summary>
    Public Structure Range_str
        Public InitialValue As Single
        Public FinalValue As Single
        Public FillColor As RGB_Tern_str
        Public Caption As String
    End Structure

    ''' <summary>
    ''' The Font fields are references, so a copied entry points at the same Font objects until a
    ''' field in the copy is replaced.
    ''' </summary>
    Public Structure ChartOptions_str
        Public bShowTitle As Boolean
        Public sTitle As String
        Public cTitleColor As RGB_Tern_str
        Public cTitleBorderColor As RGB_Tern_str
        Public cTitleBackColor As RGB_Tern_str
        Public cTitleFont As Font
        Public cTitleAlignment As ContentAlignment
        Public cTitleDocking As Docking
        Public bTitleInsideChartArea As Boolean
        Public iTitleDockingOffset As Integer
        Public bShowLegend As Boolean
        Public sLegendTitle As String
        Public cLegendTitleFont As Font
        Public cLegendTitleForeColor As RGB_Tern_str
        Public cLegendTitleBackColor As RGB_Tern_str
        Public cLegendBackColor As RGB_Tern_str
        Public cLegendBorderColor As RGB_Tern_str
        Public cLegendShadowColor As RGB_Tern_str
        Public iLegendBorderWidth As Integer
        Public iLegendShadowOffset As Integer
        Public cLegendStyle As LegendStyle
        Public cLegendDocking As Docking
        Public bLegendInsideChartArea As Boolean
        Public cLegendFont As Font
        ''' <summary>
        ''' The three axes and two series are nested structures, so they are copied by value along
        ''' with the entry.
        ''' </summary>
        Public XAxis As ChartAxis_str
        Public YAxis As ChartAxis_str
        Public Y2Axis As ChartAxis_str
        Public YSeries As ChartSeries_str
        Public Y2Series As ChartSeries_str
        Public bHasY2Series As Boolean
        Public iTitleBorderWidth As Integer
        Public cTitleTextStyle As TextStyle
        Public bHasTitle As Boolean
        Public bHasLegend As Boolean
        Public bHasXAxis As Boolean
        Public bHasYAxis As Boolean
        Public bHasY2Axis As Boolean
        Public bHasYSeries As Boolean
        Public sTitleTooltip As String
    End Structure

    Public Structure ChartAxis_str
        Public sTitle As String
        Public TitleFont As Font
        Public TitleForeColor As RGB_Tern_str
        Public Scale As AxisScale_str
        Public LineColor As RGB_Tern_str
        Public iLineWidth As Integer
        Public bIsMarginVisible As Boolean
        Public bIsLogarithmic As Boolean
        Public MinorGrid As AxisGrid_str
        Public MajorGrid As AxisGrid_str
        Public MinorTickMark As AxisTickMark_str
        Public MajorTickMark As AxisTickMark_str
        Public IntervalOffset As Double
        Public bEnableLabels As Boolean
        Public sLabelsFormat As String
        Public iLabelsOrientation As Integer
        Public rLogarithmBase As Single
        Public bReverse As Boolean
    End Structure

    ''' <summary>
    ''' rMin and rMax are Single while dInterval is Double, so arithmetic that mixes them widens to
    ''' Double.
    ''' </summary>
    Public Structure AxisScale_str
        Public rMin As Single
        Public rMax As Single
        Public dInterval As Double
    End Structure

    Public Structure AxisGrid_str
        Public bEnabled As Boolean
        Public rInterval As Single
        Public iLineWidth As Integer
        Public LineColor As RGB_Tern_str
        Public LineDashStyle As ChartDashStyle
    End Structure

    Public Structure AxisTickMark_str
        Public bEnabled As Boolean
        Public rInterval As Single
    End Structure

    Public Structure ChartSeries_str
        Public sName As String
        Public iBorderWidth As Integer
        Public iShadowOffset As Integer
        Public LineColor As RGB_Tern_str
        Public Style As ChartDashStyle
        Public Type As SeriesChartType
        Public Labels As SeriesLabels_str
        Public Markers As SeriesMarkers_str
    End Structure

    Public Structure SeriesLabels_str
        Public bShow As Boolean
        Public BackColor As RGB_Tern_str
        Public BorderColor As RGB_Tern_str
        Public ForeColor As RGB_Tern_str
        Public bSmartStyle As Boolean
        Public Font As Font
        Public iAngle As Integer
        Public sFormat As String
    End Structure

    Public Structure SeriesMarkers_str
        Public Color As RGB_Tern_str
        Public BorderColor As RGB_Tern_str
        Public iBorderWidth As Integer
        Public iSize As Integer
        Public Style As MarkerStyle
    End Structure

    ''' <summary>
    ''' Holds the settings and results of one power evaluation. Several result groups come in _avg
    ''' and _mle pairs of the same structure type, so each pair has matching fields. All array
    ''' fields are Nothing until sized.
    ''' </summary>
    Public Structure WindPower_str
        Public iBinMax As Integer
        Public rProbability() As Single
        Public rBinSize As Single
        Public Weibull_mle As Weibull_str
        Public rReileighParameter As Single
        Public iWorkingHours() As Integer
        Public rCutOut As Single
        Public bCalculate As Boolean
        Public iLandTypeIndex As Byte
        Public iExtrapolationTypeIndex As Byte
        Public rAnemometerHeight As Single
        Public rRoughnessLength As Single
        Public rExponent As Single
        Public bUseTurbinesFile As Boolean
        Public sTurbinesFile As String
        Public sID As String
        Public sBuilder As String
        Public sModel As String
        Public rRatedPower As Single
        Public rRatedSpeed As Single
        Public rDiameter As Single
        Public rCutIn As Single
        Public rSweptArea As Single
        Public rHubHeight As Single
        Public rAirDensity As Single
        ''' <summary>
        ''' Both time fields are Single and default to 0 in a new instance.
        ''' </summary>
        Public rTimeStep As Single
        Public rTotalTime As Single
        Public iLevels As Integer
        Public rWindSpeed() As Single
        Public rPower() As Single
        Public bUseLandType As Boolean
        Public rPowerCoefficient() As Single
        Public rShearCoefficient As Single
        Public rPowerDensity_Avg As Single
        Public rPowerDensity_StdDev As Single
        Public rAverageSpeed As Single
        Public rSpeedStandardDeviation As Single
        Public Experimental As PowerResult_str
        Public rEnergyOutputEmpirical As Single
        Public Weibull_avg As Weibull_str
        Public Probability_avg As Probabilities_str
        Public Probability_mle As Probabilities_str
        Public Johnson_avg As Johnson_str
        Public Johnson_mle As Johnson_str
        Public Quadratic_avg As Quadratic_str
        Public Quadratic_mle As Quadratic_str
        Public Cube_avg As PowerResult_str
        Public Cube_mle As PowerResult_str
        Public PowerInAir() As Single
        ''' <summary>
        ''' Long is 64-bit, so this count can pass 2147483647, which an Integer could not hold.
        ''' </summary>
        Public lSamplings As Long
    End Structure

    Public Structure Weibull_str
        Public ScaleParameter As Single
        Public ShapeParameter As Single
        Public MFWS As Single
        Public MEWS As Single
    End Structure

    ''' <summary>
    ''' PowerResult_str, Johnson_str and Quadratic_str each end with cf, P_avg and E_avg, so those
    ''' three results read the same way across them.
    ''' </summary>
    Public Structure PowerResult_str
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Structure

    Public Structure Probabilities_str
        Public Operating As Single
        Public NonOperating_CutIn As Single
        Public NonOperating_CutOut As Single
    End Structure

    Public Structure Johnson_str
        Public a As Single
        Public b As Single
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Structure

    Public Structure Quadratic_str
        Public a0 As Single
        Public a1 As Single
        Public a2 As Single
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Structure

    ''' <summary>
    ''' iDirections is a Short, up to 32767, and iPointSize is a Byte, up to 255.
    ''' </summary>
    Public Structure Plot_str
        Public iDirections As Short
        Public bNoSpaces As Boolean
        Public Type As Ptype
        Public bMax As Boolean
        Public bMin As Boolean
        Public bMean As Boolean
        Public bPercentile As Boolean
        Public bFixedSize As Boolean
        Public iPointSize As Byte
        Public rScale As Single
        Public bFillPoint As Boolean
        Public rPercentileValue As Single
    End Structure

    ''' <summary>
    ''' iYears, bMonths, bDays and bHours are Nothing until sized. The year limits are Shorts, up to
    ''' 32767.
    ''' </summary>
    Public Structure DateTimeFilter_str
        Public iYearMin As Short
        Public iYearMax As Short
        Public bTime0023 As Boolean
        Public bApply As Boolean
        Public bDayNight As Boolean
        Public bDay As Boolean
        Public dLongitude As Double
        Public dLatitude As Double
        Public dTimeZone As Double
        Public iYears() As Integer
        Public bMonths() As Boolean
        Public bDays() As Boolean
        Public bHours() As Boolean
    End Structure

    ''' <summary>
    ''' One record of the data set. The DatiMeteo array holds these and is Nothing until sized. The
    ''' date parts are Shorts, and DT holds a full Date beside them.
    ''' </summary>
    Public Structure DatiMeteo_str
        Public WD As Single
        Public WS As Single
        Public iYear As Short
        ''' <summary>
        ''' A per-record flag that is False in a new instance.
        ''' </summary>
        Public bSkip As Boolean
        Public WDw As Single
        Public rThirdVariable As Single
        Public iMonth As Short
        Public iDay As Short
        Public iHour As Short
        Public DT As Date
        Public iMinute As Short
    End Structure

    ''' <summary>
    ''' frmVEC's Close button sets iValidData to 0. After a read, a value of 0 makes frmVEC mark
    ''' ExcelSelections as unused.
    ''' </summary>
    Public Structure DataInfo_str
        Public iValidData As Integer
        Public sFile As String
        Public iTotalData As Integer
        Public iFilteredData As Integer
        Public bInputFileRead As Boolean
        Public rAverageData As Single
        Public rMaximumData As Single
        Public rPrevailingDirection As Single
    End Structure

    ''' <summary>
    ''' Caption, rPercentages, lColori and sChartTitles are arrays that are Nothing until sized.
    ''' </summary>
    Public Structure LegendaPlot_str
        Public sTitolo As String
        Public Caption() As String
        Public MinColor As RGB_Tern_str
        Public AveColor As RGB_Tern_str
        Public MaxColor As RGB_Tern_str
        Public PctColor As RGB_Tern_str
        Public bShowPercentages As Boolean
        Public iDecimals As Byte
        Public rPercentages() As Single
        Public iFontSize As Short
        Public bShow As Boolean
        Public bSingleColorLabels As Boolean
        Public lLabelsColor As RGB_Tern_str
        Public lColoreTitolo As RGB_Tern_str
        Public BackColor As RGB_Tern_str
        Public iNumLivelli As Short
        Public PctCaption As String
        Public MinCaption As String
        Public MaxCaption As String
        Public AveCaption As String
        Public bFontBold As Boolean
        Public bFontItalic As Boolean
        Public sFontName As String
        Public lColori() As RGB_Tern_str
        Public DimSquare As Single
        Public bAutomatic As Boolean
        Public iNumDecimali As Short
        Public X As Single
        Public Y As Single
        Public sChartTitles() As String
        Public sFormato As String
    End Structure

    ''' <summary>
    ''' Most counts and widths here are Bytes, 0 to 255, while iPercentCircles and iCardinalPoints
    ''' are Shorts. sCardinalLabels is Nothing until sized.
    ''' </summary>
    Public Structure Circles_str
        Public iMaxNumberCircles As Byte
        Public iWidth As Byte
        Public iDashLength As Byte
        Public iSpaceLength As Byte
        Public iLineWidth As Byte
        Public iLineDashLength As Byte
        Public iLineSpaceLength As Byte
        Public sStyle As String
        Public sLineStyle As String
        Public bDraw As Boolean
        Public bFixedNumber As Boolean
        Public bDrawAboveAll As Boolean
        Public bDrawLines As Boolean
        Public bDrawCardinals As Boolean
        Public LineColor As RGB_Tern_str
        Public iCardinalSize As Byte
        Public iPercentageSize As Byte
        Public bCardinalBold As Boolean
        Public CardinalColor As RGB_Tern_str
        Public sCardinalLabels() As String
        Public iPercentCircles As Short
        Public rDeltaPercent As Single
        Public rLabelsAngle As Single
        Public CirclesColor As RGB_Tern_str
        Public iCardinalPoints As Short
    End Structure

    ''' <summary>
    ''' Has fields for a position as decimal degrees, as degrees, minutes and seconds, and as UTM
    ''' northing, easting, zone and hemisphere. The bUseLonLat and bLLDecimal flags sit beside them.
    ''' </summary>
    Public Structure KMLSettings_str
        Public bUseLonLat As Boolean
        Public dLatitude As Double
        Public dLongitude As Double
        Public dLatDeg As Double
        Public dLatMin As Double
        Public dLatSec As Double
        Public dLonDeg As Double
        Public dLonMin As Double
        Public dLonSec As Double
        Public dNorthing As Double
        Public dEasting As Double
        Public iUTMZone As Integer
        Public bSouthernHemisphere As Boolean
        Public sFile As String
        Public dRange As Double
        Public dHeading As Double
        Public dTilt As Double
        Public iLineWidth As Integer
        Public iOpacity As Integer
        Public dMaxRadius As Double
        Public dMinHeight As Double
        Public dMaxHeight As Double
        Public LineColor As RGB_Tern_str
        Public BackColor As RGB_Tern_str
        Public bConstantHeight As Boolean
        Public bLLDecimal As Boolean
        Public bCreateLegend As Boolean
        Public rXOve As Single
        Public rYOve As Single
        Public bFill As Boolean
        Public bOutline As Boolean
        Public rXScr As Single
        Public rYScr As Single
        Public dMinFlatHeight As Double
        Public dMaxFlatHeight As Double
    End Structure

    ''' <summary>
    ''' Each Single limit comes with a Boolean of the same stem, for direction, data and the third
    ''' variable, each below and above. A limit is 0 until set.
    ''' </summary>
    Public Structure Filtering_str
        Public bDirectionBelow As Boolean
        Public rDirectionBelow As Single
        Public bDirectionAbove As Boolean
        Public rDirectionAbove As Single
        Public bDataBelow As Boolean
        Public rDataBelow As Single
        Public bDataAbove As Boolean
        Public rDataAbove As Single
        Public bThirdVariableBelow As Boolean
        Public rThirdVariableBelow As Single
        Public bThirdVariableAbove As Boolean
        Public rThirdVariableAbove As Single
    End Structure

    ''' <summary>
    ''' Each note line is a NoteItem_str with its own show flag, text, percent flag and decimals,
    ''' alongside the block's bShow.
    ''' </summary>
    Public Structure NotesPlot_str
        Public iFontSize As Short
        Public ForeColor As RGB_Tern_str
        Public BackColor As RGB_Tern_str
        Public bShow As Boolean
        Public TotalData As NoteItem_str
        Public ValidData As NoteItem_str
        Public Calms As NoteItem_str
        Public AverageValue As NoteItem_str
        Public MaximumValue As NoteItem_str
        Public PrevailingDirection As NoteItem_str
        Public sFontName As String
        Public x As Single
        Public y As Single
    End Structure

    Public Structure NoteItem_str
        Public bShow As Boolean
        Public sText As String
        Public bPercent As Boolean
        Public iDecimals As Byte
    End Structure

    ''' <summary>
    ''' oFmt is an ImageFormat reference and is Nothing until set.
    ''' </summary>
    Public Structure Batch_str
        Public bHourly As Boolean
        Public bMonthly As Boolean
        Public bTriHourly As Boolean
        Public bSeasonal As Boolean
        Public bOptimizeCircles As Boolean
        Public bShowlegend As Boolean
        Public bLegendPercentages As Boolean
        Public bDataInformation As Boolean
        Public bInitialHour As Boolean
        Public bFinalHour As Boolean
        Public bClosestHour As Boolean
        Public sPrefix As String
        Public sOutputDirectory As String
        Public iImageHeight As Integer
        Public oFmt As ImageFormat
        Public iFontSize As Integer
        Public rSquareSize As Single
    End Structure

    ''' <summary>
    ''' All arrays are Nothing until sized. rDirDist and rDataDist are two-dimensional, and the rest
    ''' are one-dimensional.
    ''' </summary>
    Public Structure TypicalDay_str
        Public dAveWD() As Double
        Public rAveWS() As Single
        Public iCounts() As Integer
        Public rDirDist(,) As Single
        Public rAve3rdVar() As Single
        Public rStdDevWD() As Single
        Public rStdDevWS() As Single
        Public rStdDev3rdVar() As Single
        Public rDataDist(,) As Single
        Public dAveCosWD() As Double
        Public dAveSinWD() As Double
    End Structure

    Public Structure SHPSettings_str
        Public sFile As String
        Public bMetric As Boolean
        Public bLLDecimal As Boolean
        Public dXCentre As Double
        Public dYCentre As Double
        Public dLatitude As Double
        Public dLongitude As Double
        Public dLatDeg As Double
        Public dLatMin As Double
        Public dLatSec As Double
        Public dLonDeg As Double
        Public dLonMin As Double
        Public dLonSec As Double
        Public dMaxRadius As Double
        Public bOverwrite As Boolean
    End Structure

    Public Structure Other_str
        Public Rotation As Single
        Public bBeaufort As Boolean
        Public iBeaufortWindSpeedUnits As WindSpeedUnits_enum
        Public bErosion As Boolean
        Public sMaterial As String
        Public bSummary As Boolean
        Public sFSummary As String
        Public bAddDateTimeOutput As Boolean
        Public bAutocorrelation As Boolean
        Public iAutocorrelationLength As Integer
        Public rTimeZone As Single
        Public iMaterial As Byte
    End Structure

    Public Structure PlotTitle_str
        Public bShow As Boolean
        Public bFontBold As Boolean
        Public bFontItalic As Boolean
        Public bFontUnderlined As Boolean
        Public sFontName As String
        Public iFontSize As Short
        Public ForeColor As RGB_Tern_str
        Public BackColor As RGB_Tern_str
        Public Caption As String
        Public x As Single
        Public y As Single
    End Structure

    ''' <summary>
    ''' The coordinate arrays come in G and A sets beside the two distance arrays, and all are
    ''' Nothing until sized.
    ''' </summary>
    Public Structure Separation_str
        Public bCalculate As Boolean
        Public rOER As Single
        Public rProbability As Single
        Public rXSource As Single
        Public rYSource As Single
        Public rSourceExtension As Single
        Public rDistanceG() As Single
        Public rDistanceA() As Single
        Public rXG() As Single
        Public rYG() As Single
        Public rXA() As Single
        Public rYA() As Single
    End Structure

    Public Structure Calms_str
        Public bUse As Boolean
        Public rThreshols As Single
        Public bCircle As Boolean
        Public Color As RGB_Tern_str
        Public iNumber As Integer
    End Structure

    ''' <summary>
    ''' frmVEC fills this for text files. sSheet gets a "(text file, ...)" label with the delimiter
    ''' name. sData2 and sDates get Nothing when their boxes are unchecked. bUsed goes back to False
    ''' when no valid data was read.
    ''' </summary>
    Public Structure ExcelSelections_str
        Public bUseThirdVariable As Boolean
        Public bUsed As Boolean
        Public sSheet As String
        Public sDirection As String
        Public sData As String
        Public sData2 As String
        Public sDates As String
        Public sDatesFormat As String
        Public sFile As String
    End Structure

    Public Structure InnerCircle_str
        Public bDraw As Boolean
        Public rPercentRadius As Single
        Public BorderColor As RGB_Tern_str
        Public FillColor As RGB_Tern_str
        Public rMaxPercentRadius As Single
    End Structure

    ''' <summary>
    ''' Three arrays, all Nothing until sized.
    ''' </summary>
    Public Structure Beaufort_str
        Public rLimits() As Double
        Public sDescription() As String
        Public sWaveHeight() As String
    End Structure

    ''' <summary>
    ''' The CircularStatistics array of these has 26 entries, indices 0 to 25.
    ''' </summary>
    Public Structure CircularStatistics_str
        Public iSampleNumber As Integer
        Public rScalar_WD As Single
        Public rScalar_WS As Single
        Public rVector_WD As Single
        Public rVector_WS As Single
        Public rPersistence As Single
        Public rWD_SD As Single
        Public rRMS_WS As Single
        Public rVariance_WS As Single
        Public rVariance_WSX As Single
        Public rVariance_WSY As Single
        Public rVariance_WSXY As Single
        Public rVariance_CrossWS As Single
        Public rVariance_AlongWS As Single
        Public bDefined As Boolean
    End Structure

    Public Structure Scales_str
        Public rWR As Single
        Public rData As Single
        Public bFixedSize As Boolean
        Public bScalePercent As Boolean
    End Structure

    Public Structure WindRoseOutline_str
        Public bOutline As Boolean
        Public iWidth As Integer
        Public OutlineColor As RGB_Tern_str
    End Structure

    Public Structure Logo_str
        Public bUse As Boolean
        Public sFile As String
        Public x As Single
        Public y As Single
    End Structure

    Public Structure ProgramInfo_str
        Public sApplicationFolder As String
        Public sVersione As String
        Public sDebugFile As String
        Public sNome As String
        Public sAutore As String
        Public sDescrizione As String
    End Structure

    Public Structure CrTrb_str
        Public passPhrase As String
        Public saltValue As String
        Public hashAlgorithm As String
        Public passwordIterations As Integer
        Public initVector As String
        Public keySize As Integer
    End Structure

    Public Structure ChkVrs_str
        Public bMaintenance As Boolean
        Public sVersion As String
        Public sLocalPath As String
        Public sDescription As String
        Public sRemoteSetup As String
        Public sRemotePath As String
        Public bKnownUser As Boolean
        Public bNetError As Boolean
        Public sVersionFile As String
        Public sUsList As String
    End Structure

    ''' <summary>
    ''' A direction and speed pair. rWindData is a two-dimensional array of these.
    ''' </summary>
    Public Structure rWindData_str
        Public rWD As Single
        Public rWS As Single
    End Structure

#End Region

#Region "Global variables"
    ''' <summary>
    ''' Eight entries, indices 0 to 7, one per CHtype value.
    ''' </summary>
    Public ChartOptions(iMaxChartTypes - 1) As ChartOptions_str
    ''' <summary>
    ''' Starts as RawData, value 0, until assigned.
    ''' </summary>
    Public ChartType As CHtype
    ''' <summary>
    ''' A single WindPower_str whose arrays are Nothing until sized.
    ''' </summary>
    Public WindPower As WindPower_str
    Public Plot As Plot_str
    Public DateTimeFilter As DateTimeFilter_str
    ''' <summary>
    ''' Nothing until sized, so GetUpperBound on it throws NullReferenceException before the first
    ''' ReDim.
    ''' </summary>
    Public DatiMeteo() As DatiMeteo_str
    Public DataInfo As DataInfo_str
    Public LegendaPlot As LegendaPlot_str
    Public Circles As Circles_str
    Public KMLSettings As KMLSettings_str
    Public Filtering As Filtering_str
    Public NotesPlot As NotesPlot_str
    Public iIntervals As Short
    ''' <summary>
    ''' Nothing until sized.
    ''' </summary>
    Public Ranges() As Range_str
    Public Turbines() As Turbine_Type
    Public Batch As Batch_str
    Public TypicalDay As TypicalDay_str
    Public SHPSettings As SHPSettings_str
    Public Other As Other_str
    Public nDatiNonValidi As Integer
    Public TitoloPlot As PlotTitle_str
    Public SubTitlePlot As PlotTitle_str
    Public Separation As Separation_str
    Public Calms As Calms_str
    Public ExcelSelections As ExcelSelections_str
    Public InnerCircle As InnerCircle_str
    Public Beaufort As Beaufort_str
    ''' <summary>
    ''' Upper bound 25, so 26 entries.
    ''' </summary>
    Public CircularStatistics(25) As CircularStatistics_str
    Public Scales As Scales_str
    Public WindRoseOutline As WindRoseOutline_str
    ''' <summary>
    ''' Two-dimensional and Nothing until sized.
    ''' </summary>
    Public rCombinedEvents(,) As Single
    Public bUseDateTime As Boolean
    Public bHourly As Boolean
    Public Logo As Logo_str
    Public vSortedData() As Single
    Public rAverageSpeed() As Single
    Public ProgramInfo As ProgramInfo_str
    Public CrTrb As CrTrb_str
    Public nAverageSpeed() As Integer
    Public rMaximumSpeed() As Single
    Public iDataInInterval() As Integer
    Public PlotBackgroundColor As RGB_Tern_str
    Public ChkVrs As ChkVrs_str
    ''' <summary>
    ''' Upper bound 3, so four entries, indices 0 to 3.
    ''' </summary>
    Public rErosionEF(3) As Single
    Public rCountsInterval() As Single
    Public rCountsAbove() As Single
    Public rMinimumSpeed() As Single
    Public bGE As Boolean
    ''' <summary>
    ''' Two-dimensional Double array, Nothing until sized.
    ''' </summary>
    Public MonthlyDataDistribution(,) As Double
    ''' <summary>
    ''' Two-dimensional and Nothing until sized, like the other arrays without bounds here.
    ''' </summary>
    Public rWindData(,) As rWindData_str
    Public bDbg As Boolean
    Public sOutputFile As String
    Public iTimeS As Integer
    Public bAnalysedCorrectly As Boolean
    Public rPercentileSpeed() As Single
    Public lDisturbingEvents As Long
    Public bAutocorrelationDone As Boolean
    Public iScreenWidth As Integer
    Public iScreenHeight As Integer
    ''' <summary>
    ''' iBeaufortClasses - 1 is 12, so there are 13 entries, indices 0 to 12.
    ''' </summary>
    Public iBeaufortEvents(iBeaufortClasses - 1) As Integer
    Public bEXA As Boolean
    ''' <summary>
    ''' Upper bound 11, so 12 entries, indices 0 to 11.
    ''' </summary>
    Public MonthlyAverage(11) As Single
    Public rStructureFunction() As Single
    Public rAutocorrelation() As Single
    Public iCaller As Integer
    Public bPlotDrawn As Boolean
    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Public UserCultureInfo As CultureInfo
    Public sSavePath As String
    Public sImageType As String
    Public sConfigurationFile As String
    ''' <summary>
    ''' Starts at Title, value 0, until assigned.
    ''' </summary>
    Public Positioning As ElementPositioning
    Public sWindString As String
    Public sUserGuideFile As String
    Public sDataPath As String
    Public bExcelCreated As Boolean
    Public bDXF_Ok As Boolean
    Public bIsRegistered As Boolean
    ''' <summary>
    ''' A TextBox reference, not a new control, and Nothing until assigned.
    ''' </summary>
    Public tBox As TextBox
    Public oEW As wrn.wrn
#End Region

End Module
