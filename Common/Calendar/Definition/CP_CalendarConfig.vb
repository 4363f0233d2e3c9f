' Defines the object model that XmlSerializer maps to and from template XML, with no reading or
' writing of files itself. A Templates root holds repeated Template entries. Each entry can carry
' a BookCover wrapping an EditCover, a PagesPairs element and a Calendar with repeated Dates and
' Months. PageLayout is shared by PagesPair and EditCover and holds DataFrames, whose ImageFrame
' and TextFrame arrays list the frames on a page. Every class is a property bag: each property
' reads and writes one backing field with no checks, so the only limits are the field types.
' Scalar members become XML attributes, and object and array members become child elements.
Option Strict Off
Imports System
Imports System.Xml.Serialization
Imports System.Diagnostics

Namespace Calendar.Definition

    ''' <summary>
    ''' Represents the set of pages for the calendar with dates
    ''' </summary>
    ''' <remarks></remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class PagesPair

        ''' <summary>
        ''' Written as a LeftBackGround child element. LeftBackGround has no members, so it can only
        ''' appear as an empty element, and a Nothing field leaves the element out.
        ''' </summary>
        Private leftBackGroundField As LeftBackGround

        ''' <summary>
        ''' Like every object-typed field here, it is written as a child element only when it is not
        ''' Nothing. A missing element on reading leaves it Nothing.
        ''' </summary>
        Private rightBackGroundField As RightBackGround

        ''' <summary>
        ''' DoubleBackGround is also empty, so the XML records only whether it is present. Nothing
        ''' stops it being set at the same time as the left and right backgrounds.
        ''' </summary>
        Private doubleBackGroundField As DoubleBackGround

        ''' <summary>
        ''' PageLayout is the same type EditCover uses, so changing PageLayout's members changes the
        ''' XML of both page pairs and covers.
        ''' </summary>
        Private pageLayoutField As PageLayout

        ''' <summary>
        ''' RightPageNo is an SByte, so the attribute must be a whole number from -128 to 127; a
        ''' value such as 200 makes Deserialize throw.
        ''' </summary>
        Private rightPageNoField As SByte

        ''' <summary>
        ''' PageWidth and PageHeight are Short, so they hold whole numbers only. An attribute such
        ''' as PageWidth="210.5" fails to load, and nothing relates these sizes to the layout ranges
        ''' below.
        ''' </summary>
        Private pageWidthField As Short

        ''' <summary>
        ''' PagePlace is a whole number from -128 to 127. Nothing in these classes gives its values
        ''' a meaning or checks them.
        ''' </summary>
        Private pagePlaceField As SByte

        Private pageHeightField As Short

        ''' <summary>
        ''' This Orient is separate from PageLayout.Orient and TemplatesTemplate.Orient. Nothing
        ''' here copies one into another, so they can disagree after loading.
        ''' </summary>
        Private orientField As SByte

        ''' <summary>
        ''' Kept independently of RightPageNo. Nothing here checks that the two numbers differ or
        ''' follow each other, so keeping them consistent is up to the caller.
        ''' </summary>
        Private leftPageNoField As SByte

        '''<remarks/>
        Public Property LeftBackGround() As LeftBackGround
            Get
                Return Me.leftBackGroundField
            End Get
            Set(ByVal value As LeftBackGround)
                ' The setter stores the reference as given, so the pair and the caller share the
                ' same LeftBackGround object afterwards.
                Me.leftBackGroundField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RightBackGround() As RightBackGround
            Get
                Return Me.rightBackGroundField
            End Get
            Set(ByVal value As RightBackGround)
                Me.rightBackGroundField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DoubleBackGround() As DoubleBackGround
            Get
                Return Me.doubleBackGroundField
            End Get
            Set(ByVal value As DoubleBackGround)
                Me.doubleBackGroundField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PageLayout() As PageLayout
            Get
                Return Me.pageLayoutField
            End Get
            Set(ByVal value As PageLayout)
                Me.pageLayoutField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set index of the Right page
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property RightPageNo() As SByte
            Get
                Return Me.rightPageNoField
            End Get
            Set(ByVal value As SByte)
                ' Like every setter here, this stores the value without range or consistency
                ' checks. The SByte type is the only limit.
                Me.rightPageNoField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the width of the page in milimeters
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PageWidth() As Short
            Get
                Return Me.pageWidthField
            End Get
            Set(ByVal value As Short)
                Me.pageWidthField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PagePlace() As SByte
            Get
                Return Me.pagePlaceField
            End Get
            Set(ByVal value As SByte)
                Me.pagePlaceField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the height of the page in milimeters
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PageHeight() As Short
            Get
                Return Me.pageHeightField
            End Get
            Set(ByVal value As Short)
                Me.pageHeightField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Orient() As SByte
            Get
                Return Me.orientField
            End Get
            Set(ByVal value As SByte)
                Me.orientField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or set index of the Left page
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property LeftPageNo() As SByte
            Get
                Return Me.leftPageNoField
            End Get
            Set(ByVal value As SByte)
                Me.leftPageNoField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class LeftBackGround

    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class DoubleBackGround

    End Class

    ''' <summary>
    ''' Represent the layout of the page with dates
    ''' </summary>
    ''' <remarks></remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class PageLayout

        ''' <summary>
        ''' DataFrames is the layout's only child element. All the other layout members are written
        ''' as attributes on the PageLayout element itself.
        ''' </summary>
        Private dataFramesField As DataFrames

        ''' <summary>
        ''' Both yRange and both xRange bounds take Short values up to 32767. Nothing here keeps a
        ''' begin below its end.
        ''' </summary>
        Private yRangeEndField As Short

        Private yRangeBeginField As Short

        Private xRangeEndField As Short

        ''' <summary>
        ''' The x and y ranges are not tied to PagesPair's PageWidth and PageHeight, so a layout can
        ''' describe a wider range than the page that holds it.
        ''' </summary>
        Private xRangeBeginField As Short

        ''' <summary>
        ''' VersionLayOut is free text. When it is Nothing the attribute is omitted, and a missing
        ''' attribute loads as Nothing rather than an empty string.
        ''' </summary>
        Private versionLayOutField As String

        Private orientField As SByte

        ''' <summary>
        ''' LayOutType is a number, not a name: the XML must hold an integer from -128 to 127.
        ''' </summary>
        Private layOutTypeField As SByte

        ''' <summary>
        ''' IsDoubleLayout accepts true or false, and also 1 or 0, because XmlConvert parses both
        ''' forms. It is always written back as true or false.
        ''' </summary>
        Private isDoubleLayoutField As Boolean

        ''' <summary>
        ''' ImageFramesCnt is stored apart from DataFrames.ImageFrame. A layout with three
        ''' ImageFrame elements and ImageFramesCnt="2" loads without error, so code relying on the
        ''' count must keep the two in step.
        ''' </summary>
        Private imageFramesCntField As SByte

        '''<remarks/>
        Public Property DataFrames() As DataFrames
            Get
                Return Me.dataFramesField
            End Get
            Set(ByVal value As DataFrames)
                ' The layout keeps the DataFrames reference it is given, so later changes to that
                ' object show through this property.
                Me.dataFramesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property yRangeEnd() As Short
            Get
                Return Me.yRangeEndField
            End Get
            Set(ByVal value As Short)
                Me.yRangeEndField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property yRangeBegin() As Short
            Get
                Return Me.yRangeBeginField
            End Get
            Set(ByVal value As Short)
                Me.yRangeBeginField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property xRangeEnd() As Short
            Get
                Return Me.xRangeEndField
            End Get
            Set(ByVal value As Short)
                Me.xRangeEndField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property xRangeBegin() As Short
            Get
                Return Me.xRangeBeginField
            End Get
            Set(ByVal value As Short)
                Me.xRangeBeginField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property VersionLayOut() As String
            Get
                Return Me.versionLayOutField
            End Get
            Set(ByVal value As String)
                Me.versionLayOutField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Orient() As SByte
            Get
                Return Me.orientField
            End Get
            Set(ByVal value As SByte)
                Me.orientField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property LayOutType() As SByte
            Get
                Return Me.layOutTypeField
            End Get
            Set(ByVal value As SByte)
                Me.layOutTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IsDoubleLayout() As Boolean
            Get
                Return Me.isDoubleLayoutField
            End Get
            Set(ByVal value As Boolean)
                Me.isDoubleLayoutField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ImageFramesCnt() As SByte
            Get
                Return Me.imageFramesCntField
            End Get
            Set(ByVal value As SByte)
                Me.imageFramesCntField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Represent the frames for the page layout
    ''' </summary>
    ''' <remarks></remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class DataFrames

        ''' <summary>
        ''' Because the property uses XmlElement rather than XmlArray, each frame is its own
        ''' ImageFrame element directly under DataFrames, with no wrapper. A Nothing array writes no
        ''' ImageFrame elements.
        ''' </summary>
        Private imageFrameField() As ImageFrame

        ''' <summary>
        ''' TextFrame entries follow the same rule: they are repeated TextFrame elements under
        ''' DataFrames with no wrapper element.
        ''' </summary>
        Private textFrameField() As TextFrame

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ImageFrame")> _
        Public Property ImageFrame() As ImageFrame()
            Get
                ' Returns the array itself, not a copy, so assigning into an element of the
                ' returned array changes this object's frames.
                Return Me.imageFrameField
            End Get
            Set(ByVal value As ImageFrame())
                Me.imageFrameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("TextFrame")> _
        Public Property TextFrame() As TextFrame()
            Get
                Return Me.textFrameField
            End Get
            Set(ByVal value As TextFrame())
                Me.textFrameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' represent the properties of one image frame
    ''' </summary>
    ''' <remarks></remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class ImageFrame

        ''' <summary>
        ''' Every member is an attribute, so one frame is a single empty element. The source crop's
        ''' X, Y, width and height are Short (up to 32767).
        ''' </summary>
        Private srcRectangleCropYField As Short

        ''' <summary>
        ''' Source crop values must be whole numbers, so srcRectangleCropX="12.5" fails to load.
        ''' Nothing checks that the crop rectangle stays inside OrgWidth by OrgHeight.
        ''' </summary>
        Private srcRectangleCropXField As Short

        Private srcRectangleCropWidthField As Short

        Private srcRectangleCropHeightField As Short

        ''' <summary>
        ''' panYPixel and panXPixel are Decimal, so fractional offsets such as -12.75 are kept
        ''' exactly. They are written with a period as the decimal separator whatever the machine's
        ''' culture.
        ''' </summary>
        Private panYPixelField As Decimal

        Private panXPixelField As Decimal

        ''' <summary>
        ''' haspic is not derived from PicPath. A frame can load with haspic false and a path set,
        ''' or true and no path, exactly as written.
        ''' </summary>
        Private haspicField As Boolean

        ''' <summary>
        ''' The destination offsets destRectangleCropX and destRectangleCropY are Short, -32768 to
        ''' 32767.
        ''' </summary>
        Private destRectangleCropYField As Short

        Private destRectangleCropXField As Short

        ''' <summary>
        ''' Destination width and height are Short too. Nothing checks their sign, so a width of -5
        ''' is stored and written back unchanged.
        ''' </summary>
        Private destRectangleCropWidthField As Short

        Private destRectangleCropHeightField As Short

        ''' <summary>
        ''' ZoomUnits is a whole number from -128 to 127. Nothing here converts it or relates it to
        ''' the crop sizes.
        ''' </summary>
        Private zoomUnitsField As SByte

        ''' <summary>
        ''' Width and Height are stored apart from OrgWidth, OrgHeight and the resize pair. None of
        ''' these is computed from another in these classes.
        ''' </summary>
        Private widthField As Short

        ''' <summary>
        ''' ShadowWidth is written even when HasShadow is false, so a width set earlier survives a
        ''' save and reload while the shadow is off.
        ''' </summary>
        Private shadowWidthField As Decimal

        ''' <summary>
        ''' Resolution is Short, so a print resolution such as 300 fits.
        ''' </summary>
        Private resolutionField As Short

        ''' <summary>
        ''' PicPath and OriginalPicPath are plain strings with no path checks. A Nothing path omits
        ''' the attribute and reads back as Nothing.
        ''' </summary>
        Private picPathField As String

        ''' <summary>
        ''' ParentType is a whole number from -128 to 127. Nothing here decides what its values
        ''' mean.
        ''' </summary>
        Private parentTypeField As SByte

        Private originalPicPathField As String

        ''' <summary>
        ''' OrgWidth and OrgHeight are Short, so an original size above 32767 cannot be stored in
        ''' them.
        ''' </summary>
        Private orgWidthField As Short

        ''' <summary>
        ''' OrgResizeWidth and OrgResizeHeight are stored alongside the originals. Nothing here
        ''' derives them or keeps their aspect ratio, so the caller must keep them in step.
        ''' </summary>
        Private orgResizeWidthField As Short

        Private orgResizeHeightField As Short

        Private orgHeightField As Short

        ''' <summary>
        ''' Id is an SByte, so only 256 distinct values from -128 to 127 exist. Nothing checks that
        ''' ids within one DataFrames are unique.
        ''' </summary>
        Private idField As SByte

        Private heightField As Short

        ''' <summary>
        ''' HasShadow and HasShade are separate attributes, and setting one never changes the other.
        ''' </summary>
        Private hasShadowField As Boolean

        Private hasShadeField As Boolean

        ''' <summary>
        ''' HasBorder does not clear BorderWidth or BorderColorArgb. All three are always written,
        ''' for example HasBorder="false" together with BorderWidth="1.5".
        ''' </summary>
        Private hasBorderField As Boolean

        ''' <summary>
        ''' CenterPointY is Short while CenterPointX is Decimal, so an X of 10.5 loads but the same
        ''' value for Y makes Deserialize throw.
        ''' </summary>
        Private centerPointYField As Short

        Private centerPointXField As Decimal

        Private canEditField As Boolean

        ''' <summary>
        ''' BorderWidth is Decimal and is written with a period separator, so a value such as 0.75
        ''' round-trips exactly.
        ''' </summary>
        Private borderWidthField As Decimal

        ''' <summary>
        ''' BorderColorArgb is a signed 32-bit Integer, so a value with the top bit set is written
        ''' as a negative number.
        ''' </summary>
        Private borderColorArgbField As Integer

        ''' <summary>
        ''' Angle accepts whole numbers from -32768 to 32767, so a half turn of 180 fits.
        ''' </summary>
        Private angleField As Short

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property srcRectangleCropY() As Short
            Get
                Return Me.srcRectangleCropYField
            End Get
            Set(ByVal value As Short)
                Me.srcRectangleCropYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property srcRectangleCropX() As Short
            Get
                Return Me.srcRectangleCropXField
            End Get
            Set(ByVal value As Short)
                Me.srcRectangleCropXField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property srcRectangleCropWidth() As Short
            Get
                Return Me.srcRectangleCropWidthField
            End Get
            Set(ByVal value As Short)
                Me.srcRectangleCropWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property srcRectangleCropHeight() As Short
            Get
                Return Me.srcRectangleCropHeightField
            End Get
            Set(ByVal value As Short)
                Me.srcRectangleCropHeightField = value
            End Set
        End Property

        ''' <summary>
        ''' the Y coordinate in pixels of the frame center relative to the full picture center 
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property panYPixel() As Decimal
            Get
                Return Me.panYPixelField
            End Get
            Set(ByVal value As Decimal)
                Me.panYPixelField = value
            End Set
        End Property

        ''' <summary>
        ''' the X coordinate in pixels of the frame center relative to the full picture center 
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property panXPixel() As Decimal
            Get
                Return Me.panXPixelField
            End Get
            Set(ByVal value As Decimal)
                Me.panXPixelField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property haspic() As Boolean
            Get
                ' The attribute name comes from the property name exactly, case included. Renaming
                ' haspic to HasPic would rename the attribute, and existing files would then load
                ' with false.
                Return Me.haspicField
            End Get
            Set(ByVal value As Boolean)
                Me.haspicField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destRectangleCropY() As Short
            Get
                Return Me.destRectangleCropYField
            End Get
            Set(ByVal value As Short)
                Me.destRectangleCropYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destRectangleCropX() As Short
            Get
                Return Me.destRectangleCropXField
            End Get
            Set(ByVal value As Short)
                Me.destRectangleCropXField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destRectangleCropWidth() As Short
            Get
                Return Me.destRectangleCropWidthField
            End Get
            Set(ByVal value As Short)
                Me.destRectangleCropWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destRectangleCropHeight() As Short
            Get
                Return Me.destRectangleCropHeightField
            End Get
            Set(ByVal value As Short)
                Me.destRectangleCropHeightField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ZoomUnits() As SByte
            Get
                Return Me.zoomUnitsField
            End Get
            Set(ByVal value As SByte)
                Me.zoomUnitsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Width() As Short
            Get
                Return Me.widthField
            End Get
            Set(ByVal value As Short)
                ' Assigning a value above 32767 from an Integer overflows the Short field.
                Me.widthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ShadowWidth() As Decimal
            Get
                Return Me.shadowWidthField
            End Get
            Set(ByVal value As Decimal)
                Me.shadowWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Resolution() As Short
            Get
                Return Me.resolutionField
            End Get
            Set(ByVal value As Short)
                Me.resolutionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PicPath() As String
            Get
                Return Me.picPathField
            End Get
            Set(ByVal value As String)
                Me.picPathField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ParentType() As SByte
            Get
                Return Me.parentTypeField
            End Get
            Set(ByVal value As SByte)
                Me.parentTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OriginalPicPath() As String
            Get
                Return Me.originalPicPathField
            End Get
            Set(ByVal value As String)
                Me.originalPicPathField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OrgWidth() As Short
            Get
                Return Me.orgWidthField
            End Get
            Set(ByVal value As Short)
                Me.orgWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OrgResizeWidth() As Short
            Get
                Return Me.orgResizeWidthField
            End Get
            Set(ByVal value As Short)
                Me.orgResizeWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OrgResizeHeight() As Short
            Get
                Return Me.orgResizeHeightField
            End Get
            Set(ByVal value As Short)
                Me.orgResizeHeightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OrgHeight() As Short
            Get
                Return Me.orgHeightField
            End Get
            Set(ByVal value As Short)
                Me.orgHeightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Id() As SByte
            Get
                Return Me.idField
            End Get
            Set(ByVal value As SByte)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Height() As Short
            Get
                Return Me.heightField
            End Get
            Set(ByVal value As Short)
                Me.heightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property HasShadow() As Boolean
            Get
                Return Me.hasShadowField
            End Get
            Set(ByVal value As Boolean)
                Me.hasShadowField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property HasShade() As Boolean
            Get
                Return Me.hasShadeField
            End Get
            Set(ByVal value As Boolean)
                Me.hasShadeField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set true if image frame has a border
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property HasBorder() As Boolean
            Get
                Return Me.hasBorderField
            End Get
            Set(ByVal value As Boolean)
                Me.hasBorderField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CenterPointY() As Short
            Get
                Return Me.centerPointYField
            End Get
            Set(ByVal value As Short)
                Me.centerPointYField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CenterPointX() As Decimal
            Get
                Return Me.centerPointXField
            End Get
            Set(ByVal value As Decimal)
                Me.centerPointXField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set true if image frame is editable
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CanEdit() As Boolean
            Get
                Return Me.canEditField
            End Get
            Set(ByVal value As Boolean)
                ' CanEdit is only stored here. Nothing in these classes blocks changes to a frame
                ' whose CanEdit is false.
                Me.canEditField = value
            End Set
        End Property

        ''' <summary>
        ''' Get or Set width of the border
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BorderWidth() As Decimal
            Get
                Return Me.borderWidthField
            End Get
            Set(ByVal value As Decimal)
                Me.borderWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BorderColorArgb() As Integer
            Get
                Return Me.borderColorArgbField
            End Get
            Set(ByVal value As Integer)
                Me.borderColorArgbField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Angle() As Short
            Get
                Return Me.angleField
            End Get
            Set(ByVal value As Short)
                Me.angleField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class EditCover

        ''' <summary>
        ''' Uses the same PageLayout type as PagesPair, so a cover layout carries its own DataFrames
        ''' with image and text frames.
        ''' </summary>
        Private pageLayoutField As PageLayout

        ''' <summary>
        ''' Like PagesPair's field, this is an empty element when set and is left out when Nothing.
        ''' </summary>
        Private doubleBackGroundField As DoubleBackGround

        ''' <summary>
        ''' SpinWidth is an SByte, so it cannot exceed 127. Like every value-typed attribute here,
        ''' it is written even when HasSpine is false.
        ''' </summary>
        Private spinWidthField As SByte

        ''' <summary>
        ''' Separate from the Orient of the cover's PageLayout and of the template. Nothing keeps
        ''' them equal.
        ''' </summary>
        Private orientField As SByte

        Private hasSpineField As Boolean

        ''' <summary>
        ''' The no-margin sizes are Short whole numbers, while CoverWidth and CoverHeight are
        ''' Decimal. Nothing here derives one pair from the other.
        ''' </summary>
        Private coverWithNoMarginWidthField As Short

        Private coverWithNoMarginHeightField As Short

        ''' <summary>
        ''' Decimal keeps fractional cover sizes such as 303.5 exactly and writes them with a period
        ''' separator.
        ''' </summary>
        Private coverWidthField As Decimal

        ''' <summary>
        ''' CoverType is a whole number from -128 to 127. An attribute with text or a fraction fails
        ''' to load.
        ''' </summary>
        Private coverTypeField As SByte

        ''' <summary>
        ''' CoverImage is a string attribute. A Nothing value is omitted from the XML, and a missing
        ''' attribute loads as Nothing.
        ''' </summary>
        Private coverImageField As String

        Private coverHeightField As Decimal

        Private canMoveField As Boolean

        ''' <summary>
        ''' The field, the property and the XML attribute are all spelled Aligment. Changing the
        ''' spelling would rename the attribute, and existing files would then load with 0.
        ''' </summary>
        Private aligmentField As SByte

        '''<remarks/>
        Public Property PageLayout() As PageLayout
            Get
                Return Me.pageLayoutField
            End Get
            Set(ByVal value As PageLayout)
                Me.pageLayoutField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DoubleBackGround() As DoubleBackGround
            Get
                Return Me.doubleBackGroundField
            End Get
            Set(ByVal value As DoubleBackGround)
                Me.doubleBackGroundField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property SpinWidth() As SByte
            Get
                Return Me.spinWidthField
            End Get
            Set(ByVal value As SByte)
                Me.spinWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Orient() As SByte
            Get
                Return Me.orientField
            End Get
            Set(ByVal value As SByte)
                Me.orientField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property HasSpine() As Boolean
            Get
                Return Me.hasSpineField
            End Get
            Set(ByVal value As Boolean)
                Me.hasSpineField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverWithNoMarginWidth() As Short
            Get
                Return Me.coverWithNoMarginWidthField
            End Get
            Set(ByVal value As Short)
                Me.coverWithNoMarginWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverWithNoMarginHeight() As Short
            Get
                Return Me.coverWithNoMarginHeightField
            End Get
            Set(ByVal value As Short)
                Me.coverWithNoMarginHeightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverWidth() As Decimal
            Get
                Return Me.coverWidthField
            End Get
            Set(ByVal value As Decimal)
                Me.coverWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverType() As SByte
            Get
                Return Me.coverTypeField
            End Get
            Set(ByVal value As SByte)
                Me.coverTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverImage() As String
            Get
                Return Me.coverImageField
            End Get
            Set(ByVal value As String)
                Me.coverImageField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CoverHeight() As Decimal
            Get
                Return Me.coverHeightField
            End Get
            Set(ByVal value As Decimal)
                Me.coverHeightField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CanMove() As Boolean
            Get
                Return Me.canMoveField
            End Get
            Set(ByVal value As Boolean)
                Me.canMoveField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Aligment() As SByte
            Get
                Return Me.aligmentField
            End Get
            Set(ByVal value As SByte)
                Me.aligmentField = value
            End Set
        End Property

    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=True)> _
    Partial Public Class BookCover

        ''' <summary>
        ''' A Nothing EditCover is omitted, because this element is not marked nullable. That leaves
        ''' an empty BookCover element on writing.
        ''' </summary>
        Private editCoverField As EditCover

        '''<remarks/>
        Public Property EditCover() As EditCover
            Get
                ' The root attribute allows a nil root, so deserializing a document whose root is
                ' BookCover with xsi:nil="true" returns Nothing.
                Return Me.editCoverField
            End Get
            Set(ByVal value As EditCover)
                Me.editCoverField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Represent the pages with the Calendar
    ''' </summary>
    ''' <remarks></remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class Calendar

        ''' <summary>
        ''' Dates and Months are repeated elements directly under Calendar with no wrapper, written
        ''' without namespace qualification.
        ''' </summary>
        Private datesField() As DateType

        ''' <summary>
        ''' A Nothing Months array writes no Months elements. Nothing here matches Months entries to
        ''' Dates entries by position or count.
        ''' </summary>
        Private monthsField() As MonthType

        ''' <summary>
        ''' Arrangement of numbers in a table with columns and rows. 
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute("Dates", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Dates() As DateType()
            Get
                ' Returns the stored array, not a copy, so callers editing its elements edit this
                ' calendar.
                Return Me.datesField
            End Get
            Set(ByVal value As DateType())
                Me.datesField = value
            End Set
        End Property

        '''<remarks/>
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

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="", IsNullable:=False)> _
    Partial Public Class Templates

        ''' <summary>
        ''' Each entry becomes one Template child of the Templates root. Code reading Template
        ''' should allow for Nothing, since the setter accepts it.
        ''' </summary>
        Private templateField() As TemplatesTemplate

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Template", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Template() As TemplatesTemplate()
            Get
                Return Me.templateField
            End Get
            Set(ByVal value As TemplatesTemplate())
                Me.templateField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
    Partial Public Class TemplatesTemplate

        ''' <summary>
        ''' TemplatesTemplate has XmlType but no XmlRoot, so as shown it is written as a Template
        ''' element inside Templates. Version is a child element, not an attribute.
        ''' </summary>
        Private versionField As Version

        ''' <summary>
        ''' A Nothing cover is not omitted. The IsNullable setting on the BookCover property makes
        ''' it write an empty BookCover element marked xsi:nil="true".
        ''' </summary>
        Private bookCoverField As BookCover

        ''' <summary>
        ''' PagesPairs and Calendar are plain child elements that are left out when Nothing, unlike
        ''' BookCover.
        ''' </summary>
        Private pagesPairsField As PagesPairs

        Private calendarField As Calendar

        ''' <summary>
        ''' WidthThumbnail and HeightThumbnail are Short, so neither can exceed 32767.
        ''' </summary>
        Private widthThumbnailField As Short

        ''' <summary>
        ''' TypeOfBook is a whole number from -128 to 127.
        ''' </summary>
        Private typeOfBookField As SByte

        ''' <summary>
        ''' Profit is an SByte, so it holds whole numbers from -128 to 127 only; a fractional value
        ''' such as 12.5 cannot be stored.
        ''' </summary>
        Private profitField As SByte

        Private printTypeIdField As SByte

        ''' <summary>
        ''' This template-level Orient is not copied into the covers or page layouts, and they can
        ''' hold other values.
        ''' </summary>
        Private orientField As SByte

        ''' <summary>
        ''' Name holds a number, not text. The attribute must parse as an integer from -128 to 127,
        ''' so Name="Classic" makes Deserialize throw.
        ''' </summary>
        Private nameField As SByte

        Private heightThumbnailField As Short

        ''' <summary>
        ''' BookWidth and BookHeight are Short whole numbers. Nothing checks them against the
        ''' PageWidth and PageHeight of the page pairs.
        ''' </summary>
        Private bookWidthField As Short

        ''' <summary>
        ''' BookPath is a plain string attribute, omitted when Nothing.
        ''' </summary>
        Private bookPathField As String

        ''' <summary>
        ''' BookIndex holds only true or false (or 1 or 0 on reading). Any other attribute value
        ''' fails to load.
        ''' </summary>
        Private bookIndexField As Boolean

        Private bookHeightField As Short

        ''' <summary>
        ''' Spelled Alignment here but Aligment on EditCover, so the two classes write differently
        ''' named attributes.
        ''' </summary>
        Private alignmentField As SByte

        Public Property Version() As Version
            Get
                Return Me.versionField
            End Get
            Set(ByVal value As Version)
                Me.versionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property BookCover() As BookCover
            Get
                ' On reading, both xsi:nil="true" and a missing BookCover element leave this
                ' property Nothing.
                Return Me.bookCoverField
            End Get
            Set(ByVal value As BookCover)
                Me.bookCoverField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PagesPairs() As PagesPairs
            Get
                Return Me.pagesPairsField
            End Get
            Set(ByVal value As PagesPairs)
                Me.pagesPairsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Calendar() As Calendar
            Get
                Return Me.calendarField
            End Get
            Set(ByVal value As Calendar)
                Me.calendarField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property WidthThumbnail() As Short
            Get
                Return Me.widthThumbnailField
            End Get
            Set(ByVal value As Short)
                Me.widthThumbnailField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property TypeOfBook() As SByte
            Get
                Return Me.typeOfBookField
            End Get
            Set(ByVal value As SByte)
                Me.typeOfBookField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Profit() As SByte
            Get
                Return Me.profitField
            End Get
            Set(ByVal value As SByte)
                Me.profitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property PrintTypeId() As SByte
            Get
                Return Me.printTypeIdField
            End Get
            Set(ByVal value As SByte)
                Me.printTypeIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Orient() As SByte
            Get
                Return Me.orientField
            End Get
            Set(ByVal value As SByte)
                Me.orientField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Name() As SByte
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As SByte)
                Me.nameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property HeightThumbnail() As Short
            Get
                Return Me.heightThumbnailField
            End Get
            Set(ByVal value As Short)
                Me.heightThumbnailField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BookWidth() As Short
            Get
                Return Me.bookWidthField
            End Get
            Set(ByVal value As Short)
                Me.bookWidthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BookPath() As String
            Get
                Return Me.bookPathField
            End Get
            Set(ByVal value As String)
                Me.bookPathField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BookIndex() As Boolean
            Get
                Return Me.bookIndexField
            End Get
            Set(ByVal value As Boolean)
                Me.bookIndexField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property BookHeight() As Short
            Get
                Return Me.bookHeightField
            End Get
            Set(ByVal value As Short)
                Me.bookHeightField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property Alignment() As SByte
            Get
                Return Me.alignmentField
            End Get
            Set(ByVal value As SByte)
                Me.alignmentField = value
            End Set
        End Property
    End Class
End Namespace
