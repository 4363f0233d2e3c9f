''' <summary>
''' Loads holiday rows from the Holidays sheet of Holidays.xls in the startup folder through the Jet
''' OLE DB provider. ReadXLS returns them as Holiday records and rebuilds the Countries and
''' Religions lists as it goes, so callers read those lists only after calling it.
''' </summary>
Public Class XLSReader
    ''' <summary>
    ''' Both lists stay Nothing until ReadXLS runs, and each call replaces them.
    ''' </summary>
    Public Countries As List(Of String)
    Public Religions As List(Of String)

    Public Class Holiday
        Public Country As String
        Public Description As String
        Public Type As String
        Public DateVal As DateTime
        Public Day As Integer
        Public Month As Integer
        Public Year As Integer
        Public Selected As Boolean
    End Class

    Public Function ReadXLS() As List(Of Holiday)
        ' HDR=YES makes the sheet's first row the column names that the SELECT below refers to.
        Dim ConnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                System.IO.Path.Combine(Application.StartupPath, "Holidays.xls") & _
                                ";Extended Properties='Excel 8.0;HDR=YES;'"
        Dim ExcelCmd As String = "SELECT Country, Description, Type, Date, Day, Month, Year FROM [Holidays$]"
        Dim ExcelConn As New System.Data.OleDb.OleDbConnection(ConnStr)

        ' Open sits outside the Try, so a missing file or provider throws to the caller instead of
        ' returning an empty list.
        If Not ExcelConn.State = ConnectionState.Open Then
            ExcelConn.Open()
        End If

        Try
            Countries = New List(Of String)
            Religions = New List(Of String)
            Dim command As New System.Data.OleDb.OleDbCommand(ExcelCmd, ExcelConn)
            Dim reader As System.Data.OleDb.OleDbDataReader = command.ExecuteReader
            Dim hs As New List(Of Holiday)

            Do While reader.Read
                Dim h As New Holiday()
                ' A blank Country or Description reads as "".
                h.Country = reader.GetValue(0).ToString()
                h.Description = reader.GetValue(1).ToString()
                If Not reader.IsDBNull(2) Then
                    h.Type = reader.GetString(2)
                Else
                    h.Type = ""
                End If
                ' A blank date becomes DateTime.MinValue, so Day, Month and Year come out as 1, 1
                ' and 1.
                If Not reader.IsDBNull(3) Then
                    h.DateVal = reader.GetDateTime(3)
                Else
                    h.DateVal = DateTime.MinValue
                End If
                Try
                    h.Day = h.DateVal.Day
                    h.Month = h.DateVal.Month
                    h.Year = h.DateVal.Year
                Catch
                    h.Day = Convert.ToInt32(reader.GetValue(4))
                    h.Month = Month(CDate("1/" & reader.GetValue(5) & "/2008"))
                    h.Year = Convert.ToInt32(reader.GetValue(6))
                End Try
                ' Type exactly "None" (case-sensitive) puts the Country in Countries. Any other
                ' Type, blank included, puts it in Religions, each name once.
                If h.Type.Equals("None") Then
                    If Countries.IndexOf(h.Country) < 0 Then
                        Countries.Add(h.Country)
                    End If
                Else
                    If Religions.IndexOf(h.Country) < 0 Then
                        Religions.Add(h.Country)
                    End If
                End If

                hs.Add(h)
            Loop

            ExcelConn.Close()
            ExcelConn.Dispose()
            ExcelConn = Nothing

            Return hs
        Catch ex As Exception
            ExcelConn.Close()
            ExcelConn.Dispose()
            ExcelConn = Nothing

            Return New List(Of Holiday)
        End Try


    End Function
End Class
