''' <summary>
''' Computes per-sector odour separation distances under the German and Austrian guidelines, as a
''' distance and as plot coordinates.
''' </summary>
Module modSeparationDistance

    Private rDeg2Rad As Single = Math.PI / 180.0#

    Public Sub SeparationDistance()

        ' ReDim without Preserve discards the previous results, so every call rebuilds all six
        ' arrays with one entry per sector.
        ReDim Separation.rDistanceA(0 To Plot.iDirections - 1)
        ReDim Separation.rXA(0 To Plot.iDirections - 1)
        ReDim Separation.rYA(0 To Plot.iDirections - 1)
        ReDim Separation.rDistanceG(0 To Plot.iDirections - 1)
        ReDim Separation.rXG(0 To Plot.iDirections - 1)
        ReDim Separation.rYG(0 To Plot.iDirections - 1)

        Dim i As Int16
        Dim rDirAmplitude As Single = 360.0# / Plot.iDirections

        For i = 0 To Plot.iDirections - 1

            ' Share of filtered records for this sector as a percentage, e.g. 150 of 1000 records
            ' gives 15.
            Dim rProbability As Single = (nAverageSpeed(i) / DataInfo.iFilteredData) * 100.0#

            ' German Guideline
            Dim rDeg As Single = (i * rDirAmplitude - 270) * rDeg2Rad

            Separation.rDistanceG(i) = German(rProbability)
            ' The angle is sector angle minus 270 degrees, with Y negated, so sector 0 maps to (0,
            ' -distance).
            Separation.rXG(i) = Separation.rDistanceG(i) * Math.Cos(rDeg)
            Separation.rYG(i) = -(Separation.rDistanceG(i) * Math.Sin(rDeg))

            ' Austrian Guideline
            Separation.rDistanceA(i) = Austrian(rProbability, rAverageSpeed(i))
            Separation.rXA(i) = Separation.rDistanceA(i) * Math.Cos(rDeg)
            Separation.rYA(i) = -(Separation.rDistanceA(i) * Math.Sin(rDeg))

        Next

    End Sub

    ''' <summary>
    ''' The function calcula the separation distance following the German guideline (VDI 3471)
    ''' </summary>
    ''' <param name="rWD_Freq">Frequency of the wind direcion for sector i</param>
    ''' <returns>Separation Distance
    ''' Minimum distance is 50 m.
    ''' </returns>
    ''' <remarks></remarks>
    Private Function German(rWD_Freq As Single) As Single

        ' rWD_Freq is the sector percentage, scaled by 10 in the formula; the result never falls
        ' below 50 m.
        German = Math.Max(CSng(((-0.0137F * Separation.rProbability + 0.689F) * (rWD_Freq * 10.0F) + 0.251F * Separation.rProbability + 0.059F) * Math.Pow(Separation.rOER, 1.0F / (1.79F + 0.204F * Separation.rProbability)) + Separation.rSourceExtension), 50.0F)

    End Function

    ''' <summary>
    ''' The function calculates the separation distance following the Austrian guideline (ÖNORM M 9440)
    ''' </summary>
    ''' <param name="rWD_Freq">Frequency of the wind direcion for sector i</param>
    ''' <param name="rWS_Avg">Average wind speed (m/s) for sector i</param>
    ''' <returns>Separation Distance
    ''' Minimum distance is 100 m.
    ''' </returns>
    ''' <remarks></remarks>
    Private Function Austrian(rWD_Freq As Single, rWS_Avg As Single) As Single

        ' The result never falls below 100 m, whatever the frequency or mean speed of the sector.
        Austrian = Math.Max(CSng(Math.Pow(Separation.rProbability, -0.386F) * (165.0# * Math.Pow(rWD_Freq, 0.0289F) - 3.63F * rWS_Avg - 150.0#) * Math.Pow(Separation.rOER, 1.0F / (-0.0381F * rWD_Freq + 0.0191F * Separation.rProbability + 2.31F))), 100.0F)

    End Function

End Module
