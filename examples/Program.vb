''' <summary>
''' One short example a part; the first argument picks it.
''' </summary>
Module Program
    ''' <summary>
    ''' Skip(1) passes everything after the example name on to the chosen Run. With no arguments,
    ''' rest is empty and the usage line prints. An unknown name prints it too.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim rest() As String = args.Skip(1).ToArray()
        Select Case If(args.Length > 0, args(0), "")
            Case "items" : ItemsExample.Run(rest)
            Case "calendar" : CalendarExample.Run(rest)
            Case "bitmap" : BitmapExample.Run(rest)
            Case "message" : MessageExample.Run(rest)
            Case "pictures" : PicturesExample.Run(rest)
            Case "groups" : GroupsExample.Run(rest)
            Case "tree" : TreeExample.Run(rest)
            Case "holidays" : HolidaysExample.Run(rest)
            Case "registration" : RegistrationExample.Run(rest)
            Case Else
                Console.WriteLine("usage: Examples items|calendar|bitmap|message|pictures|groups|tree|holidays|registration ...")
        End Select
    End Sub
End Module
