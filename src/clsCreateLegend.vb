Option Strict Off
Option Explicit On

''' <summary>
''' Draws the legend of the wind rose (title, one coloured square and caption per interval) into a
''' bitmap sized to its content. The bitmap is saved to sFileBMP when that is set, and kept in
''' Bitmap when WantBitmap is True.
''' </summary>
Friend Class clsCreateLegend

    ''' <summary>
    ''' An empty path writes no file; any other value is the path the finished legend is saved to,
    ''' in BMP format.
    ''' </summary>
    Public sFileBMP As String = String.Empty
    Public WantBitmap As Boolean
    ''' <summary>
    ''' The side of each colour square in pixels, and the unit for all spacing: half a square
    ''' separates the titles from the squares, and one square is added as the right and bottom
    ''' margin of the bitmap.
    ''' </summary>
    Public rSquareSize As Single = 20
    ''' <summary>
    ''' The caption's offset from the left edge of its square, in squares. With the defaults of 20
    ''' and 1.5, the text starts 30 px from xCoord, which leaves a 10 px gap after the square.
    ''' </summary>
    Public rDistLab As Single = 1.5
    ''' <summary>
    ''' The top-left offset of the content inside the bitmap; Plot adds it to the bitmap size so
    ''' that the content is not cut off.
    ''' </summary>
    Public rX As Single
    Public rY As Single
    ''' <summary>
    ''' sLevelCaptions, lFillColors, lOutlineColors, lLabelColors (unless bUseSingleColor is set)
    ''' and Percentages (when ShowPercentages is set) must each hold at least this many entries,
    ''' with index 0 as the lowest level.
    ''' </summary>
    Public iLevelsNumber As Short
    Public BackColor As RGB_Tern_str
    Public bFntBold As Boolean
    Public bFntItalic As Boolean
    Public bFntUnderline As Boolean
    Public bUseSingleColor As Boolean
    Public iFntSize As Short = 10
    Public lFillColors() As RGB_Tern_str
    Public lOutlineColors() As RGB_Tern_str
    Public lLabelColors() As RGB_Tern_str
    Public iThickness As Integer = 1
    ''' <summary>
    ''' This and lSingleColor are OLE colour integers converted with ColorTranslator.FromOle, unlike
    ''' the RGB_Tern_str arrays.
    ''' </summary>
    Public lFntColor As Integer
    Public lSingleColor As Integer
    Public sFntName As String = "Arial"
    Public sTitle() As String
    ''' <summary>
    ''' Only the first iTitles entries of sTitle are read. Blank or whitespace entries are skipped
    ''' both when measuring and when drawing, so they take no height.
    ''' </summary>
    Public iTitles As Integer
    Public sLevelCaptions() As String
    Public bFill As Boolean = True
    Public bOutline As Boolean = True
    Public ShowPercentages As Boolean
    Public Percentages() As Single
    Public Decimals As Byte

    ''' <summary>
    ''' Set only at the end of Plot when WantBitmap is True; otherwise it keeps its earlier value,
    ''' which may be Nothing.
    ''' </summary>
    Private m_Bitmap As Bitmap

    Public ReadOnly Property Bitmap() As Bitmap
        Get
            Return m_Bitmap
        End Get
    End Property

    Public Sub Plot()

        Dim oEst As FontStyle = 0
        If bFntBold Then oEst = oEst Or FontStyle.Bold
        If bFntItalic Then oEst = oEst Or FontStyle.Italic
        If bFntUnderline Then oEst = oEst Or FontStyle.Underline
        ' GraphicsUnit.Pixel makes iFntSize a height in pixels, the same unit as rSquareSize.
        Dim oFnt As New Font(sFntName, iFntSize, oEst, GraphicsUnit.Pixel)

        ' The captions, built once so that the measured width fits the drawn text.
        Dim sCaps(iLevelsNumber - 1) As String
        ' With percentages on, a caption "2-4" with 12.345 and Decimals 1 becomes "2-4 (12.3%)",
        ' formatted in the current culture.
        For i As Integer = 0 To iLevelsNumber - 1
            sCaps(i) = sLevelCaptions(i)
            If ShowPercentages Then
                sCaps(i) = sCaps(i) & Space(1) & "(" & FormatNumber(Percentages(i), Decimals) & "%)"
            End If
        Next

        ' find size needed to draw the legend
        Dim rW, rH As Single
        ' A 10 × 10 scratch bitmap supplies a Graphics for measuring text before the real size is
        ' known.
        Using bmpSize As New Bitmap(10, 10), g As Graphics = Graphics.FromImage(bmpSize)
            For i As Integer = 0 To iTitles - 1
                If Trim(sTitle(i)) <> String.Empty Then
                    Dim size As SizeF = g.MeasureString(sTitle(i), oFnt)
                    rW = Math.Max(rW, size.Width)
                    rH = rH + size.Height
                End If
            Next
            ' The half-square gap is added only when some title had height, which matches the
            ' bTitle test in the drawing pass.
            If rH > 0 Then rH = rH + rSquareSize / 2
            For i As Integer = 0 To iLevelsNumber - 1
                ' The measured row width is one square, plus the caption offset, plus the text
                ' width.
                rW = Math.Max(rW, rSquareSize + rDistLab * rSquareSize + g.MeasureString(sCaps(i), oFnt).Width)
            Next
        End Using
        rH = rH + iLevelsNumber * rSquareSize

        ' The size is the offset, plus the content, plus a one-square margin: rX 0, rW 130 and
        ' rSquareSize 20 give a width of 150.
        Dim bmpLeg As New Bitmap(CInt(rX + rW + rSquareSize), CInt(rY + rH + rSquareSize), Imaging.PixelFormat.Format32bppArgb)
        Using gblLeg As Graphics = Graphics.FromImage(bmpLeg)
            ' Only R, G and B are used, so the background is opaque.
            gblLeg.Clear(Color.FromArgb(BackColor.R, BackColor.G, BackColor.B))
            gblLeg.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            Dim xCoord As Single = rX
            Dim yCoord As Single = rY
            Dim bTitle As Boolean = False
            For i As Integer = 0 To iTitles - 1
                If Trim(sTitle(i)) <> String.Empty Then
                    gblLeg.DrawString(sTitle(i), oFnt, New SolidBrush(ColorTranslator.FromOle(lFntColor)), xCoord, yCoord)
                    yCoord = yCoord + gblLeg.MeasureString(sTitle(i), oFnt).Height
                    bTitle = True
                End If
            Next
            If bTitle Then yCoord = yCoord + rSquareSize / 2

            ' The highest level is drawn at the top, as in the plot legend.
            For i As Integer = iLevelsNumber - 1 To 0 Step -1
                If bFill Then
                    gblLeg.FillRectangle(New SolidBrush(Color.FromArgb(lFillColors(i).R, lFillColors(i).G, lFillColors(i).B)), xCoord, yCoord, rSquareSize, rSquareSize)
                End If
                If bOutline Then
                    gblLeg.DrawRectangle(New Pen(Color.FromArgb(lOutlineColors(i).R, lOutlineColors(i).G, lOutlineColors(i).B), iThickness), xCoord, yCoord, rSquareSize, rSquareSize)
                End If
                Dim cLabel As Color
                If bUseSingleColor Then
                    cLabel = ColorTranslator.FromOle(lSingleColor)
                Else
                    cLabel = Color.FromArgb(lLabelColors(i).R, lLabelColors(i).G, lLabelColors(i).B)
                End If
                ' This centres the caption vertically on its square: with a square of 20 and a
                ' text height of 14, rTextY is yCoord + 3.
                Dim rTextY As Single = yCoord + (rSquareSize - gblLeg.MeasureString(sCaps(i), oFnt).Height) / 2
                gblLeg.DrawString(sCaps(i), oFnt, New SolidBrush(cLabel), xCoord + rDistLab * rSquareSize, rTextY)
                yCoord = yCoord + rSquareSize
            Next
        End Using

        If sFileBMP <> String.Empty Then bmpLeg.Save(sFileBMP, Imaging.ImageFormat.Bmp)

        ' If the bitmap is not kept it is disposed here, so with no file and WantBitmap False,
        ' Plot draws and discards the legend.
        If WantBitmap Then
            m_Bitmap = bmpLeg
        Else
            bmpLeg.Dispose()
        End If

    End Sub

End Class
