' Draws a block of note text into a PictureBox, sized to fit the text. Callers set the box, font,
' colours, margins and text through write-only properties and then call Plot. Plot sizes the box
' via GetSize, paints the background and text into a fresh bitmap, and swaps it into the box while
' freeing the image it replaces.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class clsPlotNotes

    Private m_pic As PictureBox

    Private m_ForeColor As RGB_Tern_str
    Private m_BackColor As RGB_Tern_str
    Private m_sFontName As String
    Private m_iFontSize As Short
    Private m_bFontBold As Boolean
    Private m_bFontItalic As Boolean
    Private m_bFontUnderline As Boolean
    Private m_iMarginX As Integer
    ''' <summary>
    ''' The setter takes an Integer, but the value is kept as a Single. Plot uses it as a drawing
    ''' offset, and GetSize doubles it into the height.
    ''' </summary>
    Private m_iMarginY As Single
    Private m_sText As String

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

    Public WriteOnly Property Pic() As PictureBox
        Set(ByVal Value As PictureBox)
            m_pic = Value
        End Set
    End Property

    Public WriteOnly Property FntColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_ForeColor = Value
        End Set
    End Property

    Public WriteOnly Property BackColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_BackColor = Value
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

    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)
            m_sText = Value
        End Set
    End Property
    ''' <summary>
    ''' The order matters: GetSize must run before the bitmap is created, because its results set
    ''' both the box size and the bitmap size. Any exception is reported in a message box, and the
    ''' box may by then already be resized.
    ''' </summary>
    Public Sub Plot()

        Try

            Dim iW As Integer
            Dim iH As Integer

            Dim oEst As FontStyle = 0
            If m_bFontBold = True Then oEst = oEst Or FontStyle.Bold
            If m_bFontItalic = True Then oEst = oEst Or FontStyle.Italic
            If m_bFontUnderline = True Then oEst = oEst Or FontStyle.Underline
            ' Pixel units make FntSize a pixel height. MeasureString in GetSize uses this same
            ' font, so measured and drawn text match.
            Dim oFnt As Font = New Font(m_sFontName, m_iFontSize, oEst, GraphicsUnit.Pixel)
            Dim oBrush As SolidBrush
            oBrush = New SolidBrush(Color.FromArgb(m_ForeColor.R, m_ForeColor.G, m_ForeColor.B))

            GetSize(oFnt, iW, iH)

            m_pic.Width = iW
            m_pic.Height = iH

            Dim bmpNotes As Bitmap = New Bitmap(iW, iH, Imaging.PixelFormat.Format32bppArgb)
            Dim gblNotes As Graphics = Graphics.FromImage(bmpNotes)
            gblNotes.Clear(Color.FromArgb(m_BackColor.R, m_BackColor.G, m_BackColor.B))
            gblNotes.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            gblNotes.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gblNotes.InterpolationMode = Drawing2D.InterpolationMode.High

            ' Text starts at the margin offsets. Because GetSize adds each margin twice, the same
            ' gap is left on the right and bottom.
            gblNotes.DrawString(m_sText, oFnt, oBrush, m_iMarginX, m_iMarginY)
            gblNotes.Dispose()
            oBrush.Dispose()
            oFnt.Dispose()

            ' The box is switched to the new bitmap before the old one is disposed, so it never
            ' displays a freed image. Every later Plot releases the previous bitmap this way.
            Dim oOldImage As Image = m_pic.Image
            m_pic.Image = bmpNotes
            If oOldImage IsNot Nothing Then oOldImage.Dispose()

            bmpNotes = Nothing

        Catch ex As Exception
            MessageBox.Show("Error writing plot notes." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Uses a throwaway 800x600 bitmap only to get a Graphics for measuring, then frees it. The
    ''' results are the measured text size plus two margins per axis.
    ''' </summary>
    Private Sub GetSize(ByVal oFont As Font, ByRef iWidth As Integer, ByRef iHeight As Integer)

        ' find size needed to draw the notes
        Dim size As SizeF

        Dim bmp As New Bitmap(800, 600, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)

        size = g.MeasureString(m_sText, oFont)
        iWidth = size.Width + 2 * m_iMarginX
        ' The Single sum is rounded when stored in the Integer. A measured height of 17.6 with a
        ' MarginY of 3 gives 23.6, which is stored as 24.
        iHeight = size.Height + 2 * m_iMarginY
        g.Dispose()
        bmp.Dispose()
        g = Nothing

    End Sub

End Class
