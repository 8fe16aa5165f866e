Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' Circular statistics of a set of wind directions (degrees, "from", clockwise from north) and of
''' the data that go with them. All averages and variances are population values (divided by N).
''' </summary>
Friend Class clsCircularStatistics

    Public N As Integer
    Public Directions() As Single
    Public Speeds() As Single

    Public ScalarWindDirectionAverage As Single
    Public ScalarWindSpeedAverage As Single
    Public RootMeanSquareWindSpeed As Single
    Public WindSpeedVariance As Single
    Public XSpeedVariance As Single
    Public YSpeedVariance As Single
    Public XYSpeedCovariance As Single
    Public VectorWindDirectionAverage As Single
    Public VectorWindSpeedAverage As Single
    Public WindDirectionStandardDeviation_Y1984 As Single
    Public Persistence As Single
    Public CrossWindSpeedVariance As Single
    Public AlongWindSpeedVariance As Single

    Public Sub Calculate()

        If N <= 0 Then Exit Sub

        Dim dS, dC, dU, dU2, dX, dY As Double
        Dim dSin(N - 1), dCos(N - 1) As Double

        For i As Integer = 0 To N - 1
            dSin(i) = Sin(Directions(i) * PI / 180)
            dCos(i) = Cos(Directions(i) * PI / 180)
            dS = dS + dSin(i)
            dC = dC + dCos(i)
            dU = dU + Speeds(i)
            dU2 = dU2 + Speeds(i) * Speeds(i)
            dX = dX + Speeds(i) * dSin(i)
            dY = dY + Speeds(i) * dCos(i)
        Next
        dS = dS / N : dC = dC / N : dU = dU / N : dX = dX / N : dY = dY / N

        'scalar (unit vector) direction and the data averages
        ScalarWindDirectionAverage = dDirection(dS, dC)
        ScalarWindSpeedAverage = dU
        RootMeanSquareWindSpeed = Sqrt(dU2 / N)

        'vector averages
        VectorWindSpeedAverage = Sqrt(dX * dX + dY * dY)
        VectorWindDirectionAverage = dDirection(dX, dY)
        Persistence = If(dU > 0, VectorWindSpeedAverage / dU, 0)

        'variances and covariance of the data and of its components
        Dim dVar, dVarX, dVarY, dCovXY As Double
        For i As Integer = 0 To N - 1
            Dim dDX As Double = Speeds(i) * dSin(i) - dX
            Dim dDY As Double = Speeds(i) * dCos(i) - dY
            dVar = dVar + (Speeds(i) - dU) ^ 2
            dVarX = dVarX + dDX * dDX
            dVarY = dVarY + dDY * dDY
            dCovXY = dCovXY + dDX * dDY
        Next
        WindSpeedVariance = dVar / N
        XSpeedVariance = dVarX / N
        YSpeedVariance = dVarY / N
        XYSpeedCovariance = dCovXY / N

        ' The components rotated into the frame of the mean vector.
        Dim dSR As Double = Sin(VectorWindDirectionAverage * PI / 180)
        Dim dCR As Double = Cos(VectorWindDirectionAverage * PI / 180)
        AlongWindSpeedVariance = XSpeedVariance * dSR * dSR + YSpeedVariance * dCR * dCR + 2 * XYSpeedCovariance * dSR * dCR
        CrossWindSpeedVariance = XSpeedVariance * dCR * dCR + YSpeedVariance * dSR * dSR - 2 * XYSpeedCovariance * dSR * dCR

        ' Yamartino (1984) directional standard deviation, as for the typical day.
        Dim arq As Double = 1 - dS * dS - dC * dC
        If Abs(arq) < 0.000001 Then arq = 0
        arq = Sqrt(arq)
        WindDirectionStandardDeviation_Y1984 = Asin(arq) * (1 + 0.154700538379252 * arq * arq * arq) * (180 / PI)

    End Sub

    ''' <summary>
    ''' Direction in degrees, 0 to 360, of the vector with east component dE and north component
    ''' dN; 0 for a zero vector.
    ''' </summary>
    Private Function dDirection(dE As Double, dN As Double) As Double
        If dE = 0 And dN = 0 Then Return 0
        Dim dDir As Double = Atan2(dE, dN) * 180 / PI
        If dDir < 0 Then dDir = dDir + 360
        Return dDir
    End Function

End Class
