' Supplies single-precision log-gamma, the regularized lower incomplete gamma P(a, x), and a
' double-precision Gamma. GAMMP picks a power series or a continued fraction, and both scale their
' result by exp(-x + a ln x - GAMMALN(a)), so their accuracy rests on GAMMALN. Gamma calls none of
' the others.
Option Explicit On

Module modGammaFunctions
    ''' <summary>
    ''' For rXX &gt; 0: with y = x - 1 the result is (y + 0.5)ln(y + 5.5) - (y + 5.5) + ln(2.5066283
    ''' × series), where 2.5066283 is √(2π); for x = 1 it comes out near 0.
    ''' </summary>
    Public Function GAMMALN(ByVal rXX As Single) As Single

        Dim rCof() As Single
        Dim rYY As Single
        Dim rTMP As Single
        Dim rSer As Single

        Dim j As Short

        ReDim rCof(5)

        rCof(0) = 76.18009
        rCof(1) = -86.50532
        rCof(2) = 24.0141
        rCof(3) = -1.2317395
        rCof(4) = 0.00120858
        rCof(5) = -0.00000536382

        rYY = rXX - 1
        rTMP = rYY + 5.5F
        rTMP = (rYY + 0.5F) * CDbl(Math.Log(rTMP)) - rTMP
        rSer = 1

        For j = 0 To rCof.GetUpperBound(0)
            rYY = rYY + 1
            rSer = rSer + rCof(j) / rYY
        Next j

        GAMMALN = rTMP + CDbl(Math.Log(2.5066283F * rSer))

    End Function
    Public Function GAMMP(ByVal rAA As Single, ByVal rXX As Single) As Single

        ' For a = 2, x = 1 the series is used; for a = 2, x = 5 the result is 1 minus the
        ' continued fraction.
        If rXX < (rAA + 1) Then
            GAMMP = GSER(rAA, rXX)
        Else
            GAMMP = 1 - GCF(rAA, rXX)
        End If

    End Function

    Private Function GSER(ByVal rAA As Single, ByVal rXX As Single)

        Dim rGamln As Single
        Dim rAP, rSum, rDel As Single

        Dim i As Short
        Dim iITMAX As Short

        iITMAX = 100
        GSER = 0

        rGamln = GAMMALN(rAA)

        ' Returns 0 for x = 0 before Math.Log(0) is reached.
        If rXX = 0 Then Exit Function

        rAP = rAA
        rSum = 1 / rAA
        rDel = rSum

        For i = 1 To iITMAX
            rAP = rAP + 1
            rDel = (rDel * rXX) / rAP
            rSum = rSum + rDel

            ' Stops once a term falls below 3e-7 of the running sum, or after at most 100 terms.
            If Math.Abs(rDel) < (Math.Abs(rSum) * 3.0E-7F) Then Exit For

        Next i

        GSER = rSum * Math.Exp(-rXX + rAA * Math.Log(rXX) - rGamln)

    End Function
    Private Function GCF(ByVal rAA As Single, ByVal rXX As Single)

        Dim rGammln As Single
        Dim rGOLD As Single
        Dim rAA0 As Single
        Dim rAA1 As Single
        Dim rBB0 As Single
        Dim rBB1 As Single
        Dim rFAC As Single
        Dim rG As Single

        Dim rAn As Single
        Dim rANA As Single
        Dim rANF As Single

        Dim i As Short
        Dim iITMAX As Short

        iITMAX = 100

        rGOLD = 0

        rGammln = GAMMALN(rAA)

        rAA0 = 1
        rBB0 = 0
        rAA1 = rXX
        rBB1 = 1

        ' rFAC rescales the recurrences by 1 / rAA1 each step so the terms stay near 1 instead of
        ' growing without bound.
        rFAC = 1

        For i = 1 To iITMAX
            rAn = CDbl(i)
            rANF = rAn - rAA
            rAA0 = (rAA1 + rAA0 * rANF) * rFAC
            rBB0 = (rBB1 + rBB0 * rANF) * rFAC
            rANA = rAn * rFAC
            rAA1 = rXX * rAA0 + rANA * rAA1
            rBB1 = rXX * rBB0 + rANA * rBB1

            If rAA1 Then
                rFAC = 1 / rAA1
                rG = rBB1 * rFAC

                If Math.Abs((rG - rGOLD) / rG) < 3.0E-7F Then Exit For
                rGOLD = rG
            End If
        Next i

        GCF = Math.Exp(-rXX + rAA * Math.Log(rXX) - rGammln) * rG
    End Function

    Public Function Gamma(ByVal dArg As Double) As Double

        Dim dInt As Double
        Dim dResult As Double
        Dim j As Integer

        ' Integers give (n - 1)!, and 0 and 1 both give 1; for 5 the loop multiplies 1 through 4
        ' for 24.
        If Fix(dArg) = dArg Then
            If dArg = 0.0# Or dArg = 1.0# Then
                Gamma = 1.0#
            Else
                dResult = 1.0#
                For j = 1 To System.Math.Round(dArg - 1)
                    dResult = dResult * j
                Next
                Gamma = dResult
            End If

        ElseIf dArg > 3 Then
            dInt = 1.0#
            For j = 1 To System.Math.Round(Fix(dArg) - 1)
                dInt = dInt * (dArg - 1.0#)
                dArg = dArg - 1.0#
            Next
            ' Euler's product e^(-γx)/x × Π(1 + x/n)^-1 e^(x/n), with γ the Euler–Mascheroni
            ' constant, cut off at 9999 factors.
            dResult = System.Math.Exp(-0.57721566 * dArg) / dArg
            For j = 1 To 9999
                dResult = dResult * System.Math.Pow(1.0# + dArg / j, -1.0#) * System.Math.Exp(dArg / j)
            Next
            dResult = dInt * dResult
            Gamma = dResult

        Else
            dResult = System.Math.Exp(-0.577215664901533 * dArg) / dArg

            For j = 1 To 9999
                dResult = dResult * System.Math.Pow(1.0# + dArg / j, -1.0#) * System.Math.Exp(dArg / j)
            Next

            Gamma = dResult
        End If
    End Function
End Module
