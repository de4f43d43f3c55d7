' Carries the data of one project order as public fields with no behaviour of its own: project and
' address keys, status codes, audit fields and free user fields.
Imports System.Web.UI
Imports System.Math

Public Class cls_Regieauftrag

    Public ProjNr As String = ""

    ''' <summary>
    ''' Date fields without an initializer hold Date.MinValue until they are assigned.
    ''' </summary>
    Public ProjAnlage As Date

    Public PreisKZ As String = ""

    Public ProjBezeichnung As String = ""

    Public ProjAdr As String = ""

    Public RechAdr As String = ""

    Public ArchAdr As String = ""

    Public BauHrAdr As String = ""

    Public KoArt As String = ""

    Public RohstPr As String = ""

    Public LohnVorg As String = ""

    Public VerarbVoreinst As String = ""

    Public Sperrvermerk As String = ""

    Public RechnungGedruckt As Date

    Public CheckDate As Date

    ''' <summary>
    ''' Integer fields here start at -1 rather than 0, so a stored 0 can be told apart from the
    ''' default.
    ''' </summary>
    Public AbtNr As Integer = -1

    Public ZuProjNr As String = ""

    Public AuftragsNr As String = ""

    Public eCheck As String = ""

    Public mareonKey As String = ""

    Public SachBearb As String = ""

    Public Auftraggeber As String = ""

    Public MittelLohn As String = ""

    Public Info1 As String = ""

    Public Info2 As String = ""

    Public Info3 As String = ""

    Public SyncIN As Date
    Public SyncOUT As Date

    Public Kategorie As String = ""

    ''' <summary>
    ''' The three status codes are independent fields, and each starts at -1.
    ''' </summary>
    Public BAuftragStatus As Integer = -1

    Public AuftragStatus As Integer = -1

    Public AAuftragStatus As Integer = -1

    Public CreateUser As String = ""

    Public CreateDate As Date

    Public EditUser As String = ""

    Public EditDate As Date

    Public RechnungNr As String = ""

    Public Qualifikation As String = ""

    Public Benutzer1 As String = ""

    Public fkAnsprechpartnerIDLiefAdr As Integer = -1
    Public fkAnsprechpartnerIDRechAdr As Integer = -1
    Public fkAnsprechpartnerIDKommAdr As Integer = -1

    'Nachunternehmer
    Public NachunternehmerAdrKuerzel As String = ""
    Public NachUnternehmerLeistungstext As String = ""
    Public NachUnternehmerKonditionstext As String = ""


    Public IntervallAusfuehrungDatum As Date

    ''' <summary>
    ''' Boolean flags such as this one start as False.
    ''' </summary>
    Public Wartung As Boolean = False

    Public Anlagenart As Integer = -1


    Public Herkunft As Integer = -1
    Public Herkunftsart As Integer = -1
    Public HerkunftId As Integer = -1




    ''' <summary>
    ''' PlanStunden is a Decimal that starts at 0, unlike the -1 start of the Integer fields, so
    ''' zero planned hours looks the same as an unset value.
    ''' </summary>
    Public PlanStunden As Decimal = 0D

    Public DruckeVertragsPauschale As Boolean = False

    Public FkEbeneId As Integer = -1

    ''' <summary>
    ''' The five user fields are plain strings that start empty and carry no parsing.
    ''' </summary>
    Public Benutzerfeld1 As String = ""
    Public Benutzerfeld2 As String = ""
    Public Benutzerfeld3 As String = ""
    Public Benutzerfeld4 As String = ""
    Public Benutzerfeld5 As String = ""

    Public InfoFuerMonteur As String = ""

    Public Nachunternehmer As Boolean = False
    Public Kondition As Integer = -1
    Public Sammelrechnungsnummer As String = "" 'Talker #4481
    Public AnlagenNummer As String = "" 'TALKER #4487
End Class
