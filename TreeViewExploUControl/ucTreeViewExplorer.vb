' A user control that shows a folder tree in a TreeView and loads each level only when it is
' expanded. InitDirectoryTreeView builds the image list and adds one root node per shell special
' folder. Every node keeps its file system path in Tag and starts with a placeholder child, so the
' expand glyph appears before any folders are read. Expanding a node replaces its children with
' sorted subdirectories of the Tag path, plus one node per drive for the node whose Tag equals
' sMycomputer. Selecting a node raises UCAfterSelect with that Tag wrapped in a
' ShowFolderEventArgs.
Imports System.IO
Public Class ucTreeViewExplorere
    ''' <summary>
    ''' Shared shell object that InitDirectoryTreeView and InitSpecial use to resolve special
    ''' folders.
    ''' </summary>
    Dim shell As Shell32.Shell = New Shell32.ShellClass
    ''' <summary>
    ''' Each value is an index into the image list built in InitDirectoryTreeView, so the order here
    ''' must match the Images.Add order there (folder = 0 through DriveLoc = 8).
    ''' </summary>
    Public Enum ImagesToTree
        folder
        DeskTop
        MyComp
        MyDoc
        MyPic
        DriveA
        Drive
        CDRom
        DriveLoc
    End Enum
    Public Delegate Sub ShowFolderDelegate(ByVal sender As Object, ByVal e As ShowFolderEventArgs)
    Public Event UCAfterSelect As ShowFolderDelegate
    ''' <summary>
    ''' Tag path of the drives root, set by InitSpecial and compared in AfterExpand to decide
    ''' whether to list drives.
    ''' </summary>
    Dim sMycomputer As String
    '-----------------My Function-------------------------
    Protected Overridable Sub AfterSelect(ByVal e As ShowFolderEventArgs)
        RaiseEvent UCAfterSelect(Me, e)
    End Sub
    Private Sub TreeViewExplorere_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewExplorere.AfterSelect
        ' The node's Tag, a path string set when the node was created, becomes the event's
        ' FolderClickedPath.
        Dim args As New ShowFolderEventArgs(e.Node.Tag)
        AfterSelect(args)
    End Sub
    Public Sub SetRightToLeft(ByVal rtl As Integer)
        ' The Integer converts implicitly to both properties, so 1 gives RightToLeft.Yes and True,
        ' and 0 turns both off.
        TreeViewExplorere.RightToLeft = rtl
        TreeViewExplorere.RightToLeftLayout = rtl
    End Sub
    Public Sub InitDirectoryTreeView()
        Try
            Dim BmpDestop, BmpMycomputer, Bmpmydoc, BmpMyPic As Object
            Dim BmpdriveA, Bmpdrive, BmpCdrom, BmpNet As Object
            BmpMycomputer = My.Resources.myComputer
            BmpDestop = My.Resources.DeskTop
            Bmpmydoc = My.Resources.myDoc
            BmpMyPic = My.Resources.MyPic
            BmpdriveA = My.Resources.A
            Bmpdrive = My.Resources.c
            BmpCdrom = My.Resources.Disk
            BmpNet = My.Resources.h
            ' Images are added in the same order as the ImagesToTree values, so an enum value can
            ' serve directly as an image index.
            Dim iicon As New ImageList
            iicon.Images.Add(My.Resources.folder)
            iicon.Images.Add(BmpDestop)
            iicon.Images.Add(BmpMycomputer)
            iicon.Images.Add(Bmpmydoc)
            iicon.Images.Add(BmpMyPic)
            iicon.Images.Add(BmpdriveA)
            iicon.Images.Add(Bmpdrive)
            iicon.Images.Add(BmpCdrom)
            iicon.Images.Add(BmpNet)
            TreeViewExplorere.ImageList = iicon
            Dim dFolder As Shell32.Folder
            dFolder = shell.NameSpace(Shell32.ShellSpecialFolderConstants.ssfDESKTOPDIRECTORY)
            ' The order of these calls fixes the root order, and it places the drives folder
            ' second (index 1), which InitSpecial relies on when it expands Nodes(1).
            InitSpecial(dFolder, ImagesToTree.DeskTop)
            dFolder = shell.NameSpace(Shell32.ShellSpecialFolderConstants.ssfDRIVES)
            InitSpecial(dFolder, ImagesToTree.MyComp)
            dFolder = shell.NameSpace(Shell32.ShellSpecialFolderConstants.ssfPERSONAL)
            InitSpecial(dFolder, ImagesToTree.MyDoc)
            dFolder = shell.NameSpace(Shell32.ShellSpecialFolderConstants.ssfMYPICTURES)
            InitSpecial(dFolder, ImagesToTree.MyPic)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub InitSpecial(ByVal dfolder As Shell32.Folder, ByVal iImageIndex As Integer)
        Dim dPath As String = ""
        ' The path is found by matching an item's Name in the parent folder against this folder's
        ' Title; if nothing matches, dPath stays empty and the node gets an empty Tag.
        For Each item As Shell32.FolderItem In dfolder.ParentFolder.Items
            If item.Name = dfolder.Title Then
                dPath = item.Path
                Exit For
            End If
        Next
        TreeViewExplorere.ImageIndex = 0
        TreeViewExplorere.SelectedImageIndex = 1
        ' The child with text "0" is a placeholder that makes the node expandable before its real
        ' children are loaded.
        TreeViewExplorere.Nodes.Add(dPath).Nodes.Add(0)
        TreeViewExplorere.Nodes(TreeViewExplorere.Nodes.Count - 1).Text = dfolder.Title
        TreeViewExplorere.Nodes(TreeViewExplorere.Nodes.Count - 1).Tag = dPath
        TreeViewExplorere.Nodes(TreeViewExplorere.Nodes.Count - 1).ImageIndex = iImageIndex
        TreeViewExplorere.Nodes(TreeViewExplorere.Nodes.Count - 1).SelectedImageIndex = iImageIndex
        ' For the drives folder, the path is stored and root index 1 is expanded, which runs
        ' AfterExpand and fills in the drive nodes.
        If dfolder.Title = shell.NameSpace(Shell32.ShellSpecialFolderConstants.ssfDRIVES).Title Then
            sMycomputer = dPath
            TreeViewExplorere.Nodes(1).Expand()
        End If
    End Sub
    Private Sub TreeViewExplorere_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewExplorere.AfterExpand
        Try
            Dim di As DriveInfo()
            Dim dr As DriveInfo
            ' Clear removes the placeholder along with every other child, so the Remove below
            ' finds no item at index 0, and its exception is swallowed.
            e.Node.Nodes.Clear()
            Try
                Try
                    e.Node.Nodes.Remove(e.Node.Nodes(0))
                Catch ex As Exception
                End Try
                BuildDirectories(e.Node.Tag, e.Node)
            Catch ex As Exception
            End Try
            ' For the drives root, drive nodes are appended after any directory nodes added above.
            If e.Node.Tag = sMycomputer Then
                di = DriveInfo.GetDrives()
                For Each dr In di
                    e.Node.Nodes.Add(dr.Name).Nodes.Add(0)
                    ' The text shows only the drive letter, so "C:\" is displayed as " [ C ] ",
                    ' while Tag keeps the full root name.
                    e.Node.Nodes(e.Node.Nodes.Count - 1).Text = " [ " & dr.ToString.Substring(0, 1) & " ] "
                    e.Node.Nodes(e.Node.Nodes.Count - 1).Tag = dr.Name
                    ' Drive types not matched below keep index 0, the folder image.
                    Dim imgDrive As Integer = 0
                    If dr.DriveType = DriveType.Removable Then imgDrive = ImagesToTree.DriveA
                    If dr.DriveType = DriveType.Fixed Then imgDrive = ImagesToTree.Drive
                    If dr.DriveType = DriveType.CDRom Then imgDrive = ImagesToTree.CDRom
                    If dr.DriveType = DriveType.Network Then imgDrive = ImagesToTree.DriveLoc
                    e.Node.Nodes(e.Node.Nodes.Count - 1).ImageIndex = imgDrive
                    e.Node.Nodes(e.Node.Nodes.Count - 1).SelectedImageIndex = imgDrive
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BuildDirectories(ByVal path As String, ByVal CurTreeNode As System.Windows.Forms.TreeNode)
        Try
            Dim dfs As New IO.DirectoryInfo(path)
            Dim MyList As New List(Of String)
            Dim i As Integer = 0
            Dim fileSorter As New ns.NumericComparer
            Try
                For Each Val As IO.DirectoryInfo In dfs.GetDirectories
                    ' Both sides are upper-cased, so these two names are skipped regardless of
                    ' case.
                    If (Val.Name.ToUpper = "RECYCLER".ToUpper) Or (Val.Name.ToUpper = "System Volume Information".ToUpper) Then
                    Else
                        MyList.Add(Val.Name)
                    End If
                Next
                ' The upper bound is Count - 1, so an empty list gives a zero-length array and the
                ' loops below add nothing.
                Dim arrfd(MyList.Count - 1) As String
                MyList.CopyTo(arrfd)
                Array.Sort(arrfd, fileSorter)
                For i = 0 To arrfd.Length - 1
                    CurTreeNode.Nodes.Add(New TreeNode(arrfd(i), 0, 0))
                    ' The child's Tag is the parent Tag plus a backslash and the name, so the
                    ' drive Tag "C:\" and the folder "Windows" give "C:\\Windows".
                    CurTreeNode.Nodes(CurTreeNode.Nodes.Count - 1).Tag = CurTreeNode.Tag & "\" & arrfd(i)
                Next
                For Each node As TreeNode In CurTreeNode.Nodes
                    ' Each new child gets a placeholder so that it can be expanded later.
                    node.Nodes.Add(0)
                Next
            Catch ex As UnauthorizedAccessException
            End Try

        Catch ex As Exception
        End Try
    End Sub
End Class
Public Class ShowFolderEventArgs
    Inherits EventArgs
    Private ReadOnly sFolderSelectedPath As String
    Public ReadOnly Property FolderClickedPath() As String
        Get
            Return sFolderSelectedPath
        End Get
    End Property
    Public Sub New(ByVal my_sFolderPath As String)
        sFolderSelectedPath = my_sFolderPath
    End Sub
End Class
