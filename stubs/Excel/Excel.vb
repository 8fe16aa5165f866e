' STAND-IN for Excel.Application, which can't be had here (no Excel, no COM). The program makes it
' with CreateObject("Excel.Application") and drives it by late binding; it offers only the objects
' and members that the program calls. It keeps the workbook in memory and SaveAs writes a real
' workbook through NPOI: .xls or .xlsx by the file's extension, with the cells' values, bold
' fonts, font and fill colours, column widths and, for .xlsx, the charts (scatter, line, column).
' A text assigned to Value becomes a number where it reads as one, and stays text where it
' starts with an apostrophe, as in Excel.
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.UserModel.Charts
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        ''' <summary>
        ''' Only SheetsInNewWorkbook is read, by Workbooks.Add. DisplayAlerts has no effect: SaveAs
        ''' overwrites an existing file without asking, where Excel with alerts on would prompt.
        ''' </summary>
        Public Property SheetsInNewWorkbook As Integer = 1
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public Property ActiveWorkbook As Workbook

        Public Function Union(ParamArray ranges() As Object) As Range
            Dim oUnion As New Range(CType(ranges(0), Range).Sheet)
            For Each oRange As Range In ranges
                oUnion.Areas.AddRange(oRange.Areas)
            Next
            Return oUnion
        End Function

        ''' <summary>
        ''' In this stub Quit only drops the active workbook; there is no Excel process to end.
        ''' </summary>
        Public Sub Quit()
            ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly m_App As Application

        Friend Sub New(oApp As Application)
            m_App = oApp
        End Sub

        ''' <summary>
        ''' Template is ignored in this stub, unlike Excel, which bases the new workbook on it.
        ''' </summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim oBook As New Workbook
            For i As Integer = 1 To Math.Max(1, m_App.SheetsInNewWorkbook)
                oBook.Sheets.Insert(oBook.Sheets.Count, "Sheet" & i)
            Next
            m_App.ActiveWorkbook = oBook
            Return oBook
        End Function
    End Class

    Public Class Sheets
        Friend ReadOnly Items As New List(Of Worksheet)
        Private m_Active As Worksheet

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return Items.First(Function(s) s.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Adds a sheet behind After, or else in front of the active sheet, and makes it active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            Dim iAt As Integer
            If After IsNot Nothing Then
                iAt = Items.IndexOf(CType(After, Worksheet)) + 1
            ElseIf Before IsNot Nothing Then
                iAt = Items.IndexOf(CType(Before, Worksheet))
            Else
                iAt = Math.Max(0, Items.IndexOf(m_Active))
            End If
            m_Active = Insert(iAt, "Sheet" & (Items.Count + 1))
            Return m_Active
        End Function

        Friend Function Insert(iAt As Integer, sName As String) As Worksheet
            Dim oSheet As New Worksheet With {.Name = sName}
            Items.Insert(iAt, oSheet)
            If m_Active Is Nothing Then m_Active = oSheet
            Return oSheet
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Sheets As New Sheets

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return Sheets
            End Get
        End Property

        ''' <summary>
        ''' Password, WriteResPassword, ReadOnlyRecommended and CreateBackup are ignored in this
        ''' stub, unlike Excel, which applies them when it saves.
        ''' </summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                          Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing)
            Dim sFile As String = CStr(Filename)
            Dim oBook As IWorkbook = If(sFile.EndsWith(".xls", StringComparison.OrdinalIgnoreCase), CType(New HSSFWorkbook(), IWorkbook), New XSSFWorkbook())
            Dim oStyles As New Dictionary(Of String, ICellStyle)
            For Each oSheet As Worksheet In Sheets.Items
                oSheet.WriteTo(oBook, oStyles)
            Next
            Using oStream As New FileStream(sFile, FileMode.Create)
                oBook.Write(oStream)
            End Using
        End Sub

        ''' <summary>
        ''' Close does nothing in this stub, unlike Excel, which closes the workbook and removes it
        ''' from Workbooks. SaveChanges is ignored as well.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
        End Sub
    End Class

    ''' <summary>A cell as the program left it.</summary>
    Friend Class CellData
        Public Value As Object
        Public Bold As Boolean
        Public FontColor As Integer = -1
        Public FillColor As Integer = -1
    End Class

    Public Class Worksheet
        Public Property Name As String
        Friend ReadOnly Cells_ As New Dictionary(Of Point, CellData)
        Friend ReadOnly Charts As New ChartObjects
        Friend bAutoFit As Boolean

        ''' <summary>All the cells; Cells(row, column) is one of them.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells
            End Get
        End Property

        ''' <summary>A range given by an address ("A1", "A1:B17") or by its two corners.</summary>
        Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Dim oFirst As Range = Corner(Cell1)
            Dim oLast As Range = If(Cell2 Is Nothing, oFirst, Corner(Cell2))
            Dim a As Rectangle = oFirst.Areas(0), b As Rectangle = oLast.Areas(0)
            Return New Range(Me, Math.Min(a.Top, b.Top), Math.Min(a.Left, b.Left), Math.Max(a.Bottom, b.Bottom) - 1, Math.Max(a.Right, b.Right) - 1)
        End Function

        Private Function Corner(oCell As Object) As Range
            If TypeOf oCell Is Range Then Return CType(oCell, Range)
            Dim sParts() As String = CStr(oCell).Split(":"c)
            Dim a As New CellReference(sParts(0)), b As New CellReference(sParts(sParts.Length - 1))
            Return New Range(Me, a.Row + 1, a.Col + 1, b.Row + 1, b.Col + 1)
        End Function

        ''' <summary>
        ''' Index is ignored in this stub, which always returns the whole collection, unlike Excel,
        ''' where an index gives a single ChartObject.
        ''' </summary>
        Public Function ChartObjects(Optional Index As Object = Nothing) As ChartObjects
            Return Charts
        End Function

        Friend Function Cell(iRow As Integer, iCol As Integer) As CellData
            Dim p As New Point(iCol, iRow)
            If Not Cells_.ContainsKey(p) Then Cells_(p) = New CellData
            Return Cells_(p)
        End Function

        Friend Sub WriteTo(oBook As IWorkbook, oStyles As Dictionary(Of String, ICellStyle))
            Dim oSheet As ISheet = oBook.CreateSheet(Name)
            For Each kv As KeyValuePair(Of Point, CellData) In Cells_
                Dim oRow As IRow = If(oSheet.GetRow(kv.Key.Y - 1), oSheet.CreateRow(kv.Key.Y - 1))
                Dim oCell As ICell = oRow.CreateCell(kv.Key.X - 1)
                Dim v As Object = kv.Value.Value
                Dim d As Double
                If v Is Nothing Then
                ElseIf TypeOf v Is String AndAlso CStr(v).StartsWith("'") Then
                    oCell.SetCellValue(CStr(v).Substring(1))
                ElseIf TypeOf v Is String AndAlso Not Double.TryParse(CStr(v), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
                    oCell.SetCellValue(CStr(v))
                ElseIf TypeOf v Is Boolean Then
                    oCell.SetCellValue(CBool(v))
                Else
                    oCell.SetCellValue(CDbl(v))
                End If
                If kv.Value.Bold OrElse kv.Value.FontColor >= 0 OrElse kv.Value.FillColor >= 0 Then oCell.CellStyle = StyleOf(oBook, oStyles, kv.Value)
            Next
            If bAutoFit AndAlso Cells_.Count > 0 Then
                For iCol As Integer = 0 To Cells_.Keys.Max(Function(p) p.X) - 1
                    ' Widths come from the length of each value's text, not from its font. Every
                    ' column up to the last used one is sized, however little of the sheet AutoFit
                    ' was called on.
                    Dim iChars As Integer = Cells_.Where(Function(kv) kv.Key.X = iCol + 1 AndAlso kv.Value.Value IsNot Nothing).Select(Function(kv) CStr(kv.Value.Value).Length).DefaultIfEmpty(8).Max()
                    oSheet.SetColumnWidth(iCol, Math.Min(255, iChars + 2) * 256)
                Next
            End If
            If TypeOf oSheet Is XSSFSheet Then
                For Each oObject As ChartObject In Charts.Items
                    oObject.Chart.WriteTo(CType(oSheet, XSSFSheet), oObject)
                Next
            End If
        End Sub

        Private Shared Function StyleOf(oBook As IWorkbook, oStyles As Dictionary(Of String, ICellStyle), oData As CellData) As ICellStyle
            Dim sKey As String = oData.Bold & "|" & oData.FontColor & "|" & oData.FillColor
            If oStyles.ContainsKey(sKey) Then Return oStyles(sKey)
            Dim oStyle As ICellStyle = oBook.CreateCellStyle()
            Dim oFont As IFont = oBook.CreateFont()
            oFont.IsBold = oData.Bold
            If TypeOf oStyle Is XSSFCellStyle Then
                If oData.FontColor >= 0 Then CType(oFont, XSSFFont).SetColor(New XSSFColor(Rgb(oData.FontColor)))
                If oData.FillColor >= 0 Then
                    CType(oStyle, XSSFCellStyle).SetFillForegroundColor(New XSSFColor(Rgb(oData.FillColor)))
                    oStyle.FillPattern = FillPattern.SolidForeground
                End If
            End If
            oStyle.SetFont(oFont)
            oStyles(sKey) = oStyle
            Return oStyle
        End Function

        Private Shared Function Rgb(iOle As Integer) As Byte()
            Dim c As Color = ColorTranslator.FromOle(iOle)
            Return {c.R, c.G, c.B}
        End Function
    End Class

    ''' <summary>One or more rectangular areas of cells (rows and columns from 1).</summary>
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly Areas As New List(Of Rectangle)

        Friend Sub New(oSheet As Worksheet)
            Sheet = oSheet
        End Sub

        Friend Sub New(oSheet As Worksheet, iRow1 As Integer, iCol1 As Integer, iRow2 As Integer, iCol2 As Integer)
            Sheet = oSheet
            Areas.Add(Rectangle.FromLTRB(iCol1, iRow1, iCol2 + 1, iRow2 + 1))
        End Sub

        ''' <summary>The cell at (RowIndex, ColumnIndex) counted from the range's first cell.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                ' A single index counts down the rows of the range's first column. Excel instead
                ' runs across each row first, so on a multi-column range Item(n) gives a different
                ' cell here than in Excel.
                Dim iRow As Integer = Areas(0).Top + CInt(RowIndex) - 1
                Dim iCol As Integer = Areas(0).Left + If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex) - 1)
                Return New Range(Sheet, iRow, iCol, iRow, iCol)
            End Get
        End Property

        Private Iterator Function AllCells() As IEnumerable(Of CellData)
            For Each a As Rectangle In Areas
                For iRow As Integer = a.Top To a.Bottom - 1
                    For iCol As Integer = a.Left To a.Right - 1
                        Yield Sheet.Cell(iRow, iCol)
                    Next
                Next
            Next
        End Function

        Public Property Value As Object
            Get
                ' Only the top-left cell is read, unlike Excel, which returns a two-dimensional
                ' array for a multi-cell range.
                Return Sheet.Cell(Areas(0).Top, Areas(0).Left).Value
            End Get
            Set(v As Object)
                ' The same object goes into every cell. An array is not spread over the cells as
                ' Excel would do.
                For Each c As CellData In AllCells()
                    c.Value = v
                Next
            End Set
        End Property

        Public ReadOnly Property Font As New RangeFont(Me)
        Public ReadOnly Property Interior As New RangeInterior(Me)

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' This sets one flag for the whole sheet. At save time WriteTo then sizes every used
        ''' column, not only those in this range.
        ''' </summary>
        Public Sub AutoFit()
            Sheet.bAutoFit = True
        End Sub

        Friend Sub Apply(act As Action(Of CellData))
            For Each c As CellData In AllCells()
                act(c)
            Next
        End Sub
    End Class

    Public Class RangeFont
        Private ReadOnly m_Range As Range

        Friend Sub New(oRange As Range)
            m_Range = oRange
        End Sub

        Public WriteOnly Property Bold As Object
            Set(v As Object)
                m_Range.Apply(Sub(c) c.Bold = CBool(v))
            End Set
        End Property

        ''' <summary>An OLE colour (blue, green, red).</summary>
        Public WriteOnly Property Color As Object
            Set(v As Object)
                m_Range.Apply(Sub(c) c.FontColor = CInt(v))
            End Set
        End Property
    End Class

    Public Class RangeInterior
        Private ReadOnly m_Range As Range

        Friend Sub New(oRange As Range)
            m_Range = oRange
        End Sub

        Public Property Color As Object
            Get
                ' For a chart's plot area the range is Nothing, so setting the colour is ignored
                ' and reading it gives -1, unlike Excel, which fills the plot area.
                Return If(m_Range Is Nothing, -1, m_Range.Sheet.Cell(m_Range.Areas(0).Top, m_Range.Areas(0).Left).FillColor)
            End Get
            Set(v As Object)
                If m_Range IsNot Nothing Then m_Range.Apply(Sub(c) c.FillColor = CInt(v))
            End Set
        End Property
    End Class

    Public Class ChartObjects
        Friend ReadOnly Items As New List(Of ChartObject)

        ''' <summary>Adds a chart at the position and size given in points.</summary>
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim oObject As New ChartObject With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}
            Items.Add(oObject)
            Return oObject
        End Function
    End Class

    Public Class ChartObject
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public ReadOnly Property Chart As New Chart
    End Class

    Public Class Characters
        Public Property Text As String = String.Empty
    End Class

    Public Class ChartTitle
        Public ReadOnly Property Characters As New Characters
    End Class

    Public Class Axis
        Public Property HasTitle As Boolean
        Public ReadOnly Property AxisTitle As New ChartTitle
    End Class

    Public Class PlotArea
        Public ReadOnly Property Interior As New RangeInterior(Nothing)
    End Class

    Public Class Chart
        Private Const xlXYScatterLinesNoMarkers As Integer = 75
        Private Const xlXYScatter As Integer = -4169
        Private Const xlLine As Integer = 4

        Public Property ChartType As Integer
        Public Property HasTitle As Boolean
        Public ReadOnly Property ChartTitle As New ChartTitle
        Public ReadOnly Property PlotArea As New PlotArea
        Private ReadOnly m_Axes As Axis() = {New Axis, New Axis}
        Private m_Source As Range

        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Axis
            ' Type 1 picks the first axis and 2 the second; AxisGroup is ignored. Axis titles set
            ' here are never written to the file, unlike Excel.
            Return m_Axes(If(Type Is Nothing, 1, CInt(Type)) - 1)
        End Function

        ''' <summary>The data: its first column holds X (or the categories), each further column a
        ''' series, the first row the names.</summary>
        Public Sub SetSourceData(Source As Object, Optional PlotBy As Object = Nothing)
            ' PlotBy is ignored in this stub. Series are always read by column, whereas Excel can
            ' plot them by rows.
            m_Source = CType(Source, Range)
        End Sub

        Friend Sub WriteTo(oSheet As XSSFSheet, oObject As ChartObject)
            If m_Source Is Nothing Then Exit Sub
            ' The columns of the data: X first, then the series, in sheet order.
            Dim oColumns As New List(Of Integer)
            For Each a As Rectangle In m_Source.Areas
                For iCol As Integer = a.Left To a.Right - 1
                    If Not oColumns.Contains(iCol) Then oColumns.Add(iCol)
                Next
            Next
            If oColumns.Count < 2 Then Exit Sub
            Dim iFirst As Integer = m_Source.Areas.Min(Function(a) a.Top)
            Dim iLast As Integer = m_Source.Areas.Max(Function(a) a.Bottom) - 1
            If iLast <= iFirst Then Exit Sub

            ' Points are turned into whole cells at 48 points per column and 15 per row, so the
            ' chart lands only near Excel's position and size.
            Dim iCol1 As Integer = CInt(oObject.Left / 48), iRow1 As Integer = CInt(oObject.Top / 15)
            Dim oDrawing As IDrawing = oSheet.CreateDrawingPatriarch()
            Dim oChart As IChart = oDrawing.CreateChart(oDrawing.CreateAnchor(0, 0, 0, 0, iCol1, iRow1, iCol1 + Math.Max(1, CInt(oObject.Width / 48)), iRow1 + Math.Max(1, CInt(oObject.Height / 15))))
            If HasTitle AndAlso ChartTitle.Characters.Text <> String.Empty Then CType(oChart, XSSFChart).SetTitle(ChartTitle.Characters.Text)
            oChart.GetOrCreateLegend().Position = LegendPosition.Bottom
            Dim oXRange As New CellRangeAddress(iFirst, iLast - 1, oColumns(0) - 1, oColumns(0) - 1)

            If ChartType = xlXYScatterLinesNoMarkers OrElse ChartType = xlXYScatter Then
                Dim oData As IScatterChartData(Of Double, Double) = oChart.ChartDataFactory.CreateScatterChartData(Of Double, Double)()
                Dim oXs As IChartDataSource(Of Double) = DataSources.FromNumericCellRange(oSheet, oXRange)
                For Each iCol As Integer In oColumns.Skip(1)
                    oData.AddSeries(oXs, DataSources.FromNumericCellRange(oSheet, New CellRangeAddress(iFirst, iLast - 1, iCol - 1, iCol - 1))).SetTitle(Title(iCol))
                Next
                oChart.Plot(oData, oChart.ChartAxisFactory.CreateValueAxis(AxisPosition.Bottom), oChart.ChartAxisFactory.CreateValueAxis(AxisPosition.Left))
            Else
                ' The stacked column chart is written as a column chart, the form NPOI writes.
                Dim oData As IChartData
                Dim oXs As IChartDataSource(Of String) = DataSources.FromStringCellRange(oSheet, oXRange)
                If ChartType = xlLine Then
                    Dim oLines As ILineChartData(Of String, Double) = oChart.ChartDataFactory.CreateLineChartData(Of String, Double)()
                    For Each iCol As Integer In oColumns.Skip(1)
                        oLines.AddSeries(oXs, DataSources.FromNumericCellRange(oSheet, New CellRangeAddress(iFirst, iLast - 1, iCol - 1, iCol - 1))).SetTitle(Title(iCol))
                    Next
                    oData = oLines
                Else
                    Dim oBars As IColumnChartData(Of String, Double) = oChart.ChartDataFactory.CreateColumnChartData(Of String, Double)()
                    For Each iCol As Integer In oColumns.Skip(1)
                        oBars.AddSeries(oXs, DataSources.FromNumericCellRange(oSheet, New CellRangeAddress(iFirst, iLast - 1, iCol - 1, iCol - 1))).SetTitle(Title(iCol))
                    Next
                    oData = oBars
                End If
                oChart.Plot(oData, oChart.ChartAxisFactory.CreateCategoryAxis(AxisPosition.Bottom), oChart.ChartAxisFactory.CreateValueAxis(AxisPosition.Left))
            End If
        End Sub

        Private Function Title(iCol As Integer) As String
            Dim iRow As Integer = m_Source.Areas.Min(Function(a) a.Top)
            Return If(m_Source.Sheet.Cell(iRow, iCol).Value, String.Empty).ToString().TrimStart("'"c)
        End Function
    End Class

End Namespace
