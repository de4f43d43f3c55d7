' Converts maintenance records between the service types of the mob namespace (MobW2Messdaten,
' MobW2MessdatenArten, MobW2Vertrag, MobW2Adresszuordnungen, MobW2Logbuch, MobW2LogbuchArt) and
' the application's own cls_W2 types. Each conversion creates a new target object and copies the
' source properties onto it one by one. Measurement data can go both ways through the two
' overloads of CastMOBWartungMessdaten, which are chosen by the declared type of the argument. The
' other conversions shown run only from the service types into the local types. Every function is
' Shared, keeps no state and only reads its argument, so calls need no particular order. The
' array-taking functions turn a Nothing array into an empty list, while the single-object
' functions need a non-Nothing argument because they read its properties straight away.
Imports ALVEDOR.MOB.melriTix.Language
Imports ALVEDOR.MOB.melriTix.clsMOBLiterals
Imports ALVEDOR.MOB.melriTix.de.velvoro
Imports Microsoft.VisualBasic.Strings

Partial Public Class clsFunctions

#Region "Cast Objects Web Service => MOB"

    ''' <summary>
    ''' Builds a cls_W2Messdaten from a service MobW2Messdaten. It copies twelve header fields,
    ''' Messwert and MesswertTyp 01 through 50, and MesswertZuvor 01 through 10. The parameter must
    ''' not be Nothing, since its properties are read without any check. The overload below goes the
    ''' other way and copies the same property set, so a field added to one overload should be added
    ''' to the other to keep a record's values intact when it is sent out and read back.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdaten(ByVal objMobWartungMessdatum As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Messdaten) As cls_W2Messdaten

        ' The origin type comes from the constructor, not from the service object, so every record
        ' built here carries eHerkunftstyp.Bestand_Hauptsystem. The incoming Herkunft and
        ' HerkunftId are copied further down as ordinary properties and do not change this tag.
        Dim objNewWartungMessdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.Bestand_Hauptsystem)

        ' Header fields are copied unchanged, including Id and fkAnlagenNr, so the local record
        ' keeps the same key and the same fkAnlagenNr value as the service record it came from.
        objNewWartungMessdaten.Art = objMobWartungMessdatum.Art
        objNewWartungMessdaten.Benutzer = objMobWartungMessdatum.Benutzer
        objNewWartungMessdaten.Beschreibung = objMobWartungMessdatum.Beschreibung
        objNewWartungMessdaten.Datum = objMobWartungMessdatum.Datum
        objNewWartungMessdaten.ErfasstDatum = objMobWartungMessdatum.ErfasstDatum
        objNewWartungMessdaten.ErfasstUser = objMobWartungMessdatum.ErfasstUser
        objNewWartungMessdaten.fkAnlagenNr = objMobWartungMessdatum.fkAnlagenNr
        objNewWartungMessdaten.GeaendertDatum = objMobWartungMessdatum.GeaendertDatum
        objNewWartungMessdaten.GeaendertUser = objMobWartungMessdatum.GeaendertUser
        objNewWartungMessdaten.Herkunft = objMobWartungMessdatum.Herkunft
        objNewWartungMessdaten.HerkunftId = objMobWartungMessdatum.HerkunftId
        objNewWartungMessdaten.Id = objMobWartungMessdatum.Id
        ' Slots 01 to 10 are copied in three runs, first Messwert, then MesswertTyp, then
        ' MesswertZuvor. Each index maps only to the same index on the target, so Messwert03 lands
        ' in Messwert03 and nowhere else.
        objNewWartungMessdaten.Messwert01 = objMobWartungMessdatum.Messwert01
        objNewWartungMessdaten.Messwert02 = objMobWartungMessdatum.Messwert02
        objNewWartungMessdaten.Messwert03 = objMobWartungMessdatum.Messwert03
        objNewWartungMessdaten.Messwert04 = objMobWartungMessdatum.Messwert04
        objNewWartungMessdaten.Messwert05 = objMobWartungMessdatum.Messwert05
        objNewWartungMessdaten.Messwert06 = objMobWartungMessdatum.Messwert06
        objNewWartungMessdaten.Messwert07 = objMobWartungMessdatum.Messwert07
        objNewWartungMessdaten.Messwert08 = objMobWartungMessdatum.Messwert08
        objNewWartungMessdaten.Messwert09 = objMobWartungMessdatum.Messwert09
        objNewWartungMessdaten.Messwert10 = objMobWartungMessdatum.Messwert10
        objNewWartungMessdaten.MesswertTyp01 = objMobWartungMessdatum.MesswertTyp01
        objNewWartungMessdaten.MesswertTyp02 = objMobWartungMessdatum.MesswertTyp02
        objNewWartungMessdaten.MesswertTyp03 = objMobWartungMessdatum.MesswertTyp03
        objNewWartungMessdaten.MesswertTyp04 = objMobWartungMessdatum.MesswertTyp04
        objNewWartungMessdaten.MesswertTyp05 = objMobWartungMessdatum.MesswertTyp05
        objNewWartungMessdaten.MesswertTyp06 = objMobWartungMessdatum.MesswertTyp06
        objNewWartungMessdaten.MesswertTyp07 = objMobWartungMessdatum.MesswertTyp07
        objNewWartungMessdaten.MesswertTyp08 = objMobWartungMessdatum.MesswertTyp08
        objNewWartungMessdaten.MesswertTyp09 = objMobWartungMessdatum.MesswertTyp09
        objNewWartungMessdaten.MesswertTyp10 = objMobWartungMessdatum.MesswertTyp10
        ' This is the only MesswertZuvor run: indices 01 to 10 are copied, while Messwert and
        ' MesswertTyp continue up to 50 in the block below.
        objNewWartungMessdaten.MesswertZuvor01 = objMobWartungMessdatum.MesswertZuvor01
        objNewWartungMessdaten.MesswertZuvor02 = objMobWartungMessdatum.MesswertZuvor02
        objNewWartungMessdaten.MesswertZuvor03 = objMobWartungMessdatum.MesswertZuvor03
        objNewWartungMessdaten.MesswertZuvor04 = objMobWartungMessdatum.MesswertZuvor04
        objNewWartungMessdaten.MesswertZuvor05 = objMobWartungMessdatum.MesswertZuvor05
        objNewWartungMessdaten.MesswertZuvor06 = objMobWartungMessdatum.MesswertZuvor06
        objNewWartungMessdaten.MesswertZuvor07 = objMobWartungMessdatum.MesswertZuvor07
        objNewWartungMessdaten.MesswertZuvor08 = objMobWartungMessdatum.MesswertZuvor08
        objNewWartungMessdaten.MesswertZuvor09 = objMobWartungMessdatum.MesswertZuvor09
        objNewWartungMessdaten.MesswertZuvor10 = objMobWartungMessdatum.MesswertZuvor10

        ' From slot 11 on, value and type are copied in pairs, index for index, up to 50, with no
        ' MesswertZuvor. The same 11 to 50 block appears in the reverse overload, and
        ' CastMOBWartungMessdatenArten copies the type slots up to 50 as well, so a change to the
        ' slot count must be made in all three places.
        objNewWartungMessdaten.Messwert11 = objMobWartungMessdatum.Messwert11
        objNewWartungMessdaten.MesswertTyp11 = objMobWartungMessdatum.MesswertTyp11
        objNewWartungMessdaten.Messwert12 = objMobWartungMessdatum.Messwert12
        objNewWartungMessdaten.MesswertTyp12 = objMobWartungMessdatum.MesswertTyp12
        objNewWartungMessdaten.Messwert13 = objMobWartungMessdatum.Messwert13
        objNewWartungMessdaten.MesswertTyp13 = objMobWartungMessdatum.MesswertTyp13
        objNewWartungMessdaten.Messwert14 = objMobWartungMessdatum.Messwert14
        objNewWartungMessdaten.MesswertTyp14 = objMobWartungMessdatum.MesswertTyp14
        objNewWartungMessdaten.Messwert15 = objMobWartungMessdatum.Messwert15
        objNewWartungMessdaten.MesswertTyp15 = objMobWartungMessdatum.MesswertTyp15
        objNewWartungMessdaten.Messwert16 = objMobWartungMessdatum.Messwert16
        objNewWartungMessdaten.MesswertTyp16 = objMobWartungMessdatum.MesswertTyp16
        objNewWartungMessdaten.Messwert17 = objMobWartungMessdatum.Messwert17
        objNewWartungMessdaten.MesswertTyp17 = objMobWartungMessdatum.MesswertTyp17
        objNewWartungMessdaten.Messwert18 = objMobWartungMessdatum.Messwert18
        objNewWartungMessdaten.MesswertTyp18 = objMobWartungMessdatum.MesswertTyp18
        objNewWartungMessdaten.Messwert19 = objMobWartungMessdatum.Messwert19
        objNewWartungMessdaten.MesswertTyp19 = objMobWartungMessdatum.MesswertTyp19
        objNewWartungMessdaten.Messwert20 = objMobWartungMessdatum.Messwert20
        objNewWartungMessdaten.MesswertTyp20 = objMobWartungMessdatum.MesswertTyp20
        objNewWartungMessdaten.Messwert21 = objMobWartungMessdatum.Messwert21
        objNewWartungMessdaten.MesswertTyp21 = objMobWartungMessdatum.MesswertTyp21
        objNewWartungMessdaten.Messwert22 = objMobWartungMessdatum.Messwert22
        objNewWartungMessdaten.MesswertTyp22 = objMobWartungMessdatum.MesswertTyp22
        objNewWartungMessdaten.Messwert23 = objMobWartungMessdatum.Messwert23
        objNewWartungMessdaten.MesswertTyp23 = objMobWartungMessdatum.MesswertTyp23
        objNewWartungMessdaten.Messwert24 = objMobWartungMessdatum.Messwert24
        objNewWartungMessdaten.MesswertTyp24 = objMobWartungMessdatum.MesswertTyp24
        objNewWartungMessdaten.Messwert25 = objMobWartungMessdatum.Messwert25
        objNewWartungMessdaten.MesswertTyp25 = objMobWartungMessdatum.MesswertTyp25
        objNewWartungMessdaten.Messwert26 = objMobWartungMessdatum.Messwert26
        objNewWartungMessdaten.MesswertTyp26 = objMobWartungMessdatum.MesswertTyp26
        objNewWartungMessdaten.Messwert27 = objMobWartungMessdatum.Messwert27
        objNewWartungMessdaten.MesswertTyp27 = objMobWartungMessdatum.MesswertTyp27
        objNewWartungMessdaten.Messwert28 = objMobWartungMessdatum.Messwert28
        objNewWartungMessdaten.MesswertTyp28 = objMobWartungMessdatum.MesswertTyp28
        objNewWartungMessdaten.Messwert29 = objMobWartungMessdatum.Messwert29
        objNewWartungMessdaten.MesswertTyp29 = objMobWartungMessdatum.MesswertTyp29
        objNewWartungMessdaten.Messwert30 = objMobWartungMessdatum.Messwert30
        objNewWartungMessdaten.MesswertTyp30 = objMobWartungMessdatum.MesswertTyp30
        objNewWartungMessdaten.Messwert31 = objMobWartungMessdatum.Messwert31
        objNewWartungMessdaten.MesswertTyp31 = objMobWartungMessdatum.MesswertTyp31
        objNewWartungMessdaten.Messwert32 = objMobWartungMessdatum.Messwert32
        objNewWartungMessdaten.MesswertTyp32 = objMobWartungMessdatum.MesswertTyp32
        objNewWartungMessdaten.Messwert33 = objMobWartungMessdatum.Messwert33
        objNewWartungMessdaten.MesswertTyp33 = objMobWartungMessdatum.MesswertTyp33
        objNewWartungMessdaten.Messwert34 = objMobWartungMessdatum.Messwert34
        objNewWartungMessdaten.MesswertTyp34 = objMobWartungMessdatum.MesswertTyp34
        objNewWartungMessdaten.Messwert35 = objMobWartungMessdatum.Messwert35
        objNewWartungMessdaten.MesswertTyp35 = objMobWartungMessdatum.MesswertTyp35
        objNewWartungMessdaten.Messwert36 = objMobWartungMessdatum.Messwert36
        objNewWartungMessdaten.MesswertTyp36 = objMobWartungMessdatum.MesswertTyp36
        objNewWartungMessdaten.Messwert37 = objMobWartungMessdatum.Messwert37
        objNewWartungMessdaten.MesswertTyp37 = objMobWartungMessdatum.MesswertTyp37
        objNewWartungMessdaten.Messwert38 = objMobWartungMessdatum.Messwert38
        objNewWartungMessdaten.MesswertTyp38 = objMobWartungMessdatum.MesswertTyp38
        objNewWartungMessdaten.Messwert39 = objMobWartungMessdatum.Messwert39
        objNewWartungMessdaten.MesswertTyp39 = objMobWartungMessdatum.MesswertTyp39
        objNewWartungMessdaten.Messwert40 = objMobWartungMessdatum.Messwert40
        objNewWartungMessdaten.MesswertTyp40 = objMobWartungMessdatum.MesswertTyp40
        objNewWartungMessdaten.Messwert41 = objMobWartungMessdatum.Messwert41
        objNewWartungMessdaten.MesswertTyp41 = objMobWartungMessdatum.MesswertTyp41
        objNewWartungMessdaten.Messwert42 = objMobWartungMessdatum.Messwert42
        objNewWartungMessdaten.MesswertTyp42 = objMobWartungMessdatum.MesswertTyp42
        objNewWartungMessdaten.Messwert43 = objMobWartungMessdatum.Messwert43
        objNewWartungMessdaten.MesswertTyp43 = objMobWartungMessdatum.MesswertTyp43
        objNewWartungMessdaten.Messwert44 = objMobWartungMessdatum.Messwert44
        objNewWartungMessdaten.MesswertTyp44 = objMobWartungMessdatum.MesswertTyp44
        objNewWartungMessdaten.Messwert45 = objMobWartungMessdatum.Messwert45
        objNewWartungMessdaten.MesswertTyp45 = objMobWartungMessdatum.MesswertTyp45
        objNewWartungMessdaten.Messwert46 = objMobWartungMessdatum.Messwert46
        objNewWartungMessdaten.MesswertTyp46 = objMobWartungMessdatum.MesswertTyp46
        objNewWartungMessdaten.Messwert47 = objMobWartungMessdatum.Messwert47
        objNewWartungMessdaten.MesswertTyp47 = objMobWartungMessdatum.MesswertTyp47
        objNewWartungMessdaten.Messwert48 = objMobWartungMessdatum.Messwert48
        objNewWartungMessdaten.MesswertTyp48 = objMobWartungMessdatum.MesswertTyp48
        objNewWartungMessdaten.Messwert49 = objMobWartungMessdatum.Messwert49
        objNewWartungMessdaten.MesswertTyp49 = objMobWartungMessdatum.MesswertTyp49
        objNewWartungMessdaten.Messwert50 = objMobWartungMessdatum.Messwert50
        objNewWartungMessdaten.MesswertTyp50 = objMobWartungMessdatum.MesswertTyp50

        ' The caller gets a new object, and the service object passed in is only read.
        Return objNewWartungMessdaten
    End Function
