' Sets up the program's global state at start-up. Initialisation fills in the program identity and
' folder paths and sizes the shared arrays. It then reads the primary screen size and calls
' SetDefaultOptions. Only after that does it size the arrays whose bounds depend on the options
' just set, wire the overlay controls on frmMain and load the Beaufort parameters.
' SetDefaultOptions restores stock values to the user-adjustable setting blocks and can run again
' later, but it writes into arrays that Initialisation sizes, so Initialisation must have run
' first.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module modWindRose

    'impostazioni default per nuova installazione
    Public Sub Initialisation()
        ' Any exception from here on, including one raised inside SetDefaultOptions, lands in the
        ' Catch below and is reported through IssueErrorMessage; the steps after the failing one
        ' are skipped, so later arrays can stay unsized.
        Try
            With ProgramInfo
                .sNome = "WindRosePRO"
                .sVersione = "2023-09-29"
                .sAutore = "Zalronia srl"
                .sDescrizione = "Program for analyzing directional data."
                ' The folder sits under the all-users application data folder, so every account on
                ' the machine shares it; it ends with a backslash because the debug file and the
                ' Setup path are built by plain concatenation.
                .sApplicationFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Zalronia\WindRosePRO\"
                .sDebugFile = .sApplicationFolder & "windrosepro.log"
            End With

            ' The local path is built from the application folder, so ProgramInfo must be filled
            ' first; SetDefaultOptions resets other ChkVrs fields but leaves sLocalPath as set
            ' here.
            With ChkVrs
                .sLocalPath = ProgramInfo.sApplicationFolder & "Setup\"
            End With

            sWindString = String.Empty

            If bDbg Then
                WriteDebugLog("Debugging version " & ProgramInfo.sVersione)
            End If

            ' Created only when missing; Directory.CreateDirectory also builds any missing parent
            ' folders along the path.
            If Not IO.Directory.Exists(ProgramInfo.sApplicationFolder) Then IO.Directory.CreateDirectory(ProgramInfo.sApplicationFolder)
            sDataPath = String.Empty
            sSavePath = String.Empty
            ' The user guide ships beside the program.
            sUserGuideFile = IO.Path.Combine(Application.StartupPath, "README.md")
            bHourly = True
            bIsRegistered = False

            'crosswind
            CrossWind.iMaxRunway = 360

            'inner circle
            InnerCircle.rMaxPercentRadius = 30

            ' The cardinal point count and circle limit, like the runway and inner-circle limits
            ' above, are set only here and are not reset by SetDefaultOptions.
            With Circles
                .iCardinalPoints = 8
                .iMaxNumberCircles = 50
            End With

            ' Upper bound 24 gives 25 slots (0 to 24); SetDefaultOptions writes the first
            ' iIntervals of them, so these arrays must exist before it is called.
            ReDim LegendaPlot.lColori(24)
            ReDim LegendaPlot.Caption(24)
            ReDim LegendaPlot.rPercentages(24)
            ReDim LegendaPlot.sChartTitles(3)

            ' With iMaxRunway at 360, ReDim Runway(359) gives indices 0 to 359, since a VB upper
            ' bound is inclusive.
            ReDim Runway(CrossWind.iMaxRunway - 1)

            ' Sized before SetDefaultOptions, which fills them: two year bounds, 7 weekdays, 12
            ' months and 24 hours.
            ReDim DateTimeFilter.iYears(1)
            ReDim DateTimeFilter.bDays(6)
            ReDim DateTimeFilter.bMonths(11)
            ReDim DateTimeFilter.bHours(23)

            ' Read before SetDefaultOptions, because it places the title, subtitle, notes and
            ' legend at fractions of these dimensions.
            iScreenWidth = Screen.PrimaryScreen.Bounds.Width
            iScreenHeight = Screen.PrimaryScreen.Bounds.Height

            SetDefaultOptions()

            ' Sized after the option reset; with 8 cardinal points the upper bound is 7, giving
            ' labels 0 to 7.
            ReDim Circles.sCardinalLabels(Circles.iCardinalPoints - 1)

            ' One slot per hour 0 to 23; rDataDist adds a first dimension of 25 (0 to 24) against
            ' the 24 hours.
            With TypicalDay
                ReDim .iCounts(23)
                ReDim .dAveSinWD(23)
                ReDim .dAveCosWD(23)
                ReDim .dAveWD(23)
                ReDim .rAveWS(23)
                ReDim .rAve3rdVar(23)
                ReDim .rStdDevWD(23)
                ReDim .rStdDevWS(23)
                ReDim .rStdDev3rdVar(23)
                ReDim .rDataDist(24, 23)
            End With

            ' Must follow SetDefaultOptions, which sets Plot.iDirections and iIntervals; with the
            ' defaults 16 and 3 the bounds are 15 and 2, a 16 by 3 array.
            ReDim rCombinedEvents(Plot.iDirections - 1, iIntervals - 1)

            sImageType = "bmp"

            bEPW = False

            ' The year range 1000 to 3000 matches the iYears bounds set in SetDefaultOptions, so
            ' by default no year is left out.
            DateTimeFilter.bTime0023 = True
            DateTimeFilter.iYearMin = 1000
            DateTimeFilter.iYearMax = 3000

            DataInfo.bInputFileRead = False

            bUseDateTime = False

            'Crypting
            With CrTrb
                ' These cipher settings are written on each start; SetDefaultOptions does not
                ' touch CrTrb, so an option reset leaves them unchanged.
                .hashAlgorithm = "SHA1"
                .initVector = "PLACEHOLDER_IV16"

                .keySize = 256
                .passPhrase = "PLACEHOLDER_PASSPHRASE"

                .saltValue = "PLACEHOLDER_SALT"
                .passwordIterations = 3
            End With

            'aggiustamenti label logo etc
            With frmMain
                ' Setting Parent to pic makes each overlay a child control of the plot picture
                ' box, so its position is measured inside pic and it is drawn on top of the plot;
                ' all five start hidden and show a hand cursor.
                .picTitle.Parent = .pic
                .picTitle.Cursor = Cursors.Hand
                .picTitle.Visible = False

                .picSubTitle.Parent = .pic
                .picSubTitle.Cursor = Cursors.Hand
                .picSubTitle.Visible = False

                .picNotes.Parent = .pic
                .picNotes.Cursor = Cursors.Hand
                .picNotes.Visible = False

                .picLegend.Parent = .pic
                .picLegend.Cursor = Cursors.Hand
                .picLegend.Visible = False

                .picLogo.Parent = .pic
                .picLogo.Cursor = Cursors.Hand
                .picLogo.Visible = False

                ' Clearing first stops a repeated Initialisation from duplicating the entries;
                ' SelectedIndex 4 picks the step "5".
                .cmbZoomStep.Items.Clear()
                .cmbZoomStep.Items.Add("1")
                .cmbZoomStep.Items.Add("2")
                .cmbZoomStep.Items.Add("3")
                .cmbZoomStep.Items.Add("4")
                .cmbZoomStep.Items.Add("5")
                .cmbZoomStep.Items.Add("10")
                .cmbZoomStep.Items.Add("15")
                .cmbZoomStep.Items.Add("20")
                .cmbZoomStep.Items.Add("25")
                .cmbZoomStep.SelectedIndex = 4
            End With

            LoadBeaufortParameters()

        Catch ex As Exception
            IssueErrorMessage("Error initialising variables." & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Restores stock values to the option blocks in a fixed order and has no Try of its own, so an
    ''' exception passes to the caller. It relies on the LegendaPlot and DateTimeFilter arrays that
    ''' Initialisation sizes, and on the screen size that Initialisation reads before calling it.
    ''' </summary>
    Public Sub SetDefaultOptions()
        Dim iIndex As Int16
        Dim iValue As Single

        'reset flags
        bPlotDrawn = False

        ' Only the check state and remote names are reset here; sLocalPath keeps the value
        ' Initialisation gave it.
        With ChkVrs
            .bKnownUser = False
            .bMaintenance = False
            .bNetError = False
            .sDescription = String.Empty
            .sVersion = String.Empty
            .sVersionFile = "windrosepro3_version.html"
            .sRemotePath = "https://www.zalronia.example/products/"
            .sRemoteSetup = "WINDROSEPRO3_Setup_FULL.exe"
            .sUsList = "wrp3_pccodes.db"
        End With

        'plot options
        With Plot
            .Type = Ptype.WindRose
            .iPointSize = 3
            .bFillPoint = True
            .bNoSpaces = True
            ' Initialisation reads this sector count when it sizes rCombinedEvents after this
            ' method returns.
            .iDirections = 16
            .bFixedSize = True
            .rScale = 0.1
            .rPercentileValue = 50
        End With

        'WindRose Scales
        With Scales
            .bScalePercent = True
            .rWR = 50
            .rData = 50
            .bFixedSize = True
        End With

        ' Three contiguous speed ranges of width 5 are built: 0 to 5 green, 5 to 10 red and 10 to
        ' 15 blue. Each starts at the previous FinalValue, so there is no gap or overlap. Raising
        ' iIntervals without adding matching blocks leaves the extra entries at their ReDim
        ' defaults.
        iIntervals = 3
        iValue = 5
        bGE = False
        ' ReDim without Preserve discards any ranges the user had set before the reset.
        ReDim Ranges(iIntervals - 1)

        Ranges(0).InitialValue = 0
        Ranges(0).FinalValue = Ranges(0).InitialValue + iValue
        Ranges(0).FillColor.R = 0
        Ranges(0).FillColor.G = 255
        Ranges(0).FillColor.B = 0

        Ranges(1).InitialValue = Ranges(0).FinalValue
        Ranges(1).FinalValue = Ranges(1).InitialValue + iValue
        Ranges(1).FillColor.R = 255
        Ranges(1).FillColor.G = 0
        Ranges(1).FillColor.B = 0

        Ranges(2).InitialValue = Ranges(1).FinalValue
        Ranges(2).FinalValue = Ranges(2).InitialValue + iValue
        Ranges(2).FillColor.R = 0
        Ranges(2).FillColor.G = 0
        Ranges(2).FillColor.B = 255

        'outline dei settori
        With WindRoseOutline
            ' Sector outlines start off, but width and colour are preset so that enabling them
            ' draws a 1-pixel black line.
            .bOutline = False
            .iWidth = 1
            .OutlineColor.R = 0
            .OutlineColor.G = 0
            .OutlineColor.B = 0
        End With

        With PlotBackgroundColor
            .R = 255
            .G = 255
            .B = 255
        End With

        'Titolo
        With TitoloPlot
            .bShow = False
            .Caption = "WindRose PRO3"
            .bFontBold = False
            .bFontItalic = False
            .bFontUnderlined = False
            .ForeColor.R = 0
            .ForeColor.G = 0
            .ForeColor.B = 0
            .BackColor.R = 255
            .BackColor.G = 255
            .BackColor.B = 255
            ' Positions scale with the primary screen: on a 1920 by 1080 screen the title sits at
            ' 192, 432 and the subtitle below it at 192, 540.
            .x = iScreenWidth * 0.1
            .y = iScreenHeight * 0.4
            .bFontItalic = False
            .iFontSize = 12
            .sFontName = "Arial"
        End With

        'sub titolo
        With SubTitlePlot
            .bShow = False
            .Caption = "Plot directional data"
            .bFontBold = False
            .bFontItalic = False
            .bFontUnderlined = False
            .ForeColor.R = 0
            .ForeColor.G = 0
            .ForeColor.B = 0
            .BackColor.R = 255
            .BackColor.G = 255
            .BackColor.B = 255
            .x = iScreenWidth * 0.1
            .y = iScreenHeight * 0.5
            .bFontItalic = False
            .iFontSize = 8
            .sFontName = "Arial"
        End With

        'note
        With NotesPlot
            ' Each note line carries its own label text, percent flag and decimal count; all lines
            ' start hidden, as does the notes box itself.
            With .Calms
                .bShow = False
                .sText = "Calms: "
                .bPercent = True
                .iDecimals = 1
            End With

            With .PrevailingDirection
                .bShow = False
                .sText = "Prevailing direction: "
                .bPercent = False
                .iDecimals = 0
            End With

            With .TotalData
                .bShow = False
                .sText = "Total data: "
                .bPercent = False
                .iDecimals = 0
            End With

            With .ValidData
                .bShow = False
                .sText = "Valid data: "
                .bPercent = True
                .iDecimals = 1
            End With

            With .AverageValue
                .bShow = False
                .sText = "Average value: "
                .bPercent = False
                .iDecimals = 1
            End With

            With .MaximumValue
                .bShow = False
                .sText = "Maximum value: "
                .bPercent = False
                .iDecimals = 1
            End With

            .iFontSize = 10
            .ForeColor.R = 0
            .ForeColor.G = 0
            .ForeColor.B = 0
            .BackColor.R = 255
            .BackColor.G = 255
            .BackColor.B = 255
            ' On a 1920 by 1080 screen the notes box starts at 576, 432, to the right of the
            ' title.
            .x = iScreenWidth * 0.3
            .y = iScreenHeight * 0.4
            .bShow = False
        End With

        'logo
        With Logo
            .bUse = False
            .sFile = String.Empty
            .x = 100
            .y = 100
        End With

        'calms
        With Calms
            .bUse = False
            .bCircle = False
            .rThreshols = 1.0
            .Color.R = 255
            .Color.G = 255
            .Color.B = 255
        End With

        'inner circle
        With InnerCircle
            ' The radius is a percentage, checked against the 30 percent maximum that
            ' Initialisation sets in rMaxPercentRadius.
            .bDraw = False
            .rPercentRadius = 5
            .BorderColor.R = 0
            .BorderColor.G = 0
            .BorderColor.B = 0
            .FillColor.R = 0
            .FillColor.G = 0
            .FillColor.B = 0
        End With

        'circles
        With Circles
            .bDraw = True
            .bDrawAboveAll = False
            .iPercentCircles = 3
            .rLabelsAngle = 30.0
            .rDeltaPercent = 5
            .CirclesColor.R = 0
            .CirclesColor.G = 0
            .CirclesColor.B = 0
            .iWidth = 1
            .iDashLength = 1
            .iSpaceLength = 1
            .sStyle = "Dot"
            .iPercentageSize = 10
            .bDrawCardinals = False
            .CardinalColor.R = 0
            .CardinalColor.G = 0
            .CardinalColor.B = 0
            .iCardinalSize = 10
            .bCardinalBold = False

            .bDrawLines = False
            .iLineWidth = 1
            .iLineDashLength = 1
            .iLineSpaceLength = 1
            .sLineStyle = "Dot"
            .LineColor.R = 0
            .LineColor.G = 0
            .LineColor.B = 0
        End With

        'filtering
        With Filtering
            ' Every bound filter starts switched off with a 0 flag; the bounds are preset so that
            ' enabling the direction filter starts from the full circle 0 to 360.
            .bDirectionBelow = 0
            .bDirectionAbove = 0
            .bDataBelow = 0
            .bDataAbove = 0
            .bThirdVariableBelow = 0
            .bThirdVariableAbove = 0
            .rDirectionBelow = 0
            .rDirectionAbove = 360
            .rDataBelow = 0
            .rDataAbove = 900
            .rThirdVariableBelow = 0
            .rThirdVariableAbove = 9000
        End With

        'Legenda
        With LegendaPlot
            .bShow = False
            .bSingleColorLabels = False
            .lLabelsColor.R = 0
            .lLabelsColor.G = 0
            .lLabelsColor.B = 0
            .sTitolo = "Legend title"
            .lColoreTitolo.R = 0
            .lColoreTitolo.G = 0
            .lColoreTitolo.B = 0
            .BackColor.R = 255
            .BackColor.G = 255
            .BackColor.B = 255
            .X = iScreenWidth * 0.4
            .Y = iScreenHeight * 0.1
            .sFontName = "Arial"
            .iFontSize = 10
            .iNumDecimali = 0
            .sFormato = "/"
            .bFontBold = True
            .bFontItalic = False
            ' iIntervals was set to 3 earlier in this method, so the legend gets one level per
            ' speed range.
            .iNumLivelli = iIntervals
            .DimSquare = 10
            .MinCaption = "Minimum"
            .MaxCaption = "Maximum"
            .AveCaption = "Average"
            .PctCaption = "Percentile"
        End With

        ' Copies each range colour into the legend so the two match; slots from iIntervals up to
        ' 24 keep whatever they held.
        For iIndex = 0 To iIntervals - 1
            LegendaPlot.lColori(iIndex) = Ranges(iIndex).FillColor
            LegendaPlot.Caption(iIndex) = String.Empty
            LegendaPlot.rPercentages(iIndex) = 0
        Next iIndex

        LegendaPlot.bShowPercentages = False
        LegendaPlot.iDecimals = 1

        'other: file Summary
        With Other
            .bSummary = False
            .sFSummary = String.Empty
            .Rotation = 0
            .bAddDateTimeOutput = False
            .bErosion = False
            .sMaterial = String.Empty
            .bBeaufort = False
            .iBeaufortWindSpeedUnits = WindSpeedUnits_enum.ms
            .bAutocorrelation = True
            .iAutocorrelationLength = 24
        End With

        'power law
        With WindPower
            .bCalculate = False
        End With

        'date/time filter
        With DateTimeFilter
            .bApply = False

            .iYears(0) = 1000
            .iYears(1) = 3000

            ' All hours, months and weekdays start selected, so nothing is deselected when the
            ' date filter is first applied.
            For iIndex = 0 To 23
                .bHours(iIndex) = True
            Next iIndex

            For iIndex = 0 To 11
                .bMonths(iIndex) = True
            Next iIndex

            For iIndex = 0 To 6
                .bDays(iIndex) = True
            Next iIndex

            .bDayNight = False
            .bDay = True
            ' The day/night reference point defaults to longitude 12, latitude 45 and time zone 1,
            ' the same point used for KML below.
            .dLongitude = 12
            .dLatitude = 45
            .dTimeZone = 1
        End With

        'KML export
        With KMLSettings
            ' Only the decimal latitude and longitude get real coordinates; the degree, minute,
            ' second, easting and northing fields are set to -1.
            .bUseLonLat = True
            .bLLDecimal = True
            .dLatitude = 45
            .dLongitude = 12
            .dLatDeg = -1
            .dLatMin = -1
            .dLatSec = -1
            .dLonDeg = -1
            .dLonMin = -1
            .dLonSec = -1
            .dEasting = -1
            .dNorthing = -1
            .bConstantHeight = False
            .dMinFlatHeight = 0
            .dMaxFlatHeight = 0.1
            .bCreateLegend = True
            .bFill = True
            .bOutline = True
            .bSouthernHemisphere = False
            .iUTMZone = 32
            .dHeading = 0
            .dMaxHeight = 10
            .dMaxRadius = 150
            .dMinHeight = 1
            .dRange = 400
            .dTilt = 0
            .iLineWidth = 1
            .iOpacity = 100
            .LineColor.R = 0
            .LineColor.G = 0
            .LineColor.B = 0
            .BackColor.R = 0
            .BackColor.G = 0
            .BackColor.B = 0
            .rXOve = 0.1
            .rXScr = 0.1
            .rYOve = 0.1
            .rYScr = 0.1
            .sFile = String.Empty
        End With

        'crosswind
        With CrossWind
            ' Crosswind starts off with a single runway; the gust factor of 1.5 is preset for when
            ' it is enabled.
            .bUse = False
            .bSingleRunway = True
            .dDCC = 1
            .dRO = 0
            .dROS = 10
            .dGustFactor = 1.5
        End With

        'options associati ai grafici da salvare
        LoadDefaultChartsOptions()

        ' Set after LoadDefaultChartsOptions, so these wind power values are the ones in force
        ' when this method returns.
        WindPower.bCalculate = False
        WindPower.rAirDensity = 1.225
        WindPower.iExtrapolationTypeIndex = 0
        WindPower.rTimeStep = 60
        WindPower.rTotalTime = 8760

        ' The Excel selections are set to Nothing, not to empty strings, with bUsed False.
        ExcelSelections.bUsed = False
        ExcelSelections.bUseThirdVariable = False
        ExcelSelections.sData = Nothing
        ExcelSelections.sData2 = Nothing
        ExcelSelections.sDates = Nothing
        ExcelSelections.sDatesFormat = Nothing
        ExcelSelections.sDirection = Nothing
        ExcelSelections.sFile = Nothing
        ExcelSelections.sSheet = Nothing

        ' Batch output defaults to JPEG images 600 pixels high with legend, percentages and data
        ' information; of the hour choices only bInitialHour is on.
        With Batch
            .sOutputDirectory = String.Empty
            .sPrefix = String.Empty
            .bHourly = False
            .bMonthly = False
            .bTriHourly = False
            .bInitialHour = True
            .bFinalHour = False
            .bClosestHour = False
            .iImageHeight = 600
            .oFmt = Imaging.ImageFormat.Jpeg
            .bOptimizeCircles = False
            .bShowlegend = True
            .bLegendPercentages = True
            .bDataInformation = True
        End With

        'sand
        With Sand
            ' Sand analysis starts off, with method "Select" and every numeric input at zero.
            .bUse = False
            .sMethod = "Select"
            .rAnemometerHeight = 0.0
            .rRoughnessLength = 0.0
            .rTimeCoefficient = 0.0
            .rWS2knots = 0.0
        End With

    End Sub

End Module
