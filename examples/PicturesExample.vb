Imports ShowImagesUControl

''' <summary>
''' pictures FOLDER: the folder's images in a ShowPictures grid, sorted by name, the first marked.
''' </summary>
Module PicturesExample
    Sub Run(ByVal args() As String)
        Dim form As New Form With {.Text = "pictures", .Width = 520, .Height = 420}
        Dim grid As New ShowPictures With {.Width = 480, .Height = 360, .AutoScroll = True}
        form.Controls.Add(grid)
        grid.properties(True, True, True, BorderStyle.FixedSingle, True, 300, 150)
        grid.SaveTakingOutImages(args(0), "")
        grid.SortPictureOfName()
        If grid.ReturnCountPic() > 0 Then grid.DrawV(grid.GetListOfPictures()(0), True)
        AddHandler grid.UCMouseClick, Sub(sender, e) Console.WriteLine("UCMouseClick " & e.PictureClickedPath)
        Application.Run(form)
    End Sub
End Module
