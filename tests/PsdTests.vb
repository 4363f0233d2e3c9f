Imports DevExpress.XtraEditors
Imports ShowImagesUControl
Imports Xunit

Public Class PsdTests
    <Fact>
    Public Sub PsdGetsAThumbnailAndAnUnreadableOneIsHidden()
        Dim folder As String = NewTempFolder()
        Dim psd As String = IO.Path.Combine(folder, "sample.psd"), broken As String = IO.Path.Combine(folder, "broken.psd")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "sample.psd"), psd)
        IO.File.WriteAllText(broken, "not an image")
        Dim grid As New ShowPictures()
        ' sample.psd gets a thumbnail, while broken.psd, which holds plain text, is left out of
        ' slPicOfPath.
        grid.SaveTakingOutImages(folder, "")

        Assert.Equal({psd}, grid.slPicOfPath.Keys)
        Dim tile As UcPictureCheckBox = grid.Controls.OfType(Of UcPictureCheckBox)().First(Function(t) t.sImagePath = psd)
        Dim box As PictureEdit = Named(Of PictureEdit)(tile, "PictureBox")
        Dim thumb As New Bitmap(box.Image)
        ' The picture is 40 by 20, so the thumbnail fills the box's width at half that height,
        ' keeping the 2:1 ratio.
        Assert.Equal(New Size(box.Width, CInt(box.Width / 2)), thumb.Size)
        ' Pixels near the left and right edges at mid height show the red and blue halves of the
        ' sample.
        Assert.Equal(Color.Red.ToArgb(), thumb.GetPixel(2, thumb.Height \ 2).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), thumb.GetPixel(thumb.Width - 3, thumb.Height \ 2).ToArgb())
        ' The caption is the file name without its extension.
        Assert.Equal("sample", Named(Of LabelControl)(tile, "lblPicture").Text)
        Assert.Equal(New Size(40, 20), grid.ReturnSizeOfPicture(psd))
    End Sub
End Class
