' Wraps a creation date for sorting; CompareTo returns 1 when this date is later and -1 otherwise,
' so equal dates never compare as 0.
Imports System

Public Class DateCompare
    Implements IComparable(Of DateCompare)
    Public dCreatedDate As Date

    Public Sub New(ByVal my_CreatedDate As Date)
        dCreatedDate = my_CreatedDate
    End Sub

    Public Function CompareTo(ByVal other As DateCompare) As Integer Implements IComparable(Of DateCompare).CompareTo
        If Date.Compare(Me.dCreatedDate, other.dCreatedDate) > 0 Then
            Return 1
        End If
        Return -1
    End Function
End Class
