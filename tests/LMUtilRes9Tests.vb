Public Class LMUtilRes9Tests

    ' A grey shading image (c) through one mask coloured with palette colour GlobalSelect (E07020), as OBJBut does.
    Private Shared Function Colour(c As Integer, mask As String) As Color
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim src As String = Path.Combine(dir, "grey.png")
        Using b As New Bitmap(2, 2)
            For i As Integer = 0 To 3
                b.SetPixel(i Mod 2, i \ 2, Color.FromArgb(c, c, c))
            Next
            b.Save(src, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim kernel As New LMHypKernelWrp9.CLMKernel(dir)
        Dim m As New CMask
        m.filename = mask
        m.maskcolor.name = "GlobalSelect"
        Dim t As Double, r, g, bl, a As Integer
        kernel.FindColorInPalette(m.maskcolor.name, t, r, g, bl, a)
        m.maskcolor.transparence = t : m.maskcolor.r = r : m.maskcolor.g = g : m.maskcolor.b = bl
        Dim bmp As New CBmp
        bmp.ApplyMaskColor(0, 0, New CMask() {m}, src)
        Assert.Equal(2, bmp.Width)
        Return bmp.m_bmp.GetPixel(1, 1)
    End Function

    <Fact>
    Public Sub ApplyMaskColorColoursGreyWithPaletteColour()
        ' Dark shading scales the colour by c/127 under a half mask; light shading without mask is half white.
        Assert.Equal(Color.FromArgb(191, 76, 38, 11), Colour(64, "Value:128"))
        Assert.Equal(Color.FromArgb(129, 255, 255, 255), Colour(191, "Value:0"))
    End Sub

    ' A 2x2 tile with one red pixel, drawn as a mosaic at (1,1) over 5x3, repeats across and down.
    <Fact>
    Public Sub DrawMosaicTilesTheArea()
        Dim tile As New CBmp(2, 2, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        tile.m_bmp.SetPixel(0, 0, Color.Red)
        Using b As New Bitmap(8, 8), g As Graphics = Graphics.FromImage(b)
            Assert.True(tile.DrawMosaic(g, 1, 1, 5, 3))
            Assert.Equal({255, 255, 255, 0, 0}, {b.GetPixel(1, 1).A, b.GetPixel(5, 1).A, b.GetPixel(5, 3).A, b.GetPixel(2, 1).A, b.GetPixel(7, 5).A})
        End Using
    End Sub

    <Fact>
    Public Sub LogFontStringsRoundTrip()
        Dim lf As New CLogFont("Times New Roman", -13, 700)
        lf.lfItalic = 1
        lf.col = Color.FromArgb(128, 10, 20, 30)
        Dim lf2 As New CLogFont("Arial", -11, 400)
        lf2.fontcolorStr = lf.fontcolorStr
        Assert.Equal(lf.fontcolorStr, lf2.fontcolorStr)
        Assert.Equal(-13, lf2.lfHeight)
        Assert.Equal("Times~New~Roman", lf2.lfFaceName)
        Assert.True(lf2.CreateFont().Bold And lf2.CreateFont().Italic)
        Dim lf3 As New CLogFont("Arial", -11, 400)
        lf3.fontStr = lf.fontStr
        Assert.Equal(lf.fontStr, lf3.fontStr)
        Assert.Equal(Color.Black, lf3.col)
    End Sub
End Class
