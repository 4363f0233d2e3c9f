Imports DynamicMessageBox
Imports Xunit

Public Class MessageTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so the skin image is placed beside the executable
    ''' before every test.
    ''' </summary>
    Public Sub New()
        PlaceBesideExecutable(IO.Path.Combine("skins", "frmBookEdit", "BookEdit_strip.png"))
    End Sub

    <Fact>
    Public Sub ProgramStartsAndStaysOpen()
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DynamicMessageBox.exe")
        ' The program runs under mono. WaitForExit returning False means it was still running
        ' after four seconds, and it is then killed.
        Dim info As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        Using program As Process = Process.Start(info)
            Assert.False(program.WaitForExit(4000))
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub LoadMeReturnsTheClickedButtonAndTheCheckBox()
        Dim form As New frmMessage()
        ' LoadMe shows the form modally and returns only once a button closes it, so the clicks
        ' are queued through WhenShown to run after the form is displayed.
        WhenShown(form, Sub()
                            Named(Of CheckBox)(form, "chkBAgain").Checked = True
                            Named(Of Button)(form, "No").PerformClick()
                        End Sub)
        ' The buttons come from the text array, and the checkbox state set before the click is
        ' kept in bchkHasChecked after the form closes.
        Assert.Equal(MsgBoxButton.No, form.LoadMe(True, {"Yes", "No", "Cancel"}, MsgBoxButtons.YesNoCancel, "Save?", "Album", , True, "Do not show again"))
        Assert.True(form.bchkHasChecked)
        Assert.Equal(RightToLeft.Yes, form.RightToLeft)
        Assert.Equal("Save?", Named(Of Label)(form, "lblRTL").Text)

        Dim english As New frmMessage()
        WhenShown(english, Sub() Named(Of Button)(english, "OK").PerformClick())
        ' This call passes True in a different optional position from the first call. The form
        ' comes out left to right, with the text in lblLTR instead of lblRTL.
        Assert.Equal(MsgBoxButton.OK, english.LoadMe(True, {"OK", "Cancel"}, MsgBoxButtons.OkCancel, "Saved", , True))
        Assert.False(english.bchkHasChecked)
        Assert.Equal(RightToLeft.No, english.RightToLeft)
        Assert.Equal("Saved", Named(Of Label)(english, "lblLTR").Text)
        ' The checkbox stays hidden when no checkbox text is given.
        Assert.False(Named(Of CheckBox)(english, "chkBAgain").Visible)
    End Sub

    <Fact>
    Public Sub AButtonWithoutATagReturnsZero()
        Dim form As New frmMessage()
        WhenShown(form, Sub() Named(Of Button)(form, "Go").PerformClick())
        ' The Go button carries no Tag, so LoadMe returns 0.
        Assert.Equal(0, CInt(form.LoadMe(False, {"Go"}, CType(0, MsgBoxButtons), "Text")))
    End Sub

    <Fact>
    Public Sub CustomButtonsGiveTheirCodeAndText()
        Dim buttons() As ButtonStrings = {New ButtonStrings With {.Text = "10x15", .Code = 100}, New ButtonStrings With {.Text = "13x18", .Code = 101},
                                          New ButtonStrings With {.Text = "20x30", .Code = 102}, New ButtonStrings With {.Text = "30x45", .Code = 103}}
        ' With custom buttons, LoadMe takes no arguments, and the result is read from ReturnVal,
        ' which holds the clicked button's code and text.
        Dim form As New frmMessage(buttons, "Which size?", "Print", True)
        WhenShown(form, Sub() Named(Of Button)(form, "30x45").PerformClick())
        form.LoadMe()
        Assert.Equal(103, form.ReturnVal.Code)
        Assert.Equal("30x45", form.ReturnVal.Text)
        Assert.Equal("Which size?", Named(Of Label)(form, "lblRTL").Text)
    End Sub

    <Fact>
    Public Sub MessageBoxGivesTheClickedCodeAndText()
        For Each rtl As Boolean In {False, True}
            Dim buttons() As ButtonString = {New ButtonString With {.Text = "Keep", .Code = 7}, New ButtonString With {.Text = "Drop", .Code = 9}}
            Dim form As New frmMessageBox(buttons, "Keep the photo?", "Photos", rtl)
            Dim shown As Object() = Nothing
            ' Alignment and direction are captured inside the callback, before the click closes
            ' the form.
            WhenShown(form, Sub()
                                shown = {Named(Of Label)(form, "lblMessageText").TextAlign, Named(Of Button)(form, "Drop").RightToLeft}
                                Named(Of Button)(form, "Drop").PerformClick()
                            End Sub)
            form.ShowDialog()
            ' Right to left puts the message at the middle right and sets the buttons'
            ' RightToLeft; left to right mirrors both.
            Assert.Equal(New Object() {If(rtl, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft), If(rtl, RightToLeft.Yes, RightToLeft.No)}, shown)
            Assert.Equal(9, form.ReturnVal.Code)
            Assert.Equal("Drop", form.ReturnVal.Text)
        Next
    End Sub
End Class
