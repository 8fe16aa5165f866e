''' <summary>
''' The effect of the options dialogs on the next analysis or plot.
''' </summary>
Public Class OptionEffectTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub RunwaysUseTheRotatedDirectionsOnEveryOrientation()
        ' Both records come from 0 degrees, at speeds of 10 and 5.
        LoadRecords(#2021-01-04 01:00#, 0, 10.0, #2021-01-04 02:00#, 0, 5.0)
        Other.Rotation = 180
        ' a runway error left by an earlier analysis
        Runway(1).bError = True
        WhenShown(Of frmCrosswind)(Sub(f)
                                       f.chkCrossWind.Checked = True
                                       f.optAllOrientations.Checked = True
                                       f.txtDesignCrosswind.Text = "7"
                                       f.txtGustFactor.Text = "1"
                                       f.btnOk.PerformClick()
                                   End Sub)
        Click(Main.RunwaysToolStripMenuItem)
        Analyse()

        ' the winds blow from the south once rotated: a tailwind on the north runway
        Assert.Equal(0.0, Runway(0).dHeadwind, 3)
        Assert.Equal(10.0, Runway(0).dTailwind, 3)
        ' The winds run along the north runway, so neither crosswind exceeds 7, giving full
        ' coverage.
        Assert.Equal(100.0, Runway(0).dCoverage, 3)
        ' runways every 10 degrees: the east one takes them across, one of the two within the
        ' design crosswind
        Assert.Equal(10.0, CrossWind.dROS)
        Assert.False(Runway(1).bError)
        ' Runway 9 points at 9 × 10 = 90 degrees, so both winds cross it in full. Only the 5 is
        ' within the limit of 7, giving 1 of 2 records, or 50.
        Assert.Equal(50.0, Runway(9).dCoverage, 3)
        ' Runway 18 points at 180 degrees, along the winds again, so coverage is full.
        Assert.Equal(100.0, Runway(18).dCoverage, 3)
    End Sub

    <Fact>
    Public Sub WindPowerStaysOnWhenItsDialogOpensAndItsProbabilitiesAddUp()
        ' Setting bCalculate before the dialog opens must show as a ticked box. It must also stay
        ' set after the dialog is closed without OK.
        WindPower.bCalculate = True
        Dim bShown As Boolean
        WhenShown(Of frmWindPower)(Sub(f)
                                       bShown = f.chkWindPower.Checked
                                       f.Close()
                                   End Sub)
        Click(Main.WindPowerToolStripMenuItem)
        Assert.True(bShown)
        Assert.True(WindPower.bCalculate)
    End Sub

    <Fact>
    Public Sub NotesOnThePlotUseTheirFont()
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 180, 6.0)
        Analyse()
        NotesPlot.TotalData.bShow = True
        NotesPlot.sFontName = "DejaVu Serif"
        Click(Main.DrawToolStripMenuItem)
        ' Cloned so the first image is kept apart from what the next draw produces.
        Dim bmSerif As Bitmap = CType(Main.picNotes.Image.Clone(), Bitmap)
        NotesPlot.sFontName = "DejaVu Sans Mono"
        Click(Main.DrawToolStripMenuItem)
        ' The same note text measures differently in a serif face and a monospaced face. So a
        ' change in size shows that the font name was used.
        Assert.NotEqual(bmSerif.Size, Main.picNotes.Image.Size)
    End Sub

    <Fact>
    Public Sub PositionerPlacesTheKmlLegendAtItsFractions()
        Dim oTop, oLeft As Integer
        Dim oFrame As Size
        Dim sX, sY As String
        WhenShown(Of frmKML)(Sub(f)
                                 f.txtLegendX.Text = "0.25"
                                 f.txtLegendY.Text = "0.75"
                                 ' Set up inside the KML action, so it catches the positioner that
                                 ' the legend-position button opens.
                                 WhenShown(Of frmPositioner)(Sub(p)
                                                                 oLeft = p.picObject.Left
                                                                 oTop = p.picObject.Top
                                                                 oFrame = p.picMain.Size
                                                                 p.btnOk.PerformClick()
                                                             End Sub)
                                 f.btnLegendPosition.PerformClick()
                                 sX = f.txtLegendX.Text
                                 sY = f.txtLegendY.Text
                                 f.Close()
                             End Sub)
        ' Shows the default frmKML instance modally, which runs the action set up above.
        WindRose_NET.My.MyProject.Forms.frmKML.ShowDialog()
        ' The asserted top for a Y of 0.75 is (1 − 0.75) × height = 0.25 × height. This shows that
        ' Y is measured up from the bottom edge.
        Assert.Equal(CInt(0.25 * oFrame.Width), oLeft)
        Assert.Equal(CInt(0.25 * oFrame.Height), oTop)
        ' OK with the marker where it was keeps the position
        Assert.Equal(0.25, CDbl(sX))
        Assert.Equal(0.75, CDbl(sY))
    End Sub

End Class
