Imports System.Drawing.Imaging
Imports DPBitmap
Imports Xunit

Public Class FastBitmapTests
    ''' <summary>
    ''' Brackets the read in Lock and Unlock, the pairing that every pixel access in these tests
    ''' follows; assigning to the function name lets Unlock run after the read.
    ''' </summary>
    Private Shared Function PixelOf(ByVal fb As FastBitmap, ByVal x As Integer, ByVal y As Integer) As Color
        fb.Lock()
        PixelOf = fb.GetPixel(x, y)
        fb.Unlock()
    End Function

    <Fact>
    Public Sub TwentyFourBitSourceBecomesArgbWithItsPixels()
        Dim source As New Bitmap(3, 2, PixelFormat.Format24bppRgb)
        source.SetResolution(72, 72)
        source.SetPixel(2, 1, Color.FromArgb(10, 20, 30))
        ' The 24-bit source is converted to 32-bit ARGB, and its pixel (10, 20, 30) comes back
        ' with alpha 255.
        Dim fb As New FastBitmap(source)
        Assert.Equal(PixelFormat.Format32bppArgb, fb.BitMap.PixelFormat)
        Assert.Equal(Color.FromArgb(255, 10, 20, 30), PixelOf(fb, 2, 1))
    End Sub

    <Fact>
    Public Sub PixelsAreSetAndReadInBothFormats()
        Dim argb As New FastBitmap(5, 3, PixelFormat.Format32bppArgb)
        argb.Lock()
        argb.SetPixel(4, 2, Color.FromArgb(90, 1, 2, 3))
        Assert.Equal(Color.FromArgb(90, 1, 2, 3), argb.GetPixel(4, 2))
        argb.Unlock()

        Dim rgb As New FastBitmap(5, 3, PixelFormat.Format24bppRgb)
        rgb.Lock()
        ' A 24-bit bitmap has no alpha channel, so alpha 90 is dropped and reads as 255, both
        ' through FastBitmap and, after Unlock, through the Bitmap itself.
        rgb.SetPixel(4, 2, Color.FromArgb(90, 1, 2, 3))
        Assert.Equal(Color.FromArgb(255, 1, 2, 3), rgb.GetPixel(4, 2))
        rgb.Unlock()
        Assert.Equal(Color.FromArgb(255, 1, 2, 3), rgb.BitMap.GetPixel(4, 2))
        ' GetAlpha gives Nothing for a format without alpha.
        Assert.Null(rgb.GetAlpha())
    End Sub

    <Fact>
    Public Sub AlphaMaskAndOpacityWorkOnTheAlphaChannel()
        Dim fb As New FastBitmap(2, 2, PixelFormat.Format32bppArgb)
        fb.Lock()
        fb.SetPixel(0, 0, Color.FromArgb(200, 50, 60, 70))
        fb.SetPixel(1, 0, Color.FromArgb(0, 80, 90, 100))
        fb.SetPixel(0, 1, Color.FromArgb(255, 1, 1, 1))
        fb.Unlock()

        ' The alpha mask keeps each pixel's alpha and blacks out its colour, so (200, 50, 60, 70)
        ' becomes (200, 0, 0, 0).
        Dim alpha As FastBitmap = fb.GetAlpha()
        Assert.Equal(Color.FromArgb(200, 0, 0, 0), PixelOf(alpha, 0, 0))
        Assert.Equal(Color.FromArgb(255, 0, 0, 0), PixelOf(alpha, 0, 1))

        ' Opacity scales alpha only: 200 × 0.5 = 100, 0 stays 0, and the colours are unchanged.
        fb.Opacity(0.5)
        Assert.Equal(Color.FromArgb(100, 50, 60, 70), PixelOf(fb, 0, 0))
        Assert.Equal(Color.FromArgb(0, 80, 90, 100), PixelOf(fb, 1, 0))

        ' Mask takes alpha from the mask, which brings pixel (0, 0) back from 100 to 200.
        fb.Mask(alpha)
        Assert.Equal(Color.FromArgb(200, 50, 60, 70), PixelOf(fb, 0, 0))
        Assert.Equal(Color.FromArgb(255, 1, 1, 1), PixelOf(fb, 0, 1))
    End Sub

    <Fact>
    Public Sub CloneCopiesTheBitmap()
        Dim fb As New FastBitmap(2, 2, PixelFormat.Format32bppArgb)
        fb.Lock()
        fb.SetPixel(1, 1, Color.Red)
        fb.Unlock()
        ' Clone copies the pixel data into a new Bitmap, so drawing blue on the copy leaves the
        ' source red.
        Dim copy As FastBitmap = CType(fb.Clone(), FastBitmap)
        Assert.NotSame(fb.BitMap, copy.BitMap)
        Assert.Equal(Color.Red.ToArgb(), PixelOf(copy, 1, 1).ToArgb())
        copy.Lock()
        copy.SetPixel(1, 1, Color.Blue)
        copy.Unlock()
        Assert.Equal(Color.Red.ToArgb(), PixelOf(fb, 1, 1).ToArgb())
    End Sub
End Class
