''' <summary>
''' Shows a modal, skinned message dialog with a message label, up to four preset buttons and an
''' optional "show again" check box. Callers either pass ButtonStrings to the constructor and then
''' call the LoadMe sub, or call the LoadMe function with captions and a MsgBoxButtons set. Both
''' overloads pick the right-to-left or left-to-right label, size the form from the label and button
''' count, center it on the primary screen, lay out the buttons, then block in ShowDialog. A button
''' click stores its Tag and caption, records the check box state and closes the form, so results
''' are read after LoadMe returns.
''' </summary>
Public Class frmMessage
    ''' <summary>
    ''' Index of the last visible button, which is the count minus one; the layout formulas and
    ''' loops use it as an upper bound.
    ''' </summary>
    Private ButtonNum As Integer
    Private buttonsString() As ButtonStrings
    Private MessageText As String
    ''' <summary>
    ''' MyButton_Click fills this with the clicked button's Tag as Code and its caption as Text;
    ''' ReturnVal exposes it.
    ''' </summary>
    Private ReturnValue As New ButtonString
    Private m_RightToLeft As Boolean
    Private TitleText As String
    Private m_bchkHasChecked As Boolean = False
    Private ClickedBtn As MsgBoxButton
    ''' <summary>
    ''' LoadMe points this at either lblRTL or lblLTR; the other label is left untouched.
    ''' </summary>
    Private lblMsg As Label
    Dim _funbookDir As String

    <STAThread()> _
    Public Shared Sub Main()
        ' Runs the form's default instance, which the parameterless constructor builds, so this
        ' path sets no buttons or message.
        System.Windows.Forms.Application.Run(My.Forms.frmMessage)
    End Sub
#Region "Properties"
    Public Property bchkHasChecked() As Boolean
        Get
            Return m_bchkHasChecked
        End Get
        Set(ByVal value As Boolean)
            m_bchkHasChecked = value
        End Set
    End Property

    Public Property ReturnVal() As ButtonString
        Get
            Return ReturnValue
        End Get
        Set(ByVal value As ButtonString)
            ReturnValue = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Looks for frmIco.ico next to the executable; a missing file or any exception while loading
    ''' yields Nothing, which leaves the form icon at its default.
    ''' </summary>
    Private Function GetFormIco() As Icon
        Try

            Dim icoPath As String = System.Windows.Forms.Application.StartupPath & "\frmIco.ico"

            If IO.File.Exists(icoPath) Then
                Return New Icon(icoPath)
            End If
            Return Nothing

        Catch ex As Exception
        End Try


    End Function

