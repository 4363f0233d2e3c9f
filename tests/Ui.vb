Imports System.Reflection

''' <summary>
''' What the tests share: driving controls, and files for the code under test.
''' </summary>
Module Ui
    ''' <summary>
    ''' Raises a control's protected On... handler, as Windows Forms does for input.
    ''' </summary>
    Sub Fire(ByVal target As Control, ByVal eventName As String, Optional ByVal args As EventArgs = Nothing)
        Dim handler As MethodInfo = target.GetType().GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance)
        handler.Invoke(target, New Object() {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs action once the form is on screen, as a user's click would come.
    ''' </summary>
    Sub WhenShown(ByVal form As Form, ByVal action As Action)
        AddHandler form.Shown, Sub() form.BeginInvoke(action)
    End Sub

    Function Descendants(ByVal root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    Function Named(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        Return Descendants(root).OfType(Of T)().First(Function(c) c.Name = name OrElse c.Text = name)
    End Function

    ''' <summary>
    ''' Copies a file of the test folder to where the code looks for it: beside the executable,
    ''' which under the test runner is the runner's own host.
    ''' </summary>
    Sub PlaceBesideExecutable(ByVal relativePath As String, Optional ByVal source As String = Nothing)
        Dim target As String = IO.Path.Combine(Application.StartupPath, relativePath)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, If(source, relativePath)), target, True)
    End Sub

    ''' <summary>
    ''' Writes a solid image of the given size in the format that the file name's extension names.
    ''' </summary>
    Function WriteImage(ByVal folder As String, ByVal name As String, ByVal width As Integer, ByVal height As Integer) As String
        Dim path As String = IO.Path.Combine(folder, name)
        Dim formats As New Dictionary(Of String, Imaging.ImageFormat) From {{".jpg", Imaging.ImageFormat.Jpeg}, {".jpeg", Imaging.ImageFormat.Jpeg},
            {".png", Imaging.ImageFormat.Png}, {".gif", Imaging.ImageFormat.Gif}, {".bmp", Imaging.ImageFormat.Bmp}, {".tif", Imaging.ImageFormat.Tiff}}
        Using image As New Bitmap(width, height), g As Graphics = Graphics.FromImage(image)
            g.Clear(Color.SteelBlue)
            image.Save(path, formats(IO.Path.GetExtension(name)))
        End Using
        Return path
    End Function

    Function NewTempFolder() As String
        NewTempFolder = IO.Path.Combine(IO.Path.GetTempPath(), "t" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(NewTempFolder)
    End Function
End Module
