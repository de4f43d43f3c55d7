''' <summary>
''' A group installation that mirrors cls_W2Anlage field by field. It has no child lists and no
''' Brennstoffart, fkGruppenanlage, NaechsterEinsatzAusfuehrenBei or AnlagenArt.
''' </summary>
Public Class cls_W2Gruppenanlage

    ''' <summary>
    ''' Every member is a public field with no property, constructor or check, so any caller can set
    ''' any value, including Nothing for the strings, which all start as empty text.
    ''' </summary>
    Public AnlagenNr As String = ""

    ''' <summary>
    ''' Starts at -1 rather than 0, so a department number that was never assigned can be told apart
    ''' from zero.
    ''' </summary>
    Public Abteilungsnummer As Integer = -1

    Public Bemerkung As String = ""

    Public Bezeichnung As String = ""

    ''' <summary>
    ''' Twenty free-form user fields, numbered 1 to 20, all plain strings that start empty; nothing
    ''' limits their length or content.
    ''' </summary>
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

    ''' <summary>
    ''' Eight address texts, one per role from owner to service recipient; each has a matching
    ''' fkAnsprechpartnerID field further down, but the class does not keep text and ID in step.
    ''' </summary>
    Public AdresseEigentuemer As String = ""

    Public AdresseRechnung As String = ""

    Public AdresseAnlage As String = ""

    Public AdresseHausmeister As String = ""

    Public AdresseHausverwalter As String = ""

    Public AdresseMieter As String = ""

    Public AdressePaechter As String = ""

    Public AdresseLeistungsempfaenger As String = ""

    ''' <summary>
    ''' With no initializer this holds DateTime.MinValue until set, as GeaendertDatum does.
    ''' </summary>
    Public ErfasstDatum As DateTime

    Public ErfasstUser As String = ""

    Public GeaendertDatum As DateTime

    Public GeaendertUser As String = ""

    Public InfoText As String = ""

    Public Monteur As String = ""

    Public Selekt As String = ""

    Public ZuProjNr As String = ""

    Public Rufname As String = ""

    Public EntstandenAusProjNr As String = ""

    Public Ansprechzeiten As String = ""

    Public AnsprechpartnerVorOrt As String = ""

    Public PositionAnsprechpartnerVorOrt As String = ""

    Public RufnummerAnsprechpartnerVorOrt As String = ""

    Public Organisation As String = ""

    Public ZuBeachten As String = ""

    Public AnlagenOrt As String = ""

    Public Qualifikation As String = ""

    Public AnlagenStrasse As String = ""

    Public AnlagenPlz As String = ""

    Public AnlagenStadt As String = ""

    ''' <summary>
    ''' These fields lack the leading underscore their cls_W2Anlage counterparts carry, so copying
    ''' by name will miss them.
    ''' </summary>
    Public NaechsteWartungFaelligAm As String = ""

    Public NaechsteWartungInfo As String = ""

    ''' <summary>
    ''' Named NaechsterEinsatzInfo in the singular, whereas cls_W2Anlage has NaechsterEinsatzInfos.
    ''' </summary>
    Public NaechsterEinsatzInfo As String = ""

    ''' <summary>
    ''' Coordinates are held as one string, so the class neither splits nor checks them.
    ''' </summary>
    Public Geokoordinaten As String = ""

    Public Parkmoeglichkeiten As String = ""

    Public ZugangHaupteingang As String = ""

    Public ZugangTechnikraeume As String = ""

    Public Schluesselnummer As String = ""

    Public fkRahmenanlage As String = ""

    Public LockUser As String = ""

    ''' <summary>
    ''' DateTime.MinValue until set.
    ''' </summary>
    Public LockDate As DateTime

    ''' <summary>
    ''' Each of the eight contact IDs starts at -1 while its address text starts empty, so a new
    ''' object has no contact linked for any role.
    ''' </summary>
    Public fkAnsprechpartnerIDEigentuemer As Integer = -1

    Public fkAnsprechpartnerIDRechnung As Integer = -1

    Public fkAnsprechpartnerIDAnlage As Integer = -1

    Public fkAnsprechpartnerIDHausmeister As Integer = -1

    Public fkAnsprechpartnerIDHausverwalter As Integer = -1

    Public fkAnsprechpartnerIDMieter As Integer = -1

    Public fkAnsprechpartnerIDPaechter As Integer = -1

    Public fkAnsprechpartnerIDLeistungsempfaenger As Integer = -1

    Public EmailAdresse As String = ""

    ''' <summary>
    ''' Like the other integer keys, starts at -1 until a priority is assigned; Kondition below
    ''' follows the same rule.
    ''' </summary>
    Public fkAntrittsprioritaetKennziffer As Integer = -1

    Public Kondition As Integer = -1

    Public Zusatzartikel As String = ""

End Class
