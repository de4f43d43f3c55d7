''' <summary>
''' Plain data holder for one project record with addresses, cost and wage settings, status, dates
''' and the do flags; it holds no logic.
''' </summary>
Public Class cls_Projekt

    Public ProjNr As String = ""
    Public ProjAnlage As Date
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
    Public Beginn As Date
    Public FertigStellung As Date
    ''' <summary>
    ''' AuftragStatus, AbtNr and CheckOut start at -1, whereas the fixed-price amounts start at 0.
    ''' </summary>
    Public AuftragStatus As Integer = -1
    Public CheckDate As Date
    Public AbtNr As Integer = -1
    Public Waehrung As String = ""
    Public AuftragsNr As String = ""
    Public SachBearb As String = ""
    Public CheckOut As Integer = -1
    Public eCheck As String = ""
    Public doPosition As Boolean = False
    Public doAufmass As Boolean = False
    Public doBstLager As Boolean = False
    Public doPosMat As Boolean = False
    Public FestPreis As Boolean = False
    ''' <summary>
    ''' The fixed-price amounts are Double, whereas cls_Position keeps its prices as Decimal.
    ''' </summary>
    Public FestPreisMaterial As Double = 0
    Public FestPreisLohn As Double = 0
    Public SubProjekt As Boolean = False
    Public MittelLohn As String = ""
    Public Info1 As String = ""
    Public Info2 As String = ""
    Public Info3 As String = ""
    Public Auftraggeber As String = ""
    Public Kategorie As String = ""
    Public Passwort As String = ""

End Class
