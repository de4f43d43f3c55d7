Namespace wsservice

    ' Value lists of the heating label (Verbundanlagen-Label) data that the generated files lack.

    ''' <summary>Kind of a PDF of the label: the label itself or its data sheet.</summary>
    Public Enum typePDFType
        Label
        Datenblatt
    End Enum

    ''' <summary>What the package does (Anlagenfunktion).</summary>
    Public Enum typePackageFunction
        Heizung
        Warmwasser
        HeizungUndWarmwasser
    End Enum

    ''' <summary>Kind of package (Anlagentyp).</summary>
    Public Enum typePackageType
        Raumheizgeraet
        Kombiheizgeraet
        Warmwasserbereiter
    End Enum

    ''' <summary>Tapping profile of the hot water preparation.</summary>
    Public Enum typeLoadProfile
        <System.Xml.Serialization.XmlEnumAttribute("3XS")> Item3XS
        XXS
        XS
        S
        M
        L
        XL
        XXL
        <System.Xml.Serialization.XmlEnumAttribute("3XL")> Item3XL
        <System.Xml.Serialization.XmlEnumAttribute("4XL")> Item4XL
    End Enum

    ''' <summary>Where the package is built in (Einbausituation).</summary>
    Public Enum typeModeOfUse
        Neubau
        Modernisierung
    End Enum

    ''' <summary>What the solar device serves (Solaranwendung).</summary>
    Public Enum typeSolarDeviceUsage
        Keine
        Warmwasser
        Heizung
        HeizungUndWarmwasser
    End Enum

End Namespace