#Region "Constructors"
    Public Sub New(ByVal ButtonsStr() As ButtonStrings, _
                   ByVal msgText As String, _
                   Optional ByVal title As String = "", _
                   Optional ByVal rightToLeft As Boolean = False, _
                   Optional ByVal ShowBorder As Boolean = True)
        Try
            InitializeComponent()


            ' ButtonsStr must hold one to four entries, because LoadMe indexes Button1 to Button4
            ' by position; two entries make ButtonNum 1.
            m_RightToLeft = rightToLeft
            ButtonNum = ButtonsStr.Length - 1

            'Set strings
            buttonsString = ButtonsStr
            MessageText = msgText
            TitleText = title
            ' Both LoadMe overloads clear ControlBox anyway before showing the form.
            If Not ShowBorder Then
                ControlBox = False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' One Click handler serves all four buttons. It reads the Tag that LoadMe set, so the Tag must
    ''' be assigned before the user can click.
    ''' </summary>
    Private Sub MyButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        'Set return value
        Try
            ReturnValue.Code = Convert.ToInt32(CType(sender, Button).Tag)
            ReturnValue.Text = CType(sender, Button).Text
            ' Late-bound access to Tag turns the same value into the MsgBoxButton that the LoadMe
            ' function returns.
            ClickedBtn = CType(sender.Tag, Integer)

            ' Runs before Close so that bchkHasChecked still holds the check box state after
            ' ShowDialog returns.
            HasShowAgain()
            Me.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Depends on the fields set by the parameterized constructor. It returns only after the dialog
    ''' closes, with the result in ReturnVal and bchkHasChecked.
    ''' </summary>
    Public Sub LoadMe(Optional ByVal EngMsg As Boolean = False)
        Try
            Me.RightToLeftLayout = m_RightToLeft
            ImagesButton.GetImageToBGSkin(System.Windows.Forms.Application.StartupPath & "\skins\frmBookEdit\BookEdit_strip.png", Me)
            ImagesButton.GetImageToBGSkin(System.Windows.Forms.Application.StartupPath & "\skins\frmBookEdit\BookEdit_strip.png", Me.Button1)
            ImagesButton.GetImageToBGSkin(System.Windows.Forms.Application.StartupPath & "\skins\frmBookEdit\BookEdit_strip.png", Me.Button2)
            ImagesButton.GetImageToBGSkin(System.Windows.Forms.Application.StartupPath & "\skins\frmBookEdit\BookEdit_strip.png", Me.Button3)
            ImagesButton.GetImageToBGSkin(System.Windows.Forms.Application.StartupPath & "\skins\frmBookEdit\BookEdit_strip.png", Me.Button4)


            Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)


            ' EngMsg forces the left-to-right label even when the form uses right-to-left layout.
            If m_RightToLeft And Not EngMsg Then
                lblMsg = lblRTL
                Me.RightToLeft = Windows.Forms.RightToLeft.Yes
                lblMsg.RightToLeft = Windows.Forms.RightToLeft.Yes
                lblMsg.Anchor = System.Windows.Forms.AnchorStyles.Right
            Else
                lblMsg = lblLTR
                Me.RightToLeft = Windows.Forms.RightToLeft.No
                lblMsg.RightToLeft = Windows.Forms.RightToLeft.No
                lblMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
            End If
            lblMsg.Text = MessageText
            lblMsg.BackColor = Color.Transparent
            'Set text
            Me.Text = TitleText

            'Set properties
            Dim minWidth As Integer = (ButtonNum * 125) + 100
            If lblMsg.Width > minWidth Then
                Me.Width = lblMsg.Width + 60
            Else
                Me.Width = minWidth
            End If

            ' Leaves room below the label for the button row; the form is then centered in the
            ' primary screen's working area.
            Me.Height = lblMsg.Height + 125
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)

            lblMsg.Location = New Point((Me.Width / 2) - (lblMsg.Width / 2), 20)

            'Create buttons
            Dim i As Integer = 0
            Dim btn() As Button = {Me.Button1, Me.Button2, Me.Button3, Me.Button4}
            ' Splits the width into ButtonNum + 2 equal slots and centers button i on slot
            ' boundary i + 1. At width 360 with two buttons, the centers fall at 120 and 240.
            Dim slotWidth As Double = Me.Width / (ButtonNum + 2)
            For i = 0 To ButtonNum
                With btn(i)
                    .Visible = True
                    .Text = buttonsString(i).Text
                    ' Reads the same skin file again for each button and for the form background,
                    ' in addition to the GetImageToBGSkin calls above.
                    .BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "skins", "frmBookEdit", "BookEdit_strip.png"))
                    .Tag = buttonsString(i).Code
                    ' Narrow forms get 65-pixel buttons, so two buttons still fit the 225 minimum.
                    If Me.Width <= 225 Then
                        .Width = 65
                    Else
                        .Width = 85
                    End If

                    .BackColor = Color.Transparent
                    .Location = New Point((slotWidth * (i + 1)) - (btn(i).Width / 2), lblMsg.Location.Y + lblMsg.Height + 20)
                    ' Adds 10 pixels of padding to the measured caption. A wider caption widens
                    ' the button to the right while its left edge stays put, so the button is no
                    ' longer centered on its slot.
                    Dim textWidth As Integer = TextRenderer.MeasureText(.Text, .Font).Width + 10
                    If textWidth > .Width Then
                        Dim oldLocation As Point = .Location
                        .Width = textWidth
                        .Location = oldLocation
                    End If
                End With
                AddHandler btn(i).Click, AddressOf MyButton_Click
            Next
            If Me.Text = "" Then
                Me.Text = " "
            End If
            ' Cleared on every call, which overrides the constructor's ShowBorder choice.
            Me.ControlBox = False
            Me.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "skins", "frmBookEdit", "BookEdit_strip.png"))
            Me.Focus()
            ' Blocks until MyButton_Click closes the form. Any exception raised above is shown in
            ' a message box and does not reach the caller.
            ShowDialog()
        Catch ex As Exception
            MessageBox.Show("frmMessage_load:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Takes captions directly and returns the clicked MsgBoxButton. When it catches an exception
    ''' it shows it, and the function ends without a Return, so it yields the enum's default value.
    ''' </summary>
    Public Function LoadMe(ByVal rtl As Boolean, ByVal btns() As String, _
     ByVal msgBoxBtns As MsgBoxButtons, ByVal msgText As String, Optional ByVal title As String = "", Optional ByVal EngMsg As Boolean = False, _
     Optional ByVal bShowMess As Boolean = False, _
     Optional ByVal sChkText As String = "", _
     Optional ByVal sFont As Font = Nothing) As MsgBoxButton

        Try
            Dim MessSize As Integer = 0
            ' GetLength(0) of a one-dimensional array is its length, so three captions give
            ' ButtonNum 2.
            ButtonNum = btns.GetLength(0) - 1
            'Set fields of base form
            Me.RightToLeftLayout = rtl

            Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            If rtl And Not EngMsg Then
                lblMsg = lblRTL
                Me.RightToLeft = Windows.Forms.RightToLeft.Yes
                lblMsg.RightToLeft = Windows.Forms.RightToLeft.Yes
                lblMsg.Anchor = System.Windows.Forms.AnchorStyles.Right
            Else
                lblMsg = lblLTR
                Me.RightToLeft = Windows.Forms.RightToLeft.No
                lblMsg.RightToLeft = Windows.Forms.RightToLeft.No
                lblMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
            End If
            If Not sFont Is Nothing Then
                lblMsg.Font = sFont
            End If
            lblMsg.BackColor = Color.Transparent
            lblMsg.Text = msgText

            'Set text
            Me.Text = title
            'Set properties
            Dim minWidth As Integer = (ButtonNum * 125) + 100
            If lblMsg.Width > minWidth Then
                Me.Width = lblMsg.Width + 60
            Else
                Me.Width = minWidth
            End If

            Me.Height = lblMsg.Height + 125
            Me.Top = (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)
            Me.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)

            lblMsg.Location = New Point((Me.Width / 2) - (lblMsg.Width / 2), 20)
            ' Places the check box 40 pixels below the label, lined up with the label's left edge.
            ' MessSize, the check box height plus 20, pushes the buttons down and makes the form
            ' taller by the same amount.
            If bShowMess Then
                MessSize = Me.chkBAgain.Height + 20
                Me.chkBAgain.Visible = True
                Me.chkBAgain.Location = New Point((Me.Width / 2) - (lblMsg.Width / 2), lblMsg.Location.Y + lblMsg.Height + 40)
                Me.Height = Me.Height + MessSize
                Me.chkBAgain.Text = sChkText
            Else
                Me.chkBAgain.Visible = False
            End If
            'Hide all buttons
            Dim i As Integer = 0
            Dim btn() As Button = {Me.Button1, Me.Button2, Me.Button3, Me.Button4}
            ' Hides all four buttons first, so buttons left visible by the designer or by an
            ' earlier call don't stay on beyond the requested count.
            For i = 0 To 3
                btn(i).Visible = False
            Next
            'Create buttons
            Dim slotWidth As Double = Me.Width / (ButtonNum + 2)
            For i = 0 To ButtonNum
                With btn(i)
                    .Visible = True
                    .Text = btns(i)
                    If Me.Width <= 225 Then
                        .Width = 65
                    Else
                        .Width = 85

                    End If


                    .BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "skins", "frmBookEdit", "BookEdit_strip.png"))
                    .BackColor = Color.Transparent
                    .Location = New Point((slotWidth * (i + 1)) - (btn(i).Width / 2), lblMsg.Location.Y + lblMsg.Height + 20 + MessSize)
                    Dim textWidth As Integer = TextRenderer.MeasureText(.Text, .Font).Width + 10
                    If textWidth > .Width Then
                        Dim oldLocation As Point = .Location
                        .Width = textWidth
                        .Location = oldLocation
                    End If
                End With
                AddHandler btn(i).Click, AddressOf MyButton_Click
            Next

            ' Tags are set after the layout loop. For OK or OkCancel, Button1 maps to OK and
            ' Button2 to Cancel; for YesNo or YesNoCancel, the first three buttons map to Yes, No
            ' and Cancel. Other MsgBoxButtons values leave the Tags unchanged.
            If msgBoxBtns = MsgBoxButtons.OK Or msgBoxBtns = MsgBoxButtons.OkCancel Then
                Me.Button1.Tag = MsgBoxButton.OK
                Me.Button2.Tag = MsgBoxButton.Cancel
            ElseIf msgBoxBtns = MsgBoxButtons.YesNo Or msgBoxBtns = MsgBoxButtons.YesNoCancel Then
                Me.Button1.Tag = MsgBoxButton.Yes
                Me.Button2.Tag = MsgBoxButton.No
                Me.Button3.Tag = MsgBoxButton.Cancel
            End If

            If Me.Text = "" Then
                Me.Text = " "
            End If
            Me.ControlBox = False
            Me.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "skins", "frmBookEdit", "BookEdit_strip.png"))
            Me.Focus()
            ShowDialog()
            ' MyButton_Click set ClickedBtn from the Tag, so the value follows the mapping above.
            Return Me.ClickedBtn

        Catch ex As Exception
            MessageBox.Show("frmMessage_load:" & ex.Message)
        End Try


    End Function
#End Region


    ''' <summary>
    ''' Stretches the skin over the whole form on every paint. It reloads the file from StartupPath
    ''' each time and disposes it after drawing.
    ''' </summary>
    Private Sub frmMessage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using skin As System.Drawing.Image = System.Drawing.Image.FromFile(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "skins", "frmBookEdit", "BookEdit_strip.png"))
            e.Graphics.DrawImage(skin, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub


    Private Sub HasShowAgain()
        ' Copied into bchkHasChecked so callers can read the choice after the form has closed.
        If Me.chkBAgain.Checked Then
            bchkHasChecked = True
        Else
            bchkHasChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs when ShowDialog first shows the form, after LoadMe has set the check box text. An empty
    ''' caption hides the check box even when bShowMess asked for it, although the form height
    ''' already includes space for it.
    ''' </summary>
    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.chkBAgain.Text = "" Then


            Me.chkBAgain.Visible = False
        End If
        Me.Icon = GetFormIco()

    End Sub
End Class
