Imports TreeViewExploUControl

''' <summary>
''' tree: the folder tree; prints the path of each selected folder.
''' </summary>
Module TreeExample
    Sub Run(ByVal args() As String)
        Dim form As New Form With {.Text = "tree", .Width = 320, .Height = 480}
        Dim tree As New ucTreeViewExplorere With {.Dock = DockStyle.Fill}
        form.Controls.Add(tree)
        tree.InitDirectoryTreeView()
        AddHandler tree.UCAfterSelect, Sub(sender, e) Console.WriteLine("UCAfterSelect " & e.FolderClickedPath)
        Application.Run(form)
    End Sub
End Module
