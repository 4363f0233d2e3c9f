Imports DynamicMessageBox

''' <summary>
''' message: opens the three dialogs in turn; a user clicks their buttons.
''' </summary>
Module MessageExample
    Sub Run(ByVal args() As String)
        Dim first As New frmMessage()
        ' The skipped argument keeps its default. The result is typed as MsgBoxButton, so it
        ' prints as Yes, No or Cancel, or as a bare number for a value the enum lacks.
        Dim clicked As MsgBoxButton = first.LoadMe(False, {"Yes", "No", "Cancel"}, MsgBoxButtons.YesNoCancel, "Save the album before closing?", "Album", , True, "Do not show again")
        Console.WriteLine("LoadMe returned {0}, bchkHasChecked={1}", clicked, first.bchkHasChecked)

        ' The second and third dialogs take the same three buttons from Buttons, built once as
        ' ButtonStrings and once as ButtonString.
        Dim second As New frmMessage(Buttons(Of ButtonStrings)(), "Which size do you print?", "Print")
        second.LoadMe()
        Console.WriteLine("frmMessage ReturnVal: Code={0} Text={1}", second.ReturnVal.Code, second.ReturnVal.Text)

        Dim third As New frmMessageBox(Buttons(Of ButtonString)(), "Which size do you print?", "Print")
        third.ShowDialog()
        Console.WriteLine("frmMessageBox ReturnVal: Code={0} Text={1}", third.ReturnVal.Code, third.ReturnVal.Text)
    End Sub

    ''' <summary>
    ''' Text and Code are set through late binding on Object, so any T works if it has those
    ''' members. A T without them fails at run time. Here the codes are 100, 101 and 102 for
    ''' "10x15", "13x18" and "20x30".
    ''' </summary>
    Private Function Buttons(Of T As New)() As T()
        Dim texts() As String = {"10x15", "13x18", "20x30"}
        ' The bound is texts.Length - 1, which is 2, because VB array bounds are upper indexes;
        ' the array has three elements.
        Dim result(texts.Length - 1) As T
        For i As Integer = 0 To texts.Length - 1
            Dim b As Object = New T()
            b.Text = texts(i)
            b.Code = 100 + i
            result(i) = CType(b, T)
        Next
        Return result
    End Function
End Module
