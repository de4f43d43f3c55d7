' Maps the Warenkorb XML to objects for XmlSerializer in the warenkorb_empfangen_25 namespace.
' typeWarenkorb is the root and holds a typeWarenkorbInfo header (date, time, RueckgabeKZ,
' Version) next to the order. Order lines of typeOrderItem reference typeRefItems and arrays of
' typeRohstoffanteil. Properties only pass values to and from their private fields. Optional
' value-type members have XmlIgnore'd Specified flags that decide whether they are written and
' record whether they were read. A document is read by building an XmlSerializer for typeWarenkorb
' and deserializing into it.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace warenkorb_empfangen_25

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/"), _
     System.Xml.Serialization.XmlRootAttribute("Warenkorb", [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/", IsNullable:=False)> _
    Partial Public Class typeWarenkorb

        ''' <summary>
        ''' Header part of the document; when the input has no WarenkorbInfo element it stays
        ''' Nothing.
        ''' </summary>
        Private warenkorbInfoField As typeWarenkorbInfo

        ''' <summary>
        ''' The order content; Nothing when no Order element was read, and omitted on writing when
        ''' left Nothing.
        ''' </summary>
        Private orderField As typeOrder

        '''<remarks/>
        Public Property WarenkorbInfo() As typeWarenkorbInfo
            Get
                ' XmlRoot on this class makes a serializer built for typeWarenkorb read and write
                ' a Warenkorb root element. Because IsNullable is False, a Nothing root is never
                ' marked with xsi:nil.
                Return Me.warenkorbInfoField
            End Get
            Set(ByVal value As typeWarenkorbInfo)
                Me.warenkorbInfoField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Order() As typeOrder
            Get
                Return Me.orderField
            End Get
            Set(ByVal value As typeOrder)
                Me.orderField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeWarenkorbInfo

        ''' <summary>
        ''' DataType date maps only the calendar day, so any time of day stored in this Date is
        ''' dropped on writing.
        ''' </summary>
        Private dateField As Date

        ''' <summary>
        ''' DataType time maps only the time of day, so the date part of this value carries nothing
        ''' from the XML. A full timestamp is rebuilt as [Date].Date.Add(Time.TimeOfDay).
        ''' </summary>
        Private timeField As Date

        Private rueckgabeKZField As typeWarenkorbInfoRueckgabeKZ

        Private versionField As typeWarenkorbInfoVersion

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property [Date]() As Date
            Get
                ' The brackets escape the property name because Date is a Visual Basic keyword;
                ' member access such as info.Date needs no brackets.
                Return Me.dateField
            End Get
            Set(ByVal value As Date)
                Me.dateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="time")> _
        Public Property Time() As Date
            Get
                Return Me.timeField
            End Get
            Set(ByVal value As Date)
                Me.timeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RueckgabeKZ() As typeWarenkorbInfoRueckgabeKZ
            Get
                Return Me.rueckgabeKZField
            End Get
            Set(ByVal value As typeWarenkorbInfoRueckgabeKZ)
                Me.rueckgabeKZField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Version() As typeWarenkorbInfoVersion
            Get
                Return Me.versionField
            End Get
            Set(ByVal value As typeWarenkorbInfoVersion)
                Me.versionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeRohstoffanteil

        ''' <summary>
        ''' Every value in this class has its own Specified flag, so an entry can carry any subset
        ''' of its seven values, from none to all. Each flag must be set to True next to its value
        ''' for that value to be written.
        ''' </summary>
        Private rohstoffField As CodelisteRohstoffe

        Private rohstoffFieldSpecified As Boolean

        ''' <summary>
        ''' Gewichtsanteilswert and Gewichtsanteilseinheit are separate elements with separate
        ''' flags, so the pair can be written half-filled. For example, 12.5 with
        ''' GewichtsanteilseinheitSpecified False writes only the number.
        ''' </summary>
        Private gewichtsanteilswertField As Decimal

        Private gewichtsanteilswertFieldSpecified As Boolean

        ''' <summary>
        ''' The same CodelisteMengeneinheit type serves here and in Basiseinheit, so the two units
        ''' can be compared directly.
        ''' </summary>
        Private gewichtsanteilseinheitField As CodelisteMengeneinheit

        Private gewichtsanteilseinheitFieldSpecified As Boolean

        Private basiswertField As Decimal

        Private basiswertFieldSpecified As Boolean

        Private basiseinheitField As CodelisteMengeneinheit

        Private basiseinheitFieldSpecified As Boolean

        ''' <summary>
        ''' Basisnotierung and NotierungAktuell are independent Decimal values; nothing in this
        ''' class relates them or computes one from the other.
        ''' </summary>
        Private basisnotierungField As Decimal

        Private basisnotierungFieldSpecified As Boolean

        Private notierungAktuellField As Decimal

        Private notierungAktuellFieldSpecified As Boolean

        '''<remarks/>
        Public Property Rohstoff() As CodelisteRohstoffe
            Get
                Return Me.rohstoffField
            End Get
            Set(ByVal value As CodelisteRohstoffe)
                Me.rohstoffField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property RohstoffSpecified() As Boolean
            Get
                Return Me.rohstoffFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Reading sets this to True only when a Rohstoff element was present. A False flag
                ' after reading means Rohstoff holds its type's default, not data from the input.
                Me.rohstoffFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Gewichtsanteilswert() As Decimal
            Get
                Return Me.gewichtsanteilswertField
            End Get
            Set(ByVal value As Decimal)
                Me.gewichtsanteilswertField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property GewichtsanteilswertSpecified() As Boolean
            Get
                Return Me.gewichtsanteilswertFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.gewichtsanteilswertFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Gewichtsanteilseinheit() As CodelisteMengeneinheit
            Get
                Return Me.gewichtsanteilseinheitField
            End Get
            Set(ByVal value As CodelisteMengeneinheit)
                Me.gewichtsanteilseinheitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property GewichtsanteilseinheitSpecified() As Boolean
            Get
                Return Me.gewichtsanteilseinheitFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.gewichtsanteilseinheitFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Basiswert() As Decimal
            Get
                Return Me.basiswertField
            End Get
            Set(ByVal value As Decimal)
                Me.basiswertField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property BasiswertSpecified() As Boolean
            Get
                Return Me.basiswertFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Example: Basiswert = 100 with this flag True writes a Basiswert element with
                ' 100. With the flag False, nothing is written, even though Basiswert still
                ' returns 100 in code.
                Me.basiswertFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Basiseinheit() As CodelisteMengeneinheit
            Get
                Return Me.basiseinheitField
            End Get
            Set(ByVal value As CodelisteMengeneinheit)
                Me.basiseinheitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property BasiseinheitSpecified() As Boolean
            Get
                Return Me.basiseinheitFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.basiseinheitFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Basisnotierung() As Decimal
            Get
                Return Me.basisnotierungField
            End Get
            Set(ByVal value As Decimal)
                Me.basisnotierungField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property BasisnotierungSpecified() As Boolean
            Get
                Return Me.basisnotierungFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.basisnotierungFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property NotierungAktuell() As Decimal
            Get
                Return Me.notierungAktuellField
            End Get
            Set(ByVal value As Decimal)
                Me.notierungAktuellField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property NotierungAktuellSpecified() As Boolean
            Get
                Return Me.notierungAktuellFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.notierungAktuellFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeRefItems

        ''' <summary>
        ''' Each of the four arrays collects its own repeated elements (Customer, CustomerSubNo,
        ''' Supplier, SupplierSubNo) with no wrapper element. Nothing ties index i of one array to
        ''' index i of another. An array with no elements read stays Nothing.
        ''' </summary>
        Private customerField() As String

        Private customerSubNoField() As String

        Private supplierField() As String

        Private supplierSubNoField() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Customer", DataType:="normalizedString")> _
        Public Property Customer() As String()
            Get
                Return Me.customerField
            End Get
            Set(ByVal value As String())
                ' The caller's array is stored by reference, so changing its entries afterwards
                ' changes what gets written.
                Me.customerField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CustomerSubNo", DataType:="normalizedString")> _
        Public Property CustomerSubNo() As String()
            Get
                Return Me.customerSubNoField
            End Get
            Set(ByVal value As String())
                Me.customerSubNoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Supplier", DataType:="normalizedString")> _
        Public Property Supplier() As String()
            Get
                Return Me.supplierField
            End Get
            Set(ByVal value As String())
                Me.supplierField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SupplierSubNo", DataType:="normalizedString")> _
        Public Property SupplierSubNo() As String()
            Get
                Return Me.supplierSubNoField
            End Get
            Set(ByVal value As String())
                Me.supplierSubNoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrderItem

        Private itemCharaField As typeOrderItemItemChara

        Private itemCharaFieldSpecified As Boolean

        Private refItemsField As typeRefItems

        ''' <summary>
        ''' As a Decimal, EAN drops leading zeros on a round trip; 0012345678905 comes back as
        ''' 12345678905.
        ''' </summary>
        Private eANField As Decimal

        Private eANFieldSpecified As Boolean

        ''' <summary>
        ''' ManufacturerID and ManufacturerIDType are independent strings. Either can be present
        ''' without the other, and each is omitted when Nothing.
        ''' </summary>
        Private manufacturerIDField As String

        Private manufacturerIDTypeField As String

        Private artNoField As String

        Private qtyField As Decimal

        Private quField As typeOrderItemQU

        Private kurztextField As String

        Private langtextField As String

        Private offerPriceField As Decimal

        ''' <summary>
        ''' OfferPrice, NetPrice, PriceBasis and VAT each have a Specified flag, so an unset price
        ''' is left out instead of being written as 0. After reading, a False flag separates a
        ''' missing price from an explicit 0.
        ''' </summary>
        Private offerPriceFieldSpecified As Boolean

        Private netPriceField As Decimal

        Private netPriceFieldSpecified As Boolean

        Private priceBasisField As Decimal

        Private priceBasisFieldSpecified As Boolean

        Private vATField As Decimal

        Private vATFieldSpecified As Boolean

        Private technClarificationField As tgYesNo

        Private technClarificationFieldSpecified As Boolean

        Private hinweisField As String

        ''' <summary>
        ''' Held as text although typed as the XML integer type, so callers parse it themselves; the
        ''' setter makes no check.
        ''' </summary>
        Private fehlercodeField As String

        Private fehlertextField As String

        Private zuschlagField As Decimal

        Private zuschlagFieldSpecified As Boolean

        Private rohstoffanteilField() As typeRohstoffanteil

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
                Me.eANFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property ManufacturerID() As String
            Get
                Return Me.manufacturerIDField
            End Get
            Set(ByVal value As String)
                Me.manufacturerIDField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")> _
        Public Property ManufacturerIDType() As String
            Get
                Return Me.manufacturerIDTypeField
            End Get
            Set(ByVal value As String)
                Me.manufacturerIDTypeField = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property OfferPriceSpecified() As Boolean
            Get
                Return Me.offerPriceFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Example: OfferPrice = 19.90 with OfferPriceSpecified left False writes no
                ' OfferPrice element, and reading that output back gives 0 with the flag False.
                Me.offerPriceFieldSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property NetPriceSpecified() As Boolean
            Get
                Return Me.netPriceFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.netPriceFieldSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property PriceBasisSpecified() As Boolean
            Get
                Return Me.priceBasisFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.priceBasisFieldSpecified = value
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property VATSpecified() As Boolean
            Get
                Return Me.vATFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Must be set together with VAT when a line is filled in code; the serializer does
                ' not infer it from a nonzero VAT.
                Me.vATFieldSpecified = value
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
                ' Repeated Rohstoffanteil elements sit directly in the order line. The array is
                ' kept by reference, and it is Nothing when no such element was read.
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
                Me.diversFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeOrderItemQU

        ''' <summary>
        ''' Text content of the QU element, placed between its tags by XmlText. QU's type is defined
        ''' inline in the schema, as AnonymousType:=True marks.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="normalizedString")> _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set(ByVal value As String)
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")> _
    Partial Public Class typeDeliveryPlaceInfo

        ''' <summary>
        ''' Delivery-place identifier as text, so leading zeros and letters are kept; omitted when
        ''' Nothing.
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
                ' The typeAddress instance is stored by reference, so one address object assigned
                ' to two blocks is written in both, and changing it affects both.
                Me.addressField = value
            End Set
        End Property
    End Class

End Namespace
