' Maps geographic records (position, names, population, postal codes and similar facts) and the
' sources that describe them to and from XML via XmlSerializer, and defines the completion
' arguments and handler delegates used by asynchronous web-service calls that return those
' records. GovItem holds the id, deprecated and last-modification attributes shared by its two
' subclasses, [object] and source. Both subclasses keep arrays of [Property] facts and Relation
' links, and each of those can carry a Timespan of two Time values, optional year bounds and
' SourceRef citations. Value-type attributes that may be absent are paired with a Specified flag,
' which the serializer reads when writing and sets when reading. Each CompletedEventArgs class
' keeps the raw reply array and hands out its first element, cast to the expected type, only after
' the base class has checked for an error or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.genealogy.gov
    
    ''' <summary>
    ''' A geographic record: it inherits the id, deprecated and last-modification attributes from
    ''' GovItem and adds an optional position plus one array per kind of fact or link. XmlType
    ''' places the type in the service's data namespace, so incoming elements bind only when their
    ''' namespace matches that string exactly. Serializable also lets formatter-based serialization
    ''' copy the private fields, Specified flags included. The brackets escape the VB keyword
    ''' Object, so every reference to this type, such as the Result casts further down, must keep
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class [object]
        Inherits GovItem
        
        ''' <summary>
        ''' Holds at most one position. When it is Nothing, no position element is written, and
        ''' after reading a record that has no position element it stays Nothing.
        ''' </summary>
        Private positionField As Position
        
        ''' <summary>
        ''' Every array field below is written flat: one sibling element per entry, with no wrapper
        ''' element. A Nothing array writes no elements, and on read an absent element leaves the
        ''' field Nothing rather than an empty array, so callers must test for Nothing before taking
        ''' Length.
        ''' </summary>
        Private externalreferenceField() As [Property]
        
        Private urlField() As [Property]
        
        ''' <summary>
        ''' Each entry is a separate [Property] with its own value, language, years and sources, so
        ''' a record can list the same fact several times, for example two name entries that differ
        ''' only in their lang attribute or their begin-year.
        ''' </summary>
        Private nameField() As [Property]
        
        Private typeField() As [Property]
        
        Private populationField() As [Property]
        
        Private postalcodeField() As [Property]
        
        Private wnumberField() As [Property]
        
        Private denominationField() As [Property]
        
        Private municipalidField() As [Property]
        
        Private areaField() As [Property]
        
        Private householdsField() As [Property]
        
        Private buildingsField() As [Property]
        
        ''' <summary>
        ''' Relation arrays hold links to other records by their ref string, not the linked records
        ''' themselves, so following a link requires another lookup through the service.
        ''' </summary>
        Private partofField() As Relation
        
        Private locatedinField() As Relation
        
        Private representsField() As Relation
        
        ''' <summary>
        ''' Notes attached to the record as a whole; each Note carries its own text, language and
        ''' citations.
        ''' </summary>
        Private noteField() As Note
        
        ''' <summary>
        ''' Has no XmlElement attribute, so the serializer uses the property name itself as the
        ''' element name; renaming this property changes the XML it reads and writes.
        ''' </summary>
        Public Property position() As Position
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML element name contains a hyphen, which a VB identifier cannot, so this attribute
        ''' maps the element "external-reference" to the property; changing the string breaks
        ''' binding in both directions. Without IsNullable, a Nothing entry inside the array is
        ''' skipped on write, which shifts the positions of the entries after it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("external-reference")>  _
        Public Property externalreference() As [Property]()
            Get
                Return Me.externalreferenceField
            End Get
            Set
                Me.externalreferenceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=true writes a Nothing entry as an empty element marked xsi:nil instead of
        ''' dropping it, so an array of three entries with a Nothing in the middle still produces
        ''' three url elements and reads back as three entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("url", IsNullable:=true)>  _
        Public Property url() As [Property]()
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable like url: with entries {German name, Nothing, Latin name}, three name elements
        ''' are written, the second marked nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("name", IsNullable:=true)>  _
        Public Property name() As [Property]()
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element named "type"; like the other [Property] arrays, the meaning of each entry sits
        ''' in its value attribute and any year or timespan that limits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("type", IsNullable:=true)>  _
        Public Property type() As [Property]()
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Counts are stored in the value attribute of each [Property] as a string, so numeric use
        ''' needs parsing by the caller.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("population", IsNullable:=true)>  _
        Public Property population() As [Property]()
            Get
                Return Me.populationField
            End Get
            Set
                Me.populationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "postal-code"; not nullable, so Nothing entries are dropped
        ''' on write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("postal-code")>  _
        Public Property postalcode() As [Property]()
            Get
                Return Me.postalcodeField
            End Get
            Set
                Me.postalcodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "w-number"; not nullable, so Nothing entries are dropped on
        ''' write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("w-number")>  _
        Public Property wnumber() As [Property]()
            Get
                Return Me.wnumberField
            End Get
            Set
                Me.wnumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable element array; several entries can coexist, each scoped by its own year
        ''' attributes or timespan.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("denomination", IsNullable:=true)>  _
        Public Property denomination() As [Property]()
            Get
                Return Me.denominationField
            End Get
            Set
                Me.denominationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "municipal-id"; not nullable, so Nothing entries are dropped
        ''' on write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("municipal-id")>  _
        Public Property municipalid() As [Property]()
            Get
                Return Me.municipalidField
            End Get
            Set
                Me.municipalidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like population, the value travels as a string attribute of each [Property]; no unit or
        ''' numeric form is enforced here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("area", IsNullable:=true)>  _
        Public Property area() As [Property]()
            Get
                Return Me.areaField
            End Get
            Set
                Me.areaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("households", IsNullable:=true)>  _
        Public Property households() As [Property]()
            Get
                Return Me.householdsField
            End Get
            Set
                Me.householdsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("buildings", IsNullable:=true)>  _
        Public Property buildings() As [Property]()
            Get
                Return Me.buildingsField
            End Get
            Set
                Me.buildingsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "part-of". Each Relation names its target by ref and can be
        ''' limited in time, so a record can list several part-of links that cover different
        ''' periods.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("part-of")>  _
        Public Property partof() As Relation()
            Get
                Return Me.partofField
            End Get
            Set
                Me.partofField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "located-in"; not nullable, so Nothing entries are dropped
        ''' on write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("located-in")>  _
        Public Property locatedin() As Relation()
            Get
                Return Me.locatedinField
            End Get
            Set
                Me.locatedinField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable Relation array: a Nothing entry is written as a nil element and read back as
        ''' Nothing, so code walking this array must skip Nothing entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("represents", IsNullable:=true)>  _
        Public Property represents() As Relation()
            Get
                Return Me.representsField
            End Get
            Set
                Me.representsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable Note array; the element name "note" matches the one source uses, but the two
        ''' types are separate, so notes on a source never land here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("note", IsNullable:=true)>  _
        Public Property note() As Note()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Coordinates of a record. lon and lat have no Specified flag, so both are always written, as
    ''' 0 when never set; height is written only when heightSpecified is True. Example: lat=50.1,
    ''' lon=8.7, height=120 with heightSpecified left False writes only the lat and lon attributes,
    ''' and reading that XML back gives height 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class Position
        
        ''' <summary>
        ''' Longitude as a Double attribute; no range check is made, so any Double value is written
        ''' as it stands.
        ''' </summary>
        Private lonField As Double
        
        Private latField As Double
        
        ''' <summary>
        ''' Meaningful only when heightFieldSpecified is True; after reading XML without a height
        ''' attribute it stays 0.
        ''' </summary>
        Private heightField As Integer
        
        ''' <summary>
        ''' Companion flag for heightField; False by default, which suppresses the height attribute
        ''' on write.
        ''' </summary>
        Private heightFieldSpecified As Boolean
        
        Private typeField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lon() As Double
            Get
                Return Me.lonField
            End Get
            Set
                Me.lonField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lat() As Double
            Get
                Return Me.latField
            End Get
            Set
                Me.latField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property height() As Integer
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with height by
        ''' the name pattern height plus Specified: it reads the flag to decide whether to write
        ''' height and sets it to True when a height attribute is read, so renaming either property
        ''' breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property heightSpecified() As Boolean
            Get
                Return Me.heightFieldSpecified
            End Get
            Set
                Me.heightFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A String attribute needs no Specified flag: Nothing leaves the attribute out, and an
        ''' absent attribute reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Free text with optional citations and a language tag, shared by [object] and source through
    ''' their note arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class Note
        
        Private textField As String
        
        Private sourceField() As SourceRef
        
        Private langField As String
        
        ''' <summary>
        ''' Unattributed, so written as a child element named "text"; Nothing omits the element.
        ''' </summary>
        Public Property text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Citations backing the note; nullable, so Nothing entries survive a round trip as nil
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("source", IsNullable:=true)>  _
        Public Property source() As SourceRef()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Language tag as an attribute; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lang() As String
            Get
                Return Me.langField
            End Get
            Set
                Me.langField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A citation that points at a source record through the ref attribute, with optional page and
    ''' note text as child elements. All three members are Strings, so any of them left Nothing is
    ''' simply not written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class SourceRef
        
        Private pageField As String
        
        Private noteField As String
        
        Private refField As String
        
        ''' <summary>
        ''' No XmlElement attribute, so written as a child element named "page"; held as text, so
        ''' ranges or non-numeric page labels pass through unchanged.
        ''' </summary>
        Public Property page() As String
            Get
                Return Me.pageField
            End Get
            Set
                Me.pageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Child element named "note"; this is plain text, unrelated to the Note class.
        ''' </summary>
        Public Property note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reference attribute naming the cited record; nothing here checks that the target exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ref() As String
            Get
                Return Me.refField
            End Get
            Set
                Me.refField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A link from one record to another, named by the ref attribute, with optional citations. Its
    ''' validity can be given as a Timespan element, as begin-year and end-year attributes, or as a
    ''' single year, and each integer year has its own Specified flag. Example: beginyear=1800 with
    ''' beginyearSpecified True and endyear=1900 with endyearSpecified False writes
    ''' begin-year="1800" only. The class does not relate year, the year bounds and the timespan to
    ''' each other; each is written on its own terms.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class Relation
        
        ''' <summary>
        ''' Nothing omits the timespan element; when present, its begin and end Time values are each
        ''' optional too.
        ''' </summary>
        Private timespanField As Timespan
        
        ''' <summary>
        ''' Citations for the link itself, separate from any citations on the records at either end.
        ''' </summary>
        Private sourceField() As SourceRef
        
        Private refField As String
        
        ''' <summary>
        ''' Defaults to 0 and is written only when beginyearFieldSpecified is True, so 0 on its own
        ''' does not mean year zero.
        ''' </summary>
        Private beginyearField As Integer
        
        Private beginyearFieldSpecified As Boolean
        
        Private endyearField As Integer
        
        Private endyearFieldSpecified As Boolean
        
        ''' <summary>
        ''' Single-year form; it follows the same Specified rule as the year bounds.
        ''' </summary>
        Private yearField As Integer
        
        Private yearFieldSpecified As Boolean
        
        Public Property timespan() As Timespan
            Get
                Return Me.timespanField
            End Get
            Set
                Me.timespanField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("source", IsNullable:=true)>  _
        Public Property source() As SourceRef()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Target reference of the link; Nothing omits the attribute, leaving a link that points
        ''' nowhere.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ref() As String
            Get
                Return Me.refField
            End Get
            Set
                Me.refField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated attribute "begin-year" to the property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("begin-year")>  _
        Public Property beginyear() As Integer
            Get
                Return Me.beginyearField
            End Get
            Set
                Me.beginyearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with beginyear by name: set it True whenever beginyear is assigned for writing,
        ''' and test it after reading before trusting beginyear.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beginyearSpecified() As Boolean
            Get
                Return Me.beginyearFieldSpecified
            End Get
            Set
                Me.beginyearFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated attribute "end-year"; written only when endyearSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("end-year")>  _
        Public Property endyear() As Integer
            Get
                Return Me.endyearField
            End Get
            Set
                Me.endyearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with endyear by name; False after reading when the end-year attribute was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property endyearSpecified() As Boolean
            Get
                Return Me.endyearFieldSpecified
            End Get
            Set
                Me.endyearFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute "year"; written only when yearSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property year() As Integer
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with year by name; False means the Relation carries no single-year value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property yearSpecified() As Boolean
            Get
                Return Me.yearFieldSpecified
            End Get
            Set
                Me.yearFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A period given by two optional Time values. Both are unattributed, so they become child
    ''' elements named "begin" and "end", and a Nothing value writes no element, which leaves that
    ''' side of the period open.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class Timespan
        
        Private beginField As Time
        
        Private endField As Time
        
        ''' <summary>
        ''' Start of the period; Nothing omits the begin element.
        ''' </summary>
        Public Property begin() As Time
            Get
                Return Me.beginField
            End Get
            Set
                Me.beginField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword End; the element name is still "end".
        ''' </summary>
        Public Property [end]() As Time
            Get
                Return Me.endField
            End Get
            Set
                Me.endField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A point in time carried as two Integer attributes. Neither has a Specified flag, so both are
    ''' always written: a Time whose jd is set but whose precision is not still writes
    ''' precision="0", and a missing attribute reads back as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class Time
        
        Private jdField As Integer
        
        Private precisionField As Integer
        
        ''' <summary>
        ''' Written as an attribute on every Time element, whether or not it was set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property jd() As Integer
            Get
                Return Me.jdField
            End Get
            Set
                Me.jdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always written; 0 when never assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property precision() As Integer
            Get
                Return Me.precisionField
            End Get
            Set
                Me.precisionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One value of a fact, with optional language, citations and validity period. It uses the same
    ''' year and Specified scheme and the same optional Timespan as Relation. Example: value "Mainz"
    ''' with lang "de", year=1850 and yearSpecified True writes value, lang and year attributes plus
    ''' any source child elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class [Property]
        
        ''' <summary>
        ''' Optional period for this value; Nothing leaves the value unbounded in time as far as
        ''' this object shows.
        ''' </summary>
        Private timespanField As Timespan
        
        ''' <summary>
        ''' Citations for this particular value; nullable, so Nothing entries are kept as nil
        ''' elements.
        ''' </summary>
        Private sourceField() As SourceRef
        
        ''' <summary>
        ''' Language of the value as an attribute; Nothing omits it.
        ''' </summary>
        Private langField As String
        
        ''' <summary>
        ''' The fact itself, always held as text whatever the kind of fact.
        ''' </summary>
        Private valueField As String
        
        ''' <summary>
        ''' Defaults to 0 and is written only when beginyearFieldSpecified is True.
        ''' </summary>
        Private beginyearField As Integer
        
        Private beginyearFieldSpecified As Boolean
        
        Private endyearField As Integer
        
        Private endyearFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written only when yearFieldSpecified is True.
        ''' </summary>
        Private yearField As Integer
        
        Private yearFieldSpecified As Boolean
        
        Public Property timespan() As Timespan
            Get
                Return Me.timespanField
            End Get
            Set
                Me.timespanField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("source", IsNullable:=true)>  _
        Public Property source() As SourceRef()
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property lang() As String
            Get
                Return Me.langField
            End Get
            Set
                Me.langField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute holding the fact's text; Nothing omits it, which leaves an element with only
        ''' years, language or sources.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated attribute "begin-year".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("begin-year")>  _
        Public Property beginyear() As Integer
            Get
                Return Me.beginyearField
            End Get
            Set
                Me.beginyearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with beginyear by name; set it True when assigning beginyear for output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beginyearSpecified() As Boolean
            Get
                Return Me.beginyearFieldSpecified
            End Get
            Set
                Me.beginyearFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated attribute "end-year".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("end-year")>  _
        Public Property endyear() As Integer
            Get
                Return Me.endyearField
            End Get
            Set
                Me.endyearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with endyear by name; False after reading when end-year was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property endyearSpecified() As Boolean
            Get
                Return Me.endyearFieldSpecified
            End Get
            Set
                Me.endyearFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single-year attribute; written only when yearSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property year() As Integer
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with year by name; test it before reading year from deserialized data.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property yearSpecified() As Boolean
            Get
                Return Me.yearFieldSpecified
            End Get
            Set
                Me.yearFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base of both record kinds, holding the attributes they share. XmlInclude registers source
    ''' and [object] as known subclasses, so when a member typed GovItem holds one of them, the
    ''' serializer writes an xsi:type naming the subclass and reads that back into the right class.
    ''' If either include is removed, serializing that subclass through a GovItem-typed member
    ''' throws InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([source])),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([object]))>  _
    Public Class GovItem
        
        ''' <summary>
        ''' String attribute; Nothing omits it, and its content is not interpreted here.
        ''' </summary>
        Private deprecatedField As String
        
        ''' <summary>
        ''' Identifier attribute of the record; Nothing omits it, and no format or uniqueness is
        ''' checked.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Written only when lastmodificationFieldSpecified is True; otherwise it holds Date's
        ''' default value.
        ''' </summary>
        Private lastmodificationField As Date
        
        Private lastmodificationFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property deprecated() As String
            Get
                Return Me.deprecatedField
            End Get
            Set
                Me.deprecatedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated attribute "last-modification"; the serializer writes a Date in
        ''' xsd:dateTime form and parses that form back.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("last-modification")>  _
        Public Property lastmodification() As Date
            Get
                Return Me.lastmodificationField
            End Get
            Set
                Me.lastmodificationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paired with lastmodification by name: False means no last-modification attribute was
        ''' read, so lastmodification holds the default Date and must not be shown as a real time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lastmodificationSpecified() As Boolean
            Get
                Return Me.lastmodificationFieldSpecified
            End Get
            Set
                Me.lastmodificationFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The second GovItem subclass, for records that describe or cite other records. It holds
    ''' title, author, subtitle, isbn and batchnumber as [Property] arrays, plus describes and
    ''' located-in relations and notes. Several element names match [object], but the two are
    ''' separate types, so which one is filled depends on the declared type or the xsi:type in the
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gov.genealogy.net/data")>  _
    Public Class source
        Inherits GovItem
        
        ''' <summary>
        ''' Same flat-array rules as in [object]: one element per entry, Nothing means none.
        ''' </summary>
        Private externalreferenceField() As [Property]
        
        Private urlField() As [Property]
        
        Private titleField() As [Property]
        
        Private authorField() As [Property]
        
        Private subtitleField() As [Property]
        
        Private isbnField() As [Property]
        
        Private batchnumberField() As [Property]
        
        ''' <summary>
        ''' Links from this source to the records it covers, each named by its ref.
        ''' </summary>
        Private describesField() As Relation
        
        Private locatedinField() As Relation
        
        Private noteField() As Note
        
        ''' <summary>
        ''' Maps the hyphenated element "external-reference"; not nullable, so Nothing entries are
        ''' dropped on write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("external-reference")>  _
        Public Property externalreference() As [Property]()
            Get
                Return Me.externalreferenceField
            End Get
            Set
                Me.externalreferenceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("url", IsNullable:=true)>  _
        Public Property url() As [Property]()
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable [Property] array, so a title can be listed more than once, for example once per
        ''' language.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("title", IsNullable:=true)>  _
        Public Property title() As [Property]()
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("author", IsNullable:=true)>  _
        Public Property author() As [Property]()
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("subtitle", IsNullable:=true)>  _
        Public Property subtitle() As [Property]()
            Get
                Return Me.subtitleField
            End Get
            Set
                Me.subtitleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as [Property] text; no check of the number's form is made here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("isbn", IsNullable:=true)>  _
        Public Property isbn() As [Property]()
            Get
                Return Me.isbnField
            End Get
            Set
                Me.isbnField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("batchnumber", IsNullable:=true)>  _
        Public Property batchnumber() As [Property]()
            Get
                Return Me.batchnumberField
            End Get
            Set
                Me.batchnumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nullable Relation array; Nothing entries round-trip as nil elements and must be skipped
        ''' by readers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("describes", IsNullable:=true)>  _
        Public Property describes() As Relation()
            Get
                Return Me.describesField
            End Get
            Set
                Me.describesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps the hyphenated element "located-in"; not nullable.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("located-in")>  _
        Public Property locatedin() As Relation()
            Get
                Return Me.locatedinField
            End Get
            Set
                Me.locatedinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("note", IsNullable:=true)>  _
        Public Property note() As Note()
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
    End Class
    
End Namespace


Namespace net.genealogy.gov
    
    ''' <summary>
    ''' Result of the asynchronous getParentObjectWithTypeAtDate call. The base class holds Error,
    ''' Cancelled and UserState, and results holds the reply values. Every CompletedEventArgs class
    ''' below has this same shape and differs only in the type that Result casts to, so a change to
    ''' one should be mirrored in the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getParentObjectWithTypeAtDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values from the call; only index 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create one. An exception of Nothing with
        ''' cancelled False marks a successful call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception and cancelled to the base is what lets RaiseExceptionIfNecessary
            ' report them later.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read-only: the reply is set once at construction and can only be read afterwards.
        ''' </summary>
        Public ReadOnly Property Result() As [object]()
            Get
                ' Runs before any access to results: it throws InvalidOperationException if the
                ' call was cancelled, or TargetInvocationException wrapping Error if the call
                ' failed, so a handler should check e.Error and e.Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Takes element 0 as an array of records. A Nothing entry returns Nothing, which
                ' callers must handle as well as an empty array, and an element of another type
                ' throws InvalidCastException.
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getChildObjects; Result casts element 0 to an [object] array after the
    ''' error check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getChildObjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                ' Same guard as above: reading Result on a failed or cancelled call throws instead
                ' of returning.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getNameAtDate; unlike most calls here, the reply is a single String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getNameAtDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns Nothing when the reply's first element is Nothing, so an empty reply is not an
        ''' error here.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to String works on a String or Nothing; any other type in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getObject; the reply is one record, not an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Yields a single [object], or Nothing when element 0 is Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As [object]
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object])
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchByBoundingBox; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchByBoundingBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchDescendantsByName; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchDescendantsByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getTypeDescription; the reply is a String array rather than records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTypeDescriptionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a String array; one String on its own would fail this cast.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchDescendantsByType; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchDescendantsByTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchByNameAndType; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchByNameAndTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchDescendantsByTypeAtDate; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchDescendantsByTypeAtDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for lookupObject; Result is an [object] array even though the name suggests
    ''' a single lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class lookupObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for listTopLevelObjects; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class listTopLevelObjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for checkObjectId; the reply is one String, returned as it stands without
    ''' interpretation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class checkObjectIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchByName; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchRelatedByName; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchRelatedByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getObjectByExternalId; the reply is one [object], or Nothing when
    ''' element 0 is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getObjectByExternalIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object])
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getSource; the reply is one source record rather than an [object].
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As source
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts to source, so a reply element holding an [object] instead throws
                ' InvalidCastException even though both derive from GovItem.
                Return CType(Me.results(0),source)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getPositions; Result is a Position array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPositionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Position()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Position())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for getRecordsForObject; Result is a source array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getRecordsForObjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As source()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),source())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for searchDescendantsByNameLanguage; Result is an [object] array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchDescendantsByNameLanguageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As [object]()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),[object]())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for the checkObjectId completion event: sender is the object raising it,
    ''' and e carries the String reply or the failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub checkObjectIdCompletedEventHandler(ByVal sender As Object, ByVal e As checkObjectIdCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for the getChildObjects completion event; read e.Error and e.Cancelled
    ''' before e.Result to avoid the exception Result throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getChildObjectsCompletedEventHandler(ByVal sender As Object, ByVal e As getChildObjectsCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for the getNameAtDate completion event; e.Result gives the String reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getNameAtDateCompletedEventHandler(ByVal sender As Object, ByVal e As getNameAtDateCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for the getObjectByExternalId completion event; e.Result gives one
    ''' [object] or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getObjectByExternalIdCompletedEventHandler(ByVal sender As Object, ByVal e As getObjectByExternalIdCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getParentObjectWithTypeAtDateCompletedEventHandler(ByVal sender As Object, ByVal e As getParentObjectWithTypeAtDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getObjectCompletedEventHandler(ByVal sender As Object, ByVal e As getObjectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchByBoundingBoxCompletedEventHandler(ByVal sender As Object, ByVal e As searchByBoundingBoxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchDescendantsByNameCompletedEventHandler(ByVal sender As Object, ByVal e As searchDescendantsByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getTypeDescriptionCompletedEventHandler(ByVal sender As Object, ByVal e As getTypeDescriptionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchDescendantsByTypeCompletedEventHandler(ByVal sender As Object, ByVal e As searchDescendantsByTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchByNameAndTypeCompletedEventHandler(ByVal sender As Object, ByVal e As searchByNameAndTypeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchDescendantsByTypeAtDateCompletedEventHandler(ByVal sender As Object, ByVal e As searchDescendantsByTypeAtDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub lookupObjectCompletedEventHandler(ByVal sender As Object, ByVal e As lookupObjectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub listTopLevelObjectsCompletedEventHandler(ByVal sender As Object, ByVal e As listTopLevelObjectsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchByNameCompletedEventHandler(ByVal sender As Object, ByVal e As searchByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchRelatedByNameCompletedEventHandler(ByVal sender As Object, ByVal e As searchRelatedByNameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getSourceCompletedEventHandler(ByVal sender As Object, ByVal e As getSourceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getPositionsCompletedEventHandler(ByVal sender As Object, ByVal e As getPositionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub getRecordsForObjectCompletedEventHandler(ByVal sender As Object, ByVal e As getRecordsForObjectCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub searchDescendantsByNameLanguageCompletedEventHandler(ByVal sender As Object, ByVal e As searchDescendantsByNameLanguageCompletedEventArgs)
    
End Namespace
