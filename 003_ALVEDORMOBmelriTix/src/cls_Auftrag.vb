''' <summary>
''' Holds one order with its site address, billing address (Rech fields), schedule and actual dates,
''' status and follow-up data. cls_Adresse collects these records in its history array. The two
''' nested enums name the values expected in MontageauftragsART and MOBStatus. Those fields are
''' plain Integers, however, so nothing keeps other values out, and comparisons need CInt on the
''' enum member.
''' </summary>
Public Class cls_Auftrag
    Public ID As Integer = -1
    Public MontJournID As Integer = -1
    Public Montageauftragsnummer As String = ""
    Public VorgangsNr As String = ""
    ''' <summary>
    ''' Starts at 3 for a new order.
    ''' </summary>
    Public VorgangsArt As Integer = 3
    Public Betreff As String = ""
    Public TerminId As Integer = -1
    Public Termin As Date
    Public TerminBis As Date
    Public AdrNrGes As String = ""
    Public Name As String = ""
    Public Vorname As String = ""
    Public Zusatz As String = ""
    Public Strasse As String = ""
    Public PLZ As String = ""
    Public Ort As String = ""
    ''' <summary>
    ''' Here the three contacts are stored as text, unlike the id-based contact slots in
    ''' cls_Adresse.
    ''' </summary>
    Public Kontakt1 As String = ""
    Public Kontakt2 As String = ""
    Public Kontakt3 As String = ""
    Public AuftrGeber As String = ""
    Public IntBem As String = ""
    Public Kategorie As String = ""
    Public RegieZuProjekt As String = ""
    Public AbtNr As Integer = 0
    Public WAnlagenNr As String = ""
    Public Bemerkung As String = ""
    ''' <summary>
    ''' New orders start with status 50.
    ''' </summary>
    Public Status As Integer = 50
    Public AuftrErledigt As Integer = -1
    Public AuftrErledigtZusatz As String = ""
    Public AuftrAusgefArb As String = ""
    Public CreateUser As String = ""
    Public CreateDate As Date
    Public EditUser As String = ""
    Public EditDate As Date
    Public anStderfUeberg As Boolean = False
    Public Wiedervorlage As Date

    ''' <summary>
    ''' MontageauftragsART: 0 Montageauftrag, 3 Tagesbericht (AZ), 4 Aufmass (AU); 1 and 2 print no
    ''' positions of their own (order of the print branches in frmAuftragsbearbeitung).
    ''' </summary>
    Public Enum enumMontageauftragsArt
        Montage = 0
        Demontage = 1
        Kundendienst = 2
        Tagesbericht = 3
        Aufmass = 4
    End Enum

    ''' <summary>
    ''' State of a measurement sheet: 0 being edited (current file), 1 transferred and kept in the
    ''' history file (the iHistoryDaten value that selects it).
    ''' </summary>
    Public Enum enuAuftragMOBstatus
        A_Bearbeitung = 0
        A_bereit = 1
    End Enum

    ''' <summary>
    ''' Takes enuAuftragMOBstatus values; the default 0 is A_Bearbeitung.
    ''' </summary>
    Public MOBStatus As Integer = 0
    ''' <summary>
    ''' Takes enumMontageauftragsArt values; the default 0 is Montage.
    ''' </summary>
    Public MontageauftragsART As Integer = 0


    Public PlanStunden As Double = 0

    Public RechAdrNrGes As String = ""
    Public RechName As String = ""
    Public RechVorname As String = ""
    Public RechZusatz As String = ""
    Public RechStrasse As String = ""
    Public RechPLZ As String = ""
    Public RechOrt As String = ""
    Public ExtAuftragsNummer As String = ""
    Public Unterzeichner As String = ""
    Public Zustellungsart As Integer = 0
    Public Hauptmonteur As Integer = -1
    Public Qualifikation As String = ""

    Public mobBedarfsmeldung As Integer = 0
    Public FolgeauftragPlanstunden As Double = 0
    Public FolgeauftragBeschreibung As String = ""
    Public Folgeauftrag As Integer = 0

    Public TerminISTVon As Date
    Public TerminISTBis As Date

    ''' <summary>
    ''' A value of -1 means no contact person is linked to the billing or delivery address.
    ''' </summary>
    Public fkAnsprechpartnerIDRechAdr As Integer = -1
    Public fkAnsprechpartnerIDLieferAdr As Integer = -1

    Public NachunternehmerAdrKuerzel As String = ""
    Public NachUnternehmerLeistungstext As String = ""
    Public NachUnternehmerKonditionstext As String = ""
    Public AmpelKennzeichenMobMonteur As Boolean = False
    Public Anlagenart As Integer = -1
    Public UnterstatusId As Integer = -1
    Public InfoFuerMonteur As String = ""

    'AuftragsAttachmentzähler
    Public x_Info_CountAttachments As Integer = -1

End Class
