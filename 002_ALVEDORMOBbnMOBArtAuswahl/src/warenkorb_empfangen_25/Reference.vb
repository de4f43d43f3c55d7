' Defines the data classes that XmlSerializer maps to and from an order message in one XML
' namespace: an order carries order information, supplier and customer blocks, a delivery place
' and a list of order items. Supplier and customer info each wrap an identifier plus a nested
' address, so one address class serves both. Every class is plain state behind get/set pairs with
' no logic of its own. The XML shape therefore comes entirely from the attributes: element names,
' schema data types, and a choice pattern on the order information that pairs a value array with a
' parallel array of element names.
Namespace warenkorb_empfangen_25
    
    ''' <summary>
    ''' Address block shared by supplier and customer info. All thirteen fields are strings written
    ''' as child elements in the class's namespace. A field left Nothing is left out of the XML
    ''' rather than written as an empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeAddress
        
        ''' <summary>
        ''' Backing fields hold exactly what was set or read; nothing here trims, validates or
        ''' limits length.
        ''' </summary>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name1() As String
            Get
                ' normalizedString is the schema type for text without carriage returns, line
                ' feeds or tabs. The setter stores the value unchanged, so keeping to that rule is
                ' up to whoever fills the object.
                Return Me.name1Field
            End Get
            Set
                Me.name1Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name2() As String
            Get
                Return Me.name2Field
            End Get
            Set
                Me.name2Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name3() As String
            Get
                Return Me.name3Field
            End Get
            Set
                Me.name3Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Name4() As String
            Get
                Return Me.name4Field
            End Get
            Set
                Me.name4Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property PCode() As String
            Get
                ' The postal code is held as text, so leading zeros survive a round trip.
                Return Me.pCodeField
            End Get
            Set
                Me.pCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property ILN() As String
            Get
                Return Me.iLNField
            End Get
            Set
                Me.iLNField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Contact() As String
            Get
                Return Me.contactField
            End Get
            Set
                Me.contactField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeCustomerInfo
        
        ''' <summary>
        ''' Customer identifier and its address. The address is a reference to a separate
        ''' typeAddress object, written as a nested Address element and left out entirely when
        ''' Nothing.
        ''' </summary>
        Private iDNoField As String
        
        Private addressField As typeAddress
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set
                Me.iDNoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address() As typeAddress
            Get
                ' Returns the very instance that was set, so changes made through the returned
                ' object show up in later serialization.
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeSupplierInfo
        
        ''' <summary>
        ''' Same shape as the customer info, but a separate type, so each block keeps its own schema
        ''' type name. Moving data from one to the other has to go field by field.
        ''' </summary>
        Private iDNoField As String
        
        Private addressField As typeAddress
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property IDNo() As String
            Get
                Return Me.iDNoField
            End Get
            Set
                Me.iDNoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address() As typeAddress
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrderInfo
        
        ''' <summary>
        ''' Reference numbers for inquiry, offer, part and order confirmation, all stored as plain
        ''' normalized strings.
        ''' </summary>
        Private inquiryNoField As String
        
        Private offerNoField As String
        
        Private partNoField As String
        
        Private orderConfNoField As String
        
        ''' <summary>
        ''' itemsField and itemsElementNameField are parallel arrays: position i of the names array
        ''' says which XML element the object at position i becomes. Both must therefore have the
        ''' same length and order.
        ''' </summary>
        Private itemsField() As Object
        
        Private itemsElementNameField() As ItemsChoiceType
        
        Private modeOfShipmentField As typeOrderInfoModeOfShipment
        
        Private curField As String
        
        Private zusatzTextField As String
        
        Private kommissionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property InquiryNo() As String
            Get
                Return Me.inquiryNoField
            End Get
            Set
                Me.inquiryNoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property OfferNo() As String
            Get
                Return Me.offerNoField
            End Get
            Set
                Me.offerNoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property PartNo() As String
            Get
                Return Me.partNoField
            End Get
            Set
                Me.partNoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property OrderConfNo() As String
            Get
                Return Me.orderConfNoField
            End Get
            Set
                Me.orderConfNoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("DeliveryDate", GetType(Date), DataType:="date"),  _
         System.Xml.Serialization.XmlElementAttribute("DeliveryWeek", GetType(String), DataType:="positiveInteger"),  _
         System.Xml.Serialization.XmlElementAttribute("DeliveryYear", GetType(String), DataType:="integer"),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Object()
            Get
                ' A delivery value is either a Date written as DeliveryDate, or a string written
                ' as DeliveryWeek or DeliveryYear. Because week and year share the String type,
                ' only the matching ItemsElementName entry decides which element a string becomes.
                ' Example: Items holding "14" with the DeliveryWeek name entry writes one
                ' DeliveryWeek element containing 14; the same value paired with DeliveryYear
                ' writes a DeliveryYear element instead.
                Return Me.itemsField
            End Get
            Set
                ' Week and year travel as strings typed positiveInteger and integer in the schema.
                ' The setter does not check that they hold digits, and a week of 0 would not
                ' satisfy positiveInteger.
                Me.itemsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName"),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                ' The serializer ignores this property as an element of its own; it only steers
                ' how Items is written. On reading, it is filled from the element names actually
                ' encountered.
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ModeOfShipment() As typeOrderInfoModeOfShipment
            Get
                Return Me.modeOfShipmentField
            End Get
            Set
                Me.modeOfShipmentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property Cur() As String
            Get
                Return Me.curField
            End Get
            Set
                Me.curField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="normalizedString")>  _
        Public Property ZusatzText() As String
            Get
                Return Me.zusatzTextField
            End Get
            Set
                Me.zusatzTextField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>  _
    Public Class typeOrder
        
        ''' <summary>
        ''' Top-level order grouping: order info, supplier, customer, delivery place and items, each
        ''' held as a separate object reference. Any of them may be Nothing, in which case its
        ''' element is left out.
        ''' </summary>
        Private orderInfoField As typeOrderInfo
        
        Private supplierInfoField As typeSupplierInfo
        
        Private customerInfoField As typeCustomerInfo
        
        Private deliveryPlaceInfoField As typeDeliveryPlaceInfo
        
        Private orderItemField() As typeOrderItem
        
        '''<remarks/>
        Public Property OrderInfo() As typeOrderInfo
            Get
                ' Elements are written following the order in which the properties are declared.
                ' Moving a property therefore changes the element sequence in the output.
                Return Me.orderInfoField
            End Get
            Set
                Me.orderInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SupplierInfo() As typeSupplierInfo
            Get
                Return Me.supplierInfoField
            End Get
            Set
                Me.supplierInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerInfo() As typeCustomerInfo
            Get
                Return Me.customerInfoField
            End Get
            Set
                Me.customerInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DeliveryPlaceInfo() As typeDeliveryPlaceInfo
            Get
                Return Me.deliveryPlaceInfoField
            End Get
            Set
                Me.deliveryPlaceInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("OrderItem")>  _
        Public Property OrderItem() As typeOrderItem()
            Get
                ' OrderItem is an array flattened into repeated OrderItem elements directly under
                ' the order, with no wrapping list element. Nothing or an empty array writes no
                ' items. On reading, the array is sized to the number of OrderItem elements found.
                Return Me.orderItemField
            End Get
            Set
                Me.orderItemField = value
            End Set
        End Property
    End Class
End Namespace
