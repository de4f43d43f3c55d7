' Converts maintenance data between the mobile types in velvoro.mob and the bnMOBBasis classes by
' copying properties field by field into newly created objects. CastMOBWartungsanlage builds a
' whole plant: it copies the scalar fields, then walks each child collection and passes every
' element to a per-item converter, such as the device, device level and device group converters
' further down. The device, level and group converters come in overloaded pairs, one for each
' direction, and the argument's type picks which one runs. No method here keeps state; each call
' only reads its argument and returns a new object. Because Option Strict is off, assignments
' between properties of differing types compile and are converted at run time.
Option Strict Off
Option Explicit On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports ALVEDOR.MOB.melriTix.de

Partial Public Class clsFunctions

    ''' <summary>
    ''' Takes a plant from the mobile model and returns a new cls_W2Anlage. The argument must not be
    ''' Nothing, because the first property read would raise a NullReferenceException. Scalar fields
    ''' are copied first. Each child collection is then converted only when its source is not
    ''' Nothing. A missing collection leaves the target property unassigned, while an empty one
    ''' yields an empty list. Example: a source with 3 devices and WartMessdaten = Nothing returns
    ''' W2Geräte holding 3 converted devices and leaves W2Messdaten untouched.
    ''' </summary>
    Public Shared Function CastMOBWartungsanlage(ByVal objMobWartungsanlage As velvoro.mob.MobW2Anlage) As cls_W2Anlage

        ' A fresh target is created on every call, so the caller owns the result, and setting its
        ' properties later does not change the source object.
        Dim objWartungsanlage As New bnMOBBasis.cls_W2Anlage

        ' Plain property-to-property copies follow. The names match one to one except for the two
        ' on-site contact fields further down. Values are assigned as read, with no trimming,
        ' defaulting or validation, so Nothing or empty values pass through unchanged.
        objWartungsanlage.Abteilungsnummer = objMobWartungsanlage.Abteilungsnummer
        objWartungsanlage.AdresseAnlage = objMobWartungsanlage.AdresseAnlage
        objWartungsanlage.AdresseEigentuemer = objMobWartungsanlage.AdresseEigentuemer
        objWartungsanlage.AdresseHausmeister = objMobWartungsanlage.AdresseHausmeister
        objWartungsanlage.AdresseHausverwalter = objMobWartungsanlage.AdresseHausverwalter
        objWartungsanlage.AdresseLeistungsempfaenger = objMobWartungsanlage.AdresseLeistungsempfaenger
        objWartungsanlage.AdresseMieter = objMobWartungsanlage.AdresseMieter
        objWartungsanlage.AdressePaechter = objMobWartungsanlage.AdressePaechter
        objWartungsanlage.AdresseRechnung = objMobWartungsanlage.AdresseRechnung
        objWartungsanlage.AnlagenNr = objMobWartungsanlage.AnlagenNr
        objWartungsanlage.AnlagenOrt = objMobWartungsanlage.AnlagenOrt
        objWartungsanlage.AnlagenPlz = objMobWartungsanlage.AnlagenPlz
        objWartungsanlage.AnlagenStadt = objMobWartungsanlage.AnlagenStadt
        objWartungsanlage.AnlagenStrasse = objMobWartungsanlage.AnlagenStrasse
        objWartungsanlage.AnsprechpartnerVorOrt = objMobWartungsanlage.AnsprechpartnerVorOrt
        objWartungsanlage.Ansprechzeiten = objMobWartungsanlage.Ansprechzeiten
        objWartungsanlage.Bemerkung = objMobWartungsanlage.Bemerkung
        objWartungsanlage.Benutzerfeld1 = objMobWartungsanlage.Benutzerfeld1
        objWartungsanlage.Benutzerfeld2 = objMobWartungsanlage.Benutzerfeld2
        objWartungsanlage.Benutzerfeld3 = objMobWartungsanlage.Benutzerfeld3
        objWartungsanlage.Benutzerfeld4 = objMobWartungsanlage.Benutzerfeld4
        objWartungsanlage.Benutzerfeld5 = objMobWartungsanlage.Benutzerfeld5
        objWartungsanlage.Benutzerfeld6 = objMobWartungsanlage.Benutzerfeld6
        objWartungsanlage.Benutzerfeld7 = objMobWartungsanlage.Benutzerfeld7
        objWartungsanlage.Benutzerfeld8 = objMobWartungsanlage.Benutzerfeld8
        objWartungsanlage.Benutzerfeld9 = objMobWartungsanlage.Benutzerfeld9
        objWartungsanlage.Benutzerfeld10 = objMobWartungsanlage.Benutzerfeld10
        objWartungsanlage.Benutzerfeld11 = objMobWartungsanlage.Benutzerfeld11
        objWartungsanlage.Benutzerfeld12 = objMobWartungsanlage.Benutzerfeld12
        objWartungsanlage.Benutzerfeld13 = objMobWartungsanlage.Benutzerfeld13
        objWartungsanlage.Benutzerfeld14 = objMobWartungsanlage.Benutzerfeld14
        objWartungsanlage.Benutzerfeld15 = objMobWartungsanlage.Benutzerfeld15
        objWartungsanlage.Benutzerfeld16 = objMobWartungsanlage.Benutzerfeld16
        objWartungsanlage.Benutzerfeld17 = objMobWartungsanlage.Benutzerfeld17
        objWartungsanlage.Benutzerfeld18 = objMobWartungsanlage.Benutzerfeld18
        objWartungsanlage.Benutzerfeld19 = objMobWartungsanlage.Benutzerfeld19
        objWartungsanlage.Benutzerfeld20 = objMobWartungsanlage.Benutzerfeld20
        objWartungsanlage.Bezeichnung = objMobWartungsanlage.Bezeichnung
        objWartungsanlage.Brennstoffart = objMobWartungsanlage.Brennstoffart
        objWartungsanlage.EmailAdresse = objMobWartungsanlage.EmailAdresse
        objWartungsanlage.EntstandenAusProjNr = objMobWartungsanlage.EntstandenAusProjNr
        ' The created and changed date and user fields are copied rather than reset, so the result
        ' keeps the source's audit stamps.
        objWartungsanlage.ErfasstDatum = objMobWartungsanlage.ErfasstDatum
        objWartungsanlage.ErfasstUser = objMobWartungsanlage.ErfasstUser
        objWartungsanlage.fkAnsprechpartnerIDAnlage = objMobWartungsanlage.fkAnsprechpartnerIDAnlage
        objWartungsanlage.fkAnsprechpartnerIDEigentuemer = objMobWartungsanlage.fkAnsprechpartnerIDEigentuemer
        objWartungsanlage.fkAnsprechpartnerIDHausmeister = objMobWartungsanlage.fkAnsprechpartnerIDHausmeister
        objWartungsanlage.fkAnsprechpartnerIDHausverwalter = objMobWartungsanlage.fkAnsprechpartnerIDHausverwalter
        objWartungsanlage.fkAnsprechpartnerIDLeistungsempfaenger = objMobWartungsanlage.fkAnsprechpartnerIDLeistungsempfaenger
        objWartungsanlage.fkAnsprechpartnerIDMieter = objMobWartungsanlage.fkAnsprechpartnerIDMieter
        objWartungsanlage.fkAnsprechpartnerIDPaechter = objMobWartungsanlage.fkAnsprechpartnerIDPaechter
        objWartungsanlage.fkAnsprechpartnerIDRechnung = objMobWartungsanlage.fkAnsprechpartnerIDRechnung
        objWartungsanlage.fkAntrittsprioritaetKennziffer = objMobWartungsanlage.fkAntrittsprioritaetKennziffer
        objWartungsanlage.fkGruppenanlage = objMobWartungsanlage.fkGruppenanlage
        objWartungsanlage.GeaendertDatum = objMobWartungsanlage.GeaendertDatum
        objWartungsanlage.GeaendertUser = objMobWartungsanlage.GeaendertUser
        objWartungsanlage.Geokoordinaten = objMobWartungsanlage.Geokoordinaten
        objWartungsanlage.InfoText = objMobWartungsanlage.InfoText
        ' The lock date and lock user are carried over as they are; this conversion neither takes
        ' nor releases a lock.
        objWartungsanlage.LockDate = objMobWartungsanlage.LockDate
        objWartungsanlage.LockUser = objMobWartungsanlage.LockUser
        objWartungsanlage.Monteur = objMobWartungsanlage.Monteur
        objWartungsanlage.NaechsterEinsatzAusfuehrenBei = objMobWartungsanlage.NaechsterEinsatzAusfuehrenBei
        objWartungsanlage.NaechsterEinsatzInfos = objMobWartungsanlage.NaechsterEinsatzInfos
        objWartungsanlage.Organisation = objMobWartungsanlage.Organisation
        objWartungsanlage.Parkmoeglichkeiten = objMobWartungsanlage.Parkmoeglichkeiten
        ' The source and target names differ here: the source's PositionAnsprechpartner feeds the
        ' target's PositionAnsprechpartnerVorOrt. Renaming either property must keep this pairing.
        objWartungsanlage.PositionAnsprechpartnerVorOrt = objMobWartungsanlage.PositionAnsprechpartner
        objWartungsanlage.Qualifikation = objMobWartungsanlage.Qualifikation
        objWartungsanlage.Rufname = objMobWartungsanlage.Rufname
        ' This is the second mismatched pair: RufnummerAnsprechpartner on the source fills
        ' RufnummerAnsprechpartnerVorOrt on the target.
        objWartungsanlage.RufnummerAnsprechpartnerVorOrt = objMobWartungsanlage.RufnummerAnsprechpartner
        objWartungsanlage.Schluesselnummer = objMobWartungsanlage.Schluesselnummer
        objWartungsanlage.Selekt = objMobWartungsanlage.Selekt
        objWartungsanlage.ZuBeachten = objMobWartungsanlage.ZuBeachten
        objWartungsanlage.ZugangHaupteingang = objMobWartungsanlage.ZugangHaupteingang
        objWartungsanlage.ZugangTechnikraeume = objMobWartungsanlage.ZugangTechnikraeume
        objWartungsanlage.ZuProjNr = objMobWartungsanlage.ZuProjNr
        objWartungsanlage.Kondition = objMobWartungsanlage.Kondition
        objWartungsanlage.Zusatzartikel = objMobWartungsanlage.Zusatzartikel
        ' The underscore-prefixed members are copied like the others. They must stay accessible
        ' from clsFunctions on both types for these lines to compile.
        objWartungsanlage._AnlagenArt = objMobWartungsanlage._AnlagenArt
        objWartungsanlage._fkRahmenanlage = objMobWartungsanlage._fkRahmenanlage
        objWartungsanlage._NaechsteWartungFaelligAm = objMobWartungsanlage._NaechsteWartungFaelligAm
        objWartungsanlage._NaechsteWartungInfo = objMobWartungsanlage._NaechsteWartungInfo

        ' Work orders sit two levels deep, so both the container and its inner ItemsContainer are
        ' checked. If either is Nothing, W2Aufträge is not assigned at all.
        If objMobWartungsanlage.WartAuftragItemsContainer IsNot Nothing Then
            If objMobWartungsanlage.WartAuftragItemsContainer.ItemsContainer IsNot Nothing Then
                ' The list is created before the loop, so an empty inner container still produces
                ' an empty, non-null list.
                objWartungsanlage.W2Aufträge = New List(Of bnMOBBasis.cls_Regieauftrag)
                ' Each element is converted by CastMOBRegieauftrag and appended in enumeration
                ' order, so the source order is kept. An element that cannot convert to
                ' MobRegieAuftrag raises an InvalidCastException at run time.
                For Each objitem As velvoro.mob.MobRegieAuftrag In objMobWartungsanlage.WartAuftragItemsContainer.ItemsContainer
                    objWartungsanlage.W2Aufträge.Add(CastMOBRegieauftrag(objitem))
                Next
            End If
        End If
        ' Devices follow the same pattern: a new list is created only when the source list exists,
        ' and it gets one converted device per source element, in the same order.
        If objMobWartungsanlage.WartGeräte IsNot Nothing Then
            objWartungsanlage.W2Geräte = New List(Of bnMOBBasis.cls_W2Geraet)
            For Each objitem As velvoro.mob.MobW2Geraet In objMobWartungsanlage.WartGeräte
                ' A Nothing element reaches CastMOBWartungGerät and fails there at the first
                ' property read, so the source list must hold no null entries.
                objWartungsanlage.W2Geräte.Add(CastMOBWartungGerät(objitem))
            Next
        End If
        ' Levels are converted apart from the devices. Their Id values are copied unchanged, so
        ' each device's fkEbeneId still matches a level Id in the result.
        If objMobWartungsanlage.WartGeräteEbenen IsNot Nothing Then
            objWartungsanlage.W2GeräteEbenen = New List(Of bnMOBBasis.cls_W2GeraeteEbene)
            For Each objitem As velvoro.mob.MobW2GeraeteEbene In objMobWartungsanlage.WartGeräteEbenen
                objWartungsanlage.W2GeräteEbenen.Add(CastMOBWartungGeräteEbene(objitem))
            Next
        End If
        ' Groups likewise keep their Id and fkEbeneId, so the device-to-group and group-to-level
        ' links survive the conversion.
        If objMobWartungsanlage.WartGeräteGruppen IsNot Nothing Then
            objWartungsanlage.W2GeräteGruppen = New List(Of bnMOBBasis.cls_W2GeraeteGruppe)
            For Each objitem As velvoro.mob.MobW2GeraeteGruppe In objMobWartungsanlage.WartGeräteGruppen
                objWartungsanlage.W2GeräteGruppen.Add(CastMOBWartungGeräteGruppe(objitem))
            Next
        End If
        ' Measurement data, contracts, address assignments and logbook entries below each use the
        ' same loop: it runs only when the source is not Nothing, keeps the source order and calls
        ' its own per-item converter.
        If objMobWartungsanlage.WartMessdaten IsNot Nothing Then
            objWartungsanlage.W2Messdaten = New List(Of cls_W2Messdaten)
            For Each objitem As velvoro.mob.MobW2Messdaten In objMobWartungsanlage.WartMessdaten
                objWartungsanlage.W2Messdaten.Add(CastMOBWartungMessdaten(objitem))
            Next
        End If
        If objMobWartungsanlage.WartVerträge IsNot Nothing Then
            objWartungsanlage.W2Verträge = New List(Of bnMOBBasis.cls_W2Vertrag)
            For Each objitem As velvoro.mob.MobW2Vertrag In objMobWartungsanlage.WartVerträge
                objWartungsanlage.W2Verträge.Add(CastMOBWartungVertrag(objitem))
            Next
        End If
        If objMobWartungsanlage.WartAdresszuordnungen IsNot Nothing Then
            objWartungsanlage.W2Adresszuordnungen = New List(Of bnMOBBasis.cls_W2Adresszuordnungen)
            For Each objitem As velvoro.mob.MobW2Adresszuordnungen In objMobWartungsanlage.WartAdresszuordnungen
                objWartungsanlage.W2Adresszuordnungen.Add(CastMOBWartungAdresszuordnung(objitem))
            Next
        End If
        If objMobWartungsanlage.WartLogbuch IsNot Nothing Then
            objWartungsanlage.W2Logbuch = New List(Of bnMOBBasis.cls_W2Logbuch)
            For Each objitem As velvoro.mob.MobW2Logbuch In objMobWartungsanlage.WartLogbuch
                objWartungsanlage.W2Logbuch.Add(CastMOBWartungLogbuch(objitem))
            Next
        End If
        ' Intervals are not looped here. The whole WartIntervalle value goes to
        ' CastMOBWartungIntervall in one call, and its result is assigned directly, so any
        ' per-item handling lives in that converter.
        If objMobWartungsanlage.WartIntervalle IsNot Nothing Then
            objWartungsanlage.W2Intervalle = CastMOBWartungIntervall(objMobWartungsanlage.WartIntervalle)
        End If
        ' Device intervals are handled the same way: one call with the whole WartIntervalleGeraete
        ' value, and the result is assigned as returned.
        If objMobWartungsanlage.WartIntervalleGeraete IsNot Nothing Then
            objWartungsanlage.W2IntervalleGeraete = CastMOBWartungIntervallGeraete(objMobWartungsanlage.WartIntervalleGeraete)
        End If

        ' If every source collection is Nothing, the returned plant carries only the scalar
        ' fields, and its collection properties are left as the constructor set them.
        Return objWartungsanlage

    End Function

    ''' <summary>
    ''' Converts a mobile device into a new bnMOBBasis device. Every listed field is copied
    ''' verbatim, and target members not listed here are not touched. The argument must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungGerät(ByVal objMobWartungGerät As velvoro.mob.MobW2Geraet) As cls_W2Geraet

        ' The origin flag is fixed to Bestand_Hauptsystem through the constructor for every device
        ' built here; it is not read from the source.
        Dim objWartungGerät As New bnMOBBasis.cls_W2Geraet(bnMOBBasis.cls_W2Geraet.eHerkunftstyp.Bestand_Hauptsystem)

        ' The fifty user fields, Benutzer1 to Benutzer50, are copied one by one. Adding a field to
        ' either type means adding a line here and in the reverse overload below.
        objWartungGerät.Baujahr = objMobWartungGerät.Baujahr
        objWartungGerät.Bauteil = objMobWartungGerät.Bauteil
        objWartungGerät.Benutzer1 = objMobWartungGerät.Benutzer1
        objWartungGerät.Benutzer2 = objMobWartungGerät.Benutzer2
        objWartungGerät.Benutzer3 = objMobWartungGerät.Benutzer3
        objWartungGerät.Benutzer4 = objMobWartungGerät.Benutzer4
        objWartungGerät.Benutzer5 = objMobWartungGerät.Benutzer5
        objWartungGerät.Benutzer6 = objMobWartungGerät.Benutzer6
        objWartungGerät.Benutzer7 = objMobWartungGerät.Benutzer7
        objWartungGerät.Benutzer8 = objMobWartungGerät.Benutzer8
        objWartungGerät.Benutzer9 = objMobWartungGerät.Benutzer9
        objWartungGerät.Benutzer10 = objMobWartungGerät.Benutzer10
        objWartungGerät.Benutzer11 = objMobWartungGerät.Benutzer11
        objWartungGerät.Benutzer12 = objMobWartungGerät.Benutzer12
        objWartungGerät.Benutzer13 = objMobWartungGerät.Benutzer13
        objWartungGerät.Benutzer14 = objMobWartungGerät.Benutzer14
        objWartungGerät.Benutzer15 = objMobWartungGerät.Benutzer15
        objWartungGerät.Benutzer16 = objMobWartungGerät.Benutzer16
        objWartungGerät.Benutzer17 = objMobWartungGerät.Benutzer17
        objWartungGerät.Benutzer18 = objMobWartungGerät.Benutzer18
        objWartungGerät.Benutzer19 = objMobWartungGerät.Benutzer19
        objWartungGerät.Benutzer20 = objMobWartungGerät.Benutzer20
        objWartungGerät.Benutzer21 = objMobWartungGerät.Benutzer21
        objWartungGerät.Benutzer22 = objMobWartungGerät.Benutzer22
        objWartungGerät.Benutzer23 = objMobWartungGerät.Benutzer23
        objWartungGerät.Benutzer24 = objMobWartungGerät.Benutzer24
        objWartungGerät.Benutzer25 = objMobWartungGerät.Benutzer25
        objWartungGerät.Benutzer26 = objMobWartungGerät.Benutzer26
        objWartungGerät.Benutzer27 = objMobWartungGerät.Benutzer27
        objWartungGerät.Benutzer28 = objMobWartungGerät.Benutzer28
        objWartungGerät.Benutzer29 = objMobWartungGerät.Benutzer29
        objWartungGerät.Benutzer30 = objMobWartungGerät.Benutzer30
        objWartungGerät.Benutzer31 = objMobWartungGerät.Benutzer31
        objWartungGerät.Benutzer32 = objMobWartungGerät.Benutzer32
        objWartungGerät.Benutzer33 = objMobWartungGerät.Benutzer33
        objWartungGerät.Benutzer34 = objMobWartungGerät.Benutzer34
        objWartungGerät.Benutzer35 = objMobWartungGerät.Benutzer35
        objWartungGerät.Benutzer36 = objMobWartungGerät.Benutzer36
        objWartungGerät.Benutzer37 = objMobWartungGerät.Benutzer37
        objWartungGerät.Benutzer38 = objMobWartungGerät.Benutzer38
        objWartungGerät.Benutzer39 = objMobWartungGerät.Benutzer39
        objWartungGerät.Benutzer40 = objMobWartungGerät.Benutzer40
        objWartungGerät.Benutzer41 = objMobWartungGerät.Benutzer41
        objWartungGerät.Benutzer42 = objMobWartungGerät.Benutzer42
        objWartungGerät.Benutzer43 = objMobWartungGerät.Benutzer43
        objWartungGerät.Benutzer44 = objMobWartungGerät.Benutzer44
        objWartungGerät.Benutzer45 = objMobWartungGerät.Benutzer45
        objWartungGerät.Benutzer46 = objMobWartungGerät.Benutzer46
        objWartungGerät.Benutzer47 = objMobWartungGerät.Benutzer47
        objWartungGerät.Benutzer48 = objMobWartungGerät.Benutzer48
        objWartungGerät.Benutzer49 = objMobWartungGerät.Benutzer49
        objWartungGerät.Benutzer50 = objMobWartungGerät.Benutzer50
        objWartungGerät.Drucken = objMobWartungGerät.Drucken
        objWartungGerät.ErfasstDatum = objMobWartungGerät.ErfasstDatum
        objWartungGerät.ErfasstUser = objMobWartungGerät.ErfasstUser
        ' fkEbeneId and fkGruppeId link the device to a level and a group by id. They are copied
        ' as is, with no check that the referenced level or group exists.
        objWartungGerät.fkEbeneId = objMobWartungGerät.fkEbeneId
        objWartungGerät.fkGruppeId = objMobWartungGerät.fkGruppeId
        objWartungGerät.FuehrungsArtikel = objMobWartungGerät.FuehrungsArtikel
        objWartungGerät.GeaendertDatum = objMobWartungGerät.GeaendertDatum
        objWartungGerät.GeaendertUser = objMobWartungGerät.GeaendertUser
        ' GeraeteId is kept unchanged, so a device converted here and back through the other
        ' overload keeps its identity.
        objWartungGerät.GeraeteId = objMobWartungGerät.GeraeteId
        objWartungGerät.HerkunftPosKey = objMobWartungGerät.HerkunftPosKey
        objWartungGerät.Hersteller = objMobWartungGerät.Hersteller
        objWartungGerät.Info = objMobWartungGerät.Info
        objWartungGerät.Leistung = objMobWartungGerät.Leistung
        objWartungGerät.Menge = objMobWartungGerät.Menge
        objWartungGerät.NichtKonvertierbar = objMobWartungGerät.NichtKonvertierbar
        objWartungGerät.Raumzuordnung = objMobWartungGerät.Raumzuordnung
        objWartungGerät.Seriennummer = objMobWartungGerät.Seriennummer
        objWartungGerät.Typ = objMobWartungGerät.Typ
        objWartungGerät.Wartungsminuten = objMobWartungGerät.Wartungsminuten

        Return objWartungGerät

    End Function

    ''' <summary>
    ''' This is the reverse direction: it builds a new mobile device from a bnMOBBasis device, even
    ''' though the parameter name suggests the mobile type. Its field list mirrors the overload
    ''' above, so a round trip keeps every listed value.
    ''' </summary>
    Public Shared Function CastMOBWartungGerät(ByVal objMobWartungGerät As cls_W2Geraet) As velvoro.mob.MobW2Geraet

        ' The parameterless constructor is used here, so the origin flag set on the bnMOBBasis
        ' side is not carried over. Converting back again sets it to Bestand_Hauptsystem once
        ' more.
        Dim objWartungGerät As New velvoro.mob.MobW2Geraet

        ' The fields are copied in the same order as the forward overload, which lets the two be
        ' compared line by line when a field is added or renamed.
        objWartungGerät.Baujahr = objMobWartungGerät.Baujahr
        objWartungGerät.Bauteil = objMobWartungGerät.Bauteil
        objWartungGerät.Benutzer1 = objMobWartungGerät.Benutzer1
        objWartungGerät.Benutzer2 = objMobWartungGerät.Benutzer2
        objWartungGerät.Benutzer3 = objMobWartungGerät.Benutzer3
        objWartungGerät.Benutzer4 = objMobWartungGerät.Benutzer4
        objWartungGerät.Benutzer5 = objMobWartungGerät.Benutzer5
        objWartungGerät.Benutzer6 = objMobWartungGerät.Benutzer6
        objWartungGerät.Benutzer7 = objMobWartungGerät.Benutzer7
        objWartungGerät.Benutzer8 = objMobWartungGerät.Benutzer8
        objWartungGerät.Benutzer9 = objMobWartungGerät.Benutzer9
        objWartungGerät.Benutzer10 = objMobWartungGerät.Benutzer10
        objWartungGerät.Benutzer11 = objMobWartungGerät.Benutzer11
        objWartungGerät.Benutzer12 = objMobWartungGerät.Benutzer12
        objWartungGerät.Benutzer13 = objMobWartungGerät.Benutzer13
        objWartungGerät.Benutzer14 = objMobWartungGerät.Benutzer14
        objWartungGerät.Benutzer15 = objMobWartungGerät.Benutzer15
        objWartungGerät.Benutzer16 = objMobWartungGerät.Benutzer16
        objWartungGerät.Benutzer17 = objMobWartungGerät.Benutzer17
        objWartungGerät.Benutzer18 = objMobWartungGerät.Benutzer18
        objWartungGerät.Benutzer19 = objMobWartungGerät.Benutzer19
        objWartungGerät.Benutzer20 = objMobWartungGerät.Benutzer20
        objWartungGerät.Benutzer21 = objMobWartungGerät.Benutzer21
        objWartungGerät.Benutzer22 = objMobWartungGerät.Benutzer22
        objWartungGerät.Benutzer23 = objMobWartungGerät.Benutzer23
        objWartungGerät.Benutzer24 = objMobWartungGerät.Benutzer24
        objWartungGerät.Benutzer25 = objMobWartungGerät.Benutzer25
        objWartungGerät.Benutzer26 = objMobWartungGerät.Benutzer26
        objWartungGerät.Benutzer27 = objMobWartungGerät.Benutzer27
        objWartungGerät.Benutzer28 = objMobWartungGerät.Benutzer28
        objWartungGerät.Benutzer29 = objMobWartungGerät.Benutzer29
        objWartungGerät.Benutzer30 = objMobWartungGerät.Benutzer30
        objWartungGerät.Benutzer31 = objMobWartungGerät.Benutzer31
        objWartungGerät.Benutzer32 = objMobWartungGerät.Benutzer32
        objWartungGerät.Benutzer33 = objMobWartungGerät.Benutzer33
        objWartungGerät.Benutzer34 = objMobWartungGerät.Benutzer34
        objWartungGerät.Benutzer35 = objMobWartungGerät.Benutzer35
        objWartungGerät.Benutzer36 = objMobWartungGerät.Benutzer36
        objWartungGerät.Benutzer37 = objMobWartungGerät.Benutzer37
        objWartungGerät.Benutzer38 = objMobWartungGerät.Benutzer38
        objWartungGerät.Benutzer39 = objMobWartungGerät.Benutzer39
        objWartungGerät.Benutzer40 = objMobWartungGerät.Benutzer40
        objWartungGerät.Benutzer41 = objMobWartungGerät.Benutzer41
        objWartungGerät.Benutzer42 = objMobWartungGerät.Benutzer42
        objWartungGerät.Benutzer43 = objMobWartungGerät.Benutzer43
        objWartungGerät.Benutzer44 = objMobWartungGerät.Benutzer44
        objWartungGerät.Benutzer45 = objMobWartungGerät.Benutzer45
        objWartungGerät.Benutzer46 = objMobWartungGerät.Benutzer46
        objWartungGerät.Benutzer47 = objMobWartungGerät.Benutzer47
        objWartungGerät.Benutzer48 = objMobWartungGerät.Benutzer48
        objWartungGerät.Benutzer49 = objMobWartungGerät.Benutzer49
        objWartungGerät.Benutzer50 = objMobWartungGerät.Benutzer50
        objWartungGerät.Drucken = objMobWartungGerät.Drucken
        objWartungGerät.ErfasstDatum = objMobWartungGerät.ErfasstDatum
        objWartungGerät.ErfasstUser = objMobWartungGerät.ErfasstUser
        objWartungGerät.fkEbeneId = objMobWartungGerät.fkEbeneId
        objWartungGerät.fkGruppeId = objMobWartungGerät.fkGruppeId
        objWartungGerät.FuehrungsArtikel = objMobWartungGerät.FuehrungsArtikel
        objWartungGerät.GeaendertDatum = objMobWartungGerät.GeaendertDatum
        objWartungGerät.GeaendertUser = objMobWartungGerät.GeaendertUser
        objWartungGerät.GeraeteId = objMobWartungGerät.GeraeteId
        objWartungGerät.HerkunftPosKey = objMobWartungGerät.HerkunftPosKey
        objWartungGerät.Hersteller = objMobWartungGerät.Hersteller
        objWartungGerät.Info = objMobWartungGerät.Info
        objWartungGerät.Leistung = objMobWartungGerät.Leistung
        objWartungGerät.Menge = objMobWartungGerät.Menge
        objWartungGerät.NichtKonvertierbar = objMobWartungGerät.NichtKonvertierbar
        objWartungGerät.Raumzuordnung = objMobWartungGerät.Raumzuordnung
        objWartungGerät.Seriennummer = objMobWartungGerät.Seriennummer
        objWartungGerät.Typ = objMobWartungGerät.Typ
        objWartungGerät.Wartungsminuten = objMobWartungGerät.Wartungsminuten

        Return objWartungGerät

    End Function

    ''' <summary>
    ''' Converts a device level from the mobile type into a new bnMOBBasis level. Only Bezeichnung,
    ''' fkAnlagenNr and Id are copied, and the argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungGeräteEbene(ByVal objMobWartungGeräteebene As velvoro.mob.MobW2GeraeteEbene) As cls_W2GeraeteEbene

        ' As with devices, the origin flag is fixed to Bestand_Hauptsystem through the constructor
        ' and is not read from the source.
        Dim objWartungGeräteebene As New bnMOBBasis.cls_W2GeraeteEbene(bnMOBBasis.cls_W2GeraeteEbene.eHerkunftstyp.Bestand_Hauptsystem)

        objWartungGeräteebene.Bezeichnung = objMobWartungGeräteebene.Bezeichnung
        ' fkAnlagenNr ties the level to a plant by number. It is copied as is and not compared
        ' with the AnlagenNr of the plant being built.
        objWartungGeräteebene.fkAnlagenNr = objMobWartungGeräteebene.fkAnlagenNr
        objWartungGeräteebene.Id = objMobWartungGeräteebene.Id

        Return objWartungGeräteebene

    End Function

    ''' <summary>
    ''' Builds a mobile level from a bnMOBBasis level by copying the same three fields back. The
    ''' parameter holds the bnMOBBasis object despite its name.
    ''' </summary>
    Public Shared Function CastMOBWartungGeräteEbene(ByVal objMobWartungGeräteebene As cls_W2GeraeteEbene) As velvoro.mob.MobW2GeraeteEbene

        ' The parameterless constructor means the bnMOBBasis origin flag has no counterpart on
        ' this side and is dropped.
        Dim objWartungGeräteebene As New velvoro.mob.MobW2GeraeteEbene

        objWartungGeräteebene.Bezeichnung = objMobWartungGeräteebene.Bezeichnung
        objWartungGeräteebene.fkAnlagenNr = objMobWartungGeräteebene.fkAnlagenNr
        objWartungGeräteebene.Id = objMobWartungGeräteebene.Id

        Return objWartungGeräteebene

    End Function

    ''' <summary>
    ''' Converts a device group from the mobile type. It copies four fields: the three a level has,
    ''' plus fkEbeneId, which places the group under a level.
    ''' </summary>
    Public Shared Function CastMOBWartungGeräteGruppe(ByVal objMobWartungGerätegruppe As velvoro.mob.MobW2GeraeteGruppe) As cls_W2GeraeteGruppe

        ' The origin flag is again fixed to Bestand_Hauptsystem through the constructor, matching
        ' the device and level converters.
        Dim objWartungGerätegruppe As New bnMOBBasis.cls_W2GeraeteGruppe(bnMOBBasis.cls_W2GeraeteGruppe.eHerkunftstyp.Bestand_Hauptsystem)

        objWartungGerätegruppe.Bezeichnung = objMobWartungGerätegruppe.Bezeichnung
        objWartungGerätegruppe.fkAnlagenNr = objMobWartungGerätegruppe.fkAnlagenNr
        ' fkEbeneId, together with each device's fkEbeneId and fkGruppeId, forms the level, group
        ' and device hierarchy. These converters keep that hierarchy only by copying the ids
        ' unchanged.
        objWartungGerätegruppe.fkEbeneId = objMobWartungGerätegruppe.fkEbeneId
        objWartungGerätegruppe.Id = objMobWartungGerätegruppe.Id

        Return objWartungGerätegruppe

    End Function

    ''' <summary>
    ''' Builds a mobile group from a bnMOBBasis group with the same four fields, so the ids and
    ''' links round-trip. The argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungGeräteGruppe(ByVal objMobWartungGerätegruppe As cls_W2GeraeteGruppe) As velvoro.mob.MobW2GeraeteGruppe

        ' A parameterless constructor is used, so as with devices and levels the origin flag is
        ' not carried to the mobile side.
        Dim objWartungGerätegruppe As New velvoro.mob.MobW2GeraeteGruppe

        objWartungGerätegruppe.Bezeichnung = objMobWartungGerätegruppe.Bezeichnung
        objWartungGerätegruppe.fkAnlagenNr = objMobWartungGerätegruppe.fkAnlagenNr
        objWartungGerätegruppe.fkEbeneId = objMobWartungGerätegruppe.fkEbeneId
        objWartungGerätegruppe.Id = objMobWartungGerätegruppe.Id

        Return objWartungGerätegruppe

    End Function

End Class
