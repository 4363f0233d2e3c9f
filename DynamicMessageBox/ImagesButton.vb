''' <summary>
''' Skins a control with an image file.
''' </summary>
Public Class ImagesButton
    ''' <summary>
    ''' Makes the image at sPath the control's background. The file is read through a stream, so
    ''' it is closed again at once and the path may use backslashes where MONO_IOMAP is set.
    ''' </summary>
    Public Shared Sub GetImageToBGSkin(ByVal sPath As String, ByVal ctrl As Control)
        Using fs As New IO.FileStream(sPath, IO.FileMode.Open, IO.FileAccess.Read), decoded As Image = Image.FromStream(fs)
            ctrl.BackgroundImage = New Bitmap(decoded)
        End Using
    End Sub
End Class
