' Stand-in for the OLE DB Excel provider (Microsoft.Jet.OLEDB.4.0 through System.Data.OleDb), a Windows
' component that Mono lacks. It gives only the members that XLSReader.ReadXLS calls and reads the
' workbook with ExcelDataReader: the first row of a sheet names its columns (HDR=YES).
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace System.Data

    Public Enum ConnectionState
        Closed = 0
        Open = 1
    End Enum

End Namespace

Namespace System.Data.OleDb

    ''' <summary>
    ''' An open workbook: each sheet's rows, the header row first.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly source As String
        Friend Sheets As Dictionary(Of String, List(Of Object()))

        Public Sub New(ByVal connectionString As String)
            source = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sheets Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>
        ''' Calling Open again just rereads the workbook here. The real OleDbConnection throws
        ''' InvalidOperationException when it is already open.
        ''' </summary>
        Public Sub Open()
            Dim read As New Dictionary(Of String, List(Of Object()))(StringComparer.OrdinalIgnoreCase)
            Using stream As IO.Stream = IO.File.OpenRead(source), reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        rows.Add(Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetValue(i)).ToArray())
                    End While
                    read(reader.Name) = rows
                Loop While reader.NextResult()
            End Using
            Sheets = read
        End Sub

        Public Sub Close()
            Sheets = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>
    ''' Answers "SELECT col, ... FROM [Sheet$]" with those columns in that order.
    ''' </summary>
    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.sql = sql
            Me.connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Dim query As Match = Regex.Match(sql, "^\s*SELECT\s+(.+?)\s+FROM\s+\[(.+?)\$\]\s*$", RegexOptions.IgnoreCase)
            If Not query.Success Then Throw New InvalidOperationException("Unsupported query: " & sql)
            Dim rows As List(Of Object()) = Nothing
            ' Before Open, Sheets is Nothing and this line throws NullReferenceException. The real
            ' OleDbCommand throws InvalidOperationException on a closed connection.
            If Not connection.Sheets.TryGetValue(query.Groups(2).Value, rows) OrElse rows.Count = 0 Then
                Throw New InvalidOperationException("No sheet named " & query.Groups(2).Value)
            End If
            Dim header As List(Of String) = rows(0).Select(Function(v) Convert.ToString(v).Trim()).ToList()
            Dim columns() As Integer = query.Groups(1).Value.Split(","c).Select(
                Function(name)
                    Dim index As Integer = header.FindIndex(Function(h) String.Equals(h, name.Trim(), StringComparison.OrdinalIgnoreCase))
                    If index < 0 Then Throw New InvalidOperationException("No column named " & name.Trim())
                    Return index
                End Function).ToArray()
            ' Each cell keeps its own type here. The Jet provider instead guesses one type per
            ' column from the first rows and gives DBNull for cells that do not fit it.
            Return New OleDbDataReader(rows.Skip(1).Select(Function(r) columns.Select(Function(c) If(c < r.Length AndAlso r(c) IsNot Nothing, r(c), DBNull.Value)).ToArray()))
        End Function
    End Class

    ''' <summary>
    ''' Reads the selected rows; values are typed as the cells are (text, numbers, dates).
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly rows As IEnumerator(Of Object())

        Friend Sub New(ByVal rows As IEnumerable(Of Object()))
            Me.rows = rows.GetEnumerator()
        End Sub

        Public Function Read() As Boolean
            Return rows.MoveNext()
        End Function

        Public Function GetValue(ByVal i As Integer) As Object
            Return rows.Current(i)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return TypeOf GetValue(i) Is DBNull
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return DirectCast(GetValue(i), String)
        End Function

        Public Function GetDateTime(ByVal i As Integer) As DateTime
            Return DirectCast(GetValue(i), DateTime)
        End Function
    End Class

End Namespace
