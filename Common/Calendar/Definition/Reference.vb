' Defines the XmlSerializer classes for calendar definitions. Version, TextFrame, RightBackGround
' and PagesPairs map to root elements with no namespace. MonthType, DateType and their parts Type,
' Font and Alignment describe how a month and single days look, with colors held as Integer
' values. Every property is a plain stored value; the one piece of logic is Clone on MonthType,
' which serializes the instance to XML in memory and reads it back, so the copy holds exactly what
' the serializer writes. Option Strict Off lets the Object returned by Deserialize be converted to
' MonthType implicitly at run time.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Diagnostics
Namespace Calendar.Definition

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True),  _
     XmlRootAttribute(Namespace:="", IsNullable:=False)>  _
    Partial Public Class Version
        
        ''' <summary>
        ''' SByte limits VersionNumber to -128..127, and a value outside that range in the XML makes
        ''' reading fail. XmlAttribute writes it on the Version element itself, for example as
        ''' VersionNumber="3".
        ''' </summary>
        Private versionNumberField As SByte
        
        '''<remarks/>
        <XmlAttributeAttribute()>  _
        Public Property VersionNumber() As SByte
            Get
                Return Me.versionNumberField
            End Get
            Set
                ' Set has no parameter list, so VB supplies the implicit parameter named value, of
                ' the property's type. The same holds for every setter written this way below.
                Me.versionNumberField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Alignment
        
        ''' <summary>
        ''' The four Decimals have no range or sign check. Being value types, they are always
        ''' written, so an Alignment that was never filled serializes as zeros.
        ''' </summary>
        Private xField As Decimal
        
        Private yField As Decimal
        
        Private heightField As Decimal
        
        Private weightField As Decimal
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property X() As Decimal
            Get
                Return Me.xField
            End Get
            Set
                Me.xField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Y() As Decimal
            Get
                Return Me.yField
            End Get
            Set
                Me.yField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Height() As Decimal
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Weight() As Decimal
            Get
                Return Me.weightField
            End Get
            Set
                Me.weightField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Font
        
        ''' <summary>
        ''' Name is left out of the XML when Nothing. Bold, Italic, Size and Color are value types
        ''' and are always written, as false, false, 0 and 0 when never set.
        ''' </summary>
        Private nameField As String
        
        Private boldField As Boolean
        
        Private italicField As Boolean
        
        Private sizeField As Single
        
        ''' <summary>
        ''' Color is an Integer written as a plain number, so an element holding text that is not a
        ''' whole number makes reading fail.
        ''' </summary>
        Private colorField As Integer
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Bold() As Boolean
            Get
                Return Me.boldField
            End Get
            Set
                Me.boldField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Italic() As Boolean
            Get
                Return Me.italicField
            End Get
            Set
                Me.italicField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Size() As Single
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Color() As Integer
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Type
        
        ''' <summary>
        ''' Inside Calendar.Definition, Type and Font name these classes ahead of System.Type and
        ''' any imported Font, so the MonthType fields declared As Type hold this class.
        ''' </summary>
        Private colorField As Integer
        
        ''' <summary>
        ''' Font may be Nothing. Then no Font element is written, and both readers and clones get
        ''' Nothing.
        ''' </summary>
        Private fontField As Font
        
        ''' <summary>
        ''' Alignment is an Integer and is related to the Alignment class in this file only by name.
        ''' It is always written, as 0 when never set.
        ''' </summary>
        Private alignmentField As Integer
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Color() As Integer
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Font() As Font
            Get
                Return Me.fontField
            End Get
            Set
                Me.fontField = value
            End Set
        End Property
        
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Alignment() As Integer
            Get
                Return Me.alignmentField
            End Get
            Set
                Me.alignmentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MonthType
        Implements ICloneable
        
        ''' <summary>
        ''' MonthType holds the look of one month: three cell styles, a control position, month and
        ''' year, a background image and a culture name. Partial, so MonthType.vb adds to this
        ''' same class.
        ''' </summary>
        Private dayCaptionField As Type
        
        Private regularDayField As Type
        
        Private weekEndField As Type
        
        Private controlAlignmentField As Alignment
        
        Private monthField As Integer
        
        Private yearField As Integer
        
        Private backgroundImageField As String
        
        ''' <summary>
        ''' Here Culture is only the stored name string. No CultureInfo is built or checked, so an
        ''' unknown name is kept, written and cloned unchanged.
        ''' </summary>
        Private cultureField As String
        
        '''<remarks/>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone returns Object, and it returns Nothing whenever the XML round trip fails, so
            ' callers must cast the result and check for Nothing. The copy shares no Type, Font or
            ' Alignment instance with the source, because every object is rebuilt from the XML.
            Return CreateDeepCopy()
        End Function
        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Culture() As String
            Get
                Return Me.cultureField
            End Get
            Set(ByVal value As String)
                Me.cultureField = value
            End Set
        End Property

        '''<remarks/>
        Private Function CreateDeepCopy() As MonthType
            ' Used to create a deep copy of the month type object
            Dim formatter As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(MonthType))
            ' Only what the serializer writes is copied: the public read/write properties of
            ' MonthType and of the Type, Font and Alignment objects it holds. A field added to
            ' MonthType without such a property comes back at its default value in the copy, and a
            ' Nothing style stays Nothing. The XmlSerializer(Type) constructor reuses its
            ' generated serializer across calls, so building it on each Clone does not regenerate
            ' it.
            Try
                ' Each call writes to a stream in memory of its own, so no file is shared between
                ' clones or left open when serialization fails.
                Dim stream As System.IO.Stream = New System.IO.MemoryStream()
                formatter.Serialize(stream, Me)
                ' Read back from the start.
                stream.Position = 0
                ' Deserialize returns Object. Under Option Strict Off, this assignment converts it
                ' to MonthType at run time with no explicit cast.
                Dim clonedMonthType As MonthType = formatter.Deserialize(stream)
                stream.Close()
                Return clonedMonthType
            Catch ex As Exception
                ' Any failure of the round trip yields Nothing rather than an exception.
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' XmlSerializer does not preserve shared references. If DayCaption and WeekEnd point to
        ''' one Type object, the XML holds it twice, and a clone gets two separate Type objects.
        ''' </summary>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property DayCaption() As Type
            Get
                Return Me.dayCaptionField
            End Get
            Set(ByVal value As Type)
                Me.dayCaptionField = value
            End Set

        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property RegularDay() As Type
            Get
                Return Me.regularDayField

            End Get
            Set(ByVal value As Type)
                Me.regularDayField = value
            End Set

        End Property

        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property WeekEnd() As Type
            Get
                Return Me.weekEndField
            End Get
            Set(ByVal value As Type)
                Me.weekEndField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property ControlAlignment() As Alignment
            Get
                Return Me.controlAlignmentField
            End Get
            Set(ByVal value As Alignment)
                Me.controlAlignmentField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Month() As Integer
            Get
                ' Month and Year accept any Integer. A value such as 13 is stored, written and
                ' cloned unchanged.
                Return Me.monthField
            End Get
            Set(ByVal value As Integer)
                Me.monthField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Year() As Integer
            Get
                Return Me.yearField
            End Get
            Set(ByVal value As Integer)
                Me.yearField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property BackgroundImage() As String
            Get
                ' The background image name is stored as given. Nothing leaves the element out,
                ' and the clone's value is Nothing too.
                Return Me.backgroundImageField
            End Get
            Set(ByVal value As String)
                Me.backgroundImageField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DateType

        ''' <summary>
        ''' DataType date makes the XML carry only the day, so a time of day set here reads back as
        ''' midnight.
        ''' </summary>
        Private dateField As Date

        ''' <summary>
        ''' CellColor and FontColor are Integers written as plain numbers and always present. An
        ''' element holding anything other than a whole number makes reading fail.
        ''' </summary>
        Private cellColorField As Integer

        Private fontColorField As Integer

        Private backgroundImageField As String

        ''' <summary>
        ''' Description is free text, left out of the XML when Nothing.
        ''' </summary>
        Private descriptionField As String

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> Public Property [Date]() As Date
            Get
                Return Me.dateField
            End Get
            Set(ByVal value As Date)
                Me.dateField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property CellColor() As Integer
            Get
                Return Me.cellColorField
            End Get
            Set(ByVal value As Integer)
                Me.cellColorField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property FontColor() As Integer
            Get
                Return Me.fontColorField
            End Get
            Set(ByVal value As Integer)
                Me.fontColorField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property BackgroundImage() As String

            Get
                Return Me.backgroundImageField
            End Get
            Set(ByVal value As String)
                Me.backgroundImageField = value
            End Set

        End Property


        '''<remarks/>
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property Description() As String
            Get

                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=True),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     XmlRootAttribute(Namespace:="", IsNullable:=False)>  _
    Partial Public Class TextFrame

        ''' <summary>
        ''' Every TextFrame property is written as an attribute of the single TextFrame element, so
        ''' none can hold nested data. RichTextArr is the only string, and it is the only attribute
        ''' left out when Nothing; all others are always written.
        ''' </summary>
        Private haspicField As Boolean

        ''' <summary>
        ''' Width, Height, CenterPointY and Angle are Short, limited to -32768..32767. ColorBG and
        ''' BorderColorArgb are Integer, so they hold a whole ARGB color.
        ''' </summary>
        Private widthField As Short

        ''' <summary>
        ''' ShadowWidth, CenterPointX and BorderWidth are Decimal, so they keep fractional values
        ''' such as 2.5 exactly, unlike the Short fields beside them.
        ''' </summary>
        Private shadowWidthField As Decimal

        ''' <summary>
        ''' RichTextArr is held in a single attribute. The writer escapes quotes, ampersands and
        ''' angle brackets in it, and the reader restores them.
        ''' </summary>
        Private richTextArrField As String

        Private rTLField As Boolean

        ''' <summary>
        ''' Id is SByte, limited to -128..127; a larger number in the XML makes deserialization fail.
        ''' </summary>
        Private idField As SByte

        Private heightField As Short

        ''' <summary>
        ''' The Boolean flags are written as true or false. On reading, 1 and 0 are accepted as
        ''' well.
        ''' </summary>
        Private hasShadowField As Boolean

        Private hasShadeField As Boolean

        Private hasBorderField As Boolean

        Private colorBGField As Integer

        Private centerTextField As Boolean

        Private centerPointYField As Short

        Private centerPointXField As Decimal

        Private canEditField As Boolean

        Private borderWidthField As Decimal

        ''' <summary>
        ''' An opaque color has its top byte at 255, so its Integer value is negative. For example,
        ''' FF FF FF FF is stored and written as -1.
        ''' </summary>
        Private borderColorArgbField As Integer

        ''' <summary>
        ''' Angle is a Short, like Width, so it takes whole numbers only. A fractional value such as
        ''' 45.5 in the XML makes reading fail.
        ''' </summary>
        Private angleField As Short

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property haspic() As Boolean
            Get
                Return Me.haspicField
            End Get
            Set(ByVal value As Boolean)
                Me.haspicField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property Width() As Short
            Get
                Return Me.widthField
            End Get
            Set(ByVal value As Short)
                Me.widthField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property ShadowWidth() As Decimal
            Get
                Return Me.shadowWidthField
            End Get
            Set(ByVal value As Decimal)
                Me.shadowWidthField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property RichTextArr() As String
            Get
                Return Me.richTextArrField
            End Get
            Set(ByVal value As String)
                Me.richTextArrField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property RTL() As Boolean
            Get
                Return Me.rTLField
            End Get
            Set(ByVal value As Boolean)
                Me.rTLField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property Id() As SByte
            Get
                Return Me.idField
            End Get
            Set(ByVal value As SByte)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property Height() As Short
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Short)
                Me.heightField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property HasShadow() As Boolean
            Get
                Return Me.hasShadowField
            End Get
            Set(ByVal value As Boolean)
                Me.hasShadowField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property HasShade() As Boolean
            Get
                Return Me.hasShadeField
            End Get
            Set(ByVal value As Boolean)
                Me.hasShadeField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property HasBorder() As Boolean
            Get
                Return Me.hasBorderField
            End Get
            Set(ByVal value As Boolean)
                Me.hasBorderField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property ColorBG() As Integer
            Get
                Return Me.colorBGField
            End Get
            Set(ByVal value As Integer)
                Me.colorBGField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property CenterText() As Boolean
            Get
                Return Me.centerTextField
            End Get
            Set(ByVal value As Boolean)
                Me.centerTextField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property CenterPointY() As Short
            Get
                Return Me.centerPointYField
            End Get
            Set(ByVal value As Short)
                Me.centerPointYField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property CenterPointX() As Decimal
            Get
                Return Me.centerPointXField
            End Get
            Set(ByVal value As Decimal)
                Me.centerPointXField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property CanEdit() As Boolean
            Get
                Return Me.canEditField
            End Get
            Set(ByVal value As Boolean)
                Me.canEditField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property BorderWidth() As Decimal
            Get
                Return Me.borderWidthField
            End Get
            Set(ByVal value As Decimal)
                Me.borderWidthField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property BorderColorArgb() As Integer
            Get
                Return Me.borderColorArgbField
            End Get
            Set(ByVal value As Integer)
                Me.borderColorArgbField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()> Public Property Angle() As Short
            Get
                Return Me.angleField
            End Get
            Set(ByVal value As Short)
                Me.angleField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     XmlTypeAttribute(AnonymousType:=True),  _
     XmlRootAttribute(Namespace:="", IsNullable:=False)>  _
    Partial Public Class RightBackGround
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     Serializable(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     XmlTypeAttribute(AnonymousType:=True),  _
     XmlRootAttribute(Namespace:="", IsNullable:=False)>  _
    Partial Public Class PagesPairs

        ''' <summary>
        ''' Each entry is written as its own PagesPair element directly under PagesPairs, with no
        ''' wrapping element. A Nothing array writes none.
        ''' </summary>
        Private pagesPairField() As PagesPair

        ''' <summary>
        ''' NumOfPagesPairs is an attribute set separately from the PagesPair array, and nothing
        ''' here derives one from the other, so a reader should not assume they agree. As an SByte,
        ''' it cannot go above 127.
        ''' </summary>
        Private numOfPagesPairsField As SByte

        '''<remarks/>
        <XmlElementAttribute("PagesPair")>  _
        Public Property PagesPair() As PagesPair()
            Get
                ' Returns the stored array itself, so changes made through it alter this object.
                Return Me.pagesPairField
            End Get
            Set
                Me.pagesPairField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()>  _
        Public Property NumOfPagesPairs() As SByte
            Get
                Return Me.numOfPagesPairsField
            End Get
            Set
                Me.numOfPagesPairsField = value
            End Set
        End Property
    End Class

End Namespace
