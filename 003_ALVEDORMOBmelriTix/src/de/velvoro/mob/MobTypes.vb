Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

' Wire types of the MobService2 proxy that the generated reference files use but did not hold:
' the credentials sent as the first body parameter of every call and the enums of the search calls.
Namespace de.velvoro.mob

    <System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Partial Public Class MobCredentials

        Private usernameField As String
        Private passwordField As String
        Private keyphraseField As String
        Private deviceIdField As String
        Private devicePassportField As String

        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = Value
            End Set
        End Property

        Public Property Keyphrase() As String
            Get
                Return Me.keyphraseField
            End Get
            Set
                Me.keyphraseField = Value
            End Set
        End Property

        Public Property DeviceId() As String
            Get
                Return Me.deviceIdField
            End Get
            Set
                Me.deviceIdField = Value
            End Set
        End Property

        Public Property DevicePassport() As String
            Get
                Return Me.devicePassportField
            End Get
            Set
                Me.devicePassportField = Value
            End Set
        End Property
    End Class

    ''' <summary>Search field of GetWartungsanlagen/GetWartungsanlagenExakt (order of the search box).</summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum SuchArt
        AdresseAnlageFELDER
        ALLEFELDER
        ANLAGENNR
        BEZEICHNUNG
        SUCHBEGRIFFANLAGE
        SUCHBEGRIFFRECHNUNG
        SUCHBEGRIFFEIGENTUEMER
        SUCHBEGRIFFMIETER
        SUCHBEGRIFFHAUSVERWALTER
        SUCHBEGRIFFHAUSMEISTER
        SUCHBEGRIFFPAECHTER
        SELEKT
        MONTEUR
        TYP
    End Enum

    ''' <summary>Search field of GetW2Anlagen/GetW2AnlagenExakt (order of the search box).</summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum SuchArtW2
        Alle
        AdressenUndAuftrag
        AnlagenNummer
        AnlagenBezeichnung
        AnlagenAdresseKuerzel
        RechnungAdresseKuerzel
        EigentuemerAdresseKuerzel
        MieterAdresseKuerzel
        HausverwalterAdresseKuerzel
        HausmeisterAdresseKuerzel
        PaechterAdresseKuerzel
        LeistungsempfaengerAdresseKuerzel
        AnlagenSelekt
        AnlagenMonteur
        Art
        AnlagenGruppennummer
    End Enum

    ''' <summary>Search field of GetProjekte/GetProjekteListe (order of the search box).</summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum SuchArtProjekt
        AlleFelder
        AlleAdrFelder
        ProjektNr
        PBez
        Abtr
        Kategorie
        ProjektAdr
        RechnungsAdr
    End Enum

    ''' <summary>Project state filter of GetProjekte/GetProjekteListe.</summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum Projektstatus
        AlleStati
        AuftragUnvergeben
        AuftragVergeben
        AuftragVerrechnet
    End Enum

    ''' <summary>Kind of a form sent with GetMobSettingsAndFormulare, one per form list of MobSettingsAndFormulare.</summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum MOBFormularTyp
        Montagebericht
        Aufmass
        Tagesbericht
        ZeitmeldungPersoenlich
        ZeitmeldungVorgang
        Zusatzdokumente
        AufmassTabellarisch
    End Enum

    ''' <summary>
    ''' Kalkulationsart (PosKoArt) of a position as far as the order editing compares it: the flat-rate
    ''' articles of the customer list get no stock booking. The value is not known from the code; it
    ''' is one that the KoArten the program sets (1, 2, 90) don't use.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Enum MobPosKalkulationsarten
        PauschalArtikel_Kundenliste = 95
    End Enum

End Namespace
