' Event data carrying a clicked picture's path and a count, both fixed when the object is built
' and exposed read-only.
#Region "Event Args"

Imports Microsoft.VisualBasic
Imports System
Public Class ShowImagesEventArgs
    Inherits EventArgs

    Private ReadOnly sPictureClickedPath As String

    Private ReadOnly iPictureCount As Integer

    Public ReadOnly Property PictureClickedPath() As String
        Get
            Return sPictureClickedPath
        End Get
    End Property

    ''' <summary>
    ''' Returns the count given as the constructor's second argument.
    ''' </summary>
    Public ReadOnly Property PictureClickedCounter() As Integer
        Get
            Return iPictureCount
        End Get
    End Property

    Public Sub New(ByVal my_sPicturePath As String, ByVal my_iPictureCount As Integer)
        sPictureClickedPath = my_sPicturePath
        iPictureCount = my_iPictureCount
    End Sub
End Class
#End Region
