Imports TreeViewExploUControl
Imports Xunit

Public Class TreeTests
    ''' <summary>
    ''' Each test gets a fresh control, and the inner TreeView is found by its Name or Text.
    ''' </summary>
    Private ReadOnly control As New ucTreeViewExplorere()
    Private ReadOnly tree As TreeView = Named(Of TreeView)(control, "TreeViewExplorere")

    Private Shared Function Expected(ByVal folder As Environment.SpecialFolder) As String()
        Dim path As String = Environment.GetFolderPath(folder)
        ' A root's expected text is the last segment of the special folder's path, and its tag is
        ' that path, or "" when the folder does not exist.
        Return {IO.Path.GetFileName(path), If(IO.Directory.Exists(path), path, "")}
    End Function

    <Fact>
    Public Sub RootsHaveTitlesPathsAndImages()
        control.InitDirectoryTreeView()
        Assert.Equal(9, tree.ImageList.Images.Count)
        Dim roots = tree.Nodes.Cast(Of TreeNode)().ToArray()
        ' The second root is tagged with this fixed shell string instead of a file-system path.
        Dim myComputer() As String = {"My Computer", "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"}
        Assert.Equal(New String()() {Expected(Environment.SpecialFolder.DesktopDirectory), myComputer,
                                     Expected(Environment.SpecialFolder.Personal), Expected(Environment.SpecialFolder.MyPictures)},
                     roots.Select(Function(n) New String() {n.Text, CStr(n.Tag)}))
        Assert.Equal({1, 2, 3, 4}, roots.Select(Function(n) n.ImageIndex))

        Dim drives = IO.DriveInfo.GetDrives()
        Dim listed = roots(1).Nodes.Cast(Of TreeNode)().ToArray()
        Assert.Equal(drives.Select(Function(d) d.Name), listed.Select(Function(n) CStr(n.Tag)))
        Assert.Equal(drives.Select(Function(d) " [ " & d.Name.Substring(0, 1) & " ] "), listed.Select(Function(n) n.Text))
        ' Drive icons follow the drive type: fixed 6, removable 5, CD-ROM 7, network 8, and 0 for
        ' any other type.
        Assert.Equal(drives.Select(Function(d) If(d.DriveType = IO.DriveType.Fixed, 6, If(d.DriveType = IO.DriveType.Network, 8, If(d.DriveType = IO.DriveType.CDRom, 7, If(d.DriveType = IO.DriveType.Removable, 5, 0))))),
                     listed.Select(Function(n) n.ImageIndex))
    End Sub

    <Fact>
    Public Sub ExpandingListsSubfoldersInNaturalOrder()
        Dim folder As String = NewTempFolder()
        For Each name As String In {"img10", "img2", "RECYCLER", "System Volume Information", "img1"}
            IO.Directory.CreateDirectory(IO.Path.Combine(folder, name))
        Next
        IO.File.WriteAllText(IO.Path.Combine(folder, "file.txt"), "")
        Dim node As TreeNode = tree.Nodes.Add("test")
        node.Tag = folder
        ' The "0" child is the placeholder that makes a node expandable; expanding replaces it
        ' with the real subfolders.
        node.Nodes.Add("0")
        node.Expand()
        ' Files and the RECYCLER and System Volume Information folders are left out, and the rest
        ' are sorted naturally.
        Assert.Equal({"img1", "img2", "img10"}, node.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Assert.Equal(folder & "\img2", CStr(node.Nodes(1).Tag))
        ' Each listed subfolder gets its own "0" placeholder, so it can be expanded in turn.
        Assert.All(node.Nodes.Cast(Of TreeNode)(), Sub(n) Assert.Equal("0", n.Nodes.Cast(Of TreeNode)().Single().Text))
    End Sub

    <Fact>
    Public Sub SelectingRaisesThePathAndDirectionIsSet()
        Dim node As TreeNode = tree.Nodes.Add("x")
        node.Tag = "/some/path"
        Dim seen As String = Nothing
        AddHandler control.UCAfterSelect, Sub(s, e) seen = e.FolderClickedPath
        ' UCAfterSelect passes on the selected node's tag as the path, whatever its form.
        Fire(tree, "AfterSelect", New TreeViewEventArgs(node, TreeViewAction.ByMouse))
        Assert.Equal("/some/path", seen)

        ' An argument of 1 turns on right-to-left text and mirrored layout, and 0 turns both off.
        control.SetRightToLeft(1)
        Assert.Equal(RightToLeft.Yes, tree.RightToLeft)
        Assert.True(tree.RightToLeftLayout)
        control.SetRightToLeft(0)
        Assert.Equal(RightToLeft.No, tree.RightToLeft)
        Assert.False(tree.RightToLeftLayout)
    End Sub
End Class
