''' <summary>
''' Converts geographic coordinates between decimal degrees, radians, packed degree-minute-second
''' strings and integer map units on a Mercator-style chart. The packed form is seven digits DDDMMSS
''' with an optional sign or hemisphere letter. The dotted form separates the same fields with S_p
''' and drops leading degree zeros. Conversions chain through the packed string, for example
''' Gms_pToGrd goes dotted to packed to degrees and GrdToGms_p goes degrees to packed to dotted.
''' Latitude map units follow the Mercator logarithmic formula, while longitude units are linear in
''' degrees, both scaled from NM_TO_M; the module keeps no state.
''' </summary>
Module modUtilityLL

    Private Const GRD_TO_RAD = Math.PI / 180
    Private Const RAD_TO_GRD = 180 / Math.PI
    ''' <summary>
    ''' Number of arc minutes in one radian (180·60/π ≈ 3437.75); multiplied by NM_TO_M it gives
    ''' R_TERRA_M, the map units per radian used by the latitude formulas.
    ''' </summary>
    Private Const R_TERRA = 10800 / Math.PI
    Private Const NM_TO_M = 1849.104
    Private Const R_TERRA_M = R_TERRA * NM_TO_M
    ''' <summary>
    ''' Field separator of the dotted gms_p form, as in 45.30.15.
    ''' </summary>
    Private Const S_p = "."

    Function GrdToRad(ByVal LLGrd As Single) As Single

        '_______________________________________________________
        '
        ' Conversione da LL in gradi a LL in radianti
        '_______________________________________________________

        GrdToRad = CSng(LLGrd * GRD_TO_RAD)

    End Function

    Function LatGrdToMm(ByVal LatGrd As Single) As Integer

        '_______________________________________________________
        '
        ' Funzione che restituisce dalle Latitudini in gradi
        ' i millimetri su carta AMM
        '_______________________________________________________

        Dim A As Double

        ' Mercator ordinate y = R·ln(tan(π/4 + φ/2)): at 0° the angle is π/4, tan is 1 and the
        ' result is 0, north latitudes give positive values and south latitudes negative ones.
        A = Math.PI / 4 + LatGrd * GRD_TO_RAD / 2
        ' At 90° the angle reaches π/2 where tan diverges, so it is held 1e-6 below π/2; at -90°
        ' it would be 0 and the log would fail, hence the lower bound, so both bounds keep the
        ' value finite before CInt.
        If A >= CDbl(Math.PI / 2) Then A = 1.5707953267948966
        If A <= 0.000001 Then A = 0.000001
        A = Math.Log(Math.Tan(A))
        LatGrdToMm = CInt(A * R_TERRA_M)

    End Function

    Function LatGmsToMm(ByVal LatGms As String) As Integer

        '_______________________________________________________
        '
        ' Funzione che restituisce dalle Latitudini in gms
        ' i millimetri su carta AMM
        '_______________________________________________________

        Dim A As Double

        ' Same Mercator computation as LatGrdToMm, but GmsToRad already returns radians, so no
        ' degree factor is applied.
        A = Math.PI / 4 + GmsToRad(LatGms) / 2
        If A >= CDbl(Math.PI / 2) Then A = 1.5707953267948966
        If A <= 0.000001 Then A = 0.000001
        A = Math.Log(Math.Tan(A))
        LatGmsToMm = CInt(A * R_TERRA_M)

    End Function

    Function GmsToRad(ByVal LLGms As String) As Single

        '_________________________________________________________
        '
        ' Conversione da LL in gms a LL in radianti
        '_________________________________________________________

        Dim [NeW] As Boolean
        Dim GradiS As Single
        Dim Gradi As Single
        Dim Primi As Single
        Dim Secondi As Single
        Dim Primo As String

        ' A leading W, S or - marks a negative value and E, N or + a positive one; the marker is
        ' stripped so only digits get padded, while any other first character stays and is parsed
        ' as a digit.
        Primo = UCase(Left(LLGms, 1))
        If Primo = "W" Or Primo = "S" Or Primo = "-" Then
            LLGms = Mid(LLGms, 2)
            [NeW] = True
        ElseIf Primo = "E" Or Primo = "N" Or Primo = "+" Then
            LLGms = Mid(LLGms, 2)
            [NeW] = False
        Else
            [NeW] = False
        End If
        ' Left-pads to seven characters DDDMMSS and keeps the rightmost seven, so '4530' becomes
        ' '0004530', read as 0°45'30"; a longer string loses its leftmost characters, and CSng
        ' raises an error on a non-numeric field.
        LLGms = Right("0000000" + LLGms, 7)
        Gradi = CSng(Mid(LLGms, 1, 3))
        Primi = CSng(Mid(LLGms, 4, 2))
        Secondi = CSng(Mid(LLGms, 6, 2))
        ' Example '0453015': 45 + 30/60 + 15/3600 = 45.5042°, then scaled to radians, all in
        ' Single precision.
        GradiS = CSng((Gradi + Primi / 60.0! + Secondi / 3600.0!) * GRD_TO_RAD)
        If [NeW] Then GradiS = -GradiS

        '   Conversione da LL in gms a LL in radianti

        GmsToRad = GradiS

    End Function

    Function LatMmToGms(ByVal LatMm As Integer) As String

        '_______________________________________________________
        '
        ' Funzione che restituisce dai millimetri su carta AMM
        ' le Latitudini in gms
        '_______________________________________________________

        Dim A As Double

        ' Inverse Mercator, φ = 2·(atan(e^(y/R)) − π/4), giving radians that RadToGms turns into a
        ' packed string by way of degrees.
        A = LatMm / R_TERRA_M
        LatMmToGms = RadToGms(CSng(2 * (Math.Atan(Math.Exp(A)) - Math.PI / 4)))

    End Function

    Function RadToGms(ByVal LLRad As Single) As String

        '_______________________________________________________
        '
        ' Conversione da LL in radianti a LL in gms
        '_______________________________________________________

        RadToGms = GrdToGms(CSng(LLRad * RAD_TO_GRD))

    End Function

    Function RadToGrd(ByVal LLRad As Single) As Single

        '_______________________________________________________
        '
        ' Conversione da LL in radianti a LL in gradi
        '_______________________________________________________

        RadToGrd = CSng(LLRad * RAD_TO_GRD)

    End Function

    Function LatMmToGrd(ByVal LatMm As Integer) As Single

        '_______________________________________________________
        '
        ' Funzione che restituisce dai millimetri su carta AMM
        ' le Latitudini in gradi
        '_______________________________________________________

        Dim A As Double

        ' Same inverse Mercator as LatMmToGms, returned in degrees instead of a string; 0 map
        ' units gives 0°.
        A = LatMm / R_TERRA_M
        LatMmToGrd = CSng(2 * (Math.Atan(Math.Exp(A)) - Math.PI / 4) * RAD_TO_GRD)

    End Function

    ''' <summary>
    ''' Longitude maps linearly as degrees × 60 × NM_TO_M, which is 110946.24 units per degree, so
    ''' LngGrdToMm(1) returns 110946; this matches the latitude scale at the equator, where the
    ''' Mercator slope is 1.
    ''' </summary>
    Function LngGrdToMm(ByVal LngGrd As Single) As Integer

        '_______________________________________________________
        '
        ' Funzione che restituisce dalle Longitudini in gradi
        ' i millimetri su carta AMM
        '_______________________________________________________

        LngGrdToMm = CInt(LngGrd * 60.0F * NM_TO_M)

    End Function

    ''' <summary>
    ''' The parameter named LatGms holds a longitude; it is parsed by GmsToGrd and scaled as in
    ''' LngGrdToMm.
    ''' </summary>
    Function LngGmsToMm(ByVal LatGms As String) As Integer

        '_______________________________________________________
        '
        ' Funzione che restituisce dalle Longitudini in gms
        ' i millimetri su carta AMM
        '_______________________________________________________

        LngGmsToMm = CInt(GmsToGrd(LatGms) * 60.0F * NM_TO_M)

    End Function

    Function LngMmToGms(ByVal LngMm As Integer) As String

        '_______________________________________________________
        '
        ' Funzione che restituisce dai millimetri su carta AMM
        ' le Longitudini in gms
        '_______________________________________________________

        LngMmToGms = GrdToGms(CSng(CSng(LngMm) / 110946.24))

    End Function

    ''' <summary>
    ''' 110946.24 equals 60 × NM_TO_M, so this inverts LngGrdToMm up to the CInt rounding done
    ''' there.
    ''' </summary>
    Function LngMmToGrd(ByVal LngMm As Integer) As Single

        '_______________________________________________________
        '
        ' Funzione che restituisce dai millimetri su carta AMM
        ' le Longitudini in gradi
        '_______________________________________________________

        LngMmToGrd = CSng(CSng(LngMm) / 110946.24)

    End Function

    ''' <summary>
    ''' Same sign handling and field parsing as GmsToRad, without the radian factor.
    ''' </summary>
    Function GmsToGrd(ByVal LLGms As String) As Single

        '_____________________________________________________
        '
        ' Conversione da LL in gms a LL in gradi
        '_____________________________________________________

        Dim GradiS As Single
        Dim Gradi As Single
        Dim Primi As Single
        Dim Secondi As Single
        Dim [NeW] As Boolean
        Dim Primo As String

        Primo = UCase(Left(LLGms, 1))
        If Primo = "W" Or Primo = "S" Or Primo = "-" Then
            LLGms = Mid(LLGms, 2)
            [NeW] = True
        ElseIf Primo = "E" Or Primo = "N" Or Primo = "+" Then
            LLGms = Mid(LLGms, 2)
            [NeW] = False
        Else
            [NeW] = False
        End If

        LLGms = Right("0000000" + LLGms, 7)

        Gradi = CSng(Mid(LLGms, 1, 3))
        Primi = CSng(Mid(LLGms, 4, 2))
        Secondi = CSng(Mid(LLGms, 6, 2))

        '   Conversione da LL in gms a LL in gradi

        GradiS = Gradi + Primi / 60.0! + Secondi / 3600.0!
        If [NeW] Then GradiS = -GradiS
        GmsToGrd = GradiS

    End Function

    Function IsLatGms_p(ByVal LatGms_p As String) As Boolean

        '_______________________________________________________
        '
        ' Funzione di verifica formalità su Latitudine Gms_p
        '_______________________________________________________

        Dim Primo As String

        ' Any runtime error below, such as CShort on a non-digit field or Left with a negative
        ' length on a short string, jumps to L0 and yields False; VB And evaluates both operands,
        ' so CShort still runs when SoloNumeri has already failed.
        On Error GoTo L0

        Primo = UCase(Left(LatGms_p, 1))
        ' Only the latitude markers are stripped; a leading W or E stays in the string and fails
        ' the final digit check.
        If Primo = "S" Or Primo = "N" Or Primo = "-" Or Primo = "+" Then LatGms_p = Mid(LatGms_p, 2)
        ' Magnitude at most 90° and at most eight characters, which allows up to two degree digits
        ' in DD.MM.SS.
        IsLatGms_p = Gms_pToGrd(LatGms_p) <= 90 And Len(LatGms_p) < 9
        ' The string is peeled from the right: two-digit seconds below 60, a separator, two-digit
        ' minutes below 60, a separator, then a non-empty all-digit degree field; '45.30.15'
        ' passes every step.
        IsLatGms_p = IsLatGms_p And SoloNumeri(Right(LatGms_p, 2)) And CShort(Right(LatGms_p, 2)) < 60
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 2)
        IsLatGms_p = IsLatGms_p And Right(LatGms_p, 1) = S_p
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 1)
        IsLatGms_p = IsLatGms_p And SoloNumeri(Right(LatGms_p, 2)) And CShort(Right(LatGms_p, 2)) < 60
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 2)
        IsLatGms_p = IsLatGms_p And Right(LatGms_p, 1) = S_p
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 1)
        IsLatGms_p = IsLatGms_p And SoloNumeri(LatGms_p)

