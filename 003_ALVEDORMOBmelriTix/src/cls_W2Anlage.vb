''' <summary>
''' Holds one Anlage record as public fields with no behaviour, plus child lists of devices, levels,
''' groups, intervals and other W2 types. Strings start empty and integer keys start at -1. DateTime
''' fields have no initializer, so they start at DateTime.MinValue. The child lists start as
''' Nothing, so any code that reads them or adds to them must first check them or create them.
''' </summary>
Public Class cls_W2Anlage

    Public AnlagenNr As String = ""

    Public Abteilungsnummer As Integer = -1

    Public Bemerkung As String = ""

    Public Bezeichnung As String = ""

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
    ''' There are eight address roles: Eigentuemer, Rechnung, Anlage, Hausmeister, Hausverwalter,
    ''' Mieter, Paechter and Leistungsempfaenger. Each has a String here and a matching Integer
    ''' among the fkAnsprechpartnerID fields below, so keep the two sets in step when adding or
    ''' renaming a role.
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
    ''' No initializer, so an unset date reads as DateTime.MinValue rather than Nothing; the same
    ''' holds for GeaendertDatum and LockDate.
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

    Public Geokoordinaten As String = ""

    Public Parkmoeglichkeiten As String = ""

    Public ZugangHaupteingang As String = ""

    Public ZugangTechnikraeume As String = ""

    Public Schluesselnummer As String = ""

    Public Brennstoffart As String = ""

    Public fkGruppenanlage As String = ""

    Public LockUser As String = ""

    Public LockDate As DateTime

    Public fkAnsprechpartnerIDEigentuemer As Integer = -1

    Public fkAnsprechpartnerIDRechnung As Integer = -1

    Public fkAnsprechpartnerIDAnlage As Integer = -1

    Public fkAnsprechpartnerIDHausmeister As Integer = -1

    Public fkAnsprechpartnerIDHausverwalter As Integer = -1

    Public fkAnsprechpartnerIDMieter As Integer = -1

    Public fkAnsprechpartnerIDPaechter As Integer = -1

    Public fkAnsprechpartnerIDLeistungsempfaenger As Integer = -1

    Public EmailAdresse As String = ""

    Public NaechsterEinsatzInfos As String = ""

    Public NaechsterEinsatzAusfuehrenBei As Integer = -1

    Public fkAntrittsprioritaetKennziffer As Integer = -1

    Public Kondition As Integer = -1

    Public Zusatzartikel As String = ""

    ''' <summary>
    ''' Starts at 2, unlike the other integer fields here, which start at -1.
    ''' </summary>
    Public _AnlagenArt As Integer = 2

    ''' <summary>
    ''' This is a String, while cls_W2Intervall keeps NaechsteWartungFaelligAm as a DateTime, so
    ''' copying between them needs a conversion.
    ''' </summary>
    Public _NaechsteWartungFaelligAm As String = ""

    Public _NaechsteWartungInfo As String = ""

    Public _fkRahmenanlage As String = ""

    ''' <summary>
    ''' Starts as Nothing, not as an empty list, and so does every list below; a For Each over one
    ''' throws a NullReferenceException until the list is assigned.
    ''' </summary>
    Public W2Aufträge As List(Of cls_Regieauftrag) = Nothing

    Public W2Geräte As List(Of cls_W2Geraet) = Nothing

    Public W2GeräteEbenen As List(Of cls_W2GeraeteEbene) = Nothing

    Public W2GeräteGruppen As List(Of cls_W2GeraeteGruppe) = Nothing

    Public W2Messdaten As List(Of cls_W2Messdaten) = Nothing

    Public W2Verträge As List(Of cls_W2Vertrag) = Nothing

    Public W2Adresszuordnungen As List(Of cls_W2Adresszuordnungen) = Nothing

    Public W2Logbuch As List(Of cls_W2Logbuch) = Nothing

    Public W2Intervalle As List(Of cls_W2Intervall) = Nothing

    ''' <summary>
    ''' Each entry holds one fkIntervallId and one fkGeraeteId.
    ''' </summary>
    Public W2IntervalleGeraete As List(Of cls_W2IntervalleGeraete) = Nothing

End Class
