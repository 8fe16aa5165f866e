''' <summary>
''' Draws one of several wind-data charts on Chart1 and lets the user restyle it through a property
''' grid. On load, ChartType picks one drawing routine. Each routine fills series from shared data
''' arrays and, where the stored axis bounds hold the -999 sentinel, writes default bounds back into
''' ChartOptions(ChartType). It then pushes those options onto the chart through the Set* helpers.
''' The grid edits a separate LocalChartOptions object; the OK button validates it, copies every
''' value into ChartOptions(ChartType) and reruns the same drawing routine, while the print, save
''' and copy buttons export the current chart.
''' </summary>
Public Class frmCharts
    ''' <summary>
    ''' Bound to the property grid in frmCharts_Load. Edits here do not touch the chart until
    ''' btnOk_Click validates them and copies them into ChartOptions(ChartType), which is the only
    ''' options source the drawing routines read.
    ''' </summary>
    Dim m_Options As LocalChartOptions  'local options

    '==================================
    'per area of the graph
    Private rMinX As Single = 1.0E+30F   'to calcolo automatico of total space inizializzato a valori max. e min.
    Private rMaxX As Single = -rMinY
    ''' <summary>
    ''' The minimum starts at 1.0E+30 and the maximum at its negation, so the first
    ''' Math.Min/Math.Max call in a drawing routine takes the data value itself. For example, a
    ''' first wind speed of 3.2 turns the range from 1E+30/-1E+30 into 3.2/3.2. These fields live as
    ''' long as the form instance and are shared by every drawing routine it runs.
    ''' </summary>
    Private rMinY As Single = 1.0E+30F
    Private rMaxY As Single = -rMinY
    'per the second Y axis
    Private rMinY2 As Single = 1.0E+30F
    ''' <summary>
    ''' Second-axis range, seeded the same way as the primary one and widened point by point in
    ''' TypicalDayChart from the hourly averages placed on the Y2 series.
    ''' </summary>
    Private rMaxY2 As Single = -rMinY2

    '##################################################################################################
    Private Sub frmCharts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----------------------------
        'tooltips
        Dim MyToolTip As New ToolTip
        ' One ToolTip instance serves all five buttons; it is kept alive by the form's controls it
        ' is attached to, so the local variable going out of scope does not remove the tips.
        MyToolTip.SetToolTip(btnExit, "Exit")
        MyToolTip.SetToolTip(btnOk, "Apply options")
        MyToolTip.SetToolTip(btnPrint, "Print chart")
        MyToolTip.SetToolTip(btnSave, "Save chart as image")
        MyToolTip.SetToolTip(btnCopy, "Copy chart")
        MyToolTip.Active = True
        '----------------------------

        Chart1.ChartAreas("ChartArea1").BackColor = Color.Transparent
        ' With both the area fill and its border transparent, whatever is behind the plot area
        ' inside the chart control shows through instead of a separate panel colour.
        Chart1.ChartAreas("ChartArea1").BorderColor = (Color.Transparent)

        'bicorder options locali per l'oggetto correnteas opzioni correnti per il selected element ChartType
        m_Options = New LocalChartOptions

        'specify options into property grid control
        prgOptions.SelectedObject = m_Options

        ' The same seven-way dispatch appears in btnOk_Click for redraws, and
        ' bValidChartTypeSeriesY lists the allowed series types per chart type, so a new CHtype
        ' value needs a branch in all three places. An unmatched ChartType leaves the chart with
        ' whatever series the designer gave it and no options applied.
        Select Case ChartType
            Case CHtype.RawData
                Call RawDataChart()
            Case CHtype.TypicalDay
                Call TypicalDayChart()
            Case CHtype.MonthlyDistribution
                Call MonthlyDistributionChart()
            Case CHtype.DataColumn
                Call DataColumnChart()
            Case CHtype.Weibull
                Call WeibullChart()
            Case CHtype.Rayleigh
                Call RayleighChart()
            Case CHtype.Working
                Call WorkingChart()
            Case Else
                'non fare nessun chart
        End Select

    End Sub

    '##################################################################################################
    Private Sub frmCharts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'gestione niente more than uno asse Y2 per di chart
        If Chart1.Series.Count = 2 Then
            ' Only the exact two-series case is trimmed, removing the series at index 1, which is
            ' the one each two-series routine adds second. Every drawing routine clears the whole
            ' collection before adding its own, so this does not affect later draws.
            Chart1.Series.RemoveAt(1)
        End If

        ' After this the options object is gone, so bCheckInput and btnOk_Click, which both
        ' dereference m_Options, must not run once the form is closed.
        Me.m_Options = Nothing 'clear linkedocal option

    End Sub

