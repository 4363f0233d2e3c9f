Imports Common.Calendar.Definition
Namespace Calendar.Definition
    Partial Public Class MonthType

    End Class

End Namespace
