''' <summary>
''' Fades a watermark bitmap to half opacity, keys out its top-left colour and draws it onto the
''' result bitmap with its top-left corner at (x, y).
''' </summary>
Module modWM

    Friend Sub DrawWatermark(ByVal watermark_bm As Bitmap, ByVal result_bm As Bitmap,
                             ByVal x As Integer, ByVal y As Integer)
        ' Fade the watermark.
        Dim bgc As Color
        For wy As Integer = 0 To watermark_bm.Height - 1
            For wx As Integer = 0 To watermark_bm.Width - 1
                bgc = watermark_bm.GetPixel(wx, wy)
                ' Alpha 128 replaces any existing alpha, and the watermark bitmap itself is
                ' altered, so a later call with the same bitmap starts from the faded pixels.
                watermark_bm.SetPixel(wx, wy,
                    Color.FromArgb(128, bgc.R, bgc.G, bgc.B))
            Next wx
        Next wy

        ' Try to make the background transparent.
        watermark_bm.MakeTransparent(watermark_bm.GetPixel(0, 0))

        ' Draw the watermark.
        Using gr As Graphics = Graphics.FromImage(result_bm)
            gr.DrawImage(watermark_bm, x, y)
        End Using
    End Sub

End Module
