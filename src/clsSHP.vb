' Builds a wind rose as a polygon shapefile with MapWinGIS. Callers set the centre, the direction
' and speed-class counts, the per-cell event counts, colours, captions and speed bounds through
' write-only properties. They then call GetRadiuses, which totals each direction into m_Radiuses
' and finds m_MaxRadius, and only after that call PlotWindRose_NEW, which reads both.
' PlotWindRose_NEW scales counts so the longest direction reaches MaxRadiusM metres and works in
' UTM metres around the centre, converting each vertex back to latitude and longitude unless the
' centre is already metric. Each direction gets one wedge per speed class, plus an optional calms
' disc, and every shape gets an attribute row.
Option Strict Off
Option Explicit On
Friend Class clsSHP
    Private m_File As String
    Private m_CentreX As Double
    Private m_CentreY As Double
    Private m_iDirections As Short
    Private m_iSpeeds As Short
    Private m_Title As String
    Private m_LegendCaptions() As String
    Private m_bCalmsCircle As Boolean
    Private m_ShowTitle As Boolean
    Private m_iRoseType As Short
    Private m_MaxRadius As Single
    Private m_CalmsNumber As Integer
    ''' <summary>
    ''' Cumulative radius per direction in event counts, filled by GetRadiuses: the sum over all
    ''' speed classes, plus the calms share when the calms circle is on.
    ''' </summary>
    Private m_Radiuses() As Single
    ''' <summary>
    ''' One colour per speed class, indexed like the second dimension of m_JointOccurrencies.
    ''' </summary>
    Private m_WindColors() As modDichiarazioni.RGB_Tern_str
    Private m_CalmsColor As Integer
    ''' <summary>
    ''' Event counts indexed (direction, speed class), both zero-based, so the array must be at
    ''' least Directions by Speeds.
    ''' </summary>
    Private m_JointOccurrencies(,) As Single
    ''' <summary>
    ''' Length in metres that the longest direction should reach; PlotWindRose_NEW divides it by
    ''' m_MaxRadius to get metres per count.
    ''' </summary>
    Private m_MaxRadiusM As Double
    ''' <summary>
    ''' When True, CentreLon and CentreLat hold easting and northing in metres and vertices stay in
    ''' that system; when False they are degrees and vertices are converted back to degrees.
    ''' </summary>
    Private m_CentreMetric As Boolean

    'WS bounds
    Private m_WSLower() As Single
    Private m_WSUpper() As Single

    'Geodetic coordinates related
    Private Const iEllipsoid As Byte = 22

    ''' <summary>
    ''' IsArray(Nothing) is False, so passing Nothing shows an error box and keeps the previous
    ''' array; the other array setters use the same check.
    ''' </summary>
    Public WriteOnly Property WSLower() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsSHP.WSLower: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WSLower = Value
        End Set
    End Property
    Public WriteOnly Property WSUpper() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsSHP.WSUpper: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WSUpper = Value
        End Set
    End Property
    Public WriteOnly Property LegendCaptions() As String()
        Set(ByVal Value As String())
            If Not IsArray(Value) Then
                MessageBox.Show("clsSHP.LegendCaptions: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_LegendCaptions = Value
        End Set
    End Property
    Public WriteOnly Property MaxRadiusM() As Double
        Set(ByVal Value As Double)
            m_MaxRadiusM = Value
        End Set
    End Property
    ''' <summary>
    ''' Longitude in degrees, or easting in metres when CentreMetric is True; the raw value is also
    ''' used as the first and last vertex of every wedge.
    ''' </summary>
    Public WriteOnly Property CentreLon() As Double
        Set(ByVal Value As Double)
            m_CentreX = Value
        End Set
    End Property
    Public WriteOnly Property CentreLat() As Double
        Set(ByVal Value As Double)
            m_CentreY = Value
        End Set
    End Property
    Public WriteOnly Property SHPFile() As String
        Set(ByVal Value As String)
            m_File = Value
        End Set
    End Property
    Public WriteOnly Property Directions() As Short
        Set(ByVal Value As Short)
            m_iDirections = Value
        End Set
    End Property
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
    Public WriteOnly Property CentreMetric() As Boolean
        Set(ByVal Value As Boolean)
            m_CentreMetric = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero halves each sector's angular width in PlotWindRose_NEW, which leaves gaps between
    ''' petals; any other value makes adjacent sectors touch.
    ''' </summary>
    Public WriteOnly Property RoseType() As Short
        Set(ByVal Value As Short)
            m_iRoseType = Value
        End Set
    End Property
    Public WriteOnly Property CalmsColor() As Integer
        Set(ByVal Value As Integer)
            m_CalmsColor = Value
        End Set
    End Property
    Public WriteOnly Property JointOccurrencies() As Single(,)
        Set(ByVal Value As Single(,))
            If Not IsArray(Value) Then
                MessageBox.Show("clsSHP.JointOccurrencies: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_JointOccurrencies = Value
        End Set
    End Property
    Public WriteOnly Property WindColors() As modDichiarazioni.RGB_Tern_str()
        Set(ByVal Value As modDichiarazioni.RGB_Tern_str())
            If Not IsArray(Value) Then
                MessageBox.Show("clsSHP.WindColors: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_WindColors = Value
        End Set
    End Property
    ''' <summary>
    ''' With CalmsCircle on, this count is shared equally among directions, adding CalmsNumber /
    ''' Directions to every radius.
    ''' </summary>
    Public WriteOnly Property CalmsNumber() As Integer
        Set(ByVal Value As Integer)
            m_CalmsNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after GetRadiuses; it is the longest direction measured in counts, not
    ''' metres.
    ''' </summary>
    Public ReadOnly Property MaxRadius() As Single
        Get
            MaxRadius = m_MaxRadius
        End Get
    End Property

    ''' <summary>
    ''' Must run before PlotWindRose_NEW, which reads m_Radiuses and divides by m_MaxRadius.
    ''' Example: 8 directions with 80 calms gives a base of 10, and a direction with counts 5, 3 and
    ''' 2 ends at 20.
    ''' </summary>
    Public Sub GetRadiuses()
        'Calculates radiuses of ring sectors (events or frequencies in counts)
        Dim i As Short
        Dim j As Short
        Dim CalmsCircleRadius As Single

        ReDim m_Radiuses(m_iDirections - 1)
        m_MaxRadius = 0
        If m_bCalmsCircle Then
            ' The / operator divides in floating point, so 10 calms over 4 directions adds 2.5
            ' rather than 2.
            CalmsCircleRadius = m_CalmsNumber / m_iDirections
        End If
        For i = 0 To m_iDirections - 1
            If m_bCalmsCircle Then
                m_Radiuses(i) = CalmsCircleRadius
            Else
                m_Radiuses(i) = 0
            End If
            For j = 0 To m_iSpeeds - 1
                m_Radiuses(i) = m_Radiuses(i) + m_JointOccurrencies(i, j)
                ' m_MaxRadius is reset at the start of each call, so it keeps the largest
                ' value of this call only.
                m_MaxRadius = System.Math.Max(m_MaxRadius, m_Radiuses(i))
            Next j
        Next i
    End Sub

    'Outputs a wind rose to a shapefile
    Public Sub PlotWindRose_NEW()
        Dim Points(36) As MapWinGIS.Point
        Dim Field(7) As MapWinGIS.Field
        Dim NumField As Integer
        Dim i As Short
        Dim NumRing As Short
        Dim p As Integer
        Dim j As Integer
        Dim AngleIncrement As Double
        Dim Angle As Double
        Dim Angle1 As Double
        Dim Angle2 As Double
        Dim AngleDiffMult As Double
        Dim AngleDiffMult2 As Double
        Dim AngleDiffDeg As Double
        Dim AngleDiff As Double
        Dim DirAngle As Double
        Dim MapUnitsPerM As Single
        Dim utmX As Double, utmY As Double, refEast As Double, refNorth As Double
        Dim lat As Double, lon As Double
        Dim Dummy As String
        Dim k As Integer
        Dim JointRadius As Single
        Dim RosePointRadius As Single
        Dim CalmsRadius As Single
        Dim DirectionArray() As Single
        Dim LegendCaption As String
        Dim G As Short
        Dim R As Short
        Dim B As Short
        Dim RadiusIncrement As Double
        Dim roseSectors As Short
        Dim iWhole As Byte
        Dim PlottingErrorMsgShown As Boolean

        Try
            ' The shapefile is built in memory and written to disk only by SaveAs at the end.
            Dim Results1 As New MapWinGIS.Shapefile

            'Get radius of a map unit in m
            MapUnitsPerM = m_MaxRadiusM / m_MaxRadius

            'Get UTM coordinates of the centre
            iWhole = 0
            ' A metric centre is used as the UTM origin directly. Otherwise the zone comes from
            ' the longitude and the centre is projected, so that radii can be laid out in metres.
            If m_CentreMetric Then
                refEast = m_CentreX
                refNorth = m_CentreY
            Else
                iWhole = UTMZone(m_CentreX)
                LatLonToUTMXY(m_CentreY, m_CentreX, iWhole, refEast, refNorth)
                ' True when the centre latitude is negative; it is passed into every UTMXYToLatLon
                ' call below.
                PlottingErrorMsgShown = m_CentreY < 0 'South hemisphere
            End If

            'Get increment of the angle occupied by each sector
            roseSectors = 1
            ' roseSectors doubles the divisor of the sector width. Example: with 16 directions,
            ' RoseType 0 gives 11.25 degree wedges and any other type gives 22.5.
            If m_iRoseType = 0 Then
                roseSectors = 2
            End If
            AngleIncrement = 2 * Math.PI / m_iDirections
            AngleDiffMult = 360 / (roseSectors * m_iDirections) * (Math.PI / 180)
            AngleDiffMult2 = AngleDiffMult / 2
            AngleDiffDeg = 180 / Math.PI * AngleDiffMult

            'Get radiuses of joint occurrency sectors
            ReDim DirectionArray(m_iDirections - 1)
            For i = 0 To m_iDirections - 1
                If m_bCalmsCircle Then
                    DirectionArray(i) = m_CalmsNumber / m_iDirections
                Else
                    DirectionArray(i) = 0
                End If
            Next i

            'Define shapefile
            Field(0) = New MapWinGIS.Field
            Field(0).Name = "Direction"
            Field(0).Type = MapWinGIS.FieldType.DOUBLE_FIELD
            Field(1) = New MapWinGIS.Field
            Field(1).Name = "SpeedLower"
            Field(1).Type = MapWinGIS.FieldType.DOUBLE_FIELD
            Field(2) = New MapWinGIS.Field
            Field(2).Name = "SpeedUpper"
            Field(2).Type = MapWinGIS.FieldType.DOUBLE_FIELD
            Field(3) = New MapWinGIS.Field
            Field(3).Name = "Events"
            Field(3).Type = MapWinGIS.FieldType.DOUBLE_FIELD
            Field(4) = New MapWinGIS.Field
            Field(4).Name = "Legend"
            Field(4).Type = MapWinGIS.FieldType.STRING_FIELD
            Field(5) = New MapWinGIS.Field
            Field(5).Name = "R"
            Field(5).Type = MapWinGIS.FieldType.INTEGER_FIELD
            Field(6) = New MapWinGIS.Field
            Field(6).Name = "G"
            Field(6).Type = MapWinGIS.FieldType.INTEGER_FIELD
            Field(7) = New MapWinGIS.Field
            Field(7).Name = "B"
            Field(7).Type = MapWinGIS.FieldType.INTEGER_FIELD

            'Create shapefile and add fields
            If Not Results1.CreateNewWithShapeID("", MapWinGIS.ShpfileType.SHP_POLYGON) Then
                MessageBox.Show("Error creating the shapefile: " & Results1.ErrorMsg(Results1.LastErrorCode), "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For NumField = 0 To 7
                p = NumField
                If Not Results1.EditInsertField(Field(NumField), p) = True Then
                    MessageBox.Show("Cannot insert field " & p.ToString & "(" & Field(NumField).Name & ").", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next NumField

            ' k is the running shape and attribute-row index across all directions and rings. It
            ' starts at -1 because it is incremented before each use.
            k = -1
            For i = 0 To m_iDirections - 1
                ' With x = east + r cos(a) and y = north - r sin(a), 3π/2 points north, and larger
                ' angles turn clockwise, so direction i points i * 360 / Directions degrees from
                ' north.
                DirAngle = (3 * Math.PI / 2) + (i * AngleIncrement)
                Angle2 = DirAngle - AngleDiffMult2
                Angle1 = DirAngle + AngleDiffMult2

                ' Angle2 is smaller than Angle1 here, so the step is negative, one twentieth of
                ' the width; 21 points from j = 0 to 20 span the whole arc.
                RadiusIncrement = (Angle2 - Angle1) / 20
                ' Subtracting whole turns puts each angle in [0, 2π), and the following Ifs shift
                ' positive results into (-2π, 0].
                Angle2 = Angle2 - (Int(Angle2 / (2 * Math.PI)) * 2 * Math.PI)
                Angle1 = Angle1 - (Int(Angle1 / (2 * Math.PI)) * 2 * Math.PI)
                If Angle1 > 0 Then
                    Angle1 = Angle1 - 2 * Math.PI
                End If
                If Angle2 > 0 Then
                    Angle2 = Angle2 - 2 * Math.PI
                End If
                AngleDiff = (Angle2 - Angle1) * (180 / Math.PI)
                ' Example with 4 directions and a RoseType other than 0: Angle2 is 225° and Angle1
                ' is 315°, normalized to -135° and -45°. AngleDiff is about -90, which matches
                ' neither test, so the angles swap and the arc runs from -45° (north-east) through
                ' 20 steps of -4.5° to -135° (north-west).
                If AngleDiff <> AngleDiffDeg AndAlso 360 + AngleDiff <> AngleDiffDeg Then
                    Dim SwapAngle As Double = Angle2
                    Angle2 = Angle1
                    Angle1 = SwapAngle
                End If

                ' Compass direction in degrees, stored in the Direction field.
                Angle = i * AngleIncrement * (180 / Math.PI)

                ' Starts from the full cumulative radius of this direction, calms share included,
                ' which replaces the initial values of DirectionArray.
                DirectionArray(i) = m_Radiuses(i)
                RosePointRadius = DirectionArray(i) * MapUnitsPerM
                ' Wedges go from the highest speed class down. Each one reaches from the centre to
                ' the cumulative total of its class and all lower classes, so later, smaller
                ' wedges overlap the larger ones.
                For NumRing = m_iSpeeds - 1 To 0 Step -1
                    k = k + 1
                    'Legend caption
                    If Trim(m_LegendCaptions(NumRing)) = String.Empty Then
                        LegendCaption = "Level" & NumRing.ToString
                    Else
                        LegendCaption = m_LegendCaptions(NumRing)
                    End If

                    'Colour
                    R = m_WindColors(NumRing).R
                    G = m_WindColors(NumRing).G
                    B = m_WindColors(NumRing).B

                    'Points
                    Dim WindRoseSHP As New MapWinGIS.Shape
                    WindRoseSHP.Create(MapWinGIS.ShpfileType.SHP_POLYGON)
                    ' Polygon ring: the centre, 21 arc vertices and the centre again, 23 points in
                    ' all, which closes the ring. Points is sized 37 for the calms circle and
                    ' reused here.
                    p = 0
                    Points(p) = New MapWinGIS.Point
                    Points(p).x = m_CentreX
                    Points(p).y = m_CentreY
                    WindRoseSHP.InsertPoint(Points(p), p)
                    For j = 0 To 20
                        p = p + 1
                        'Convert from UTM to Geodetic coordinates
                        utmX = refEast + RosePointRadius * Math.Cos(Angle2 + (j * RadiusIncrement))
                        utmY = refNorth - RosePointRadius * Math.Sin(Angle2 + (j * RadiusIncrement))
                        If (m_CentreMetric = False) Then
                            ' Converts back to degrees in the UTM zone of the centre, so the
                            ' vertices match the centre point, which is still in degrees.
                            UTMXYToLatLon(utmX, utmY, iWhole, PlottingErrorMsgShown, lat, lon)
                            utmX = lon
                            utmY = lat
                        End If
                        Points(p) = New MapWinGIS.Point
                        Points(p).x = utmX
                        Points(p).y = utmY
                        WindRoseSHP.InsertPoint(Points(p), p)
                    Next j
                    p = p + 1
                    Points(p) = New MapWinGIS.Point
                    Points(p).x = m_CentreX
                    Points(p).y = m_CentreY
                    WindRoseSHP.InsertPoint(Points(p), p)

                    'Insert shape in the shapefile
                    Results1.EditInsertShape(WindRoseSHP, k)

                    ' The field indices 0 to 7 follow the order in which the fields were inserted
                    ' above, and any failed write ends the whole export unsaved.
                    If Results1.EditCellValue(0, k, Angle) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field Direction.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(1, k, m_WSLower(NumRing)) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field SpeedLower.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(2, k, m_WSUpper(NumRing)) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field SpeedUpper.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(3, k, m_JointOccurrencies(i, NumRing)) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field Events.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(4, k, LegendCaption) = True Then
                    Else
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field Legend.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(5, k, R) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field R.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(6, k, G) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field G.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    If Results1.EditCellValue(7, k, B) = False Then
                        MessageBox.Show("Cannot insert cell " & k.ToString & " of field B.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' Lets the form repaint during long exports; events handled here run in the
                    ' middle of this loop.
                    System.Windows.Forms.Application.DoEvents()

                    'Subtract the current ring from the sector radius
                    DirectionArray(i) = DirectionArray(i) - m_JointOccurrencies(i, NumRing)
                    RosePointRadius = DirectionArray(i) * MapUnitsPerM

                Next NumRing
            Next i

            'Draw circle with radius equal to Calms number
            If m_bCalmsCircle Then
                ' The disc radius equals the calms base under every wedge, so the disc fills the
                ' centre the wedges leave out.
                JointRadius = m_CalmsNumber / m_iDirections
                CalmsRadius = MapUnitsPerM * JointRadius
                k = k + 1

                'Legend Caption
                LegendCaption = "Calms"

                'Convert colour
                Dummy = RGBColorToValue(m_CalmsColor)
                R = Val(Mid(Dummy, 1, 3))
                G = Val(Mid(Dummy, 5, 3))
                B = Val(Mid(Dummy, 9, 3))

                'Points
                Dim WindRoseSHP As New MapWinGIS.Shape
                WindRoseSHP.Create(MapWinGIS.ShpfileType.SHP_POLYGON)
                ' Steps of 10 degrees over p = 0 to 36 give 37 vertices, and the last one repeats
                ' the first, which closes the circle.
                AngleIncrement = 10 * Math.PI / 180
                For p = 0 To 36
                    DirAngle = p * AngleIncrement
                    utmX = refEast + (CalmsRadius * System.Math.Cos(DirAngle))
                    utmY = refNorth - (CalmsRadius * System.Math.Sin(DirAngle))
                    If (m_CentreMetric = False) Then
                        UTMXYToLatLon(utmX, utmY, iWhole, PlottingErrorMsgShown, lat, lon)
                        utmX = lon
                        utmY = lat
                    End If
                    Points(p) = New MapWinGIS.Point
                    Points(p).x = utmX
                    Points(p).y = utmY
                    WindRoseSHP.InsertPoint(Points(p), p)
                Next

                'Insert shape in the shapefile
                Results1.EditInsertShape(WindRoseSHP, k)

                ' -999 fills Direction and both speed bounds for the calms row, which belongs to
                ' no direction or speed class.
                If Results1.EditCellValue(0, k, -999) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field Direction.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(1, k, -999) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field SpeedLower.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(2, k, -999) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field SpeedUpper.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(3, k, m_CalmsNumber) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field Events.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(4, k, LegendCaption) = True Then
                Else
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field Legend.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(5, k, R) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field R.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(6, k, G) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field G.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If Results1.EditCellValue(7, k, B) = False Then
                    MessageBox.Show("Cannot insert cell " & k.ToString & " of field B.", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            'Save and close shapefile
            If Results1.SaveAs(m_File) = False Then
                MessageBox.Show("Cannot save file " & m_File, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If Results1.Close() = False Then
                MessageBox.Show("Cannot close file " & m_File, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Any exception, such as an unset array or an index beyond the given class counts,
            ' ends the export here with a message and nothing saved.
            MessageBox.Show("Error creating SHP wind rose" & vbNewLine & ex.Message, "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
