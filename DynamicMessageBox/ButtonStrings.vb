''' <summary>
''' Pairs a button caption with an integer code; the first LoadMe overload of frmMessage puts Text
''' on a button and Code in its Tag.
''' </summary>
Public Structure ButtonStrings
    Private btnText As String
    Private btnCode As Integer

    Public Property Text() As String
        Get
            Return btnText
        End Get
        Set(ByVal value As String)
            btnText = value
        End Set
    End Property

    Public Property Code() As Integer
        Get
            Return btnCode
        End Get
        Set(ByVal value As Integer)
            btnCode = value
        End Set
    End Property
End Structure
