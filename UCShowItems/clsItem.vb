' Product tile control: a PictureBox showing a stretched background image and three stacked text
' labels, which raises ItemClick with its product ID, product type and chosen path when any part
' of it is clicked. The constructor picks the labels' alignment and reading direction. The BG,
' BGMouseOver and text properties fill in how the tile looks. The mouse enter and leave handlers
' then switch between the two stored images and two text colors. They share the bCapture flag so
' that the pointer moving onto a label does not reset the tile's look.
Option Explicit On
Option Strict On

Public Class Item
    Inherits System.Windows.Forms.PictureBox
    Private iProductID As Integer
    Private iProductType As Integer
    ''' <summary>
    ''' True while the pointer is over one of the three labels; Item_MouseLeave skips its reset
    ''' while this is set.
    ''' </summary>
    Private bCapture As Boolean = False

    Private sChosenPath As String

    Private imageBG As Image
    Private imageBGMouseOver As Image

    Public Delegate Sub ItemSelection(ByVal sender As Object, ByVal e As ItemEventArgs)

    Public Event ItemClick As ItemSelection

    ''' <summary>
    ''' Each text setter also resets the label's color to the normal dark gray, fixes its position
    ''' and sizes it from the tile's current width. Set the text after sizing the tile: a
    ''' 150-pixel-wide tile gives a 140-pixel label.
    ''' </summary>
    Public Property FirstLine() As String
        Get
            Return lblDescription.Text
        End Get
        Set(ByVal Value As String)
            lblDescription.Text = Value
            lblDescription.ForeColor = Color.FromArgb(56, 56, 56)
            lblDescription.Location = New Point(0, 10)
            lblDescription.Width = Me.Size.Width - 10
        End Set
    End Property

    Public Property FirstLineFont() As Font
        Get
            Return lblDescription.Font
        End Get
        Set(ByVal Value As Font)
            lblDescription.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Placed at y = 26, below FirstLine at y = 10 and above ThirdLine at y = 40.
    ''' </summary>
    Public Property SecondLine() As String
        Get
            Return lblSize.Text
        End Get
        Set(ByVal Value As String)
            lblSize.Text = Value
            lblSize.ForeColor = Color.FromArgb(56, 56, 56)
            lblSize.Location = New Point(0, 26)
            lblSize.Width = Me.Size.Width - 10
        End Set
    End Property
    Public Property SecondLineFont() As Font
        Get
            Return lblSize.Font
        End Get
        Set(ByVal Value As Font)
            lblSize.Font = Value
        End Set
    End Property

    Public Property ThirdLine() As String
        Get
            Return lblPages.Text
        End Get
        Set(ByVal Value As String)
            lblPages.Text = Value
            lblPages.ForeColor = Color.FromArgb(56, 56, 56)
            lblPages.Location = New Point(0, 40)
            lblPages.Width = Me.Size.Width - 10
        End Set
    End Property

    Public Property ThirdLineFont() As Font
        Get
            Return lblPages.Font
        End Get
        Set(ByVal Value As Font)
            lblPages.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigns both the visible background and the stored copy, because Item_MouseLeave restores
    ''' imageBG after a hover.
    ''' </summary>
    Public Property BG() As Image
        Get
            Return imageBG
        End Get
        Set(ByVal Value As Image)
            Me.BackgroundImage = Value
            Me.BackgroundImageLayout = ImageLayout.Stretch
            imageBG = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here; it becomes visible on mouse enter. If it is never set, hovering clears the
    ''' background.
    ''' </summary>
    Public Property BGMouseOver() As Image
        Get
            Return imageBGMouseOver
        End Get
        Set(ByVal value As Image)
            imageBGMouseOver = value
        End Set
    End Property

    Public Property ProductID() As Integer
        Get
            Return iProductID
        End Get
        Set(ByVal Value As Integer)
            iProductID = Value
        End Set
    End Property

    Public Property ProductType() As Integer
        Get
            Return iProductType
        End Get
        Set(ByVal Value As Integer)
            iProductType = Value
        End Set
    End Property

    Public Property ChosenPath() As String
        Get
            Return sChosenPath
        End Get
        Set(ByVal value As String)
            sChosenPath = value
        End Set
    End Property

    ''' <summary>
    ''' Default layout uses top-left alignment with right-to-left reading on all three labels.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        lblDescription.TextAlign = ContentAlignment.TopLeft
        lblPages.TextAlign = ContentAlignment.TopLeft
        lblSize.TextAlign = ContentAlignment.TopLeft

        lblDescription.RightToLeft = Windows.Forms.RightToLeft.Yes
        lblPages.RightToLeft = Windows.Forms.RightToLeft.Yes
        lblSize.RightToLeft = Windows.Forms.RightToLeft.Yes

    End Sub

    ''' <summary>
    ''' L2R False gives top-right, right-to-left labels; True gives centered, left-to-right labels.
    ''' The ElseIf branch runs in every case where the first branch does not.
    ''' </summary>
    Public Sub New(ByVal L2R As Boolean)
        InitializeComponent()
        If Not L2R Then
            lblDescription.TextAlign = ContentAlignment.TopRight
            lblPages.TextAlign = ContentAlignment.TopRight
            lblSize.TextAlign = ContentAlignment.TopRight
            lblDescription.RightToLeft = Windows.Forms.RightToLeft.Yes
            lblPages.RightToLeft = Windows.Forms.RightToLeft.Yes
            lblSize.RightToLeft = Windows.Forms.RightToLeft.Yes
        ElseIf L2R Then
            lblDescription.TextAlign = ContentAlignment.TopCenter
            lblPages.TextAlign = ContentAlignment.TopCenter
            lblSize.TextAlign = ContentAlignment.TopCenter
            lblDescription.RightToLeft = Windows.Forms.RightToLeft.No
            lblPages.RightToLeft = Windows.Forms.RightToLeft.No
            lblSize.RightToLeft = Windows.Forms.RightToLeft.No
        End If
    End Sub

    ''' <summary>
    ''' A single handler covers the tile and its three labels. Sender is whichever control was
    ''' clicked, so it may be a label rather than the Item. The event data carries the ID, type and
    ''' path values current at the time of the click.
    ''' </summary>
    Private Sub Item_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Click, lblDescription.Click, lblPages.Click, lblSize.Click
        RaiseEvent ItemClick(sender, New ItemEventArgs(iProductID, iProductType, sChosenPath))
    End Sub

    ''' <summary>
    ''' Sets the flag so that the tile's own MouseLeave leaves the hover background and hand cursor
    ''' in place while the pointer is over a label. The labels switch to the lighter gray here.
    ''' </summary>
    Private Sub lblDescription_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblDescription.MouseEnter, lblSize.MouseEnter, lblPages.MouseEnter
        lblDescription.ForeColor = Color.FromArgb(157, 157, 157)
        lblPages.ForeColor = Color.FromArgb(157, 157, 157)
        lblSize.ForeColor = Color.FromArgb(157, 157, 157)
        Me.Cursor = Cursors.Hand
        bCapture = True
    End Sub

    Private Sub lblDescription_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblDescription.MouseLeave, lblSize.MouseLeave, lblPages.MouseLeave
        bCapture = False
    End Sub

    ''' <summary>
    ''' Hover look: the mouse-over image with the dark text color.
    ''' </summary>
    Private Sub Item_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
        Me.BackgroundImage = imageBGMouseOver
        lblDescription.ForeColor = Color.FromArgb(56, 56, 56)
        lblPages.ForeColor = Color.FromArgb(56, 56, 56)
        lblSize.ForeColor = Color.FromArgb(56, 56, 56)
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Restores the normal image, the default cursor and the lighter text color, but only when no
    ''' label has set bCapture.
    ''' </summary>
    Private Sub Item_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        If bCapture = False Then
            Me.BackgroundImage = imageBG
            Me.Cursor = Cursors.Default
            lblDescription.ForeColor = Color.FromArgb(157, 157, 157)
            lblPages.ForeColor = Color.FromArgb(157, 157, 157)
            lblSize.ForeColor = Color.FromArgb(157, 157, 157)
        End If
    End Sub

End Class

''' <summary>
''' Immutable in use only by convention: the fields are public and can be changed by handlers.
''' </summary>
Public Class ItemEventArgs
    Inherits System.EventArgs
    Public id As Integer
    Public type As Integer
    Public chosenPath As String
    Public Sub New(ByVal _id As Integer, ByVal _type As Integer, ByVal _chosenPath As String)
        id = _id
        type = _type
        chosenPath = _chosenPath
    End Sub
End Class
