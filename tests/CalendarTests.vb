Imports System.Xml.Linq
Imports System.Xml.Serialization
Imports Common.Calendar
Imports Xunit

''' <summary>
''' Each test turns XML fixtures or inline XML into the Definition and CalendarProperties classes
''' with XmlSerializer and checks the typed values. The round-trip tests then serialize the values
''' back and check the elements and attributes that come out.
''' </summary>
Public Class CalendarTests
    ''' <summary>
    ''' Fixtures are found beside the test assembly through the AppDomain base directory, not the
    ''' working directory, so the data folder has to be copied to the build output.
    ''' </summary>
    Private Shared ReadOnly Data As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    ''' <summary>
    ''' Uses XmlSerializer's default mapping for T, so the file's root element must match T's root
    ''' name; the Using closes the file even when deserialization throws.
    ''' </summary>
    Private Shared Function Read(Of T)(ByVal file As String) As T
        Using reader As New IO.StreamReader(IO.Path.Combine(Data, file))
            Return CType(New XmlSerializer(GetType(T)).Deserialize(reader), T)
        End Using
    End Function

    ''' <summary>
    ''' Serializes to text and parses the result, so assertions can query elements and attributes by
    ''' name instead of comparing raw XML, whose formatting and namespace declarations then do not
    ''' matter.
    ''' </summary>
    Private Shared Function Write(Of T)(ByVal value As T) As XDocument
        Dim text As New IO.StringWriter()
        Call New XmlSerializer(GetType(T)).Serialize(text, value)
        Return XDocument.Parse(text.ToString())
    End Function

    <Fact>
    Public Sub DefinitionReadsAndWritesTemplates()
        Dim templates As Definition.Templates = Read(Of Definition.Templates)("Templates.xml")
        Dim t As Definition.TemplatesTemplate = templates.Template.Single()
        ' CInt brings members of differing types into one Integer array, so three attributes are
        ' checked in one assertion.
        Assert.Equal({3, 2480, 3508}, {CInt(t.Name), CInt(t.BookWidth), CInt(t.BookHeight)})
        Assert.True(t.BookIndex)
        Assert.Equal(2, CInt(t.Version.VersionNumber))
        Assert.Equal({"New Year", "Christmas"}, t.Calendar.Dates.Select(Function(d) d.Description))
        Dim jan As Definition.MonthType = t.Calendar.Months(0)
        Assert.Equal(2, t.Calendar.Months.Length)
        Assert.Equal("he-IL", jan.Culture)
        ' The ! and D suffixes type the expected values as Single and Decimal rather than Double.
        Assert.Equal(12.5!, jan.DayCaption.Font.Size)
        Assert.Equal(10.25D, jan.ControlAlignment.X)

        ' BookPath was never checked on reading, yet it must come out again as an attribute. Array
        ' members are written as repeated Dates and Months elements directly under Calendar, with
        ' no wrapping element.
        Dim written As XDocument = Write(templates)
        Dim template As XElement = written.Root.Element("Template")
        Assert.Equal("calendars\wall.cal", template.Attribute("BookPath").Value)
        Assert.Equal("2", template.Element("Version").Attribute("VersionNumber").Value)
        Assert.Equal(2, template.Element("Calendar").Elements("Dates").Count())
        Assert.Equal({"he-IL", "en-US"}, template.Element("Calendar").Elements("Months").Select(Function(m) m.Element("Culture").Value))
        ' The second date is written with no time part.
        Assert.Equal("2027-12-25", template.Element("Calendar").Elements("Dates")(1).Element("Date").Value)
    End Sub

    <Fact>
    Public Sub VersionNumberAboveSByteFailsToRead()
        ' 200 is beyond the SByte maximum of 127, so reading fails, and XmlSerializer reports the
        ' failed conversion as InvalidOperationException rather than OverflowException.
        Dim xml As String = "<Templates><Template><Version VersionNumber=""200"" /></Template></Templates>"
        Assert.Throws(Of InvalidOperationException)(Function() New XmlSerializer(GetType(Definition.Templates)).Deserialize(New IO.StringReader(xml)))
    End Sub

    <Fact>
    Public Sub FramesAndThumbnailsReadColorsAndSizesAbove127()
        ' In contrast, these thumbnail, range, crop and size attributes carry values over 127, and
        ' the colour attributes carry negative ARGB integers. For example, -65536 is FFFF0000 in
        ' hex (alpha 255, red 255), so it equals Color.Red.ToArgb().
        Dim xml As String = "<Templates><Template WidthThumbnail=""200"" HeightThumbnail=""150""><PagesPairs><PagesPair><PageLayout yRangeBegin=""200""><DataFrames>" &
            "<ImageFrame BorderColorArgb=""-65536"" Resolution=""300"" Angle=""180"" srcRectangleCropX=""640"" srcRectangleCropY=""480"" destRectangleCropY=""900"" />" &
            "<TextFrame Height=""300"" ColorBG=""-1"" BorderColorArgb=""-16776961"" /></DataFrames></PageLayout></PagesPair></PagesPairs></Template></Templates>"
        ' Members whose attributes are absent from this XML keep their defaults; only the ones set
        ' here are checked.
        Dim t As Definition.TemplatesTemplate = CType(New XmlSerializer(GetType(Definition.Templates)).Deserialize(New IO.StringReader(xml)), Definition.Templates).Template(0)
        Dim layout As Definition.PageLayout = t.PagesPairs.PagesPair(0).PageLayout
        Dim frame As Definition.ImageFrame = layout.DataFrames.ImageFrame(0), text As Definition.TextFrame = layout.DataFrames.TextFrame(0)
        Assert.Equal({200, 150, 200}, {CInt(t.WidthThumbnail), CInt(t.HeightThumbnail), CInt(layout.yRangeBegin)})
        Assert.Equal({Color.Red.ToArgb(), 300, 180, 640, 480, 900}, {frame.BorderColorArgb, frame.Resolution, frame.Angle, frame.srcRectangleCropX, frame.srcRectangleCropY, frame.destRectangleCropY})
        Assert.Equal({300, Color.White.ToArgb(), Color.Blue.ToArgb()}, {CInt(text.Height), text.ColorBG, text.BorderColorArgb})
    End Sub

    <Fact>
    Public Sub CloneGivesAnEqualButSeparateMonth()
        Dim jan As Definition.MonthType = Read(Of Definition.Templates)("Templates.xml").Template(0).Calendar.Months(0)
        ' Clone must be deep: the copy and its nested caption font are new objects, both serialize
        ' to identical text, and renaming the copy's font leaves the source's Arial unchanged.
        Dim copy As Definition.MonthType = CType(jan.Clone(), Definition.MonthType)
        Assert.NotSame(jan, copy)
        Assert.NotSame(jan.DayCaption.Font, copy.DayCaption.Font)
        Assert.Equal(Write(jan).ToString(), Write(copy).ToString())
        copy.DayCaption.Font.Name = "Tahoma"
        Assert.Equal("Arial", jan.DayCaption.Font.Name)
        ' For this month, RegularDay comes out of Clone as Nothing rather than as an empty object.
        Assert.Null(copy.RegularDay)
    End Sub

    <Fact>
    Public Sub PropertiesReadAndWriteTheCalendar()
        Dim cal As CalendarProperties.Calendar = Read(Of CalendarProperties.Calendar)("CalendarProperties.xml")
        Assert.Equal(2, cal.Dates.Length)
        ' CellColor holds text, so eleven digits, more than an Integer can hold, survive reading
        ' and writing unchanged.
        Assert.Equal("99999999999", cal.Dates(0).CellColor)
        Assert.Equal(New Date(2027, 5, 14), cal.Dates(0).Date)
        Dim may As CalendarProperties.MonthType = cal.Months.Single()
        Assert.Equal("fr-FR", may.Culture.Name)
        ' A MonthType built without XML reports the invariant culture, while one that is read
        ' carries the culture named in its Culture element.
        Assert.Equal(Globalization.CultureInfo.InvariantCulture, New CalendarProperties.MonthType().Culture)
        ' Size and the font colour are text too, kept exactly as written in the file.
        Assert.Equal("14", may.RegularDay.Size)
        Assert.Equal("16711680", may.RegularDay.Font.Color)

        ' Culture is changed before writing, which shows that the written Culture element follows
        ' the property's current culture name, not the value first read.
        may.Culture = New Globalization.CultureInfo("de-DE")
        Dim written As XDocument = Write(cal)
        Assert.Equal(2, written.Root.Elements("Dates").Count())
        Assert.Equal("de-DE", written.Root.Element("Months").Element("Culture").Value)
        ' The test never touches BackgroundImage, so its written value comes straight from the
        ' file.
        Assert.Equal("may.png", written.Root.Element("Months").Element("BackgroundImage").Value)
        Assert.Equal("99999999999", written.Root.Element("Dates").Element("CellColor").Value)
    End Sub
End Class
