' Stand-in for the Windows shell's COM library (Shell32), which is not to be had here. It gives only
' the members that the parts use, and resolves the special folders on this machine's file system.

''' <summary>
''' The special folders that NameSpace takes.
''' </summary>
Public Enum ShellSpecialFolderConstants
    ssfPERSONAL = &H5
    ssfDESKTOPDIRECTORY = &H10
    ssfDRIVES = &H11
    ssfMYPICTURES = &H27
End Enum

Public Interface Shell
    Function [NameSpace](ByVal vDir As Object) As Folder
End Interface

Public Class ShellClass
    Implements Shell

    ''' <summary>
    ''' The path of the virtual My Computer folder, as its entry in the desktop carries it.
    ''' </summary>
    Friend Const MyComputerPath As String = "::{20D04FE0-3AEA-1069-A2D8-08002B30309D}"

    ''' <summary>
    ''' The folder that a special folder constant names.
    ''' </summary>
    Public Function [NameSpace](ByVal vDir As Object) As Folder Implements Shell.NameSpace
        Select Case CType(vDir, ShellSpecialFolderConstants)
            Case ShellSpecialFolderConstants.ssfDRIVES
                Return New Folder(MyComputerPath)
            Case ShellSpecialFolderConstants.ssfPERSONAL
                Return New Folder(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            Case ShellSpecialFolderConstants.ssfMYPICTURES
                Return New Folder(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))
            Case Else
                Return New Folder(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        End Select
    End Function
End Class

''' <summary>
''' A folder of the shell's namespace: a directory, or the virtual My Computer, whose parent is the
''' desktop that lists it.
''' </summary>
Public Class Folder
    Private ReadOnly path As String

    Friend Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public ReadOnly Property Title As String
        Get
            If path = ShellClass.MyComputerPath Then Return "My Computer"
            Dim name As String = IO.Path.GetFileName(path.TrimEnd(IO.Path.DirectorySeparatorChar))
            Return If(name = "", path, name)
        End Get
    End Property

    Public ReadOnly Property ParentFolder As Folder
        Get
            If path = ShellClass.MyComputerPath Then Return New Folder(Nothing)
            Dim parent As String = IO.Path.GetDirectoryName(path.TrimEnd(IO.Path.DirectorySeparatorChar))
            Return If(parent Is Nothing, Nothing, New Folder(parent))
        End Get
    End Property

    Public ReadOnly Property Items As List(Of FolderItem)
        Get
            If path Is Nothing Then
                Return New List(Of FolderItem) From {New FolderItem("My Computer", ShellClass.MyComputerPath)}
            End If
            If Not IO.Directory.Exists(path) Then Return New List(Of FolderItem)
            Return IO.Directory.GetFileSystemEntries(path).Select(Function(p) New FolderItem(IO.Path.GetFileName(p), p)).ToList()
        End Get
    End Property
End Class

Public Class FolderItem
    Public ReadOnly Property Name As String
    Public ReadOnly Property Path As String

    Friend Sub New(ByVal name As String, ByVal path As String)
        Me.Name = name
        Me.Path = path
    End Sub
End Class