L0:
        ' Reached by fall-through or by error; Err.Number is non-zero only after an error, which
        ' forces False.
        IsLatGms_p = IsLatGms_p And Err.Number = 0

    End Function

    Function IsLngGms_p(ByVal LngGms_p As String) As Boolean

        '_______________________________________________________
        '
        ' Funzione di verifica formalità su Longitudine Gms_p
        '_______________________________________________________

        Dim Primo As String

        On Error GoTo L0

        Primo = UCase(Left(LngGms_p, 1))
        If Primo = "W" Or Primo = "E" Or Primo = "-" Or Primo = "+" Then LngGms_p = Mid(LngGms_p, 2)
        ' Same checks as IsLatGms_p with the longitude markers, a 180° ceiling and up to nine
        ' characters, so the degree field may have three digits as in '123.45.00'.
        IsLngGms_p = Gms_pToGrd(LngGms_p) <= 180 And Len(LngGms_p) < 10
        IsLngGms_p = IsLngGms_p And SoloNumeri(Right(LngGms_p, 2)) And CShort(Right(LngGms_p, 2)) < 60
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 2)
        IsLngGms_p = IsLngGms_p And Right(LngGms_p, 1) = S_p
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 1)
        IsLngGms_p = IsLngGms_p And SoloNumeri(Right(LngGms_p, 2)) And CShort(Right(LngGms_p, 2)) < 60
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 2)
        IsLngGms_p = IsLngGms_p And Right(LngGms_p, 1) = S_p
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 1)
        IsLngGms_p = IsLngGms_p And SoloNumeri(LngGms_p)

