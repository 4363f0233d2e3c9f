Imports ShowImagesUControl
Imports UCrtOfShowImagesUCtr
Imports Xunit

Public Class GroupsTests
    <Fact>
    Public Sub GroupsShowUnderTheirLabelsAndReportClicks()
        Dim folder As String = NewTempFolder()
        ' Groups are keyed by their label text. The "empty" group points only at a file that does
        ' not exist, and the asserts below show that no grid or label is made for it.
        Dim groups As New SortedList(Of String, SortedList(Of Integer, String)) From {
            {"beach", New SortedList(Of Integer, String) From {{0, WriteImage(folder, "b1.jpg", 40, 30)}, {1, WriteImage(folder, "b2.png", 40, 30)}}},
            {"empty", New SortedList(Of Integer, String) From {{0, IO.Path.Combine(folder, "gone.jpg")}}},
            {"home", New SortedList(Of Integer, String) From {{0, WriteImage(folder, "h1.gif", 40, 30)}}}}
        Dim view As New ShowPicturesInUserCtr()
        view.ShowUserCtr(groups)

        Dim labels = view.Controls.OfType(Of Label)().ToDictionary(Function(l) l.Text)
        Dim grids = view.Controls.OfType(Of ShowPictures)().ToDictionary(Function(g) CStr(g.Tag))
        Assert.Equal({"beach", "home"}, grids.Keys.OrderBy(Function(k) k))
        Assert.Equal({"beach", "home"}, labels.Keys.OrderBy(Function(k) k))
        ' Groups are stacked in key order: each grid starts at its label's bottom, and the next
        ' label starts 25 pixels below the previous grid.
        Assert.Equal(labels("beach").Bottom, grids("beach").Top)
        Assert.Equal(grids("beach").Bottom + 25, labels("home").Top)
        Assert.Equal(2, grids("beach").GetListOfPictures().Length)

        ' DrawV toggles the mark on a picture: the first call returns True and sets its count to
        ' 1, and the second returns False and clears it to 0.
        Assert.True(view.DrawV("beach", groups("beach")(0)))
        Assert.Equal(1, grids("beach").NumDrawOfV(groups("beach")(0)))
        Assert.False(view.DrawV("beach", groups("beach")(0)))
        Assert.Equal(0, grids("beach").NumDrawOfV(groups("beach")(0)))

        Dim seen As New List(Of String)
        ' Both events carry the group's name and the clicked picture's path; the click and the
        ' mouse-up on the tile's inner picture box reach them in that order.
        AddHandler view.UCOfUCMouseClick, Sub(s, e) seen.Add("click " & e.ShowImagesName & " " & e.PictureClickedPath)
        AddHandler view.UCOfUCMouseUp, Sub(s, e) seen.Add("up " & e.ShowImagesName & " " & e.PictureClickedPath)
        Dim tile As UcPictureCheckBox = grids("home").Controls.OfType(Of UcPictureCheckBox)().First()
        Assert.Equal(New Size(77, 77), tile.Size)
        Fire(Named(Of Control)(tile, "PictureBox"), "Click")
        Fire(Named(Of Control)(tile, "PictureBox"), "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Assert.Equal({"click home " & groups("home")(0), "up home " & groups("home")(0)}, seen)

        ' Widening the view resizes the labels and grids with it, keeping them 17 pixels narrower
        ' than the view.
        view.Width += 100
        Assert.Equal(view.Width - 17, labels("beach").Width)
        Assert.Equal(view.Width - 17, grids("home").Width)

        ' Pictures may repeat across groups. groups.Add runs before AddShowPicture, which is given
        ' only the list, and the new grid's Tag and label both read 3.
        Dim more As New SortedList(Of Integer, String) From {{0, groups("home")(0)}, {1, groups("beach")(1)}, {2, groups("beach")(0)}, {3, WriteImage(folder, "n.jpg", 9, 9)}}
        groups.Add("3", more)
        view.AddShowPicture(more)
        Dim added As ShowPictures = view.Controls.OfType(Of ShowPictures)().Single(Function(g) CStr(g.Tag) = "3")
        Assert.Equal(4, added.GetListOfPictures().Length)
        Assert.Contains(view.Controls.OfType(Of Label)(), Function(l) l.Text = "3")
    End Sub
End Class
