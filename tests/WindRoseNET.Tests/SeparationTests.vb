''' <summary>
''' Runs the separation distance dialog through its toolbar button with fixed emission and
''' probability values and a source at (0, 20), then reads the per-direction distances left in
''' Separation.rDistanceG after Analyse. Running it twice, with source extension 0 and then 100,
''' shows the extension added to each distance, and reopening the dialog from the menu shows that
''' the last extension entered is kept.
''' </summary>
Public Class SeparationTests

    Public Sub New()
        SetUp()
    End Sub

    Private Function Distances(sExtension As String) As Single()
        WhenShown(Of frmSeparationDistance)(Sub(f)
                                                f.chkCalculate.Checked = True
                                                f.txtOER.Text = "1000"
                                                f.txtProbability.Text = "10"
                                                f.txtXSource.Text = "0"
                                                f.txtYSource.Text = "20"
                                                f.txtSourceExtension.Text = sExtension
                                                f.btnOk.PerformClick()
                                            End Sub)
        Click(Main.SeparationToolStripButton)
        Analyse()
        ' Cloned because the next run writes its distances into the same array.
        Return CType(Separation.rDistanceG.Clone(), Single())
    End Function

    <Fact>
    Public Sub SeparationDistancesOn36DirectionsWithTheSourceExtension()
        Plot.iDirections = 36
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 90, 2.0, #2021-01-04 03:00#, 90, 3.0, #2021-01-04 04:00#, 270, 3.0)
        Dim rNear() As Single = Distances("0")
        Dim rFar() As Single = Distances("100")

        Assert.Equal(100.0F, Separation.rSourceExtension)
        ' the German distance grows with the frequency of the direction, 75 % at 90 degrees
        Assert.True(rNear(9) > rNear(27) AndAlso rNear(27) > 50)
        ' With 36 directions index i is i times 10 degrees: index 9 is 90 (three of the four
        ' records) and index 27 is 270 (one record); the extension of 100 is expected added as it
        ' is.
        Assert.Equal(rNear(9) + 100, rFar(9), 2)
        ' Index 0 (0 degrees) has no records and is expected to get exactly 50.
        Assert.Equal(50.0F, rNear(0))
        Assert.Contains("Separation distances", File.ReadAllText(sOutputFile), StringComparison.OrdinalIgnoreCase)

        Dim sShown As String = Nothing
        WhenShown(Of frmSeparationDistance)(Sub(f)
                                                sShown = f.txtSourceExtension.Text
                                                f.Close()
                                            End Sub)
        Click(Main.SeparationDistanceToolStripMenuItem)
        Assert.Equal("100", sShown)
    End Sub

End Class
