' Builds a message dialog whose buttons are generated at run time from an array of ButtonString
' values, each pairing a caption with an integer code. The constructor stores the message, title,
' direction flag and buttons, and the Load handler then sizes the form, calls
' AddColumensToTableLayout to give each button a column in TableLayoutPanel2, and creates the
' buttons. Each button carries its code in its Name, so MyButton_Click parses it back into
' ReturnValue before closing, and the caller reads the chosen button through ReturnVal afterwards.
Imports System
Imports System.Windows.Forms

Public Class frmMessageBox
    '-------------------------------------------------------------------------------------------------
    Private ButtonNum As Integer
    Private buttonsString() As ButtonString
    Private MessageText As String
    ''' <summary>
    ''' ButtonString is a structure, so Nothing gives Code 0 and Text Nothing; that default stays if
    ''' the form closes without a button click.
    ''' </summary>
    Private ReturnValue As ButtonString = Nothing
    Private m_RightToLeft As Boolean
    Private TitleText As String

    ''' <summary>
    ''' Returns a copy of the structure, so it should be read after the form has closed.
    ''' </summary>
    Public Property ReturnVal() As ButtonString
        Get
            Return Me.ReturnValue
        End Get
        Set(ByVal value As ButtonString)
            Me.ReturnValue = value
        End Set
    End Property

    ''' <summary>
    ''' The array must hold at least one element, because Load later reads the height of the first
    ''' created button.
    ''' </summary>
    Public Sub New(ByVal ButtonsStr() As ButtonString, ByVal msgText As String, _
                   Optional ByVal title As String = "", Optional ByVal rightToLeft As Boolean = False)
        '--------------------------------------------------------------------------
        Try
            InitializeComponent()
            m_RightToLeft = rightToLeft
            ' For three buttons ButtonNum is 2.
            ButtonNum = ButtonsStr.Length - 1
            buttonsString = ButtonsStr
            MessageText = msgText
            TitleText = title
            ' The skin path is built from the application's startup folder plus a fixed relative
            ' path.
            ImagesButton.GetImageToBGSkin(Application.StartupPath + "\skins\frmBookEdit\BookEdit_strip.png", Me)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds only the designer controls; the button array, message and title that Load reads stay
    ''' at their defaults.
    ''' </summary>
    Public Sub New()
        '--------------------------------------------------------------------------
        MyBase.New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must run before the buttons are added, since Load places button i into column i of
    ''' TableLayoutPanel2.
    ''' </summary>
    Private Sub AddColumensToTableLayout()
        'Add NumButton columns to TableLayout2 and define Widths and Style of Column
        '------------------------------------------------------------------------------------
        Dim MyColStyle As ColumnStyle
        Try
            ' One column per button plus two more, e.g. ButtonNum 1 (two buttons) gives 4 columns.
            TableLayoutPanel2.ColumnCount = ButtonNum + 3
            TableLayoutPanel2.RowCount = 0
            For i As Integer = 0 To TableLayoutPanel2.ColumnCount - 1
                ' Inserting at index i pushes any styles already in the collection to the end,
                ' after the new ones.
                TableLayoutPanel2.ColumnStyles.Insert(i, New ColumnStyle)
            Next

            For Each MyColStyle In TableLayoutPanel2.ColumnStyles
                ' Index 0 and the style just past the inserted ones get a percent width, e.g. 100
                ' / 4 = 25 for two buttons; the rest are fixed at 100.
                If MyColStyle Is TableLayoutPanel2.ColumnStyles.Item(0) Or _
                    MyColStyle Is TableLayoutPanel2.ColumnStyles.Item(TableLayoutPanel2.ColumnCount) Then
                    With MyColStyle
                        .SizeType = SizeType.Percent
                        .Width = 100 / (ButtonNum + 3)
                    End With
                Else
                    With MyColStyle
                        .SizeType = SizeType.Absolute
                        .Width = 100
                    End With
                End If
            Next
            ' Dropping the first percent style shifts every later style down by one index.
            TableLayoutPanel2.ColumnStyles.RemoveAt(0)

            TableLayoutPanel2.Width = 0
            ' Adds up the Width values of the first ColumnCount styles, mixing percent numbers and
            ' pixels, e.g. 100 + 100 + 100 + 25 = 325 for two buttons.
            For i As Integer = 0 To TableLayoutPanel2.ColumnCount - 1
                TableLayoutPanel2.Width = CInt(TableLayoutPanel2.Width + TableLayoutPanel2.ColumnStyles(i).Width)
            Next

            Dim MyRowStyle As RowStyle
            For Each MyRowStyle In TableLayoutPanel2.RowStyles
                With MyRowStyle
                    .SizeType = SizeType.Percent
                    .Height = 15
                End With
            Next
        Catch ex As Exception
            MessageBox.Show("DinamicMess-AddColumensToTableLayout():" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Form size is set twice: a first estimate here, then a final value from TableLayoutPanel1's
    ''' column and row sizes.
    ''' </summary>
    Private Sub frmMessageBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'add buttons and set design sizes 
        '------------------------------------------------------------------------------------
        Dim i As Integer = 0
        Dim myButtonsArr() As Button
        Dim BtnWidth As Integer
        Try
            Me.Icon = My.Resources.icon16x16
            'set place to the form--------------------------------------------------
            Me.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2) - Me.Height / 2)
            Me.Left = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2)

            'set text to the message
            lblMessageText.Text = MessageText

            'set layout for RTL Arabic
            RightToLeftLayout = m_RightToLeft

            Text = TitleText
            'set begining width, height and buttons count and locations------------------
            BtnWidth = ButtonNum * 125 + 100
            If lblMessageText.Width > BtnWidth Then
                Me.Width = lblMessageText.Width + 60
            Else
                Me.Width = BtnWidth
            End If
            Me.Height = lblMessageText.Height + 140
            ' ReDim takes the upper bound, so this makes ButtonNum + 1 slots.
            ReDim myButtonsArr(ButtonNum)

            AddColumensToTableLayout()

            For i = 0 To ButtonNum
                myButtonsArr(i) = New Button()
                With myButtonsArr(i)
                    .Text = buttonsString(i).Text
                    ' The code is kept as the button's Name so MyButton_Click can turn it back
                    ' into an integer.
                    .Name = CStr(buttonsString(i).Code)
                    .Height = 15
                    .Width = 100
                    .Top = 20
                    .BackColor = Color.Transparent
                    .BackgroundImage = My.Resources.strip
                End With
                AddHandler myButtonsArr(i).Click, AddressOf MyButton_Click
                myButtonsArr(i).Anchor = AnchorStyles.None

                ' Column i, row 0 of the column layout built by AddColumensToTableLayout.
                TableLayoutPanel2.Controls.Add(myButtonsArr(i), i, 0)
                If m_RightToLeft = True Then
                    myButtonsArr(i).RightToLeft = RightToLeft.Yes
                    ' Right-to-left buttons fill their cell; left-to-right ones keep width 100 and
                    ' dock left.
                    myButtonsArr(i).Dock = DockStyle.Fill
                Else
                    myButtonsArr(i).RightToLeft = RightToLeft.No
                    myButtonsArr(i).Dock = DockStyle.Left
                End If
            Next
            If m_RightToLeft = True Then
                lblMessageText.TextAlign = ContentAlignment.MiddleRight
                TableLayoutPanel2.RightToLeft = RightToLeft.Yes
            Else
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
                TableLayoutPanel2.RightToLeft = RightToLeft.No
            End If

            ' Middle column is the wider of label and button row, e.g. label 200 and two buttons
            ' give max(200, 225) = 225, so the form width becomes 20 + 225 + 20 = 265.
            TableLayoutPanel1.ColumnStyles(0).Width = 20  'begin
            BtnWidth = ButtonNum * 125 + 100

            If lblMessageText.Width > BtnWidth Then
                TableLayoutPanel1.ColumnStyles(1).Width = lblMessageText.Width + 0
            Else
                TableLayoutPanel1.ColumnStyles(1).Width = BtnWidth
            End If

            TableLayoutPanel1.ColumnStyles(2).Width = 20  'end

            TableLayoutPanel1.Width = CInt(TableLayoutPanel1.ColumnStyles(0).Width + _
                                    TableLayoutPanel1.ColumnStyles(1).Width + _
                                    TableLayoutPanel1.ColumnStyles(2).Width)
            Me.Width = CInt(TableLayoutPanel1.Width)

            TableLayoutPanel1.RowStyles(1).Height = lblMessageText.Height
            ' Takes TableLayoutPanel2's height before the next lines shrink it to the button
            ' height.
            TableLayoutPanel1.RowStyles(3).Height = TableLayoutPanel2.Height
            TableLayoutPanel1.RowStyles(0).Height = 15     'begin
            TableLayoutPanel1.RowStyles(2).Height = 15     'end

            ' Uses the first button's height, which is why at least one button is required.
            TableLayoutPanel2.Height = myButtonsArr(0).Height
            TableLayoutPanel2.Width -= 25
            TableLayoutPanel1.Height = CInt(TableLayoutPanel1.RowStyles(0).Height + _
                                       TableLayoutPanel1.RowStyles(1).Height + _
                                       TableLayoutPanel1.RowStyles(2).Height + _
                                       TableLayoutPanel1.RowStyles(3).Height + _
                                       TableLayoutPanel1.RowStyles(4).Height)
            Me.Height = CInt(TableLayoutPanel1.Height + 35)

            If m_RightToLeft = True Then
                lblMessageText.Dock = DockStyle.Right

            Else
                lblMessageText.Dock = DockStyle.Left

            End If
            TableLayoutPanel1.Dock = DockStyle.Fill


            ' With ControlBox off, an empty Text hides the title bar in Windows Forms; a single
            ' space keeps it visible.
            If Me.Text = "" Then
                Me.Text = " "
            End If
            ' Removes the title-bar close box and system menu, leaving the generated buttons as
            ' the way to answer.
            ControlBox = False
        Catch ex As Exception
            MessageBox.Show("frmMessage_load" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared Click handler for every generated button; the sender tells which one was pressed.
    ''' </summary>
    Private Sub MyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'set ReturnValue
        '------------------------------------------------------------------------------
        Try
            ' ReturnValue is a field, so its members are assigned in place; Convert.ToInt32
            ' reverses the CStr applied to the code in Load.
            ReturnValue.Code = Convert.ToInt32(CType(sender, Button).Name)
            ReturnValue.Text = CType(sender, Button).Text
            Me.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

''' <summary>
''' A caption and integer code pair; as a value type it is copied on every assignment or return.
''' </summary>
Public Structure ButtonString
    '-------------------------------------------------------------------------------------------------
    Private btnText As String
    Private btnCode As Int32

    Public Property Text() As String
        Get
            Return btnText
        End Get
        Set(ByVal value As String)
            btnText = value

        End Set
    End Property

    Public Property Code() As Int32
        Get
            Return btnCode
        End Get
        Set(ByVal value As Int32)
            btnCode = value
        End Set
    End Property

End Structure
