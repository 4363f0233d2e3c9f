Imports Common
Imports Xunit

Public Class HolidaysTests
    ''' <summary>
    ''' ReadXLS takes no path, so the chosen workbook is first copied in as Holidays.xls. The reader
    ''' is returned ByRef so tests can check its Countries and Religions after the read.
    ''' </summary>
    Private Shared Function Read(ByVal workbook As String, ByRef reader As XLSReader) As List(Of XLSReader.Holiday)
        PlaceBesideExecutable("Holidays.xls", workbook)
        reader = New XLSReader()
        Return reader.ReadXLS()
    End Function

    <Fact>
    Public Sub ReadsHolidaysCountriesAndReligions()
        Dim reader As XLSReader = Nothing
        Dim holidays As List(Of XLSReader.Holiday) = Read("Holidays.xls", reader)
        Assert.Equal(6, holidays.Count)
        Dim first As XLSReader.Holiday = holidays(0)
        Assert.Equal({"Israel", "Independence Day", "None"}, {first.Country, first.Description, first.Type})
        Assert.Equal(New Date(2027, 5, 12), first.DateVal)
        Assert.Equal({12, 5, 2027}, {first.Day, first.Month, first.Year})
        Assert.Equal({"Israel", "USA"}, reader.Countries)
        Assert.Equal({"Jewish", "Christian"}, reader.Religions)
    End Sub

    <Fact>
    Public Sub BlankCellsReadAsEmptyTextReligionOrDayOne()
        Dim reader As XLSReader = Nothing
        Dim holidays As List(Of XLSReader.Holiday) = Read(IO.Path.Combine("data", "HolidaysBlanks.xls"), reader)
        ' Blank cells give an empty string for the text columns and 1 for day, month and year.
        Assert.Equal("", holidays(0).Type)
        Assert.Equal({"France"}, reader.Religions)
        Assert.Equal({"Italy", "Spain"}, reader.Countries)
        Assert.Equal({1, 1, 1}, {holidays(1).Day, holidays(1).Month, holidays(1).Year})
        Assert.Equal("", holidays(2).Description)
    End Sub

    <Fact>
    Public Sub FailuresAfterOpenGiveAnEmptyListAndOpenFailuresReachTheCaller()
        Dim reader As XLSReader = Nothing
        ' A workbook without the holidays sheet yields an empty list rather than an exception.
        ' Once Holidays.xls is deleted, the open fails and FileNotFoundException reaches the
        ' caller.
        Assert.Empty(Read(IO.Path.Combine("data", "NoHolidaysSheet.xls"), reader))
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "Holidays.xls"))
        Assert.Throws(Of IO.FileNotFoundException)(Function() New XLSReader().ReadXLS())
    End Sub
End Class
