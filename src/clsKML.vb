''' <summary>
''' Writes a wind rose to a KML file as stacked, extruded wedge polygons around a geographic centre.
''' Callers first set the write-only properties: output file, centre, direction and speed counts, a
''' frequency matrix indexed by direction then speed class, captions, colours, heights, view and
''' overlays. PlotWindRose then scales the radii, chooses level heights, opens the file and calls
''' the private writers in order: logo, legend, styles, view, calms disc, then one placemark per
''' speed class. Geometry is laid out in metres in a UTM zone and converted back to longitude and
''' latitude. GetRadiuses separately computes per-direction totals and their maximum.
''' </summary>
Friend Class clsKML
    Private m_File As String

    Private m_CentreLon As Double
    Private m_CentreLat As Double
    Private m_iDirections As Short
    Private m_iSpeeds As Short
    Private m_Title As String
    Private m_LegendCaptions() As String
    Private m_bCalmsCircle As Boolean
    Private m_ShowTitle As Boolean
    Private m_iRoseType As Short

    ''' <summary>
    ''' Largest per-direction total found by GetRadiuses, including the calms radius when the calms
    ''' circle is on; read through MaxRadius.
    ''' </summary>
    Private m_MaxRadius As Single
    Private m_CalmsRadiusFraction As Single
    ''' <summary>
    ''' Per-direction cumulative totals filled by GetRadiuses, one entry per direction.
    ''' </summary>
    Private m_Radiuses() As Single
    Private m_WindColors() As modDichiarazioni.RGB_Tern_str
    Private m_CalmsColor As modDichiarazioni.RGB_Tern_str
    ''' <summary>
    ''' Frequency matrix indexed (direction, speed class); it must span at least Directions by
    ''' Speeds entries, since every loop walks both ranges from zero.
    ''' </summary>
    Private m_JointOccurrencies(,) As Single

    Private m_Altitude As Double
    Private m_Range As Double
    Private m_Tilt As Double
    Private m_Heading As Double

    ''' <summary>
    ''' Height range used when ConstantHeight is off: the top level sits at m_MaxHeight, and each
    ''' following level is one equal step lower, the last reaching m_MinHeight.
    ''' </summary>
    Private m_MinHeight As Double
    Private m_MaxHeight As Double

    ''' <summary>
    ''' When set, every level is drawn at m_MaxFlatHeight; m_MinFlatHeight then only enters a step
    ''' size that is never subtracted.
    ''' </summary>
    Private m_ConstantHeight As Boolean
    Private m_MinFlatHeight As Double
    Private m_MaxFlatHeight As Double

    ''' <summary>
    ''' Radius in degrees, filled only by Metres2Deg.
    ''' </summary>
    Private m_MaxRadiusDeg As Double
    Private m_MaxRadiusM As Double

    ''' <summary>
    ''' Percentage that WriteStyles scales to the alpha byte of every fill colour.
    ''' </summary>
    Private m_Opacity As Short
    Private m_LineWidth As Short
    Private m_LineColor As modDichiarazioni.RGB_Tern_str
    Private m_Fill As Boolean
    Private m_Outline As Boolean

    Private m_sLegendURL As String
    Private m_rXOverlay As Single
    Private m_rYOverlay As Single
    Private m_rXScreen As Single
    Private m_rYScreen As Single

    Private m_sLogoURL As String

    Private Const sDescription As String = "WindRose PRO3 https://www.windrose-vendor.example"
    Private Const iEllipsoid As Byte = 22   'WC84


    ''' <summary>
    ''' Builds the whole KML file in one pass. Petal radii are scaled so that the direction with the
    ''' largest summed frequency reaches m_MaxRadiusM beyond the calms radius. Each speed class
    ''' becomes one placemark whose wedges run from the centre out to the cumulative radius up to
    ''' and including that class. Unless ConstantHeight is set, later classes are drawn lower, so
    ''' the taller inner wedges cover the inner part of the longer, lower outer ones and the rose
    ''' looks stepped.
    ''' </summary>
    Public Sub PlotWindRose()
        Dim dMaxRad As Double
        Dim dFromAngle As Double
        Dim dToAngle As Double
        Dim iDir As Integer
        Dim iSpeed As Integer

        ' Finds the largest sum over speed classes for any direction; calms are not part of it.
        ' Example: direction totals 10, 25 and 5 give 25.
        For iDir = 0 To m_iDirections - 1
            Dim rSpeedSum As Single = 0
            For iSpeed = 0 To m_iSpeeds - 1
                rSpeedSum += m_JointOccurrencies(iDir, iSpeed)
            Next iSpeed
            If rSpeedSum > dMaxRad Then dMaxRad = rSpeedSum
        Next iDir

        Dim rMultiplier As Single

        ' Metres per unit of frequency. With the totals above and m_MaxRadiusM = 5000 the
        ' multiplier is 200, so the petal with total 25 extends 5000 m past the calms radius.
        rMultiplier = m_MaxRadiusM / dMaxRad

        Dim dDirInterval As Double
        Dim dPetalHalfWidth As Double
        Dim dDirWidth As Double
        Dim dPetalSpanDeg As Double
        Dim dSectorSize As Double
        Dim dSectorSizeDeg As Double
        Dim iUTMZone As Byte
        Dim dCX As Double
        Dim dCY As Double
        Dim bSouth As Boolean
        Dim iLevels As Short
        Dim dLevelIncrement As Double
        Dim dCurH As Double
        Dim iFN As Short

        ' Petals are laid out in a planar UTM frame so radii can be in metres; the zone comes from
        ' the centre longitude and the hemisphere flag from the sign of the latitude, and both are
        ' reused for every vertex converted back.
        iUTMZone = UTMZone(m_CentreLon)
        LatLonToUTMXY(m_CentreLat, m_CentreLon, iUTMZone, dCX, dCY)
        bSouth = (m_CentreLat < 0)

        ' One height level per speed class, plus one for the calms disc. Example: MaxHeight 1000,
        ' MinHeight 200 and four classes with calms give five levels and a step of 200, so calms
        ' sits at 1000 and the classes at 800, 600, 400 and 200.
        If m_bCalmsCircle Then iLevels = CShort(m_iSpeeds + 1) Else iLevels = CShort(m_iSpeeds)
        If m_ConstantHeight Then
            dLevelIncrement = (m_MaxFlatHeight - m_MinFlatHeight) / (iLevels - 1)
            dCurH = m_MaxFlatHeight
        Else
            dLevelIncrement = (m_MaxHeight - m_MinHeight) / (iLevels - 1)
            dCurH = m_MaxHeight
        End If

        iFN = CShort(FreeFile())

        ' Output mode creates or truncates the target file; everything below writes to this file
        ' number until FileClose.
        FileOpen(iFN, m_File, OpenMode.Output)

        PrintLine(iFN, "<?xml version='1.0' encoding='UTF-8'?>")
        PrintLine(iFN, "<kml xmlns='http://earth.google.com/kml/2.1'>")
        PrintLine(iFN, "<Document>")

        PrintLine(iFN, "<open>1</open>")

        ' Title and captions are escaped because they go into element text.
        If m_ShowTitle Then PrintLine(iFN, "<name>" & System.Security.SecurityElement.Escape(m_Title) & "</name>")

        PrintLine(iFN, "<description>" & sDescription & "</description>")

        If Trim(m_sLogoURL) <> String.Empty Then WriteLogo(iFN) 'the logo must be written before the rose to assign the top left corner properly

        If Trim(m_sLegendURL) <> String.Empty Then WriteOverlay(iFN)

        WriteStyles(iFN)

        WriteLookAt(iFN)

        ' The calms disc is written at the starting height, before any step is subtracted, so it
        ' is never lower than any speed class.
        If m_bCalmsCircle Then WriteCalms(iFN, dCurH, dCX, dCY, iUTMZone, bSouth)

        Dim iDirsWidth As Byte
        iDirsWidth = 1
        ' Rose type 0 halves the petal width, leaving gaps between petals; any other value makes
        ' neighbouring petals touch. Example with 16 directions: type 0 gives 11.25 degree petals
        ' and other types 22.5 degrees, while petal centres stay 22.5 degrees apart.
        If m_iRoseType = 0 Then iDirsWidth = 2

        dDirInterval = 2 * Math.PI / m_iDirections
        dDirWidth = 360 / (iDirsWidth * m_iDirections) * Math.PI / 180

        dPetalHalfWidth = 0.5 * dDirWidth
        dSectorSizeDeg = (180 / Math.PI) * dDirWidth

        ' Running outer radius in metres per direction, carried across speed classes so each
        ' level's wedge ends where the cumulative frequency up to that class ends.
        Dim dRads(m_iDirections - 1) As Single

        For iDir = 0 To m_iDirections - 1
            'start with the calms radius if present
            If m_bCalmsCircle Then
                dRads(iDir) = m_CalmsRadiusFraction * m_MaxRadiusM
            Else
                dRads(iDir) = 0
            End If
        Next iDir

        ' With calms, the step is taken before every class because the calms disc already used the
        ' top height; without calms, the first class keeps the top height and stepping starts from
        ' the second.
        For iSpeed = 0 To m_iSpeeds - 1
            If m_ConstantHeight Then
                '...no adjustment to the cylinder height

            Else
                If m_bCalmsCircle Then
                    dCurH -= dLevelIncrement
                Else
                    If iSpeed > 0 Then dCurH -= dLevelIncrement
                End If
            End If

            PrintLine(iFN, "  <!-- Begin Level" & Format(iSpeed, "00") & " -->")
            Dim sStyleID As String
            sStyleID = "Lev" & Format(iSpeed, "00")

            PrintLine(iFN, "  <Placemark>")

            ' Blank captions fall back to a generated name such as Level03; the captions array
            ' must have at least Speeds entries.
            If Trim(m_LegendCaptions(iSpeed)) = String.Empty Then
                PrintLine(iFN, "    <name>Level" & Format(iSpeed, "00") & "</name>")
            Else
                PrintLine(iFN, "    <name>" & System.Security.SecurityElement.Escape(m_LegendCaptions(iSpeed)) & "</name>")
            End If

            ' Refers to the style ids that WriteStyles writes with the same two-digit numbering.
            PrintLine(iFN, "    <styleUrl>#" & sStyleID & "</styleUrl>")
            PrintLine(iFN, "    <MultiGeometry>")

            For iDir = 0 To m_iDirections - 1

                ' Angles are in radians, and adding 1.5 pi puts direction 0 at north once the sine
                ' is negated below. Example with 16 directions: direction 0 is centred at 270
                ' degrees, which points north, and direction 1 at 292.5 degrees, which points 22.5
                ' degrees further clockwise.
                Dim dDirCenter As Double

                'petal center measured clockwise from E
                dDirCenter = 1.5 * Math.PI + iDir * dDirInterval

                'petal + clockwise from E
                dFromAngle = dDirCenter - dPetalHalfWidth
                dToAngle = dDirCenter + dPetalHalfWidth

                ' Step for the 21 arc points, taken before normalisation; it equals minus the
                ' petal width over 20, so the arc is always walked toward decreasing angles from
                ' dFromAngle.
                dSectorSize = (dFromAngle - dToAngle) / 20

                'Normalises the angle in the (-2*PI<?<=0) interval
                dFromAngle = dFromAngle - Int(dFromAngle / (2 * Math.PI)) * (2 * Math.PI)

                ' Int rounds down, so whole turns are removed, giving a value in [0, 2 pi); the
                ' checks below move positive results down one turn. Example: 264.375 degrees
                ' becomes -95.625 degrees.
                dToAngle = dToAngle - Int(dToAngle / (2 * Math.PI)) * (2 * Math.PI)

                If dFromAngle > 0 Then dFromAngle = dFromAngle - 2 * Math.PI
                If dToAngle > 0 Then dToAngle = dToAngle - 2 * Math.PI


                ' In the 16-direction, type 0 example the ends are -95.625 and -84.375 degrees, so
                ' the span is -11.25. That matches neither 11.25 nor 11.25 - 360, so the ends are
                ' swapped.
                dPetalSpanDeg = (dFromAngle - dToAngle) * 180 / Math.PI

                'swaps dFromAngle and dToAngle when the arc defined by (dFromAngle, dToAngle)
                'is supposed to be greater than 180° but actually goes the opposite way.
                'this is valid only for the arc containing N; therefore the direction of
                'rotation is currently hardcoded
                If dPetalSpanDeg <> dSectorSizeDeg Then
                    If 360 + dPetalSpanDeg <> dSectorSizeDeg Then
                        Dim dTmp As Double

                        ' The swap makes dFromAngle the upper end, which the negative step needs.
                        ' Continuing the example, the arc starts at -84.375 degrees and ends 20
                        ' steps of -0.5625 degrees later at -95.625 degrees, centred on north.
                        dTmp = dFromAngle
                        dFromAngle = dToAngle
                        dToAngle = dTmp
                    End If
                End If

                Dim sCoords As String = String.Empty
                Dim rRadius As Single

                ' Adds this class's scaled frequency to the radius reached by the previous
                ' classes, which starts from the calms radius when the calms circle is on.
                dRads(iDir) += m_JointOccurrencies(iDir, iSpeed) * rMultiplier
                rRadius = dRads(iDir)

                ' Each ring starts and ends at the centre, giving a closed pie wedge: centre, 21
                ' arc points, centre.
                sCoords = m_CentreLon.ToString & "," & m_CentreLat.ToString & "," & dCurH.ToString & " "

                For iSteps As Byte = 0 To 20
                    Dim deg As Double
                    Dim dX As Double
                    Dim dY As Double

                    deg = dFromAngle + iSteps * dSectorSize

                    ' The minus sign on the sine turns angles clockwise in the easting/northing
                    ' frame, so a higher direction index moves clockwise on the map.
                    dX = dCX + rRadius * Math.Cos(deg)
                    dY = dCY - rRadius * Math.Sin(deg)
                    Dim dLon As Double
                    Dim dLat As Double

                    ' Each arc point is converted back with the centre's zone and hemisphere; KML
                    ' wants longitude before latitude, hence the order in which the outputs are
                    ' appended.
                    UTMXYToLatLon(dX, dY, iUTMZone, bSouth, dLat, dLon)
                    sCoords &= dLon.ToString & "," & dLat.ToString & "," & dCurH.ToString & " "

                Next iSteps

                sCoords &= m_CentreLon.ToString & "," & m_CentreLat.ToString & "," & dCurH.ToString & " "

                PrintLine(iFN, "    <Polygon>")
                ' Extruded relative to ground, so each wedge is drawn as a solid prism from the
                ' terrain up to dCurH.
                PrintLine(iFN, "      <extrude>1</extrude>")
                PrintLine(iFN, "      <altitudeMode>relativeToGround</altitudeMode>")
                PrintLine(iFN, "      <outerBoundaryIs>")
                PrintLine(iFN, "        <LinearRing>")
                PrintLine(iFN, "          <coordinates>")
                PrintLine(iFN, "            " & sCoords)
                PrintLine(iFN, "          </coordinates>")
                PrintLine(iFN, "        </LinearRing>")
                PrintLine(iFN, "      </outerBoundaryIs>")
                PrintLine(iFN, "    </Polygon>")

            Next iDir 'Next iDirection

            PrintLine(iFN, "    </MultiGeometry>")
            PrintLine(iFN, "  </Placemark>")

            PrintLine(iFN, "  <!-- End Level" & iSpeed.ToString & " -->")
        Next iSpeed 'Next iSpeed

        PrintLine(iFN, "</Document>")
        PrintLine(iFN, "</kml>")

        FileClose(iFN)
    End Sub

    ''' <summary>
    ''' Writes the calms disc as a ring of radius m_CalmsRadiusFraction times m_MaxRadiusM around
    ''' the projected centre, using the same UTM zone and hemisphere as PlotWindRose. It uses the
    ''' Calms style that WriteStyles writes.
    ''' </summary>
    Public Sub WriteCalms(ByVal iFn As Short, ByVal dCurH As Double, ByVal dCX As Double, ByVal dCY As Double,
                          ByVal iUTMZone As Integer, ByVal bS As Boolean)
        Dim iSteps As Short
        Dim rRadius As Single
        Dim dOrientation As Double
        Dim dIncrement As Double
        Dim sCoords As String
        Dim dLat As Double
        Dim dLon As Double
        Dim dXP As Double
        Dim dYP As Double

        rRadius = m_CalmsRadiusFraction * m_MaxRadiusM

        dIncrement = 10 * Math.PI / 180
        sCoords = String.Empty

        ' 36 points at 10 degree steps go round the circle; the closing point is added separately
        ' below.
        For iSteps = 0 To 35
            dOrientation = iSteps * dIncrement

            dXP = dCX + rRadius * Math.Cos(dOrientation)
            dYP = dCY - rRadius * Math.Sin(dOrientation)
            ' The output variables here are named the other way round from PlotWindRose and are
            ' also appended the other way round, so the coordinates come out in the same
            ' longitude, latitude order as the petals.
            UTMXYToLatLon(dXP, dYP, iUTMZone, bS, dLon, dLat)
            sCoords &= dLat.ToString & "," & dLon.ToString & "," & dCurH.ToString & " "
        Next iSteps

        ' Repeats the angle-zero vertex so the first and last coordinates match and the ring is
        ' closed.
        dXP = dCX + rRadius * Math.Cos(0)
        dYP = dCY - rRadius * Math.Sin(0)
        UTMXYToLatLon(dXP, dYP, iUTMZone, bS, dLon, dLat)
        sCoords &= dLat.ToString & "," & dLon.ToString & "," & dCurH.ToString & " "

        PrintLine(iFn, "  <!-- Begin Calms -->")
        PrintLine(iFn, "  <Placemark>")
        PrintLine(iFn, "    <name>Calms</name>")
        PrintLine(iFn, "    <styleUrl>#Calms</styleUrl>")
        PrintLine(iFn, "    <Polygon>")
        ' At height zero the disc is written without extrusion or altitude mode, leaving its
        ' placement to the viewer's default.
        If dCurH > 0 Then
            PrintLine(iFn, "      <extrude>1</extrude>")
            PrintLine(iFn, "      <altitudeMode>relativeToGround</altitudeMode>")
        End If
        PrintLine(iFn, "      <outerBoundaryIs>")
        PrintLine(iFn, "        <LinearRing>")
        PrintLine(iFn, "          <coordinates>")
        PrintLine(iFn, "            " & sCoords)
        PrintLine(iFn, "          </coordinates>")
        PrintLine(iFn, "        </LinearRing>")
        PrintLine(iFn, "      </outerBoundaryIs>")
        PrintLine(iFn, "    </Polygon>")
        PrintLine(iFn, "  </Placemark>")
        PrintLine(iFn, "  <!-- End Calms -->")
    End Sub

    ''' <summary>
    ''' Writes the initial camera from the centre coordinates and the Altitude, Range, Tilt and
    ''' Heading values exactly as set.
    ''' </summary>
    Private Sub WriteLookAt(ByRef iFn As Short)
        'Google Earth viewpoint and tilt
        PrintLine(iFn, "  <!-- Begin Positioning and View -->")
        PrintLine(iFn, "  <LookAt>")
        PrintLine(iFn, "    <longitude>" & m_CentreLon.ToString & "</longitude>")
        PrintLine(iFn, "    <latitude>" & m_CentreLat.ToString & "</latitude>")
        PrintLine(iFn, "    <altitude>" & m_Altitude.ToString & "</altitude>")
        PrintLine(iFn, "    <range>" & m_Range.ToString & "</range>")
        PrintLine(iFn, "    <tilt>" & m_Tilt.ToString & "</tilt>")
        PrintLine(iFn, "    <heading>" & m_Heading.ToString & "</heading>")
        PrintLine(iFn, "  </LookAt>")
        PrintLine(iFn, "  <!-- End Positioning and View -->")
    End Sub


    ''' <summary>
    ''' A blank logo URL makes PlotWindRose skip the logo overlay; a blank legend URL skips the
    ''' legend overlay the same way.
    ''' </summary>
    Public WriteOnly Property sLogoURL() As String
        Set(ByVal sValue As String)
            m_sLogoURL = sValue
        End Set
    End Property
    Public WriteOnly Property sLegendURL() As String
        Set(ByVal sValue As String)
            m_sLegendURL = sValue
        End Set
    End Property

    ''' <summary>
    ''' Anchor for the legend: these four values give the pinned points as fractions of the image
    ''' (overlay) and of the screen (screen), written with three decimals by WriteOverlay.
    ''' </summary>
    Public WriteOnly Property rXOverlay() As Single
        Set(ByVal rValue As Single)
            m_rXOverlay = rValue
        End Set
    End Property

    Public WriteOnly Property rYOverlay() As Single
        Set(ByVal rValue As Single)
            m_rYOverlay = rValue
        End Set
    End Property

    Public WriteOnly Property rXScreen() As Single
        Set(ByVal rValue As Single)
            m_rXScreen = rValue
        End Set
    End Property

    Public WriteOnly Property rYScreen() As Single
        Set(ByVal rValue As Single)
            m_rYScreen = rValue
        End Set
    End Property

    ''' <summary>
    ''' If the check fails, a stop message is shown and the previously stored captions are kept;
    ''' captions are read by speed-class index.
    ''' </summary>
    Public WriteOnly Property LegendCaptions() As String()
        Set(ByVal LC() As String)
            If Not IsArray(LC) Then
                MessageBox.Show("clsKML.LegendCaptions: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Property
            End If

            m_LegendCaptions = LC
        End Set
    End Property

    ''' <summary>
    ''' Percentage from 0 to 100, turned into an alpha byte by WriteStyles.
    ''' </summary>
    Public WriteOnly Property Opacity() As Short
        Set(ByVal sValue As Short)
            m_Opacity = sValue
        End Set
    End Property
    Public WriteOnly Property LineWidth() As Short
        Set(ByVal sValue As Short)
            m_LineWidth = sValue
        End Set
    End Property
    ''' <summary>
    ''' Used for outlines unless fill is off and outline is on; in that case each level's own colour
    ''' replaces it.
    ''' </summary>
    Public WriteOnly Property LineColor() As modDichiarazioni.RGB_Tern_str
        Set(ByVal rgbCol As modDichiarazioni.RGB_Tern_str)
            m_LineColor = rgbCol
        End Set
    End Property

    Public WriteOnly Property Range() As Double
        Set(ByVal sValue As Double)
            m_Range = sValue
        End Set
    End Property

    Public WriteOnly Property Altitude() As Double
        Set(ByVal sValue As Double)
            m_Altitude = sValue
        End Set
    End Property

    Public WriteOnly Property Tilt() As Double
        Set(ByVal sValue As Double)
            m_Tilt = sValue
        End Set
    End Property

    Public WriteOnly Property Heading() As Double
        Set(ByVal sValue As Double)
            m_Heading = sValue
        End Set
    End Property

    Public WriteOnly Property MinFlatHeight() As Double
        Set(ByVal dHght As Double)
            m_MinFlatHeight = dHght
        End Set
    End Property
    Public WriteOnly Property MaxFlatHeight() As Double
        Set(ByVal dHght As Double)
            m_MaxFlatHeight = dHght
        End Set
    End Property

    ''' <summary>
    ''' Heights for the stepped mode; each speed class is placed one step lower than the one before.
    ''' </summary>
    Public WriteOnly Property MinHeight() As Double
        Set(ByVal dHght As Double)
            m_MinHeight = dHght
        End Set
    End Property
    Public WriteOnly Property MaxHeight() As Double
        Set(ByVal dHght As Double)
            m_MaxHeight = dHght
        End Set
    End Property

    Public WriteOnly Property ConstantHeight() As Boolean
        Set(ByVal bValue As Boolean)
            m_ConstantHeight = bValue
        End Set
    End Property

    ''' <summary>
    ''' Fill and Outline together choose the PolyStyle flags. When exactly one is true, explicit
    ''' fill and outline values are written; when both are true or both are false, they are left
    ''' out.
    ''' </summary>
    Public WriteOnly Property Fill() As Boolean
        Set(ByVal bValue As Boolean)
            m_Fill = bValue
        End Set
    End Property
    Public WriteOnly Property Outline() As Boolean
        Set(ByVal bValue As Boolean)
            m_Outline = bValue
        End Set
    End Property

    ''' <summary>
    ''' Target length in metres of the longest summed petal, and the base of the calms radius.
    ''' </summary>
    Public WriteOnly Property MaxRadiusM() As Double
        Set(ByVal y As Double)
            m_MaxRadiusM = y
        End Set
    End Property

    Public WriteOnly Property CentreLon() As Double
        Set(ByVal v As Double)
            m_CentreLon = v
        End Set
    End Property
    Public WriteOnly Property CentreLat() As Double
        Set(ByVal v As Double)
            m_CentreLat = v
        End Set
    End Property
    Public WriteOnly Property KMLFile() As String
        Set(ByVal sValue As String)
            m_File = sValue
        End Set
    End Property

    ''' <summary>
    ''' The only readable setting; it must be positive, since PlotWindRose divides the full circle
    ''' by it.
    ''' </summary>
    Public Property Directions() As Short
        Get
            Return m_iDirections
        End Get
        Set(ByVal iValue As Short)
            m_iDirections = iValue
        End Set
    End Property

    Public WriteOnly Property Speeds() As Short
        Set(ByVal iValue As Short)
            m_iSpeeds = iValue
        End Set
    End Property
    Public WriteOnly Property CalmsCircle() As Boolean
        Set(ByVal bValue As Boolean)
            m_bCalmsCircle = bValue
        End Set
    End Property
    Public WriteOnly Property ShowTitle() As Boolean
        Set(ByVal bValue As Boolean)
            m_ShowTitle = bValue
        End Set
    End Property
    Public WriteOnly Property RoseType() As Short
        Set(ByVal iValue As Short)
            m_iRoseType = iValue
        End Set
    End Property

    Public WriteOnly Property CalmsColor() As modDichiarazioni.RGB_Tern_str
        Set(ByVal rgbCol As modDichiarazioni.RGB_Tern_str)
            m_CalmsColor = rgbCol
        End Set
    End Property
    ''' <summary>
    ''' Indexed (direction, speed class); if the check fails, a message is shown and the old matrix
    ''' is kept.
    ''' </summary>
    Public WriteOnly Property JointOccurrencies() As Single(,)
        Set(ByVal JO(,) As Single)
            If Not IsArray(JO) Then
                MessageBox.Show("clsKML.JointOccurrencies: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Property
            End If

            m_JointOccurrencies = JO
        End Set
    End Property

    ''' <summary>
    ''' One colour per speed class, indexed like the captions.
    ''' </summary>
    Public WriteOnly Property WindColors() As modDichiarazioni.RGB_Tern_str()
        Set(ByVal WC() As modDichiarazioni.RGB_Tern_str)
            If Not IsArray(WC) Then
                MessageBox.Show("clsKML.RGB_Tern_str: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Property
            End If

            m_WindColors = WC
        End Set
    End Property
    ''' <summary>
    ''' Fraction of m_MaxRadiusM used as the calms disc radius and as the starting radius of every
    ''' petal.
    ''' </summary>
    Public WriteOnly Property CalmsRadiusFraction() As Single
        Set(ByVal dFraction As Single)
            m_CalmsRadiusFraction = dFraction
        End Set
    End Property
    ''' <summary>
    ''' Holds a meaningful value only after GetRadiuses has run.
    ''' </summary>
    Public ReadOnly Property MaxRadius() As Single
        Get
            Return m_MaxRadius
        End Get
    End Property


    ''' <summary>
    ''' Converts m_MaxRadiusM to degrees using the local Earth radius; R times sin(1 degree)
    ''' approximates the length of one degree of arc. Example: at the equator R is 6378135 m, so one
    ''' degree is about 111,313 m, and 5000 m becomes about 0.0449 degrees.
    ''' </summary>
    Private Sub Metres2Deg()
        Dim dRadious As Double

        dRadious = dEarthRadiusAtLatitude(m_CentreLat)
        m_MaxRadiusDeg = m_MaxRadiusM / (dRadious * Math.Sin(Math.PI / 180))
    End Sub

    ''' <summary>
    ''' Writes one style for the calms disc and one per speed class, with ids Calms, Lev00, Lev01
    ''' and so on that the placemarks refer to. KML colours are alpha, blue, green, red in hex, so
    ''' each colour is an alpha prefix plus the sRGBToHexBGR result.
    ''' </summary>
    Private Sub WriteStyles(ByRef iFn As Short)
        Dim iSpeed As Short
        Dim sStyleID As String
        Dim sPolyColor As String
        Dim sLineColor As String

        'value 'FF' = opacity as hex (FF=full opacity, 00=different type of transparency)

        Dim sOpacity As String
        ' Hex rounds the scaled value to a whole number. Example: 100 percent gives 254, which is
        ' FE; 5 percent gives 12.7, rounded to 13, which is D and is padded to 0D below.
        sOpacity = Hex(m_Opacity * 2.54) 'la percentuale su cui scorrere deve essere fatturizzata
        If Len(sOpacity) = 1 Then sOpacity = "0" & sOpacity

        ' Outlines start with a fully opaque line colour, regardless of the opacity setting.
        sLineColor = "FF" & sRGBToHexBGR(m_LineColor)

        PrintLine(iFn, "  <!-- Begin Style Definitions -->")

        'Calms
        If m_bCalmsCircle = True Then
            'PolyColor
            sPolyColor = sOpacity & sRGBToHexBGR(m_CalmsColor)

            ' In outline-only mode the outline takes the fill colour, so the disc keeps its own
            ' colour.
            If m_Fill = False And m_Outline = True Then sLineColor = "FF" & sRGBToHexBGR(m_CalmsColor)

            PrintLine(iFn, "  <Style id='Calms'>")
            If m_Outline = True Then
                PrintLine(iFn, "    <LineStyle>")
                PrintLine(iFn, "      <color>" & sLineColor & "</color>")
                PrintLine(iFn, "      <width>" & m_LineWidth.ToString & "</width>")
                PrintLine(iFn, "    </LineStyle>")
            End If
            PrintLine(iFn, "    <PolyStyle>")
            ' The flags are written only when exactly one of Fill and Outline is set; otherwise
            ' the viewer's defaults apply.
            If m_Fill = True And m_Outline = False Then
                PrintLine(iFn, "      <fill>1</fill>")
                PrintLine(iFn, "      <outline>0</outline>")
            ElseIf m_Fill = False And m_Outline = True Then
                PrintLine(iFn, "      <fill>0</fill>")
                PrintLine(iFn, "      <outline>1</outline>")
            End If
            PrintLine(iFn, "      <color>" & sPolyColor & "</color>")
            PrintLine(iFn, "    </PolyStyle>")
            PrintLine(iFn, "  </Style>")
        End If

        ' Runs from the highest class down. The poly colour is recomputed on each pass, but the
        ' line colour only in outline-only mode, so in other modes every level shares m_LineColor.
        For iSpeed = m_iSpeeds - 1 To 0 Step -1
            sStyleID = "Lev" & Format(iSpeed, "00")

            'PolyColor
            sPolyColor = sOpacity & sRGBToHexBGR(m_WindColors(iSpeed))

            If m_Fill = False And m_Outline = True Then sLineColor = "FF" & sRGBToHexBGR(m_WindColors(iSpeed))

            PrintLine(iFn, "  <Style id='" & sStyleID & "'>")
            If m_Outline = True Then
                PrintLine(iFn, "    <LineStyle>")
                PrintLine(iFn, "      <color>" & sLineColor & "</color>")
                PrintLine(iFn, "      <width>" & m_LineWidth.ToString & "</width>")
                PrintLine(iFn, "    </LineStyle>")
            End If
            PrintLine(iFn, "    <PolyStyle>")
            If m_Fill = True And m_Outline = False Then
                PrintLine(iFn, "      <fill>1</fill>")
                PrintLine(iFn, "      <outline>0</outline>")
            ElseIf m_Fill = False And m_Outline = True Then
                PrintLine(iFn, "      <fill>0</fill>")
                PrintLine(iFn, "      <outline>1</outline>")
            End If
            PrintLine(iFn, "      <color>" & sPolyColor & "</color>")
            PrintLine(iFn, "    </PolyStyle>")
            PrintLine(iFn, "  </Style>")        'multiply by 2.54 to allow the opacity slider to reach the max
        Next iSpeed

        PrintLine(iFn, "  <!-- End Style Definitions -->")
    End Sub
    ''' <summary>
    ''' Returns BBGGRR as six hex digits, the colour order KML uses. Example: R 255, G 128 and B 0
    ''' give 0080FF.
    ''' </summary>
    Private Function sRGBToHexBGR(ByVal rgbCol As modDichiarazioni.RGB_Tern_str) As String
        Dim sRed As String
        Dim sGreen As String
        Dim sBlu As String

        sRed = rgbCol.R.ToString("X2")
        sGreen = rgbCol.G.ToString("X2")
        sBlu = rgbCol.B.ToString("X2")
        sRGBToHexBGR = sBlu & sGreen & sRed
    End Function
    ''' <summary>
    ''' Distance from the Earth's centre to the ellipsoid surface at a latitude given in degrees,
    ''' with equatorial radius a = 6378135 m and polar radius b = 6356750 m. It computes sqrt(((a^2
    ''' cos)^2 + (b^2 sin)^2) / ((a cos)^2 + (b sin)^2)), which gives a at 0 degrees and b at 90
    ''' degrees.
    ''' </summary>
    Private Function dEarthRadiusAtLatitude(ByRef dLat As Double)
        Dim dLatInRad As Double

        dLatInRad = (dLat * Math.PI / 180)
        dEarthRadiusAtLatitude = Math.Sqrt(((Math.Pow((6378135.0 ^ 2) * Math.Cos(dLatInRad), 2)) +
                Math.Pow((6356750.0 ^ 2) * Math.Sin(dLatInRad), 2)) /
                (Math.Pow(6378135.0 * Math.Cos(dLatInRad), 2) +
                (Math.Pow(6356750.0 * Math.Sin(dLatInRad), 2))))
    End Function

    ''' <summary>
    ''' Rebuilds m_Radiuses with each direction's total over all speed classes, starting from the
    ''' calms radius when the calms circle is on, and keeps the largest in m_MaxRadius. Frequencies
    ''' are added unscaled; PlotWindRose does its own scaling. Example: with calms off, totals 10,
    ''' 25 and 5 give MaxRadius 25.
    ''' </summary>
    Public Sub GetRadiuses()
        ReDim m_Radiuses(m_iDirections - 1)          'tipo = directions
        m_MaxRadius = 0
        Dim iDirection As Short
        Dim CalmsCircleRadius As Single

        If m_bCalmsCircle Then CalmsCircleRadius = m_CalmsRadiusFraction * m_MaxRadiusM

        For iDirection = 0 To m_iDirections - 1
            If m_bCalmsCircle Then
                m_Radiuses(iDirection) = CalmsCircleRadius
            Else
                m_Radiuses(iDirection) = 0
            End If

            Dim iSpeed As Short

            For iSpeed = 0 To m_iSpeeds - 1
                m_Radiuses(iDirection) += m_JointOccurrencies(iDirection, iSpeed)
                ' m_MaxRadius becomes the largest running total of this call.
                m_MaxRadius = Math.Max(m_MaxRadius, m_Radiuses(iDirection))
            Next iSpeed
        Next iDirection
    End Sub
    ''' <summary>
    ''' Places the legend image as a screen overlay. The image point at overlayXY is pinned to the
    ''' window point at screenXY, both given as fractions, so the legend stays fixed while the view
    ''' moves.
    ''' </summary>
    Private Sub WriteOverlay(ByRef iFn As Short)
        'http://code.google.com/intl/ar/apis/kml/documentation/kmlreference.html

        PrintLine(iFn, "  <!-- Begin Screen Overlay -->")
        PrintLine(iFn, "  <ScreenOverlay id='idLegend'>")
        PrintLine(iFn, "    <name>Legend</name>")
        PrintLine(iFn, "    <description>Plot legend</description>")
        PrintLine(iFn, "    <Icon>")
        PrintLine(iFn, "      <href>" & m_sLegendURL & "</href>")
        PrintLine(iFn, "    </Icon>")
        PrintLine(iFn, "    <overlayXY x='" & m_rXOverlay.ToString("f3") & "' y='" & m_rYOverlay.ToString("f3") & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <screenXY x='" & m_rXScreen.ToString("f3") & "' y='" & m_rYScreen.ToString("f3") & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <rotation>0</rotation>")
        ' A size of zero on both axes keeps the image's own pixel dimensions.
        PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")
        PrintLine(iFn, "  </ScreenOverlay>")

    End Sub
    ''' <summary>
    ''' Writes the logo as a screen overlay centred in the view, with the image centre pinned to the
    ''' screen centre.
    ''' </summary>
    Private Sub WriteLogo(ByRef iFn As Short)
        PrintLine(iFn, "  <!-- Begin Screen Overlay -->")
        PrintLine(iFn, "  <ScreenOverlay id='idLegend'>")
        PrintLine(iFn, "    <name>Legend</name>")
        PrintLine(iFn, "    <description>Plot legend</description>")
        PrintLine(iFn, "    <Icon>")
        PrintLine(iFn, "      <href>" & m_sLogoURL & "</href>")
        PrintLine(iFn, "    </Icon>")
        PrintLine(iFn, "    <overlayXY x='0.5' y='0.5' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <screenXY x='0.5' y='0.5' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <rotation>0</rotation>")
        PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")
        PrintLine(iFn, "  </ScreenOverlay>")
    End Sub

End Class
