Imports Common

''' <summary>
''' holidays: reads Holidays.xls beside the program and prints what it holds.
''' </summary>
Module HolidaysExample
    Sub Run(ByVal args() As String)
        Dim reader As New XLSReader()
        For Each h As XLSReader.Holiday In reader.ReadXLS()
            Console.WriteLine("{0:yyyy-MM-dd} {1} / {2} ({3})", h.DateVal, h.Country, h.Description, h.Type)
        Next
        Console.WriteLine("Countries: " & String.Join(", ", reader.Countries))
        Console.WriteLine("Religions: " & String.Join(", ", reader.Religions))
    End Sub
End Module
