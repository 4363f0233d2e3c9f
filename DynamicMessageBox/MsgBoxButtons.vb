''' <summary>
''' The button a message box returns; its value is also the button's Tag.
''' </summary>
Public Enum MsgBoxButton
    OK = 1
    Cancel = 2
    Yes = 6
    No = 7
End Enum

''' <summary>
''' The set of buttons that LoadMe shows.
''' </summary>
Public Enum MsgBoxButtons
    OK = 1
    OkCancel = 2
    YesNo = 3
    YesNoCancel = 4
End Enum
