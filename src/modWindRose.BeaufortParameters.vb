' Fills the shared Beaufort record with three parallel arrays, indexed by class number from 0 to
' 12: speed limits, descriptive names and wave-height text. An entry at a given index in one array
' belongs with the same index in the other two. The table must be loaded before any code reads
' Beaufort.
Option Strict Off
Option Explicit On
Partial Module modWindRose

    Private Sub LoadBeaufortParameters()

        ' ReDim without Preserve replaces any earlier array, so calling again resets the table;
        ' iBeaufortClasses must be at least 13, or writing index 12 fails.
        ReDim Beaufort.rLimits(iBeaufortClasses - 1)
        ' Limits rise strictly with the index, so each class's boundary lies above the previous
        ' one.
        Beaufort.rLimits(0) = 1.0#
        Beaufort.rLimits(1) = 2.0#
        Beaufort.rLimits(2) = 6.0#
        Beaufort.rLimits(3) = 10.0#
        Beaufort.rLimits(4) = 15.0#
        Beaufort.rLimits(5) = 20.0#
        Beaufort.rLimits(6) = 26.0#
        Beaufort.rLimits(7) = 33.0#
        Beaufort.rLimits(8) = 40.0#
        Beaufort.rLimits(9) = 47.0#
        Beaufort.rLimits(10) = 55.0#
        Beaufort.rLimits(11) = 63.0#
        ' A very large value serves as an open-ended top for the last class.
        Beaufort.rLimits(12) = 10000000.0#

        ReDim Beaufort.sDescription(iBeaufortClasses - 1)
        Beaufort.sDescription(0) = "Calm"
        Beaufort.sDescription(1) = "Light air"
        Beaufort.sDescription(2) = "Light breeze"
        Beaufort.sDescription(3) = "Gentile breeze"
        Beaufort.sDescription(4) = "Moderate breeze"
        Beaufort.sDescription(5) = "Fresh breeze"
        Beaufort.sDescription(6) = "Strong breeze"
        Beaufort.sDescription(7) = "High wind, Moderate gale, Near gale"
        Beaufort.sDescription(8) = "Gale, Fresh gale"
        Beaufort.sDescription(9) = "Strong gale"
        Beaufort.sDescription(10) = "Storm, Whole gale"
        Beaufort.sDescription(11) = "Violent storm"
        Beaufort.sDescription(12) = "Hurricane force"

        ' Wave heights are display text, ranges such as "0.5-1" and an open ">14", not numbers.
        ReDim Beaufort.sWaveHeight(iBeaufortClasses - 1)
        Beaufort.sWaveHeight(0) = "0"
        Beaufort.sWaveHeight(1) = "0-0.2"
        Beaufort.sWaveHeight(2) = "0.2-0.5"
        Beaufort.sWaveHeight(3) = "0.5-1"
        Beaufort.sWaveHeight(4) = "1-2"
        Beaufort.sWaveHeight(5) = "2-3"
        Beaufort.sWaveHeight(6) = "3-4"
        Beaufort.sWaveHeight(7) = "4-5.5"
        Beaufort.sWaveHeight(8) = "5.5-7.5"
        Beaufort.sWaveHeight(9) = "7.5-10"
        Beaufort.sWaveHeight(10) = "10-12.5"
        Beaufort.sWaveHeight(11) = "12.5-14"
        Beaufort.sWaveHeight(12) = ">14"

    End Sub

End Module
