' Maps the Warenkorb order XML to objects for XmlSerializer in the warenkorb_empfangen_20
' namespace. typeOrder holds one typeOrderInfo and supplier, customer and delivery-place blocks,
' plus an array of typeOrderItem lines; each of those info blocks holds a typeAddress. Every
' property only reads or writes its private field, so nothing is checked, converted or computed.
' Value-type members that may be absent come with an XmlIgnore'd Specified flag: the serializer
' sets the flag when it reads the element and checks it before writing. Child elements are written
' in the order the members are declared, so reordering properties changes the XML sequence.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace warenkorb_empfangen_20

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrderItem

        ''' <summary>
        ''' Holds the ItemChara value of an order line. Whether the element appears is decided by
        ''' itemCharaFieldSpecified, not by this value, so assigning ItemChara alone never puts it
        ''' into the output.
        ''' </summary>
        Private itemCharaField As typeOrderItemItemChara

        ''' <summary>
        ''' Presence flag for ItemChara. It starts False and the serializer sets it to True when the
        ''' element is read. Code that fills ItemChara must set it to True as well, or ItemChara is
        ''' skipped when writing.
        ''' </summary>
        Private itemCharaFieldSpecified As Boolean

        Private refItemsField As typeRefItems

        ''' <summary>
        ''' EAN is held as Decimal, so a 13-digit code fits without rounding, but leading zeros are
        ''' lost: the text 0012345678905 reads in as 12345678905 and is written back with eleven
        ''' digits. Code that needs a fixed width must pad the number itself.
        ''' </summary>
        Private eANField As Decimal

        Private eANFieldSpecified As Boolean

        Private artNoField As String

        ''' <summary>
        ''' Qty has no Specified partner, so a Qty element is always written. An order line built in
        ''' code without assigning Qty goes out with 0, and a line read without Qty also shows 0.
        ''' </summary>
        Private qtyField As Decimal

        ''' <summary>
        ''' When this is Nothing, the QU element is left out on writing. A line read without QU
        ''' keeps it Nothing, so callers must test it before reading QU.Value.
        ''' </summary>
        Private quField As typeOrderItemQU

        Private kurztextField As String

        Private langtextField As String

        ''' <summary>
        ''' OfferPrice, NetPrice, PriceBasis and VAT have no Specified flags in this class. Each is
        ''' therefore always serialized and reads as 0 when its element was missing, so a 0 cannot
        ''' be told apart from an absent price.
        ''' </summary>
        Private offerPriceField As Decimal

        Private netPriceField As Decimal

        Private priceBasisField As Decimal

        Private vATField As Decimal

        ''' <summary>
        ''' Written only while technClarificationFieldSpecified is True, so lines that never set it
        ''' do not carry the enum's default value into the output.
        ''' </summary>
        Private technClarificationField As tgYesNo

        Private technClarificationFieldSpecified As Boolean

        Private hinweisField As String

        ''' <summary>
        ''' Fehlercode is typed as the XML integer type but kept as a String, so it is read and
        ''' written as text of any length. Callers must parse it themselves, for example with
        ''' Integer.TryParse, before comparing it numerically.
        ''' </summary>
        Private fehlercodeField As String

        Private fehlertextField As String

        ''' <summary>
        ''' Paired with zuschlagFieldSpecified. A line read without Zuschlag gives 0 with the flag
        ''' False, while an explicit 0 in the input gives 0 with the flag True. The flag, not the
        ''' number, tells whether a value was sent.
        ''' </summary>
        Private zuschlagField As Decimal

        Private zuschlagFieldSpecified As Boolean

        ''' <summary>
        ''' Backing array for repeated Rohstoffanteil elements that sit directly inside the order
        ''' line with no wrapper element. When it is Nothing, no such element is written. If the
        ''' input has no such element, expect Nothing rather than an empty array.
        ''' </summary>
        Private rohstoffanteilField() As typeRohstoffanteil

        ''' <summary>
        ''' Together with diversFieldSpecified, this gives three states in the XML: element absent
        ''' (flag False), false, or true.
        ''' </summary>
        Private diversField As Boolean

        Private diversFieldSpecified As Boolean

        '''<remarks/>
        Public Property ItemChara() As typeOrderItemItemChara
            Get
                Return Me.itemCharaField
            End Get
            Set(ByVal value As typeOrderItemItemChara)
                Me.itemCharaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemCharaSpecified() As Boolean
            Get
                Return Me.itemCharaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.itemCharaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property RefItems() As typeRefItems
            Get
                Return Me.refItemsField
            End Get
            Set(ByVal value As typeRefItems)
                Me.refItemsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EAN() As Decimal
            Get
                Return Me.eANField
            End Get
            Set(ByVal value As Decimal)
                Me.eANField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EANSpecified() As Boolean
            Get
                Return Me.eANFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' With this flag False, even a nonzero EAN is dropped on writing. For example, EAN
                ' = 12345678905 with EANSpecified = False produces no EAN element.
                Me.eANFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property ArtNo() As String
            Get
                Return Me.artNoField
            End Get
            Set(ByVal value As String)
                Me.artNoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Qty() As Decimal
            Get
                Return Me.qtyField
            End Get
            Set(ByVal value As Decimal)
                ' Stored exactly as given, including fractional or negative values such as 2.5 or
                ' -1. No range is enforced here, and the unit travels separately in QU.
                Me.qtyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property QU() As typeOrderItemQU
            Get
                Return Me.quField
            End Get
            Set(ByVal value As typeOrderItemQU)
                Me.quField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Kurztext() As String
            Get
                Return Me.kurztextField
            End Get
            Set(ByVal value As String)
                Me.kurztextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Langtext() As String
            Get
                Return Me.langtextField
            End Get
            Set(ByVal value As String)
                Me.langtextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OfferPrice() As Decimal
            Get
                Return Me.offerPriceField
            End Get
            Set(ByVal value As Decimal)
                Me.offerPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NetPrice() As Decimal
            Get
                Return Me.netPriceField
            End Get
            Set(ByVal value As Decimal)
                Me.netPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PriceBasis() As Decimal
            Get
                Return Me.priceBasisField
            End Get
            Set(ByVal value As Decimal)
                Me.priceBasisField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VAT() As Decimal
            Get
                Return Me.vATField
            End Get
            Set(ByVal value As Decimal)
                Me.vATField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TechnClarification() As tgYesNo
            Get
                Return Me.technClarificationField
            End Get
            Set(ByVal value As tgYesNo)
                Me.technClarificationField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property TechnClarificationSpecified() As Boolean
            Get
                Return Me.technClarificationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.technClarificationFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Hinweis() As String
            Get
                Return Me.hinweisField
            End Get
            Set(ByVal value As String)
                Me.hinweisField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
        Public Property Fehlercode() As String
            Get
                Return Me.fehlercodeField
            End Get
            Set(ByVal value As String)
                ' The setter makes no check, so the caller must pass integer text such as "17".
                Me.fehlercodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Fehlertext() As String
            Get
                Return Me.fehlertextField
            End Get
            Set(ByVal value As String)
                Me.fehlertextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Zuschlag() As Decimal
            Get
                Return Me.zuschlagField
            End Get
            Set(ByVal value As Decimal)
                Me.zuschlagField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ZuschlagSpecified() As Boolean
            Get
                Return Me.zuschlagFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Setting Zuschlag = 3.5 without this flag writes nothing. With both set, one
                ' Zuschlag element carrying 3.5 is written.
                Me.zuschlagFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Rohstoffanteil")> _
        Public Property Rohstoffanteil() As typeRohstoffanteil()
            Get
                Return Me.rohstoffanteilField
            End Get
            Set(ByVal value As typeRohstoffanteil())
                ' The caller's array reference is stored as is, so later changes to that array's
                ' elements show up in this order line.
                Me.rohstoffanteilField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Divers() As Boolean
            Get
                Return Me.diversField
            End Get
            Set(ByVal value As Boolean)
                Me.diversField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DiversSpecified() As Boolean
            Get
                Return Me.diversFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Must be True for Divers to be written, even when Divers itself is True. Reading
                ' a document that contains a Divers element sets it to True.
                Me.diversFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrderItemQU

        ''' <summary>
        ''' AnonymousType:=True marks QU's type as defined inline in the schema, so it has no named
        ''' XML type of its own.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                ' XmlText places this string directly between the QU tags instead of in a child
                ' element. While the QU object exists, a Nothing value still yields an empty QU
                ' element.
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeDeliveryPlaceInfo

        ''' <summary>
        ''' The delivery place's identifier is kept as text, so leading zeros and letters survive.
        ''' It is independent of Address, and when it is Nothing the IDNo element is omitted.
        ''' </summary>
        Private iDNoField As String

        ''' <summary>
        ''' The same typeAddress class serves the delivery-place, customer and supplier blocks, so
        ''' any change to typeAddress alters all three blocks in the XML.
        ''' </summary>
        Private addressField As typeAddress

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set(ByVal value As String)
                Me.iDNoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set(ByVal value As typeAddress)
                Me.addressField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeAddress

        ''' <summary>
        ''' Name1 to Name4 are separate optional elements. Each one that is Nothing is left out on
        ''' writing, so readers must not assume all four are filled.
        ''' </summary>
        Private name1Field As String

        Private name2Field As String

        Private name3Field As String

        Private name4Field As String

        Private streetField As String

        ''' <summary>
        ''' Kept as a String, so a postal code with leading zeros such as 01234 is read and written
        ''' unchanged.
        ''' </summary>
        Private pCodeField As String

        Private cityField As String

        Private countryField As String

        ''' <summary>
        ''' ILN is kept as text, unlike EAN on order lines, so all its digits, including leading
        ''' zeros, pass through untouched.
        ''' </summary>
        Private iLNField As String

        Private contactField As String

        Private phoneField As String

        Private faxField As String

        Private emailField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Name1() As String
            Get
                Return Me.name1Field
            End Get
            Set(ByVal value As String)
                Me.name1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Name2() As String
            Get
                Return Me.name2Field
            End Get
            Set(ByVal value As String)
                Me.name2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Name3() As String
            Get
                Return Me.name3Field
            End Get
            Set(ByVal value As String)
                Me.name3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Name4() As String
            Get
                Return Me.name4Field
            End Get
            Set(ByVal value As String)
                Me.name4Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set(ByVal value As String)
                Me.streetField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property PCode() As String
            Get
                Return Me.pCodeField
            End Get
            Set(ByVal value As String)
                Me.pCodeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set(ByVal value As String)
                Me.cityField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set(ByVal value As String)
                Me.countryField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property ILN() As String
            Get
                Return Me.iLNField
            End Get
            Set(ByVal value As String)
                Me.iLNField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Contact() As String
            Get
                Return Me.contactField
            End Get
            Set(ByVal value As String)
                Me.contactField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set(ByVal value As String)
                Me.phoneField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set(ByVal value As String)
                Me.faxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set(ByVal value As String)
                Me.emailField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeCustomerInfo

        ''' <summary>
        ''' Has the same two-member shape as typeDeliveryPlaceInfo and typeSupplierInfo, but the
        ''' three are distinct classes. An instance of one cannot be assigned where another is
        ''' expected, so copying between them is done member by member.
        ''' </summary>
        Private iDNoField As String

        Private addressField As typeAddress

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set(ByVal value As String)
                Me.iDNoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set(ByVal value As typeAddress)
                Me.addressField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeSupplierInfo

        Private iDNoField As String

        Private addressField As typeAddress

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set(ByVal value As String)
                Me.iDNoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set(ByVal value As typeAddress)
                Me.addressField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrderInfo

        ''' <summary>
        ''' The order's reference numbers are all normalizedString text. Each one that is Nothing is
        ''' simply not written, and no format is checked.
        ''' </summary>
        Private inquiryNoField As String

        Private offerNoField As String

        Private partNoField As String

        Private orderConfNoField As String

        ''' <summary>
        ''' Holds the values of the DeliveryDate / DeliveryWeek / DeliveryYear choice: a Date for
        ''' DeliveryDate, a String for the other two. The element name of Items(i) comes from
        ''' itemsElementNameField(i), so both arrays must have the same length and matching order.
        ''' For example, a week number held as the String "12" needs the entry naming DeliveryWeek
        ''' at the same index.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' Runs parallel to itemsField and is never written as an element itself because of
        ''' XmlIgnore. The serializer fills it while reading and reads it while writing to choose
        ''' each element's name.
        ''' </summary>
        Private itemsElementNameField() As ItemsChoiceType

        Private modeOfShipmentField As typeOrderInfoModeOfShipment

        Private curField As String

        Private zusatzTextField As String

        Private kommissionField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property InquiryNo() As String
            Get
                Return Me.inquiryNoField
            End Get
            Set(ByVal value As String)
                Me.inquiryNoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property OfferNo() As String
            Get
                Return Me.offerNoField
            End Get
            Set(ByVal value As String)
                Me.offerNoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property PartNo() As String
            Get
                Return Me.partNoField
            End Get
            Set(ByVal value As String)
                Me.partNoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property OrderConfNo() As String
            Get
                Return Me.orderConfNoField
            End Get
            Set(ByVal value As String)
                Me.orderConfNoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("DeliveryDate", GetType(Date), DataType:="date"), _
         System.Xml.Serialization.XmlElementAttribute("DeliveryWeek", GetType(String), DataType:="positiveInteger"), _
         System.Xml.Serialization.XmlElementAttribute("DeliveryYear", GetType(String), DataType:="integer"), _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
        Public Property Items() As Object()
            Get
                ' Under Option Strict On each entry comes back as Object and needs an explicit
                ' cast. DirectCast(Items(0), Date) works only when ItemsElementName(0) names
                ' DeliveryDate; on a week String it throws InvalidCastException.
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                Me.itemsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"), _
         System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set(ByVal value As ItemsChoiceType())
                ' Replace this array together with Items. Assigning only one of them leaves the
                ' indexes out of step, so values would be paired with the wrong element names.
                Me.itemsElementNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ModeOfShipment() As typeOrderInfoModeOfShipment
            Get
                Return Me.modeOfShipmentField
            End Get
            Set(ByVal value As typeOrderInfoModeOfShipment)
                Me.modeOfShipmentField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Cur() As String
            Get
                Return Me.curField
            End Get
            Set(ByVal value As String)
                Me.curField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property ZusatzText() As String
            Get
                Return Me.zusatzTextField
            End Get
            Set(ByVal value As String)
                Me.zusatzTextField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property Kommission() As String
            Get
                Return Me.kommissionField
            End Get
            Set(ByVal value As String)
                Me.kommissionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrder

        ''' <summary>
        ''' Top-level parts of an order. Each reference that is Nothing is omitted on writing, and a
        ''' part missing from the input stays Nothing, so readers must test each one before use.
        ''' </summary>
        Private orderInfoField As typeOrderInfo

        Private supplierInfoField As typeSupplierInfo

        Private customerInfoField As typeCustomerInfo

        Private deliveryPlaceInfoField As typeDeliveryPlaceInfo

        ''' <summary>
        ''' Order lines are written as repeated OrderItem elements directly under the order, in
        ''' array order. typeOrderItem has no position member, so the array index is the only line
        ''' sequence the code keeps.
        ''' </summary>
        Private orderItemField() As typeOrderItem

        '''<remarks/>
        Public Property OrderInfo() As typeOrderInfo
            Get
                Return Me.orderInfoField
            End Get
            Set(ByVal value As typeOrderInfo)
                Me.orderInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SupplierInfo() As typeSupplierInfo
            Get
                Return Me.supplierInfoField
            End Get
            Set(ByVal value As typeSupplierInfo)
                Me.supplierInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustomerInfo() As typeCustomerInfo
            Get
                Return Me.customerInfoField
            End Get
            Set(ByVal value As typeCustomerInfo)
                Me.customerInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DeliveryPlaceInfo() As typeDeliveryPlaceInfo
            Get
                Return Me.deliveryPlaceInfoField
            End Get
            Set(ByVal value As typeDeliveryPlaceInfo)
                Me.deliveryPlaceInfoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("OrderItem")> _
        Public Property OrderItem() As typeOrderItem()
            Get
                Return Me.orderItemField
            End Get
            Set(ByVal value As typeOrderItem())
                ' Assigning replaces the whole set of lines and keeps the caller's array by
                ' reference. To add a line, copy into a larger array and assign that array back.
                Me.orderItemField = value
            End Set
        End Property
    End Class

End Namespace
