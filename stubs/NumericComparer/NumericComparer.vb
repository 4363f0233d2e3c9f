' Stand-in for the outside ns.NumericComparer, which no registry serves: it sorts names in natural
' order, so "img2" comes before "img10".
Namespace ns

    ''' <summary>
    ''' Compares strings run by run: runs of digits by their numeric value, the rest as text.
    ''' </summary>
    Public Class NumericComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim a() As String = Runs(CStr(x)), b() As String = Runs(CStr(y))
            For i As Integer = 0 To Math.Min(a.Length, b.Length) - 1
                Dim result As Integer
                If Char.IsDigit(a(i)(0)) AndAlso Char.IsDigit(b(i)(0)) Then
                    Dim p As String = a(i).TrimStart("0"c), q As String = b(i).TrimStart("0"c)
                    result = If(p.Length <> q.Length, p.Length.CompareTo(q.Length), String.CompareOrdinal(p, q))
                Else
                    result = String.Compare(a(i), b(i), StringComparison.CurrentCultureIgnoreCase)
                End If
                If result <> 0 Then Return result
            Next
            Return a.Length.CompareTo(b.Length)
        End Function

        Private Shared Function Runs(ByVal s As String) As String()
            Return Text.RegularExpressions.Regex.Matches(If(s, ""), "\d+|\D+").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Value).ToArray()
        End Function
    End Class

End Namespace
