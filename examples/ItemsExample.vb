Imports UCShowItems

''' <summary>
''' items "first|second|third|id|type|path" ...: a form with one Item tile per argument.
''' </summary>
Module ItemsExample
    Sub Run(ByVal args() As String)
        ' The height gives 120 pixels to each argument plus 40, with at least one row: three
        ' arguments give 400, and none gives 160.
        Dim form As New Form With {.Text = "items", .Width = 380, .Height = 120 * Math.Max(args.Length, 1) + 40}
        For i As Integer = 0 To args.Length - 1
            ' Each argument needs six "|"-separated fields, and fields 3 and 4 must be integers.
            ' Fewer fields throw IndexOutOfRangeException, and non-numbers make CInt throw.
            Dim f() As String = args(i).Split("|"c)
            Dim tile As New Item(True)
            tile.Size = New Size(333, 100)
            ' Tiles are 100 high and placed 110 apart, which leaves a 10-pixel gap: tile 2 starts
            ' at y = 230.
            tile.Location = New Point(10, 10 + i * 110)
            tile.BackColor = Color.WhiteSmoke
            tile.FirstLine = f(0)
            tile.SecondLine = f(1)
            tile.ThirdLine = f(2)
            tile.ProductID = CInt(f(3))
            tile.ProductType = CInt(f(4))
            tile.ChosenPath = f(5)
            AddHandler tile.ItemClick, Sub(sender, e) Console.WriteLine("ItemClick id={0} type={1} path={2}", e.id, e.type, e.chosenPath)
            form.Controls.Add(tile)
        Next
        Application.Run(form)
    End Sub
End Module
