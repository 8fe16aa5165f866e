' Renders a colour legend into a PictureBox. Callers set the box, font, colours, margins, level
' count and the per-level arrays through write-only properties, then call Plot. Plot builds a
' pixel-unit font and derives one square size from a text measurement in rGetHeight. GetSize uses
' that size to compute the bitmap dimensions, and Plot resizes the box to match. Plot then draws
' an optional title and one row per level, each a coloured square followed by its caption, and
' swaps the finished bitmap into the box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class clsPicLegend

    Private m_pic As PictureBox
    Private m_sFontName As String
    Private m_iFontSize As Short
    Private m_bFontBold As Boolean
    Private m_bFontItalic As Boolean
    Private m_bFontUnderline As Boolean
    Private m_sTitle As String
    Private m_iLevelsNumber As Short
    Private m_bSingleColor As Boolean
    Private m_rDistLab As Single
    Private m_sLevelCaptions() As String

    Private m_lForeColor As RGB_Tern_str
    Private m_BackColor As RGB_Tern_str
    Private m_iMarginX As Integer
    Private m_iMarginY As Single

    Private m_lSingleColor As RGB_Tern_str
    Private m_lLevelColors() As RGB_Tern_str
    Private m_lLabelColors() As RGB_Tern_str

    Private m_bShowPercentages As Boolean
    Private m_iDecimals As Byte
    Private m_rPercentages() As Single

    Public WriteOnly Property ShowPercentages() As Boolean
        Set(ByVal Value As Boolean)
            m_bShowPercentages = Value
        End Set
    End Property

    Public WriteOnly Property Decimals() As Byte
        Set(ByVal Value As Byte)
            m_iDecimals = Value
        End Set
    End Property

    ''' <summary>
    ''' Passing Nothing makes IsArray return False, so an error box is shown and the previously
    ''' assigned percentages stay in use. Values are read by level index only when ShowPercentages
    ''' is on.
    ''' </summary>
    Public WriteOnly Property Percentages() As Single()
        Set(ByVal Value As Single())
            If Not IsArray(Value) Then
                MessageBox.Show("clsPicLegend.Percentages: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_rPercentages = Value
        End Set
    End Property

    Public WriteOnly Property BackColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_BackColor = Value
        End Set
    End Property

    Public WriteOnly Property MarginX() As Integer
        Set(ByVal Value As Integer)
            m_iMarginX = Value
        End Set
    End Property

    Public WriteOnly Property MarginY() As Integer
        Set(ByVal Value As Integer)
            m_iMarginY = Value
        End Set
    End Property

    ''' <summary>
    ''' Indexed by level in Plot, so it needs at least LevelsNumber entries. A Nothing value is
    ''' rejected with a message and leaves the earlier array in place.
    ''' </summary>
    Public WriteOnly Property LevelColors() As RGB_Tern_str()
        Set(ByVal Value As RGB_Tern_str())
            If Not IsArray(Value) Then
                MessageBox.Show("clsPicLegend.LevelColors: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_lLevelColors = Value
        End Set
    End Property

    Public WriteOnly Property LabelColors() As RGB_Tern_str()
        Set(ByVal Value As RGB_Tern_str())
            If Not IsArray(Value) Then
                MessageBox.Show("clsPicLegend.LabelColors: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_lLabelColors = Value
        End Set
    End Property

    Public WriteOnly Property LevelCaptions() As String()
        Set(ByVal Value As String())
            If Not IsArray(Value) Then
                MessageBox.Show("clsPicLegend.LevelCaptions: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Property
            End If
            m_sLevelCaptions = Value
        End Set
    End Property

    ''' <summary>
    ''' Plot and GetSize index the captions, level colours, and label colours or percentages (when
    ''' used) from 0 to this value minus 1. Every array involved must be at least this long, or Plot
    ''' ends in its error message.
    ''' </summary>
    Public WriteOnly Property LevelsNumber() As Short
        Set(ByVal Value As Short)
            m_iLevelsNumber = Value
        End Set
    End Property

    Public WriteOnly Property UseSingleColor() As Boolean
        Set(ByVal Value As Boolean)
            m_bSingleColor = Value
        End Set
    End Property

    Public WriteOnly Property SingleColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lSingleColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Gap between the start of a square and the start of its caption, in multiples of the square
    ''' size rather than in pixels.
    ''' </summary>
    Public WriteOnly Property DistLab() As Single
        Set(ByVal Value As Single)
            m_rDistLab = Value
        End Set
    End Property

    Public WriteOnly Property PicLeg() As PictureBox
        Set(ByVal Value As PictureBox)
            m_pic = Value
        End Set
    End Property

    Public WriteOnly Property FntColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lForeColor = Value
        End Set
    End Property

    Public WriteOnly Property FntName() As String
        Set(ByVal Value As String)
            m_sFontName = Value
        End Set
    End Property

    Public WriteOnly Property FntSize() As Short
        Set(ByVal Value As Short)
            m_iFontSize = Value
        End Set
    End Property

    Public WriteOnly Property FntBold() As Boolean
        Set(ByVal Value As Boolean)
            m_bFontBold = Value
        End Set
    End Property

    Public WriteOnly Property FntItalic() As Boolean
        Set(ByVal Value As Boolean)
            m_bFontItalic = Value
        End Set
    End Property

    Public WriteOnly Property FntUnderline() As Boolean
        Set(ByVal Value As Boolean)
            m_bFontUnderline = Value
        End Set
    End Property

    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            m_sTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Steps run in a fixed order: font and square size first, then sizing, then drawing. The box
    ''' is resized before any drawing, so a failure later in the loop leaves a resized box that
    ''' still shows its previous image.
    ''' </summary>
    Public Sub Plot()

        Try

            Dim iW As Integer
            Dim iH As Integer

            Dim oEst As FontStyle = 0
            If m_bFontBold = True Then oEst = oEst Or FontStyle.Bold
            If m_bFontItalic = True Then oEst = oEst Or FontStyle.Italic
            If m_bFontUnderline = True Then oEst = oEst Or FontStyle.Underline
            ' The size is in pixels (GraphicsUnit.Pixel), so FntSize is a pixel height and not a
            ' point size.
            Dim oFnt As Font = New Font(m_sFontName, m_iFontSize, oEst, GraphicsUnit.Pixel)
            Dim oBrush As SolidBrush
            oBrush = New SolidBrush(Color.FromArgb(m_lForeColor.R, m_lForeColor.G, m_lForeColor.B))

            Dim rSquareSize As Single

            ' One measured text height sets the side of every colour square and the row pitch.
            ' Rows therefore scale with the font.
            rSquareSize = rGetHeight(oFnt)

            GetSize(oFnt, rSquareSize, iW, iH)

            m_pic.Width = iW
            m_pic.Height = iH

            Dim bmpLeg As Bitmap = New Bitmap(iW, iH, Imaging.PixelFormat.Format32bppArgb)
            Dim gblLeg As Graphics = Graphics.FromImage(bmpLeg)
            gblLeg.Clear(Color.FromArgb(m_BackColor.R, m_BackColor.G, m_BackColor.B))
            gblLeg.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            gblLeg.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gblLeg.InterpolationMode = Drawing2D.InterpolationMode.High

            Dim xCoord As Single = m_iMarginX
            Dim yCoord As Single = m_iMarginY

            ' A title made only of blanks is skipped here. The rows then start right at the top
            ' margin.
            If Not Trim(m_sTitle) = String.Empty Then
                gblLeg.DrawString(m_sTitle, oFnt, oBrush, xCoord, yCoord)
                ' Leaves half a row of space under the title. With a 20 px square, the first row
                ' begins 30 px below the title's top.
                yCoord = yCoord + rSquareSize * 1.5F
            End If

            Dim i As Short
            Dim oPen As Pen
            ' Runs from the last level down to index 0, so the highest level is drawn at the top
            ' of the legend.
            For i = m_iLevelsNumber - 1 To 0 Step -1
                xCoord = m_iMarginX
                oPen = New Pen(Color.FromArgb(m_lLevelColors(i).R, m_lLevelColors(i).G, m_lLevelColors(i).B))
                ' On the first pass this frees the title's foreground brush. On later passes it
                ' frees the previous row's label brush.
                oBrush.Dispose()
                oBrush = New SolidBrush(Color.FromArgb(m_lLevelColors(i).R, m_lLevelColors(i).G, m_lLevelColors(i).B))
                gblLeg.DrawRectangle(oPen, xCoord, yCoord, rSquareSize, rSquareSize)
                gblLeg.FillRectangle(oBrush, xCoord, yCoord, rSquareSize, rSquareSize)
                oPen.Dispose()
                oBrush.Dispose()
                ' The caption starts DistLab squares from the left margin. With a margin of 5, a
                ' 20 px square and DistLab 1.5, the text begins at x = 35.
                xCoord = xCoord + m_rDistLab * rSquareSize
                Dim sCap As String = m_sLevelCaptions(i)
                If m_bShowPercentages Then
                    ' With a percentage of 12.345 and Decimals = 1, a caption "A" becomes "A
                    ' (12.3%)". GetSize builds the same string, so the measured and drawn widths
                    ' agree.
                    sCap = sCap & Space(1) & "(" & FormatNumber(m_rPercentages(i), m_iDecimals) & "%)"
                End If
                ' When UseSingleColor is set, every caption uses SingleColor and LabelColors is
                ' never read.
                If m_bSingleColor Then
                    oBrush = New SolidBrush(Color.FromArgb(m_lSingleColor.R, m_lSingleColor.G, m_lSingleColor.B))
                Else
                    oBrush = New SolidBrush(Color.FromArgb(m_lLabelColors(i).R, m_lLabelColors(i).G, m_lLabelColors(i).B))
                End If
                gblLeg.DrawString(sCap, oFnt, oBrush, xCoord, yCoord)
                yCoord = yCoord + rSquareSize
            Next i
            ' Frees the last row's label brush, or the foreground brush if no rows were drawn.
            oBrush.Dispose()
            oFnt.Dispose()
            gblLeg.Dispose()

            ' The old image is taken before the new one is assigned and disposed only afterwards.
            ' The box therefore never holds a disposed image, and each Plot frees the bitmap left
            ' by the previous one.
            Dim oOldImage As Image = m_pic.Image
            m_pic.Image = bmpLeg
            If oOldImage IsNot Nothing Then oOldImage.Dispose()

        Catch ex As Exception
            MessageBox.Show("Error plotting legend." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Measures the trimmed title on a scratch 800x600 bitmap and returns the height as the square
    ''' size. The bitmap only supplies a Graphics to measure with and is freed at once.
    ''' </summary>
    Private Function rGetHeight(ByVal fntLeg As Font) As Single

        Dim bmpsize As New Bitmap(800, 600, Imaging.PixelFormat.Format32bppArgb)
        Dim gr As Graphics = Graphics.FromImage(bmpsize)

        Dim sValue As String = Trim(m_sTitle)
        ' When there is no title, a single capital letter stands in, so the square still follows
        ' the font's line height.
        If sValue = String.Empty Then sValue = "O"

        Dim size As SizeF = gr.MeasureString(sValue, fntLeg)
        rGetHeight = size.Height
        gr.Dispose()
        bmpsize.Dispose()

    End Function

    ''' <summary>
    ''' Width is the widest of the title line and the level rows. Height is the title height, plus
    ''' one square per level, plus one extra square. Both then gain a margin on each side.
    ''' Fractional measurements are rounded as they go into the Integer results.
    ''' </summary>
    Private Sub GetSize(ByVal oFont As Font, ByVal rSquareSize As Single, ByRef iWidth As Integer, ByRef iHeight As Integer)

        ' find size needed to draw the legend
        Dim size As SizeF

        Dim bmp As New Bitmap(800, 600, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)

        iWidth = 0 : iHeight = 0
        If m_sTitle <> String.Empty Then
            size = g.MeasureString(m_sTitle, oFont)
            ' Reserves one square of extra width beyond the measured title text.
            Dim lw As Integer = size.Width + rSquareSize
            iHeight = iHeight + size.Height
            iWidth = Math.Max(lw, iWidth)
        End If
        Dim i As Byte
        For i = 0 To m_iLevelsNumber - 1

            Dim sCap As String = m_sLevelCaptions(i)
            If m_bShowPercentages Then
                sCap = sCap & Space(1) & "(" & FormatNumber(m_rPercentages(i), m_iDecimals) & "%)"
            End If

            size = g.MeasureString(sCap, oFont)
            Dim w1 As Integer = size.Width
            ' Each row reserves the square, the DistLab gap and the caption. With a 20 px square,
            ' DistLab 1.5 and a 60 px caption, that is 20 + 30 + 60 = 110.
            Dim lw As Integer = rSquareSize + m_rDistLab * rSquareSize + w1
            iHeight = iHeight + rSquareSize
            iWidth = Math.Max(lw, iWidth)
        Next i
        ' This extra square matches the 1.5-row title spacing in Plot plus spare room. With 4
        ' levels, a 20 px square, a title and a MarginY of 5, the height is 20 + 80 + 20 + 10 =
        ' 130.
        iHeight = iHeight + rSquareSize
        g.Dispose()
        bmp.Dispose()
        g = Nothing

        iWidth = iWidth + 2 * m_iMarginX
        iHeight = iHeight + 2 * m_iMarginY
    End Sub

End Class
