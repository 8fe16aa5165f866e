''' <summary>
''' Drives the main window's plotting, zoom, box dragging, notes, About, Exit and batch commands
''' through their menu items and buttons on five loaded records, and checks what each leaves behind.
''' The constructor loads and analyses the records before every test and clears the recorded
''' messages, so an Assert.Empty(Messages) in a test reflects only that test's own steps. Dialogs
''' are answered by handlers registered with WhenShown before the command that opens them, and
''' MessageAnswer chooses the reply a confirmation receives. Protected handlers such as OnMouseDown
''' and OnFormClosing are invoked by reflection to raise mouse and window events without real input.
''' </summary>
Public Class PlotTests

    Public Sub New()
        SetUp()
        ' Two records in January, one in February and two in March, with speeds from 1 to 12; the
        ' batch test relies on these three months for its three monthly images.
        LoadRecords(#2021-01-04 01:00#, 90, 1.0, #2021-01-04 02:00#, 90, 6.0, #2021-02-04 03:00#, 180, 3.0,
                    #2021-03-04 04:00#, 270, 7.0, #2021-03-04 05:00#, 0, 12.0)
        Analyse()
        ' Loading and analysing can record messages; clearing them here lets each test assert an
        ' empty list for its own steps.
        Messages.Clear()
    End Sub

    <Fact>
    Public Sub EachPlotTypeIsDrawnWithItsBoxes()
        TitoloPlot.bShow = True
        SubTitlePlot.bShow = True
        LegendaPlot.bShow = True
        NotesPlot.TotalData.bShow = True
        Plot.bMin = True
        Plot.bMean = True
        Plot.bMax = True
        Logo.bUse = True
        ' The logo is a blank 40 x 20 PNG written into the temp test folder, so the logo box has a
        ' real image file to load.
        Logo.sFile = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "logo.png")
        Using bmLogo As New Bitmap(40, 20)
            bmLogo.Save(Logo.sFile, Imaging.ImageFormat.Png)
        End Using
        For Each eType As Ptype In {Ptype.WindRose, Ptype.RawData, Ptype.Rays, Ptype.MMM}
            Plot.Type = eType
            ' Clearing the image first makes the NotNull check prove that this pass drew the plot,
            ' not an earlier pass of the loop.
            Main.pic.Image = Nothing
            Click(Main.DrawToolStripButton)
            Assert.True(bPlotDrawn)
            Assert.NotNull(Main.pic.Image)
            Assert.NotNull(Main.picLegend.Image)
            Assert.NotNull(Main.picTitle.Image)
            Assert.NotNull(Main.picSubTitle.Image)
            Assert.NotNull(Main.picNotes.Image)
            Assert.NotNull(Main.picLogo.Image)
        Next
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub MinAvgMaxLegendLabelsTakeTheColoursOfTheirSquares()
        LegendaPlot.bShow = True
        Plot.bMin = True
        Plot.bMean = True
        Plot.bMax = True
        ' Blue, green and red each fail the magenta test below (the blue has R 0, the red has B 0,
        ' the green has neither R nor B above 200), so only the magenta speed-class colour can
        ' trip it.
        LegendaPlot.MinColor = New RGB_Tern_str With {.B = 255}
        LegendaPlot.AveColor = New RGB_Tern_str With {.G = 128}
        LegendaPlot.MaxColor = New RGB_Tern_str With {.R = 255}
        ' the speed classes' colours, which this legend does not show
        For i As Integer = 0 To LegendaPlot.lColori.Length - 1
            LegendaPlot.lColori(i) = New RGB_Tern_str With {.R = 255, .B = 255}
        Next
        Plot.Type = Ptype.MMM
        Click(Main.DrawToolStripButton)

        Dim bmLegend As Bitmap = CType(Main.picLegend.Image, Bitmap)
        ' Every pixel of the legend is checked; magenta means R and B over 200 with G under 100,
        ' so any pixel painted with an lColori entry fails the test.
        For x As Integer = 0 To bmLegend.Width - 1
            For y As Integer = 0 To bmLegend.Height - 1
                Dim c As Color = bmLegend.GetPixel(x, y)
                Assert.False(c.R > 200 AndAlso c.B > 200 AndAlso c.G < 100, "magenta at " & x & "," & y)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ZoomChangesTheScaleAndTheBoxesAreDragged()
        Click(Main.DrawToolStripMenuItem)
        Dim rScale As Single = Scales.rWR
        Click(Main.ZoomInToolStripButton)
        ' Zooming in adds the step shown in cmbZoomStep to Scales.rWR and zooming out subtracts it
        ' again, so the scale returns exactly to its starting value.
        Assert.Equal(rScale + CSng(Main.cmbZoomStep.Text), Scales.rWR)
        Click(Main.ZoomOutToolStripButton)
        Assert.Equal(rScale, Scales.rWR)

        For Each oBox As PictureBox In {Main.picTitle, Main.picSubTitle, Main.picNotes, Main.picLegend, Main.picLogo}
            Dim pStart As Point = oBox.Location
            Mouse(oBox, "OnMouseDown", 10, 5)
            Mouse(oBox, "OnMouseMove", 24, 8)
            Mouse(oBox, "OnMouseUp", 24, 8)
            ' Pressing at (10, 5) and releasing at (24, 8) is a drag of 14 across and 3 down,
            ' which the box must move by; after release no border is expected.
            Assert.Equal(New Point(pStart.X + 14, pStart.Y + 3), oBox.Location)
            Assert.Equal(BorderStyle.None, oBox.BorderStyle)
        Next
    End Sub

    Private Sub Mouse(oBox As PictureBox, sEvent As String, x As Integer, y As Integer)
        ' OnMouseDown, OnMouseMove and OnMouseUp are protected instance methods of Control, hence
        ' NonPublic Or Instance; invoking one raises that mouse event on the box with the left
        ' button at (x, y).
        GetType(Control).GetMethod(sEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(oBox, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub NotesAreCopiedSavedAndCleared()
        Assert.Contains("CIRCULAR STATISTICS", Main.txtNotes.Text)
        Press(Main.btnCopyNotes)
        Assert.Equal(Main.txtNotes.Text, Clipboard.GetText())
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "notes.rtf")
        Main.txtNotes.SaveFile(sFile)
        Assert.Contains("CIRCULAR STATISTICS", File.ReadAllText(sFile))
        Press(Main.btnClearNotes)
        Assert.Equal(String.Empty, Main.txtNotes.Text)
    End Sub

    <Fact>
    Public Sub AboutOpensAndExitAsksForConfirmation()
        Dim sAbout As String = Nothing
        WhenShown(Of frmAbout)(Sub(f)
                                   sAbout = f.Text
                                   f.Close()
                               End Sub)
        Click(Main.AboutToolStripMenuItem)
        Assert.NotNull(sAbout)

        ' Exit closes the window, whose closing asks first; Cancel keeps it open.
        MessageAnswer = DialogResult.Cancel
        Dim oClosing As New FormClosingEventArgs(CloseReason.UserClosing, False)
        ' Calling OnFormClosing directly raises the closing event without closing Main; the
        ' handler is expected to ask once and, on Cancel, set Cancel so the window stays open.
        GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {oClosing})
        Assert.Equal({"Are you sure you want to Exit the application ?"}, Messages)
        Assert.True(oClosing.Cancel)
    End Sub

    <Fact>
    Public Sub BatchWritesTheImagesAndTheLogAndLeavesTheRoseAsItWas()
        ' batch processing is offered once a plot is drawn
        Click(Main.DrawToolStripMenuItem)
        ' A copy of the combined events taken before batch processing, compared at the end to show
        ' the batch run leaves them unchanged.
        Dim rEvents(,) As Single = CType(rCombinedEvents.Clone(), Single(,))
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "batch")
        ' Emptying the folder first means the file checks below see only this run's output.
        If Directory.Exists(sFolder) Then Directory.Delete(sFolder, True)
        Directory.CreateDirectory(sFolder)
        WhenShown(Of frmBatch)(Sub(f)
                                   f.chkMonthly.Checked = True
                                   f.chkShowLegend.Checked = True
                                   f.txtOutputDirectory.Text = sFolder
                                   f.cmbImageFormat.Text = "Png"
                                   f.btnOk.PerformClick()
                               End Sub)
        Click(Main.BatchProcessingToolStripMenuItem)

        Assert.Empty(Messages)
        Assert.True(File.Exists(Path.Combine(sFolder, "Processing.log")))
        ' one image a month with data
        Assert.Equal({"Feb.Png", "Jan.Png", "Mar.Png"}, Directory.GetFiles(sFolder, "*.Png").Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s))
        ' Arrays of the same shape and values compare equal here, so any event count changed by
        ' the monthly runs fails the test.
        Assert.Equal(rEvents, rCombinedEvents)
    End Sub

End Class
