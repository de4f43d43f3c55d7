''' <summary>
''' Holds one interval record tied to an fkAnlagenNr and an fkVertragsId, with schedule numbers,
''' texts and twenty Benutzerfeld strings; the class has no behaviour. Integers start at -1, strings
''' start empty, PlanStunden starts at 0 and each DateTime starts at DateTime.MinValue.
''' </summary>
Public Class cls_W2Intervall

    Public Id As Integer = -1

    Public fkAnlagenNr As String = ""

    Public fkVertragsId As Integer = -1

    ''' <summary>
    ''' MonatKW, WartungsJahr, Interval and IntervallArt all start at -1, so any of them that a
    ''' caller has not set reads -1.
    ''' </summary>
    Public MonatKW As Integer = -1

    Public WartungsJahr As Integer = -1

    Public Interval As Integer = -1

    Public IntervallArt As Integer = -1

    Public InfoText As String = ""

    Public Selekt As String = ""

    ''' <summary>
    ''' fkGruppeId and fkEbeneId have the same names and Integer type as in cls_W2Geraet.
    ''' </summary>
    Public fkGruppeId As Integer = -1

    Public fkEbeneId As Integer = -1

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    Public GeaendertUser As String = ""

    Public GeaendertDatum As DateTime

    Public Kategorie As String = ""

    Public fkMontStrgTermine As Integer = -1

    Public HauptMonteur As String = ""

    ''' <summary>
    ''' A Decimal cannot hold Nothing, so PlanStunden starts at 0 rather than -1.
    ''' </summary>
    Public PlanStunden As Decimal = Nothing

    Public Qualifikation As String = ""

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

    Public Benutzerfeld11 As String = ""

    Public Benutzerfeld12 As String = ""

    Public Benutzerfeld13 As String = ""

    Public Benutzerfeld14 As String = ""

    Public Benutzerfeld15 As String = ""

    Public Benutzerfeld16 As String = ""

    Public Benutzerfeld17 As String = ""

    Public Benutzerfeld18 As String = ""

    Public Benutzerfeld19 As String = ""

    Public Benutzerfeld20 As String = ""

    Public NachunternehmerAdrKuerzel As String = ""

    Public NachunternehmerLeistungstext As String = ""

    Public NachunternehmerKonditionstext As String = ""

    ''' <summary>
    ''' A DateTime here, so an unset value reads as DateTime.MinValue.
    ''' </summary>
    Public NaechsteWartungFaelligAm As DateTime

    Public InfoFuerMonteur As String = ""

    Public Detailbeschreibung As String = ""

    Public DruckeVertrPausch As Boolean = False

    Public LinkId As Integer = -1

End Class
