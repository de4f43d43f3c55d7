''' <summary>
''' Holds one device record as public fields, tagged with where it came from. The origin is passed
''' to the only constructor and exposed read-only, so it cannot change after creation and every
''' caller must choose one. The same three-value enum and the same _INSERTGuid and
''' _INSERTMontageauftragsnummer fields also appear in cls_W2GeraeteEbene and cls_W2GeraeteGruppe.
''' </summary>
Public Class cls_W2Geraet

    ''' <summary>
    ''' The values are 0, 1 and 2 in declaration order. Because the enum is nested, this type is
    ''' distinct from the same-named enums in cls_W2GeraeteEbene and cls_W2GeraeteGruppe, and moving
    ''' a value between them needs a cast.
    ''' </summary>
    Public Enum eHerkunftstyp
        Bestand_Hauptsystem
        INSERT_MobMonteur
        UPDATE_MobMonteur
    End Enum

    Private _eHerkunftstyp As eHerkunftstyp

    Public ReadOnly Property Herkunftstyp As eHerkunftstyp
        Get
            Return Me._eHerkunftstyp
        End Get
    End Property

    ''' <summary>
    ''' Declaring this constructor removes the default parameterless one, so New cls_W2Geraet()
    ''' without an origin does not compile.
    ''' </summary>
    Public Sub New(ByVal eHerkunft As eHerkunftstyp)
        Me._eHerkunftstyp = eHerkunft

    End Sub

    Public _INSERTGuid As String = ""

    Public _INSERTMontageauftragsnummer As String = ""

    Public GeraeteId As Integer = -1

    Public Bauteil As String = ""

    Public fkGruppeId As Integer = -1

    Public fkEbeneId As Integer = -1

    Public Hersteller As String = ""

    Public Typ As String = ""

    Public Leistung As String = ""

    Public Baujahr As Integer = -1

    Public Seriennummer As String = ""

    ''' <summary>
    ''' This is a String, not a number, so arithmetic on it needs a parse first.
    ''' </summary>
    Public Wartungsminuten As String = ""

    Public Raumzuordnung As Integer = -1

    Public HerkunftPosKey As String = ""

    Public Drucken As Boolean = False

    Public FuehrungsArtikel As String = ""

    Public Info As String = ""

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    Public GeaendertUser As String = ""

    Public GeaendertDatum As DateTime

    ''' <summary>
    ''' An Integer here, while cls_W2GeraeteArtikel.Menge is a Decimal.
    ''' </summary>
    Public Menge As Integer = -1

    Public NichtKonvertierbar As String = ""

    ''' <summary>
    ''' There are fifty free String fields, Benutzer1 to Benutzer50, and they match the fifty in
    ''' cls_W2GeraeteMaske by name.
    ''' </summary>
    Public Benutzer1 As String = ""

    Public Benutzer2 As String = ""

    Public Benutzer3 As String = ""

    Public Benutzer4 As String = ""

    Public Benutzer5 As String = ""

    Public Benutzer6 As String = ""

    Public Benutzer7 As String = ""

    Public Benutzer8 As String = ""

    Public Benutzer9 As String = ""

    Public Benutzer10 As String = ""

    Public Benutzer11 As String = ""

    Public Benutzer12 As String = ""

    Public Benutzer13 As String = ""

    Public Benutzer14 As String = ""

    Public Benutzer15 As String = ""

    Public Benutzer16 As String = ""

    Public Benutzer17 As String = ""

    Public Benutzer18 As String = ""

    Public Benutzer19 As String = ""

    Public Benutzer20 As String = ""

    Public Benutzer21 As String = ""

    Public Benutzer22 As String = ""

    Public Benutzer23 As String = ""

    Public Benutzer24 As String = ""

    Public Benutzer25 As String = ""

    Public Benutzer26 As String = ""

    Public Benutzer27 As String = ""

    Public Benutzer28 As String = ""

    Public Benutzer29 As String = ""

    Public Benutzer30 As String = ""

    Public Benutzer31 As String = ""

    Public Benutzer32 As String = ""

    Public Benutzer33 As String = ""

    Public Benutzer34 As String = ""

    Public Benutzer35 As String = ""

    Public Benutzer36 As String = ""

    Public Benutzer37 As String = ""

    Public Benutzer38 As String = ""

    Public Benutzer39 As String = ""

    Public Benutzer40 As String = ""

    Public Benutzer41 As String = ""

    Public Benutzer42 As String = ""

    Public Benutzer43 As String = ""

    Public Benutzer44 As String = ""

    Public Benutzer45 As String = ""

    Public Benutzer46 As String = ""

    Public Benutzer47 As String = ""

    Public Benutzer48 As String = ""

    Public Benutzer49 As String = ""

    Public Benutzer50 As String = ""

End Class