#Region "ROUTINE GRAFICHE"

    '##################################################################################################
    Friend Sub RawDataChart()

        ' Any exception while building the chart is reported through IssueErrorMessage instead of
        ' propagating, so frmCharts_Load and btnOk_Click keep running even if the chart is left
        ' half built.
        Try

            ' A Nothing label array sends SetXAxis down its numeric branch, where the axis uses
            ' plain bounds and interval instead of custom text labels.
            Dim MyLabels As String() = Nothing

            Chart1.Series.Clear()
            ' The series is registered under the name stored in the options. SetYSeries later
            ' looks it up by that same name, so the name must not change between this line and
            ' that call.
            Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName).ChartArea = "ChartArea1"

            ' AddY gives each point an implicit index as its X position, so record iH is drawn at
            ' position iH+1. Only the first iValidData records of DatiMeteo are plotted.
            For iH As Integer = 0 To DataInfo.iValidData - 1
                Chart1.Series.Item(ChartOptions(ChartType).YSeries.sName).Points.AddY(DatiMeteo(iH).WS)
                'calcola range
                rMinY = Math.Min(rMinY, DatiMeteo(iH).WS)
                ' The Y range grows with every record. For example, speeds of 0.4, 7.9 and 12.7
                ' leave rMinY at 0.4 and rMaxY at 12.7, unless an earlier draw on this form
                ' already widened them.
                rMaxY = Math.Max(rMaxY, DatiMeteo(iH).WS)
            Next iH

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 Or ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ' If either bound is the -999 sentinel, both are replaced: the X axis runs from 0
                ' to iTotalData. These defaults are written into ChartOptions(ChartType), so later
                ' draws see them as ordinary user bounds and skip this step.
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ChartOptions(ChartType).XAxis.Scale.rMax = DataInfo.iTotalData
            End If

            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            ' The same sentinel rule for Y fills the axis from the observed wind-speed range, so
            ' with the example above the Y axis spans 0.4 to 12.7.
            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 Or ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).YAxis.Scale.rMin = rMinY
                ChartOptions(ChartType).YAxis.Scale.rMax = rMaxY
            End If

            'proietta opzioni into oggetto
            Call SetYAxis()
            ' Styling runs only after the axes are set, and SetYSeries depends on the series added
            ' above under the options name. The title, legend and annotation follow and do not
            ' depend on the data.
            Call SetYSeries()
            Call SetTitle()
            Call SetLegend()

            Call SetAnn()

        Catch ex As Exception
            ' The exception text is appended on its own line after the fixed message.
            Call IssueErrorMessage("Error plotting raw data chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Friend Sub TypicalDayChart()

        'inizializzazione
        Chart1.Series.Clear()

        ' Two series are added to the same collection. The Y2 name must differ from the Y name,
        ' which bCheckInput enforces before any redraw, because the collection is keyed by name.
        Dim s As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName) 'series on Y1 axis
        Dim ss As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).Y2Series.sName) 'series on Y2 axis

        s.ChartArea = "ChartArea1"
        ss.ChartArea = "ChartArea1"

        ' Twenty-four slots, indices 0 to 23, one per hour of the typical day. SetXAxis uses them
        ' as custom X labels.
        Dim MyLabels(23) As String
        For i As Byte = 0 To CByte(23)
            ' The Y series takes the hourly dAveWD values and the Y2 series the hourly rAveWS
            ' values. Both are added with AddY, so hour i sits at indexed position i+1.
            s.Points.AddY(TypicalDay.dAveWD(i))
            ss.Points.AddY(TypicalDay.rAveWS(i))
            'calcola range
            rMinY2 = Math.Min(rMinY2, TypicalDay.rAveWS(i))
            rMaxY2 = Math.Max(rMaxY2, TypicalDay.rAveWS(i))
            'label X axis (01-24)
            Dim j As Byte = CByte(If(DateTimeFilter.bTime0023, i, i + 1))
            ' The label depends on DateTimeFilter.bTime0023. When it is True, hour index 0 prints
            ' as "0" and index 23 as "23"; otherwise each index is shifted by one, giving "1" to
            ' "24". ToString adds no leading zero.
            MyLabels(i) = j.ToString
        Next i

        ' Both series are styled before the ss series is moved to the secondary axis.
        Call SetYSeries()   'plot Y series
        Call SetY2Series()  'plot dei vettori (solo valori medi)

        'plot series on Y2 axis (serie dei vettori)
        ss.YAxisType = DataVisualization.Charting.AxisType.Secondary

        'proietta opzioni into oggetto
        Call SetXAxis(MyLabels)

        'proietta opzioni into oggetto
        Call SetYAxis()
        ' SetY2Axis is called only here, because this is the only routine in the file that puts a
        ' series on the secondary axis. Its bounds come straight from the stored Y2 options, with
        ' no sentinel defaults filled in.
        Call SetY2Axis()

        Call SetTitle()
        Call SetLegend()
        ' Unlike the other drawing routines, this one has no Try block, so an exception here
        ' reaches the caller (frmCharts_Load or btnOk_Click's own Catch).
        Call SetAnn()

    End Sub

    '##################################################################################################
    Friend Sub WeibullChart()

        ' Errors are reported through IssueErrorMessage, so a failure in the Weibull evaluation
        ' does not close the form.
        Try

            Dim MyLabels As String() = Nothing

            Chart1.Series.Clear()

            Dim s As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName) 'series on Y1 axis
            ' Both series stay on the primary Y axis here, since YAxisType is not changed. That is
            ' why rMaxY below tracks the largest of the observed probabilities and the fitted
            ' density values.
            Dim ss As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).Y2Series.sName) 'series on Y2 axis

            s.ChartArea = "ChartArea1"
            ss.ChartArea = "ChartArea1"

            ' Bins run from 0 to iBinMax inclusive, so there are iBinMax+1 points per series. The
            ' observed rProbability for each bin goes to the Y series.
            For iBin As Integer = 0 To WindPower.iBinMax
                Chart1.Series.Item(ChartOptions(ChartType).YSeries.sName).Points.AddY(WindPower.rProbability(iBin))
                rMaxY = Math.Max(rMaxY, WindPower.rProbability(iBin))
                'inserisce valore pdf
                Dim WS As Single = CSng((iBin + 0.5) * WindPower.rBinSize)
                ' The fitted density is evaluated at the bin centre, (iBin + 0.5) * rBinSize. With
                ' rBinSize = 1 and iBin = 3, that is WS = 3.5, passed along with the
                ' maximum-likelihood scale and shape parameters.
                Dim myWSprob As Single = modWindRose.Weibull(WS, WindPower.Weibull_mle.ScaleParameter, WindPower.Weibull_mle.ShapeParameter, "PDF") 'value termicaif WS in relation the PDF
                Chart1.Series.Item(ChartOptions(ChartType).Y2Series.sName).Points.AddY(myWSprob)
                rMaxY = Math.Max(rMaxY, myWSprob)
                ' After the loop, rMaxX holds the centre of the last bin. For example, iBinMax =
                ' 24 and rBinSize = 1 leave it at 24.5.
                rMaxX = WS
            Next iBin
            ' Both maxima are raised by 20% for headroom above the tallest point and past the last
            ' bin. For example, 24.5 becomes 29.4, and a peak of 0.15 becomes 0.18.
            rMaxY = CSng(rMaxY * 1.2)
            rMaxX = CSng(rMaxX * 1.2)

            Call SetYSeries()   'plot Y series
            Call SetY2Series()  'plot dei vettori (solo valori medi)

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 And ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ' Here the defaults replace the bounds only when both are the -999 sentinel,
                ' unlike RawDataChart, which reacts to either one. When they apply, X runs from 0
                ' to the padded last bin centre and is stored back into the options.
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ChartOptions(ChartType).XAxis.Scale.rMax = rMaxX
            End If
            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 And ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ' The Y axis starts at zero and ends at the padded maximum of both series. Once
                ' written into the options, these bounds are reused on later draws.
                ChartOptions(ChartType).YAxis.Scale.rMin = 0
                ChartOptions(ChartType).YAxis.Scale.rMax = rMaxY
            End If
            'proietta opzioni into oggetto
            Call SetYAxis()

            Call SetTitle()
            Call SetLegend()
            Call SetAnn()

        Catch ex As Exception
            ' The message names the chart type so the user can tell which routine failed.
            Call IssueErrorMessage("Error plotting Weibull chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Friend Sub RayleighChart()

        Try

            Dim MyLabels As String() = Nothing

            Chart1.Series.Clear()

            Dim s As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName) 'series on Y1 axis
            ' As in WeibullChart, the second series is left on the primary Y axis, so both curves
            ' share one scale.
            Dim ss As DataVisualization.Charting.Series = Chart1.Series.Add(ChartOptions(ChartType).Y2Series.sName) 'series on Y2 axis

            s.ChartArea = "ChartArea1"
            ss.ChartArea = "ChartArea1"

            For iBin As Integer = 0 To WindPower.iBinMax
                Chart1.Series.Item(ChartOptions(ChartType).YSeries.sName).Points.AddY(WindPower.rProbability(iBin))
                rMaxY = Math.Max(rMaxY, WindPower.rProbability(iBin))
                'inserisce valore pdf
                Dim WS As Single = CSng((iBin + 0.5) * WindPower.rBinSize)
                ' The fitted Rayleigh density is evaluated at each bin centre from the single
                ' parameter rReileighParameter. For example, bin 5 with rBinSize = 0.5 gives WS =
                ' 2.75.
                Dim myWSprob As Single = modWindRose.Rayleigh(WS, WindPower.rReileighParameter, "PDF") 'value termicaif WS in relation the PDF
                Chart1.Series.Item(ChartOptions(ChartType).Y2Series.sName).Points.AddY(myWSprob)
                rMaxY = Math.Max(rMaxY, myWSprob)
                ' After the loop, rMaxX holds the last bin centre. Unlike rMaxY, it gets no 20%
                ' padding here, so the default X axis ends exactly at that centre.
                rMaxX = WS
            Next iBin
            ' Only the vertical maximum gets headroom. For example, a peak of 0.12 across both
            ' curves becomes a default Y maximum of 0.144.
            rMaxY = CSng(rMaxY * 1.2)

            Call SetYSeries()   'plot Y series
            Call SetY2Series()  'plot dei vettori (solo valori medi)

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 And ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ' The defaults apply only when both stored X bounds are the -999 sentinel, and
                ' they are written back into ChartOptions(ChartType).
                ChartOptions(ChartType).XAxis.Scale.rMax = rMaxX
            End If
            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 And ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).YAxis.Scale.rMin = 0
                ' Y starts at zero and ends at the padded maximum, as in WeibullChart.
                ChartOptions(ChartType).YAxis.Scale.rMax = rMaxY
            End If
            'proietta opzioni into oggetto
            Call SetYAxis()

            Call SetTitle()
            Call SetLegend()
            Call SetAnn()

        Catch ex As Exception
            ' The error is reported, not rethrown.
            Call IssueErrorMessage("Error plotting Rayleigh chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Friend Sub WorkingChart()   'wind turbine working events

        Try

            ' With no labels, SetXAxis uses its numeric branch, which suits hour counts on the X
            ' axis.
            Dim MyLabels As String() = Nothing

            Chart1.Series.Clear()
            Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName).ChartArea = "ChartArea1"

            Dim dWS As Single
            'per ogni intervallo di velocita' di vento
            For i As Integer = WindPower.iBinMax To 0 Step -1

                ' dWS is the wind-speed bin centre, (i + 0.5) * rBinSize. For example, bin 10 with
                ' rBinSize = 1 gives 10.5.
                dWS = CSng((i + 0.5) * WindPower.rBinSize)

                ' The loop runs from the highest bin down, and bins with zero working hours add no
                ' point. The series therefore holds only the speeds at which the turbine has
                ' recorded hours.
                If WindPower.iWorkingHours(i) > 0 Then
                    ' The axes are swapped relative to the other charts: X is the hour count and Y
                    ' is the wind speed. For example, 42 hours in the 10.5 bin plots as point (42,
                    ' 10.5).
                    Chart1.Series.Item(ChartOptions(ChartType).YSeries.sName).Points.AddXY(WindPower.iWorkingHours(i), dWS)
                    ' The largest hour count becomes the default X maximum, with no padding, so
                    ' the longest bar reaches the right edge.
                    rMaxX = Math.Max(rMaxX, WindPower.iWorkingHours(i))
                End If

            Next i

            ' The vertical range comes from the turbine's rCutOut speed, not from the data, plus
            ' 20%. For example, rCutOut = 25 gives a default Y maximum of 30.
            rMaxY = CSng(WindPower.rCutOut * 1.2)

            Call SetYSeries()

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 And ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ' The defaults apply only when both X bounds are the -999 sentinel, and they are
                ' written back into the options.
                ChartOptions(ChartType).XAxis.Scale.rMax = rMaxX
            End If
            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 And ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ' The Y axis runs from zero to the padded cut-out speed computed above.
                ChartOptions(ChartType).YAxis.Scale.rMin = 0
                ChartOptions(ChartType).YAxis.Scale.rMax = rMaxY
            End If

            'proietta opzioni into oggetto
            Call SetYAxis()

            Call SetTitle()
            Call SetLegend()
            Call SetAnn()

        Catch ex As Exception
            ' Errors are reported and the form stays open.
            Call IssueErrorMessage("Error plotting working events chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Friend Sub DataColumnChart()    'data distribution graph (column)

        Try

            Dim MyLabels As String() = Nothing

            Chart1.Series.Clear()
            Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName).ChartArea = "ChartArea1"

            ' One slot per interval band: dVal holds the percentage and sVal its text label. If
            ' iIntervals is 0, the Byte loop bound CByte(-1) raises an overflow, which the Catch
            ' reports.
            Dim dVal(iIntervals - 1) As Double
            Dim sVal(iIntervals - 1) As String
            'cumulative totale dell'evento per all direzione
            For i As Byte = 0 To CByte(iIntervals - 1)
                'sum eventi of the direction i-esima
                Dim iVal As Integer = 0 'number of eventi su uno orientation
                ' For band i, the loop sums rCombinedEvents(j, i) over all Plot.iDirections
                ' directions, giving the band's total event count regardless of direction.
                For j As Byte = 0 To CByte(Plot.iDirections - 1)
                    ' Adding to an Integer truncates nothing only if rCombinedEvents holds whole
                    ' counts; any fractional part is rounded by the implicit conversion, since VB
                    ' rounds when converting to Integer.
                    iVal += rCombinedEvents(j, i)
                Next j
                'calcola il percento dell'variable su il numero totale of eventi
                dVal(i) = CDbl(CDbl(iVal) / DataInfo.iFilteredData * 100)
                'setta label of thei-th band [direzioni fritte]
                sVal(i) = LegendaPlot.Caption(i) & " (" & Format(dVal(i), "0.0") & "%)"
            Next i
            ' Binding string X values makes the X axis categorical, one column per band, each
            ' labelled with its caption and share. For example, 150 events out of 1200 filtered
            ' records gives 12.5, shown as "caption (12.5%)". If iFilteredData is 0, the Double
            ' division yields NaN or infinity rather than throwing.
            Chart1.Series.Item(ChartOptions(ChartType).YSeries.sName).Points.DataBindXY(sVal, dVal)

            Call SetYSeries()   'plote series Y

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 And ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ' Default X bounds are 0 to the band count, written back into the options when
                ' both stored bounds are -999.
                ChartOptions(ChartType).XAxis.Scale.rMax = iIntervals
            End If

            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 And ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).YAxis.Scale.rMin = 0
                ' Percentages cannot exceed 100, so the default Y axis is fixed at 0 to 100 rather
                ' than taken from the data.
                ChartOptions(ChartType).YAxis.Scale.rMax = 100
            End If

            Call SetYAxis()

            Call SetTitle()
            Call SetLegend()
            Call SetAnn()

        Catch ex As Exception
            ' Errors are reported, not rethrown.
            Call IssueErrorMessage("Error plotting data distribution chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Friend Sub MonthlyDistributionChart()   'data distribution graph (monthly distribution: candlestick)

        Try

            ' Twelve fixed labels, indexed 0 to 11. They are passed to SetXAxis, which places
            ' label k over indexed position k+1.
            Dim MyLabels As String() = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

            Chart1.Series.Clear()

            Dim sName As String = ChartOptions(ChartType).YSeries.sName 'series name
            ' sName caches the options name, and the series is added under that name. The two must
            ' stay equal for the Chart1.Series(sName) lookups below to find it.
            Chart1.Series.Add(ChartOptions(ChartType).YSeries.sName).ChartArea = "ChartArea1"

            ' With indexed X values, the twelve points sit at positions 1 to 12 whatever X value
            ' each DataPoint carries. That lines them up with the custom labels SetXAxis builds at
            ' idx+1.
            Chart1.Series(sName).IsXValueIndexed = True 'n.b.: indispensabile per position corretto dei caratteri sull'scala X
            Chart1.Series(sName).XValueType = DataVisualization.Charting.ChartValueType.String

            'cumulative valori positivi
            For i As Byte = 0 To CByte(11)

                ' Four Y values per point, in the order the chart's candlestick type reads them:
                ' high, low, open, close.
                Dim dPoint(3) As Double
                ' The 95th and 5th percentiles form the whiskers, and the 25th and 75th
                ' percentiles form the box. The second index of MonthlyDataDistribution is the
                ' percentile number itself.
                dPoint(0) = MonthlyDataDistribution(i, 95) 'quantile 95%
                dPoint(1) = MonthlyDataDistribution(i, 5) 'quantile 05%
                dPoint(2) = MonthlyDataDistribution(i, 25) 'quantile 25%
                dPoint(3) = MonthlyDataDistribution(i, 75) 'quantile 75%

                ' The point's X is the month index i, but IsXValueIndexed makes the chart place it
                ' by insertion order instead.
                Dim DatPoint As New DataVisualization.Charting.DataPoint(i, dPoint)
                Chart1.Series(sName).Points.Add(DatPoint)

                'calcola i valori minimo e massimo
                rMinY = Math.Min(rMinY, MonthlyDataDistribution(i, 5))  'valore minimo
                ' The range uses the 5th and 95th percentiles only, because those are the extreme
                ' Y values of each candle.
                rMaxY = Math.Max(rMaxY, MonthlyDataDistribution(i, 95)) 'valore massimo

            Next i

            Call SetYSeries()   'plot series di Y

            'se total space is non specificato allora standard
            If ChartOptions(ChartType).XAxis.Scale.rMin = -999 And ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).XAxis.Scale.rMin = 0
                ' Indexed months occupy positions 1 to 12, so a 0 to 13 range leaves one empty
                ' slot on each side. SetXAxis then loops idx from 0 to 13 and adds month text only
                ' for idx 0 to 11.
                ChartOptions(ChartType).XAxis.Scale.rMax = 13 'n.b.: x index slightly maggiore dei valori X actually visualizzati => in questo modo i valori X occupano all canvas of plot
            End If

            'proietta opzioni into oggetto
            Call SetXAxis(MyLabels)

            If ChartOptions(ChartType).YAxis.Scale.rMin = -999 And ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                ChartOptions(ChartType).YAxis.Scale.rMin = 0
                ' The lower bound is forced to zero rather than rMinY, so candles always rise from
                ' a zero baseline. The upper bound is the largest 95th percentile.
                ChartOptions(ChartType).YAxis.Scale.rMax = rMaxY
            End If

            Call SetYAxis()

            Call SetTitle()
            Call SetLegend()
            Call SetAnn()

        Catch ex As Exception
            ' Errors are reported, not rethrown.
            Call IssueErrorMessage("Error plotting monthly distribution chart." & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a fixed, non-interactive text box over the plot. Every drawing routine calls it last,
    ''' after titles and legend are set.
    ''' </summary>
    Private Sub SetAnn()

        Dim myAnn As New DataVisualization.Charting.RectangleAnnotation
        Dim myFont As New Font("Arial", 12, FontStyle.Bold)

        ' Anchor coordinates are in the chart's relative units, percent of the chart size, so the
        ' box stays at the same relative spot when the form is resized.
        myAnn.AnchorX = 30
        myAnn.AnchorY = 35
        myAnn.Font = myFont
        ' Four lines of fixed text joined with vbCrLf, not taken from the options.
        myAnn.Text = "WindRose PRO" & vbCrLf & "Evaluation version" & vbCrLf & "Copyright Sample Software Ltd" & vbCrLf & "https://www.samplesoftware.example"
        ' Alpha 255 with full red, green and blue gives an opaque white background, so the text
        ' stays readable over series lines.
        myAnn.BackColor = Color.FromArgb(255, 255, 255)
        ' The name given here refers to an area called "Default", while the drawing code uses
        ' "ChartArea1".
        myAnn.ClipToChartArea = "Default"
        ' With moving, anchor moving and selection all disabled, the user cannot drag or select
        ' the box in the chart.
        myAnn.AllowMoving = False
        myAnn.AllowAnchorMoving = False
        myAnn.AllowSelecting = False
        Chart1.Annotations.Add(myAnn)

        ' Clearing the locals does not remove the annotation, because the Annotations collection
        ' still holds it.
        myAnn = Nothing
        myFont = Nothing

    End Sub

    '##################################################################################################
    Private Sub SetTitle()

        Try

            ' Uses the first title defined on the control. If there is none, Item(0) throws, and
            ' the Catch reports it.
            Dim myTitle As DataVisualization.Charting.Title = Chart1.Titles.Item(0)

            myTitle.Visible = ChartOptions(ChartType).bShowTitle
            myTitle.Text = ChartOptions(ChartType).sTitle
            myTitle.ToolTip = ChartOptions(ChartType).sTitleTooltip
            ' Colours are stored as separate R, G and B parts, and FromArgb with three arguments
            ' rebuilds them fully opaque, so any transparency chosen in the grid is dropped.
            myTitle.ForeColor = Color.FromArgb(CInt(ChartOptions(ChartType).cTitleColor.R), ChartOptions(ChartType).cTitleColor.G, ChartOptions(ChartType).cTitleColor.B)
            myTitle.BorderColor = Color.FromArgb(CInt(ChartOptions(ChartType).cTitleBorderColor.R), ChartOptions(ChartType).cTitleBorderColor.G, ChartOptions(ChartType).cTitleBorderColor.B)
            myTitle.BorderWidth = ChartOptions(ChartType).iTitleBorderWidth
            myTitle.BackColor = Color.FromArgb(CInt(ChartOptions(ChartType).cTitleBackColor.R), ChartOptions(ChartType).cTitleBackColor.G, ChartOptions(ChartType).cTitleBackColor.B)
            myTitle.Font = ChartOptions(ChartType).cTitleFont
            myTitle.Alignment = ChartOptions(ChartType).cTitleAlignment
            myTitle.TextStyle = ChartOptions(ChartType).cTitleTextStyle
            ' The title is docked to the same named area the drawing routines use, so the Docking
            ' and IsDockedInsideChartArea settings are measured against that area.
            myTitle.DockedToChartArea = "ChartArea1"
            myTitle.Docking = ChartOptions(ChartType).cTitleDocking
            myTitle.IsDockedInsideChartArea = ChartOptions(ChartType).bTitleInsideChartArea
            myTitle.DockingOffset = ChartOptions(ChartType).iTitleDockingOffset

        Catch ex As Exception
            Call IssueErrorMessage("Error setting title properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetLegend()

        Try

            ' Uses the first legend on the control. A missing legend makes Item(0) throw, which is
            ' caught and reported.
            Dim myLegend As DataVisualization.Charting.Legend = Chart1.Legends.Item(0)

            myLegend.Enabled = ChartOptions(ChartType).bShowLegend
            ' Auto-fit is always on regardless of the options, so the legend text shrinks to fit
            ' its space.
            myLegend.IsTextAutoFit = True
            myLegend.LegendStyle = ChartOptions(ChartType).cLegendStyle
            myLegend.Docking = ChartOptions(ChartType).cLegendDocking
            myLegend.IsDockedInsideChartArea = ChartOptions(ChartType).bLegendInsideChartArea
            ' When the legend is inside, it is bound to ChartArea1. Otherwise the empty name
            ' unbinds it, so it docks to the chart as a whole.
            If ChartOptions(ChartType).bLegendInsideChartArea Then
                myLegend.DockedToChartArea = "ChartArea1"
            Else
                myLegend.DockedToChartArea = ""
            End If
            ' As in SetTitle, colours are rebuilt from stored R, G and B parts and come out fully
            ' opaque.
            myLegend.BackColor = Color.FromArgb(ChartOptions(ChartType).cLegendBackColor.R, ChartOptions(ChartType).cLegendBackColor.G, ChartOptions(ChartType).cLegendBackColor.B)
            myLegend.BorderColor = Color.FromArgb(ChartOptions(ChartType).cLegendBorderColor.R, ChartOptions(ChartType).cLegendBorderColor.G, ChartOptions(ChartType).cLegendBorderColor.B)
            myLegend.BorderWidth = ChartOptions(ChartType).iLegendBorderWidth
            myLegend.ShadowOffset = ChartOptions(ChartType).iLegendShadowOffset
            myLegend.ShadowColor = Color.FromArgb(ChartOptions(ChartType).cLegendShadowColor.R, ChartOptions(ChartType).cLegendShadowColor.G, ChartOptions(ChartType).cLegendShadowColor.B)
            myLegend.Font = ChartOptions(ChartType).cLegendFont
            myLegend.Title = ChartOptions(ChartType).sLegendTitle
            myLegend.TitleFont = ChartOptions(ChartType).cLegendTitleFont
            myLegend.TitleForeColor = Color.FromArgb(ChartOptions(ChartType).cLegendTitleForeColor.R, ChartOptions(ChartType).cLegendTitleForeColor.G, ChartOptions(ChartType).cLegendTitleForeColor.B)
            myLegend.TitleBackColor = Color.FromArgb(ChartOptions(ChartType).cLegendTitleBackColor.R, ChartOptions(ChartType).cLegendTitleBackColor.G, ChartOptions(ChartType).cLegendTitleBackColor.B)

            myLegend = Nothing

        Catch ex As Exception
            Call IssueErrorMessage("Error setting legend properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetXAxis(ByVal sLabels As String())

        Try

            'abilita zoom helperllo X and Y axes of the graph
            With Chart1
                ' Enabling the X cursor and range selection, together with Zoomable below, lets
                ' the user drag across the plot to zoom the X axis.
                .ChartAreas("ChartArea1").CursorX.IsUserEnabled = True
                .ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
            End With

            With Chart1.ChartAreas("ChartArea1").AxisX
                .LabelStyle.IsEndLabelVisible = True
                .ScaleView.Zoomable = True

                ' IntervalOffset shifts where labels, gridlines and ticks start. It is applied
                ' before the interval settings below.
                .IntervalOffset = ChartOptions(ChartType).XAxis.IntervalOffset

                'title
                .Title = ChartOptions(ChartType).XAxis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(ChartType).XAxis.TitleForeColor.R, ChartOptions(ChartType).XAxis.TitleForeColor.G, ChartOptions(ChartType).XAxis.TitleForeColor.B)
                .TitleFont = ChartOptions(ChartType).XAxis.TitleFont

                'scale
                .CustomLabels.Clear()
                ' Two modes. Without labels, the axis takes numeric bounds, or NaN for auto when
                ' either bound is the sentinel. With labels, the stored bounds are used directly
                ' and custom text labels are placed instead.
                If sLabels Is Nothing Then
                    ' NaN tells the chart control to compute that bound itself, so a -999 in
                    ' either stored bound makes both bounds automatic.
                    If ChartOptions(ChartType).XAxis.Scale.rMin = -999 Or ChartOptions(ChartType).XAxis.Scale.rMax = -999 Then
                        .Minimum = Double.NaN
                        .Maximum = Double.NaN
                    Else
                        .Minimum = ChartOptions(ChartType).XAxis.Scale.rMin
                        .Maximum = ChartOptions(ChartType).XAxis.Scale.rMax
                    End If
                    ' A zero or negative interval leaves the Interval property as it was, so the
                    ' control's automatic spacing or a value set earlier stays in place.
                    If ChartOptions(ChartType).XAxis.Scale.dInterval > 0 Then
                        .Interval = ChartOptions(ChartType).XAxis.Scale.dInterval
                    End If
                Else
                    ' In the labelled branch, the -999 sentinel is not checked, so callers that
                    ' pass labels must store real bounds.
                    .Minimum = ChartOptions(ChartType).XAxis.Scale.rMin
                    .Maximum = ChartOptions(ChartType).XAxis.Scale.rMax
                    ' One label slot is built for every integer from the minimum to the maximum.
                    ' For monthly bounds 0 to 13, that is fourteen slots.
                    For idx As Integer = CInt(.Minimum) To CInt(.Maximum)
                        ' Slot idx covers X from idx+0.8 to idx+1.2, around indexed position
                        ' idx+1. For example, idx 0 covers 0.8 to 1.2, where the first indexed
                        ' point sits.
                        Dim tick1 As Double = idx + 1 - 0.2
                        Dim tick2 As Double = idx + 1 + 0.2
                        ' An empty label goes into every slot first, so positions with no text
                        ' still keep their slot. Where text exists, a second label with the same
                        ' span is added on top.
                        .CustomLabels.Add(tick1, tick2, String.Empty)
                        ' Text is added only when idx is a valid index into sLabels. With twelve
                        ' month names, slots 12 and 13 of a 0 to 13 axis stay blank.
                        If idx >= sLabels.GetLowerBound(0) And idx <= sLabels.GetUpperBound(0) Then
                            .CustomLabels.Add(tick1, tick2, sLabels(idx))
                        End If
                    Next idx
                End If

                'line
                .LineColor = Color.FromArgb(ChartOptions(ChartType).XAxis.LineColor.R, ChartOptions(ChartType).XAxis.LineColor.G, ChartOptions(ChartType).XAxis.LineColor.B)
                ' Stored colour parts are rebuilt as an opaque colour; the width comes straight
                ' from the options.
                .LineWidth = ChartOptions(ChartType).XAxis.iLineWidth

                'properties
                .IsMarginVisible = ChartOptions(ChartType).XAxis.bIsMarginVisible
                ' A logarithmic X axis needs a positive minimum. bCheckInput refuses to apply
                ' options that break this rule.
                .IsLogarithmic = ChartOptions(ChartType).XAxis.bIsLogarithmic

                'labels
                .LabelStyle.Enabled = ChartOptions(ChartType).XAxis.bEnableLabels
                .LabelStyle.Format = ChartOptions(ChartType).XAxis.sLabelsFormat

                'interval
                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                ' If labels collide, the control may rotate them in 30-degree steps. The angle
                ' from the options is set next as the starting value.
                .LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30
                .LabelStyle.Angle = ChartOptions(ChartType).XAxis.iLabelsOrientation

                'minor grid
                .MinorGrid.Enabled = ChartOptions(ChartType).XAxis.MinorGrid.bEnabled
                ' Grid and tick intervals are taken as stored. Their meaning for zero values is
                ' left to the chart control.
                .MinorGrid.Interval = ChartOptions(ChartType).XAxis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(ChartType).XAxis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).XAxis.MinorGrid.LineColor.R, ChartOptions(ChartType).XAxis.MinorGrid.LineColor.G, ChartOptions(ChartType).XAxis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(ChartType).XAxis.MinorGrid.LineDashStyle

                'major grid
                .MajorGrid.Enabled = ChartOptions(ChartType).XAxis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(ChartType).XAxis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(ChartType).XAxis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).XAxis.MajorGrid.LineColor.R, ChartOptions(ChartType).XAxis.MajorGrid.LineColor.G, ChartOptions(ChartType).XAxis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(ChartType).XAxis.MajorGrid.LineDashStyle

                'minor tick marks
                .MinorTickMark.Enabled = ChartOptions(ChartType).XAxis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(ChartType).XAxis.MinorTickMark.rInterval

                'major tick marks
                .MajorTickMark.Enabled = ChartOptions(ChartType).XAxis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(ChartType).XAxis.MajorTickMark.rInterval
            End With

        Catch ex As Exception
            Call IssueErrorMessage("Error setting X axis properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetYAxis()

        Try

            With Chart1.ChartAreas("ChartArea1").AxisY

                'title
                .Title = ChartOptions(ChartType).YAxis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(ChartType).YAxis.TitleForeColor.R, ChartOptions(ChartType).YAxis.TitleForeColor.G, ChartOptions(ChartType).YAxis.TitleForeColor.B)
                .TitleFont = ChartOptions(ChartType).YAxis.TitleFont

                'scale
                If ChartOptions(ChartType).YAxis.Scale.rMin = -999 Or ChartOptions(ChartType).YAxis.Scale.rMax = -999 Then
                    ' NaN hands both bounds to the control's automatic scaling whenever either
                    ' stored bound is the -999 sentinel. The drawing routines usually replace the
                    ' sentinel first.
                    .Minimum = Double.NaN
                    .Maximum = Double.NaN
                Else
                    .Minimum = ChartOptions(ChartType).YAxis.Scale.rMin
                    .Maximum = ChartOptions(ChartType).YAxis.Scale.rMax
                End If
                If ChartOptions(ChartType).YAxis.Scale.dInterval > 0 Then
                    ' Only positive intervals are applied. Zero or less keeps the automatic
                    ' spacing.
                    .Interval = ChartOptions(ChartType).YAxis.Scale.dInterval
                End If

                'line
                .LineColor = Color.FromArgb(ChartOptions(ChartType).YAxis.LineColor.R, ChartOptions(ChartType).YAxis.LineColor.G, ChartOptions(ChartType).YAxis.LineColor.B)
                .LineWidth = ChartOptions(ChartType).YAxis.iLineWidth

                'properties
                .IsMarginVisible = ChartOptions(ChartType).YAxis.bIsMarginVisible
                ' btnOk_Click always stores False for this flag, so the Y axis stays linear after
                ' any apply.
                .IsLogarithmic = ChartOptions(ChartType).YAxis.bIsLogarithmic

                'labels
                .LabelStyle.Enabled = ChartOptions(ChartType).YAxis.bEnableLabels
                .LabelStyle.Format = ChartOptions(ChartType).YAxis.sLabelsFormat

                'interval
                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                .LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30

                'minor grid
                .MinorGrid.Enabled = ChartOptions(ChartType).YAxis.MinorGrid.bEnabled
                .MinorGrid.Interval = ChartOptions(ChartType).YAxis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(ChartType).YAxis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).YAxis.MinorGrid.LineColor.R, ChartOptions(ChartType).YAxis.MinorGrid.LineColor.G, ChartOptions(ChartType).YAxis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(ChartType).YAxis.MinorGrid.LineDashStyle

                'major grid
                .MajorGrid.Enabled = ChartOptions(ChartType).YAxis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(ChartType).YAxis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(ChartType).YAxis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).YAxis.MajorGrid.LineColor.R, ChartOptions(ChartType).YAxis.MajorGrid.LineColor.G, ChartOptions(ChartType).YAxis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(ChartType).YAxis.MajorGrid.LineDashStyle

                'minor tick marks
                .MinorTickMark.Enabled = ChartOptions(ChartType).YAxis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(ChartType).YAxis.MinorTickMark.rInterval

                'major tick marks
                .MajorTickMark.Enabled = ChartOptions(ChartType).YAxis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(ChartType).YAxis.MajorTickMark.rInterval

            End With

        Catch ex As Exception
            Call IssueErrorMessage("Error setting Y axis properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetY2Axis()

        Try

            ' The secondary axis is configured like the primary one. Only TypicalDayChart calls
            ' this, after moving its second series onto it.
            With Chart1.ChartAreas("ChartArea1").AxisY2

                'title
                .Title = ChartOptions(ChartType).Y2Axis.sTitle
                .TitleForeColor = Color.FromArgb(ChartOptions(ChartType).Y2Axis.TitleForeColor.R, ChartOptions(ChartType).Y2Axis.TitleForeColor.G, ChartOptions(ChartType).Y2Axis.TitleForeColor.B)
                .TitleFont = ChartOptions(ChartType).Y2Axis.TitleFont

                'scale
                If ChartOptions(ChartType).Y2Axis.Scale.rMin = -999 Or ChartOptions(ChartType).Y2Axis.Scale.rMax = -999 Then
                    ' With either Y2 bound at -999, both become automatic. No drawing routine
                    ' writes defaults for Y2, so the stored values are used as they are.
                    .Minimum = Double.NaN
                    .Maximum = Double.NaN
                Else
                    .Minimum = ChartOptions(ChartType).Y2Axis.Scale.rMin
                    .Maximum = ChartOptions(ChartType).Y2Axis.Scale.rMax
                End If
                If ChartOptions(ChartType).Y2Axis.Scale.dInterval > 0 Then
                    .Interval = ChartOptions(ChartType).Y2Axis.Scale.dInterval
                End If

                'line
                .LineColor = Color.FromArgb(ChartOptions(ChartType).Y2Axis.LineColor.R, ChartOptions(ChartType).Y2Axis.LineColor.G, ChartOptions(ChartType).Y2Axis.LineColor.B)
                .LineWidth = ChartOptions(ChartType).Y2Axis.iLineWidth

                'properties
                .IsMarginVisible = ChartOptions(ChartType).Y2Axis.bIsMarginVisible
                ' btnOk_Click always stores False here, so the secondary axis stays linear after
                ' any apply.
                .IsLogarithmic = ChartOptions(ChartType).Y2Axis.bIsLogarithmic

                'labels
                .LabelStyle.Enabled = ChartOptions(ChartType).Y2Axis.bEnableLabels
                .LabelStyle.Format = ChartOptions(ChartType).Y2Axis.sLabelsFormat

                'interval
                .IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.FixedCount
                .LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.LabelsAngleStep30

                'minor grid
                .MinorGrid.Enabled = ChartOptions(ChartType).Y2Axis.MinorGrid.bEnabled
                .MinorGrid.Interval = ChartOptions(ChartType).Y2Axis.MinorGrid.rInterval
                .MinorGrid.LineWidth = ChartOptions(ChartType).Y2Axis.MinorGrid.iLineWidth
                .MinorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.R, ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.G, ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.B)
                .MinorGrid.LineDashStyle = ChartOptions(ChartType).Y2Axis.MinorGrid.LineDashStyle

                'major grid
                .MajorGrid.Enabled = ChartOptions(ChartType).Y2Axis.MajorGrid.bEnabled
                .MajorGrid.Interval = ChartOptions(ChartType).Y2Axis.MajorGrid.rInterval
                .MajorGrid.LineWidth = ChartOptions(ChartType).Y2Axis.MajorGrid.iLineWidth
                .MajorGrid.LineColor = Color.FromArgb(ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.R, ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.G, ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.B)
                .MajorGrid.LineDashStyle = ChartOptions(ChartType).Y2Axis.MajorGrid.LineDashStyle

                'minor tick marks
                .MinorTickMark.Enabled = ChartOptions(ChartType).Y2Axis.MinorTickMark.bEnabled
                .MinorTickMark.Interval = ChartOptions(ChartType).Y2Axis.MinorTickMark.rInterval

                'major tick marks
                .MajorTickMark.Enabled = ChartOptions(ChartType).Y2Axis.MajorTickMark.bEnabled
                .MajorTickMark.Interval = ChartOptions(ChartType).Y2Axis.MajorTickMark.rInterval

            End With

        Catch ex As Exception
            Call IssueErrorMessage("Error setting Y2 axis properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetYSeries()

        Try

            ' Looks the series up by the name held in the options. It must run after the drawing
            ' routine has added a series under that name; otherwise the lookup throws, and the
            ' Catch reports it.
            With Chart1.Series(ChartOptions(ChartType).YSeries.sName)
                ' The chart type chosen in the grid is applied here. bValidChartTypeSeriesY limits
                ' it to the types each chart can draw.
                .ChartType = ChartOptions(ChartType).YSeries.Type
                .BorderWidth = ChartOptions(ChartType).YSeries.iBorderWidth
                .ShadowOffset = ChartOptions(ChartType).YSeries.iShadowOffset
                ' The series colour is rebuilt opaque from its stored parts and used for the line
                ' or fill.
                .Color = Color.FromArgb(ChartOptions(ChartType).YSeries.LineColor.R, ChartOptions(ChartType).YSeries.LineColor.G, ChartOptions(ChartType).YSeries.LineColor.B)
                .BorderDashStyle = ChartOptions(ChartType).YSeries.Style

                ' Value labels use the label colours, font, angle and format below. Smart labels
                ' let the control move them to avoid overlaps.
                .IsValueShownAsLabel = ChartOptions(ChartType).YSeries.Labels.bShow
                .LabelBackColor = Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BackColor.R, ChartOptions(ChartType).YSeries.Labels.BackColor.G, ChartOptions(ChartType).YSeries.Labels.BackColor.B)
                .LabelBorderColor = Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.BorderColor.R, ChartOptions(ChartType).YSeries.Labels.BorderColor.G, ChartOptions(ChartType).YSeries.Labels.BorderColor.B)
                .LabelForeColor = Color.FromArgb(ChartOptions(ChartType).YSeries.Labels.ForeColor.R, ChartOptions(ChartType).YSeries.Labels.ForeColor.G, ChartOptions(ChartType).YSeries.Labels.ForeColor.B)
                .SmartLabelStyle.Enabled = ChartOptions(ChartType).YSeries.Labels.bSmartStyle
                .Font = ChartOptions(ChartType).YSeries.Labels.Font
                .LabelAngle = ChartOptions(ChartType).YSeries.Labels.iAngle
                .LabelFormat = ChartOptions(ChartType).YSeries.Labels.sFormat

                ' Marker colour, border, size and style apply to each point. The options decide
                ' whether any marker is drawn.
                .MarkerColor = Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.Color.R, ChartOptions(ChartType).YSeries.Markers.Color.G, ChartOptions(ChartType).YSeries.Markers.Color.B)
                .MarkerBorderColor = Color.FromArgb(ChartOptions(ChartType).YSeries.Markers.BorderColor.R, ChartOptions(ChartType).YSeries.Markers.BorderColor.G, ChartOptions(ChartType).YSeries.Markers.BorderColor.B)
                .MarkerBorderWidth = ChartOptions(ChartType).YSeries.Markers.iBorderWidth
                .MarkerSize = ChartOptions(ChartType).YSeries.Markers.iSize
                .MarkerStyle = ChartOptions(ChartType).YSeries.Markers.Style
            End With

        Catch ex As Exception
            Call IssueErrorMessage("Error setting Y series properties." & vbCrLf & ex.Message)
        End Try

    End Sub

    '##################################################################################################
    Private Sub SetY2Series()

        Try

            ' Same styling as SetYSeries, but for the series named by the Y2 options. It is called
            ' only by the routines that add a second series under that name.
            With Chart1.Series(ChartOptions(ChartType).Y2Series.sName)
                ' The Y2 chart type is limited by bValidChartTypeSeriesY2 for the chart types that
                ' have a second series.
                .ChartType = ChartOptions(ChartType).Y2Series.Type
                .BorderWidth = ChartOptions(ChartType).Y2Series.iBorderWidth
                .ShadowOffset = ChartOptions(ChartType).Y2Series.iShadowOffset
                .Color = Color.FromArgb(ChartOptions(ChartType).Y2Series.LineColor.R, ChartOptions(ChartType).Y2Series.LineColor.G, ChartOptions(ChartType).Y2Series.LineColor.B)
                .BorderDashStyle = ChartOptions(ChartType).Y2Series.Style

                .IsValueShownAsLabel = ChartOptions(ChartType).Y2Series.Labels.bShow
                .LabelBackColor = Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BackColor.R, ChartOptions(ChartType).Y2Series.Labels.BackColor.G, ChartOptions(ChartType).Y2Series.Labels.BackColor.B)
                .LabelBorderColor = Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.BorderColor.R, ChartOptions(ChartType).Y2Series.Labels.BorderColor.G, ChartOptions(ChartType).Y2Series.Labels.BorderColor.B)
                .LabelForeColor = Color.FromArgb(ChartOptions(ChartType).Y2Series.Labels.ForeColor.R, ChartOptions(ChartType).Y2Series.Labels.ForeColor.G, ChartOptions(ChartType).Y2Series.Labels.ForeColor.B)
                .SmartLabelStyle.Enabled = ChartOptions(ChartType).Y2Series.Labels.bSmartStyle
                .Font = ChartOptions(ChartType).Y2Series.Labels.Font
                .LabelAngle = ChartOptions(ChartType).Y2Series.Labels.iAngle
                .LabelFormat = ChartOptions(ChartType).Y2Series.Labels.sFormat

                .MarkerColor = Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.Color.R, ChartOptions(ChartType).Y2Series.Markers.Color.G, ChartOptions(ChartType).Y2Series.Markers.Color.B)
                .MarkerBorderColor = Color.FromArgb(ChartOptions(ChartType).Y2Series.Markers.BorderColor.R, ChartOptions(ChartType).Y2Series.Markers.BorderColor.G, ChartOptions(ChartType).Y2Series.Markers.BorderColor.B)
                .MarkerBorderWidth = ChartOptions(ChartType).Y2Series.Markers.iBorderWidth
                .MarkerSize = ChartOptions(ChartType).Y2Series.Markers.iSize
                .MarkerStyle = ChartOptions(ChartType).Y2Series.Markers.Style
            End With

        Catch ex As Exception
            Call IssueErrorMessage("Error setting Y2 series properties." & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing raises FormClosed, which trims the second series and releases m_Options.
        Me.Close()
    End Sub

    'verifica collegienza opzioni
    Private Function bCheckInput() As Boolean

        Dim sError As String = String.Empty
        ' The function stays False unless every check passes. Each failing check shows one warning
        ' and exits at once, so the user sees only the first problem.
        bCheckInput = False

        'font for the title
        If ChartOptions(ChartType).bHasTitle AndAlso m_Options.TitleShow Then
            ' The title font is checked only when the chart type has a title and the user has it
            ' switched on. A hidden title may have no font.
            If m_Options.TitleFont Is Nothing Then
                Call MessageBox.Show("Chart title: Specify a font.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        'Legend
        If ChartOptions(ChartType).bHasLegend Then
            ' The bHas flags on the stored options decide which groups this chart type exposes.
            ' Only those groups are validated.
            If m_Options.LegendShow Then
                If m_Options.LegendTitleFont Is Nothing Then
                    Call MessageBox.Show("Legend: Specify a font for the title.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
                If m_Options.LegendFont Is Nothing Then
                    Call MessageBox.Show("Legend: Specify a font for the body.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
            End If
        End If

        'X axis
        If ChartOptions(ChartType).bHasXAxis Then
            'valori min and max
            If m_Options.XAxisMinimum >= m_Options.XAxisMaximum Then
                ' Equal bounds are also refused, because the test uses >=. For example, a minimum
                ' of 10 and a maximum of 10 is rejected.
                Call MessageBox.Show("X Axis: Maximum value must be greater than minimum value.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            ' Both conditions are evaluated, since And does not short-circuit, but the result is
            ' the same: a logarithmic X axis needs a minimum above zero.
            If (m_Options.XAxisMinimum <= 0 And m_Options.XAxisIsLogarithmic) Then
                Call MessageBox.Show("X Axis: Minimum value must be positive for logarithmic scale.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            If m_Options.XAxisTitleFont Is Nothing Then
                Call MessageBox.Show("X Axis: Specify a font for the title.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        'Y axis
        If ChartOptions(ChartType).bHasYAxis Then
            'valori min and max
            If m_Options.YAxisMinimum >= m_Options.YAxisMaximum Then
                ' The Y range must be strictly increasing, as for X. There is no log check here,
                ' because btnOk_Click never stores a logarithmic Y axis.
                Call MessageBox.Show("Y Axis: Maximum value must be greater than minimum value.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            If m_Options.YAxisTitleFont Is Nothing Then
                Call MessageBox.Show("Y Axis: Specify a font for the title.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        'Y2 axis
        If ChartOptions(ChartType).bHasY2Axis Then
            'valori min and max
            If m_Options.Y2AxisMinimum >= m_Options.Y2AxisMaximum Then
                ' The Y2 range follows the same rule: its minimum must be strictly below its
                ' maximum.
                Call MessageBox.Show("Y2 Axis: Maximum value must be greater than minimum value.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            If m_Options.Y2AxisTitleFont Is Nothing Then
                Call MessageBox.Show("Y2 Axis: Specify a font for the title.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        'Y series
        If ChartOptions(ChartType).bHasYSeries Then
            ' Names made only of spaces are rejected, because Trim reduces them to an empty
            ' string. Series names are the keys the drawing routines use to find each series.
            If m_Options.YSeriesName.Trim = String.Empty Then
                Call MessageBox.Show("Y Series: Specify a valid name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            If m_Options.YSeriesLabelShow Then
                If m_Options.YSeriesLabelFont Is Nothing Then
                    Call MessageBox.Show("Y Series: Specify a font for the labels.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
            End If
            ' Series-type compatibility is checked last for the Y group, after name and font.
            If Not bValidChartTypeSeriesY() Then        'evita compatibilita' grafiche non supportate
                Exit Function
            End If
        End If

        'Y2 series
        If ChartOptions(ChartType).bHasY2Series Then
            If m_Options.Y2SeriesName.Trim = String.Empty Then
                Call MessageBox.Show("Y2 Series: Specify a valid name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            ' The names are compared exactly, so "Speed" and "speed" pass as different. Equal
            ' names would make the second Series.Add in the two-series routines clash.
            If m_Options.Y2SeriesName = m_Options.YSeriesName Then
                Call MessageBox.Show("Y2 Series: Name must differ from the Y series name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
            If m_Options.Y2SeriesLabelShow Then
                If m_Options.Y2SeriesLabelFont Is Nothing Then
                    Call MessageBox.Show("Y2 Series: Specify a font for the labels.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If
            End If
            If Not bValidChartTypeSeriesY2() Then        'evita compatibilita' grafiche non supportate
                Exit Function
            End If
        End If

        ' Reached only when no check has exited early.
        Return True

    End Function

    'verifica collegienza tra chart type and series type
    Private Function bValidChartTypeSeriesY() As Boolean

        ' Returns False after showing a warning when the chosen type is not in the list for the
        ' current chart type. Chart types not covered by any branch accept every series type.
        bValidChartTypeSeriesY = False
        Dim sError As String = String.Empty
        'verifica compatibilita'
        If ChartType = CHtype.RawData Then
            ' Raw data allows point, line and column types. Spline is excluded here, unlike in the
            ' branch below.
            If m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Point And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.FastPoint And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Line And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.FastLine And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Column Then
                Call MessageBox.Show("Y Series: Invalid series type." & vbCrLf & "Valid types for this chart are: Point, FastPoint, Line, FastLine and Column.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        ElseIf ChartType = CHtype.TypicalDay Or ChartType = CHtype.Rayleigh Or ChartType = CHtype.Weibull Or ChartType = CHtype.Working Then
            ' These chart types also allow Spline, since their points are evenly spaced bins or
            ' hours.
            If m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Point And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.FastPoint And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Line And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.FastLine And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Spline And
               m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Column Then
                Call MessageBox.Show("Y Series: Invalid series type." & vbCrLf & "Valid types for this chart are: Point, FastPoint, Line, FastLine, Spline and Column.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        ElseIf ChartType = CHtype.DataColumn Then
            ' The band chart binds text categories and percentages, and only a column series is
            ' accepted for it.
            If m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Column Then
                Call MessageBox.Show("Y Series: Invalid series type." & vbCrLf & "Valid type for this chart is: Column.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        ElseIf ChartType = CHtype.MonthlyDistribution Then
            ' The monthly chart supplies four Y values per point, which the candlestick type
            ' reads. So that is the only type allowed.
            If m_Options.YSeriesType <> DataVisualization.Charting.SeriesChartType.Candlestick Then
                Call MessageBox.Show("Y Series: Invalid series type." & vbCrLf & "Valid type for this chart is: Candlestick.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        ' Reached when the type fits the chart or the chart type has no restriction.
        Return True

    End Function

    'verifica collegienza tra chart type and series type
    Private Function bValidChartTypeSeriesY2() As Boolean

        ' Only chart types with a second series are checked. Working, raw-data, band and monthly
        ' charts skip the test and return True.
        bValidChartTypeSeriesY2 = False
        Dim sError As String = String.Empty
        'verifica compatibilita'
        If ChartType = CHtype.TypicalDay Or ChartType = CHtype.Rayleigh Or ChartType = CHtype.Weibull Then
            ' The allowed Y2 types match the Y list for these chart types, including Spline.
            If m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.Point And
               m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.FastPoint And
               m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.Line And
               m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.FastLine And
               m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.Spline And
               m_Options.Y2SeriesType <> DataVisualization.Charting.SeriesChartType.Column Then
                Call MessageBox.Show("Y2 Series: Invalid series type." & vbCrLf & "Valid types for this chart are: Point, FastPoint, Line, FastLine, Spline and Column.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Validation runs before any value is copied, so a rejected edit leaves
    ''' ChartOptions(ChartType) and the chart untouched.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        'verifica collegienza dell'input di the uservanti selectedizzare questo chart
        If Not bCheckInput() Then Exit Sub

        ' Every value is copied field by field into the stored options, and then the chart is
        ' rebuilt. A failure part way through leaves the earlier fields already updated.
        Try

            '-----------------------
            'Title
            ChartOptions(ChartType).bShowTitle = m_Options.TitleShow
            ChartOptions(ChartType).sTitle = m_Options.TitleText
            ' The tooltip is always cleared on apply, because the grid has no field for it.
            ChartOptions(ChartType).sTitleTooltip = String.Empty
            ChartOptions(ChartType).cTitleFont = m_Options.TitleFont
            ' Colours are copied as separate R, G and B parts. Alpha is not stored, so SetTitle
            ' and the other helpers rebuild them as opaque colours.
            ChartOptions(ChartType).cTitleColor.R = m_Options.TitleColor.R
            ChartOptions(ChartType).cTitleColor.G = m_Options.TitleColor.G
            ChartOptions(ChartType).cTitleColor.B = m_Options.TitleColor.B
            ChartOptions(ChartType).cTitleBorderColor.R = m_Options.TitleBorderColor.R
            ChartOptions(ChartType).cTitleBorderColor.G = m_Options.TitleBorderColor.G
            ChartOptions(ChartType).cTitleBorderColor.B = m_Options.TitleBorderColor.B
            ChartOptions(ChartType).cTitleBackColor.R = m_Options.TitleBackColor.R
            ChartOptions(ChartType).cTitleBackColor.G = m_Options.TitleBackColor.G
            ChartOptions(ChartType).cTitleBackColor.B = m_Options.TitleBackColor.B
            ChartOptions(ChartType).cTitleAlignment = m_Options.TitleAlignment
            ChartOptions(ChartType).cTitleDocking = m_Options.TitleDocking
            ChartOptions(ChartType).bTitleInsideChartArea = m_Options.TitleInsideChartArea
            ChartOptions(ChartType).iTitleDockingOffset = m_Options.TitleDockingOffset
            ChartOptions(ChartType).iTitleBorderWidth = m_Options.TitleBorderWidth
            ChartOptions(ChartType).cTitleTextStyle = m_Options.TitleTextStyle
            '-----------------------
            'Legend
            ChartOptions(ChartType).bShowLegend = m_Options.LegendShow
            ChartOptions(ChartType).sLegendTitle = m_Options.LegendTitleText
            ChartOptions(ChartType).cLegendTitleForeColor.R = m_Options.LegendTitleForeColor.R
            ChartOptions(ChartType).cLegendTitleForeColor.G = m_Options.LegendTitleForeColor.G
            ChartOptions(ChartType).cLegendTitleForeColor.B = m_Options.LegendTitleForeColor.B
            ChartOptions(ChartType).cLegendTitleBackColor.R = m_Options.LegendTitleBackColor.R
            ChartOptions(ChartType).cLegendTitleBackColor.G = m_Options.LegendTitleBackColor.G
            ChartOptions(ChartType).cLegendTitleBackColor.B = m_Options.LegendTitleBackColor.B
            ChartOptions(ChartType).cLegendTitleFont = m_Options.LegendTitleFont
            ChartOptions(ChartType).cLegendStyle = m_Options.LegendStyle
            ChartOptions(ChartType).cLegendDocking = m_Options.LegendDocking
            ChartOptions(ChartType).bLegendInsideChartArea = m_Options.LegendInsideChartArea
            ChartOptions(ChartType).cLegendBorderColor.R = m_Options.LegendBorderColor.R
            ChartOptions(ChartType).cLegendBorderColor.G = m_Options.LegendBorderColor.G
            ChartOptions(ChartType).cLegendBorderColor.B = m_Options.LegendBorderColor.B
            ChartOptions(ChartType).cLegendBackColor.R = m_Options.LegendBackColor.R
            ChartOptions(ChartType).cLegendBackColor.G = m_Options.LegendBackColor.G
            ChartOptions(ChartType).cLegendBackColor.B = m_Options.LegendBackColor.B
            ChartOptions(ChartType).iLegendBorderWidth = m_Options.LegendBorderWidth
            ChartOptions(ChartType).iLegendShadowOffset = m_Options.LegendShadowOffset
            ChartOptions(ChartType).cLegendShadowColor.R = m_Options.LegendShadowColor.R
            ChartOptions(ChartType).cLegendShadowColor.G = m_Options.LegendShadowColor.G
            ChartOptions(ChartType).cLegendShadowColor.B = m_Options.LegendShadowColor.B
            ChartOptions(ChartType).cLegendFont = m_Options.LegendFont
            '-----------------------
            'X asis
            ChartOptions(ChartType).XAxis.sTitle = m_Options.XAxisTitleText
            ChartOptions(ChartType).XAxis.TitleForeColor.R = m_Options.XAxisTitleColor.R
            ChartOptions(ChartType).XAxis.TitleForeColor.G = m_Options.XAxisTitleColor.G
            ChartOptions(ChartType).XAxis.TitleForeColor.B = m_Options.XAxisTitleColor.B
            ' User bounds overwrite any defaults a drawing routine wrote earlier. A value of -999
            ' typed into the grid acts again as the sentinel that the drawing routines replace
            ' with defaults.
            ChartOptions(ChartType).XAxis.Scale.rMin = m_Options.XAxisMinimum
            ChartOptions(ChartType).XAxis.Scale.rMax = m_Options.XAxisMaximum
            ' Zero or negative intervals are stored as given. SetXAxis and SetYAxis skip applying
            ' them, so automatic spacing stays.
            ChartOptions(ChartType).XAxis.Scale.dInterval = m_Options.XAxisInterval
            ChartOptions(ChartType).XAxis.TitleFont = m_Options.XAxisTitleFont
            ChartOptions(ChartType).XAxis.LineColor.R = m_Options.XAxisLineColor.R
            ChartOptions(ChartType).XAxis.LineColor.G = m_Options.XAxisLineColor.G
            ChartOptions(ChartType).XAxis.LineColor.B = m_Options.XAxisLineColor.B
            ChartOptions(ChartType).XAxis.iLineWidth = m_Options.XAxisLineWidth
            ChartOptions(ChartType).XAxis.bIsMarginVisible = m_Options.XAxisIsMarginVisible
            ChartOptions(ChartType).XAxis.bIsLogarithmic = m_Options.XAxisIsLogarithmic
            ChartOptions(ChartType).XAxis.MinorGrid.bEnabled = m_Options.XAxisMinorGridEnabled
            ChartOptions(ChartType).XAxis.MinorGrid.rInterval = m_Options.XAxisMinorGridInterval
            ChartOptions(ChartType).XAxis.MinorGrid.iLineWidth = m_Options.XAxisMinorGridLineWidth
            ChartOptions(ChartType).XAxis.MinorGrid.LineDashStyle = m_Options.XAxisMinorGridLineDashStyle
            ChartOptions(ChartType).XAxis.MinorGrid.LineColor.R = m_Options.XAxisMinorGridLineColor.R
            ChartOptions(ChartType).XAxis.MinorGrid.LineColor.G = m_Options.XAxisMinorGridLineColor.G
            ChartOptions(ChartType).XAxis.MinorGrid.LineColor.B = m_Options.XAxisMinorGridLineColor.B
            ChartOptions(ChartType).XAxis.MajorGrid.bEnabled = m_Options.XAxisMajorGridEnabled
            ChartOptions(ChartType).XAxis.MajorGrid.rInterval = m_Options.XAxisMajorGridInterval
            ChartOptions(ChartType).XAxis.MajorGrid.iLineWidth = m_Options.XAxisMajorGridLineWidth
            ChartOptions(ChartType).XAxis.MajorGrid.LineDashStyle = m_Options.XAxisMajorGridLineDashStyle
            ChartOptions(ChartType).XAxis.MajorGrid.LineColor.R = m_Options.XAxisMajorGridLineColor.R
            ChartOptions(ChartType).XAxis.MajorGrid.LineColor.G = m_Options.XAxisMajorGridLineColor.G
            ChartOptions(ChartType).XAxis.MajorGrid.LineColor.B = m_Options.XAxisMajorGridLineColor.B
            ChartOptions(ChartType).XAxis.MinorTickMark.bEnabled = m_Options.XAxisMinorTickMarkEnabled
            ChartOptions(ChartType).XAxis.MinorTickMark.rInterval = m_Options.XAxisMinorTickMarkInterval
            ChartOptions(ChartType).XAxis.MajorTickMark.bEnabled = m_Options.XAxisMajorTickMarkEnabled
            ChartOptions(ChartType).XAxis.MajorTickMark.rInterval = m_Options.XAxisMajorTickMarkInterval
            ChartOptions(ChartType).XAxis.IntervalOffset = m_Options.XAxisIntervalOffset
            ChartOptions(ChartType).XAxis.bEnableLabels = m_Options.XAxisLabelsEnabled
            ChartOptions(ChartType).XAxis.sLabelsFormat = m_Options.XAxisLabelsFormat
            ChartOptions(ChartType).XAxis.iLabelsOrientation = m_Options.XAxisLabelsOrientation
            '-----------------------
            'Y asis
            ChartOptions(ChartType).YAxis.sTitle = m_Options.YAxisTitleText
            ChartOptions(ChartType).YAxis.TitleForeColor.R = m_Options.YAxisTitleColor.R
            ChartOptions(ChartType).YAxis.TitleForeColor.G = m_Options.YAxisTitleColor.G
            ChartOptions(ChartType).YAxis.TitleForeColor.B = m_Options.YAxisTitleColor.B
            ChartOptions(ChartType).YAxis.Scale.rMin = m_Options.YAxisMinimum
            ChartOptions(ChartType).YAxis.Scale.rMax = m_Options.YAxisMaximum
            ChartOptions(ChartType).YAxis.Scale.dInterval = m_Options.YAxisInterval
            ChartOptions(ChartType).YAxis.TitleFont = m_Options.YAxisTitleFont
            ChartOptions(ChartType).YAxis.LineColor.R = m_Options.YAxisLineColor.R
            ChartOptions(ChartType).YAxis.LineColor.G = m_Options.YAxisLineColor.G
            ChartOptions(ChartType).YAxis.LineColor.B = m_Options.YAxisLineColor.B
            ChartOptions(ChartType).YAxis.iLineWidth = m_Options.YAxisLineWidth
            ChartOptions(ChartType).YAxis.bIsMarginVisible = m_Options.YAxisIsMarginVisible
            ' The Y axis is always stored as linear, whatever the grid holds, which is why
            ' bCheckInput has no log check for Y.
            ChartOptions(ChartType).YAxis.bIsLogarithmic = False
            ChartOptions(ChartType).YAxis.MinorGrid.bEnabled = m_Options.YAxisMinorGridEnabled
            ChartOptions(ChartType).YAxis.MinorGrid.rInterval = m_Options.YAxisMinorGridInterval
            ChartOptions(ChartType).YAxis.MinorGrid.iLineWidth = m_Options.YAxisMinorGridLineWidth
            ChartOptions(ChartType).YAxis.MinorGrid.LineDashStyle = m_Options.YAxisMinorGridLineDashStyle
            ChartOptions(ChartType).YAxis.MinorGrid.LineColor.R = m_Options.YAxisMinorGridLineColor.R
            ChartOptions(ChartType).YAxis.MinorGrid.LineColor.G = m_Options.YAxisMinorGridLineColor.G
            ChartOptions(ChartType).YAxis.MinorGrid.LineColor.B = m_Options.YAxisMinorGridLineColor.B
            ChartOptions(ChartType).YAxis.MajorGrid.bEnabled = m_Options.YAxisMajorGridEnabled
            ChartOptions(ChartType).YAxis.MajorGrid.rInterval = m_Options.YAxisMajorGridInterval
            ChartOptions(ChartType).YAxis.MajorGrid.iLineWidth = m_Options.YAxisMajorGridLineWidth
            ChartOptions(ChartType).YAxis.MajorGrid.LineDashStyle = m_Options.YAxisMajorGridLineDashStyle
            ChartOptions(ChartType).YAxis.MajorGrid.LineColor.R = m_Options.YAxisMajorGridLineColor.R
            ChartOptions(ChartType).YAxis.MajorGrid.LineColor.G = m_Options.YAxisMajorGridLineColor.G
            ChartOptions(ChartType).YAxis.MajorGrid.LineColor.B = m_Options.YAxisMajorGridLineColor.B
            ChartOptions(ChartType).YAxis.MinorTickMark.bEnabled = m_Options.YAxisMinorTickMarkEnabled
            ChartOptions(ChartType).YAxis.MinorTickMark.rInterval = m_Options.YAxisMinorTickMarkInterval
            ChartOptions(ChartType).YAxis.MajorTickMark.bEnabled = m_Options.YAxisMajorTickMarkEnabled
            ChartOptions(ChartType).YAxis.MajorTickMark.rInterval = m_Options.YAxisMajorTickMarkInterval
            ChartOptions(ChartType).YAxis.bEnableLabels = m_Options.YAxisLabelsEnabled
            ChartOptions(ChartType).YAxis.sLabelsFormat = m_Options.YAxisLabelsFormat
            '-----------------------
            'Y2 asis
            ChartOptions(ChartType).Y2Axis.sTitle = m_Options.Y2AxisTitleText
            ChartOptions(ChartType).Y2Axis.TitleForeColor.R = m_Options.Y2AxisTitleColor.R
            ChartOptions(ChartType).Y2Axis.TitleForeColor.G = m_Options.Y2AxisTitleColor.G
            ChartOptions(ChartType).Y2Axis.TitleForeColor.B = m_Options.Y2AxisTitleColor.B
            ChartOptions(ChartType).Y2Axis.Scale.rMin = m_Options.Y2AxisMinimum
            ChartOptions(ChartType).Y2Axis.Scale.rMax = m_Options.Y2AxisMaximum
            ChartOptions(ChartType).Y2Axis.Scale.dInterval = m_Options.Y2AxisInterval
            ChartOptions(ChartType).Y2Axis.TitleFont = m_Options.Y2AxisTitleFont
            ChartOptions(ChartType).Y2Axis.LineColor.R = m_Options.Y2AxisLineColor.R
            ChartOptions(ChartType).Y2Axis.LineColor.G = m_Options.Y2AxisLineColor.G
            ChartOptions(ChartType).Y2Axis.LineColor.B = m_Options.Y2AxisLineColor.B
            ChartOptions(ChartType).Y2Axis.iLineWidth = m_Options.Y2AxisLineWidth
            ChartOptions(ChartType).Y2Axis.bIsMarginVisible = m_Options.Y2AxisIsMarginVisible
            ' The secondary axis is likewise always stored as linear.
            ChartOptions(ChartType).Y2Axis.bIsLogarithmic = False
            ChartOptions(ChartType).Y2Axis.MinorGrid.bEnabled = m_Options.Y2AxisMinorGridEnabled
            ChartOptions(ChartType).Y2Axis.MinorGrid.rInterval = m_Options.Y2AxisMinorGridInterval
            ChartOptions(ChartType).Y2Axis.MinorGrid.iLineWidth = m_Options.Y2AxisMinorGridLineWidth
            ChartOptions(ChartType).Y2Axis.MinorGrid.LineDashStyle = m_Options.Y2AxisMinorGridLineDashStyle
            ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.R = m_Options.Y2AxisMinorGridLineColor.R
            ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.G = m_Options.Y2AxisMinorGridLineColor.G
            ChartOptions(ChartType).Y2Axis.MinorGrid.LineColor.B = m_Options.Y2AxisMinorGridLineColor.B
            ChartOptions(ChartType).Y2Axis.MajorGrid.bEnabled = m_Options.Y2AxisMajorGridEnabled
            ChartOptions(ChartType).Y2Axis.MajorGrid.rInterval = m_Options.Y2AxisMajorGridInterval
            ChartOptions(ChartType).Y2Axis.MajorGrid.iLineWidth = m_Options.Y2AxisMajorGridLineWidth
            ChartOptions(ChartType).Y2Axis.MajorGrid.LineDashStyle = m_Options.Y2AxisMajorGridLineDashStyle
            ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.R = m_Options.Y2AxisMajorGridLineColor.R
            ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.G = m_Options.Y2AxisMajorGridLineColor.G
            ChartOptions(ChartType).Y2Axis.MajorGrid.LineColor.B = m_Options.Y2AxisMajorGridLineColor.B
            ChartOptions(ChartType).Y2Axis.MinorTickMark.bEnabled = m_Options.Y2AxisMinorTickMarkEnabled
            ChartOptions(ChartType).Y2Axis.MinorTickMark.rInterval = m_Options.Y2AxisMinorTickMarkInterval
            ChartOptions(ChartType).Y2Axis.MajorTickMark.bEnabled = m_Options.Y2AxisMajorTickMarkEnabled
            ChartOptions(ChartType).Y2Axis.MajorTickMark.rInterval = m_Options.Y2AxisMajorTickMarkInterval
            ChartOptions(ChartType).Y2Axis.bEnableLabels = m_Options.Y2AxisLabelsEnabled
            ChartOptions(ChartType).Y2Axis.sLabelsFormat = m_Options.Y2AxisLabelsFormat
            '-----------------------
            'Y series
            ChartOptions(ChartType).YSeries.sName = m_Options.YSeriesName
            ' The new series name is stored just above this line. The redraw below clears all
            ' series and adds them under the new names, so the Set*Series lookups match.
            ChartOptions(ChartType).YSeries.iBorderWidth = m_Options.YSeriesBorderWidth
            ChartOptions(ChartType).YSeries.iShadowOffset = m_Options.YSeriesShadowOffset
            ChartOptions(ChartType).YSeries.LineColor.R = m_Options.YSeriesLineColor.R
            ChartOptions(ChartType).YSeries.LineColor.G = m_Options.YSeriesLineColor.G
            ChartOptions(ChartType).YSeries.LineColor.B = m_Options.YSeriesLineColor.B
            ChartOptions(ChartType).YSeries.Style = m_Options.YSeriesStyle
            ' The type is stored only after bValidChartTypeSeriesY has accepted it for the current
            ' chart type.
            ChartOptions(ChartType).YSeries.Type = m_Options.YSeriesType
            ChartOptions(ChartType).YSeries.Labels.bShow = m_Options.YSeriesLabelShow
            ChartOptions(ChartType).YSeries.Labels.BackColor.R = m_Options.YSeriesLabelBackColor.R
            ChartOptions(ChartType).YSeries.Labels.BackColor.G = m_Options.YSeriesLabelBackColor.G
            ChartOptions(ChartType).YSeries.Labels.BackColor.B = m_Options.YSeriesLabelBackColor.B
            ChartOptions(ChartType).YSeries.Labels.BorderColor.R = m_Options.YSeriesLabelBorderColor.R
            ChartOptions(ChartType).YSeries.Labels.BorderColor.G = m_Options.YSeriesLabelBorderColor.G
            ChartOptions(ChartType).YSeries.Labels.BorderColor.B = m_Options.YSeriesLabelBorderColor.B
            ChartOptions(ChartType).YSeries.Labels.ForeColor.R = m_Options.YSeriesLabelForeColor.R
            ChartOptions(ChartType).YSeries.Labels.ForeColor.G = m_Options.YSeriesLabelForeColor.G
            ChartOptions(ChartType).YSeries.Labels.ForeColor.B = m_Options.YSeriesLabelForeColor.B
            ChartOptions(ChartType).YSeries.Labels.bSmartStyle = m_Options.YSeriesLabelSmartStyle
            ChartOptions(ChartType).YSeries.Labels.Font = m_Options.YSeriesLabelFont
            ChartOptions(ChartType).YSeries.Labels.iAngle = m_Options.YSeriesLabelAngle
            ChartOptions(ChartType).YSeries.Labels.sFormat = m_Options.YSeriesLabelFormat
            ChartOptions(ChartType).YSeries.Markers.Color.R = m_Options.YSeriesMarkerForeColor.R
            ChartOptions(ChartType).YSeries.Markers.Color.G = m_Options.YSeriesMarkerForeColor.G
            ChartOptions(ChartType).YSeries.Markers.Color.B = m_Options.YSeriesMarkerForeColor.B
            ChartOptions(ChartType).YSeries.Markers.BorderColor.R = m_Options.YSeriesMarkerBorderColor.R
            ChartOptions(ChartType).YSeries.Markers.BorderColor.G = m_Options.YSeriesMarkerBorderColor.G
            ChartOptions(ChartType).YSeries.Markers.BorderColor.B = m_Options.YSeriesMarkerBorderColor.B
            ChartOptions(ChartType).YSeries.Markers.iBorderWidth = m_Options.YSeriesMarkerBorderWidth
            ChartOptions(ChartType).YSeries.Markers.iSize = m_Options.YSeriesMarkerSize
            ChartOptions(ChartType).YSeries.Markers.Style = m_Options.YSeriesMarkerStyle
            '-----------------------
            'Y2 series
            ChartOptions(ChartType).Y2Series.sName = m_Options.Y2SeriesName
            ChartOptions(ChartType).Y2Series.iBorderWidth = m_Options.Y2SeriesBorderWidth
            ChartOptions(ChartType).Y2Series.iShadowOffset = m_Options.Y2SeriesShadowOffset
            ChartOptions(ChartType).Y2Series.LineColor.R = m_Options.Y2SeriesLineColor.R
            ChartOptions(ChartType).Y2Series.LineColor.G = m_Options.Y2SeriesLineColor.G
            ChartOptions(ChartType).Y2Series.LineColor.B = m_Options.Y2SeriesLineColor.B
            ChartOptions(ChartType).Y2Series.Style = m_Options.Y2SeriesStyle
            ' The Y2 type is stored even for chart types without a second series; it is read only
            ' by routines that call SetY2Series.
            ChartOptions(ChartType).Y2Series.Type = m_Options.Y2SeriesType
            ChartOptions(ChartType).Y2Series.Labels.bShow = m_Options.Y2SeriesLabelShow
            ChartOptions(ChartType).Y2Series.Labels.BackColor.R = m_Options.Y2SeriesLabelBackColor.R
            ChartOptions(ChartType).Y2Series.Labels.BackColor.G = m_Options.Y2SeriesLabelBackColor.G
            ChartOptions(ChartType).Y2Series.Labels.BackColor.B = m_Options.Y2SeriesLabelBackColor.B
            ChartOptions(ChartType).Y2Series.Labels.BorderColor.R = m_Options.Y2SeriesLabelBorderColor.R
            ChartOptions(ChartType).Y2Series.Labels.BorderColor.G = m_Options.Y2SeriesLabelBorderColor.G
            ChartOptions(ChartType).Y2Series.Labels.BorderColor.B = m_Options.Y2SeriesLabelBorderColor.B
            ChartOptions(ChartType).Y2Series.Labels.ForeColor.R = m_Options.Y2SeriesLabelForeColor.R
            ChartOptions(ChartType).Y2Series.Labels.ForeColor.G = m_Options.Y2SeriesLabelForeColor.G
            ChartOptions(ChartType).Y2Series.Labels.ForeColor.B = m_Options.Y2SeriesLabelForeColor.B
            ChartOptions(ChartType).Y2Series.Labels.bSmartStyle = m_Options.Y2SeriesLabelSmartStyle
            ChartOptions(ChartType).Y2Series.Labels.Font = m_Options.Y2SeriesLabelFont
            ChartOptions(ChartType).Y2Series.Labels.iAngle = m_Options.Y2SeriesLabelAngle
            ChartOptions(ChartType).Y2Series.Labels.sFormat = m_Options.Y2SeriesLabelFormat
            ChartOptions(ChartType).Y2Series.Markers.Color.R = m_Options.Y2SeriesMarkerForeColor.R
            ChartOptions(ChartType).Y2Series.Markers.Color.G = m_Options.Y2SeriesMarkerForeColor.G
            ChartOptions(ChartType).Y2Series.Markers.Color.B = m_Options.Y2SeriesMarkerForeColor.B
            ChartOptions(ChartType).Y2Series.Markers.BorderColor.R = m_Options.Y2SeriesMarkerBorderColor.R
            ChartOptions(ChartType).Y2Series.Markers.BorderColor.G = m_Options.Y2SeriesMarkerBorderColor.G
            ChartOptions(ChartType).Y2Series.Markers.BorderColor.B = m_Options.Y2SeriesMarkerBorderColor.B
            ChartOptions(ChartType).Y2Series.Markers.iBorderWidth = m_Options.Y2SeriesMarkerBorderWidth
            ChartOptions(ChartType).Y2Series.Markers.iSize = m_Options.Y2SeriesMarkerSize
            ChartOptions(ChartType).Y2Series.Markers.Style = m_Options.Y2SeriesMarkerStyle

            'update chart
            Select Case ChartType
                ' Redraws with the same dispatch as frmCharts_Load, so the new options take effect
                ' at once. Any new chart type must be added here as well.
                Case CHtype.RawData
                    Call RawDataChart()
                Case CHtype.TypicalDay
                    Call TypicalDayChart()
                Case CHtype.MonthlyDistribution
                    Call MonthlyDistributionChart()
                Case CHtype.DataColumn
                    Call DataColumnChart()
                Case CHtype.Weibull
                    Call WeibullChart()
                Case CHtype.Rayleigh
                    Call RayleighChart()
                Case CHtype.Working
                    Call WorkingChart()
                Case Else
                    'do nothing
            End Select

        Catch ex As Exception
            ' Errors from copying or redrawing are reported together under one message.
            Call IssueErrorMessage("Error assigning chart options." & vbCrLf & ex.Message)
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Passing True shows the print dialog before printing, so the user can pick a printer or
        ' cancel.
        Chart1.Printing.Print(True)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim SFD As New SaveFileDialog
        ' Six filter entries. The file name's ending, not the selected filter, decides the image
        ' format below.
        SFD.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|EMF (*.emf)|*.emf|PNG (*.png)|*.png|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif"
        ' FilterIndex is one-based, so 2 preselects the JPEG entry.
        SFD.FilterIndex = 2
        SFD.RestoreDirectory = True

        Dim sFile As String = String.Empty
        If SFD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            sFile = SFD.FileName
            'bitmap
            Dim imgFormat As DataVisualization.Charting.ChartImageFormat = DataVisualization.Charting.ChartImageFormat.Bmp
            ' EndsWith here is case-sensitive, so a name ending in "JPG" matches none of the
            ' branches and reaches the warning.
            If sFile.EndsWith("bmp") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Bmp
                'jpeg
            ElseIf sFile.EndsWith("jpg") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Jpeg
                'windows metafile
            ElseIf sFile.EndsWith("emf") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Emf
                'graphics interchange format (animated)
            ElseIf sFile.EndsWith("gif") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Gif
                'portable network graphics
            ElseIf sFile.EndsWith("png") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Png
                'tagged image file
            ElseIf sFile.EndsWith("tif") Then
                imgFormat = DataVisualization.Charting.ChartImageFormat.Tiff
            Else
                ' Nothing is written when the extension is not one of the six lower-case endings
                ' checked above.
                Call MessageBox.Show("Unknown file format. Cannot save", "WindRose PRO", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Writes the chart as it is currently drawn, including any zoom and the annotation, in
            ' the format chosen from the extension.
            Chart1.SaveImage(sFile, imgFormat)
        End If

    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click

        'copie grafico into MyStreamUno MyStream
        Dim MyStream As New System.IO.MemoryStream
        ' The chart is rendered as a bitmap into memory, not to disk. The stream is not closed,
        ' because a Bitmap built from a stream needs that stream to stay open for the image's
        ' lifetime.
        Chart1.SaveImage(MyStream, System.Drawing.Imaging.ImageFormat.Bmp)
        'porta MyStream into unoBitmap and copies it into clipboard
        Dim bmp As New Bitmap(MyStream)
        ' Puts the bitmap on the clipboard. Since no second argument is given, the data is not
        ' kept on the clipboard after the application exits.
        Clipboard.SetDataObject(bmp)

    End Sub

End Class
