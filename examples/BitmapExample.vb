Imports DPBitmap

''' <summary>
''' bitmap IN OUT [alpha|mask MASKFILE|opacity VALUE]: runs FastBitmap on IN and saves OUT.
''' </summary>
Module BitmapExample
    ''' <summary>
    ''' The arguments are args(0) for the input image, args(1) for the output path, args(2) for the
    ''' mode and args(3) for the mask file or the opacity. With only two arguments the mode is "",
    ''' no Case matches, and the image is saved as PNG without changes.
    ''' </summary>
    Sub Run(ByVal args() As String)
        Dim fb As New FastBitmap(New Bitmap(args(0)))
        Console.WriteLine("before (0,0): " & PixelAt(fb).ToString())
        Select Case If(args.Length > 2, args(2), "")
            Case "alpha"
                fb = fb.GetAlpha()
                ' When GetAlpha returns Nothing, the run prints the message and ends before Save,
                ' so no output file is written.
                If fb Is Nothing Then Console.WriteLine("GetAlpha: the image is not 32-bit ARGB") : Return
            Case "mask" : fb.Mask(New FastBitmap(New Bitmap(args(3))))
            ' The invariant culture makes "0.5" parse the same way on every locale. "0,5" reads
            ' its comma as a thousands separator and gives 5.
            Case "opacity" : fb.Opacity(Double.Parse(args(3), Globalization.CultureInfo.InvariantCulture))
        End Select
        Console.WriteLine("after (0,0): " & PixelAt(fb).ToString())
        fb.Save(args(1), Imaging.ImageFormat.Png)
    End Sub

    Private Function PixelAt(ByVal fb As FastBitmap) As Color
        ' The read is placed between Lock and Unlock, so each call leaves fb unlocked, as PixelAt
        ' found it.
        fb.Lock()
        PixelAt = fb.GetPixel(0, 0)
        fb.Unlock()
    End Function
End Module
