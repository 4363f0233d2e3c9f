Imports UCShowItems
Imports Xunit

Public Class ItemTests
    Private Shared Function Labels(ByVal tile As Item) As Label()
        Return tile.Controls.OfType(Of Label)().ToArray()
    End Function

    <Fact>
    Public Sub TileShowsLinesSwapsOnHoverAndReportsClicks()
        Dim bg As New Bitmap(4, 4), hover As New Bitmap(4, 4)
        ' Item(True) gives centred, left-to-right labels, as the last test checks.
        Dim tile As New Item(True) With {.BG = bg, .BGMouseOver = hover, .ProductID = 7, .ProductType = 2, .ChosenPath = "c:\p"}
        tile.FirstLine = "Album"
        tile.SecondLine = "20x30"
        tile.ThirdLine = "24 pages"
        tile.SecondLineFont = New Font("Arial", 12)
        Assert.Equal({"Album", "20x30", "24 pages"}, {tile.FirstLine, tile.SecondLine, tile.ThirdLine})
        Assert.Equal(12.0!, tile.SecondLineFont.Size)
        ' The second line sits at the tile's left edge, 26 pixels down.
        Assert.Equal(New Point(0, 26), Labels(tile).Single(Function(l) l.Text = "20x30").Location)
        Assert.Equal(323, Labels(tile)(0).Width)
        Assert.Same(bg, tile.BackgroundImage)

        ' Hover swaps in BGMouseOver, shows the hand cursor and darkens all labels to (56, 56,
        ' 56). Leaving restores BG, the default cursor and grey (157, 157, 157).
        Fire(tile, "MouseEnter")
        Assert.Same(hover, tile.BackgroundImage)
        Assert.Equal(Cursors.Hand, tile.Cursor)
        Assert.All(Labels(tile), Sub(l) Assert.Equal(Color.FromArgb(56, 56, 56), l.ForeColor))
        Fire(tile, "MouseLeave")
        Assert.Same(bg, tile.BackgroundImage)
        Assert.Equal(Cursors.Default, tile.Cursor)
        Assert.All(Labels(tile), Sub(l) Assert.Equal(Color.FromArgb(157, 157, 157), l.ForeColor))

        Dim seen As New List(Of Object)
        ' ItemClick is raised for clicks on the tile and on its labels. The sender is whichever
        ' control was clicked, and the arguments carry the tile's ProductID, ProductType and
        ' ChosenPath.
        AddHandler tile.ItemClick, Sub(sender, e) seen.Add({sender, e.id, e.type, e.chosenPath})
        Fire(tile, "Click")
        Fire(Labels(tile)(1), "Click")
        Assert.Equal(New Object() {tile, 7, 2, "c:\p"}, seen(0))
        Assert.Equal(New Object() {Labels(tile)(1), 7, 2, "c:\p"}, seen(1))
    End Sub

    <Fact>
    Public Sub PointerOnALabelKeepsTheHoverLook()
        Dim hover As New Bitmap(2, 2)
        Dim tile As New Item() With {.BG = New Bitmap(2, 2), .BGMouseOver = hover}
        Fire(tile, "MouseEnter")
        ' Entering a label sets the labels back to grey, yet the tile's MouseLeave that follows
        ' keeps the hover image. Only after the label is left too does the tile's MouseLeave
        ' restore BG.
        Fire(Labels(tile)(0), "MouseEnter")
        Assert.All(Labels(tile), Sub(l) Assert.Equal(Color.FromArgb(157, 157, 157), l.ForeColor))
        Fire(tile, "MouseLeave")
        Assert.Same(hover, tile.BackgroundImage)
        Fire(Labels(tile)(0), "MouseLeave")
        Fire(tile, "MouseLeave")
        Assert.Same(tile.BG, tile.BackgroundImage)
    End Sub

    <Fact>
    Public Sub ConstructorsSetTheTextDirection()
        ' The default constructor gives top-left, right-to-left labels; True gives top-centre,
        ' left-to-right; False gives top-right, right-to-left.
        Dim cases = {Tuple.Create(New Item(), ContentAlignment.TopLeft, RightToLeft.Yes),
                     Tuple.Create(New Item(True), ContentAlignment.TopCenter, RightToLeft.No),
                     Tuple.Create(New Item(False), ContentAlignment.TopRight, RightToLeft.Yes)}
        For Each c In cases
            Assert.All(Labels(c.Item1), Sub(l)
                                            Assert.Equal(c.Item2, l.TextAlign)
                                            Assert.Equal(c.Item3, l.RightToLeft)
                                        End Sub)
        Next
    End Sub
End Class
