Imports UCrtOfShowImagesUCtr

''' <summary>
''' groups FOLDER...: one thumbnail group per folder under its name.
''' </summary>
Module GroupsExample
    ''' <summary>
    ''' Each argument is one folder, keyed by its last path segment. Two folders with the same last
    ''' name, such as a/x and b/x, make lists.Add throw ArgumentException.
    ''' </summary>
    Sub Run(ByVal args() As String)
        Dim form As New Form With {.Text = "groups", .Width = 420, .Height = 500}
        Dim groups As New ShowPicturesInUserCtr With {.Dock = DockStyle.Fill}
        form.Controls.Add(groups)
        Dim lists As New SortedList(Of String, SortedList(Of Integer, String))
        For Each folder As String In args
            Dim files As New SortedList(Of Integer, String)
            For Each file As String In IO.Directory.GetFiles(folder)
                ' Using files.Count as the key numbers the files 0, 1, 2 and so on, in the order
                ' GetFiles returns them.
                files.Add(files.Count, file)
            Next
            ' TrimEnd turns "photos/" into "photos" first. Otherwise GetFileName would return "".
            lists.Add(IO.Path.GetFileName(folder.TrimEnd("/"c, "\"c)), files)
        Next
        ' The groups are handed over in the Shown handler, after the form is on screen, not before
        ' Application.Run.
        AddHandler form.Shown, Sub() groups.ShowUserCtr(lists)
        AddHandler groups.UCOfUCMouseClick, Sub(sender, e) Console.WriteLine("{0}: {1}", e.ShowImagesName, e.PictureClickedPath)
        Application.Run(form)
    End Sub
End Module
