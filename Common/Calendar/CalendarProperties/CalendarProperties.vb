' Defines the classes that XmlSerializer maps to and from a calendar settings document whose root
' element is Calendar, with no namespace. Calendar holds a flat run of Dates entries, each a
' DateType giving one day's colors, image and text, and a run of Months entries, each a MonthType.
' A MonthType groups three Type styles for day captions, regular days and weekend days, an
' Alignment box, month, year, background image and culture name, and each Type may in turn hold a
' Font. Every setter stores its value unchecked except Culture in MonthType, which shares one
' stored name with CultureName.
Namespace Calendar.CalendarProperties

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class Calendar

        ''' <summary>
        ''' Dates has an XmlElement name and no array wrapper, so each DateType is written as its
        ''' own Dates element directly under Calendar. On reading, each Dates element becomes one
        ''' entry, in document order. A Nothing array writes no Dates elements at all.
        ''' </summary>
        Private datesField() As DateType

        Private monthsField() As MonthType

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Dates", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Dates() As DateType()
            Get
                ' Returns the stored array itself rather than a copy, so changing an entry through
                ' this getter changes the Calendar's own data.
                Return Me.datesField
            End Get
            Set(ByVal value As DateType())
                Me.datesField = value
            End Set
        End Property

        ''' <summary>
        ''' Months follows the same unwrapped pattern: each MonthType is written as a separate
        ''' Months element under Calendar.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Months", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Months() As MonthType()
            Get
                Return Me.monthsField
            End Get
            Set(ByVal value As MonthType())
                Me.monthsField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class DateType

        ''' <summary>
        ''' With DataType date, the serializer writes only the calendar day, so any time of day is
        ''' lost in a round trip: a value at 14:30 reads back at midnight on the same day. Being a
        ''' value type, an unset Date is still written, as the minimum Date value.
        ''' </summary>
        Private dateField As Date

        ''' <summary>
        ''' CellColor and FontColor hold text but are typed xsd:integer in the XML, so they are
        ''' meant to carry a whole number in string form. A Nothing value writes no element.
        ''' </summary>
        Private cellColorField As String

        Private fontColorField As String

        ''' <summary>
        ''' BackgroundImage and Description are stored and written as given, and the class does not
        ''' interpret them. Nothing leaves the element out.
        ''' </summary>
        Private backgroundImageField As String

        Private descriptionField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property [Date]() As Date
            Get
                Return Me.dateField
            End Get
            Set(ByVal value As Date)
                Me.dateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property CellColor() As String
            Get
                Return Me.cellColorField
            End Get
            Set(ByVal value As String)
                Me.cellColorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property FontColor() As String
            Get
                Return Me.fontColorField
            End Get
            Set(ByVal value As String)
                Me.fontColorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property BackgroundImage() As String

            Get
                Return Me.backgroundImageField
            End Get
            Set(ByVal value As String)
                Me.backgroundImageField = value
            End Set

        End Property


        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Description() As String
            Get

                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set

        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class Alignment

        ''' <summary>
        ''' The four Decimals have no range or sign check. Because they are value types they are
        ''' always written, so an Alignment that was never filled serializes as four zeros.
        ''' </summary>
        Private xField As Decimal

        Private yField As Decimal

        Private heightField As Decimal

        Private weightField As Decimal

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property X() As Decimal
            Get
                Return Me.xField
            End Get
            Set(ByVal value As Decimal)
                Me.xField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Y() As Decimal
            Get
                Return Me.yField
            End Get
            Set(ByVal value As Decimal)
                Me.yField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Height() As Decimal
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Decimal)
                Me.heightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Weight() As Decimal
            Get
                Return Me.weightField
            End Get
            Set(ByVal value As Decimal)
                Me.weightField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class Font

        ''' <summary>
        ''' Name and Color are strings and are left out of the XML when Nothing. Bold, Italic and
        ''' Size are value types and are always written, as false, false and 0 when never set.
        ''' </summary>
        Private nameField As String

        Private boldField As Boolean

        Private italicField As Boolean

        Private sizeField As Single

        Private colorField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Bold() As Boolean
            Get
                Return Me.boldField
            End Get
            Set(ByVal value As Boolean)
                Me.boldField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Italic() As Boolean
            Get
                Return Me.italicField
            End Get
            Set(ByVal value As Boolean)
                Me.italicField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Size() As Single
            Get
                Return Me.sizeField
            End Get
            Set(ByVal value As Single)
                Me.sizeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set(ByVal value As String)
                Me.colorField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class Type

        ''' <summary>
        ''' Inside this namespace the name Type refers to this class, not System.Type, and Font
        ''' likewise means the class above. Code here that needs the framework types must name them
        ''' in full.
        ''' </summary>
        Private colorField As String

        ''' <summary>
        ''' Font may be Nothing. In that case no Font element is written, and a reader gets Nothing
        ''' back.
        ''' </summary>
        Private fontField As Font

        ''' <summary>
        ''' This is a string typed as xsd:integer. Apart from its name, it has nothing to do with
        ''' the Alignment class declared above.
        ''' </summary>
        Private alignmentField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set(ByVal value As String)
                Me.colorField = value
            End Set
        End Property

        ''' <summary>
        ''' Dim at class level makes FontSize private. Size has no XML attribute, but it is public
        ''' with both Get and Set, so XmlSerializer still writes it as an element named Size holding
        ''' the text.
        ''' </summary>
        Dim FontSize As String
        Public Property Size() As String
            Get
                Return FontSize
            End Get
            Set(ByVal Value As String)
                FontSize = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Font() As Font
            Get
                Return Me.fontField
            End Get
            Set(ByVal value As Font)
                Me.fontField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="integer")> _
        Public Property Alignment() As String
            Get
                Return Me.alignmentField
            End Get
            Set(ByVal value As String)
                Me.alignmentField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     Serializable(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MonthType

        ''' <summary>
        ''' Each of the three styles is a separate Type reference that may be Nothing. Assigning one
        ''' Type object to two of these properties makes both refer to the same object, so a change
        ''' through one shows through the other.
        ''' </summary>
        Private dayCaptionField As Type

        Private regularDayField As Type

        Private weekEndField As Type

        ''' <summary>
        ''' ControlAlignment uses the Alignment class, not the string Alignment property of Type.
        ''' </summary>
        Private controlAlignmentField As Alignment

        ''' <summary>
        ''' Month and Year are stored exactly as given. Nothing checks that Month lies in 1..12, so
        ''' 13 or 0 is kept and written.
        ''' </summary>
        Private monthField As Integer

        Private yearField As Integer
        ''' <summary>
        ''' cultureField is the single store behind both Culture and CultureName, so whichever is
        ''' set last wins. For example, setting Culture to a CultureInfo for fr-FR stores fr-FR, and
        ''' CultureName then returns fr-FR.
        ''' </summary>
        Private cultureField As String
        Private backgroundImageField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property DayCaption() As Type
            Get
                Return Me.dayCaptionField
            End Get
            Set(ByVal value As Type)
                Me.dayCaptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property RegularDay() As Type
            Get
                Return Me.regularDayField
            End Get
            Set(ByVal value As Type)
                Me.regularDayField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property [Culture]() As System.Globalization.CultureInfo
            Get
                ' Only the culture name is stored, so each read builds a new CultureInfo and two
                ' reads return distinct instances. A month with no culture set reads as the
                ' invariant culture, and an unknown name throws ArgumentException.
                Return New System.Globalization.CultureInfo(If(Me.cultureField, ""))
            End Get
            Set(ByVal value As System.Globalization.CultureInfo)
                ' value.Name is read without a check, so assigning Nothing throws
                ' NullReferenceException instead of clearing the name. To clear it, set
                ' CultureName.
                Me.cultureField = value.Name
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer can neither write nor create a CultureInfo, so the Culture element carries
        ''' the stored culture name through this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Culture", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property CultureName() As String
            Get
                Return Me.cultureField
            End Get
            Set(ByVal value As String)
                Me.cultureField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property WeekEnd() As Type
            Get
                Return Me.weekEndField
            End Get
            Set(ByVal value As Type)
                Me.weekEndField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ControlAlignment() As Alignment
            Get
                Return Me.controlAlignmentField
            End Get
            Set(ByVal value As Alignment)
                Me.controlAlignmentField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Month() As Integer
            Get
                Return Me.monthField
            End Get
            Set(ByVal value As Integer)
                Me.monthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Year() As Integer
            Get
                Return Me.yearField
            End Get
            Set(ByVal value As Integer)
                Me.yearField = value
            End Set
        End Property

        ''' <summary>
        ''' The month's background image name is stored and written as given, and Nothing omits the
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property BackgroundImage() As String

            Get
                Return Me.backgroundImageField
            End Get
            Set(ByVal value As String)
                Me.backgroundImageField = value
            End Set

        End Property
    End Class

End Namespace
