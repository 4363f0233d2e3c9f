Imports DevExpress.XtraEditors
Imports ShowImagesUControl
Imports Xunit

Public Class ShowPicturesTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own empty
    ''' temp folder, and its paths never collide with another test's keys in the shared _memTable
    ''' cache.
    ''' </summary>
    Private ReadOnly folder As String = NewTempFolder()

    ''' <summary>
    ''' Finds a tile by the full image path it was built for; First throws if the grid has no tile
    ''' for that path.
    ''' </summary>
    Private Shared Function Tile(ByVal grid As ShowPictures, ByVal path As String) As UcPictureCheckBox
        Return grid.Controls.OfType(Of UcPictureCheckBox)().First(Function(t) t.sImagePath = path)
    End Function

    Private Shared Function Picture(ByVal tile As UcPictureCheckBox) As PictureEdit
        Return Named(Of PictureEdit)(tile, "PictureBox")
    End Function

    ''' <summary>
    ''' Loads the named files of this test's folder through SaveImagesByList, keyed 0, 1, 2… in the
    ''' order given, so a name may repeat and still reach the grid as a separate entry.
    ''' </summary>
    Private Function Load(ByVal ParamArray names() As String) As ShowPictures
        Dim list As New SortedList(Of Integer, String)
        For Each name As String In names
            list.Add(list.Count, IO.Path.Combine(folder, name))
        Next
        Dim grid As New ShowPictures()
        grid.SaveImagesByList(list)
        Return grid
    End Function

    <Fact>
    Public Sub FolderGetsATilePerImageInAGrid()
        ' Writes one image in each of the six extensions the scan is expected to accept, all the
        ' same size.
        For Each name As String In {"a.jpg", "b.jpeg", "c.png", "d.gif", "e.bmp", "f.tif"}
            WriteImage(folder, name, 700, 500)
        Next
        ' A text file and a real PNG renamed to .raw check that files are picked by extension, not
        ' by content.
        IO.File.WriteAllText(IO.Path.Combine(folder, "notes.txt"), "x")
        WriteImage(folder, "g.png", 10, 10)
        IO.File.Move(IO.Path.Combine(folder, "g.png"), IO.Path.Combine(folder, "g.raw"))

        Dim grid As New ShowPictures() With {.Width = 240}
        grid.SaveTakingOutImages(folder, "")
        ' The scan's order is not asserted, so file names are sorted before they are compared.
        Assert.Equal({"a.jpg", "b.jpeg", "c.png", "d.gif", "e.bmp", "f.tif"}, grid.GetListOfPictures().Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        Dim tiles = grid.Controls.OfType(Of UcPictureCheckBox)().OrderBy(Function(t) t.ImageKey).ToArray()
        ' With a width of 240, the tiles fall into two columns at x 28 and 115 and step down by
        ' 111 per row, giving three rows for six images.
        Assert.Equal({New Point(28, 0), New Point(115, 0), New Point(28, 111), New Point(115, 111), New Point(28, 222), New Point(115, 222)}, tiles.Select(Function(t) t.Location))
        Assert.Equal(444, grid.Height)

        Dim a As UcPictureCheckBox = Tile(grid, IO.Path.Combine(folder, "a.jpg"))
        Assert.Equal("a", Named(Of LabelControl)(a, "lblPicture").Text)
        Dim box As Size = Picture(a).Size
        ' The thumbnail keeps the 700×500 aspect ratio at the box's width; for a box 70 wide this
        ' gives 70×50.
        Dim thumb As New Size(box.Width, CInt(500 * box.Width / 700))
        Assert.Equal(thumb, Picture(a).Image.Size)
        Assert.Equal("a.jpg", Picture(a).ToolTipTitle)
        ' The tooltip starts with the original pixel size, not the thumbnail size.
        Assert.StartsWith("700 X 500" & vbCrLf, Picture(a).ToolTip)
        ' The shared cache keeps the encoded thumbnail bytes under the image path, and decoding
        ' them must give the same size as the tile shows.
        Using cached As New IO.MemoryStream(CType(ShowPictures._memTable(a.sImagePath), Byte()))
            Assert.Equal(thumb, Image.FromStream(cached).Size)
        End Using
        Assert.Equal(box.Width, grid.ReturnSizePic())
        Assert.Equal(New Size(700, 500), grid.ReturnSizeOfPicture(a.sImagePath))
    End Sub

    <Fact>
    Public Sub QualityFollowsThePixelCount()
        ' Pixel counts are 350000, 120000 and 20000, and they map in that order to quality grades
        ' 1, 2 and 3.
        Dim sizes As New Dictionary(Of String, Size) From {{"big.jpg", New Size(700, 500)}, {"mid.jpg", New Size(400, 300)}, {"low.jpg", New Size(200, 100)}}
        For Each pair In sizes
            WriteImage(folder, pair.Key, pair.Value.Width, pair.Value.Height)
        Next
        Dim grid As ShowPictures = Load("big.jpg", "mid.jpg", "low.jpg")
        Assert.Equal({1, 2, 3}, sizes.Keys.Select(Function(n) CInt(Tile(grid, IO.Path.Combine(folder, n)).iQuality)))

        Dim low As UcPictureCheckBox = Tile(grid, IO.Path.Combine(folder, "low.jpg"))
        Dim painted As New Bitmap(70, 70)
        Picture(low).DrawToBitmap(painted, New Rectangle(0, 0, 70, 70))
        ' A grade-3 tile is painted with a yellow mark near its top-left corner.
        Assert.Equal(Color.Yellow.ToArgb(), painted.GetPixel(4, 4).ToArgb())

        ' Only the grade-3 path is returned and removed from the grid, leaving two pictures.
        Assert.Equal({IO.Path.Combine(folder, "low.jpg")}, CType(grid.RemovePictureOfLOwQuilty(), List(Of String)))
        Assert.Equal(2, grid.GetListOfPictures().Length)
    End Sub

    <Fact>
    Public Sub SortedTilesAreGradedForTheirOwnPictures()
        ' small.gif is 9600 pixels and p10.jpg is 350000, and sorting by name puts p10.jpg first,
        ' the reverse of the load order.
        Dim small As String = WriteImage(folder, "small.gif", 120, 80), large As String = WriteImage(folder, "p10.jpg", 700, 500)
        Dim grid As ShowPictures = Load("small.gif", "p10.jpg")
        grid.SortPictureOfName()
        ' Once the tiles are reordered, the grade must still come from each tile's own file, so
        ' only small.gif is dropped.
        Assert.Equal({small}, CType(grid.RemovePictureOfLOwQuilty(), List(Of String)))
        Assert.Equal({large}, grid.GetListOfPictures())
    End Sub

    <Fact>
    Public Sub CachedThumbnailIsReadBackUntilRefreshed()
        Dim path As String = WriteImage(folder, "a.png", 100, 100)
        Dim grid As ShowPictures = Load("a.png")
        Using small As New IO.MemoryStream()
            ' Plants a 5×5 PNG in the cache under the path, so the test can tell a cached
            ' thumbnail from one built from the 100×100 file.
            Call New Bitmap(5, 5).Save(small, Imaging.ImageFormat.Png)
            ShowPictures._memTable(path) = small.ToArray()
        End Using
        grid.SortPictureOfName()
        ' Rebuilding tiles on sort reads the cache rather than the file.
        Assert.Equal(New Size(5, 5), Picture(Tile(grid, path)).Image.Size)
        grid.RefreshPicture(path)
        Dim side As Integer = Picture(Tile(grid, path)).Height
        ' After RefreshPicture the thumbnail comes from the square file again and fills the box's
        ' height on both sides.
        Assert.Equal(New Size(side, side), Picture(Tile(grid, path)).Image.Size)
    End Sub

    <Fact>
    Public Sub RefreshAfterARemovalRebuildsThatPathsTile()
        Dim paths() As String = {"a.png", "b.png", "c.png", "d.png"}.Select(Function(n) WriteImage(folder, n, 30, 30)).ToArray()
        Dim grid As ShowPictures = Load("a.png", "b.png", "c.png", "d.png")
        ' Removing the first path shifts every later entry down by one, so the refresh must still
        ' find c.png's own tile.
        grid.RemovePicture(paths(0))
        WriteImage(folder, "c.png", 60, 30)
        grid.RefreshPicture(paths(2))
        Assert.Equal(paths.Skip(1), grid.GetListOfPictures())
        ' The rewritten 60×30 file shows in c.png's tooltip, so the right tile was rebuilt.
        Assert.StartsWith("60 X 30" & vbCrLf, Picture(Tile(grid, paths(2))).ToolTip)
    End Sub

    <Fact>
    Public Sub ListLoadAddAndRemove()
        For Each name As String In {"a.jpg", "b.png", "c.gif", "d.bmp"}
            WriteImage(folder, name, 50, 50)
        Next
        ' The list repeats a.jpg and names a missing file. Only a.jpg and b.png, the entries
        ' before the repeat, get tiles; d.bmp after them does not.
        Dim grid As ShowPictures = Load("a.jpg", "b.png", "a.jpg", "missing.jpg", "d.bmp")
        Assert.Equal({"a.jpg", "b.png"}, grid.GetListOfPictures().Select(Function(p) IO.Path.GetFileName(p)))

        WriteImage(folder, "e.jpeg", 50, 50)
        ' The rescan adds c.gif and e.jpeg without duplicating a.jpg or b.png. d.bmp stays out,
        ' for four tiles in all.
        grid.SaveTakingOutAddImages(folder, "")
        Assert.Equal({"a.jpg", "b.png", "c.gif", "e.jpeg"}, grid.GetListOfPictures().Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        Assert.Equal(4, grid.Controls.OfType(Of UcPictureCheckBox)().Count())

        grid.RemovePicture(IO.Path.Combine(folder, "b.png"))
        Assert.DoesNotContain(IO.Path.Combine(folder, "b.png"), grid.GetListOfPictures())
        Assert.Equal(3, grid.ReturnCountPic())
        Assert.False(grid.ReturnErrorPic(IO.Path.Combine(folder, "a.jpg")))

        grid.AddPicture(WriteImage(folder, "f.png", 50, 50))
        Assert.Contains(IO.Path.Combine(folder, "f.png"), grid.GetListOfPictures())
        Assert.Contains(Tile(grid, IO.Path.Combine(folder, "f.png")), grid.Controls.OfType(Of UcPictureCheckBox)())

        ' OwnDispose empties the list, and ReturnSizePic reports -1 when there are no tiles.
        grid.OwnDispose()
        Assert.Empty(grid.GetListOfPictures())
        Assert.Equal(-1, grid.ReturnSizePic())
    End Sub

    <Fact>
    Public Sub SortsByNaturalNameAndByDate()
        Dim names() As String = {"img10.png", "img2.png", "img1.png"}
        For i As Integer = 0 To names.Length - 1
            ' Each file's write time is one day after the previous one, so date order is the order
            ' of the names array, which differs from natural name order.
            IO.File.SetLastWriteTime(WriteImage(folder, names(i), 20, 20), New Date(2020, 1, 1).AddDays(i))
        Next
        Dim grid As ShowPictures = Load(names)
        grid.SortPictureOfName()
        ' Name sorting is natural: img2 comes before img10, unlike plain string order.
        Assert.Equal({"img1.png", "img2.png", "img10.png"}, grid.GetListOfPictures().Select(Function(p) IO.Path.GetFileName(p)))
        grid.SortPictureOfDate()
        Assert.Equal(names, grid.GetListOfPictures().Select(Function(p) IO.Path.GetFileName(p)))

        grid.RemovePicture(IO.Path.Combine(folder, names(0)))
        grid.SortPictureOfName()
        ' After a removal and a re-sort, checking a path must still mark that path's tile.
        grid.ChekePicture(IO.Path.Combine(folder, names(1)))
        Assert.Equal({IO.Path.Combine(folder, names(1))}, grid.GetPathesAsCheked())
    End Sub

    <Fact>
    Public Sub ChecksAndTheCheckedPaths()
        Dim a As String = WriteImage(folder, "a.jpg", 20, 20), b As String = WriteImage(folder, "b.jpg", 20, 20)
        Dim grid As ShowPictures = Load("a.jpg", "b.jpg")
        Dim changed As New List(Of String)
        AddHandler grid.UCCheckedChanged, Sub(sender, e) changed.Add(e.PictureClickedPath)
        grid.CheckedAllPictures()
        Assert.Equal({a, b}, grid.GetPathesAsCheked())
        grid.UnCheckedAllPictures()
        Assert.Empty(grid.GetPathesAsCheked())
        grid.ChekePicture(b)
        Assert.Equal({b}, grid.GetPathesAsCheked())
        Assert.True(grid.IsCheked(b))
        Assert.False(grid.IsCheked(a))
        grid.UnChekePicture(b)
        Assert.False(grid.IsCheked(b))
        Assert.False(grid.IsCheked(IO.Path.Combine(folder, "none.jpg")))
        ' Each check-state change raises one event. CheckedAllPictures and UnCheckedAllPictures
        ' raise a then b, ChekePicture raises b, and UnChekePicture raises b, giving a, b, a, b,
        ' b, b.
        Assert.Equal({a, b, a, b, b, b}, changed)
    End Sub

    <Fact>
    Public Sub MarksCountPagesAndHighlight()
        Dim a As String = WriteImage(folder, "a.jpg", 20, 20), b As String = WriteImage(folder, "b.jpg", 20, 20)
        Dim grid As ShowPictures = Load("a.jpg", "b.jpg")
        ' Four marks are added: pages 1 and 3, a "cover" mark, and page 3 a second time.
        For Each page As String In {"1", "cover", "3", "3"}
            grid.DrawV(a, True, , page)
        Next
        Dim cover As Boolean, pages As Boolean
        Assert.Equal(4, grid.NumDrawOfV(a))
        ' The page text lists each page once and leaves out "cover", which is reported through the
        ' first ByRef flag instead; the second flag is set because pages are present.
        Assert.Equal("1, 3", grid.ReturnNumOfPages(a, cover, pages))
        Assert.True(cover And pages)
        ' Passing False removes one page-1 mark, so the count drops from 4 to 3 and page 1 leaves
        ' the text.
        grid.DrawV(a, False, , "1")
        Assert.Equal("3", grid.ReturnNumOfPages(a))
        Assert.Equal(3, grid.NumDrawOfV(a))
        ' A path with no tile gives -1 and Nothing, while a tile without marks gives 0.
        Assert.Equal(-1, grid.NumDrawOfV(IO.Path.Combine(folder, "none.jpg")))
        Assert.Null(grid.ReturnNumOfPages(IO.Path.Combine(folder, "none.jpg")))
        grid.RemoveVFromAllPictures()
        Assert.Equal(0, grid.NumDrawOfV(a))

        grid.ReplaceRec(a)
        ' The second argument names the tile that loses the rectangle, so the highlight moves from
        ' a to b.
        grid.ReplaceRec(b, a)
        Assert.False(Tile(grid, a).bDrawRectangele)
        Assert.True(Tile(grid, b).bDrawRectangele)
        Dim painted As New Bitmap(70, 70)
        Picture(Tile(grid, b)).DrawToBitmap(painted, New Rectangle(0, 0, 70, 70))
        Dim plain As New Bitmap(70, 70)
        Picture(Tile(grid, a)).DrawToBitmap(plain, New Rectangle(0, 0, 70, 70))
        ' The highlighted tile's centre pixel must be darker than the same pixel on the plain
        ' tile.
        Assert.True(painted.GetPixel(35, 35).GetBrightness() < plain.GetPixel(35, 35).GetBrightness())
    End Sub

    <Fact>
    Public Sub TileMouseEventsCarryThePath()
        Dim a As String = WriteImage(folder, "a.jpg", 20, 20)
        Dim grid As ShowPictures = Load("a.jpg")
        Dim seen As New List(Of String)
        AddHandler grid.UCMouseClick, Sub(s, e) seen.Add("click " & e.PictureClickedPath)
        AddHandler grid.UCDoubleClick, Sub(s, e) seen.Add("double " & e.PictureClickedPath)
        AddHandler grid.UCMouseDown, Sub(s, e) seen.Add("down " & e.PictureClickedPath)
        AddHandler grid.UcMouseUp, Sub(s, e) seen.Add("up " & e.PictureClickedPath)
        AddHandler grid.UCMouseMove, Sub(s, e) seen.Add("move " & e.PictureClickedPath)
        Dim box As PictureEdit = Picture(Tile(grid, a))
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        ' Fire calls the PictureEdit's protected On… handlers directly, so no form or real input
        ' is needed. Each grid event must pass on the tile's path, in the order the handlers ran.
        Fire(box, "MouseDown", mouse)
        Fire(box, "MouseUp", mouse)
        Fire(box, "Click")
        Fire(box, "DoubleClick")
        Fire(box, "MouseMove", mouse)
        Assert.Equal({"down ", "up ", "click ", "double ", "move "}.Select(Function(k) k & a), seen)
    End Sub
End Class
