''' <summary>
''' Drives the options menus and dialogs through their own controls and checks what reaches the
''' shared settings. The cases are a saved configuration loaded back, date/time input refused with a
''' message, a turbine catalogue file written and then read by the wind power dialog, interval edits
''' refused on OK, and the title dialog left without OK. Each dialog's actions are queued with
''' WhenShown before the menu click that opens it. ChooseFile supplies the path a file dialog would
''' ask for, and Messages collects what the program reports for the tests to count and match.
''' </summary>
Public Class OptionsTests

    Public Sub New()
        SetUp()
    End Sub

    <Fact>
    Public Sub ConfigurationSavedFromTheMenuLoadsBack()
        ' These values are far from the defaults, so any setting that failed to come back would
        ' show.
        Plot.iDirections = 360
        Plot.Type = Ptype.Rays
        Scales.rData = 7.5
        TitoloPlot.Caption = "Station 12"
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "options.xml")
        ' Deleting the file first stops one left from an earlier run from satisfying the test.
        If File.Exists(sFile) Then File.Delete(sFile)
        ChooseFile(sFile)
        Click(Main.SaveConfigurationToolStripMenuItem)
        ' Saving makes the chosen path the current configuration file.
        Assert.Equal(sFile, sConfigurationFile)

        ' SetUp puts iDirections back to 16. This proves that the load below, not leftover state,
        ' brings back 360.
        SetUp()
        Assert.Equal(16S, Plot.iDirections)
        ChooseFile(sFile)
        Click(Main.LoadToolStripButton)
        Assert.Equal(360S, Plot.iDirections)
        Assert.Equal(Ptype.Rays, Plot.Type)
        Assert.Equal("Station 12", TitoloPlot.Caption)
        ' the zoom box shows the loaded scale of the plot type
        Assert.Equal("7.5", Main.txtZoomFactor.Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub DateTimeFilteringRefusesALatitudeOutOfRange()
        ' Kept so the test can show that the refused latitude leaves the setting as it was.
        Dim dLatitude As Double = DateTimeFilter.dLatitude
        WhenShown(Of frmDateTime)(Sub(f)
                                      ' 95 lies outside [-90, +90].
                                      f.txtLatitude.Text = "95"
                                      f.btnOk.PerformClick()
                                      f.Close()
                                  End Sub)
        Click(Main.DateTimeToolStripMenuItem)
        Assert.Equal(dLatitude, DateTimeFilter.dLatitude)
        Assert.Single(Messages)
        Assert.StartsWith("Latitude must be within the interval [-90,+90].", Messages(0))
    End Sub

    <Fact>
    Public Sub DateTimeFilteringRefusesAYearOrALongitudeThatIsNoNumber()
        WhenShown(Of frmDateTime)(Sub(f)
                                      ' The year is blanked for the first OK, then restored, so
                                      ' the second OK fails only on the longitude "-". That makes
                                      ' two messages in total.
                                      Dim sYear As String = f.txtYearFrom.Text
                                      f.txtYearFrom.Text = String.Empty
                                      f.btnOk.PerformClick()
                                      f.txtYearFrom.Text = sYear
                                      f.txtLongitude.Text = "-"
                                      f.btnOk.PerformClick()
                                      f.Close()
                                  End Sub)
        Click(Main.DateTimeToolStripMenuItem)
        Assert.Equal(2, Messages.Count)
        Assert.All(Messages, Sub(m) Assert.StartsWith("Error applying date/time filters.", m))
    End Sub

    <Fact>
    Public Sub TurbineFileSavedByTheCatalogueLoadsInWindPower()
        ' a new catalogue, without the turbines of another test
        WindRose_NET.My.MyProject.Forms.frmTurbines = Nothing
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "WindRoseNET.Tests", "turbines.trb")
        If File.Exists(sFile) Then File.Delete(sFile)
        WhenShown(Of frmTurbines)(Sub(f)
                                      f.txtBuilder.Text = "Acme"
                                      f.txtModel.Text = "AW-50"
                                      f.txtRatedPower.Text = "50"
                                      f.txtDiameter.Text = "20"
                                      f.txtSweptArea.Text = "314.16"
                                      f.txtMinHubHeight.Text = "20"
                                      f.txtMaxHubHeight.Text = "40"
                                      f.txtCutIn.Text = "3"
                                      f.txtRatedSpeed.Text = "11"
                                      f.txtCutOut.Text = "25"
                                      ' the grid holds one row a m/s from cut in to cut out
                                      For Each oRow As DataGridViewRow In f.grdPowerCurve.Rows
                                          ' Each row's power is (speed − 3) × 6.25, which is 0 at
                                          ' cut-in and reaches the rated 50 at 11 m/s. The Min
                                          ' caps every row after that.
                                          oRow.Cells(1).Value = Math.Min(50.0F, (CSng(oRow.Cells(0).Value) - 3) * 6.25F)
                                      Next
                                      f.btnAdd.PerformClick()
                                      ' ChooseFile is set just before the click that asks for the
                                      ' save path.
                                      ChooseFile(sFile)
                                      f.btnSave.PerformClick()
                                      f.Close()
                                  End Sub)
        Click(Main.TurbinesToolStripMenuItem)
        Assert.True(File.Exists(sFile))

        ' Clearing the list means the turbine found below can only have come from the file.
        Turbines = Nothing
        WindPower.bCalculate = True
        Dim sChoice As String = Nothing
        WhenShown(Of frmWindPower)(Sub(f)
                                       f.chkUseFile.Checked = True
                                       ChooseFile(sFile)
                                       f.btnLoad.PerformClick()
                                       ' FirstOrDefault returns Nothing when the entry is absent,
                                       ' and the refused-file check below relies on that.
                                       sChoice = f.cmbTurbine.Items.Cast(Of String)().FirstOrDefault(Function(x) x = "Acme - AW-50")
                                       f.Close()
                                   End Sub)
        Click(Main.WindPowerToolStripButton)
        Assert.Equal("Acme - AW-50", sChoice)
        Dim oTurbine As Turbine_Type = Turbines.First(Function(t) t.sModel = "AW-50")
        ' There are 23 levels, one per m/s from 3 to 25 inclusive. Index 4 is 7 m/s, so its power
        ' is (7 − 3) × 6.25 = 25.
        Assert.Equal(23, oTurbine.iLevels)
        Assert.Equal(25.0F, oTurbine.rPower(4))
        Assert.Empty(Messages)

        ' a file whose model was edited is refused, and no turbine of the earlier file is offered
        Dim sEdited As String = TestFile("edited.trb", File.ReadAllText(sFile).Replace(">AW-50<", ">AW-55<"))
        WhenShown(Of frmWindPower)(Sub(f)
                                       f.chkUseFile.Checked = True
                                       ' The original file is loaded first within the same dialog,
                                       ' so the Acme entry is in the list before the edited file
                                       ' is tried.
                                       ChooseFile(sFile)
                                       f.btnLoad.PerformClick()
                                       ChooseFile(sEdited)
                                       f.btnLoad.PerformClick()
                                       sChoice = f.cmbTurbine.Items.Cast(Of String)().FirstOrDefault(Function(x) x = "Acme - AW-50")
                                       f.Close()
                                   End Sub)
        Click(Main.WindPowerToolStripButton)
        ' Exactly one message is expected, since the load of the original file raised none.
        Assert.Equal({"Turbine file is not valid."}, Messages)
        Assert.Null(sChoice)
    End Sub

    <Fact>
    Public Sub IntervalsRefusedOnOkStayAsTheyWereWhenTheDialogIsLeft()
        ' The count, the array length and the second level's start are all kept. They show that a
        ' refused OK changes nothing.
        Dim iBefore As Short = iIntervals
        Dim rSecond As Single = Ranges(1).InitialValue
        ' MessageAnswer supplies Yes to any question a message box asks during the dialog.
        MessageAnswer = DialogResult.Yes
        WhenShown(Of frmIntervals)(Sub(f)
                                       ' the second level no longer starts where the first ends
                                       f.lstViewLevels.Items(1).Selected = True
                                       f.txtInitialValue.Text = (rSecond + 1).ToString
                                       f.btnAdd.PerformClick()
                                       f.btnOk.PerformClick()
                                       ' OK refuses the gap between levels, and Exit then leaves
                                       ' the dialog without applying the edit.
                                       f.btnExit.PerformClick()
                                   End Sub)
        Click(Main.IntervalsToolStripMenuItem)
        Assert.Contains(Messages, Function(m) m.StartsWith("Levels must be consecutive."))
        Assert.Equal(iBefore, iIntervals)
        ' Ranges holds one entry per interval, so its length follows iIntervals.
        Assert.Equal(CInt(iBefore), Ranges.Length)
        Assert.Equal(rSecond, Ranges(1).InitialValue)
    End Sub

    <Fact>
    Public Sub TitleDialogLeftWithoutOkKeepsTheNotesShown()
        NotesPlot.bShow = True
        ' Exit is clicked, not OK, so none of the dialog's values may be applied.
        WhenShown(Of frmTitle)(Sub(f) f.btnExit.PerformClick())
        Click(Main.TitleToolStripMenuItem)
        Assert.True(NotesPlot.bShow)
    End Sub

End Class