#End Region

#Region "Cast Objects MOB => Web Service"

    ''' <summary>
    ''' Reverse of the overload above: builds a service MobW2Messdaten from a local cls_W2Messdaten.
    ''' It copies exactly the same properties: twelve header fields, Messwert and MesswertTyp 01 to
    ''' 50, and MesswertZuvor 01 to 10. Which overload runs depends only on the declared type of the
    ''' argument. The argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdaten(ByVal objMobWartungMessdatum As cls_W2Messdaten) As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Messdaten
        ' Created with the parameterless constructor. Nothing in this function carries over the
        ' local eHerkunftstyp tag, so the origin reaches the service object only through Herkunft
        ' and HerkunftId.
        Dim objNewWartungMessdaten As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Messdaten

        objNewWartungMessdaten.Art = objMobWartungMessdatum.Art
        objNewWartungMessdaten.Benutzer = objMobWartungMessdatum.Benutzer
        objNewWartungMessdaten.Beschreibung = objMobWartungMessdatum.Beschreibung
        objNewWartungMessdaten.Datum = objMobWartungMessdatum.Datum
        objNewWartungMessdaten.ErfasstDatum = objMobWartungMessdatum.ErfasstDatum
        objNewWartungMessdaten.ErfasstUser = objMobWartungMessdatum.ErfasstUser
        objNewWartungMessdaten.fkAnlagenNr = objMobWartungMessdatum.fkAnlagenNr
        objNewWartungMessdaten.GeaendertDatum = objMobWartungMessdatum.GeaendertDatum
        objNewWartungMessdaten.GeaendertUser = objMobWartungMessdatum.GeaendertUser
        objNewWartungMessdaten.Herkunft = objMobWartungMessdatum.Herkunft
        objNewWartungMessdaten.HerkunftId = objMobWartungMessdatum.HerkunftId
        objNewWartungMessdaten.Id = objMobWartungMessdatum.Id
        ' Slot values go out index for index. Whatever Messwert05 and Messwert06 hold locally, the
        ' service object receives them in Messwert05 and Messwert06; empty slots are neither
        ' skipped nor moved up.
        objNewWartungMessdaten.Messwert01 = objMobWartungMessdatum.Messwert01
        objNewWartungMessdaten.Messwert02 = objMobWartungMessdatum.Messwert02
        objNewWartungMessdaten.Messwert03 = objMobWartungMessdatum.Messwert03
        objNewWartungMessdaten.Messwert04 = objMobWartungMessdatum.Messwert04
        objNewWartungMessdaten.Messwert05 = objMobWartungMessdatum.Messwert05
        objNewWartungMessdaten.Messwert06 = objMobWartungMessdatum.Messwert06
        objNewWartungMessdaten.Messwert07 = objMobWartungMessdatum.Messwert07
        objNewWartungMessdaten.Messwert08 = objMobWartungMessdatum.Messwert08
        objNewWartungMessdaten.Messwert09 = objMobWartungMessdatum.Messwert09
        objNewWartungMessdaten.Messwert10 = objMobWartungMessdatum.Messwert10
        objNewWartungMessdaten.MesswertTyp01 = objMobWartungMessdatum.MesswertTyp01
        objNewWartungMessdaten.MesswertTyp02 = objMobWartungMessdatum.MesswertTyp02
        objNewWartungMessdaten.MesswertTyp03 = objMobWartungMessdatum.MesswertTyp03
        objNewWartungMessdaten.MesswertTyp04 = objMobWartungMessdatum.MesswertTyp04
        objNewWartungMessdaten.MesswertTyp05 = objMobWartungMessdatum.MesswertTyp05
        objNewWartungMessdaten.MesswertTyp06 = objMobWartungMessdatum.MesswertTyp06
        objNewWartungMessdaten.MesswertTyp07 = objMobWartungMessdatum.MesswertTyp07
        objNewWartungMessdaten.MesswertTyp08 = objMobWartungMessdatum.MesswertTyp08
        objNewWartungMessdaten.MesswertTyp09 = objMobWartungMessdatum.MesswertTyp09
        objNewWartungMessdaten.MesswertTyp10 = objMobWartungMessdatum.MesswertTyp10
        ' Previous values go out only for indices 01 to 10, in the same way as the inbound
        ' overload.
        objNewWartungMessdaten.MesswertZuvor01 = objMobWartungMessdatum.MesswertZuvor01
        objNewWartungMessdaten.MesswertZuvor02 = objMobWartungMessdatum.MesswertZuvor02
        objNewWartungMessdaten.MesswertZuvor03 = objMobWartungMessdatum.MesswertZuvor03
        objNewWartungMessdaten.MesswertZuvor04 = objMobWartungMessdatum.MesswertZuvor04
        objNewWartungMessdaten.MesswertZuvor05 = objMobWartungMessdatum.MesswertZuvor05
        objNewWartungMessdaten.MesswertZuvor06 = objMobWartungMessdatum.MesswertZuvor06
        objNewWartungMessdaten.MesswertZuvor07 = objMobWartungMessdatum.MesswertZuvor07
        objNewWartungMessdaten.MesswertZuvor08 = objMobWartungMessdatum.MesswertZuvor08
        objNewWartungMessdaten.MesswertZuvor09 = objMobWartungMessdatum.MesswertZuvor09
        objNewWartungMessdaten.MesswertZuvor10 = objMobWartungMessdatum.MesswertZuvor10

        ' Indices 11 to 50 go out as value and type pairs, in the same order as the inbound
        ' overload. This keeps the two functions comparable line by line when a field is added.
        objNewWartungMessdaten.Messwert11 = objMobWartungMessdatum.Messwert11
        objNewWartungMessdaten.MesswertTyp11 = objMobWartungMessdatum.MesswertTyp11
        objNewWartungMessdaten.Messwert12 = objMobWartungMessdatum.Messwert12
        objNewWartungMessdaten.MesswertTyp12 = objMobWartungMessdatum.MesswertTyp12
        objNewWartungMessdaten.Messwert13 = objMobWartungMessdatum.Messwert13
        objNewWartungMessdaten.MesswertTyp13 = objMobWartungMessdatum.MesswertTyp13
        objNewWartungMessdaten.Messwert14 = objMobWartungMessdatum.Messwert14
        objNewWartungMessdaten.MesswertTyp14 = objMobWartungMessdatum.MesswertTyp14
        objNewWartungMessdaten.Messwert15 = objMobWartungMessdatum.Messwert15
        objNewWartungMessdaten.MesswertTyp15 = objMobWartungMessdatum.MesswertTyp15
        objNewWartungMessdaten.Messwert16 = objMobWartungMessdatum.Messwert16
        objNewWartungMessdaten.MesswertTyp16 = objMobWartungMessdatum.MesswertTyp16
        objNewWartungMessdaten.Messwert17 = objMobWartungMessdatum.Messwert17
        objNewWartungMessdaten.MesswertTyp17 = objMobWartungMessdatum.MesswertTyp17
        objNewWartungMessdaten.Messwert18 = objMobWartungMessdatum.Messwert18
        objNewWartungMessdaten.MesswertTyp18 = objMobWartungMessdatum.MesswertTyp18
        objNewWartungMessdaten.Messwert19 = objMobWartungMessdatum.Messwert19
        objNewWartungMessdaten.MesswertTyp19 = objMobWartungMessdatum.MesswertTyp19
        objNewWartungMessdaten.Messwert20 = objMobWartungMessdatum.Messwert20
        objNewWartungMessdaten.MesswertTyp20 = objMobWartungMessdatum.MesswertTyp20
        objNewWartungMessdaten.Messwert21 = objMobWartungMessdatum.Messwert21
        objNewWartungMessdaten.MesswertTyp21 = objMobWartungMessdatum.MesswertTyp21
        objNewWartungMessdaten.Messwert22 = objMobWartungMessdatum.Messwert22
        objNewWartungMessdaten.MesswertTyp22 = objMobWartungMessdatum.MesswertTyp22
        objNewWartungMessdaten.Messwert23 = objMobWartungMessdatum.Messwert23
        objNewWartungMessdaten.MesswertTyp23 = objMobWartungMessdatum.MesswertTyp23
        objNewWartungMessdaten.Messwert24 = objMobWartungMessdatum.Messwert24
        objNewWartungMessdaten.MesswertTyp24 = objMobWartungMessdatum.MesswertTyp24
        objNewWartungMessdaten.Messwert25 = objMobWartungMessdatum.Messwert25
        objNewWartungMessdaten.MesswertTyp25 = objMobWartungMessdatum.MesswertTyp25
        objNewWartungMessdaten.Messwert26 = objMobWartungMessdatum.Messwert26
        objNewWartungMessdaten.MesswertTyp26 = objMobWartungMessdatum.MesswertTyp26
        objNewWartungMessdaten.Messwert27 = objMobWartungMessdatum.Messwert27
        objNewWartungMessdaten.MesswertTyp27 = objMobWartungMessdatum.MesswertTyp27
        objNewWartungMessdaten.Messwert28 = objMobWartungMessdatum.Messwert28
        objNewWartungMessdaten.MesswertTyp28 = objMobWartungMessdatum.MesswertTyp28
        objNewWartungMessdaten.Messwert29 = objMobWartungMessdatum.Messwert29
        objNewWartungMessdaten.MesswertTyp29 = objMobWartungMessdatum.MesswertTyp29
        objNewWartungMessdaten.Messwert30 = objMobWartungMessdatum.Messwert30
        objNewWartungMessdaten.MesswertTyp30 = objMobWartungMessdatum.MesswertTyp30
        objNewWartungMessdaten.Messwert31 = objMobWartungMessdatum.Messwert31
        objNewWartungMessdaten.MesswertTyp31 = objMobWartungMessdatum.MesswertTyp31
        objNewWartungMessdaten.Messwert32 = objMobWartungMessdatum.Messwert32
        objNewWartungMessdaten.MesswertTyp32 = objMobWartungMessdatum.MesswertTyp32
        objNewWartungMessdaten.Messwert33 = objMobWartungMessdatum.Messwert33
        objNewWartungMessdaten.MesswertTyp33 = objMobWartungMessdatum.MesswertTyp33
        objNewWartungMessdaten.Messwert34 = objMobWartungMessdatum.Messwert34
        objNewWartungMessdaten.MesswertTyp34 = objMobWartungMessdatum.MesswertTyp34
        objNewWartungMessdaten.Messwert35 = objMobWartungMessdatum.Messwert35
        objNewWartungMessdaten.MesswertTyp35 = objMobWartungMessdatum.MesswertTyp35
        objNewWartungMessdaten.Messwert36 = objMobWartungMessdatum.Messwert36
        objNewWartungMessdaten.MesswertTyp36 = objMobWartungMessdatum.MesswertTyp36
        objNewWartungMessdaten.Messwert37 = objMobWartungMessdatum.Messwert37
        objNewWartungMessdaten.MesswertTyp37 = objMobWartungMessdatum.MesswertTyp37
        objNewWartungMessdaten.Messwert38 = objMobWartungMessdatum.Messwert38
        objNewWartungMessdaten.MesswertTyp38 = objMobWartungMessdatum.MesswertTyp38
        objNewWartungMessdaten.Messwert39 = objMobWartungMessdatum.Messwert39
        objNewWartungMessdaten.MesswertTyp39 = objMobWartungMessdatum.MesswertTyp39
        objNewWartungMessdaten.Messwert40 = objMobWartungMessdatum.Messwert40
        objNewWartungMessdaten.MesswertTyp40 = objMobWartungMessdatum.MesswertTyp40
        objNewWartungMessdaten.Messwert41 = objMobWartungMessdatum.Messwert41
        objNewWartungMessdaten.MesswertTyp41 = objMobWartungMessdatum.MesswertTyp41
        objNewWartungMessdaten.Messwert42 = objMobWartungMessdatum.Messwert42
        objNewWartungMessdaten.MesswertTyp42 = objMobWartungMessdatum.MesswertTyp42
        objNewWartungMessdaten.Messwert43 = objMobWartungMessdatum.Messwert43
        objNewWartungMessdaten.MesswertTyp43 = objMobWartungMessdatum.MesswertTyp43
        objNewWartungMessdaten.Messwert44 = objMobWartungMessdatum.Messwert44
        objNewWartungMessdaten.MesswertTyp44 = objMobWartungMessdatum.MesswertTyp44
        objNewWartungMessdaten.Messwert45 = objMobWartungMessdatum.Messwert45
        objNewWartungMessdaten.MesswertTyp45 = objMobWartungMessdatum.MesswertTyp45
        objNewWartungMessdaten.Messwert46 = objMobWartungMessdatum.Messwert46
        objNewWartungMessdaten.MesswertTyp46 = objMobWartungMessdatum.MesswertTyp46
        objNewWartungMessdaten.Messwert47 = objMobWartungMessdatum.Messwert47
        objNewWartungMessdaten.MesswertTyp47 = objMobWartungMessdatum.MesswertTyp47
        objNewWartungMessdaten.Messwert48 = objMobWartungMessdatum.Messwert48
        objNewWartungMessdaten.MesswertTyp48 = objMobWartungMessdatum.MesswertTyp48
        objNewWartungMessdaten.Messwert49 = objMobWartungMessdatum.Messwert49
        objNewWartungMessdaten.MesswertTyp49 = objMobWartungMessdatum.MesswertTyp49
        objNewWartungMessdaten.Messwert50 = objMobWartungMessdatum.Messwert50
        objNewWartungMessdaten.MesswertTyp50 = objMobWartungMessdatum.MesswertTyp50

        Return objNewWartungMessdaten
    End Function


#End Region

#Region "Cast Objects Web Service => MOB"

    ''' <summary>
    ''' Converts an array of service MobW2MessdatenArten into a List of cls_W2MessdatenArten,
    ''' creating one new element per array entry in array order. Each entry contributes its Id, Art
    ''' and MesswertTyp01 to 50. Nothing is filtered, so duplicate entries in the array become
    ''' duplicate list items.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdatenArten(ByVal objMobWartungMessdatenArten() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2MessdatenArten) As List(Of cls_W2MessdatenArten)

        ' The list is created before the Nothing check, so the function always returns a list.
        ' Both a Nothing array and a zero-length array give an empty list, never Nothing.
        Dim lstNewWartungMessdatenArten As New List(Of cls_W2MessdatenArten)

        ' Without this check, For Each over a Nothing array would fail. With it, the caller
        ' receives an empty list instead.
        If objMobWartungMessdatenArten IsNot Nothing Then
            ' Entries are read in array order. Only the array is checked, not its elements, so
            ' each element must be non-Nothing because its properties are read at once.
            For Each objMobWartungMessdatenArt As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2MessdatenArten In objMobWartungMessdatenArten
                ' A new object is made for each entry, so no two list items share an instance.
                Dim objNewMessdatenArt As New cls_W2MessdatenArten

                ' Id and Art are copied first, the same two properties that
                ' CastMOBWartungLogbuchArt copies for its entries.
                objNewMessdatenArt.Id = objMobWartungMessdatenArt.Id
                objNewMessdatenArt.Art = objMobWartungMessdatenArt.Art

                ' This conversion copies no Messwert or MesswertZuvor properties, only
                ' MesswertTyp01 to 50, each to the same index on the target.
                objNewMessdatenArt.MesswertTyp01 = objMobWartungMessdatenArt.MesswertTyp01
                objNewMessdatenArt.MesswertTyp02 = objMobWartungMessdatenArt.MesswertTyp02
                objNewMessdatenArt.MesswertTyp03 = objMobWartungMessdatenArt.MesswertTyp03
                objNewMessdatenArt.MesswertTyp04 = objMobWartungMessdatenArt.MesswertTyp04
                objNewMessdatenArt.MesswertTyp05 = objMobWartungMessdatenArt.MesswertTyp05
                objNewMessdatenArt.MesswertTyp06 = objMobWartungMessdatenArt.MesswertTyp06
                objNewMessdatenArt.MesswertTyp07 = objMobWartungMessdatenArt.MesswertTyp07
                objNewMessdatenArt.MesswertTyp08 = objMobWartungMessdatenArt.MesswertTyp08
                objNewMessdatenArt.MesswertTyp09 = objMobWartungMessdatenArt.MesswertTyp09
                objNewMessdatenArt.MesswertTyp10 = objMobWartungMessdatenArt.MesswertTyp10
                objNewMessdatenArt.MesswertTyp11 = objMobWartungMessdatenArt.MesswertTyp11
                objNewMessdatenArt.MesswertTyp12 = objMobWartungMessdatenArt.MesswertTyp12
                objNewMessdatenArt.MesswertTyp13 = objMobWartungMessdatenArt.MesswertTyp13
                objNewMessdatenArt.MesswertTyp14 = objMobWartungMessdatenArt.MesswertTyp14
                objNewMessdatenArt.MesswertTyp15 = objMobWartungMessdatenArt.MesswertTyp15
                objNewMessdatenArt.MesswertTyp16 = objMobWartungMessdatenArt.MesswertTyp16
                objNewMessdatenArt.MesswertTyp17 = objMobWartungMessdatenArt.MesswertTyp17
                objNewMessdatenArt.MesswertTyp18 = objMobWartungMessdatenArt.MesswertTyp18
                objNewMessdatenArt.MesswertTyp19 = objMobWartungMessdatenArt.MesswertTyp19
                objNewMessdatenArt.MesswertTyp20 = objMobWartungMessdatenArt.MesswertTyp20
                objNewMessdatenArt.MesswertTyp21 = objMobWartungMessdatenArt.MesswertTyp21
                objNewMessdatenArt.MesswertTyp22 = objMobWartungMessdatenArt.MesswertTyp22
                objNewMessdatenArt.MesswertTyp23 = objMobWartungMessdatenArt.MesswertTyp23
                objNewMessdatenArt.MesswertTyp24 = objMobWartungMessdatenArt.MesswertTyp24
                objNewMessdatenArt.MesswertTyp25 = objMobWartungMessdatenArt.MesswertTyp25
                objNewMessdatenArt.MesswertTyp26 = objMobWartungMessdatenArt.MesswertTyp26
                objNewMessdatenArt.MesswertTyp27 = objMobWartungMessdatenArt.MesswertTyp27
                objNewMessdatenArt.MesswertTyp28 = objMobWartungMessdatenArt.MesswertTyp28
                objNewMessdatenArt.MesswertTyp29 = objMobWartungMessdatenArt.MesswertTyp29
                objNewMessdatenArt.MesswertTyp30 = objMobWartungMessdatenArt.MesswertTyp30
                objNewMessdatenArt.MesswertTyp31 = objMobWartungMessdatenArt.MesswertTyp31
                objNewMessdatenArt.MesswertTyp32 = objMobWartungMessdatenArt.MesswertTyp32
                objNewMessdatenArt.MesswertTyp33 = objMobWartungMessdatenArt.MesswertTyp33
                objNewMessdatenArt.MesswertTyp34 = objMobWartungMessdatenArt.MesswertTyp34
                objNewMessdatenArt.MesswertTyp35 = objMobWartungMessdatenArt.MesswertTyp35
                objNewMessdatenArt.MesswertTyp36 = objMobWartungMessdatenArt.MesswertTyp36
                objNewMessdatenArt.MesswertTyp37 = objMobWartungMessdatenArt.MesswertTyp37
                objNewMessdatenArt.MesswertTyp38 = objMobWartungMessdatenArt.MesswertTyp38
                objNewMessdatenArt.MesswertTyp39 = objMobWartungMessdatenArt.MesswertTyp39
                objNewMessdatenArt.MesswertTyp40 = objMobWartungMessdatenArt.MesswertTyp40
                objNewMessdatenArt.MesswertTyp41 = objMobWartungMessdatenArt.MesswertTyp41
                objNewMessdatenArt.MesswertTyp42 = objMobWartungMessdatenArt.MesswertTyp42
                objNewMessdatenArt.MesswertTyp43 = objMobWartungMessdatenArt.MesswertTyp43
                objNewMessdatenArt.MesswertTyp44 = objMobWartungMessdatenArt.MesswertTyp44
                objNewMessdatenArt.MesswertTyp45 = objMobWartungMessdatenArt.MesswertTyp45
                objNewMessdatenArt.MesswertTyp46 = objMobWartungMessdatenArt.MesswertTyp46
                objNewMessdatenArt.MesswertTyp47 = objMobWartungMessdatenArt.MesswertTyp47
                objNewMessdatenArt.MesswertTyp48 = objMobWartungMessdatenArt.MesswertTyp48
                objNewMessdatenArt.MesswertTyp49 = objMobWartungMessdatenArt.MesswertTyp49
                objNewMessdatenArt.MesswertTyp50 = objMobWartungMessdatenArt.MesswertTyp50

                ' The item is added only after all its fields are set, so the list holds only
                ' fully populated items. For a three-entry array, the list ends with three items
                ' in the array's order.
                lstNewWartungMessdatenArten.Add(objNewMessdatenArt)
            Next
        End If

        Return lstNewWartungMessdatenArten
    End Function

    ''' <summary>
    ''' Builds a cls_W2Vertrag from a service MobW2Vertrag by copying its properties one to one.
    ''' Three of them, Kondition, Selekt and Status, pass through CType into the local enums, and
    ''' all others are assigned directly. The argument must not be Nothing, since it is read without
    ''' a check.
    ''' </summary>
    Public Shared Function CastMOBWartungVertrag(ByVal objMobWartungVertrag As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Vertrag) As cls_W2Vertrag

        Dim objNewWartungVertrag As New cls_W2Vertrag

        ' Billing and contract header fields are copied unchanged. The ten Benutzerfeld values map
        ' in matching order, from Benutzerfeld1 to Benutzerfeld1 through Benutzerfeld10 to
        ' Benutzerfeld10.
        objNewWartungVertrag.AbrechnungNachErbrachterLeistung = objMobWartungVertrag.AbrechnungNachErbrachterLeistung
        objNewWartungVertrag.AbteilungsNr = objMobWartungVertrag.AbteilungsNr
        objNewWartungVertrag.AbweichendeRechnungsAdresse = objMobWartungVertrag.AbweichendeRechnungsAdresse
        objNewWartungVertrag.Anlagenart = objMobWartungVertrag.Anlagenart
        objNewWartungVertrag.Auftragsnummer = objMobWartungVertrag.Auftragsnummer
        objNewWartungVertrag.AutomatischeErhoehungAktiv = objMobWartungVertrag.AutomatischeErhoehungAktiv
        objNewWartungVertrag.Beginn = objMobWartungVertrag.Beginn
        objNewWartungVertrag.Benutzerfeld1 = objMobWartungVertrag.Benutzerfeld1
        objNewWartungVertrag.Benutzerfeld2 = objMobWartungVertrag.Benutzerfeld2
        objNewWartungVertrag.Benutzerfeld3 = objMobWartungVertrag.Benutzerfeld3
        objNewWartungVertrag.Benutzerfeld4 = objMobWartungVertrag.Benutzerfeld4
        objNewWartungVertrag.Benutzerfeld5 = objMobWartungVertrag.Benutzerfeld5
        objNewWartungVertrag.Benutzerfeld6 = objMobWartungVertrag.Benutzerfeld6
        objNewWartungVertrag.Benutzerfeld7 = objMobWartungVertrag.Benutzerfeld7
        objNewWartungVertrag.Benutzerfeld8 = objMobWartungVertrag.Benutzerfeld8
        objNewWartungVertrag.Benutzerfeld9 = objMobWartungVertrag.Benutzerfeld9
        objNewWartungVertrag.Benutzerfeld10 = objMobWartungVertrag.Benutzerfeld10
        objNewWartungVertrag.Beschreibung = objMobWartungVertrag.Beschreibung
        ' Betrag, BetragZuvor, Erhoehung, ErhoehungsArt, IntervalErhoehung and the LetztePreis
        ' dates are copied exactly as the service object holds them. No amount or date is
        ' recalculated or checked here.
        objNewWartungVertrag.Betrag = objMobWartungVertrag.Betrag
        objNewWartungVertrag.BetragZuvor = objMobWartungVertrag.BetragZuvor
        objNewWartungVertrag.Bezeichnung = objMobWartungVertrag.Bezeichnung
        objNewWartungVertrag.Datum = objMobWartungVertrag.Datum
        objNewWartungVertrag.Ende = objMobWartungVertrag.Ende
        objNewWartungVertrag.ErfasstDatum = objMobWartungVertrag.ErfasstDatum
        objNewWartungVertrag.ErfasstUser = objMobWartungVertrag.ErfasstUser
        objNewWartungVertrag.Erhoehung = objMobWartungVertrag.Erhoehung
        objNewWartungVertrag.ErhoehungsArt = objMobWartungVertrag.ErhoehungsArt
        objNewWartungVertrag.fkAnlagenNr = objMobWartungVertrag.fkAnlagenNr
        objNewWartungVertrag.GeaendertDatum = objMobWartungVertrag.GeaendertDatum
        objNewWartungVertrag.GeaendertUser = objMobWartungVertrag.GeaendertUser
        objNewWartungVertrag.Id = objMobWartungVertrag.Id
        objNewWartungVertrag.IntervalErhoehung = objMobWartungVertrag.IntervalErhoehung
        objNewWartungVertrag.KalkStunden = objMobWartungVertrag.KalkStunden
        ' For a numeric or enum source, CType converts by underlying number, not by name, and VB
        ' does not check that the result is a defined member. For example, if the service value
        ' has the number 2, Kondition becomes the eKondition member numbered 2. A number with no
        ' matching member is kept as that bare number.
        objNewWartungVertrag.Kondition = CType(objMobWartungVertrag.Kondition, cls_W2Vertrag.eKondition)
        objNewWartungVertrag.KuendigungsDatum = objMobWartungVertrag.KuendigungsDatum
        objNewWartungVertrag.KuendigungsGrund = objMobWartungVertrag.KuendigungsGrund
        objNewWartungVertrag.LetztePreisAenderung = objMobWartungVertrag.LetztePreisAenderung
        objNewWartungVertrag.LetztePreisErhoehung = objMobWartungVertrag.LetztePreisErhoehung
        objNewWartungVertrag.LetzteRechnung = objMobWartungVertrag.LetzteRechnung
        objNewWartungVertrag.LetzterLeistungsMonat = objMobWartungVertrag.LetzterLeistungsMonat
        objNewWartungVertrag.Rechnungsmonat = objMobWartungVertrag.Rechnungsmonat
        objNewWartungVertrag.Rechnungszyklus = objMobWartungVertrag.Rechnungszyklus
        objNewWartungVertrag.RechTextNr = objMobWartungVertrag.RechTextNr
        ' Selekt and Status follow the same rule as Kondition: the number is carried into eSelekt
        ' and eStatus. Both sides must therefore keep their numbering in step for the member names
        ' to line up.
        objNewWartungVertrag.Selekt = CType(objMobWartungVertrag.Selekt, cls_W2Vertrag.eSelekt)
        objNewWartungVertrag.Status = CType(objMobWartungVertrag.Status, cls_W2Vertrag.eStatus)
        objNewWartungVertrag.Text = objMobWartungVertrag.Text
        objNewWartungVertrag.VertragGedrucktAm = objMobWartungVertrag.VertragGedrucktAm
        objNewWartungVertrag.VertragsNr = objMobWartungVertrag.VertragsNr
        objNewWartungVertrag.VertragZurueck = objMobWartungVertrag.VertragZurueck

        Return objNewWartungVertrag
    End Function

    ''' <summary>
    ''' Builds a cls_W2Adresszuordnungen from one service MobW2Adresszuordnungen by copying its
    ''' eight properties unchanged. No lookup is made, so RolleBezeichnung and RolleStandardRolle
    ''' are taken from the service object rather than derived from Rolle. They keep whatever values
    ''' the service sent. The argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungAdresszuordnung(ByVal objMobWartungAdresszuordnung As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Adresszuordnungen) As cls_W2Adresszuordnungen
        Dim objNewAdresszuordnung As New cls_W2Adresszuordnungen

        objNewAdresszuordnung.AdrNrGes = objMobWartungAdresszuordnung.AdrNrGes
        objNewAdresszuordnung.Anlagenart = objMobWartungAdresszuordnung.Anlagenart
        objNewAdresszuordnung.AnlagenNr = objMobWartungAdresszuordnung.AnlagenNr
        objNewAdresszuordnung.fkAnsprechpartnerId = objMobWartungAdresszuordnung.fkAnsprechpartnerId
        objNewAdresszuordnung.Id = objMobWartungAdresszuordnung.Id
        objNewAdresszuordnung.Rolle = objMobWartungAdresszuordnung.Rolle
        objNewAdresszuordnung.RolleBezeichnung = objMobWartungAdresszuordnung.RolleBezeichnung
        objNewAdresszuordnung.RolleStandardRolle = objMobWartungAdresszuordnung.RolleStandardRolle

        Return objNewAdresszuordnung
    End Function

    ''' <summary>
    ''' Builds a cls_W2Logbuch from one service MobW2Logbuch by copying thirteen properties
    ''' unchanged, among them the fkAnlagenNr and fkLogbuchArt links and the pair Herkunft and
    ''' HerkunftId. Unlike the inbound measurement conversion, this one uses the parameterless
    ''' constructor, so no origin type is fixed here. The argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungLogbuch(ByVal objMobWartungLogbuch As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Logbuch) As cls_W2Logbuch
        Dim objNewWartungLogbuch As New cls_W2Logbuch

        objNewWartungLogbuch.Anlagenart = objMobWartungLogbuch.Anlagenart
        objNewWartungLogbuch.Benutzer = objMobWartungLogbuch.Benutzer
        objNewWartungLogbuch.Beschreibung = objMobWartungLogbuch.Beschreibung
        objNewWartungLogbuch.Datum = objMobWartungLogbuch.Datum
        objNewWartungLogbuch.ErfasstDatum = objMobWartungLogbuch.ErfasstDatum
        objNewWartungLogbuch.ErfasstUser = objMobWartungLogbuch.ErfasstUser
        objNewWartungLogbuch.fkAnlagenNr = objMobWartungLogbuch.fkAnlagenNr
        ' fkLogbuchArt is copied as a raw value and is not checked against the list built by
        ' CastMOBWartungLogbuchArt, so a key with no matching entry passes through unchanged.
        objNewWartungLogbuch.fkLogbuchArt = objMobWartungLogbuch.fkLogbuchArt
        objNewWartungLogbuch.GeaendertDatum = objMobWartungLogbuch.GeaendertDatum
        objNewWartungLogbuch.GeaendertUser = objMobWartungLogbuch.GeaendertUser
        objNewWartungLogbuch.Herkunft = objMobWartungLogbuch.Herkunft
        objNewWartungLogbuch.HerkunftId = objMobWartungLogbuch.HerkunftId
        objNewWartungLogbuch.Id = objMobWartungLogbuch.Id

        Return objNewWartungLogbuch
    End Function

    ''' <summary>
    ''' Turns an array of service MobW2LogbuchArt into a List of cls_W2LogbuchArt, keeping array
    ''' order and copying only Art and Id from each entry. Like CastMOBWartungMessdatenArten, it
    ''' returns an empty list for a Nothing or zero-length array and never returns Nothing.
    ''' </summary>
    Public Shared Function CastMOBWartungLogbuchArt(ByVal objMobWartungLogbuchArten() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2LogbuchArt) As List(Of cls_W2LogbuchArt)

        Dim lstNewWartungLogbuchArten As New List(Of cls_W2LogbuchArt)

        ' Only the array is checked. Each element must be non-Nothing, because its Art is read as
        ' soon as the loop reaches it.
        If objMobWartungLogbuchArten IsNot Nothing Then
            For Each objMobWartungLogbuchArt As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2LogbuchArt In objMobWartungLogbuchArten
                ' A new object is made for each entry, so no two list items share an instance.
                Dim objNewLogbuchArt As New cls_W2LogbuchArt

                objNewLogbuchArt.Art = objMobWartungLogbuchArt.Art
                objNewLogbuchArt.Id = objMobWartungLogbuchArt.Id

                ' Each array entry yields one item, so a two-entry array gives two items with the
                ' same Ids in the same order.
                lstNewWartungLogbuchArten.Add(objNewLogbuchArt)
            Next
        End If

        Return lstNewWartungLogbuchArten
    End Function

#End Region

End Class
