''' <summary>
''' Holds one requirement report as a plain record of public fields with no behaviour of its own.
''' Its strings start empty, and most integer codes and identifiers start at -1 rather than 0, while
''' AbtNr and AbschlussArt start at 0. The DateTime fields keep DateTime's default value until
''' something assigns them, so a date left unset cannot be told apart from that default by the field
''' alone.
''' </summary>
Public Class cls_BedarfsMeldung

    Public ID As Integer = -1
    Public ID_Hauptsystem As Integer = -1
    Public Nummer As String = ""
    Public Text As String = ""
    Public Hinweis As String = ""
    Public ErstelltVon As String = ""
    Public ErstelltAm As DateTime
    Public GeändertVon As String = ""
    Public GeändertAm As DateTime
    Public Status As Integer = -1
    Public MOBStatus As Integer = -1
    Public Sachbearbeiter As String = ""
    Public VorgangsArt As Integer = -1
    Public VorgangsNr As String = ""
    Public WAnlagenNr As String = ""
    Public Bedarfszeitpunkt As DateTime
    Public BedarfszeitpunktText As String = ""
    Public Direktlieferung As Boolean = False
    Public AbtNr As Integer = 0
    Public Bemerkung As String = ""
    Public LieferTerminInfo As String = ""
    Public LieferAdresse As String = ""
    Public KommissionsAdresse As String = ""

    Public Liefertermin As String = ""
    Public Ansprechpartner As String = ""
    Public Herkunft As Integer = -1
    Public GemeldetAm As DateTime
    Public GemeldetVon As String = ""
    Public GeprueftAm As DateTime
    Public GeprueftVon As String = ""

    Public AbschlussArt As Int32 = 0

    Public Kategorie As String = ""

    Public MaxPosBestellStatus As Integer = -1

End Class
