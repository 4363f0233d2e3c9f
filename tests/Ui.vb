Imports System.Reflection

''' <summary>
''' Raises a control's protected On... handlers, as Windows Forms does for input.
''' </summary>
Module Ui
    Sub Fire(ByVal target As Control, ByVal eventName As String, Optional ByVal args As EventArgs = Nothing)
        Dim handler As MethodInfo = GetType(Control).GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance)
        handler.Invoke(target, New Object() {If(args, EventArgs.Empty)})
    End Sub

    Function NewTempFolder() As String
        NewTempFolder = IO.Path.Combine(IO.Path.GetTempPath(), "t" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(NewTempFolder)
    End Function
End Module
