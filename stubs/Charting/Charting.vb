' STAND-IN for Microsoft's chart control (System.Windows.Forms.DataVisualization.Charting), whose
' Mono assembly is an empty shell. It offers only the types and members that the program calls,
' with the enums' members and values as Microsoft documents them, and draws plainly with GDI+:
' the titles, the chart area with its axes, grids and ranges, each series as its chart type asks
' (points, lines, columns, candlesticks), the legend and the annotations.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        FastPoint = 1
        Bubble = 2
        Line = 3
        Spline = 4
        StepLine = 5
        FastLine = 6
        Bar = 7
        StackedBar = 8
        StackedBar100 = 9
        Column = 10
        StackedColumn = 11
        StackedColumn100 = 12
        Area = 13
        SplineArea = 14
        StackedArea = 15
        StackedArea100 = 16
        Pie = 17
        Doughnut = 18
        Stock = 19
        Candlestick = 20
        Range = 21
        SplineRange = 22
        RangeBar = 23
        RangeColumn = 24
        Radar = 25
        Polar = 26
        ErrorBar = 27
        BoxPlot = 28
        Renko = 29
        ThreeLineBreak = 30
        Kagi = 31
        PointAndFigure = 32
        Funnel = 33
        Pyramid = 34
    End Enum

    Public Enum ChartDashStyle
        NotSet = 0
        Dash = 1
        DashDot = 2
        DashDotDot = 3
        Dot = 4
        Solid = 5
    End Enum

    Public Enum MarkerStyle
        None = 0
        Square = 1
        Circle = 2
        Diamond = 3
        Triangle = 4
        Cross = 5
        Star4 = 6
        Star5 = 7
        Star6 = 8
        Star10 = 9
    End Enum

    Public Enum Docking
        Top = 0
        Right = 1
        Bottom = 2
        Left = 3
    End Enum

    Public Enum LegendStyle
        Column = 0
        Row = 1
        Table = 2
    End Enum

    Public Enum TextStyle
        [Default] = 0
        Shadow = 1
        Emboss = 2
        Embed = 3
        Frame = 4
    End Enum

    Public Enum ChartImageFormat
        Jpeg = 0
        Png = 1
        Bmp = 2
        Tiff = 3
        Gif = 4
        Emf = 5
        EmfDual = 6
        EmfPlus = 7
    End Enum

    Public Enum IntervalAutoMode
        FixedCount = 0
        VariableCount = 1
    End Enum

    <Flags>
    Public Enum LabelAutoFitStyles
        None = 0
        IncreaseFont = 1
        DecreaseFont = 2
        OffsetLabels = 4
        LabelsAngleStep30 = 8
        LabelsAngleStep45 = 16
        LabelsAngleStep90 = 32
        WordWrap = 64
        StaggeredLabels = 128
    End Enum

    Public Enum AxisType
        Primary = 0
        Secondary = 1
    End Enum

    Public Enum ChartValueType
        Auto = 0
        [Double] = 1
        [Single] = 2
        Int32 = 3
        Int64 = 4
        UInt32 = 5
        UInt64 = 6
        [String] = 7
        DateTime = 8
        [Date] = 9
        Time = 10
        DateTimeOffset = 11
    End Enum

    ''' <summary>An element of the chart found by its name in its collection.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = String.Empty
    End Class

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        ''' <summary>
        ''' A name that no element has makes First throw InvalidOperationException in this stub,
        ''' where the library's indexer throws ArgumentException. Adding two elements with the same
        ''' name is also not checked here, while the library rejects the second with
        ''' ArgumentException.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return Me.First(Function(x) x.Name = name)
            End Get
        End Property
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
    End Class

    Public Class AnnotationCollection
        Inherits Collection(Of Annotation)
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim oSeries As New Series With {.Name = name}
            Add(oSeries)
            Return oSeries
        End Function
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LineWidth As Integer = 1
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class LabelStyle
        ''' <summary>
        ''' Angle and IsEndLabelVisible are stored but never read by this stub's drawing, so axis
        ''' labels always lie horizontal, unlike the library, which rotates them by Angle.
        ''' </summary>
        Public Property Angle As Integer
        Public Property Enabled As Boolean = True
        Public Property Format As String = String.Empty
        Public Property IsEndLabelVisible As Boolean = True
    End Class

    Public Class CustomLabel
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String
    End Class

    Public Class CustomLabelsCollection
        Inherits Collection(Of CustomLabel)

        Public Overloads Function Add(fromPosition As Double, toPosition As Double, text As String) As CustomLabel
            Dim oLabel As New CustomLabel With {.FromPosition = fromPosition, .ToPosition = toPosition, .Text = text}
            Add(oLabel)
            Return oLabel
        End Function
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
    End Class

    Public Class Axis
        ''' <summary>NaN means the range is taken from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IsLogarithmic As Boolean
        Public Property IsMarginVisible As Boolean = True
        Public Property ScaleView As New AxisScaleView
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property Title As String = String.Empty
        Public Property TitleFont As Font = New Font("Microsoft Sans Serif", 8)
        Public Property TitleForeColor As Color = Color.Black
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        Public Property LabelStyle As New LabelStyle
        Public Property CustomLabels As New CustomLabelsCollection
        ''' <summary>
        ''' Only the major grid is drawn in this stub, and only on the X and primary Y axes, using
        ''' its Enabled, LineColor, LineWidth and LineDashStyle. A grid's own Interval, the minor
        ''' grids and both tick marks are never drawn, while the library honours a grid's Interval
        ''' and draws major tick marks by default.
        ''' </summary>
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        Public Property MajorTickMark As New TickMark
        Public Property MinorTickMark As New TickMark With {.Enabled = False}
    End Class

    Public Class Cursor
        ''' <summary>
        ''' Neither flag has any effect in this stub: no cursor line or range selection is drawn and
        ''' no mouse input is handled, and AxisScaleView does not zoom, whereas the library shows a
        ''' cursor and lets the user select and zoom when these are set.
        ''' </summary>
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property AxisY2 As New Axis
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property CursorX As New Cursor
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property AxisLabel As String = String.Empty

        Public Sub New()
            YValues = {0.0}
        End Sub

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub

        Public Sub New(xValue As Double, yValues As Double())
            Me.XValue = xValue
            Me.YValues = yValues
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            Dim oPoint As New DataPoint(0, CDbl(yValue))
            If TypeOf xValue Is String Then oPoint.AxisLabel = CStr(xValue) Else oPoint.XValue = CDbl(xValue)
            Add(oPoint)
            Return Count - 1
        End Function

        Public Function AddY(yValue As Object) As Integer
            Add(New DataPoint(Count + 1, CDbl(yValue)))
            Return Count - 1
        End Function

        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Clear()
            Dim oYs As New List(Of Object)
            For Each y As Object In yValues
                oYs.Add(y)
            Next
            Dim i As Integer = 0
            For Each x As Object In xValues
                AddXY(x, oYs(i))
                i += 1
            Next
        End Sub
    End Class

    Public Class SmartLabelStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class Series
        Inherits ChartNamedElement
        ''' <summary>
        ''' This stub never reads ChartArea: every series with points is drawn in the first chart
        ''' area, whereas the library places each series in the area of that name.
        ''' </summary>
        Public Property ChartArea As String = String.Empty
        Public Property Legend As String = String.Empty
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property YAxisType As AxisType
        Public Property XValueType As ChartValueType
        Public Property IsXValueIndexed As Boolean
        Public Property ShadowOffset As Integer
        Public Property SmartLabelStyle As New SmartLabelStyle
        Public Property Points As New DataPointCollection
        ''' <summary>
        ''' The library leaves a series' Color empty and takes it from the chart's palette, so each
        ''' series gets its own color. Here every series without an explicit color is SteelBlue, so
        ''' such series look alike in both the plot and the legend.
        ''' </summary>
        Public Property Color As Color = Color.SteelBlue
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelAngle As Integer
        Public Property LabelBackColor As Color = Color.Empty
        Public Property LabelBorderColor As Color = Color.Empty
        Public Property LabelForeColor As Color = Color.Black
        Public Property LabelFormat As String = String.Empty
        Public Property MarkerColor As Color = Color.Empty
        Public Property MarkerBorderColor As Color = Color.Empty
        Public Property MarkerBorderWidth As Integer = 1
        Public Property MarkerSize As Integer = 5
        Public Property MarkerStyle As MarkerStyle

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property IsTextAutoFit As Boolean = True
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property Docking As Docking = Docking.Right
        Public Property IsDockedInsideChartArea As Boolean
        Public Property DockedToChartArea As String = String.Empty
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property ShadowOffset As Integer
        Public Property ShadowColor As Color = Color.Gray
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property Title As String = String.Empty
        Public Property TitleFont As Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Public Property TitleForeColor As Color = Color.Black
        Public Property TitleBackColor As Color = Color.Empty
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = String.Empty
        Public Property Visible As Boolean = True
        Public Property ToolTip As String = String.Empty
        Public Property ForeColor As Color = Color.Black
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font = New Font("Microsoft Sans Serif", 10)
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property TextStyle As TextStyle
        Public Property DockedToChartArea As String = String.Empty
        Public Property Docking As Docking = Docking.Top
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property DockingOffset As Integer

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public MustInherit Class Annotation
        Inherits ChartNamedElement
        Public Property Text As String = String.Empty
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        ''' <summary>Position of the annotation, in percent of the chart's size.</summary>
        Public Property AnchorX As Double
        Public Property AnchorY As Double
        Public Property ClipToChartArea As String = String.Empty
        Public Property AllowMoving As Boolean
        Public Property AllowAnchorMoving As Boolean
        Public Property AllowSelecting As Boolean
    End Class

    Public Class RectangleAnnotation
        Inherits Annotation
    End Class

    Public Class PrintingManager
        Private ReadOnly m_Chart As Chart

        Friend Sub New(oChart As Chart)
            m_Chart = oChart
        End Sub

        ''' <summary>Prints the chart on one page through System.Drawing's printing.</summary>
        Public Sub Print(showPrintDialog As Boolean)
            Using oDoc As New PrintDocument()
                AddHandler oDoc.PrintPage, Sub(sender, e)
                                               m_Chart.Draw(e.Graphics, e.MarginBounds)
                                               e.HasMorePages = False
                                           End Sub
                If showPrintDialog Then
                    Using oDialog As New PrintDialog With {.Document = oDoc}
                        If oDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                    End Using
                End If
                oDoc.Print()
            End Using
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Legends As New LegendCollection
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property Annotations As New AnnotationCollection
        Public Property BorderlineColor As Color = Color.Empty
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            Printing = New PrintingManager(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Writes the drawing of the chart in the format asked (EMF, which GDI+ here can't
        ''' write, as PNG).</summary>
        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using oStream As New FileStream(imageFileName, FileMode.Create)
                SaveImage(oStream, ImageFormatOf(format))
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ImageFormat)
            Using bmChart As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(bmChart)
                    Draw(g, New Rectangle(0, 0, bmChart.Width, bmChart.Height))
                End Using
                bmChart.Save(imageStream, format)
            End Using
        End Sub

        Private Shared Function ImageFormatOf(format As ChartImageFormat) As ImageFormat
            Select Case format
                Case ChartImageFormat.Jpeg : Return ImageFormat.Jpeg
                Case ChartImageFormat.Bmp : Return ImageFormat.Bmp
                Case ChartImageFormat.Tiff : Return ImageFormat.Tiff
                Case ChartImageFormat.Gif : Return ImageFormat.Gif
                Case Else : Return ImageFormat.Png
            End Select
        End Function

        ''' <summary>Draws the whole chart in the rectangle.</summary>
        Friend Sub Draw(g As Graphics, rcBounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillRectangle(New SolidBrush(BackColor), rcBounds)
            If Not BorderlineColor.IsEmpty Then g.DrawRectangle(New Pen(BorderlineColor), rcBounds.X, rcBounds.Y, rcBounds.Width - 1, rcBounds.Height - 1)

            Dim rcFree As Rectangle = Rectangle.Inflate(rcBounds, -8, -8)
            For Each oTitle As Title In Titles.Where(Function(x) x.Visible AndAlso x.Text <> String.Empty)
                rcFree = DrawTitle(g, oTitle, rcFree)
            Next
            For Each oLegend As Legend In Legends.Where(Function(x) x.Enabled)
                rcFree = DrawLegend(g, oLegend, rcFree)
            Next
            ' Only the first chart area is drawn, filling all the space the titles and legends
            ' leave. The library draws every chart area in the collection.
            If ChartAreas.Count > 0 Then DrawArea(g, ChartAreas(0), rcFree)
            For Each oAnnotation As Annotation In Annotations
                Dim szText As SizeF = g.MeasureString(oAnnotation.Text, oAnnotation.Font)
                Dim rcText As New RectangleF(CSng(rcBounds.X + rcBounds.Width * oAnnotation.AnchorX / 100 - szText.Width / 2),
                                             CSng(rcBounds.Y + rcBounds.Height * oAnnotation.AnchorY / 100 - szText.Height / 2), szText.Width, szText.Height)
                If Not oAnnotation.BackColor.IsEmpty Then g.FillRectangle(New SolidBrush(oAnnotation.BackColor), rcText)
                ' AllowMoving, AllowAnchorMoving, AllowSelecting and ClipToChartArea are not acted
                ' on in this stub, so annotations can't be dragged or selected with the mouse as
                ' the library allows when those flags are set.
                g.DrawRectangle(Pens.Black, rcText.X, rcText.Y, rcText.Width, rcText.Height)
                g.DrawString(oAnnotation.Text, oAnnotation.Font, New SolidBrush(oAnnotation.ForeColor), rcText.Location)
            Next
        End Sub

        Private Function DrawTitle(g As Graphics, oTitle As Title, rcFree As Rectangle) As Rectangle
            Dim szText As SizeF = g.MeasureString(oTitle.Text, oTitle.Font, rcFree.Width)
            Dim iHeight As Integer = CInt(szText.Height) + 4
            Dim rcTitle As Rectangle
            ' Only Bottom docking is told apart here; Left and Right are laid out as Top. The text
            ' is always centred, because Alignment, TextStyle, DockingOffset and DockedToChartArea
            ' are not read, whereas the library docks titles on all four sides and aligns them by
            ' Alignment.
            If oTitle.Docking = Docking.Bottom Then
                rcTitle = New Rectangle(rcFree.X, rcFree.Bottom - iHeight, rcFree.Width, iHeight)
                rcFree.Height -= iHeight
            Else
                rcTitle = New Rectangle(rcFree.X, rcFree.Y, rcFree.Width, iHeight)
                rcFree.Y += iHeight
                rcFree.Height -= iHeight
            End If
            Dim x As Single = rcTitle.X + (rcTitle.Width - szText.Width) / 2
            Dim rcText As New RectangleF(x, rcTitle.Y + 2, szText.Width, szText.Height)
            If Not oTitle.BackColor.IsEmpty Then g.FillRectangle(New SolidBrush(oTitle.BackColor), rcText)
            If Not oTitle.BorderColor.IsEmpty Then g.DrawRectangle(New Pen(oTitle.BorderColor, oTitle.BorderWidth), rcText.X, rcText.Y, rcText.Width, rcText.Height)
            g.DrawString(oTitle.Text, oTitle.Font, New SolidBrush(oTitle.ForeColor), rcText)
            Return rcFree
        End Function

        Private Function DrawLegend(g As Graphics, oLegend As Legend, rcFree As Rectangle) As Rectangle
            Dim oEntries As List(Of Series) = Series.Where(Function(s) s.Legend = String.Empty OrElse s.Legend = oLegend.Name).ToList()
            If oEntries.Count = 0 Then Return rcFree
            Dim iRow As Integer = CInt(g.MeasureString("O", oLegend.Font).Height) + 2
            Dim iWidth As Integer = CInt(Math.Max(g.MeasureString(oLegend.Title, oLegend.TitleFont).Width,
                                                  oEntries.Max(Function(s) g.MeasureString(s.Name, oLegend.Font).Width))) + iRow + 12
            Dim iHeight As Integer = iRow * (oEntries.Count + If(oLegend.Title = String.Empty, 0, 1)) + 6
            Dim rcLegend As Rectangle
            ' Each legend is always drawn as one column of entries outside the plot. LegendStyle,
            ' IsDockedInsideChartArea, DockedToChartArea, IsTextAutoFit and TitleBackColor are not
            ' read, while the library honours them, for example docking a legend inside an area.
            Select Case oLegend.Docking
                Case Docking.Left
                    rcLegend = New Rectangle(rcFree.X, rcFree.Y, iWidth, iHeight)
                    rcFree = New Rectangle(rcFree.X + iWidth + 4, rcFree.Y, rcFree.Width - iWidth - 4, rcFree.Height)
                Case Docking.Top
                    rcLegend = New Rectangle(rcFree.X + (rcFree.Width - iWidth) \ 2, rcFree.Y, iWidth, iHeight)
                    rcFree = New Rectangle(rcFree.X, rcFree.Y + iHeight + 4, rcFree.Width, rcFree.Height - iHeight - 4)
                Case Docking.Bottom
                    rcLegend = New Rectangle(rcFree.X + (rcFree.Width - iWidth) \ 2, rcFree.Bottom - iHeight, iWidth, iHeight)
                    rcFree = New Rectangle(rcFree.X, rcFree.Y, rcFree.Width, rcFree.Height - iHeight - 4)
                Case Else
                    rcLegend = New Rectangle(rcFree.Right - iWidth, rcFree.Y, iWidth, iHeight)
                    rcFree = New Rectangle(rcFree.X, rcFree.Y, rcFree.Width - iWidth - 4, rcFree.Height)
            End Select
            If oLegend.ShadowOffset > 0 Then g.FillRectangle(New SolidBrush(oLegend.ShadowColor), rcLegend.X + oLegend.ShadowOffset, rcLegend.Y + oLegend.ShadowOffset, rcLegend.Width, rcLegend.Height)
            g.FillRectangle(New SolidBrush(oLegend.BackColor), rcLegend)
            If Not oLegend.BorderColor.IsEmpty Then g.DrawRectangle(New Pen(oLegend.BorderColor, oLegend.BorderWidth), rcLegend)
            Dim y As Integer = rcLegend.Y + 3
            If oLegend.Title <> String.Empty Then
                g.DrawString(oLegend.Title, oLegend.TitleFont, New SolidBrush(oLegend.TitleForeColor), rcLegend.X + 4, y)
                y += iRow
            End If
            For Each oSeries As Series In oEntries
                g.FillRectangle(New SolidBrush(oSeries.Color), rcLegend.X + 4, y + 2, iRow - 4, iRow - 4)
                g.DrawString(oSeries.Name, oLegend.Font, Brushes.Black, rcLegend.X + iRow + 4, y)
                y += iRow
            Next
            Return rcFree
        End Function

        ''' <summary>The data range of an axis, or the range the axis sets.</summary>
        Private Shared Sub GetRange(oAxis As Axis, oValues As IEnumerable(Of Double), ByRef dMin As Double, ByRef dMax As Double)
            Dim oList As List(Of Double) = oValues.Where(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)).ToList()
            dMin = If(oList.Count > 0, oList.Min(), 0)
            dMax = If(oList.Count > 0, oList.Max(), 1)
            If Not Double.IsNaN(oAxis.Minimum) Then dMin = oAxis.Minimum
            If Not Double.IsNaN(oAxis.Maximum) Then dMax = oAxis.Maximum
            If dMax <= dMin Then dMax = dMin + 1
        End Sub

        Private Sub DrawArea(g As Graphics, oArea As ChartArea, rcFree As Rectangle)
            Dim oShown As List(Of Series) = Series.Where(Function(s) s.Points.Count > 0).ToList()
            Dim XOf = Function(s As Series, i As Integer) If(s.IsXValueIndexed OrElse s.Points(i).XValue = 0 AndAlso s.Points(i).AxisLabel <> String.Empty, i + 1.0, s.Points(i).XValue)

            Dim dXMin, dXMax, dYMin, dYMax, dY2Min, dY2Max As Double
            GetRange(oArea.AxisX, oShown.SelectMany(Function(s) Enumerable.Range(0, s.Points.Count).Select(Function(i) XOf(s, i))), dXMin, dXMax)
            If oShown.Any(Function(s) s.IsXValueIndexed OrElse s.ChartType = SeriesChartType.Column OrElse s.ChartType = SeriesChartType.StackedColumn OrElse s.ChartType = SeriesChartType.Candlestick) AndAlso Double.IsNaN(oArea.AxisX.Minimum) Then
                dXMin -= 0.5 : dXMax += 0.5
            End If
            GetRange(oArea.AxisY, oShown.Where(Function(s) s.YAxisType = AxisType.Primary).SelectMany(Function(s) StackedValues(s)), dYMin, dYMax)
            GetRange(oArea.AxisY2, oShown.Where(Function(s) s.YAxisType = AxisType.Secondary).SelectMany(Function(s) StackedValues(s)), dY2Min, dY2Max)
            If Double.IsNaN(oArea.AxisY.Minimum) AndAlso dYMin > 0 Then dYMin = 0

            Dim fntLabels As New Font("Microsoft Sans Serif", 8)
            Dim iLabelHeight As Integer = CInt(g.MeasureString("0", fntLabels).Height)
            Dim rcPlot As New Rectangle(rcFree.X + 60, rcFree.Y + 10, rcFree.Width - 120, rcFree.Height - 20 - 3 * iLabelHeight)
            If rcPlot.Width < 10 OrElse rcPlot.Height < 10 Then Exit Sub
            g.FillRectangle(New SolidBrush(oArea.BackColor), rcPlot)

            Dim Px = Function(x As Double) CSng(rcPlot.X + (Scaled(oArea.AxisX, x) - Scaled(oArea.AxisX, dXMin)) / (Scaled(oArea.AxisX, dXMax) - Scaled(oArea.AxisX, dXMin)) * rcPlot.Width)
            Dim Py = Function(y As Double, bSecondary As Boolean) If(bSecondary,
                CSng(rcPlot.Bottom - (Scaled(oArea.AxisY2, y) - Scaled(oArea.AxisY2, dY2Min)) / (Scaled(oArea.AxisY2, dY2Max) - Scaled(oArea.AxisY2, dY2Min)) * rcPlot.Height),
                CSng(rcPlot.Bottom - (Scaled(oArea.AxisY, y) - Scaled(oArea.AxisY, dYMin)) / (Scaled(oArea.AxisY, dYMax) - Scaled(oArea.AxisY, dYMin)) * rcPlot.Height))

            ' grids, ticks and labels of the axes
            For Each x As Double In Ticks(oArea.AxisX, dXMin, dXMax)
                Dim px1 As Single = Px(x)
                If oArea.AxisX.MajorGrid.Enabled Then g.DrawLine(PenOf(oArea.AxisX.MajorGrid), px1, rcPlot.Y, px1, rcPlot.Bottom)
                If oArea.AxisX.LabelStyle.Enabled AndAlso oArea.AxisX.CustomLabels.Count = 0 Then
                    Dim sLabel As String = x.ToString(oArea.AxisX.LabelStyle.Format)
                    Dim oIndexed As Series = oShown.FirstOrDefault(Function(s) Math.Abs(x - Math.Round(x)) < 0.000001 AndAlso x >= 1 AndAlso x <= s.Points.Count AndAlso s.Points(CInt(x) - 1).AxisLabel <> String.Empty)
                    If oIndexed IsNot Nothing Then sLabel = oIndexed.Points(CInt(x) - 1).AxisLabel
                    g.DrawString(sLabel, fntLabels, Brushes.Black, px1 - g.MeasureString(sLabel, fntLabels).Width / 2, rcPlot.Bottom + 2)
                End If
            Next
            For Each oLabel As CustomLabel In oArea.AxisX.CustomLabels
                Dim px1 As Single = Px((oLabel.FromPosition + oLabel.ToPosition) / 2)
                g.DrawString(oLabel.Text, fntLabels, Brushes.Black, px1 - g.MeasureString(oLabel.Text, fntLabels).Width / 2, rcPlot.Bottom + 2)
            Next
            For Each y As Double In Ticks(oArea.AxisY, dYMin, dYMax)
                Dim py1 As Single = Py(y, False)
                If oArea.AxisY.MajorGrid.Enabled Then g.DrawLine(PenOf(oArea.AxisY.MajorGrid), rcPlot.X, py1, rcPlot.Right, py1)
                If oArea.AxisY.LabelStyle.Enabled Then
                    Dim sLabel As String = y.ToString(oArea.AxisY.LabelStyle.Format)
                    g.DrawString(sLabel, fntLabels, Brushes.Black, rcPlot.X - g.MeasureString(sLabel, fntLabels).Width - 2, py1 - iLabelHeight / 2)
                End If
            Next
            Dim bY2 As Boolean = oShown.Any(Function(s) s.YAxisType = AxisType.Secondary)
            If bY2 Then
                For Each y As Double In Ticks(oArea.AxisY2, dY2Min, dY2Max)
                    Dim sLabel As String = y.ToString(oArea.AxisY2.LabelStyle.Format)
                    g.DrawString(sLabel, fntLabels, Brushes.Black, rcPlot.Right + 2, Py(y, True) - iLabelHeight / 2)
                Next
            End If
            g.DrawRectangle(New Pen(oArea.BorderColor), rcPlot)
            g.DrawLine(New Pen(oArea.AxisX.LineColor, oArea.AxisX.LineWidth), rcPlot.X, rcPlot.Bottom, rcPlot.Right, rcPlot.Bottom)
            g.DrawLine(New Pen(oArea.AxisY.LineColor, oArea.AxisY.LineWidth), rcPlot.X, rcPlot.Y, rcPlot.X, rcPlot.Bottom)
            If oArea.AxisX.Title <> String.Empty Then
                Dim sz As SizeF = g.MeasureString(oArea.AxisX.Title, oArea.AxisX.TitleFont)
                g.DrawString(oArea.AxisX.Title, oArea.AxisX.TitleFont, New SolidBrush(oArea.AxisX.TitleForeColor), rcPlot.X + (rcPlot.Width - sz.Width) / 2, rcPlot.Bottom + iLabelHeight + 4)
            End If
            For Each oAxis As Axis In {oArea.AxisY, oArea.AxisY2}
                If oAxis.Title = String.Empty OrElse (oAxis Is oArea.AxisY2 AndAlso Not bY2) Then Continue For
                Dim sz As SizeF = g.MeasureString(oAxis.Title, oAxis.TitleFont)
                Dim st = g.Save()
                g.TranslateTransform(If(oAxis Is oArea.AxisY, rcPlot.X - 58, rcPlot.Right + 42), rcPlot.Y + (rcPlot.Height + sz.Width) / 2)
                g.RotateTransform(-90)
                g.DrawString(oAxis.Title, oAxis.TitleFont, New SolidBrush(oAxis.TitleForeColor), 0, 0)
                g.Restore(st)
            Next

            ' the series
            Dim gClip As Region = g.Clip
            g.SetClip(rcPlot)
            Dim iColumns As Integer = Math.Max(1, oShown.Where(Function(s) s.ChartType = SeriesChartType.Column).Count)
            Dim iColumn As Integer = 0
            Dim dStack As New Dictionary(Of Double, Double)
            For Each oSeries As Series In oShown
                Dim bSecondary As Boolean = oSeries.YAxisType = AxisType.Secondary
                Dim oPen As New Pen(oSeries.Color, Math.Max(1, oSeries.BorderWidth)) With {.DashStyle = DashOf(oSeries.BorderDashStyle)}
                Dim oPoints As New List(Of PointF)
                Dim sWidth As Single = CSng(rcPlot.Width / Math.Max(1, dXMax - dXMin) * 0.8)
                For i As Integer = 0 To oSeries.Points.Count - 1
                    Dim x As Double = XOf(oSeries, i)
                    Dim ys() As Double = oSeries.Points(i).YValues
                    Select Case oSeries.ChartType
                        ' Bar is drawn here as vertical columns, sharing slots with Column series,
                        ' whereas the library draws Bar as horizontal bars with the axes swapped.
                        ' StackedBar and the 100% and range types are not listed, so they fall to
                        ' the Case Else line drawing.
                        Case SeriesChartType.Column, SeriesChartType.Bar
                            Dim w As Single = sWidth / iColumns
                            Dim x0 As Single = Px(x) - sWidth / 2 + iColumn * w
                            Dim y0 As Single = Py(Math.Max(0, If(bSecondary, dY2Min, dYMin)), bSecondary)
                            Dim y1 As Single = Py(ys(0), bSecondary)
                            g.FillRectangle(New SolidBrush(oSeries.Color), x0, Math.Min(y0, y1), w, Math.Abs(y0 - y1))
                        Case SeriesChartType.StackedColumn
                            Dim dBase As Double = If(dStack.ContainsKey(x), dStack(x), 0)
                            dStack(x) = dBase + ys(0)
                            Dim y0 As Single = Py(dBase, bSecondary)
                            Dim y1 As Single = Py(dBase + ys(0), bSecondary)
                            g.FillRectangle(New SolidBrush(oSeries.Color), Px(x) - sWidth / 2, Math.Min(y0, y1), sWidth, Math.Abs(y0 - y1))
                        Case SeriesChartType.Candlestick, SeriesChartType.Stock
                            g.DrawLine(New Pen(oSeries.Color), Px(x), Py(ys(0), bSecondary), Px(x), Py(ys(Math.Min(1, ys.Length - 1)), bSecondary))
                            If ys.Length >= 4 Then
                                Dim y2 As Single = Py(ys(2), bSecondary), y3 As Single = Py(ys(3), bSecondary)
                                g.FillRectangle(New SolidBrush(oSeries.Color), Px(x) - sWidth / 4, Math.Min(y2, y3), sWidth / 2, Math.Abs(y2 - y3))
                            End If
                        ' Every other chart type, Area, Pie, Doughnut, StepLine and Range among
                        ' them, becomes a polyline through each point's first Y value (Spline a
                        ' curve; Point and FastPoint markers only), not the filled areas, steps or
                        ' slices the library draws.
                        Case Else
                            oPoints.Add(New PointF(Px(x), Py(ys(0), bSecondary)))
                    End Select
                    If oSeries.IsValueShownAsLabel Then
                        g.DrawString(ys(0).ToString(oSeries.LabelFormat), oSeries.Font, New SolidBrush(oSeries.LabelForeColor), Px(x), Py(ys(0), bSecondary) - iLabelHeight)
                    End If
                Next
                If oSeries.ChartType = SeriesChartType.Column Then iColumn += 1
                Dim bMarkers As Boolean = oSeries.MarkerStyle <> MarkerStyle.None OrElse oSeries.ChartType = SeriesChartType.Point OrElse oSeries.ChartType = SeriesChartType.FastPoint
                If oPoints.Count > 1 AndAlso oSeries.ChartType <> SeriesChartType.Point AndAlso oSeries.ChartType <> SeriesChartType.FastPoint Then
                    If oSeries.ChartType = SeriesChartType.Spline Then g.DrawCurve(oPen, oPoints.ToArray()) Else g.DrawLines(oPen, oPoints.ToArray())
                End If
                If bMarkers Then
                    Dim iSize As Integer = Math.Max(2, oSeries.MarkerSize)
                    Dim oBrush As New SolidBrush(If(oSeries.MarkerColor.IsEmpty, oSeries.Color, oSeries.MarkerColor))
                    For Each p As PointF In oPoints
                        ' Only Square and Cross give square markers here; Diamond, Triangle and
                        ' the stars are drawn as circles. MarkerBorderColor and MarkerBorderWidth
                        ' are not read, unlike the library, which draws each MarkerStyle in its
                        ' own shape with its border.
                        If oSeries.MarkerStyle = MarkerStyle.Square OrElse oSeries.MarkerStyle = MarkerStyle.Cross Then
                            g.FillRectangle(oBrush, p.X - iSize / 2.0F, p.Y - iSize / 2.0F, iSize, iSize)
                        Else
                            g.FillEllipse(oBrush, p.X - iSize / 2.0F, p.Y - iSize / 2.0F, iSize, iSize)
                        End If
                    Next
                End If
            Next
            g.Clip = gClip
        End Sub

        ''' <summary>The values a series spans on its Y axis: every Y value, and the stacked tops of
        ''' stacked columns.</summary>
        Private Function StackedValues(oSeries As Series) As IEnumerable(Of Double)
            If oSeries.ChartType <> SeriesChartType.StackedColumn Then Return oSeries.Points.SelectMany(Function(p) p.YValues)
            Dim oTops As New List(Of Double) From {0}
            For i As Integer = 0 To oSeries.Points.Count - 1
                Dim dTop As Double = 0
                For Each oStacked As Series In Series.Where(Function(s) s.ChartType = SeriesChartType.StackedColumn AndAlso i < s.Points.Count)
                    dTop += oStacked.Points(i).YValues(0)
                    If oStacked Is oSeries Then Exit For
                Next
                oTops.Add(dTop)
            Next
            Return oTops
        End Function

        Private Shared Function Scaled(oAxis As Axis, v As Double) As Double
            If oAxis.IsLogarithmic Then Return Math.Log10(Math.Max(v, 0.000000001))
            Return v
        End Function

        ''' <summary>The positions of the major ticks: every Interval from the minimum (plus
        ''' IntervalOffset), or about five steps of a round size.</summary>
        Private Shared Function Ticks(oAxis As Axis, dMin As Double, dMax As Double) As List(Of Double)
            Dim oTicks As New List(Of Double)
            If oAxis.IsLogarithmic Then
                For e As Integer = CInt(Math.Floor(Math.Log10(Math.Max(dMin, 0.000000001)))) To CInt(Math.Ceiling(Math.Log10(Math.Max(dMax, 0.000000001))))
                    oTicks.Add(Math.Pow(10, e))
                Next
                Return oTicks
            End If
            Dim dStep As Double = oAxis.Interval
            If dStep <= 0 Then
                Dim dRaw As Double = (dMax - dMin) / 5
                Dim dPow As Double = Math.Pow(10, Math.Floor(Math.Log10(dRaw)))
                dStep = {1, 2, 5, 10}.Select(Function(k) k * dPow).First(Function(s) s >= dRaw)
            End If
            Dim v As Double = Math.Ceiling((dMin - oAxis.IntervalOffset) / dStep - 0.000001) * dStep + oAxis.IntervalOffset
            Do While v <= dMax + dStep * 0.000001 AndAlso oTicks.Count < 500
                oTicks.Add(Math.Round(v, 10))
                v += dStep
            Loop
            Return oTicks
        End Function

        Private Shared Function PenOf(oGrid As Grid) As Pen
            Return New Pen(oGrid.LineColor, Math.Max(1, oGrid.LineWidth)) With {.DashStyle = DashOf(oGrid.LineDashStyle)}
        End Function

        Private Shared Function DashOf(eStyle As ChartDashStyle) As DashStyle
            Select Case eStyle
                Case ChartDashStyle.Dash : Return DashStyle.Dash
                Case ChartDashStyle.DashDot : Return DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : Return DashStyle.DashDotDot
                Case ChartDashStyle.Dot : Return DashStyle.Dot
                Case Else : Return DashStyle.Solid
            End Select
        End Function

    End Class

End Namespace
