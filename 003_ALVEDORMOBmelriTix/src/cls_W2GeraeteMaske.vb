''' <summary>
''' Holds a device template with the same descriptive fields as cls_W2Geraet, but with no origin, no
''' INSERT fields, no fkEbeneId and no NichtKonvertierbar, and with a parameterless constructor.
''' Strings start empty, integers start at -1, Drucken starts False and dates start at
''' DateTime.MinValue.
''' </summary>
Public Class cls_W2GeraeteMaske

    ''' <summary>
    ''' Takes the place of GeraeteId; cls_W2GeraeteMaskenArtikel has an Integer field named
    ''' fkGeraeteMaskenId.
    ''' </summary>
    Public GeraeteMaskenId As Integer = -1

    Public Bauteil As String = ""

    ''' <summary>
    ''' Gruppe is a String, while cls_W2Geraet uses the Integer fkGruppeId, so copying a template
    ''' into a device cannot be a direct assignment for this field.
    ''' </summary>
    Public Gruppe As String = ""

    Public Hersteller As String = ""

    Public Typ As String = ""

    Public Leistung As String = ""

    Public Baujahr As Integer = -1

    Public Seriennummer As String = ""

    ''' <summary>
    ''' A String, as in cls_W2Geraet.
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
    ''' An Integer starting at -1, as in cls_W2Geraet.
    ''' </summary>
    Public Menge As Integer = -1

    ''' <summary>
    ''' Benutzer1 to Benutzer50 match cls_W2Geraet field for field by name and type, so name-based
    ''' copying covers all fifty.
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
