' Stand-in for DevExpress.XtraEditors, a commercial control suite that no registry serves. It gives
' only the members that the parts use, built on the Windows Forms controls.
Imports System.ComponentModel

Namespace XtraEditors

    ''' <summary>
    ''' A plain Windows Forms form.
    ''' </summary>
    Public Class XtraForm
        Inherits Form
    End Class

    ''' <summary>
    ''' A plain label.
    ''' </summary>
    Public Class LabelControl
        Inherits Label
    End Class

    ''' <summary>
    ''' A check box whose caption is set through Properties.
    ''' </summary>
    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As CheckEditProperties

        Public Sub New()
            Properties = New CheckEditProperties(Me)
        End Sub
    End Class

    Public Class CheckEditProperties
        Implements ISupportInitialize

        Private ReadOnly owner As CheckEdit

        Friend Sub New(ByVal owner As CheckEdit)
            Me.owner = owner
        End Sub

        Public Property Caption As String
            Get
                Return owner.Text
            End Get
            Set(ByVal value As String)
                owner.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A picture box with a title and text tooltip, shown while ShowToolTips is on.
    ''' </summary>
    Public Class PictureEdit
        Inherits PictureBox

        Private ReadOnly tip As New ToolTip()
        Private tipText As String
        Private tipsShown As Boolean = True

        Public ReadOnly Property Properties As New PictureEditProperties(Me)

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(ByVal value As Object)
                ' TryCast keeps only an Image here, so a byte array becomes Nothing. DevExpress
                ' PictureEdit also accepts image bytes as EditValue.
                Image = TryCast(value, Image)
            End Set
        End Property

        Public Property ShowToolTips As Boolean
            Get
                Return tipsShown
            End Get
            Set(ByVal value As Boolean)
                tipsShown = value
                UpdateTip()
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return tipText
            End Get
            Set(ByVal value As String)
                tipText = value
                UpdateTip()
            End Set
        End Property

        Public Property ToolTipTitle As String
            Get
                Return tip.ToolTipTitle
            End Get
            Set(ByVal value As String)
                tip.ToolTipTitle = value
            End Set
        End Property

        Public Property ToolTipIconType As Utils.ToolTipIconType
            Get
                Return CType(tip.ToolTipIcon, Utils.ToolTipIconType)
            End Get
            Set(ByVal value As Utils.ToolTipIconType)
                tip.ToolTipIcon = CType(value, ToolTipIcon)
            End Set
        End Property

        Private Sub UpdateTip()
            tip.SetToolTip(Me, If(tipsShown, tipText, Nothing))
        End Sub
    End Class

    Public Class PictureEditProperties
        Implements ISupportInitialize

        Private ReadOnly owner As PictureEdit

        Friend Sub New(ByVal owner As PictureEdit)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()

        ''' <summary>
        ''' ShowMenu is only stored here. In DevExpress it turns the editor's context menu on or
        ''' off.
        ''' </summary>
        Public Property ShowMenu As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Applies the appearance's colour to the picture box.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Appearance.Options.UseBackColor Then owner.BackColor = Appearance.BackColor
        End Sub
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions()
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseImage As Boolean
    End Class

End Namespace
