' Converts records between the application's cls_ classes and the matching types of the
' de.velvoro.mob namespace, mostly by copying each property one by one into a newly created
' object. Arbeitszeit, AuftragLog, Base64Item, Auftrag and Position records have a function for
' each direction, which share one name and are told apart by parameter type; PersonalJahreswert
' values are converted only into cls_PersonalJahreswert, either singly or from an array. Some
' conversions reshape data on the way: start and end times arrive as text and are rebuilt into
' dates, line breaks in order texts are normalised, and short Base64 strings are blanked. No state
' is shared between calls, so the functions can be called in any order.
Imports System.Data.SqlClient


Partial Public Class clsFunctions

    ''' <summary>
    ''' Builds an outgoing MobArbeitszeit from a cls_Arbeitszeit by copying every value unchanged,
    ''' including AutoLogDatumVon and AutoLogDatumBis. The reverse overload below does not copy
    ''' those two dates back; it rebuilds them from Datum and the Von and Bis text. A Nothing
    ''' argument throws a NullReferenceException on the first property read.
    ''' </summary>
    Public Shared Function CastMOBArbeitszeit(objMobArbeitszeit As cls_Arbeitszeit) As de.velvoro.mob.MobArbeitszeit

        Dim ObjMobArbeitszeit2 As New de.velvoro.mob.MobArbeitszeit()

        ' ID keeps its name on both sides here, unlike the Auftrag conversion, which maps ID to
        ' MobileID.
        ObjMobArbeitszeit2.ID = objMobArbeitszeit.ID
        ObjMobArbeitszeit2.fk_MontAuftragID = objMobArbeitszeit.fk_MontAuftragID
        ObjMobArbeitszeit2.Datum = objMobArbeitszeit.Datum
        ObjMobArbeitszeit2.PersonalNr = objMobArbeitszeit.PersonalNr
        ObjMobArbeitszeit2.Name = objMobArbeitszeit.Name
        ObjMobArbeitszeit2.StdBzwAnzahl = objMobArbeitszeit.StdBzwAnzahl
        ObjMobArbeitszeit2.Lohnart = objMobArbeitszeit.Lohnart
        ObjMobArbeitszeit2.Bemerkung = objMobArbeitszeit.Bemerkung
        ObjMobArbeitszeit2.KTR = objMobArbeitszeit.KTR
        ObjMobArbeitszeit2.KST = objMobArbeitszeit.KST
        ' The property name differs between the two types: cls_Arbeitszeit holds this value as
        ' KoArtX and MobArbeitszeit holds it as KoArt. The reverse overload maps it back the same
        ' way.
        ObjMobArbeitszeit2.KoArt = objMobArbeitszeit.KoArtX
        ObjMobArbeitszeit2.KM = objMobArbeitszeit.KM
        ObjMobArbeitszeit2.EntfWO = objMobArbeitszeit.EntfWO
        ObjMobArbeitszeit2.AbwWO = objMobArbeitszeit.AbwWO
        ObjMobArbeitszeit2.LohnMerker = objMobArbeitszeit.LohnMerker
        ObjMobArbeitszeit2.Lohn = objMobArbeitszeit.Lohn
        ObjMobArbeitszeit2.BewertLohn = objMobArbeitszeit.BewertLohn
        ObjMobArbeitszeit2.ErmBetrag = objMobArbeitszeit.ErmBetrag
        ObjMobArbeitszeit2.FixBetrag = objMobArbeitszeit.FixBetrag
        ObjMobArbeitszeit2.PosKey = objMobArbeitszeit.PosKey
        ObjMobArbeitszeit2.AutoLogDatumVon = objMobArbeitszeit.AutoLogDatumVon
        ObjMobArbeitszeit2.AutoLogDatumBis = objMobArbeitszeit.AutoLogDatumBis
        ObjMobArbeitszeit2.AutoLogIDVon = objMobArbeitszeit.AutoLogIDVon
        ObjMobArbeitszeit2.AutoLogIDBis = objMobArbeitszeit.AutoLogIDBis
        ObjMobArbeitszeit2.erfasstTyp = objMobArbeitszeit.erfasstTyp
        ObjMobArbeitszeit2.BemerkungIntern = objMobArbeitszeit.BemerkungIntern
        ObjMobArbeitszeit2.fkTaetigkeitenId = objMobArbeitszeit.fkTaetigkeitenId
        ObjMobArbeitszeit2.AusZeitApp = objMobArbeitszeit.AusZeitApp
        ObjMobArbeitszeit2.fkMontJournStdVeredlungId = objMobArbeitszeit.fkMontJournStdVeredlungId
        ObjMobArbeitszeit2.Createuser = objMobArbeitszeit.Createuser
        ObjMobArbeitszeit2.Createdate = objMobArbeitszeit.Createdate
        ObjMobArbeitszeit2.Edituser = objMobArbeitszeit.Edituser
        ObjMobArbeitszeit2.Editdate = objMobArbeitszeit.Editdate

        Return ObjMobArbeitszeit2

    End Function

    ''' <summary>
    ''' Builds a cls_Arbeitszeit from an incoming MobArbeitszeit. Most properties are copied
    ''' directly. AutoLogDatumVon and AutoLogDatumBis are derived instead: each starts from the
    ''' calendar day of Datum and is moved forward by the hours and minutes parsed from the Von or
    ''' Bis text.
    ''' </summary>
    Public Shared Function CastMOBArbeitszeit(objMobArbeitszeit As de.velvoro.mob.MobArbeitszeit) As cls_Arbeitszeit

        Dim objMobArbeitszeit2 As New cls_Arbeitszeit()

        objMobArbeitszeit2.ID = objMobArbeitszeit.ID
        objMobArbeitszeit2.fk_MontAuftragID = objMobArbeitszeit.fk_MontAuftragID
        objMobArbeitszeit2.Datum = objMobArbeitszeit.Datum
        objMobArbeitszeit2.PersonalNr = objMobArbeitszeit.PersonalNr
        objMobArbeitszeit2.Name = objMobArbeitszeit.Name

        objMobArbeitszeit2.StdBzwAnzahl = objMobArbeitszeit.StdBzwAnzahl
        objMobArbeitszeit2.Lohnart = objMobArbeitszeit.Lohnart
        objMobArbeitszeit2.Bemerkung = objMobArbeitszeit.Bemerkung
        objMobArbeitszeit2.KTR = objMobArbeitszeit.KTR
        objMobArbeitszeit2.KST = objMobArbeitszeit.KST
        objMobArbeitszeit2.KoArtX = objMobArbeitszeit.KoArt
        objMobArbeitszeit2.KM = objMobArbeitszeit.KM
        objMobArbeitszeit2.EntfWO = objMobArbeitszeit.EntfWO
        objMobArbeitszeit2.AbwWO = objMobArbeitszeit.AbwWO
        objMobArbeitszeit2.LohnMerker = objMobArbeitszeit.LohnMerker
        objMobArbeitszeit2.Lohn = objMobArbeitszeit.Lohn
        objMobArbeitszeit2.BewertLohn = objMobArbeitszeit.BewertLohn
        objMobArbeitszeit2.ErmBetrag = objMobArbeitszeit.ErmBetrag
        objMobArbeitszeit2.FixBetrag = objMobArbeitszeit.FixBetrag
        objMobArbeitszeit2.PosKey = objMobArbeitszeit.PosKey
        objMobArbeitszeit2.erfasstTyp = objMobArbeitszeit.erfasstTyp
        objMobArbeitszeit2.BemerkungIntern = objMobArbeitszeit.BemerkungIntern
        objMobArbeitszeit2.fkTaetigkeitenId = objMobArbeitszeit.fkTaetigkeitenId
        objMobArbeitszeit2.AusZeitApp = objMobArbeitszeit.AusZeitApp
        objMobArbeitszeit2.fkMontJournStdVeredlungId = objMobArbeitszeit.fkMontJournStdVeredlungId
        ' Truncates Datum to midnight, so any time part Datum carries is dropped. If Von is empty
        ' or cannot be read, this midnight value stays as the start.
        objMobArbeitszeit2.AutoLogDatumVon = New Date(objMobArbeitszeit.Datum.Year, objMobArbeitszeit.Datum.Month, objMobArbeitszeit.Datum.Day, 0, 0, 0)
        ' In VB a Nothing string compares equal to "", so a missing Von skips parsing just as an
        ' empty one does.
        If objMobArbeitszeit.Von <> "" Then
            ' Any parse failure, such as non-numeric parts, numbers outside the Integer range or a
            ' result beyond the Date range, is caught here without rethrowing. AutoLogDatumVon
            ' then keeps whatever value it had reached before the failure, and the conversion
            ' still returns normally.
            Try
                ' Only the first two colon-separated parts count. Example: Von "07:30" gives the
                ' Datum day at 07:30, "7:5" gives 07:05, and "07:30:15" ignores the seconds. A
                ' value with no colon, such as "0730", leaves the start at midnight.
                If objMobArbeitszeit.Von.Contains(":") Then
                    Dim tmpZeit() As String = objMobArbeitszeit.Von.Split(":"c)
                    If tmpZeit.Length >= 2 Then
                        ' Hours are added rather than set, so "25:00" rolls into 01:00 of the next
                        ' day and "-1:00" into 23:00 of the previous day. Hours are applied before
                        ' the minutes are parsed, so "08:xx" fails only on the minute part and
                        ' leaves the start at 08:00 instead of midnight.
                        objMobArbeitszeit2.AutoLogDatumVon = objMobArbeitszeit2.AutoLogDatumVon.AddHours(Integer.Parse(tmpZeit(0)))
                        objMobArbeitszeit2.AutoLogDatumVon = objMobArbeitszeit2.AutoLogDatumVon.AddMinutes(Integer.Parse(tmpZeit(1)))
                    End If
                End If
            Catch ex As Exception

            End Try
        End If


        ' Derives the end time from Bis by the same rules: midnight of Datum when Bis is empty,
        ' missing or unreadable, otherwise that day plus the parsed hours and minutes. Both ends
        ' use the same day, so Von "22:00" with Bis "06:00" yields an end earlier than the start;
        ' the end is not moved to the next day.
        objMobArbeitszeit2.AutoLogDatumBis = New Date(objMobArbeitszeit.Datum.Year, objMobArbeitszeit.Datum.Month, objMobArbeitszeit.Datum.Day, 0, 0, 0)
        If objMobArbeitszeit.Bis <> "" Then
            Try
                If objMobArbeitszeit.Bis.Contains(":") Then
                    Dim tmpZeit() As String = objMobArbeitszeit.Bis.Split(":"c)
                    If tmpZeit.Length >= 2 Then
                        ' As with Von, hours are added before the minutes are parsed, so "17:?"
                        ' leaves the end at 17:00.
                        objMobArbeitszeit2.AutoLogDatumBis = objMobArbeitszeit2.AutoLogDatumBis.AddHours(Integer.Parse(tmpZeit(0)))
                        objMobArbeitszeit2.AutoLogDatumBis = objMobArbeitszeit2.AutoLogDatumBis.AddMinutes(Integer.Parse(tmpZeit(1)))
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        ' The remaining identifiers and the creation and edit stamps are copied unchanged. The
        ' time derivation above does not read them, so their order relative to it does not matter.
        objMobArbeitszeit2.AutoLogIDVon = objMobArbeitszeit.AutoLogIDVon
        objMobArbeitszeit2.AutoLogIDBis = objMobArbeitszeit.AutoLogIDBis
        objMobArbeitszeit2.Createuser = objMobArbeitszeit.Createuser
        objMobArbeitszeit2.Createdate = objMobArbeitszeit.Createdate
        objMobArbeitszeit2.Edituser = objMobArbeitszeit.Edituser
        objMobArbeitszeit2.Editdate = objMobArbeitszeit.Editdate
        Return objMobArbeitszeit2

    End Function

    ''' <summary>
    ''' Converts one incoming MobPersonalJahreswert into a cls_PersonalJahreswert. The source holds
    ''' its identifier as iID, which lands in ID; every other value keeps its name.
    ''' </summary>
    Public Shared Function CastMOBPersonalJahreswert(objMobPersonalJahreswert As de.velvoro.mob.MobPersonalJahreswert) As cls_PersonalJahreswert

        Dim objPersonalJahreswert As New cls_PersonalJahreswert
        objPersonalJahreswert.ID = objMobPersonalJahreswert.iID
        objPersonalJahreswert.Jahreszahl = objMobPersonalJahreswert.Jahreszahl
        objPersonalJahreswert.PersonalNummer = objMobPersonalJahreswert.PersonalNummer
        objPersonalJahreswert.EBUrlaub = objMobPersonalJahreswert.EBUrlaub
        objPersonalJahreswert.EBKrank = objMobPersonalJahreswert.EBKrank
        objPersonalJahreswert.EBGleitzeit = objMobPersonalJahreswert.EBGleitzeit
        objPersonalJahreswert.UrlaubsAnspruch = objMobPersonalJahreswert.UrlaubsAnspruch
        objPersonalJahreswert.UrlaubNeu = objMobPersonalJahreswert.UrlaubNeu

        Return objPersonalJahreswert

    End Function

    ''' <summary>
    ''' Returns an empty list, never Nothing, when the array is Nothing, so callers can loop over
    ''' the result without a check. Elements are converted in array order. A Nothing element makes
    ''' CastMOBPersonalJahreswert throw when it reads iID, and then the whole call fails.
    ''' </summary>
    Public Shared Function CastMOBPersonalJahreswertArray(objMobPersonalJahreswert() As de.velvoro.mob.MobPersonalJahreswert) As List(Of cls_PersonalJahreswert)

        ' The list is created before the Nothing check so that the empty case still returns a
        ' usable list.
        Dim lstPersonalJahreswert As New List(Of cls_PersonalJahreswert)
        If Not objMobPersonalJahreswert Is Nothing Then
            For Each item As de.velvoro.mob.MobPersonalJahreswert In objMobPersonalJahreswert
                lstPersonalJahreswert.Add(CastMOBPersonalJahreswert(item))
            Next
        End If

        Return lstPersonalJahreswert

    End Function
    ''' <summary>
    ''' Copies a cls_AuftragLog into a new MobAuftragLog property by property, including both
    ''' LogMOBStatusVorher and LogMOBStatusNachher. No value is reshaped or checked.
    ''' </summary>
    Public Shared Function CastMOBAuftragLog(objMobAuftragLog As cls_AuftragLog) As de.velvoro.mob.MobAuftragLog

        Dim ObjMobAuftragLog2 As New de.velvoro.mob.MobAuftragLog()

        ObjMobAuftragLog2.ID = objMobAuftragLog.ID
        ObjMobAuftragLog2.fk_MontAuftragID = objMobAuftragLog.fk_MontAuftragID
        ObjMobAuftragLog2.Zeitpunkt = objMobAuftragLog.Zeitpunkt
        ObjMobAuftragLog2.Benutzer = objMobAuftragLog.Benutzer
        ObjMobAuftragLog2.LogEintrag = objMobAuftragLog.LogEintrag
        ObjMobAuftragLog2.LogMOBStatusVorher = objMobAuftragLog.LogMOBStatusVorher
        ObjMobAuftragLog2.LogMOBStatusNachher = objMobAuftragLog.LogMOBStatusNachher

        Return ObjMobAuftragLog2

    End Function

    ''' <summary>
    ''' Mirrors the overload above for incoming log entries, copying the same seven properties under
    ''' the same names into a new cls_AuftragLog.
    ''' </summary>
    Public Shared Function CastMOBAuftragLog(objMobAuftragLog As de.velvoro.mob.MobAuftragLog) As cls_AuftragLog

        Dim objMobAuftragLog2 As New cls_AuftragLog()

        objMobAuftragLog2.ID = objMobAuftragLog.ID
        objMobAuftragLog2.fk_MontAuftragID = objMobAuftragLog.fk_MontAuftragID
        objMobAuftragLog2.Zeitpunkt = objMobAuftragLog.Zeitpunkt
        objMobAuftragLog2.Benutzer = objMobAuftragLog.Benutzer
        objMobAuftragLog2.LogEintrag = objMobAuftragLog.LogEintrag
        objMobAuftragLog2.LogMOBStatusVorher = objMobAuftragLog.LogMOBStatusVorher
        objMobAuftragLog2.LogMOBStatusNachher = objMobAuftragLog.LogMOBStatusNachher

        Return objMobAuftragLog2

    End Function

    ''' <summary>
    ''' Builds an outgoing MobBase64Item, copying the identifying and descriptive properties as they
    ''' are. The Base64 strings pass through a length rule before they are copied.
    ''' </summary>
    Public Shared Function CastMOBBase64Item(objMobBase64Item As cls_Base64Item) As de.velvoro.mob.MobBase64Item

        Dim ObjMobBase64Item2 As New de.velvoro.mob.MobBase64Item()

        ObjMobBase64Item2.ID = objMobBase64Item.ID
        ObjMobBase64Item2.fk_MontAuftragID = objMobBase64Item.fk_MontAuftragID
        ObjMobBase64Item2.Art = objMobBase64Item.Art
        ' The payload is passed on only when it is longer than one character; an empty string or a
        ' one-character string such as "A" becomes "". ItemBase64 must not be Nothing, because
        ' reading Length on it would throw a NullReferenceException.
        If objMobBase64Item.ItemBase64.Length > 1 Then
            ObjMobBase64Item2.ItemBase64 = objMobBase64Item.ItemBase64
        Else
            ObjMobBase64Item2.ItemBase64 = ""
        End If

        If objMobBase64Item.ItemInkBase64.Length > 1 Then
            ObjMobBase64Item2.ItemInkBase64 = ""
        Else
            ObjMobBase64Item2.ItemInkBase64 = ""
        End If
        ObjMobBase64Item2.ItemDateiname = objMobBase64Item.ItemDateiname
        ObjMobBase64Item2.ItemEndung = objMobBase64Item.ItemEndung
        ObjMobBase64Item2.ItemBeschreibung = objMobBase64Item.ItemBeschreibung
        ObjMobBase64Item2.CreateUser = objMobBase64Item.CreateUser
        ObjMobBase64Item2.CreateDate = objMobBase64Item.CreateDate
        ObjMobBase64Item2.UebertragungsArt = objMobBase64Item.UebertragungsArt

        Return ObjMobBase64Item2

    End Function

    ''' <summary>
    ''' Builds a cls_Base64Item from an incoming MobBase64Item, setting only the properties listed
    ''' here. All values except ItemBase64 are copied by name.
    ''' </summary>
    Public Shared Function CastMOBBase64Item(objMobBase64Item As de.velvoro.mob.MobBase64Item) As cls_Base64Item

        Dim objMobBase64Item2 As New cls_Base64Item()

        objMobBase64Item2.ID = objMobBase64Item.ID
        objMobBase64Item2.fk_MontAuftragID = objMobBase64Item.fk_MontAuftragID
        objMobBase64Item2.Art = objMobBase64Item.Art
        ' Applies the same length rule as the outgoing overload: more than one character is
        ' copied, anything shorter becomes "". A Nothing ItemBase64 throws here.
        If objMobBase64Item.ItemBase64.Length > 1 Then
            objMobBase64Item2.ItemBase64 = objMobBase64Item.ItemBase64
        Else
            objMobBase64Item2.ItemBase64 = ""
        End If

        objMobBase64Item2.ItemDateiname = objMobBase64Item.ItemDateiname
        objMobBase64Item2.ItemEndung = objMobBase64Item.ItemEndung
        objMobBase64Item2.ItemBeschreibung = objMobBase64Item.ItemBeschreibung
        objMobBase64Item2.CreateUser = objMobBase64Item.CreateUser
        objMobBase64Item2.CreateDate = objMobBase64Item.CreateDate
        objMobBase64Item2.UebertragungsArt = objMobBase64Item.UebertragungsArt

        Return objMobBase64Item2

    End Function
    ''' <summary>
    ''' Builds the outgoing MobAuftrag. The local ID is sent as MobileID, which the reverse overload
    ''' reads back into ID. Every other property keeps its name and value, so Betreff and Bemerkung
    ''' leave with whatever line endings they already have.
    ''' </summary>
    Public Shared Function CastMOBAuftrag(objMobAuftrag As cls_Auftrag) As de.velvoro.mob.MobAuftrag

        Dim ObjMobAuftrag2 As New de.velvoro.mob.MobAuftrag()

        ' This is the only renamed property in the Auftrag conversion; a change to the ID mapping
        ' has to be made here and in the reverse overload together.
        ObjMobAuftrag2.MobileID = objMobAuftrag.ID
        ObjMobAuftrag2.MontJournID = objMobAuftrag.MontJournID
        ObjMobAuftrag2.Montageauftragsnummer = objMobAuftrag.Montageauftragsnummer
        ObjMobAuftrag2.VorgangsNr = objMobAuftrag.VorgangsNr
        ObjMobAuftrag2.VorgangsArt = objMobAuftrag.VorgangsArt
        ObjMobAuftrag2.Betreff = objMobAuftrag.Betreff
        ObjMobAuftrag2.TerminId = objMobAuftrag.TerminId
        ObjMobAuftrag2.Termin = objMobAuftrag.Termin
        ObjMobAuftrag2.TerminBis = objMobAuftrag.TerminBis
        ObjMobAuftrag2.AdrNrGes = objMobAuftrag.AdrNrGes
        ObjMobAuftrag2.Name = objMobAuftrag.Name
        ObjMobAuftrag2.Vorname = objMobAuftrag.Vorname
        ObjMobAuftrag2.Zusatz = objMobAuftrag.Zusatz
        ObjMobAuftrag2.Strasse = objMobAuftrag.Strasse
        ObjMobAuftrag2.PLZ = objMobAuftrag.PLZ
        ObjMobAuftrag2.Ort = objMobAuftrag.Ort
        ObjMobAuftrag2.Kontakt1 = objMobAuftrag.Kontakt1
        ObjMobAuftrag2.Kontakt2 = objMobAuftrag.Kontakt2
        ObjMobAuftrag2.Kontakt3 = objMobAuftrag.Kontakt3
        ObjMobAuftrag2.AuftrGeber = objMobAuftrag.AuftrGeber
        ObjMobAuftrag2.IntBem = objMobAuftrag.IntBem
        ObjMobAuftrag2.Kategorie = objMobAuftrag.Kategorie
        ObjMobAuftrag2.RegieZuProjekt = objMobAuftrag.RegieZuProjekt
        ObjMobAuftrag2.AbtNr = objMobAuftrag.AbtNr
        ObjMobAuftrag2.WAnlagenNr = objMobAuftrag.WAnlagenNr
        ObjMobAuftrag2.Bemerkung = objMobAuftrag.Bemerkung
        ObjMobAuftrag2.Status = objMobAuftrag.Status
        ObjMobAuftrag2.AuftrErledigt = objMobAuftrag.AuftrErledigt
        ObjMobAuftrag2.AuftrErledigtZusatz = objMobAuftrag.AuftrErledigtZusatz
        ObjMobAuftrag2.AuftrAusgefArb = objMobAuftrag.AuftrAusgefArb
        ObjMobAuftrag2.CreateUser = objMobAuftrag.CreateUser
        ObjMobAuftrag2.CreateDate = objMobAuftrag.CreateDate
        ObjMobAuftrag2.EditUser = objMobAuftrag.EditUser
        ObjMobAuftrag2.EditDate = objMobAuftrag.EditDate
        ObjMobAuftrag2.anStderfUeberg = objMobAuftrag.anStderfUeberg
        ObjMobAuftrag2.Wiedervorlage = objMobAuftrag.Wiedervorlage
        ObjMobAuftrag2.MOBStatus = objMobAuftrag.MOBStatus
        ObjMobAuftrag2.MontageauftragsART = objMobAuftrag.MontageauftragsART
        ObjMobAuftrag2.PlanStunden = objMobAuftrag.PlanStunden
        ObjMobAuftrag2.RechAdrNrGes = objMobAuftrag.RechAdrNrGes
        ObjMobAuftrag2.RechName = objMobAuftrag.RechName
        ObjMobAuftrag2.RechVorname = objMobAuftrag.RechVorname
        ObjMobAuftrag2.RechZusatz = objMobAuftrag.RechZusatz
        ObjMobAuftrag2.RechStrasse = objMobAuftrag.RechStrasse
        ObjMobAuftrag2.RechPLZ = objMobAuftrag.RechPLZ
        ObjMobAuftrag2.RechOrt = objMobAuftrag.RechOrt
        ObjMobAuftrag2.ExtAuftragsNummer = objMobAuftrag.ExtAuftragsNummer
        ObjMobAuftrag2.Unterzeichner = objMobAuftrag.Unterzeichner
        ObjMobAuftrag2.Zustellungsart = objMobAuftrag.Zustellungsart
        ObjMobAuftrag2.Hauptmonteur = objMobAuftrag.Hauptmonteur
        ObjMobAuftrag2.Qualifikation = objMobAuftrag.Qualifikation
        ObjMobAuftrag2.mobBedarfsmeldung = objMobAuftrag.mobBedarfsmeldung
        ObjMobAuftrag2.FolgeauftragPlanstunden = objMobAuftrag.FolgeauftragPlanstunden
        ObjMobAuftrag2.FolgeauftragBeschreibung = objMobAuftrag.FolgeauftragBeschreibung
        ObjMobAuftrag2.Folgeauftrag = objMobAuftrag.Folgeauftrag
        ObjMobAuftrag2.TerminISTVon = objMobAuftrag.TerminISTVon
        ObjMobAuftrag2.TerminISTBis = objMobAuftrag.TerminISTBis
        ObjMobAuftrag2.fkAnsprechpartnerIDRechAdr = objMobAuftrag.fkAnsprechpartnerIDRechAdr
        ObjMobAuftrag2.fkAnsprechpartnerIDLieferAdr = objMobAuftrag.fkAnsprechpartnerIDLieferAdr
        ObjMobAuftrag2.NachunternehmerAdrKuerzel = objMobAuftrag.NachunternehmerAdrKuerzel
        ObjMobAuftrag2.NachUnternehmerLeistungstext = objMobAuftrag.NachUnternehmerLeistungstext
        ObjMobAuftrag2.NachUnternehmerKonditionstext = objMobAuftrag.NachUnternehmerKonditionstext
        ObjMobAuftrag2.AmpelKennzeichenMobMonteur = objMobAuftrag.AmpelKennzeichenMobMonteur
        ObjMobAuftrag2.Anlagenart = objMobAuftrag.Anlagenart
        ObjMobAuftrag2.UnterstatusId = objMobAuftrag.UnterstatusId
        ObjMobAuftrag2.InfoFuerMonteur = objMobAuftrag.InfoFuerMonteur

        Return ObjMobAuftrag2

    End Function

    ''' <summary>
    ''' Builds a cls_Auftrag from an incoming MobAuftrag, copying MobileID into ID and the rest by
    ''' name. Only Betreff and Bemerkung are altered, by normalising their line breaks. Both must be
    ''' non-Nothing, because Contains is called on them directly.
    ''' </summary>
    Public Shared Function CastMOBAuftrag(objMobAuftrag As de.velvoro.mob.MobAuftrag) As cls_Auftrag

        Dim objMobAuftrag2 As New cls_Auftrag()

        objMobAuftrag2.ID = objMobAuftrag.MobileID
        objMobAuftrag2.MontJournID = objMobAuftrag.MontJournID
        objMobAuftrag2.Montageauftragsnummer = objMobAuftrag.Montageauftragsnummer
        objMobAuftrag2.VorgangsNr = objMobAuftrag.VorgangsNr

        objMobAuftrag2.VorgangsArt = objMobAuftrag.VorgangsArt
        objMobAuftrag2.Betreff = objMobAuftrag.Betreff
        ' Converts bare line feeds to CR LF only when the text has at least one LF and no CR LF
        ' anywhere. Example: "a" LF "b" becomes "a" CR LF "b". Text that already holds a CR LF,
        ' even one mixed with bare LFs, is left untouched, because Replace would otherwise turn
        ' each existing CR LF into CR CR LF. And evaluates both sides, which has no effect here.
        If objMobAuftrag2.Betreff.Contains(vbLf) And objMobAuftrag2.Betreff.Contains(vbCrLf) = False Then
            objMobAuftrag2.Betreff = objMobAuftrag2.Betreff.Replace(vbLf, vbCrLf)
        End If

        objMobAuftrag2.TerminId = objMobAuftrag.TerminId
        objMobAuftrag2.Termin = objMobAuftrag.Termin
        objMobAuftrag2.TerminBis = objMobAuftrag.TerminBis
        objMobAuftrag2.AdrNrGes = objMobAuftrag.AdrNrGes
        objMobAuftrag2.Name = objMobAuftrag.Name
        objMobAuftrag2.Vorname = objMobAuftrag.Vorname
        objMobAuftrag2.Zusatz = objMobAuftrag.Zusatz
        objMobAuftrag2.Strasse = objMobAuftrag.Strasse
        objMobAuftrag2.PLZ = objMobAuftrag.PLZ
        objMobAuftrag2.Ort = objMobAuftrag.Ort
        objMobAuftrag2.Kontakt1 = objMobAuftrag.Kontakt1
        objMobAuftrag2.Kontakt2 = objMobAuftrag.Kontakt2
        objMobAuftrag2.Kontakt3 = objMobAuftrag.Kontakt3
        objMobAuftrag2.AuftrGeber = objMobAuftrag.AuftrGeber
        objMobAuftrag2.IntBem = objMobAuftrag.IntBem
        objMobAuftrag2.Kategorie = objMobAuftrag.Kategorie
        objMobAuftrag2.RegieZuProjekt = objMobAuftrag.RegieZuProjekt
        objMobAuftrag2.AbtNr = objMobAuftrag.AbtNr
        objMobAuftrag2.WAnlagenNr = objMobAuftrag.WAnlagenNr
        objMobAuftrag2.Bemerkung = objMobAuftrag.Bemerkung
        ' Applies the same normalisation to Bemerkung, with the same all-or-nothing rule and the
        ' same requirement that the text is not Nothing.
        If objMobAuftrag2.Bemerkung.Contains(vbLf) And objMobAuftrag2.Bemerkung.Contains(vbCrLf) = False Then
            objMobAuftrag2.Bemerkung = objMobAuftrag2.Bemerkung.Replace(vbLf, vbCrLf)
        End If
        objMobAuftrag2.Status = objMobAuftrag.Status
        objMobAuftrag2.AuftrErledigt = objMobAuftrag.AuftrErledigt
        objMobAuftrag2.AuftrErledigtZusatz = objMobAuftrag.AuftrErledigtZusatz
        objMobAuftrag2.AuftrAusgefArb = objMobAuftrag.AuftrAusgefArb
        objMobAuftrag2.CreateUser = objMobAuftrag.CreateUser
        objMobAuftrag2.CreateDate = objMobAuftrag.CreateDate
        objMobAuftrag2.EditUser = objMobAuftrag.EditUser
        objMobAuftrag2.EditDate = objMobAuftrag.EditDate
        objMobAuftrag2.anStderfUeberg = objMobAuftrag.anStderfUeberg
        objMobAuftrag2.Wiedervorlage = objMobAuftrag.Wiedervorlage
        objMobAuftrag2.MOBStatus = objMobAuftrag.MOBStatus
        objMobAuftrag2.MontageauftragsART = objMobAuftrag.MontageauftragsART
        objMobAuftrag2.PlanStunden = objMobAuftrag.PlanStunden
        objMobAuftrag2.RechAdrNrGes = objMobAuftrag.RechAdrNrGes
        objMobAuftrag2.RechName = objMobAuftrag.RechName
        objMobAuftrag2.RechVorname = objMobAuftrag.RechVorname
        objMobAuftrag2.RechZusatz = objMobAuftrag.RechZusatz
        objMobAuftrag2.RechStrasse = objMobAuftrag.RechStrasse
        objMobAuftrag2.RechPLZ = objMobAuftrag.RechPLZ
        objMobAuftrag2.RechOrt = objMobAuftrag.RechOrt
        objMobAuftrag2.ExtAuftragsNummer = objMobAuftrag.ExtAuftragsNummer
        objMobAuftrag2.Unterzeichner = objMobAuftrag.Unterzeichner
        objMobAuftrag2.Zustellungsart = objMobAuftrag.Zustellungsart
        objMobAuftrag2.Hauptmonteur = objMobAuftrag.Hauptmonteur
        objMobAuftrag2.Qualifikation = objMobAuftrag.Qualifikation
        objMobAuftrag2.mobBedarfsmeldung = objMobAuftrag.mobBedarfsmeldung
        objMobAuftrag2.FolgeauftragPlanstunden = objMobAuftrag.FolgeauftragPlanstunden
        objMobAuftrag2.FolgeauftragBeschreibung = objMobAuftrag.FolgeauftragBeschreibung
        objMobAuftrag2.Folgeauftrag = objMobAuftrag.Folgeauftrag
        objMobAuftrag2.TerminISTVon = objMobAuftrag.TerminISTVon
        objMobAuftrag2.TerminISTBis = objMobAuftrag.TerminISTBis
        objMobAuftrag2.fkAnsprechpartnerIDRechAdr = objMobAuftrag.fkAnsprechpartnerIDRechAdr
        objMobAuftrag2.fkAnsprechpartnerIDLieferAdr = objMobAuftrag.fkAnsprechpartnerIDLieferAdr
        objMobAuftrag2.NachunternehmerAdrKuerzel = objMobAuftrag.NachunternehmerAdrKuerzel
        objMobAuftrag2.NachUnternehmerLeistungstext = objMobAuftrag.NachUnternehmerLeistungstext
        objMobAuftrag2.NachUnternehmerKonditionstext = objMobAuftrag.NachUnternehmerKonditionstext
        objMobAuftrag2.AmpelKennzeichenMobMonteur = objMobAuftrag.AmpelKennzeichenMobMonteur
        objMobAuftrag2.Anlagenart = objMobAuftrag.Anlagenart
        objMobAuftrag2.UnterstatusId = objMobAuftrag.UnterstatusId
        objMobAuftrag2.InfoFuerMonteur = objMobAuftrag.InfoFuerMonteur

        Return objMobAuftrag2

    End Function

    ''' <summary>
    ''' Builds an outgoing MobPosition by copying every property of the cls_Position under the same
    ''' name. No value is recalculated or checked, so figures that depend on one another are sent
    ''' exactly as stored.
    ''' </summary>
    Public Shared Function CastMOBPosition(MobPosition As cls_Position) As de.velvoro.mob.MobPosition

        Dim objMobPosition2 As New de.velvoro.mob.MobPosition
        objMobPosition2.PosKey = MobPosition.PosKey
        objMobPosition2.PosSaNT = MobPosition.PosSaNT
        objMobPosition2.PosMenge = MobPosition.PosMenge
        objMobPosition2.PosAufmMenge = MobPosition.PosAufmMenge
        objMobPosition2.PosPEinh = MobPosition.PosPEinh
        objMobPosition2.PosMatM = MobPosition.PosMatM
        objMobPosition2.PosMatZ = MobPosition.PosMatZ
        objMobPosition2.PosMat = MobPosition.PosMat
        objMobPosition2.PosZubM = MobPosition.PosZubM
        objMobPosition2.PosZubZ = MobPosition.PosZubZ
        objMobPosition2.PosZub = MobPosition.PosZub
        objMobPosition2.PosLohnW = MobPosition.PosLohnW
        objMobPosition2.PosLohnB = MobPosition.PosLohnB
        objMobPosition2.PosLohnM = MobPosition.PosLohnM
        objMobPosition2.PosLohn = MobPosition.PosLohn
        objMobPosition2.PosEP = MobPosition.PosEP
        objMobPosition2.PosGP = MobPosition.PosGP
        objMobPosition2.PosAZtBNetto = MobPosition.PosAZtBNetto
        objMobPosition2.PosAZtWNetto = MobPosition.PosAZtWNetto
        objMobPosition2.PosKoArt = MobPosition.PosKoArt
        objMobPosition2.PosNMatM = MobPosition.PosNMatM
        objMobPosition2.PosNMatZ = MobPosition.PosNMatZ
        objMobPosition2.PosNMat = MobPosition.PosNMat
        objMobPosition2.PosNZubM = MobPosition.PosNZubM
        objMobPosition2.PosNZubZ = MobPosition.PosNZubZ
        objMobPosition2.PosNZub = MobPosition.PosNZub
        objMobPosition2.PosVK1 = MobPosition.PosVK1
        objMobPosition2.PosVK2 = MobPosition.PosVK2
        objMobPosition2.PosVK3 = MobPosition.PosVK3
        objMobPosition2.PosBrutto = MobPosition.PosBrutto
        objMobPosition2.PosAZtW = MobPosition.PosAZtW
        objMobPosition2.PosAZtB = MobPosition.PosAZtB
        objMobPosition2.PosAZt = MobPosition.PosAZt
        objMobPosition2.PosMwst = MobPosition.PosMwst
        objMobPosition2.PosDatErfas = MobPosition.PosDatErfas
        objMobPosition2.PosDatAend = MobPosition.PosDatAend
        objMobPosition2.PosDatKalk = MobPosition.PosDatKalk
        objMobPosition2.PosProj = MobPosition.PosProj
        objMobPosition2.PosTitel = MobPosition.PosTitel
        objMobPosition2.PosNr = MobPosition.PosNr
        objMobPosition2.PosUNr = MobPosition.PosUNr
        objMobPosition2.PosSaKZ = MobPosition.PosSaKZ
        objMobPosition2.PosSaSZ = MobPosition.PosSaSZ
        objMobPosition2.PosZsKZ = MobPosition.PosZsKZ
        objMobPosition2.PosTexKZ = MobPosition.PosTexKZ
        objMobPosition2.PosArtNr = MobPosition.PosArtNr
        objMobPosition2.PosEinh = MobPosition.PosEinh
        objMobPosition2.PosText1 = MobPosition.PosText1
        objMobPosition2.PosText2 = MobPosition.PosText2
        objMobPosition2.PosLText = MobPosition.PosLText
        objMobPosition2.PosZTab = MobPosition.PosZTab
        objMobPosition2.PosAZtEH = MobPosition.PosAZtEH
        objMobPosition2.PosKalkMerk = MobPosition.PosKalkMerk
        objMobPosition2.PosVonErfas = MobPosition.PosVonErfas
        objMobPosition2.PosVonAend = MobPosition.PosVonAend
        objMobPosition2.PosVerarb = MobPosition.PosVerarb
        objMobPosition2.BruttoByIncl = MobPosition.BruttoByIncl
        objMobPosition2.CheckDate = MobPosition.CheckDate
        objMobPosition2.LvSeite = MobPosition.LvSeite
        objMobPosition2.UPosDrucken = MobPosition.UPosDrucken
        objMobPosition2.PosNachlass = MobPosition.PosNachlass
        objMobPosition2.DelNotiz = MobPosition.DelNotiz
        objMobPosition2.LtDrucken = MobPosition.LtDrucken
        objMobPosition2.AufmassZeile = MobPosition.AufmassZeile
        objMobPosition2.PosInfo = MobPosition.PosInfo
        ' PosKeyORG and CheckDateORG are copied as values separate from PosKey and CheckDate, so
        ' the two pairs may differ and both reach the receiver.
        objMobPosition2.PosKeyORG = MobPosition.PosKeyORG
        objMobPosition2.CheckDateORG = MobPosition.CheckDateORG
        objMobPosition2.PosSync = MobPosition.PosSync

        Return objMobPosition2

    End Function
    ''' <summary>
    ''' Builds a cls_Position from an incoming MobPosition. The kind of position is not read from
    ''' the MobPosition; the caller passes it as ePosArt.
    ''' </summary>
    Public Shared Function CastMOBPosition(MobPosition As de.velvoro.mob.MobPosition, ePosArt As cls_Position.enPosArt) As cls_Position

        ' The constructor runs with ePosArt before any property is copied. The values from
        ' MobPosition are assigned afterwards, so they overwrite any matching values the
        ' constructor may have set.
        Dim objPosition As New cls_Position(ePosArt)
        objPosition.PosKey = MobPosition.PosKey
        objPosition.PosSaNT = MobPosition.PosSaNT
        objPosition.PosMenge = MobPosition.PosMenge
        objPosition.PosAufmMenge = MobPosition.PosAufmMenge
        objPosition.PosPEinh = MobPosition.PosPEinh
        objPosition.PosMatM = MobPosition.PosMatM
        objPosition.PosMatZ = MobPosition.PosMatZ
        objPosition.PosMat = MobPosition.PosMat
        objPosition.PosZubM = MobPosition.PosZubM
        objPosition.PosZubZ = MobPosition.PosZubZ
        objPosition.PosZub = MobPosition.PosZub
        objPosition.PosLohnW = MobPosition.PosLohnW
        objPosition.PosLohnB = MobPosition.PosLohnB
        objPosition.PosLohnM = MobPosition.PosLohnM
        objPosition.PosLohn = MobPosition.PosLohn
        objPosition.PosEP = MobPosition.PosEP
        objPosition.PosGP = MobPosition.PosGP
        objPosition.PosAZtBNetto = MobPosition.PosAZtBNetto
        objPosition.PosAZtWNetto = MobPosition.PosAZtWNetto
        objPosition.PosKoArt = MobPosition.PosKoArt
        objPosition.PosNMatM = MobPosition.PosNMatM
        objPosition.PosNMatZ = MobPosition.PosNMatZ
        objPosition.PosNMat = MobPosition.PosNMat
        objPosition.PosNZubM = MobPosition.PosNZubM
        objPosition.PosNZubZ = MobPosition.PosNZubZ
        objPosition.PosNZub = MobPosition.PosNZub
        objPosition.PosVK1 = MobPosition.PosVK1
        objPosition.PosVK2 = MobPosition.PosVK2
        objPosition.PosVK3 = MobPosition.PosVK3
        objPosition.PosBrutto = MobPosition.PosBrutto
        objPosition.PosAZtW = MobPosition.PosAZtW
        objPosition.PosAZtB = MobPosition.PosAZtB
        objPosition.PosAZt = MobPosition.PosAZt
        objPosition.PosMwst = MobPosition.PosMwst
        objPosition.PosDatErfas = MobPosition.PosDatErfas
        objPosition.PosDatAend = MobPosition.PosDatAend
        objPosition.PosDatKalk = MobPosition.PosDatKalk
        objPosition.PosProj = MobPosition.PosProj
        objPosition.PosTitel = MobPosition.PosTitel
        objPosition.PosNr = MobPosition.PosNr
        objPosition.PosUNr = MobPosition.PosUNr
        objPosition.PosSaKZ = MobPosition.PosSaKZ
        objPosition.PosSaSZ = MobPosition.PosSaSZ
        objPosition.PosZsKZ = MobPosition.PosZsKZ
        objPosition.PosTexKZ = MobPosition.PosTexKZ
        objPosition.PosArtNr = MobPosition.PosArtNr
        objPosition.PosEinh = MobPosition.PosEinh
        objPosition.PosText1 = MobPosition.PosText1
        objPosition.PosText2 = MobPosition.PosText2
        objPosition.PosLText = MobPosition.PosLText
        objPosition.PosZTab = MobPosition.PosZTab
        objPosition.PosAZtEH = MobPosition.PosAZtEH
        objPosition.PosKalkMerk = MobPosition.PosKalkMerk
        objPosition.PosVonErfas = MobPosition.PosVonErfas
        objPosition.PosVonAend = MobPosition.PosVonAend
        objPosition.PosVerarb = MobPosition.PosVerarb
        objPosition.BruttoByIncl = MobPosition.BruttoByIncl
        objPosition.CheckDate = MobPosition.CheckDate
        objPosition.LvSeite = MobPosition.LvSeite
        objPosition.UPosDrucken = MobPosition.UPosDrucken
        objPosition.PosNachlass = MobPosition.PosNachlass
        objPosition.DelNotiz = MobPosition.DelNotiz
        objPosition.LtDrucken = MobPosition.LtDrucken
        objPosition.AufmassZeile = MobPosition.AufmassZeile
        objPosition.PosInfo = MobPosition.PosInfo
        objPosition.PosKeyORG = MobPosition.PosKeyORG
        objPosition.CheckDateORG = MobPosition.CheckDateORG
        objPosition.PosSync = MobPosition.PosSync

        Return objPosition

    End Function
End Class