L0:
        IsLngGms_p = IsLngGms_p And Err.Number = 0

    End Function

    Private Function SoloNumeri(ByVal SSN As String) As Boolean

        '_______________________________________________________
        '
        ' Funzione che verifica che siano numeri
        '_______________________________________________________

        Dim I As Integer
        Dim C As String

        ' The first character outside '0' to '9' returns False; an empty string also yields False,
        ' so a missing field never counts as numeric.
        For I = 1 To Len(SSN)
            C = Mid(SSN, I, 1)
            If C < "0" Or "9" < C Then SoloNumeri = False : Exit Function
        Next
        SoloNumeri = Len(SSN) > 0

    End Function

    Function Gms_pToGms(ByVal LLGms_p As String) As String

        '_______________________________________________________
        '
        ' Conversione da LL in gms_p a LL in gms
        '_______________________________________________________

        Dim Primo As String
        Dim GmsS As String

        ' Unlike the parsers, the letter or sign is kept and put back in front of the result,
        ' where GmsToGrd reads it again.
        Primo = UCase(Left(LLGms_p, 1))
        If Primo = "W" Or Primo = "E" Or Primo = "S" Or Primo = "N" Or Primo = "-" Or Primo = "+" Then
            LLGms_p = Mid(LLGms_p, 2)
        Else
            Primo = ""
        End If
        ' Pads to nine characters DDD.MM.SS: '45.30.15' becomes '045.30.15', and the fixed
        ' positions 1-3, 5-6 and 8-9 give '0453015'.
        LLGms_p = Right("00" + LLGms_p, 9)
        GmsS = Left(LLGms_p, 3) + Mid(LLGms_p, 5, 2) + Right(LLGms_p, 2)
        Gms_pToGms = Primo + GmsS

    End Function

    Function GrdToGms_p(ByVal LLGrd As Single) As String

        '_______________________________________________________
        '
        ' Conversione da LL in gradi a LL in gms_p
        '_______________________________________________________

        GrdToGms_p = GmsToGms_p(GrdToGms(LLGrd))

    End Function

    Function GrdToGms(ByVal LLGrd As Single) As String

        '_______________________________________________________
        '
        ' Conversione da LL in gradi a LL in gms
        '_______________________________________________________

        Dim [NeW] As Boolean
        Dim Gradi As Integer
        Dim Primi As Integer
        Dim Secondi As Integer
        Dim GmsS As String

        ' The sign is taken first and the parts come from the absolute value, so a negative input
        ' only adds a leading '-'.
        [NeW] = LLGrd < 0
        LLGrd = Math.Abs(LLGrd)
        Gradi = CInt(Int(LLGrd))
        ' Minutes are truncated and seconds rounded: for 45.5042, Gradi is 45, 60×0.5042 gives
        ' Primi 30, and the remaining 0.25 minute gives Secondi 15.
        Primi = CInt(Int(60.0! * (LLGrd - Gradi)))
        Secondi = CInt(60.0! * (60.0! * (LLGrd - Gradi) - Primi))
        ' Rounding can yield 60 seconds: 10.99999° gives 10, 59 and CInt(59.96) = 60, which
        ' carries to 60 minutes and then to 11°, producing '0110000'.
        If Secondi = 60 Then Secondi = 0 : Primi = Primi + 1
        If Primi = 60 Then Primi = 0 : Gradi = Gradi + 1
        GmsS = Format(Gradi, "000") + Format(Primi, "00") + Format(Secondi, "00")
        GrdToGms = IIf([NeW], "-" + GmsS, GmsS)

    End Function

    Function GmsToGms_p(ByVal LLGms As String) As String

        '_______________________________________________________
        '
        ' Conversione da LL in gms a LL in gms_p
        '_______________________________________________________

        Dim Primo As String
        Dim GmsS As String

        Primo = UCase(Left(LLGms, 1))
        If Primo = "W" Or Primo = "E" Or Primo = "S" Or Primo = "N" Or Primo = "-" Or Primo = "+" Then
            LLGms = Mid(LLGms, 2)
        Else
            Primo = ""
        End If
        ' Pads to seven digits, inserts S_p between the fields, then removes up to two leading
        ' zeros from the degrees: '0453015' gives '45.30.15' and '0000000' gives '0.00.00'.
        LLGms = Right("0000000" + LLGms, 7)
        GmsS = Left(LLGms, 3) + S_p + Mid(LLGms, 4, 2) + S_p + Right(LLGms, 2)
        If Left(GmsS, 1) = "0" Then GmsS = Mid(GmsS, 2)
        If Left(GmsS, 1) = "0" Then GmsS = Mid(GmsS, 2)
        GmsToGms_p = Primo + GmsS

    End Function

    Function Gms_pToGrd(ByVal LLGms_p As String) As Single

        '_______________________________________________________
        '
        ' Conversione da LL in gms_p a LL in gradi
        '_______________________________________________________

        Gms_pToGrd = GmsToGrd(Gms_pToGms(LLGms_p))

    End Function

    Function FormatLatGms_p(ByVal LatGms_p As String) As String

        '_______________________________________________________
        '
        ' Funzione di formattazione di Latitudine Gms_p
        '_______________________________________________________

        Dim Primo As String
        Dim Gradi As String
        Dim Primi As String
        Dim Secondi As String

        ' S or - becomes 'S', N or + becomes 'N', and no marker defaults to 'N', so the output
        ' always starts with a hemisphere letter.
        Primo = UCase(Left(LatGms_p, 1))
        If Primo = "S" Or Primo = "-" Then
            Primo = "S"
            LatGms_p = Mid(LatGms_p, 2)
        ElseIf Primo = "N" Or Primo = "+" Then
            Primo = "N"
            LatGms_p = Mid(LatGms_p, 2)
        Else
            Primo = "N"
        End If
        ' Fields are cut from the right, skipping one separator each time: '45.30.15' yields
        ' seconds '15', minutes '30' and degrees '45', giving N45°.30'.15''; input shorter than
        ' six characters makes Left receive a negative length and raise an error.
        Secondi = Right(LatGms_p, 2)
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 3)
        Primi = Right(LatGms_p, 2)
        LatGms_p = Left(LatGms_p, Len(LatGms_p) - 3)
        ' Latitude degrees are padded to two digits, so '5' becomes '05'.
        Gradi = Right("00" + LatGms_p, 2)
        FormatLatGms_p = Primo + Gradi + "°." + Primi + "'." + Secondi + "''"

    End Function

    Function FormatLngGms_p(ByVal LngGms_p As String) As String

        '_______________________________________________________
        '
        ' Funzione di formattazione di Longitudine Gms_p
        '_______________________________________________________

        Dim Primo As String
        Dim Gradi As String
        Dim Primi As String
        Dim Secondi As String

        Primo = UCase(Left(LngGms_p, 1))
        If Primo = "W" Or Primo = "-" Then
            Primo = "W"
            LngGms_p = Mid(LngGms_p, 2)
        ElseIf Primo = "E" Or Primo = "+" Then
            Primo = "E"
            LngGms_p = Mid(LngGms_p, 2)
        Else
            Primo = "E"
        End If
        Secondi = Right(LngGms_p, 2)
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 3)
        Primi = Right(LngGms_p, 2)
        LngGms_p = Left(LngGms_p, Len(LngGms_p) - 3)
        ' Longitude mirrors the latitude formatting with W or E, defaulting to E, and a
        ' three-digit degree field, so '12' becomes '012'.
        Gradi = Right("000" + LngGms_p, 3)
        FormatLngGms_p = Primo + Gradi + "°." + Primi + "'." + Secondi + "''"

    End Function

End Module
