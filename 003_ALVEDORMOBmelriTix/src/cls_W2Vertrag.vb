''' <summary>
''' Anlagenart is a string here but an Integer in cls_W2Logbuch and cls_W2Sonderpreise. Values must
''' be converted when moving between these classes.
''' </summary>
Public Class cls_W2Vertrag
    ''' <summary>Vertragsstatus (Nummern wie beim Dienst): 1 angeboten, 3 aktiv, 4 gekündigt, 5 beendet.</summary>
    Public Enum eStatus
        Angeboten = 1
        Aktiv = 3
        Gekuendigt = 4
        Beendet = 5
    End Enum

    ''' <summary>Kondition des Vertrags (Nummer wie beim Dienst); 0 ist der Standard.</summary>
    Public Enum eKondition
        Standard = 0
    End Enum

    ''' <summary>Selektion des Vertrags (Nummer wie beim Dienst); 0 ist keine.</summary>
    Public Enum eSelekt
        Keine = 0
    End Enum

    Public Id As Integer = -1
    Public VertragsNr As String = ""
    Public fkAnlagenNr As String = ""

    ''' <summary>
    ''' verschiedene Werte wie 1, 2, "A", ...
    ''' </summary>
    Public Anlagenart As String = ""
    Public Bezeichnung As String = ""
    Public Beschreibung As String = ""
    Public Text As String = "" 'zusätzlicher Text

    'wird angezeigt , kann vom Monteur verändert werden
    Public Datum As Date
    Public Beginn As Date
    Public Ende As Date

    'wird angezeigt , kann vom Monteur verändert werden
    Public Betrag As Decimal = 0
    ''' <summary>
    ''' BetragZuvor sits beside Betrag, which the technician may change. Both start at 0.
    ''' </summary>
    Public BetragZuvor As Decimal = 0

    Public LetztePreisAenderung As Date
    Public LetztePreisErhoehung As Date
    ''' <summary>
    ''' IntervalErhoehung and ErhoehungsArt start at -1, while Erhoehung starts at 0.
    ''' </summary>
    Public IntervalErhoehung As Integer = -1
    Public ErhoehungsArt As Integer = -1
    Public Erhoehung As Decimal = 0

    Public VertragGedrucktAm As Date
    ''' <summary>
    ''' VertragZurueck, AutomatischeErhoehungAktiv and AbrechnungNachErbrachterLeistung all start as
    ''' False.
    ''' </summary>
    Public VertragZurueck As Boolean = False
    Public KalkStunden As Decimal = 0

    'wird angezeigt , kann vom Monteur verändert werden
    Public Rechnungsmonat As Integer = -1
    'wird angezeigt , kann vom Monteur verändert werden
    Public Rechnungszyklus As Integer = -1

    Public Selekt As String = ""
    Public RechTextNr As String = ""
    Public LetzteRechnung As Date

    ''' <summary>
    ''' Integer field starting at 0, unlike Status and the other Integer fields here that start at
    ''' -1.
    ''' </summary>
    Public AbteilungsNr As Integer = 0 '.null. = Alle Abteilungen
    Public Kondition As Integer = 0

    Public KuendigungsGrund As String = ""
    Public KuendigungsDatum As Date
    Public LetzterLeistungsMonat As Date

    Public Benutzerfeld1 As String = ""
    Public Benutzerfeld2 As String = ""
    Public Benutzerfeld3 As String = ""
    Public Benutzerfeld4 As String = ""
    Public Benutzerfeld5 As String = ""
    Public Benutzerfeld6 As String = ""
    Public Benutzerfeld7 As String = ""
    Public Benutzerfeld8 As String = ""
    Public Benutzerfeld9 As String = ""
    Public Benutzerfeld10 As String = ""

    Public AbweichendeRechnungsAdresse As String = ""
    Public AutomatischeErhoehungAktiv As Boolean = False

    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date
    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date

    Public Status As Integer = -1

    Public AbrechnungNachErbrachterLeistung As Boolean = False
    Public Auftragsnummer As String = ""
End Class
