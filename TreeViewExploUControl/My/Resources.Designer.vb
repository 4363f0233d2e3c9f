Option Strict On
Option Explicit On


Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TreeViewExploUControl.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property myComputer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("myComputer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeskTop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeskTop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property myDoc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("myDoc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MyPic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MyPic", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("A", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property c() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("c", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Disk", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property h() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("h", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
