''' <summary>
''' Carries the picture path and the group name taken from the sending picture control's Tag. Both
''' are fixed when constructed and may be Nothing.
''' </summary>
Public Class ShowImagesEventArgs
    Inherits EventArgs
    Private ReadOnly sPictureClickedPath As String
    Private ReadOnly sShowImagesName As String
    ''' <summary>
    ''' Path of the clicked picture
    ''' </summary>
    Public ReadOnly Property PictureClickedPath() As String
        Get
            Return sPictureClickedPath
        End Get
    End Property

    ''' <summary>
    ''' Name of the Showpictuers, which Event of clicked is
    ''' </summary>
    Public ReadOnly Property ShowImagesName() As String
        Get
            Return sShowImagesName
        End Get
    End Property

    ''' <summary>
    ''' Constructor that stores the given path and name in the members.
    ''' </summary>
    Public Sub New(ByVal my_sPicturePath As String, ByVal my_sShowImagesName As String)
        Me.sPictureClickedPath = my_sPicturePath
        Me.sShowImagesName = my_sShowImagesName
    End Sub

End Class
