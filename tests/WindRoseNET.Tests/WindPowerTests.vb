''' <summary>
''' Enters a turbine with a four-point power curve through the wind power dialog on 48 generated
''' records, analyses them and draws the plot, then checks working hours and probabilities per speed
''' bin, the dialog's input checks and the wind power charts. The dialog's default instance is set
''' to Nothing first so that a fresh form is built rather than one left by another test. Later tests
''' reopen the dialog and change only the fields they need, so the curve and values entered here
''' stay in force.
''' </summary>
Public Class WindPowerTests

    Public Sub New()
        SetUp()
        Dim oRecords As New List(Of Object)
        For i As Integer = 0 To 47
            ' Records 181 hours apart, directions stepping by 45 degrees and speeds cycling 1 to
            ' 10, so speed 3 falls on i = 2, 12, 22, 32 and 42.
            oRecords.AddRange({#2021-01-01 00:00#.AddHours(i * 181), (i * 45) Mod 360, 1.0 + (i Mod 10)})
        Next
        LoadRecords(oRecords.ToArray)
        WindRose_NET.My.MyProject.Forms.frmWindPower = Nothing
        WhenShown(Of frmWindPower)(Sub(f)
                                       f.chkWindPower.Checked = True
                                       f.cmbExtrapolation.SelectedIndex = 0
                                       f.txtAnemometerHeight.Text = "10"
                                       f.txtRoughnessLength.Text = "0.03"
                                       f.txtHubHeight.Text = "30"
                                       f.txtBuilder.Text = "Acme"
                                       f.txtModel.Text = "AW-50"
                                       f.txtRatedPower.Text = "50"
                                       f.txtDiameter.Text = "20"
                                       f.txtSweptArea.Text = "314.16"
                                       f.txtCutIn.Text = "3"
                                       f.txtRatedSpeed.Text = "11"
                                       f.txtCutOut.Text = "25"
                                       f.txtBinSize.Text = "1"
                                       f.txtTimeStep.Text = "60"
                                       f.txtTotalTime.Text = "48"
                                       For Each v As Integer In {3, 7, 11, 25}
                                           f.txtWindSpeed.Text = v.ToString
                                           ' Curve points: 3 gives 1 and 7 gives 1 + 4 × 6.25 =
                                           ' 26, while 11 and 25 give 51 and 138.5, both capped at
                                           ' 50.
                                           f.txtPower.Text = Math.Min(50, 1 + (v - 3) * 6.25).ToString
                                           f.btnAddPower.PerformClick()
                                       Next
                                       f.btnOk.PerformClick()
                                   End Sub)
        Click(Main.WindPowerToolStripButton)
        Analyse()
        Click(Main.DrawToolStripMenuItem)
    End Sub

    <Fact>
    Public Sub WindPowerProbabilitiesAreOverAllTheSamples()
        Assert.True(WindPower.bCalculate)
        ' each bin's working hours over the 48 samples
        Assert.Equal(48, DataInfo.iFilteredData)
        ' Each bin's probability is its working hours over all 48 samples, checked for bin 5 and
        ' for the sums of all bins.
        Assert.Equal(WindPower.iWorkingHours(5) / 48.0, WindPower.rProbability(5), 5)
        Assert.Equal(WindPower.iWorkingHours.Sum() / 48.0, WindPower.rProbability.Sum(), 4)
    End Sub

    <Fact>
    Public Sub ASpeedOnTheFirstPowerCurvePointIsCounted()
        ' with the anemometer at hub height the records of 3 m/s are the cut in, the first point
        Messages.Clear()
        WhenShown(Of frmWindPower)(Sub(f)
                                       f.txtAnemometerHeight.Text = "30"
                                       f.btnOk.PerformClick()
                                   End Sub)
        Click(Main.WindPowerToolStripButton)
        Analyse()
        Assert.Empty(Messages)
        ' Five is the count of speed-3 records generated in the constructor, all expected in bin
        ' 3.
        Assert.Equal(5, WindPower.iWorkingHours(3))
    End Sub

    <Fact>
    Public Sub WindPowerDialogRefusesASeparatorAloneAndTheTurbinesFileWithNoTurbine()
        Messages.Clear()
        Dim iRows As Integer
        WhenShown(Of frmWindPower)(Sub(f)
                                       ' A lone decimal point is not a speed; the curve must keep
                                       ' the four points entered by the constructor.
                                       f.txtWindSpeed.Text = "."
                                       f.txtPower.Text = "5"
                                       f.btnAddPower.PerformClick()
                                       iRows = f.lstViewPower.Items.Count
                                       ' Asking for a turbines file that has no turbine must leave
                                       ' bUseTurbinesFile off without a message; Close is called
                                       ' in case OK left the dialog open.
                                       f.chkUseFile.Checked = True
                                       f.btnOk.PerformClick()
                                       f.Close()
                                   End Sub)
        Click(Main.WindPowerToolStripButton)
        Assert.Equal(4, iRows)
        Assert.False(WindPower.bUseTurbinesFile)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub WindPowerChartsShowTheirSeries()
        Messages.Clear()
        For Each oItem As ToolStripMenuItem In {Main.WeibullToolStripMenuItem1, Main.RayleighToolStripMenuItem1, Main.WorkingEventsToolStripMenuItem1}
            Dim iPoints As Integer
            WhenShown(Of frmCharts)(Sub(f)
                                        ' Only the first series is counted; each of the three
                                        ' charts must have at least one point.
                                        iPoints = f.Chart1.Series(0).Points.Count
                                        f.Close()
                                    End Sub)
            Click(oItem)
            Assert.True(iPoints > 0)
        Next
        Assert.Empty(Messages)
    End Sub

End Class
