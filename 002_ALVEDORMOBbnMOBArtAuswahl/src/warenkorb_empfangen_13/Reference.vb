' Maps an XML order document onto plain classes for System.Xml.Serialization.XmlSerializer.
' typeWarenkorb is the root, holding a typeWarenkorbInfo header and a typeOrder body. typeOrder
' nests order info, supplier, customer and delivery-place blocks and a repeated list of
' typeOrderItem lines, each with reference numbers, a QU unit and Rohstoffanteil entries. The
' classes hold no logic: each property reads or writes one private field, and the serializer walks
' the tree through those properties. Optional value-typed elements are governed by matching
' ...Specified flags, and every type here is bound to the same XML namespace.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace warenkorb_empfangen_13
    
    ''' <summary>
    ''' Root type: XmlRoot names the document element Warenkorb in the shared namespace, so an
    ''' XmlSerializer built for typeWarenkorb reads and writes whole documents with this type at the
    ''' top. The serializer writes the two children in declaration order, WarenkorbInfo before
    ''' Order, and omits either one while it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/"),  _
     System.Xml.Serialization.XmlRootAttribute("Warenkorb", Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/", IsNullable:=false)>  _
    Public Class typeWarenkorb
        
        ''' <summary>
        ''' Both child fields start as Nothing, so a freshly constructed typeWarenkorb serializes to
        ''' an empty Warenkorb element until callers assign a header and an order.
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
    ''' Header record, read and written as the WarenkorbInfo child of the root. Date and Time are
    ''' kept as two separate Date values because the schema splits them into an xs:date and an
    ''' xs:time element. A caller who needs a single moment has to combine the day from Date with
    ''' the clock time from Time. RueckgabeKZ and Version carry no ...Specified companion, and
    ''' nothing in this class checks or links the four values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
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
        ''' DataType date makes the serializer write only the calendar day and drop any time of day
        ''' held in the value, so assigning DateTime.Now here still produces just the day.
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
        ''' DataType time writes only the time-of-day portion of the value. The day part assigned
        ''' here is not carried into the XML and should not be relied on after reading.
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
    ''' Optional detail record, attached to an order line through typeOrderItem.Rohstoffanteil. Each
    ''' of its seven values is a value type that cannot be Nothing, so each is paired with a Boolean
    ''' ...Specified property. When writing, the serializer emits the element only if the flag is
    ''' True; when reading, it sets the flag to True for each element it finds. A value of 0 with
    ''' its flag False therefore means the element was absent, not that it was zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeRohstoffanteil
        
        Private rohstoffField As CodelisteRohstoffe
        
        ''' <summary>
        ''' Each ...FieldSpecified field is the backing store of the flag for the value declared
        ''' just above it. All of them start as False and the values as zero defaults, so a new
        ''' instance writes none of these elements.
        ''' </summary>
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
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer finds it only by the
        ''' convention of the property name plus Specified. For example, Basiswert = 2.5D with
        ''' BasiswertSpecified left False writes no Basiswert element at all, so code that fills
        ''' these values must set each matching flag too.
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
                ' Setting a value does not touch GewichtsanteilswertSpecified, because the two are
                ' independent fields. After deserialization it is the flag, not a non-zero value,
                ' that tells whether the element was present.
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
    ''' Reference-number lists for an order line. Each of the four arrays becomes zero or more
    ''' sibling elements with the given name directly under RefItems, with no wrapper element per
    ''' list. The arrays are independent: nothing here ties Customer(i) to CustomerSubNo(i), and
    ''' their lengths may differ, so any pairing by index is up to the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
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
        ''' Entries are written in array order, one Customer element each. Because the field starts
        ''' as Nothing, callers should test for Nothing before looping over it.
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
    
    ''' <summary>
    ''' One order line, repeated inside typeOrder.OrderItem. ItemChara, EAN, TechnClarification,
    ''' Fehlercode and Zuschlag have ...Specified flags and are written only when the flag is True.
    ''' Qty, OfferPrice, NetPrice, PriceBasis and VAT are Decimals with no flag, so they are always
    ''' written, as 0 when never assigned. The reference-typed members (ArtNo, QU, the text fields,
    ''' RefItems, Rohstoffanteil) are omitted while they are Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrderItem
        
        Private itemCharaField As typeOrderItemItemChara
        
        Private itemCharaFieldSpecified As Boolean
        
        Private refItemsField As typeRefItems
        
        Private eANField As Decimal
        
        Private eANFieldSpecified As Boolean
        
        Private artNoField As String
        
        ''' <summary>
        ''' There is no Qty flag. A line built without setting Qty serializes a Qty of 0, and a
        ''' document missing the element also reads back as 0, so the two cases cannot be told apart
        ''' here.
        ''' </summary>
        Private qtyField As Decimal
        
        Private quField As typeOrderItemQU
        
        Private kurztextField As String
        
        Private langtextField As String
        
        ''' <summary>
        ''' OfferPrice, NetPrice, PriceBasis and VAT are plain stored values: no calculation links
        ''' them, so NetPrice is not derived from OfferPrice here. Decimal keeps the scale of the
        ''' XML text, so 12.50 reads back and writes out as 12.50.
        ''' </summary>
        Private offerPriceField As Decimal
        
        Private netPriceField As Decimal
        
        Private priceBasisField As Decimal
        
        Private vATField As Decimal
        
        Private technClarificationField As tgYesNo
        
        Private technClarificationFieldSpecified As Boolean
        
        Private hinweisField As String
        
        ''' <summary>
        ''' Fehlercode and Fehlertext are stored independently. Setting Fehlertext does not raise
        ''' FehlercodeSpecified, so a code is written only when that flag is set explicitly.
        ''' </summary>
        Private fehlercodeField As CodelisteFehlercode
        
        Private fehlercodeFieldSpecified As Boolean
        
        Private fehlertextField As String
        
        Private zuschlagField As Decimal
        
        Private zuschlagFieldSpecified As Boolean
        
        ''' <summary>
        ''' Rohstoffanteil entries belong to this line only; a Nothing array writes none of them.
        ''' </summary>
        Private rohstoffanteilField() As typeRohstoffanteil
        
        Public Property ItemChara() As typeOrderItemItemChara
            Get
                Return Me.itemCharaField
            End Get
            Set
                Me.itemCharaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemCharaSpecified() As Boolean
            Get
                Return Me.itemCharaFieldSpecified
            End Get
            Set
                Me.itemCharaFieldSpecified = value
            End Set
        End Property
        
        Public Property RefItems() As typeRefItems
            Get
                Return Me.refItemsField
            End Get
            Set
                Me.refItemsField = value
            End Set
        End Property
        
        Public Property EAN() As Decimal
            Get
                Return Me.eANField
            End Get
            Set
                Me.eANField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EANSpecified() As Boolean
            Get
                Return Me.eANFieldSpecified
            End Get
            Set
                Me.eANFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as a string, so the serializer does no numeric parsing of the article number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property ArtNo() As String
            Get
                Return Me.artNoField
            End Get
            Set
                Me.artNoField = value
            End Set
        End Property
        
        Public Property Qty() As Decimal
            Get
                Return Me.qtyField
            End Get
            Set
                Me.qtyField = value
            End Set
        End Property
        
        Public Property QU() As typeOrderItemQU
            Get
                Return Me.quField
            End Get
            Set
                Me.quField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Kurztext() As String
            Get
                Return Me.kurztextField
            End Get
            Set
                Me.kurztextField = value
            End Set
        End Property
        
        Public Property Langtext() As String
            Get
                Return Me.langtextField
            End Get
            Set
                Me.langtextField = value
            End Set
        End Property
        
        Public Property OfferPrice() As Decimal
            Get
                Return Me.offerPriceField
            End Get
            Set
                Me.offerPriceField = value
            End Set
        End Property
        
        Public Property NetPrice() As Decimal
            Get
                Return Me.netPriceField
            End Get
            Set
                Me.netPriceField = value
            End Set
        End Property
        
        Public Property PriceBasis() As Decimal
            Get
                Return Me.priceBasisField
            End Get
            Set
                Me.priceBasisField = value
            End Set
        End Property
        
        Public Property VAT() As Decimal
            Get
                Return Me.vATField
            End Get
            Set
                Me.vATField = value
            End Set
        End Property
        
        Public Property TechnClarification() As tgYesNo
            Get
                Return Me.technClarificationField
            End Get
            Set
                Me.technClarificationField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TechnClarificationSpecified() As Boolean
            Get
                Return Me.technClarificationFieldSpecified
            End Get
            Set
                Me.technClarificationFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Hinweis() As String
            Get
                Return Me.hinweisField
            End Get
            Set
                Me.hinweisField = value
            End Set
        End Property
        
        Public Property Fehlercode() As CodelisteFehlercode
            Get
                Return Me.fehlercodeField
            End Get
            Set
                Me.fehlercodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property FehlercodeSpecified() As Boolean
            Get
                Return Me.fehlercodeFieldSpecified
            End Get
            Set
                Me.fehlercodeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Fehlertext() As String
            Get
                Return Me.fehlertextField
            End Get
            Set
                Me.fehlertextField = value
            End Set
        End Property
        
        Public Property Zuschlag() As Decimal
            Get
                Return Me.zuschlagField
            End Get
            Set
                Me.zuschlagField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ZuschlagSpecified() As Boolean
            Get
                Return Me.zuschlagFieldSpecified
            End Get
            Set
                Me.zuschlagFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each array entry becomes its own Rohstoffanteil element directly inside OrderItem, in
        ''' array order. No wrapping element is written or expected around the group.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Rohstoffanteil")>  _
        Public Property Rohstoffanteil() As typeRohstoffanteil()
            Get
                Return Me.rohstoffanteilField
            End Get
            Set
                Me.rohstoffanteilField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Anonymous type: the schema defines QU's content inline, so this class has no named XML type
    ''' of its own and exists only to carry the element's text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrderItemQU
        
        Private valueField As String
        
        ''' <summary>
        ''' XmlText maps Value to the text content of the QU element rather than to a child element.
        ''' Value = "abc" is written as a QU element whose text is abc.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Delivery-place block: an IDNo string plus a typeAddress. typeCustomerInfo and
    ''' typeSupplierInfo have the same two members and share typeAddress, so a change to typeAddress
    ''' alters the XML of all three blocks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeDeliveryPlaceInfo
        
        Private iDNoField As String
        
        Private addressField As typeAddress
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set
                Me.iDNoField = value
            End Set
        End Property
        
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flat address record whose thirteen members are all strings, typed normalizedString in the
    ''' schema; any member left as Nothing is omitted. The serializer writes them in declaration
    ''' order, Name1 through Email, so inserting or moving a property changes the output sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeAddress
        
        Private name1Field As String
        
        Private name2Field As String
        
        Private name3Field As String
        
        Private name4Field As String
        
        Private streetField As String
        
        Private pCodeField As String
        
        Private cityField As String
        
        Private countryField As String
        
        Private iLNField As String
        
        Private contactField As String
        
        Private phoneField As String
        
        Private faxField As String
        
        Private emailField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name1() As String
            Get
                Return Me.name1Field
            End Get
            Set
                Me.name1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name2() As String
            Get
                Return Me.name2Field
            End Get
            Set
                Me.name2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name3() As String
            Get
                Return Me.name3Field
            End Get
            Set
                Me.name3Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name4() As String
            Get
                Return Me.name4Field
            End Get
            Set
                Me.name4Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property PCode() As String
            Get
                Return Me.pCodeField
            End Get
            Set
                Me.pCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property ILN() As String
            Get
                Return Me.iLNField
            End Get
            Set
                Me.iLNField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Contact() As String
            Get
                Return Me.contactField
            End Get
            Set
                Me.contactField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Customer block under typeOrder.CustomerInfo; IDNo and Address are each written only when not
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeCustomerInfo
        
        Private iDNoField As String
        
        Private addressField As typeAddress
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set
                Me.iDNoField = value
            End Set
        End Property
        
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Supplier block under typeOrder.SupplierInfo, with the same shape and Nothing handling as the
    ''' customer and delivery-place blocks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeSupplierInfo
        
        Private iDNoField As String
        
        Private addressField As typeAddress
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set
                Me.iDNoField = value
            End Set
        End Property
        
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Order header fields. Besides plain strings, it holds a choice group for delivery timing. The
    ''' Items array carries the values, and the parallel ItemsElementName array says, position by
    ''' position, which element name each value is written under.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrderInfo
        
        Private inquiryNoField As String
        
        Private offerNoField As String
        
        Private partNoField As String
        
        Private orderConfNoField As String
        
        ''' <summary>
        ''' itemsField and itemsElementNameField must stay the same length and in step, since index
        ''' i of one describes index i of the other.
        ''' </summary>
        Private itemsField() As Object
        
        Private itemsElementNameField() As ItemsChoiceType
        
        Private modeOfShipmentField As typeOrderInfoModeOfShipment
        
        ''' <summary>
        ''' Cur, ZusatzText and Kommission are free strings; no format or code check happens in this
        ''' class.
        ''' </summary>
        Private curField As String
        
        Private zusatzTextField As String
        
        Private kommissionField As String
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property InquiryNo() As String
            Get
                Return Me.inquiryNoField
            End Get
            Set
                Me.inquiryNoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property OfferNo() As String
            Get
                Return Me.offerNoField
            End Get
            Set
                Me.offerNoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property PartNo() As String
            Get
                Return Me.partNoField
            End Get
            Set
                Me.partNoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property OrderConfNo() As String
            Get
                Return Me.orderConfNoField
            End Get
            Set
                Me.orderConfNoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Choice mapping: a Date value may appear as DeliveryDate, and a String as DeliveryWeek or
        ''' DeliveryYear. XmlChoiceIdentifier points at ItemsElementName to pick the name, so each
        ''' value's type must match the name chosen for it. For example, Items = {"12", "3"} with
        ''' ItemsElementName = {ItemsChoiceType.DeliveryWeek, ItemsChoiceType.DeliveryYear} writes a
        ''' DeliveryWeek of 12 followed by a DeliveryYear of 3. Week and year are held as strings,
        ''' so no integer range check happens here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("DeliveryDate", GetType(Date), DataType:="date"),  _
         System.Xml.Serialization.XmlElementAttribute("DeliveryWeek", GetType(String), DataType:="positiveInteger"),  _
         System.Xml.Serialization.XmlElementAttribute("DeliveryYear", GetType(String), DataType:="integer"),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this array out of the XML; it only steers Items. On reading, the
        ''' serializer fills it with the name of each element it found, so callers inspect it to
        ''' learn whether Items(i) is a date, a week or a year.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        Public Property ModeOfShipment() As typeOrderInfoModeOfShipment
            Get
                Return Me.modeOfShipmentField
            End Get
            Set
                Me.modeOfShipmentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Cur() As String
            Get
                Return Me.curField
            End Get
            Set
                Me.curField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property ZusatzText() As String
            Get
                Return Me.zusatzTextField
            End Get
            Set
                Me.zusatzTextField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Kommission() As String
            Get
                Return Me.kommissionField
            End Get
            Set
                Me.kommissionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Body of the document under Order: four single header blocks followed by the order lines,
    ''' written in that declaration order. Each block is Nothing until assigned and is omitted while
    ''' it stays Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrder
        
        Private orderInfoField As typeOrderInfo
        
        Private supplierInfoField As typeSupplierInfo
        
        Private customerInfoField As typeCustomerInfo
        
        Private deliveryPlaceInfoField As typeDeliveryPlaceInfo
        
        ''' <summary>
        ''' Backing field for OrderItem. The array is stored exactly as assigned, with no copy or
        ''' resize in this class.
        ''' </summary>
        Private orderItemField() As typeOrderItem
        
        Public Property OrderInfo() As typeOrderInfo
            Get
                Return Me.orderInfoField
            End Get
            Set
                Me.orderInfoField = value
            End Set
        End Property
        
        Public Property SupplierInfo() As typeSupplierInfo
            Get
                Return Me.supplierInfoField
            End Get
            Set
                Me.supplierInfoField = value
            End Set
        End Property
        
        Public Property CustomerInfo() As typeCustomerInfo
            Get
                Return Me.customerInfoField
            End Get
            Set
                Me.customerInfoField = value
            End Set
        End Property
        
        Public Property DeliveryPlaceInfo() As typeDeliveryPlaceInfo
            Get
                Return Me.deliveryPlaceInfoField
            End Get
            Set
                Me.deliveryPlaceInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' OrderItem entries are written as repeated OrderItem siblings directly inside Order, in
        ''' array order; a Nothing array writes no lines.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("OrderItem")>  _
        Public Property OrderItem() As typeOrderItem()
            Get
                Return Me.orderItemField
            End Get
            Set
                Me.orderItemField = value
            End Set
        End Property
    End Class
    
End Namespace
