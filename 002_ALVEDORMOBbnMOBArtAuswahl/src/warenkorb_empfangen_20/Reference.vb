' Defines the XML-serializable header and detail types of an order document for
' System.Xml.Serialization.XmlSerializer. typeWarenkorb is the Warenkorb root, holding a
' typeWarenkorbInfo header and a typeOrder body. typeRohstoffanteil and typeRefItems are detail
' records placed inside order lines. Each class is a set of properties over private fields with no
' logic; the serializer drives all reading and writing through them, and optional value-typed
' elements are governed by ...Specified flags.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace warenkorb_empfangen_20
    
    ''' <summary>
    ''' Root of the document: XmlRoot gives the element name Warenkorb in the shared namespace, so
    ''' an XmlSerializer created for this type reads a whole document into it. WarenkorbInfo is
    ''' written before Order because the serializer follows declaration order, and either is omitted
    ''' while it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/"),  _
     System.Xml.Serialization.XmlRootAttribute("Warenkorb", Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/", IsNullable:=false)>  _
    Public Class typeWarenkorb
        
        ''' <summary>
        ''' Both child fields start as Nothing, so a new instance serializes as an empty root
        ''' element until they are assigned.
        ''' </summary>
        Private warenkorbInfoField As typeWarenkorbInfo
        
        Private orderField As typeOrder
        
        Public Property WarenkorbInfo() As typeWarenkorbInfo
            Get
                Return Me.warenkorbInfoField
            End Get
            Set
                Me.warenkorbInfoField = value
            End Set
        End Property
        
        Public Property Order() As typeOrder
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header with separate date and time elements plus RueckgabeKZ and Version codes; nothing in
    ''' the class checks or links these values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeWarenkorbInfo
        
        Private dateField As Date
        
        Private timeField As Date
        
        Private rueckgabeKZField As typeWarenkorbInfoRueckgabeKZ
        
        Private versionField As typeWarenkorbInfoVersion
        
        ''' <summary>
        ''' Only the calendar day is written, as xs:date. A time of day set on this value is
        ''' dropped: a value holding 14:30 on some day still writes just that day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property [Date]() As Date
            Get
                Return Me.dateField
            End Get
            Set
                Me.dateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the time of day is written, as xs:time. The day portion of this Date is not
        ''' serialized, so callers combining the two must take the day from Date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")>  _
        Public Property Time() As Date
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
        
        Public Property RueckgabeKZ() As typeWarenkorbInfoRueckgabeKZ
            Get
                Return Me.rueckgabeKZField
            End Get
            Set
                Me.rueckgabeKZField = value
            End Set
        End Property
        
        Public Property Version() As typeWarenkorbInfoVersion
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Optional detail record. Each of its seven value-typed properties has a paired Boolean
    ''' ...Specified property; the serializer writes an element only when that flag is True and sets
    ''' the flag when it reads the element. Value and flag are independent fields, so assigning
    ''' Basisnotierung = 3D without BasisnotierungSpecified = True leaves it out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeRohstoffanteil
        
        ''' <summary>
        ''' Backing fields start as defaults, zero values and False flags, so a new instance
        ''' serializes as an empty element until both values and flags are set.
        ''' </summary>
        Private rohstoffField As CodelisteRohstoffe
        
        Private rohstoffFieldSpecified As Boolean
        
        Private gewichtsanteilswertField As Decimal
        
        Private gewichtsanteilswertFieldSpecified As Boolean
        
        Private gewichtsanteilseinheitField As CodelisteMengeneinheit
        
        Private gewichtsanteilseinheitFieldSpecified As Boolean
        
        Private basiswertField As Decimal
        
        Private basiswertFieldSpecified As Boolean
        
        Private basiseinheitField As CodelisteMengeneinheit
        
        Private basiseinheitFieldSpecified As Boolean
        
        Private basisnotierungField As Decimal
        
        Private basisnotierungFieldSpecified As Boolean
        
        Private notierungAktuellField As Decimal
        
        Private notierungAktuellFieldSpecified As Boolean
        
        Public Property Rohstoff() As CodelisteRohstoffe
            Get
                Return Me.rohstoffField
            End Get
            Set
                Me.rohstoffField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the flag from becoming an element. The serializer links it to Rohstoff
        ''' only through the Specified suffix, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property RohstoffSpecified() As Boolean
            Get
                Return Me.rohstoffFieldSpecified
            End Get
            Set
                Me.rohstoffFieldSpecified = value
            End Set
        End Property
        
        Public Property Gewichtsanteilswert() As Decimal
            Get
                Return Me.gewichtsanteilswertField
            End Get
            Set
                Me.gewichtsanteilswertField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GewichtsanteilswertSpecified() As Boolean
            Get
                Return Me.gewichtsanteilswertFieldSpecified
            End Get
            Set
                Me.gewichtsanteilswertFieldSpecified = value
            End Set
        End Property
        
        Public Property Gewichtsanteilseinheit() As CodelisteMengeneinheit
            Get
                Return Me.gewichtsanteilseinheitField
            End Get
            Set
                Me.gewichtsanteilseinheitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GewichtsanteilseinheitSpecified() As Boolean
            Get
                Return Me.gewichtsanteilseinheitFieldSpecified
            End Get
            Set
                Me.gewichtsanteilseinheitFieldSpecified = value
            End Set
        End Property
        
        Public Property Basiswert() As Decimal
            Get
                Return Me.basiswertField
            End Get
            Set
                Me.basiswertField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BasiswertSpecified() As Boolean
            Get
                Return Me.basiswertFieldSpecified
            End Get
            Set
                Me.basiswertFieldSpecified = value
            End Set
        End Property
        
        Public Property Basiseinheit() As CodelisteMengeneinheit
            Get
                Return Me.basiseinheitField
            End Get
            Set
                Me.basiseinheitField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BasiseinheitSpecified() As Boolean
            Get
                Return Me.basiseinheitFieldSpecified
            End Get
            Set
                Me.basiseinheitFieldSpecified = value
            End Set
        End Property
        
        Public Property Basisnotierung() As Decimal
            Get
                Return Me.basisnotierungField
            End Get
            Set
                Me.basisnotierungField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BasisnotierungSpecified() As Boolean
            Get
                Return Me.basisnotierungFieldSpecified
            End Get
            Set
                Me.basisnotierungFieldSpecified = value
            End Set
        End Property
        
        Public Property NotierungAktuell() As Decimal
            Get
                Return Me.notierungAktuellField
            End Get
            Set
                Me.notierungAktuellField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NotierungAktuellSpecified() As Boolean
            Get
                Return Me.notierungAktuellFieldSpecified
            End Get
            Set
                Me.notierungAktuellFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Four independent lists of reference strings. Each array is flattened into repeated sibling
    ''' elements named Customer, CustomerSubNo, Supplier or SupplierSubNo directly under RefItems.
    ''' No index correspondence between the lists is enforced here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeRefItems
        
        Private customerField() As String
        
        Private customerSubNoField() As String
        
        Private supplierField() As String
        
        Private supplierSubNoField() As String
        
        ''' <summary>
        ''' One Customer element is written per entry, in array order. A Nothing array writes none,
        ''' so callers should test for Nothing before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Customer", DataType:="normalizedString")>  _
        Public Property Customer() As String()
            Get
                Return Me.customerField
            End Get
            Set
                Me.customerField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("CustomerSubNo", DataType:="normalizedString")>  _
        Public Property CustomerSubNo() As String()
            Get
                Return Me.customerSubNoField
            End Get
            Set
                Me.customerSubNoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Supplier and SupplierSubNo behave like the customer lists: entries are written in array
        ''' order, and a Nothing array produces no elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Supplier", DataType:="normalizedString")>  _
        Public Property Supplier() As String()
            Get
                Return Me.supplierField
            End Get
            Set
                Me.supplierField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("SupplierSubNo", DataType:="normalizedString")>  _
        Public Property SupplierSubNo() As String()
            Get
                Return Me.supplierSubNoField
            End Get
            Set
                Me.supplierSubNoField = value
            End Set
        End Property
    End Class
    
End Namespace
