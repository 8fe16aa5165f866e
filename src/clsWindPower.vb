' Turns a series of measured wind speeds into a wind-resource and turbine-yield estimate. Inputs
' go in through the write-only properties, Calculate runs the whole chain, and results are read
' back through the read-only properties. Extrapolate must run first: it sets the sample count,
' scales m_Speeds to hub height in place and leaves the sum of squared speeds in rSumOfSquares,
' and the Weibull, Rayleigh and empirical steps all read these. The two Weibull fits feed the
' probability step and three analytic power-curve models, and each model turns a shape and scale
' into a capacity factor, a mean power and an 8760-hour energy. Errors are shown in message boxes
' or passed to IssueErrorMessage instead of being thrown, and several steps write -999 into their
' outputs.
Imports System.Math
Imports WRNLib


Public Class clsWindPower
    ''' <summary>
    ''' Arrays are reference types, so this holds the caller's own array, and Extrapolate multiplies
    ''' its elements by the shear coefficient in place. After Calculate the caller's array holds
    ''' hub-height speeds, and a second Calculate without setting Speeds again scales them a second
    ''' time.
    ''' </summary>
    Private m_Speeds() As Single              '// series of extrapolated wind speeds in measured (instrumental) bins
    Private m_AnemometerHeight As Single      '// [m] anemometer height
    Private m_HubHeight As Single             '// [m] hub height
    Private m_CutIn As Single                 '// [m/s] cut-in speed
    Private m_CutOut As Single                '// [m/s] cut-out speed
    Private m_RatedSpeed As Single            '// [m/s] rated speed
    Private m_RatedPower As Single            '// [kW] rated power
    Private m_Z0 As Single                    '// [m] roughness length
    Private m_UseLogarithm As Boolean         '// logarithmic or exponential extrapolation
    Private m_Exponent As Single              '// exponent for exponential extrapolation
    Private m_Diameter As Single              '// [m] rotor diameter
    Private m_TimeStep As Integer             '// [hours] time step per measured speed
    Private m_TimeTotal As Single             '// [hours] total hours in test
    ''' <summary>
    ''' Held as a Single but used as a count. Extrapolate looks up the curve only when this is above
    ''' zero and scans intervals 0 to Curve_Couples - 2, so it must not exceed the length of either
    ''' curve array.
    ''' </summary>
    Private m_Curve_Couples As Single         '// number or couples of speed-power in the power curve
    Private m_Curve_Speeds() As Single        '// series of speeds in power curve
    Private m_Curve_Powers() As Single        '// series of powers in power curve [W]
    Private m_BinSize As Single               '// [m/s] bin size
    Private m_AirDensity As Single            '// [kg/m3] air density calculated with Standard Atmosphere for given altitude

    Private m_Weibull_avg As New WeibullParameters
    ''' <summary>
    ''' Shape is k and Scale is C, and MFWS and MEWS are derived from them. Calculate and
    ''' OperationalProbability use a fit only when both Shape and Scale are above zero, so the -999
    ''' sentinel written on failure, or a NaN, excludes it.
    ''' </summary>
    Public Class WeibullParameters
        Friend Shape As Single
        Friend Scale As Single
        Friend MFWS As Single
        Friend MEWS As Single
    End Class
    Private m_Weibull_mle As New WeibullParameters

    ''' <summary>
    ''' Set by Rayleigh_mle and read by no other calculation in this class.
    ''' </summary>
    Private m_Rayleigh_mle As Single ' rayleigh parameter for mle
    Private m_Probabilities_avg As New Probabilities
    Private m_Probabilities_mle As New Probabilities
    ''' <summary>
    ''' Taken from the Weibull distribution as the shares below cut-in, above cut-out and in
    ''' between, so for a valid fit the three add up to 1. All three are -999 when the matching fit
    ''' is not positive.
    ''' </summary>
    Public Class Probabilities
        Public Operational As Single
        Public NonOperational_Below_CI As Single
        Public NonOperational_Above_CO As Single
    End Class

    ''' <summary>
    ''' Mean of the hub-height speeds, set by GetWeibull_avg and read by EnergyEmpirical.
    ''' </summary>
    Private m_AverageWindSpeed As Single
    Private m_WindSpeedStandardDeviation As Single

    Private m_Johnson_avg As New Johnson
    Private m_Johnson_mle As New Johnson
    ''' <summary>
    ''' a and b define the ramp a + b*v^k used by Johnson_PowerCurve. They are only reported: cf is
    ''' computed from the Weibull parameters without them.
    ''' </summary>
    Public Class Johnson
        Public a As Single
        Public b As Single
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Class

    Private m_Wang_avg As New Cubic_Wang
    Private m_Wang_mle As New Cubic_Wang
    ''' <summary>
    ''' Holds only the results of Wang_PowerCurve, because that model has no coefficients to keep.
    ''' </summary>
    Public Class Cubic_Wang
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Class

    Private m_Quadratic_avg As New Quadratic
    Private m_Quadratic_mle As New Quadratic
    ''' <summary>
    ''' A0, A1 and A2 are the coefficients of the normalised ramp A0 + A1*v + A2*v^2 built in
    ''' Quadratic_PowerCurve.
    ''' </summary>
    Public Class Quadratic
        Public A0 As Single
        Public A1 As Single
        Public A2 As Single
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Class

    Private m_Experimental As New ExperimentalParameters
    ''' <summary>
    ''' Filled by Extrapolate from the tabulated power curve, not from a fitted distribution.
    ''' </summary>
    Public Class ExperimentalParameters
        Public cf As Single
        Public P_avg As Single
        Public E_avg As Single
    End Class

    Private m_Energy_Empirical As Single
    ''' <summary>
    ''' Sample counts per speed bin. Index j counts the hub-height speeds with Int(speed / bin size)
    ''' = j that lie between cut-in and cut-out. Each sample adds 1, whatever m_TimeStep is.
    ''' </summary>
    Private m_WorkingHours() As Integer
    ''' <summary>
    ''' One entry per sample, equal to 0.5 * air density * v^3 at hub height, which is power per
    ''' unit of swept area.
    ''' </summary>
    Private m_PowerInAir() As Single
    Private m_PowerDensity_Avg As Single
    Private m_PowerDensity_StdDev As Single
    ''' <summary>
    ''' Multiplier from anemometer height to hub height, set by Extrapolate as either a log-law or a
    ''' power-law ratio.
    ''' </summary>
    Private m_ShearCoefficient As Single
    ''' <summary>
    ''' Highest bin index reached, so m_WorkingHours has MaxBins + 1 entries.
    ''' </summary>
    Private m_MaxBins As Integer
    ''' <summary>
    ''' Sum of squared hub-height speeds. Extrapolate writes it, and GetWeibull_avg and Rayleigh_mle
    ''' read it, so it is valid only after Extrapolate has run in the same Calculate call.
    ''' </summary>
    Private rSumOfSquares As Single = 0

