Option Strict On
Option Explicit On
Module modCoordinates

    ' lat/lon to UTM coordinate transformation

    Private Const sm_a As Double = 6378137.0
    ''' <summary>
    ''' WGS84 semi-major and semi-minor axes in metres. The series below use both through n, so the
    ''' two must change together.
    ''' </summary>
    Private Const sm_b As Double = 6356752.314
    Private Const sm_EccSquared As Double = 0.00669437999013
    ''' <summary>
    ''' UTM scale factor on the central meridian. It is applied after projecting and divided out
    ''' before unprojecting.
    ''' </summary>
    Private Const dUTMScaleFactor As Double = 0.9996

    ''' <summary>
    ''' Distance in metres along the meridian from the equator to latitude dPhi (radians), before
    ''' the scale factor. Every term is odd in dPhi, so southern latitudes give a negative distance.
    ''' </summary>
    Private Function ArcLengthOfMeridian(ByVal dPhi As Double) As Double

        ' Precalculate n (Eq. 10.18)
        Dim n As Double = (sm_a - sm_b) / (sm_a + sm_b)

        ' Precalculate alpha (Eq. 10.22)
        ' (Same as alpha in Eq. 10.17)
        Dim alpha As Double = ((sm_a + sm_b) / 2.0) * (1.0 + ((n ^ 2.0) / 4.0) + ((n ^ 4.0) / 64.0))

        ' Precalculate beta (Eq. 10.23)
        Dim beta As Double = ((-3.0 * n) / 2.0) + ((9.0 * (n ^ 3.0)) / 16.0) + ((-3.0 * (n ^ 5.0)) / 32.0)

        ' Precalculate gamma (Eq. 10.24)
        Dim gamma As Double = ((15.0 * (n ^ 2.0)) / 16.0) + ((-15.0 * (n ^ 4.0)) / 32.0)

        ' Precalculate delta (Eq. 10.25)
        Dim delta As Double = ((-35.0 * (n ^ 3.0)) / 48.0) + ((105.0 * (n ^ 5.0)) / 256.0)

        ' Precalculate epsilon (Eq. 10.26)
        Dim epsilon As Double = ((315.0 * (n ^ 4.0)) / 512.0)

        ' Now calculate the sum of the series and return
        Return alpha * (dPhi + (beta * Math.Sin(2.0 * dPhi)) + (gamma * Math.Sin(4.0 * dPhi)) + (delta * Math.Sin(6.0 * dPhi)) + (epsilon * Math.Sin(8.0 * dPhi)))

    End Function

    ''' <summary>
    ''' Central meridian of a zone in radians. Zone 1 gives -177 degrees; zone 32 gives -183 + 192 =
    ''' 9 degrees.
    ''' </summary>
    Private Function UTMCentralMeridian(ByVal iZone As Byte) As Double
        Return DegToRad(-183.0 + (iZone * 6.0))
    End Function

    ' Function You Pass The Longitude in Degrees
    ' It Returns the Zone Number
    Public Function UTMZone(ByVal dLon As Double) As Integer

        ' Int floors toward negative infinity, so 9 degrees gives 31 + 1 = 32 and -0.5 degrees
        ' gives zone 30. The result is not clamped to 1..60, and results outside 0..255 make the
        ' Byte conversion throw an OverflowException.
        UTMZone = CType(31.0 + Int(dLon / 6.0), Byte)
    End Function

    ''' <summary>
    ''' Inverse of ArcLengthOfMeridian: the latitude in radians whose meridian arc equals dY metres,
    ''' before the scale factor.
    ''' </summary>
    Private Function FootpointLatitude(ByVal dY As Double) As Double

        ' Precalculate n
        Dim n As Double = (sm_a - sm_b) / (sm_a + sm_b)

        ' Precalculate alpha_ (Eq. 10.22)
        ' (Same as alpha in Eq. 10.17)
        Dim alpha_ As Double = ((sm_a + sm_b) / 2.0) * (1 + (n ^ 2.0 / 4.0) + (n ^ 4.0 / 64.0))

        ' Precalculate y_ (Eq. 10.23)
        Dim y_ As Double = dY / alpha_

        ' Precalculate beta_ (Eq. 10.24)
        Dim beta_ As Double = (3.0 * n / 2.0) + (-27.0 * (n ^ 3.0) / 32.0) + (269.0 * (n ^ 5.0) / 512.0)

        ' Precalculate gamma_ (Eq. 10.25)
        Dim gamma_ As Double = (21.0 * (n ^ 2.0) / 16.0) + (-55.0 * (n ^ 4.0) / 32.0)

        ' Precalculate delta_ (Eq. 10.26)
        Dim delta_ As Double = (151.0 * (n ^ 3.0) / 96.0) + (-417.0 * (n ^ 5.0) / 128.0)

        ' Precalculate epsilon_ (Eq. 10.27)
        Dim epsilon_ As Double = (1097.0 * (n ^ 4.0) / 512.0)

        ' Now calculate the sum of the series (Eq. 10.21)
        Return y_ + (beta_ * Math.Sin(2.0 * y_)) + (gamma_ * Math.Sin(4.0 * y_)) + (delta_ * Math.Sin(6.0 * y_)) + (epsilon_ * Math.Sin(8.0 * y_))

    End Function

    ''' <summary>
    ''' Inputs are metres on the unscaled plane, with dX measured from the central meridian dLambda0
    ''' (radians). Outputs are radians. False easting, false northing and scale factor must already
    ''' be removed, as UTMXYToLatLon does.
    ''' </summary>
    Public Sub MapXYToLatLon(ByVal dX As Double,
                             ByVal dY As Double,
                             ByVal dLambda0 As Double,
                             ByRef dLatitude As Double,
                             ByRef dLongitude As Double)

        ' Get the value of phi1, the footpoint latitude.
        Dim dPhi1 As Double = FootpointLatitude(dY)

        ' Precalculate ep2
        Dim ep2 As Double = (sm_a ^ 2.0 - sm_b ^ 2.0) / (sm_b ^ 2.0)

        ' Precalculate cos (phi1)
        Dim cosPhi1 As Double = Math.Cos(dPhi1)

        ' Precalculate eta^2
        Dim eta2 As Double = ep2 * (cosPhi1 ^ 2.0)

        ' Precalculate Nf
        Dim Nf As Double = (sm_a ^ 2.0) / (sm_b * Math.Sqrt(1 + eta2))
        ' Nfpow is reassigned to the next power of Nf before each coefficient, so b4 must be
        ' computed while it still equals Nf.
        Dim Nfpow As Double = Nf

        ' Precalculate tan (phi1) and its powers
        Dim tanPhi1 As Double = Math.Tan(dPhi1)
        Dim tanPhi1Squared As Double = tanPhi1 * tanPhi1
        Dim tanPhi1Pow4 As Double = tanPhi1Squared * tanPhi1Squared

        ' Precalculate 1 / (Nf cos(phi1))
        Dim b4 = 1 / (Nfpow * cosPhi1)

        ' Precalculate tan (phi1) / (2 Nf ^ 2)
        Nfpow = Nf ^ 2.0
        Dim b6 = tanPhi1 / (2.0 * Nfpow)

        ' Precalculate 1 / (6 cos(phi1) Nf ^ 3)
        Nfpow = Nf ^ 3.0
        Dim b7 = 1 / (6.0 * Nfpow * cosPhi1)

        ' Precalculate tan (phi1) / (24 Nf ^ 4)
        Nfpow = Nf ^ 4.0
        Dim b8 = tanPhi1 / (24.0 * Nfpow)

        ' Precalculate 1 / (120 cos(phi1) Nf ^ 5)
        Nfpow = Nf ^ 5.0
        Dim b9 = 1 / (120.0 * Nfpow * cosPhi1)

        ' Precalculate tan(phi1) / (720 Nf^6)
        Nfpow = Nf ^ 6.0
        Dim b10 = tanPhi1 / (720.0 * Nfpow)

        ' Precalculate 1 / (5040 cos(phi1) Nf ^ 7)
        Nfpow = Nf ^ 7.0
        Dim b11 = 1 / (5040.0 * Nfpow * cosPhi1)

        ' Precalculate tan(phi1) / (40320 Nf^8)
        Nfpow = Nf ^ 8.0
        Dim b12 = tanPhi1 / (40320.0 * Nfpow)

        ' Calculate latitude (Eq. 15-19)
        Dim I1 As Double = -1.0 - eta2
        Dim I2 As Double = -1.0 - 2.0 * tanPhi1Squared - eta2
        Dim I3 As Double = 5.0 + 3.0 * tanPhi1Squared + 6.0 * eta2 - 6.0 * tanPhi1Squared * eta2 _
            - 3.0 * (eta2 * eta2) - 9.0 * tanPhi1Squared * (eta2 * eta2)
        Dim I4 As Double = 5.0 + 28 * tanPhi1Squared + 24.0 * tanPhi1Pow4 + 6.0 * eta2 + 8.0 * tanPhi1Squared * eta2

        Dim I5 As Double = -61.0 - 90.0 * tanPhi1Squared - 45.0 * tanPhi1Pow4 - 107.0 * eta2 + 162.0 * tanPhi1Squared * eta2
        Dim I6 As Double = -61.0 - 662 * tanPhi1Squared - 1320.0 * tanPhi1Pow4 - 720.0 * (tanPhi1Pow4 * tanPhi1Squared)

        Dim I7 As Double = 1385.0 + 3633.0 * tanPhi1Squared + 4095.0 * tanPhi1Pow4 _
            + 1575.0 * (tanPhi1Pow4 * tanPhi1Squared)
        ' Latitude uses only even powers of dX and longitude only odd ones. At a footpoint
        ' latitude of +/-90 degrees the cosine divisors are zero, and the Double results become
        ' infinite or NaN instead of throwing.
        dLatitude = dPhi1 + (b6 * I1) * (dX * dX) + (b8 * I3) * Math.Pow(dX, 4.0) + (b10 * I5) * Math.Pow(dX, 6.0) + (b12 * I7) * Math.Pow(dX, 8.0)

        ' Calculate longitude (Eq. 20)
        dLongitude = dLambda0 + (b4 * dX) + (b7 * I2) * (dX ^ 3.0) + (b9 * I4) * (dX ^ 5.0) + (b11 * I6) * (dX ^ 7.0)

    End Sub

    ''' <summary>
    ''' Inputs are radians. Outputs are metres before the scale factor and false easting, with
    ''' easting relative to dLambda0 and northing negative south of the equator.
    ''' </summary>
    Public Sub MapLatLonToXY(ByVal dPhi As Double,
                             ByVal dLambda As Double,
                             ByVal dLambda0 As Double,
                             ByRef dEasting As Double,
                             ByRef dNorthing As Double)

        ' Precalculate ep2
        Dim ep2 As Double = (sm_a ^ 2.0 - sm_b ^ 2.0) / (sm_b ^ 2.0)

        ' Precalculate nu2
        Dim nu2 As Double = ep2 * (Math.Cos(dPhi) ^ 2.0)

        ' Precalculate N (The Prime Vertical Radius of Curvature
        Dim N As Double = (sm_a ^ 2.0) / (sm_b * Math.Sqrt(1.0 + nu2))

        ' Precalculate t
        Dim t As Double = Math.Tan(dPhi)
        Dim t2 As Double = t * t

        ' Precalculate l
        Dim dLambda_dLambda0 As Double = (dLambda - dLambda0)

        ' Precalculate coefficients for l**n in the equations below
        'so a normal human being can read the expressions for easting and northing
        '-- l**1 and l**2 have coefficients of 1.0
        Dim l3Coef = 1.0 - t2 + nu2
        Dim l4Coef = 5.0 - t2 + 9.0 * nu2 + 4.0 * (nu2 * nu2)
        Dim l5Coef = 5.0 - (18.0 * t2) + (t2 * t2) + (14.0 * nu2) - (58.0 * t2 * nu2)
        Dim l6Coef = 61.0 - (58.0 * t2) + (t2 * t2) + (270.0 * nu2) - (330 * t2 * nu2)
        Dim l7Coef = 61.0 - (479.0 * t2) + (179.0 * (t2 * t2)) - (t2 * t2 * t2)
        Dim l8Coef = 1385.0 - (3111.0 * t2) + (543.0 * (t2 * t2)) - (t2 * t2 * t2)

        ' Calculate easting (Eq. 7-9)
        dEasting = (N * Math.Cos(dPhi) * dLambda_dLambda0) + _
                    (((N / 6.0) * (Math.Cos(dPhi) ^ 3.0)) * l3Coef * (dLambda_dLambda0 ^ 3.0)) + _
                    (((N / 120.0) * (Math.Cos(dPhi) ^ 5.0)) * l5Coef * (dLambda_dLambda0 ^ 5.0)) + _
                    (((N / 5040.0) * (Math.Cos(dPhi) ^ 7.0)) * l7Coef * (dLambda_dLambda0 ^ 7.0))

        ' Calculate northing (Eq. 4-6)
        dNorthing = (ArcLengthOfMeridian(dPhi) + _
                    ((t / 2.0) * N * (Math.Cos(dPhi) ^ 2.0) * (dLambda_dLambda0 ^ 2.0)) + _
                    (((t / 24.0) * N * (Math.Cos(dPhi) ^ 4.0)) * l4Coef * (dLambda_dLambda0 ^ 4.0)) + _
                    (((t / 720.0) * N * (Math.Cos(dPhi) ^ 6.0)) * l6Coef * (dLambda_dLambda0 ^ 6.0)) + _
                    (((t / 40320.0) * N * (Math.Cos(dPhi) ^ 8.0)) * l8Coef * (dLambda_dLambda0 ^ 8.0)))

    End Sub

    ''' <summary>
    ''' Takes degrees. The zone comes from the caller and is not checked against dLon, so a point
    ''' can be projected into a neighbouring zone.
    ''' </summary>
    Public Sub LatLonToUTMXY(ByVal dLat As Double,
                             ByVal dLon As Double,
                             ByVal iZone As Byte,
                             ByRef dE As Double,
                             ByRef dN As Double)

        ' Convert lat/long to radians
        dLat = DegToRad(dLat)
        dLon = DegToRad(dLon)

        ' Call to ToTransverseMercator with appropriate central meridian (lon0)
        MapLatLonToXY(dLat, dLon, UTMCentralMeridian(iZone), dE, dN)

        ' Adjust easting and northing for UTM system
        dE = dE * dUTMScaleFactor + 500000.0
        ' Negative northings get a 10,000,000 m false northing, after which they look like
        ' northern ones. The caller must keep the hemisphere for UTMXYToLatLon.
        dN = dN * dUTMScaleFactor

        ' If the value of northing is negative, then add 10,000,000m to it
        If dN < 0.0 Then dN += 10000000.0
    End Sub

    ' Converts UTM Coords to Lat/Lon
    Public Sub UTMXYToLatLon(ByVal dX As Double,
                             ByVal dY As Double,
                             ByVal iZone As Byte,
                             ByVal bSouthEmi As Boolean,
                             ByRef dLatitude As Double,
                             ByRef dLongitude As Double)

        ' convert to meters relative to the central meridian
        dX = dX - 500000.0
        ' The false easting must come off before dividing by the scale factor, so 500000 maps to
        ' 0.
        dX = dX / dUTMScaleFactor

        ' remove scale distortion
        If bSouthEmi Then
            ' Undoes the false northing that LatLonToUTMXY adds to negative northings. bSouthEmi
            ' must match that case.
            dY = dY - 10000000.0
        End If
        dY = dY / dUTMScaleFactor

        Dim dCentralLon As Double = UTMCentralMeridian(iZone)

        'use conversion above
        MapXYToLatLon(dX, dY, dCentralLon, dLatitude, dLongitude)

        ' Convert radians to degrees
        dLatitude = RadToDeg(dLatitude)

        dLongitude = RadToDeg(dLongitude)

    End Sub

    Private Function DegToRad(ByVal dDeg As Double) As Double
        DegToRad = dDeg / 180.0 * Math.PI
    End Function

    Private Function RadToDeg(ByVal dRad As Double) As Double
        RadToDeg = dRad / Math.PI * 180.0
    End Function


End Module
