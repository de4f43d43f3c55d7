Namespace warenkorb_empfangen_13

    ' Value lists of the basket (Warenkorb) that the generated files lack. The versions 2.0 and 2.5
    ' use the same lists (project import of this namespace); Version names the basket's version.

    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>
    Public Enum tgYesNo
        Yes
        No
    End Enum

    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>
    Public Enum typeWarenkorbInfoVersion
        <System.Xml.Serialization.XmlEnumAttribute("1.3")> Item13
        <System.Xml.Serialization.XmlEnumAttribute("2.0")> Item20
        <System.Xml.Serialization.XmlEnumAttribute("2.5")> Item25
    End Enum

    ''' <summary>Kind of return: the basket itself, an order or a request for an offer.</summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>
    Public Enum typeWarenkorbInfoRueckgabeKZ
        <System.Xml.Serialization.XmlEnumAttribute("Warenkorbrückgabe")> Warenkorbrueckgabe
        Bestellung
        Angebot
    End Enum

    ''' <summary>Kind of an order item: a normal, an alternative or an optional item.</summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>
    Public Enum typeOrderItemItemChara
        normal
        alternative
        [optional]
    End Enum

    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.itek.de/Shop-Anbindung/Warenkorb/")>
    Public Enum typeOrderInfoModeOfShipment
        Lieferung
        Abholung
    End Enum

End Namespace