#Region "properties for input variables changing"
    Private m_SpeedsNumber As Integer
    WriteOnly Property Speeds() As Single()
        Set(ByVal value As Single())
            ' Because the parameter is typed Single(), IsArray is False only for Nothing. In that
            ' case a message box is shown and the previously set array is kept.
            If Not IsArray(value) Then
                MessageBox.Show("clsWindPower.Speeds: Parameter is not an array", _
                                "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Speeds = value
            End If
        End Set
    End Property

    WriteOnly Property AnemometerHeight() As Single
        Set(ByVal value As Single)
            m_AnemometerHeight = value
        End Set
    End Property

    WriteOnly Property HubHeight() As Single
        Set(ByVal value As Single)
            m_HubHeight = value
        End Set
    End Property

    WriteOnly Property CutIn() As Single
        Set(ByVal value As Single)
            m_CutIn = value
        End Set
    End Property

    WriteOnly Property CutOut() As Single
        Set(ByVal value As Single)
            m_CutOut = value
        End Set
    End Property

    WriteOnly Property RatedSpeed() As Single
        Set(ByVal value As Single)
            m_RatedSpeed = value
        End Set
    End Property

    WriteOnly Property RatedPower() As Single
        Set(ByVal value As Single)
            m_RatedPower = value
        End Set
    End Property

    WriteOnly Property Z0() As Single
        Set(ByVal value As Single)
            m_Z0 = value
        End Set
    End Property

    WriteOnly Property UseLogarithm() As Boolean
        Set(ByVal value As Boolean)
            m_UseLogarithm = value
        End Set
    End Property

    WriteOnly Property Exponent() As Single
        Set(ByVal value As Single)
            m_Exponent = value
        End Set
    End Property

    WriteOnly Property Diameter() As Single
        Set(ByVal value As Single)
            m_Diameter = value
        End Set
    End Property

    WriteOnly Property TimeStep() As Integer
        Set(ByVal value As Integer)
            m_TimeStep = value
        End Set
    End Property

    ''' <summary>
    ''' Takes an Integer but stores it in a Single field that Extrapolate divides by. A zero value
    ''' makes the experimental results infinite or NaN rather than raising an error.
    ''' </summary>
    WriteOnly Property TimeTotal() As Integer
        Set(ByVal value As Integer)
            m_TimeTotal = value
        End Set
    End Property

    WriteOnly Property Curve_Couples() As Single
        Set(ByVal value As Single)
            m_Curve_Couples = value
        End Set
    End Property

    WriteOnly Property SpeedsInPowerCurve() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindPower.SpeedsInPowerCurve: Parameter is not an array", _
                                "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Curve_Speeds = value
            End If
        End Set
    End Property

    WriteOnly Property PowersInPowerCurve() As Single()
        Set(ByVal value As Single())
            If Not IsArray(value) Then
                MessageBox.Show("clsWindPower.PowersInPowerCurve: Parameter is not an array", _
                                "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Curve_Powers = value
            End If
        End Set
    End Property

    WriteOnly Property WindSpeedBinSize() As Single
        Set(ByVal value As Single)
            m_BinSize = value
        End Set
    End Property

    WriteOnly Property AirDensity() As Single
        Set(ByVal value As Single)
            m_AirDensity = value
        End Set
    End Property
#End Region

#Region "properties for output variables gathering"
    ''' <summary>
    ''' These properties return the stored objects and arrays themselves, not copies, so a caller
    ''' that changes a field changes the stored result. Calculate writes its model results through
    ''' these same properties.
    ''' </summary>
    ReadOnly Property Weibull_avg() As WeibullParameters
        Get
            Return m_Weibull_avg
        End Get
    End Property

    ReadOnly Property Weibull_mle() As WeibullParameters
        Get
            Return m_Weibull_mle
        End Get
    End Property

    ReadOnly Property Rayleigh_mle_par() As Single
        Get
            Return m_Rayleigh_mle
        End Get
    End Property

    ReadOnly Property Probabilities_avg() As Probabilities
        Get
            Return m_Probabilities_avg
        End Get
    End Property

    ReadOnly Property Probabilities_mle() As Probabilities
        Get
            Return m_Probabilities_mle
        End Get
    End Property

    ReadOnly Property AverageWindSpeed() As Single
        Get
            Return m_AverageWindSpeed
        End Get
    End Property

    ReadOnly Property WindSpeedStandardDeviation() As Single
        Get
            Return m_WindSpeedStandardDeviation
        End Get
    End Property

    ReadOnly Property Johnson_avg() As Johnson
        Get
            Return m_Johnson_avg
        End Get
    End Property

    ReadOnly Property Johnson_mle() As Johnson
        Get
            Return m_Johnson_mle
        End Get
    End Property

    ReadOnly Property Wang_avg() As Cubic_Wang
        Get
            Return m_Wang_avg
        End Get
    End Property

    ReadOnly Property Wang_mle() As Cubic_Wang
        Get
            Return m_Wang_mle
        End Get
    End Property

    ReadOnly Property Quadratic_avg() As Quadratic
        Get
            Return m_Quadratic_avg
        End Get
    End Property

    ReadOnly Property Quadratic_mle() As Quadratic
        Get
            Return m_Quadratic_mle
        End Get
    End Property

    ReadOnly Property Experimental() As ExperimentalParameters
        Get
            Return m_Experimental
        End Get
    End Property

    ReadOnly Property Energy_Empirical() As Single
        Get
            Return m_Energy_Empirical
        End Get
    End Property

    ReadOnly Property WorkingHours() As Integer()
        Get
            Return m_WorkingHours
        End Get
    End Property

    ReadOnly Property PowerInAir() As Single()
        Get
            Return m_PowerInAir
        End Get
    End Property

    ReadOnly Property PowerDensity_Avg() As Single
        Get
            Return m_PowerDensity_Avg
        End Get
    End Property

    ReadOnly Property PowerDensity_StdDev() As Single
        Get
            Return m_PowerDensity_StdDev
        End Get
    End Property

    ReadOnly Property ShearCoefficient() As Single
        Get
            Return m_ShearCoefficient
        End Get
    End Property

    ReadOnly Property MaxBins() As Integer
        Get
            Return m_MaxBins
        End Get
    End Property
#End Region

    Public Sub Calculate()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: run all main calculation subroutines on the given input
        '// INPUT:
        '//        m_Speeds()
        '//        m_AnemometerHeight [m] anemometer height
        '//        m_HubHeight
        '//        m_CutIn
        '//        m_CutOut
        '//        m_RatedSpeed
        '//        m_RatedPower
        '//        m_Z0 [m] roughness length
        '//        m_UseLogarithm or m_Exponent
        '//        m_Curve_Speeds()
        '//        m_Curve_Powers()
        '//        m_BinSize
        '//        m_TimeStep [hours] m_SpeedsNumber elements, hours per measured wind speed
        '//        m_TimeTotal [hours] calculated
        '//        m_AirDensity [kg/m3] calculated with Standard Atmosphere for given altitude
        '///////////////////////////////////////////////////////////////////////
        Extrapolate()
        ' calculate weibull parameters C (Scale) and k (Shape) for average and max likelihood estimators
        GetWeibull_avg()
        ' GetWeibull_mle reads the hub-height speeds and Rayleigh_mle reads rSumOfSquares, and
        ' both exist only after Extrapolate.
        GetWeibull_mle()
        Rayleigh_mle()
        ' Reads both Weibull fits, so it must follow them.
        OperationalProbability()
        Dim k As Single
        Dim C As Single
        ' The models run only for a positive shape and scale. If the test fails, the *_mle model
        ' objects keep their previous values, which are zero before the first run.
        If ((Me.m_Weibull_mle.Shape > 0) And (Me.m_Weibull_mle.Scale > 0)) Then
            k = Me.m_Weibull_mle.Shape
            C = Me.m_Weibull_mle.Scale
            '--------------------------------------------------------
            Dim rA As Single
            Dim rB As Single
            Dim rCF As Single
            Dim rP As Single
            Dim rE As Single
            ' The same locals rCF, rP and rE are passed ByRef to each model in turn, so each
            ' result must be copied out before the next call overwrites them.
            Call Johnson_PowerCurve(k, C, rA, rB, rCF, rP, rE)
            Me.Johnson_mle.a = rA
            Me.Johnson_mle.b = rB
            Me.Johnson_mle.cf = rCF
            Me.Johnson_mle.P_avg = rP
            Me.Johnson_mle.E_avg = rE
            '--------------------------------------------------------
            Call Wang_PowerCurve(k, C, rCF, rP, rE)
            Me.Wang_mle.cf = rCF
            Me.Wang_mle.P_avg = rP
            Me.Wang_mle.E_avg = rE
            '--------------------------------------------------------
            Dim rA0 As Single
            Dim rA1 As Single
            Dim rA2 As Single
            Call Quadratic_PowerCurve(k, C, rA0, rA1, rA2, rCF, rP, rE)
            Me.Quadratic_mle.A0 = rA0
            Me.Quadratic_mle.A1 = rA1
            Me.Quadratic_mle.A2 = rA2
            Me.Quadratic_mle.cf = rCF
            Me.Quadratic_mle.P_avg = rP
            Me.Quadratic_mle.E_avg = rE
            '--------------------------------------------------------
        End If

        ' Same sequence for the moment-based fit, writing into the *_avg objects.
        If Me.m_Weibull_avg.Shape > 0 And m_Weibull_avg.Scale > 0 Then
            k = Me.m_Weibull_avg.Shape
            C = Me.m_Weibull_avg.Scale
            '--------------------------------------------------------
            Dim rA As Single
            Dim rB As Single
            Dim rCF As Single
            Dim rP As Single
            Dim rE As Single
            Call Johnson_PowerCurve(k, C, rA, rB, rCF, rP, rE)
            Me.Johnson_avg.a = rA
            Me.Johnson_avg.b = rB
            Me.Johnson_avg.cf = rCF
            Me.Johnson_avg.P_avg = rP
            Me.Johnson_avg.E_avg = rE
            '--------------------------------------------------------
            Call Wang_PowerCurve(k, C, rCF, rP, rE)
            Me.Wang_avg.cf = rCF
            Me.Wang_avg.P_avg = rP
            Me.Wang_avg.E_avg = rE
            '--------------------------------------------------------
            Dim rA0 As Single
            Dim rA1 As Single
            Dim rA2 As Single
            Call Quadratic_PowerCurve(k, C, rA0, rA1, rA2, rCF, rP, rE)
            Me.Quadratic_avg.A0 = rA0
            Me.Quadratic_avg.A1 = rA1
            Me.Quadratic_avg.A2 = rA2
            Me.Quadratic_avg.cf = rCF
            Me.Quadratic_avg.P_avg = rP
            Me.Quadratic_avg.E_avg = rE
            '--------------------------------------------------------

        End If
        ' Runs last because it reads m_AverageWindSpeed, which GetWeibull_avg sets.
        EnergyEmpirical()

    End Sub

    Private Sub Extrapolate()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: extrapolate power curve and calculate all working hours in each bin,
        '//       calculate total hours and working hours fraction
        '// INPUT:
        '//        m_Speeds()
        '//        m_AnemometerHeight [m] anemometer height
        '//        m_HubHeight
        '//        m_CutIn
        '//        m_CutOut
        '//        m_RatedSpeed
        '//        m_RatedPower
        '//        m_Z0 [m] roughness length
        '//        m_UseLogarithm or m_Exponent
        '//        m_Curve_Speeds()
        '//        m_Curve_Powers()
        '//        m_BinSize
        '//        m_TimeStep [hours] m_SpeedsNumber elements, hours per measured wind speed
        '//        m_TimeTotal [hours] calculated
        '//        m_AirDensity [kg/m3] calculated with Standard Atmosphere for given altitude
        '// OUTPUT:  m_WorkingHours[] is filled from 0 to MaxBins (added dimension)
        '//          m_PowerInAir() is set dynamically and filled
        '//          m_Experimental.cf, .P_avg and .E_avg
        '// USES:    m_WorkingHours[], m_PowerInAir()
        '///////////////////////////////////////////////////////////////////////
        Try
            ' If m_Speeds is Nothing, this line throws and control goes straight to the Catch, so
            ' none of the outputs below are written.
            m_SpeedsNumber = m_Speeds.Length
            m_MaxBins = 0
            ' With the area fixed at 1, CF*v^3 is power per unit of swept area. For example, an
            ' air density of 1.225 and v = 8 give 0.6125 * 512 = 313.6.
            Dim CF As Single = 0.5 * m_AirDensity * 1 '// assume Area = 1
            ReDim m_PowerInAir(m_SpeedsNumber - 1)

            ' calculate shearCoefficient and exponents
            If m_UseLogarithm Then
                ' Log-law ratio ln(H/z0)/ln(Ha/z0). Hub 50, anemometer 10 and z0 0.03 give
                ' 7.419/5.809 = 1.277. A zero z0 gives Infinity/Infinity, which is NaN, and that
                ' NaN then spreads to every speed.
                m_ShearCoefficient = CSng(Log(m_HubHeight / m_Z0) / Log(m_AnemometerHeight / m_Z0))
            Else
                ' Power-law ratio (H/Ha)^exponent. Hub 50, anemometer 10 and exponent 0.2 give
                ' 5^0.2 = 1.380.
                m_ShearCoefficient = CSng((m_HubHeight / m_AnemometerHeight) ^ m_Exponent)
            End If


            ' Reset here so that a repeated Calculate does not add onto the previous sums.
            rSumOfSquares = 0
            Dim rSum As Single = 0
            Dim rSumOfSquareCube As Single = 0
            Dim rTotalPower As Single = 0
            ' Starts with the single bin 0 and grows with ReDim Preserve as higher bins appear.
            ReDim m_WorkingHours(m_MaxBins)
            For i = 0 To m_SpeedsNumber - 1
                ' Each speed is replaced by its hub-height value, so every later step works on
                ' hub-height speeds.
                m_Speeds(i) *= m_ShearCoefficient
                rSumOfSquares += m_Speeds(i) * m_Speeds(i)
                '///////////////////////////////////////////////////////////////////////
                '// Calculate power curve at actual hub height 
                Dim iIndex As Short
                ' jj is first the curve search index and is then reused as the bin index.
                Dim jj As Integer
                ' Bins and experimental power are tallied only when a power curve is given and the
                ' speed lies in [cut-in, cut-out], inclusive. Power in air is computed for every
                ' sample.
                If (m_Curve_Couples > 0) Then
                    If ((m_Speeds(i) >= m_CutIn) And (m_Speeds(i) <= m_CutOut)) Then
                        iIndex = -1
                        ' Finds the interval [Curve_Speeds(jj), Curve_Speeds(jj+1)] that holds the
                        ' speed, the first one for a speed on a curve point, and takes the power at
                        ' its lower end, without interpolation. The curve speeds must be ascending
                        ' and cover the whole cut-in to cut-out range for an interval to be found.
                        For jj = 0 To m_Curve_Couples - 2
                            If m_Curve_Speeds(jj) <= m_Speeds(i) And m_Speeds(i) <= m_Curve_Speeds(jj + 1) Then
                                iIndex = jj
                                Exit For
                            End If
                        Next
                        ' If no interval matched, iIndex is still -1 and this lookup throws. The
                        ' Catch then reports it, later samples stay unscaled, and no averages or
                        ' experimental results are written.
                        rTotalPower += m_Curve_Powers(iIndex)
                        ' The bin is chosen by truncation: with a bin size of 0.5, a speed of 7.3
                        ' goes to bin Int(14.6) = 14.
                        jj = Int(m_Speeds(i) / m_BinSize)
                        If jj > m_MaxBins Then
                            m_MaxBins = jj
                            ReDim Preserve m_WorkingHours(m_MaxBins)
                        End If
                        m_WorkingHours(jj) += 1 '// count hours
                    End If
                End If

                ' calculate power in air
                m_PowerInAir(i) = CF * m_Speeds(i) * m_Speeds(i) * m_Speeds(i)
                ' rSum and rSumOfSquareCube accumulate the first and second moments of power in
                ' air for the mean and spread below.
                rSum += m_PowerInAir(i)
                rSumOfSquareCube += m_PowerInAir(i) * m_PowerInAir(i)
            Next i

            ' calculate average power in air and standard deviation over all wind speeds
            m_PowerDensity_Avg = rSum / m_SpeedsNumber
            ' Uses the same sum/(n-1) minus squared-mean form as the speed deviation in
            ' GetWeibull_avg. A single sample gives a divisor of 0 and an infinite or NaN result,
            ' and no samples give a mean of 0/0. Neither case throws.
            m_PowerDensity_StdDev = CSng(Math.Sqrt(rSumOfSquareCube / (m_SpeedsNumber - 1) _
                                           - (m_PowerDensity_Avg * m_PowerDensity_Avg)))

            ' use a very simple approach
            m_Experimental.cf = (CSng(m_TimeStep) / m_TimeTotal * rTotalPower) / m_RatedPower
            ' cf * rated power just recovers the time-weighted mean curve power. For example,
            ' hourly samples summing to 2,628,000 with TimeStep 1 and TimeTotal 8760 give a mean
            ' of 300. With rated power 1000 this gives cf = 0.3 and P_avg = 300.
            m_Experimental.P_avg = m_Experimental.cf * m_RatedPower
            ' 8760 is the number of hours in a 365-day year, so E_avg is the yearly energy at the
            ' mean power (2,628,000 in the example above). The analytic models scale the same way.
            m_Experimental.E_avg = 8760 * m_Experimental.P_avg

        Catch ex As Exception
            ' Errors here go through IssueErrorMessage, not a message box. Fields and speeds
            ' changed before the exception keep their new values and are not reset to -999.
            IssueErrorMessage("Error extrapolating wind data." + vbCrLf + ex.Message)
        End Try

    End Sub

    Private Sub GetWeibull_avg()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: calculate Weibull parameters with 'average' method
        '// INPUT:
        '//        m_Speeds()
        '//        rSumOfSquare
        '//        m_SpeedsNumber
        '// OUTPUT:  m_AverageWindSpeed
        '//          m_WindSpeedStandardDeviation
        '//          m_Weibull_avg.Scale Weibull scale
        '//          m_Weibull_avg.Shape Weibull shape
        '//          m_Weibull_avg.MFWS most frequent wind speed
        '//          m_Weibull_avg.MEWS maximum energy wind speed
        '// USES:    GAMMALN argument is in radiants and returns ln(Gamma(XX_Arg))
        '///////////////////////////////////////////////////////////////////////
        Try
            ' The mean is taken over the hub-height speeds left by Extrapolate, and rSumOfSquares
            ' must come from the same run.
            m_AverageWindSpeed = 0
            For i = 0 To m_SpeedsNumber - 1
                m_AverageWindSpeed += m_Speeds(i)
            Next
            m_AverageWindSpeed /= m_SpeedsNumber
            ' A negative argument makes Math.Sqrt return NaN without throwing. That NaN flows into
            ' shape, scale, MFWS and MEWS, and later tests reject it because NaN > 0 is False.
            m_WindSpeedStandardDeviation = Math.Sqrt(rSumOfSquares / (m_SpeedsNumber - 1) _
                                            - (m_AverageWindSpeed * m_AverageWindSpeed))
            ' replaces without changing: (([Std Dev])/([Average]))^(-1.086)
            m_Weibull_avg.Shape = CSng((m_WindSpeedStandardDeviation / m_AverageWindSpeed) ^ -1.086F)
            ' replace without changing: ([Average])/Gamma(1+1/[k])
            Dim decr As Single = 1 + 1 / m_Weibull_avg.Shape '// 'little_gamma arg
            ' Exp of GAMMALN supplies Gamma(decr) itself. For k below 1 the MFWS base 1 - 1/k is
            ' negative and the fractional power gives NaN, while k = 1 gives MFWS = 0.
            m_Weibull_avg.Scale = CSng(m_AverageWindSpeed / Math.Exp(GAMMALN(decr)))
            ' replaces without changing: [C]*((1-1/[k])^(1/[k]))
            m_Weibull_avg.MFWS = CSng(m_Weibull_avg.Scale * ((1 - 1 / m_Weibull_avg.Shape) ^ (1 / m_Weibull_avg.Shape)))
            ' replaces without changing: [C]*((1+(2/[k]))^(1/[k]))
            m_Weibull_avg.MEWS = CSng(m_Weibull_avg.Scale * ((1 + 2 / m_Weibull_avg.Shape) ^ (1 / m_Weibull_avg.Shape)))

        Catch ex As Exception
            ' The -999 sentinel marks the fit as failed, so Calculate skips the avg models and
            ' OperationalProbability writes -999 probabilities.
            m_Weibull_avg.Scale = -999
            m_Weibull_avg.Shape = -999
            m_Weibull_avg.MEWS = -999
            m_Weibull_avg.MFWS = -999
            MessageBox.Show("Error in GetWeibull_avg" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GetWeibull_mle()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: iteratively calculate Weibull parameters with 'max likelihood' method
        '// INPUT:
        '//        m_Speeds()
        '//        m_SpeedsNumber
        '// OUTPUT:  m_Weibull_mle.Scale Weibull scale
        '//          m_Weibull_mle.Shape Weibull shape
        '//          m_Weibull_mle.MFWS most frequent wind speed
        '//          m_Weibull_mle.MEWS maximum energy wind speed
        '///////////////////////////////////////////////////////////////////////
        Try
            Dim i As Short = 0
            ' c holds the relative change in k, and starting it at 10^6 guarantees a first pass.
            ' The iteration starts from k = 2.
            Dim c As Single = 10 ^ 6
            Dim k_old As Single = 2
            Dim k_new As Single = 0
            Dim Speed_k As Single = 0
            Dim Sum_v_k As Single = 0
            Dim Sum_vk_lnv As Single = 0
            Dim Sum_lnv As Single = 0
            Dim N As Single = 0
            ' Fixed-point iteration k_new = 1 / (sum(v^k ln v)/sum(v^k) - mean(ln v)). It stops
            ' once the relative change is 0.005 or less, or after 101 passes (i = 0 to 100), and
            ' keeps the last k in either case.
            While ((i <= 100) And (c > 0.005F))
                Sum_vk_lnv = 0 : Sum_v_k = 0 : Sum_lnv = 0 : N = 0
                For j = 0 To m_SpeedsNumber - 1
                    ' Only positive speeds enter, because Log(0) is minus infinity, so calms are
                    ' left out of both the sums and the count N.
                    If m_Speeds(j) > 0 Then
                        '///////////////////////////////////////////////////////////////////////
                        '// cannot filter speeds in bin ( >= lowlimit and < highlimit ) because every iteration changes as well the shapes
                        '///////////////////////////////////////////////////////////////////////
                        N += 1
                        Dim LnSpeed As Single
                        LnSpeed = CSng(Math.Log(m_Speeds(j)))
                        Speed_k = CSng(m_Speeds(j) ^ k_old)
                        Sum_vk_lnv += Speed_k * LnSpeed
                        Sum_v_k += Speed_k
                        Sum_lnv += LnSpeed
                    End If
                Next
                ' With no positive speeds, N and the sums are 0 and Val1 is NaN. Then c > 0.005 is
                ' False, so the loop ends after one pass with a NaN shape.
                Dim Val1 As Single = Sum_vk_lnv / Sum_v_k - Sum_lnv / N
                k_new = 1 / Val1
                c = CSng((Math.Abs(k_new - k_old) / k_old))
                k_old = k_new
                i += 1
            End While
            m_Weibull_mle.Shape = k_new

            Sum_v_k = 0
            For j = 0 To m_SpeedsNumber - 1
                If m_Speeds(j) > 0 Then
                    Sum_v_k = Sum_v_k + m_Speeds(j) ^ k_new
                End If
            Next
            ' N from the last pass is still correct here, because the set of positive speeds does
            ' not depend on k. Scale is (sum(v^k)/N)^(1/k): speeds 4 and 6 with k = 2 give
            ' sqrt(52/2) = 5.10.
            m_Weibull_mle.Scale = CSng((Sum_v_k / N) ^ (1 / k_new))
            ' replaces without changing: [C]*((1-1/[k])^(1/[k]))
            m_Weibull_mle.MFWS = CSng(m_Weibull_mle.Scale * ((1 - 1 / k_new) ^ (1 / k_new)))
            ' replaces without changing: [C]*((1+(2/[k]))^(1/[k]))
            m_Weibull_mle.MEWS = CSng(m_Weibull_mle.Scale * ((1 + 2 / k_new) ^ (1 / k_new)))


        Catch ex As Exception
            m_Weibull_mle.Scale = -999
            m_Weibull_mle.Shape = -999
            m_Weibull_mle.MEWS = -999
            m_Weibull_mle.MFWS = -999
            MessageBox.Show("Error in GetWeibull_mle" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Rayleigh_mle()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: calculate Rayleigh parameter with 'max likelihood' method
        '// INPUT:
        '//        rSumOfSquares
        '//        m_SpeedsNumber
        '// OUTPUT:  m_Rayleigh_mle
        '///////////////////////////////////////////////////////////////////////
        Try
            ' sqrt(sum v^2 / 2n). Speeds 4 and 6 give sqrt(52/4) = 3.61, and no samples give 0/0,
            ' which is NaN, without an exception.
            m_Rayleigh_mle = CSng(Math.Sqrt(rSumOfSquares / (2 * m_SpeedsNumber)))
        Catch ex As Exception
            MessageBox.Show("Error in Rayleigh_mle" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub OperationalProbability()
        '///////////////////////////////////////////////////////////////////////
        '// TASK: calculate Operational and Non-Operational probabilitis
        '// INPUT:
        '//        m_Weibull_avg.Scale Weibull scale
        '//        m_Weibull_avg.Shape Weibull shape
        '//        m_Weibull_mle.Scale Weibull scale
        '//        m_Weibull_mle.Shape Weibull shape
        '// OUTPUT:  m_Probabilities_avg.Operational
        '//          m_Probabilities_avg.NonOperational_Below_CI
        '//          m_Probabilities_avg.NonOperational_Above_CO
        '//          m_Probabilities_mle.Operational
        '//          m_Probabilities_mle.NonOperational_Below_CI
        '//          m_Probabilities_mle.NonOperational_Above_CO
        '///////////////////////////////////////////////////////////////////////

        Try
            ' Uses the Weibull CDF F(v) = 1 - exp(-(v/C)^k): Below_CI = F(cut-in), Above_CO = 1 -
            ' F(cut-out), and Operational is what lies between. For k = 2, C = 8, cut-in 3 and
            ' cut-out 25: exp(-0.1406) = 0.8688, so Below_CI = 0.1312, Above_CO is about 0.00006
            ' and Operational about 0.8687.
            If (m_Weibull_avg.Scale > 0 And m_Weibull_avg.Shape > 0) Then
                Dim rExp_Cin_C As Single = CSng(Math.Exp(-(m_CutIn / m_Weibull_avg.Scale) ^ m_Weibull_avg.Shape))
                m_Probabilities_avg.NonOperational_Below_CI = 1 - rExp_Cin_C
                m_Probabilities_avg.NonOperational_Above_CO = CSng(Math.Exp(-(m_CutOut / m_Weibull_avg.Scale) ^ m_Weibull_avg.Shape))
                m_Probabilities_avg.Operational = rExp_Cin_C - m_Probabilities_avg.NonOperational_Above_CO
            Else
                ' Sentinel values used when the fit failed, was not positive, or is NaN.
                m_Probabilities_avg.NonOperational_Below_CI = -999
                m_Probabilities_avg.NonOperational_Above_CO = -999
                m_Probabilities_avg.Operational = -999
            End If

            If (m_Weibull_mle.Scale > 0 And m_Weibull_mle.Shape > 0) Then
                Dim rExp_Cin_C As Single = CSng(Math.Exp(-(m_CutIn / m_Weibull_mle.Scale) ^ m_Weibull_mle.Shape))
                m_Probabilities_mle.NonOperational_Below_CI = 1 - rExp_Cin_C
                m_Probabilities_mle.NonOperational_Above_CO = CSng(Math.Exp(-(m_CutOut / m_Weibull_mle.Scale) ^ m_Weibull_mle.Shape))
                m_Probabilities_mle.Operational = rExp_Cin_C - m_Probabilities_mle.NonOperational_Above_CO
            Else
                m_Probabilities_mle.NonOperational_Below_CI = -999
                m_Probabilities_mle.NonOperational_Above_CO = -999
                m_Probabilities_mle.Operational = -999
            End If

        Catch ex As Exception
            MessageBox.Show("Error in OperationalProbability" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Capacity factor for output that rises as a + b*v^k from cut-in to rated speed and stays at
    ''' rated power until cut-out, under a Weibull distribution with shape rKappa and scale rLambda.
    ''' Results come back through the ByRef arguments, and on an exception all five are -999.
    ''' </summary>
    Private Sub Johnson_PowerCurve(ByVal rKappa As Single, ByVal rLambda As Single, _
                                   ByRef rA As Single, ByRef rB As Single, _
                                   ByRef rCF As Single, ByRef rP As Single, ByRef rE As Single)
        Try
            ' a and b make the ramp 0 at cut-in and rated power at rated speed, because a + b*v^k
            ' = Pr*(v^k - vci^k)/(vr^k - vci^k).
            rA = CSng(m_RatedPower * (m_CutIn ^ rKappa) / ((m_CutIn ^ rKappa) - (m_RatedSpeed ^ rKappa)))
            rB = CSng(m_RatedPower / ((m_RatedSpeed ^ rKappa) - (m_CutIn ^ rKappa)))
            Dim LamCin As Single = CSng((m_CutIn / rLambda) ^ rKappa)
            Dim LamCo As Single = CSng((m_CutOut / rLambda) ^ rKappa)
            ' Despite its name, LamCout uses the rated speed, while LamCo is the cut-out term.
            Dim LamCout As Single = CSng((m_RatedSpeed / rLambda) ^ rKappa)
            ' Integrating the ramp over the Weibull density gives (e^-x_ci - e^-x_r)/(x_r - x_ci)
            ' - e^-x_r, and the rated span adds e^-x_r - e^-x_co, which leaves this expression.
            ' For k = 2, C = 8, cut-in 3, rated 12 and cut-out 25: (0.8688 - 0.1054)/(2.25 -
            ' 0.1406) - 0.00006 is about 0.362. Equal cut-in and rated speeds make the denominator
            ' 0 and give a non-finite result without an exception.
            rCF = CSng(((Math.Exp(-LamCin) - Math.Exp(-LamCout)) / (LamCout - LamCin) - Math.Exp(-LamCo)))
            rP = rCF * m_RatedPower
            rE = CSng(8760 * rP)

        Catch ex As Exception
            rA = -999
            rB = -999
            rCF = -999
            rP = -999
            rE = -999
            MessageBox.Show("Error in Johnson_PowerCurve" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Wang_PowerCurve(ByVal rKappa As Single, ByVal rLambda As Single, _
                                ByRef rCF As Single, ByRef rP As Single, ByRef rE As Single)
        '///////////////////////////////////////////////////////////////////////
        '// TASK: calculate Capacity Factor, Average Power and Total Energy production with 4-bit Cubic method
        '// INPUT:
        '//        m_CutIn
        '//        m_CutOut
        '//        m_RatedSpeed
        '//        m_RatedPower
        '//        rLambda: Weibull scale
        '//        rKappa : Weibull shape
        '// OUTPUT:  rCF: Capacity Factor
        '//          rP : Average Power
        '//          rE : Total Energy production
        '// USES:    GAMMALN, GAMMP
        '///////////////////////////////////////////////////////////////////////
        Try
            Dim LamCin As Single = CSng((m_CutIn / rLambda) ^ rKappa)
            Dim LamCo As Single = CSng((m_CutOut / rLambda) ^ rKappa)
            Dim LamCout As Single = CSng((m_RatedSpeed / rLambda) ^ rKappa)
            ' Exp(GAMMALN(decr)) supplies Gamma(1 + 3/k), for example Gamma(2.5) = 1.329 for k =
            ' 2.
            Dim decr As Single = 3 / rKappa + 1     '// 'little_gamma arg
            Dim GammaValue As Single = CSng(Math.Exp(GAMMALN(decr)))
            ' The first term, weighted by (C / rated speed)^3, uses the GAMMP difference between
            ' the rated and cut-in arguments and so covers the span from cut-in to rated speed.
            ' e^-x_r - e^-x_co is the Weibull probability of a speed between rated and cut-out,
            ' which counts as full output.
            rCF = CSng((rLambda ^ 3) / (m_RatedSpeed ^ 3) * GammaValue * (GAMMP(decr, LamCout) - GAMMP(decr, LamCin)) + Math.Exp(-LamCout) - Math.Exp(-LamCo))
            rP = rCF * m_RatedPower
            rE = CSng(8760 * rP)

        Catch ex As Exception
            rCF = -999
            rP = -999
            rE = -999
            MessageBox.Show("Error in Wang_PowerCurve" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Quadratic_PowerCurve(ByVal rKappa As Single, ByVal rLambda As Single, _
                                     ByRef rA0 As Single, ByRef rA1 As Single, ByRef rA2 As Single, _
                                     ByRef rCF As Single, ByRef rP As Single, ByRef rE As Single)
        '///////////////////////////////////////////////////////////////////////
        '// TASK: calculate Capacity Factor, Average Power and Total Energy production with 5-bit Quadratic method
        '// INPUT:
        '//        m_CutIn
        '//        m_CutOut
        '//        m_RatedSpeed
        '//        m_RatedPower
        '//        rLambda: Weibull scale
        '//        rKappa : Weibull shape
        '// OUTPUT:  rA0, rA1, rA2: polinomial coefficients
        '//          rCF: Capacity Factor
        '//          rP : Average Power
        '//          rE : Total Energy production
        '// USES:    GAMMALN, GAMMP
        '///////////////////////////////////////////////////////////////////////
        Try
            ' The ramp A0 + A1*v + A2*v^2 passes through 0 at cut-in, through df at the midpoint
            ' (cut-in + rated)/2, and through 1 at rated speed, where df is the cube of the
            ' midpoint over rated speed. For cut-in 3 and rated 12: df = 0.625^3 = 0.2441, A0 =
            ' 0.1215, A1 = -0.0784 and A2 = 0.01264, giving 0.000 at 3, 0.244 at 7.5 and 1.000 at
            ' 12. Equal cut-in and rated speeds make factor infinite.
            Dim factor As Single = CSng(1 / ((m_CutIn - m_RatedSpeed) ^ 2))
            Dim k_v As Single = m_CutIn + m_RatedSpeed        '// sum
            Dim df As Single = CSng((0.5 * k_v / m_RatedSpeed) ^ 3)

            rA0 = CSng(factor * (m_CutIn * k_v - 4 * m_CutIn * m_RatedSpeed * df))
            rA1 = CSng(factor * (4 * k_v * df - (m_RatedSpeed + 3 * m_CutIn)))
            rA2 = CSng(factor * (2 - 4 * df))

            Dim LamCin As Single = CSng((m_CutIn / rLambda) ^ rKappa)
            Dim LamCo As Single = CSng((m_CutOut / rLambda) ^ rKappa)
            Dim LamCout As Single = CSng((m_RatedSpeed / rLambda) ^ rKappa)
            Dim rA(2) As Single
            rA(0) = rA0
            rA(1) = rA1
            rA(2) = rA2

            rCF = 0
            ' Term i pairs coefficient A_i with C^i and Gamma(1 + i/k), so the constant, linear
            ' and squared parts of the ramp each get their own term, limited by the GAMMP
            ' difference between the rated and cut-in arguments.
            For i As Short = 0 To 2
                Dim decr As Single = i / rKappa + 1 ' 'little_gamma arg
                Dim GammaValue As Single = CSng(Math.Exp(GAMMALN(decr)))
                Dim CFsum As Single = CSng(rA(i) * (rLambda ^ i) * GammaValue * (GAMMP(decr, LamCout) - GAMMP(decr, LamCin)))
                rCF += CFsum
            Next

            ' As in the other models, the probability of a speed between rated and cut-out adds
            ' full output to the ramp contribution.
            rCF = CSng(rCF + Math.Exp(-LamCout) - Math.Exp(-LamCo))
            rP = rCF * m_RatedPower
            rE = CSng(8760 * rP)

        Catch ex As Exception
            rA0 = -999
            rA1 = -999
            rA2 = -999
            rCF = -999
            rP = -999
            rE = -999
            MessageBox.Show("Error in Quadratic_PowerCurve" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closed-form yearly energy 8760 * Pr * (0.087 * mean speed - Pr / D^2), using the hub-height
    ''' mean from GetWeibull_avg. For example, Pr = 1000, D = 50 and mean 7 give 8760 * 1000 *
    ''' (0.609 - 0.4) = 1,830,840. A low mean speed gives a negative result, and a zero diameter a
    ''' non-finite one, without an exception.
    ''' </summary>
    Private Sub EnergyEmpirical()
        Try
            m_Energy_Empirical = CSng(8760 * m_RatedPower * (0.087 * m_AverageWindSpeed - (m_RatedPower / (m_Diameter ^ 2))))

        Catch ex As Exception
            MessageBox.Show("Error in EnergyEmpirical" & vbCrLf & ex.Message, _
                            "", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
