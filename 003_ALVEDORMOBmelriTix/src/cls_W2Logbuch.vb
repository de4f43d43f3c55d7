''' <summary>
''' Holds one logbook entry for a plant: its kind as fkLogbuchArt, date, user, text and string
''' origin, plus who created and last changed it.
''' </summary>
Public Class cls_W2Logbuch
    Public Id As Integer = -1
    Public fkAnlagenNr As String = ""
    Public Anlagenart As Integer = -1
    Public fkLogbuchArt As Integer = -1
    Public Datum As Date
    Public Benutzer As String = ""
    Public Beschreibung As String = ""
    Public Herkunft As String = ""
    Public HerkunftId As String = ""

    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date

    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date

End Class
