' Draws a single line of title text into a PictureBox. After the box, font, colours, margins and
' text are set through write-only properties, Plot measures the text with GetSize, resizes the box
' to the text plus margins, paints the background and text into a new bitmap, and replaces the
' box's image with it.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Friend Class clsPicTitle

    Private m_picTit As PictureBox

    Private m_lForeColor As RGB_Tern_str
    Private m_lBackColor As RGB_Tern_str
    Private m_sFontName As String
    Private m_iFontSize As Short
    Private m_bFontBold As Boolean
    Private m_bFontItalic As Boolean
    Private m_bFontUnderline As Boolean
    Private m_iMarginX As Integer
    Private m_iMarginY As Integer
    Private m_sText As String


    Public WriteOnly Property PicTit() As PictureBox
        Set(ByVal Value As PictureBox)
            m_picTit = Value
        End Set
    End Property

    Public WriteOnly Property FntColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lForeColor = Value
        End Set
    End Property

    Public WriteOnly Property BackColor() As RGB_Tern_str
        Set(ByVal Value As RGB_Tern_str)
            m_lBackColor = Value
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

    Public WriteOnly Property MarginY() As Integer
        Set(ByVal Value As Integer)
            m_iMarginY = Value
        End Set
    End Property

    Public WriteOnly Property MarginX() As Integer
        Set(ByVal Value As Integer)
            m_iMarginX = Value
        End Set
    End Property

    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)
            m_sText = Value
        End Set
    End Property

    ''' <summary>
    ''' The box is resized before drawing. If bitmap creation or drawing then throws, the box keeps
    ''' its new size and its previous image, and only the message box reports the failure.
    ''' </summary>
    Public Sub Plot()

        Try

            Dim iW As Integer
            Dim iH As Integer

            Dim oEst As FontStyle = 0
            If m_bFontBold = True Then oEst = oEst Or FontStyle.Bold
            If m_bFontItalic = True Then oEst = oEst Or FontStyle.Italic
            If m_bFontUnderline = True Then oEst = oEst Or FontStyle.Underline
            ' Font size is taken in pixels, so FntSize sets the text height in pixels, not points.
            Dim oFnt As Font = New Font(m_sFontName, m_iFontSize, oEst, GraphicsUnit.Pixel)
            Dim oBrush As SolidBrush
            oBrush = New SolidBrush(Color.FromArgb(m_lForeColor.R, m_lForeColor.G, m_lForeColor.B))

            GetSize(oFnt, iW, iH)

            m_picTit.Width = iW
            m_picTit.Height = iH

            Dim bmpLeg As Bitmap = New Bitmap(iW, iH, Imaging.PixelFormat.Format32bppArgb)
            Dim gblLeg As Graphics = Graphics.FromImage(bmpLeg)
            gblLeg.Clear(Color.FromArgb(m_lBackColor.R, m_lBackColor.G, m_lBackColor.B))
            gblLeg.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            gblLeg.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            gblLeg.InterpolationMode = Drawing2D.InterpolationMode.High

            ' Drawing starts at the margins, matching the space that GetSize adds on the left and
            ' top.
            gblLeg.DrawString(m_sText, oFnt, oBrush, m_iMarginX, m_iMarginY)
            gblLeg.Dispose()
            oBrush.Dispose()
            oFnt.Dispose()

            ' Keeps a reference to the old image so it can be freed only after the box points at
            ' the new bitmap. Each Plot thereby frees the bitmap left by the previous call.
            Dim oOldImage As Image = m_picTit.Image
            m_picTit.Image = bmpLeg
            If oOldImage IsNot Nothing Then oOldImage.Dispose()

            ' Only clears the local reference. The bitmap stays alive as the box's image until the
            ' next Plot disposes it.
            bmpLeg = Nothing

        Catch ex As Exception
            MessageBox.Show("Error writing plot title." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Measures the text on a scratch 800x600 bitmap and adds both margins on each axis. Text
    ''' measuring 120 x 18 with margins X = 4 and Y = 3 gives 128 x 24. Fractional sums are rounded
    ''' into the Integer results.
    ''' </summary>
    Private Sub GetSize(ByVal oFont As Font, ByRef iWidth As Integer, ByRef iHeight As Integer)

        ' find size needed to draw the title
        Dim size As SizeF

        Dim bmp As New Bitmap(800, 600, Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)

        size = g.MeasureString(m_sText, oFont)
        iWidth = size.Width + 2 * m_iMarginX
        iHeight = size.Height + 2 * m_iMarginY
        g.Dispose()
        bmp.Dispose()
        g = Nothing

    End Sub

End Class
