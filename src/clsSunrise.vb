Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' Sunrise and sunset of a day, in local standard time, for a place given by its longitude (east
''' positive), latitude (north positive) and time zone (hours ahead of UTC). It uses NOAA's general
''' solar position equations, good to a few minutes.
''' </summary>
Friend Class clsSunrise

    Public Longitude As Double
    Public Latitude As Double
    Public TimeZone As Double
    Public DateDay As Date

    Public Sunrise As Date
    Public Sunset As Date

    Public Sub CalculateSun()

        Dim dtDay As Date = DateDay.Date
        ' fractional year, in radians
        Dim g As Double = 2 * PI / 365 * (dtDay.DayOfYear - 1)
        Dim dEqTime As Double = 229.18 * (0.000075 + 0.001868 * Cos(g) - 0.032077 * Sin(g) - 0.014615 * Cos(2 * g) - 0.040849 * Sin(2 * g))
        Dim dDecl As Double = 0.006918 - 0.399912 * Cos(g) + 0.070257 * Sin(g) - 0.006758 * Cos(2 * g) + 0.000907 * Sin(2 * g) - 0.002697 * Cos(3 * g) + 0.00148 * Sin(3 * g)
        Dim dLat As Double = Latitude * PI / 180
        Dim dCosH As Double = Cos(90.833 * PI / 180) / (Cos(dLat) * Cos(dDecl)) - Tan(dLat) * Tan(dDecl)

        If dCosH < -1 Then
            'the sun never sets
            Sunrise = dtDay
            Sunset = dtDay.AddSeconds(86399)
        ElseIf dCosH > 1 Then
            'the sun never rises: no time of the day lies between sunrise and sunset
            Sunrise = dtDay.AddDays(1)
            Sunset = dtDay
        Else
            Dim dH As Double = Acos(dCosH) * 180 / PI
            Sunrise = dtDay.AddMinutes(720 - 4 * (Longitude + dH) - dEqTime + 60 * TimeZone)
            Sunset = dtDay.AddMinutes(720 - 4 * (Longitude - dH) - dEqTime + 60 * TimeZone)
        End If

    End Sub

End Class
