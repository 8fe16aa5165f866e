' Writes formatted text into Excel cells and places charts on worksheets, all through late-bound
' Object references. sGetLetters turns a 1-based column number into the letters that ExcelWrite
' joins with a row number to form a cell address. ExcelWrite works through Excel's current
' selection, so it must select the target cell before it touches ActiveCell or Selection. The two
' chart routines differ only in how the data range is passed in, and releaseObject frees COM
' references once a caller is done with them.
Partial Module modExcel2
    ''' <summary>
    ''' Maps a 1-based column number to one or two letters; the table and arithmetic cover columns 1
    ''' through 702, A through ZZ, and iCol is only read despite being ByRef.
    ''' </summary>
    Private Function sGetLetters(ByRef iCol As Short) As String

        Dim sDivisor As String, sRemainder As String
        Dim iDivisor As Short, iRemainder As Short

        Dim sLetters() As String

        ReDim sLetters(25)
        sLetters(0) = "A"
        sLetters(1) = "B"
        sLetters(2) = "C"
        sLetters(3) = "D"
        sLetters(4) = "E"
        sLetters(5) = "F"
        sLetters(6) = "G"
        sLetters(7) = "H"
        sLetters(8) = "I"
        sLetters(9) = "J"
        sLetters(10) = "K"
        sLetters(11) = "L"
        sLetters(12) = "M"
        sLetters(13) = "N"
        sLetters(14) = "O"
        sLetters(15) = "P"
        sLetters(16) = "Q"
        sLetters(17) = "R"
        sLetters(18) = "S"
        sLetters(19) = "T"
        sLetters(20) = "U"
        sLetters(21) = "V"
        sLetters(22) = "W"
        sLetters(23) = "X"
        sLetters(24) = "Y"
        sLetters(25) = "Z"

        If iCol <= 26 Then
            sGetLetters = sLetters(iCol - 1)
        Else
            ' Splits the number into a leading and a trailing letter in base 26: for 28, iDivisor
            ' is 1 and iRemainder is 2, giving A and B, so AB.
            iDivisor = CShort(Int(iCol / 26))
            iRemainder = CShort(iCol - (iDivisor * 26))
            ' A zero remainder means the last letter is Z and the leading letter steps back one:
            ' for 52, iDivisor is 2, sLetters(0) gives A, and the result is AZ.
            If iRemainder = 0 Then
                sDivisor = sLetters(iDivisor - 2)
                sRemainder = "Z"
            Else
                sDivisor = sLetters(iDivisor - 1)
                sRemainder = sLetters(iRemainder - 1)
            End If
            sGetLetters = sDivisor & sRemainder
        End If
    End Function

    ''' <summary>
    ''' Writes one value to the cell at sCurCol plus iCurRow, sets the width of that entire column
    ''' and styles the cell's font; the defaults give Arial 10 Normal, width 25 and color index 1.
    ''' </summary>
    Private Sub ExcelWrite(ByVal oExcel As Object, ByVal sCurCol As String, ByVal iCurRow As Short, ByVal sCurStr As String,
                    Optional ByVal iCllWidth As Short = 25,
                    Optional ByVal sFntName As String = "Arial",
                    Optional ByVal sFntStyle As String = "Normal",
                    Optional ByVal iFntSize As Short = 10,
                    Optional ByVal iFntColorIndex As Short = 1)

        With oExcel
            ' Select must come first, because the write and the font block below act on the active
            ' cell and selection rather than on a range reference.
            .Range(sCurCol & Format$(iCurRow, "")).Select()
            ' Assigning through FormulaR1C1 means text that starts with an equals sign is read as
            ' an R1C1 formula rather than literal text.
            .ActiveCell.FormulaR1C1 = sCurStr
            .Columns(Trim(sCurCol) & ":" & Trim(sCurCol)).ColumnWidth = iCllWidth
            With .Selection.Font
                .Name = sFntName
                .FontStyle = sFntStyle
                .size = iFntSize
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .ColorIndex = iFntColorIndex
            End With
        End With

    End Sub
    ''' <summary>
    ''' Adds a chart at the given position and size on sheet sh, fed by the address sRange resolved
    ''' on that same sheet, then titles the chart and both axes.
    ''' </summary>
    Private Sub InsertExcelChartNet(ByVal sh As Object,
                                   ByVal iChartType As Short,
                                   ByVal sRange As String,
                                   ByVal iLeft As Short,
                                   ByVal iTop As Short,
                                   ByVal iWidth As Short,
                                   ByVal iHeight As Short,
                                   Optional ByVal sChartTitle As String = "",
                                   Optional ByRef sXAxisTitle As String = "",
                                   Optional ByRef sYAxisTitle As String = "")

        Dim oChartObj As Object
        Dim oChart As Object

        Try
            'Add the chart
            oChartObj = sh.ChartObjects.Add(iLeft, iTop, iWidth, iHeight)
            oChart = oChartObj.Chart

            'Set Chart Type
            With oChart
                .ChartType = iChartType

                'Set data source and labels
                .SetSourceData(sh.Range(sRange))

                'Display gallery titles
                .HasTitle = True

                'Set titles
                .ChartTitle.Characters.Text = sChartTitle
                ' In Excel's constants Axes(1, 1) is the primary category axis and Axes(2, 1) the
                ' primary value axis, which carry the X and Y titles.
                .Axes(1, 1).HasTitle = True
                .Axes(1, 1).AxisTitle.Characters.Text = sXAxisTitle
                .Axes(2, 1).HasTitle = True
                .Axes(2, 1).AxisTitle.Characters.Text = sYAxisTitle

                'White background of plot area
                .PlotArea.Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.White)
            End With

            'Release objects
            If Not oChart Is Nothing Then oChart = Nothing

        Catch e As Exception
            ' Errors are not rethrown; the caller learns of them only through the message, with
            ' the exception text on a new line.
            IssueErrorMessage("Error creating Excel chart." & Chr(13) & Chr(10) & e.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as InsertExcelChartNet, but the caller passes an already built range object, so
    ''' the data need not be an address on sh.
    ''' </summary>
    Private Sub InsertExcelChartNet_NEW(ByVal sh As Object,
                               ByVal iChartType As Short,
                               ByVal oRange As Object,
                               ByVal iLeft As Short,
                               ByVal iTop As Short,
                               ByVal iWidth As Short,
                               ByVal iHeight As Short,
                               Optional ByVal sChartTitle As String = "",
                               Optional ByRef sXAxisTitle As String = "",
                               Optional ByRef sYAxisTitle As String = "")

        Dim oChartObj As Object
        Dim oChart As Object

        Try
            'Add the chart
            oChartObj = sh.ChartObjects.Add(iLeft, iTop, iWidth, iHeight)
            oChart = oChartObj.Chart

            'Set Chart Type
            With oChart
                .ChartType = iChartType

                'Set data source and labels
                .SetSourceData(oRange)

                'Display gallery titles
                .HasTitle = True

                'Set titles
                .ChartTitle.Characters.Text = sChartTitle
                .Axes(1, 1).HasTitle = True
                .Axes(1, 1).AxisTitle.Characters.Text = sXAxisTitle
                .Axes(2, 1).HasTitle = True
                .Axes(2, 1).AxisTitle.Characters.Text = sYAxisTitle

                'White background of plot area
                .PlotArea.Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.White)
            End With

            'Release objects
            If Not oChart Is Nothing Then oChart = Nothing

        Catch e As Exception
            IssueErrorMessage("Error creating Excel chart." & Chr(13) & Chr(10) & e.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Decrements the wrapper's reference count on a COM object; since obj is ByVal, setting it to
    ''' Nothing clears only this local reference.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs in Finally so collection happens whether ReleaseComObject succeeded or threw,
            ' for example on an object that is not a COM object.
            GC.Collect()
        End Try
    End Sub


End Module
