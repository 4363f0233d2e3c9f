Imports System.Xml.Serialization
Imports Common.Calendar

''' <summary>
''' calendar templates FILE | calendar properties FILE: reads the XML and prints what it holds.
''' </summary>
Module CalendarExample
    ''' <summary>
    ''' When args(0) is "templates", args(1) is read as Definition.Templates. Any other value reads
    ''' it as CalendarProperties.Calendar. The Object that Deserialize returns is narrowed
    ''' implicitly on assignment, so a file of the other kind fails there.
    ''' </summary>
    Sub Run(ByVal args() As String)
        Using reader As New IO.StreamReader(args(1))
            If args(0) = "templates" Then
                Dim templates As Definition.Templates = New XmlSerializer(GetType(Definition.Templates)).Deserialize(reader)
                ' A missing Template element leaves the array Nothing. The empty array put in its
                ' place makes the loop run zero times instead of throwing.
                For Each t As Definition.TemplatesTemplate In If(templates.Template, {})
                    Console.WriteLine("Template Name={0} BookPath={1} Size={2}x{3}", t.Name, t.BookPath, t.BookWidth, t.BookHeight)
                    If t.Calendar IsNot Nothing AndAlso t.Calendar.Months IsNot Nothing Then
                        For Each m As Definition.MonthType In t.Calendar.Months
                            PrintMonth("Month", m.Month, m.Year, m.Culture, m.BackgroundImage)
                        Next
                        ' The first month is cloned and printed under the label Clone, so its
                        ' fields can be set beside the first Month line printed above.
                        Dim copy As Definition.MonthType = t.Calendar.Months(0).Clone()
                        PrintMonth("Clone", copy.Month, copy.Year, copy.Culture, copy.BackgroundImage)
                    End If
                Next
            Else
                Dim cal As CalendarProperties.Calendar = New XmlSerializer(GetType(CalendarProperties.Calendar)).Deserialize(reader)
                ' Dates and Months get the same Nothing-to-empty substitution as Template, so a
                ' calendar without them prints nothing for that part.
                For Each d As CalendarProperties.DateType In If(cal.Dates, {})
                    Console.WriteLine("Date {0:yyyy-MM-dd} {1} cell={2} font={3}", d.Date, d.Description, d.CellColor, d.FontColor)
                Next
                For Each m As CalendarProperties.MonthType In If(cal.Months, {})
                    ' This class's Culture is read through its Name, so every month element here
                    ' needs a culture. The templates branch passes m.Culture as it stands.
                    PrintMonth("Month", m.Month, m.Year, m.Culture.Name, m.BackgroundImage)
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Both branches print one line through this helper. A Nothing culture or image prints as an
    ''' empty field.
    ''' </summary>
    Private Sub PrintMonth(ByVal label As String, ByVal month As Integer, ByVal year As Integer, ByVal culture As String, ByVal image As String)
        Console.WriteLine("{0} {1}/{2} culture={3} background={4}", label, month, year, culture, image)
    End Sub
End Module
