' Copies data between two families of classes: the Mob* types (and Lohnart, IxvilinUser, Monteur,
' ErlGrp, Feiertag, RegelArbeitsZeit, Tätigkeit) from the imported mob namespace, and the local
' cls_* classes. Each Shared function builds a fresh target object and assigns properties one by
' one, with no calculation or conversion. Most functions read Mob* objects into cls_* objects.
' CastMOBWartungAnlagenUPDATE and the cls_Termin overload of CastMOBTermin go the other way. The
' plural functions loop over an array and call the single-object function for each entry, and some
' of them drop entries by an ID rule. No state is shared between calls, so the functions can be
' called in any order.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.Net.Mail
Imports System.Web
Imports System.Web.Script.Serialization
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Partial Public Class clsFunctions

    ''' <summary>
    ''' Transforms a List of cls_W2AnlagenUpdate into Array of MobW2AnlagenUpdate
    ''' </summary>
    ''' <param name="oList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBWartungAnlagenUPDATE(ByVal oList As List(Of cls_W2AnlagenUpdate)) As MobW2AnlagenUpdate()
        ' Goes from the local side to the Mob side and returns an array, not a list. oList must
        ' not be Nothing, because For Each over Nothing throws. Each element must not be Nothing
        ' either, since its properties are read without a check. An empty list gives an empty
        ' array. Output order matches input order.
        Dim _MobW2AnlagenUpdateList As New List(Of MobW2AnlagenUpdate)

        For Each item As cls_W2AnlagenUpdate In oList
            Dim _item As New MobW2AnlagenUpdate

            ' Every field is copied one to one. A property added to either class gets no value
            ' here unless a line is added for it, and it keeps the default of MobW2AnlagenUpdate.
            _item.AnlagenNr = item.AnlagenNr
            _item.FieldId = item.FieldId
            _item.FieldName = item.FieldName
            _item.FieldParam1 = item.FieldParam1
            _item.FieldParam2 = item.FieldParam2
            _item.FieldParam3 = item.FieldParam3
            _item.FieldParam4 = item.FieldParam4
            _item.FieldParam5 = item.FieldParam5
            _item.FieldVal = item.FieldVal
            _item.GeaendertAm = item.GeaendertAm
            _item.GeaendertVon = item.GeaendertVon
            _item.GUID = item.GUID
            _item.Montageauftragsnummer = item.Montageauftragsnummer

            _MobW2AnlagenUpdateList.Add(_item)
        Next
        ' ToArray builds the array from the list after the loop. With three input items the result
        ' has length 3 and keeps the same order.
        Return _MobW2AnlagenUpdateList.ToArray
    End Function

    ''' <summary>
    ''' Transforms a Array of MOBWartungIntervall into a list of cls_W2Intervall
    ''' </summary>
    ''' <param name="objMobWartungIntervall"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBWartungIntervall(ByVal objMobWartungIntervall As MobW2Intervall()) As List(Of cls_W2Intervall)
        ' A Nothing array gives an empty list rather than Nothing, so callers can loop over the
        ' result without a check. Entries inside the array are not checked, so a Nothing entry
        ' throws on its first property read.
        Dim _ListW2Intervall As New List(Of cls_W2Intervall)

        If Not objMobWartungIntervall Is Nothing Then
            For Each Intervall As MobW2Intervall In objMobWartungIntervall
                Dim _Intervall As New cls_W2Intervall

                ' This is a straight copy of all interval fields, including the twenty
                ' Benutzerfeld values and the Nachunternehmer texts. A property of cls_W2Intervall
                ' that is not listed here keeps its constructor default.
                _Intervall.Id = Intervall.Id
                _Intervall.fkAnlagenNr = Intervall.fkAnlagenNr
                _Intervall.fkVertragsId = Intervall.fkVertragsId
                _Intervall.MonatKW = Intervall.MonatKW
                _Intervall.WartungsJahr = Intervall.WartungsJahr
                _Intervall.Interval = Intervall.Interval
                _Intervall.IntervallArt = Intervall.IntervallArt
                _Intervall.InfoText = Intervall.InfoText
                _Intervall.Selekt = Intervall.Selekt
                _Intervall.fkGruppeId = Intervall.fkGruppeId
                _Intervall.fkEbeneId = Intervall.fkEbeneId
                _Intervall.ErfasstUser = Intervall.ErfasstUser
                _Intervall.ErfasstDatum = Intervall.ErfasstDatum
                _Intervall.GeaendertUser = Intervall.GeaendertUser
                _Intervall.GeaendertDatum = Intervall.GeaendertDatum
                _Intervall.Kategorie = Intervall.Kategorie
                _Intervall.fkMontStrgTermine = Intervall.fkMontStrgTermine
                _Intervall.HauptMonteur = Intervall.HauptMonteur
                _Intervall.PlanStunden = Intervall.PlanStunden
                _Intervall.Qualifikation = Intervall.Qualifikation
                _Intervall.Benutzerfeld1 = Intervall.Benutzerfeld1
                _Intervall.Benutzerfeld2 = Intervall.Benutzerfeld2
                _Intervall.Benutzerfeld3 = Intervall.Benutzerfeld3
                _Intervall.Benutzerfeld4 = Intervall.Benutzerfeld4
                _Intervall.Benutzerfeld5 = Intervall.Benutzerfeld5
                _Intervall.Benutzerfeld6 = Intervall.Benutzerfeld6
                _Intervall.Benutzerfeld7 = Intervall.Benutzerfeld7
                _Intervall.Benutzerfeld8 = Intervall.Benutzerfeld8
                _Intervall.Benutzerfeld9 = Intervall.Benutzerfeld9
                _Intervall.Benutzerfeld10 = Intervall.Benutzerfeld10
                _Intervall.Benutzerfeld11 = Intervall.Benutzerfeld11
                _Intervall.Benutzerfeld12 = Intervall.Benutzerfeld12
                _Intervall.Benutzerfeld13 = Intervall.Benutzerfeld13
                _Intervall.Benutzerfeld14 = Intervall.Benutzerfeld14
                _Intervall.Benutzerfeld15 = Intervall.Benutzerfeld15
                _Intervall.Benutzerfeld16 = Intervall.Benutzerfeld16
                _Intervall.Benutzerfeld17 = Intervall.Benutzerfeld17
                _Intervall.Benutzerfeld18 = Intervall.Benutzerfeld18
                _Intervall.Benutzerfeld19 = Intervall.Benutzerfeld19
                _Intervall.Benutzerfeld20 = Intervall.Benutzerfeld20
                _Intervall.NachunternehmerAdrKuerzel = Intervall.NachunternehmerAdrKuerzel
                _Intervall.NachunternehmerLeistungstext = Intervall.NachunternehmerLeistungstext
                _Intervall.NachunternehmerKonditionstext = Intervall.NachunternehmerKonditionstext
                _Intervall.NaechsteWartungFaelligAm = Intervall.NaechsteWartungFaelligAm
                _Intervall.InfoFuerMonteur = Intervall.InfoFuerMonteur
                _Intervall.Detailbeschreibung = Intervall.Detailbeschreibung
                _Intervall.DruckeVertrPausch = Intervall.DruckeVertrPausch
                _Intervall.LinkId = Intervall.LinkId

                _ListW2Intervall.Add(_Intervall)
            Next
        End If
        Return _ListW2Intervall
    End Function

    ''' <summary>
    ''' Transforms a Array of MobW2IntervalleGeraete into a list of cls_W2IntervalleGeraete
    ''' </summary>
    ''' <param name="objMobWartungIntervallGerate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBWartungIntervallGeraete(ByVal objMobWartungIntervallGerate As MobW2IntervalleGeraete()) As List(Of cls_W2IntervalleGeraete)
        ' Nothing input gives an empty list. Each entry carries only its own Id and the two
        ' foreign keys fkIntervallId and fkGeraeteId, which link an interval row to a device row.
        Dim _ListW2IntervallGeraete As New List(Of cls_W2IntervalleGeraete)

        If Not objMobWartungIntervallGerate Is Nothing Then
            For Each IntervallGeraet As MobW2IntervalleGeraete In objMobWartungIntervallGerate
                Dim _IntervallGeraet As New cls_W2IntervalleGeraete

                ' Only these three values exist on the link record, so the copy is complete.
                ' Entries must not be Nothing.
                _IntervallGeraet.Id = IntervallGeraet.Id
                _IntervallGeraet.fkIntervallId = IntervallGeraet.fkIntervallId
                _IntervallGeraet.fkGeraeteId = IntervallGeraet.fkGeraeteId
                _ListW2IntervallGeraete.Add(_IntervallGeraet)
            Next
        End If

        Return _ListW2IntervallGeraete
    End Function


    ''' <summary>
    ''' Transforms a Array of MOBWartungAntrittsPrioritaet into a list of cls_W2AntrittsPrioritaet
    ''' <paramref name="objMobWartungAntrittsPrioritaet">Transporting MOB object</paramref>
    ''' </summary>
    ''' <param name="objMobWartungAntrittsPrioritaet"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBWartungAntrittsPrioritaet(ByVal objMobWartungAntrittsPrioritaet As MobW2AntrittsPrioritaet()) As List(Of cls_W2AntrittsPrioritaet)
        ' Follows the same pattern as the other array readers: Nothing gives an empty list, and
        ' each entry becomes one cls_W2AntrittsPrioritaet in the same order.
        Dim _ListW2AntrittsPrioritaet As New List(Of cls_W2AntrittsPrioritaet)

        If Not objMobWartungAntrittsPrioritaet Is Nothing Then
            For Each AntrittsPrioritaet As MobW2AntrittsPrioritaet In objMobWartungAntrittsPrioritaet
                Dim _w2AntrittsPrioritaet As New cls_W2AntrittsPrioritaet

                ' Kennziffer, Beschreibung and Farbe are passed over as they are. Nothing here
                ' checks Kennziffer for duplicates or range.
                _w2AntrittsPrioritaet.Kennziffer = AntrittsPrioritaet.Kennziffer
                _w2AntrittsPrioritaet.Beschreibung = AntrittsPrioritaet.Beschreibung
                _w2AntrittsPrioritaet.Farbe = AntrittsPrioritaet.Farbe

                _ListW2AntrittsPrioritaet.Add(_w2AntrittsPrioritaet)
            Next
        End If

        Return _ListW2AntrittsPrioritaet
    End Function

#Region "Projekt, Regieauftrag, Termin"
    '
    ' hier klappt es
    '
    Public Shared Function CastMOBRegieauftrag(ByVal objMobRegieauftrag As MobRegieAuftrag) As cls_Regieauftrag
        ' The argument must not be Nothing, because its properties are read from the first
        ' assignment on. The copy covers the order header, addresses, status fields, contacts,
        ' Nachunternehmer data, origin (Herkunft) fields and five Benutzerfeld values, and the
        ' result is always a new cls_Regieauftrag.
        Dim _Projekt As New cls_Regieauftrag

        ' Fields appear in the order of the Mob type. A property that exists only on
        ' cls_Regieauftrag keeps its default value.
        _Projekt.ProjNr = objMobRegieauftrag.ProjNr
        _Projekt.ProjAnlage = objMobRegieauftrag.ProjAnlage
        _Projekt.PreisKZ = objMobRegieauftrag.PreisKZ
        _Projekt.ProjBezeichnung = objMobRegieauftrag.ProjBezeichnung
        _Projekt.ProjAdr = objMobRegieauftrag.ProjAdr
        _Projekt.RechAdr = objMobRegieauftrag.RechAdr
        _Projekt.ArchAdr = objMobRegieauftrag.ArchAdr
        _Projekt.BauHrAdr = objMobRegieauftrag.BauHrAdr
        _Projekt.KoArt = objMobRegieauftrag.KoArt
        _Projekt.RohstPr = objMobRegieauftrag.RohstPr
        _Projekt.LohnVorg = objMobRegieauftrag.LohnVorg
        _Projekt.VerarbVoreinst = objMobRegieauftrag.VerarbVoreinst
        _Projekt.Sperrvermerk = objMobRegieauftrag.Sperrvermerk
        _Projekt.RechnungGedruckt = objMobRegieauftrag.RechnungGedruckt
        _Projekt.CheckDate = objMobRegieauftrag.CheckDate
        _Projekt.AbtNr = objMobRegieauftrag.AbtNr
        _Projekt.ZuProjNr = objMobRegieauftrag.ZuProjNr
        _Projekt.AuftragsNr = objMobRegieauftrag.AuftragsNr
        _Projekt.eCheck = objMobRegieauftrag.eCheck
        _Projekt.mareonKey = objMobRegieauftrag.mareonKey
        _Projekt.SachBearb = objMobRegieauftrag.SachBearb
        _Projekt.Auftraggeber = objMobRegieauftrag.Auftraggeber
        _Projekt.MittelLohn = objMobRegieauftrag.MittelLohn
        _Projekt.Info1 = objMobRegieauftrag.Info1
        _Projekt.Info2 = objMobRegieauftrag.Info2
        _Projekt.Info3 = objMobRegieauftrag.Info3
        _Projekt.SyncIN = objMobRegieauftrag.SyncIN
        _Projekt.SyncOUT = objMobRegieauftrag.SyncOUT
        _Projekt.Kategorie = objMobRegieauftrag.Kategorie
        _Projekt.BAuftragStatus = objMobRegieauftrag.BAuftragStatus
        _Projekt.AuftragStatus = objMobRegieauftrag.AuftragStatus
        _Projekt.AAuftragStatus = objMobRegieauftrag.AAuftragStatus
        _Projekt.CreateUser = objMobRegieauftrag.CreateUser
        _Projekt.CreateDate = objMobRegieauftrag.CreateDate
        _Projekt.EditUser = objMobRegieauftrag.EditUser
        _Projekt.EditDate = objMobRegieauftrag.EditDate
        _Projekt.RechnungNr = objMobRegieauftrag.RechnungNr
        _Projekt.Qualifikation = objMobRegieauftrag.Qualifikation
        _Projekt.Benutzer1 = objMobRegieauftrag.Benutzer1
        _Projekt.fkAnsprechpartnerIDLiefAdr = objMobRegieauftrag.fkAnsprechpartnerIDLiefAdr
        _Projekt.fkAnsprechpartnerIDRechAdr = objMobRegieauftrag.fkAnsprechpartnerIDRechAdr
        _Projekt.fkAnsprechpartnerIDKommAdr = objMobRegieauftrag.fkAnsprechpartnerIDKommAdr
        _Projekt.NachunternehmerAdrKuerzel = objMobRegieauftrag.NachunternehmerAdrKuerzel
        _Projekt.NachUnternehmerLeistungstext = objMobRegieauftrag.NachUnternehmerLeistungstext
        _Projekt.NachUnternehmerKonditionstext = objMobRegieauftrag.NachUnternehmerKonditionstext
        _Projekt.IntervallAusfuehrungDatum = objMobRegieauftrag.IntervallAusfuehrungDatum
        _Projekt.Wartung = objMobRegieauftrag.Wartung
        _Projekt.Anlagenart = objMobRegieauftrag.Anlagenart
        _Projekt.Herkunft = objMobRegieauftrag.Herkunft
        _Projekt.Herkunftsart = objMobRegieauftrag.Herkunftsart
        _Projekt.HerkunftId = objMobRegieauftrag.HerkunftId
        _Projekt.PlanStunden = objMobRegieauftrag.PlanStunden
        _Projekt.DruckeVertragsPauschale = objMobRegieauftrag.DruckeVertragsPauschale
        _Projekt.FkEbeneId = objMobRegieauftrag.FkEbeneId
        _Projekt.Benutzerfeld1 = objMobRegieauftrag.Benutzerfeld1
        _Projekt.Benutzerfeld2 = objMobRegieauftrag.Benutzerfeld2
        _Projekt.Benutzerfeld3 = objMobRegieauftrag.Benutzerfeld3
        _Projekt.Benutzerfeld4 = objMobRegieauftrag.Benutzerfeld4
        _Projekt.Benutzerfeld5 = objMobRegieauftrag.Benutzerfeld5
        _Projekt.InfoFuerMonteur = objMobRegieauftrag.InfoFuerMonteur
        _Projekt.Nachunternehmer = objMobRegieauftrag.Nachunternehmer
        _Projekt.Kondition = objMobRegieauftrag.Kondition
        _Projekt.Sammelrechnungsnummer = objMobRegieauftrag.Sammelrechnungsnummer
        _Projekt.AnlagenNummer = objMobRegieauftrag.AnlagenNummer
        Return _Projekt
    End Function

    ''' <summary>
    ''' Reads a MobProjekt into cls_Projekt. It copies a different set of fields from
    ''' CastMOBRegieauftrag: fixed-price values (FestPreis, FestPreisMaterial, FestPreisLohn), the
    ''' do* flags, Beginn and FertigStellung, but none of the Nachunternehmer or status triple
    ''' fields. The argument must not be Nothing.
    ''' </summary>
    Public Shared Function CastMOBProjekt(ByVal objMobProjekt As MobProjekt) As cls_Projekt
        Dim _Projekt As New cls_Projekt

        _Projekt.ProjNr = objMobProjekt.ProjNr
        _Projekt.ProjAnlage = objMobProjekt.ProjAnlage
        _Projekt.ProjBezeichnung = objMobProjekt.ProjBezeichnung
        _Projekt.ProjAdr = objMobProjekt.ProjAdr
        _Projekt.RechAdr = objMobProjekt.RechAdr
        _Projekt.ArchAdr = objMobProjekt.ArchAdr
        _Projekt.BauHrAdr = objMobProjekt.BauHrAdr
        _Projekt.KoArt = objMobProjekt.KoArt
        _Projekt.RohstPr = objMobProjekt.RohstPr
        _Projekt.LohnVorg = objMobProjekt.LohnVorg
        _Projekt.VerarbVoreinst = objMobProjekt.VerarbVoreinst
        _Projekt.Sperrvermerk = objMobProjekt.Sperrvermerk
        _Projekt.Beginn = objMobProjekt.Beginn
        _Projekt.FertigStellung = objMobProjekt.FertigStellung
        _Projekt.AuftragStatus = objMobProjekt.AuftragStatus
        _Projekt.CheckDate = objMobProjekt.CheckDate
        _Projekt.AbtNr = objMobProjekt.AbtNr
        _Projekt.Waehrung = objMobProjekt.Waehrung
        _Projekt.AuftragsNr = objMobProjekt.AuftragsNr
        _Projekt.SachBearb = objMobProjekt.SachBearb
        _Projekt.CheckOut = objMobProjekt.CheckOut
        _Projekt.eCheck = objMobProjekt.eCheck
        _Projekt.doPosition = objMobProjekt.doPosition
        _Projekt.doAufmass = objMobProjekt.doAufmass
        _Projekt.doBstLager = objMobProjekt.doBstLager
        _Projekt.doPosMat = objMobProjekt.doPosMat
        _Projekt.FestPreis = objMobProjekt.FestPreis
        _Projekt.FestPreisMaterial = objMobProjekt.FestPreisMaterial
        _Projekt.FestPreisLohn = objMobProjekt.FestPreisLohn
        _Projekt.SubProjekt = objMobProjekt.SubProjekt
        _Projekt.MittelLohn = objMobProjekt.MittelLohn
        _Projekt.Info1 = objMobProjekt.Info1
        _Projekt.Info2 = objMobProjekt.Info2
        _Projekt.Info3 = objMobProjekt.Info3
        _Projekt.Auftraggeber = objMobProjekt.Auftraggeber
        _Projekt.Kategorie = objMobProjekt.Kategorie
        ' Passwort is assigned unchanged, like every other field. Nothing in this function checks
        ' or transforms it.
        _Projekt.Passwort = objMobProjekt.Passwort

        Return _Projekt

    End Function
    '
    ' Tranforms clsMobTermin into MobTermin
    '
    Public Shared Function CastMOBTermin(ByVal objMobTermin As cls_Termin) As MobTermin

        ' This overload goes from cls_Termin to MobTermin. VB picks the overload by the static
        ' type of the argument, so passing a cls_Termin ends up here. The argument must not be
        ' Nothing.
        Dim _mobTermin As New MobTermin

        ' Scalar fields are copied first. The person list is built afterwards because its array
        ' has to grow item by item.
        _mobTermin.TerminID = objMobTermin.TerminID
        _mobTermin.Art = objMobTermin.Art
        _mobTermin.Typ = objMobTermin.Typ
        _mobTermin.TypNr = objMobTermin.TypNr
        _mobTermin.TypBezeichnung = objMobTermin.TypBezeichnung
        _mobTermin.Status = objMobTermin.Status
        _mobTermin.StatusBezeichnung = objMobTermin.StatusBezeichnung
        _mobTermin.TerminArt = objMobTermin.TerminArt
        _mobTermin.TerminArtBezeichnung = objMobTermin.TerminArtBezeichnung
        _mobTermin.WV = objMobTermin.WV
        _mobTermin.Kurzbezeichnung = objMobTermin.Kurzbezeichnung
        _mobTermin.Beschreibung = objMobTermin.Beschreibung
        _mobTermin.TerminDauertermin = objMobTermin.TerminDauertermin
        _mobTermin.Adresse = objMobTermin.Adresse
        _mobTermin.WartMK = objMobTermin.WartMK
        _mobTermin.WartTerminNr = objMobTermin.WartTerminNr
        _mobTermin.TerminVon = objMobTermin.TerminVon
        _mobTermin.TerminBis = objMobTermin.TerminBis
        _mobTermin.WVDatum = objMobTermin.WVDatum
        _mobTermin.Privat = objMobTermin.Privat
        _mobTermin.InternExtern = objMobTermin.InternExtern
        _mobTermin.BStatus = objMobTermin.BStatus
        _mobTermin.BTyp = objMobTermin.BTyp
        _mobTermin.TerminSerieID = objMobTermin.TerminSerieID
        _mobTermin.Createuser = objMobTermin.Createuser
        _mobTermin.Createdate = objMobTermin.Createdate
        _mobTermin.Edituser = objMobTermin.Edituser
        _mobTermin.Editdate = objMobTermin.Editdate

        ' If the source has no person container, the MobTermin container stays as MobTermin leaves
        ' it after construction. The container is not replaced by an empty array.
        If Not objMobTermin.TerminPersItemContainer Is Nothing Then
            For Each _Pers As cls_TerminPers In objMobTermin.TerminPersItemContainer
                ' Each cls_TerminPers becomes a new MobTerminPers that holds the same four values,
                ' including the fkTerminId that points back to the appointment.
                Dim _mobTerminPers As New MobTerminPers
                _mobTerminPers.ID = _Pers.ID
                _mobTerminPers.fkTerminId = _Pers.fkTerminId
                _mobTerminPers.PersNr = _Pers.PersNr
                _mobTerminPers.PersArt = _Pers.PersArt
                ' The array grows by one slot for each person. For three persons the lengths go 1,
                ' 2, 3, and the items land at index 0, 1 and 2, so the source order is kept.
                ' Array.Resize copies the existing elements on every step.
                If Not _mobTermin.TerminPersItemContainer Is Nothing Then
                    Dim newSize As Integer = _mobTermin.TerminPersItemContainer.Length + 1
                    System.Array.Resize(_mobTermin.TerminPersItemContainer, newSize)
                    _mobTermin.TerminPersItemContainer(newSize - 1) = _mobTerminPers
                Else
                    ' The first person creates the array with a single slot. Array.Resize would
                    ' also create a new array from Nothing, so both branches end with the item at
                    ' the last index.
                    System.Array.Resize(_mobTermin.TerminPersItemContainer, 1)
                    _mobTermin.TerminPersItemContainer(0) = _mobTerminPers
                End If
            Next
        End If

        Return _mobTermin
    End Function
    '
    '
    ' MobTermin into clsMobTermin
    '
    Public Shared Function CastMOBTermin(ByVal objMobTermin As MobTermin) As cls_Termin
        ' This overload reads a MobTermin back into cls_Termin and mirrors the outbound copy field
        ' for field. The argument's properties are read before any check, so it must not be
        ' Nothing.
        Dim cls_Termin As New cls_Termin

        cls_Termin.TerminID = objMobTermin.TerminID
        cls_Termin.Art = objMobTermin.Art
        cls_Termin.Typ = objMobTermin.Typ
        cls_Termin.TypNr = objMobTermin.TypNr
        cls_Termin.TypBezeichnung = objMobTermin.TypBezeichnung
        cls_Termin.Status = objMobTermin.Status
        cls_Termin.StatusBezeichnung = objMobTermin.StatusBezeichnung
        cls_Termin.TerminArt = objMobTermin.TerminArt
        cls_Termin.TerminArtBezeichnung = objMobTermin.TerminArtBezeichnung
        cls_Termin.WV = objMobTermin.WV
        cls_Termin.Kurzbezeichnung = objMobTermin.Kurzbezeichnung
        cls_Termin.Beschreibung = objMobTermin.Beschreibung
        cls_Termin.TerminDauertermin = objMobTermin.TerminDauertermin
        cls_Termin.Adresse = objMobTermin.Adresse
        cls_Termin.WartMK = objMobTermin.WartMK
        cls_Termin.WartTerminNr = objMobTermin.WartTerminNr
        cls_Termin.TerminVon = objMobTermin.TerminVon
        cls_Termin.TerminBis = objMobTermin.TerminBis
        cls_Termin.WVDatum = objMobTermin.WVDatum
        cls_Termin.Privat = objMobTermin.Privat
        cls_Termin.InternExtern = objMobTermin.InternExtern
        cls_Termin.BStatus = objMobTermin.BStatus
        cls_Termin.BTyp = objMobTermin.BTyp
        cls_Termin.TerminSerieID = objMobTermin.TerminSerieID
        cls_Termin.Createuser = objMobTermin.Createuser
        cls_Termin.Createdate = objMobTermin.Createdate
        cls_Termin.Edituser = objMobTermin.Edituser
        cls_Termin.Editdate = objMobTermin.Editdate


        If Not objMobTermin Is Nothing Then
            ' Persons are added through TerminPersItemsContainerAdd, one call per item in array
            ' order. If the Mob container is Nothing, the cls_Termin person container is left as
            ' the constructor made it.
            If Not objMobTermin.TerminPersItemContainer Is Nothing Then
                For Each mobTermOberSatz As MobTerminPers In objMobTermin.TerminPersItemContainer
                    ' Each person is rebuilt with ID, fkTerminId, PersNr and PersArt. These are
                    ' the same four values the outbound overload writes.
                    Dim _cls_TerminPers As New cls_TerminPers
                    _cls_TerminPers.ID = mobTermOberSatz.ID
                    _cls_TerminPers.fkTerminId = mobTermOberSatz.fkTerminId
                    _cls_TerminPers.PersNr = mobTermOberSatz.PersNr
                    _cls_TerminPers.PersArt = mobTermOberSatz.PersArt
                    cls_Termin.TerminPersItemsContainerAdd(_cls_TerminPers)
                Next
            End If
        End If

        Return cls_Termin
    End Function

#End Region

#Region "Lohnart, User, Monteur"

    '
    ' Lohnart
    '
    Public Shared Function CastMOBLohnart(ByVal objMobLohnart As Lohnart) As cls_Lohnart
        ' Copies a single Lohnart with no checks of its own. Any filtering happens only in
        ' CastMOBLohnarten, so a caller that converts one item directly gets negative IDs through.
        Dim _Lohnart As New cls_Lohnart

        _Lohnart.LohnartID = objMobLohnart.LohnartID
        _Lohnart.Beschriftung = objMobLohnart.Beschriftung
        _Lohnart.VerarbMerker = objMobLohnart.VerarbMerker
        _Lohnart.VerarbBez = objMobLohnart.VerarbBez
        _Lohnart.BewertungsFaktor = objMobLohnart.BewertungsFaktor
        _Lohnart.FixBetrag = objMobLohnart.FixBetrag
        _Lohnart.Unproduktiv = objMobLohnart.Unproduktiv
        _Lohnart.Inaktiv = objMobLohnart.Inaktiv

        Return _Lohnart

    End Function

    ''' <summary>
    ''' Nothing or an empty array gives an empty list. The Count check only skips the loop early,
    ''' and an empty array would not enter it anyway.
    ''' </summary>
    Public Shared Function CastMOBLohnarten(ByVal objMobLohnarten As Lohnart()) As List(Of cls_Lohnart)
        Dim oListLohnarten As New List(Of cls_Lohnart)

        If Not objMobLohnarten Is Nothing Then
            If objMobLohnarten.Count > 0 Then
                For Each mobLohnart As Lohnart In objMobLohnarten
                    ' Entries that are Nothing are skipped before CastMOBLohnart reads them.
                    If Not mobLohnart Is Nothing Then
                        ' Only negative IDs are dropped. For IDs 3, -1 and 0 the result holds 3
                        ' and 0 in that order, because zero passes this test.
                        If Not mobLohnart.LohnartID < 0 Then
                            oListLohnarten.Add(CastMOBLohnart(mobLohnart))
                        End If
                    End If
                Next
            End If
        End If

        Return oListLohnarten
    End Function

    '
    '   USER
    '
    Public Shared Function CastMOBIxvilinUser(ByVal objMobIxvilinUser As IxvilinUser) As cls_IxvilinUser
        ' The argument must not be Nothing. This single-object map applies no UserID rule, which
        ' only CastMOBIxvilinUsers does.
        Dim _IxvilinUser As New cls_IxvilinUser

        _IxvilinUser.UserID = objMobIxvilinUser.UserID
        _IxvilinUser.UserName = objMobIxvilinUser.UserName
        _IxvilinUser.UserRights = objMobIxvilinUser.UserRights
        _IxvilinUser.MemberIn = objMobIxvilinUser.MemberIn
        _IxvilinUser.Adresse = objMobIxvilinUser.Adresse

        Return _IxvilinUser
    End Function

    Public Shared Function CastMOBIxvilinUsers(ByVal objMobIxvilinUser As IxvilinUser()) As List(Of cls_IxvilinUser)
        ' Nothing or empty input yields an empty list, never Nothing. Nothing entries are skipped
        ' before CastMOBIxvilinUser reads them.
        Dim oList As New List(Of cls_IxvilinUser)
        If Not objMobIxvilinUser Is Nothing Then
            If objMobIxvilinUser.Count > 0 Then
                For Each mobUser As IxvilinUser In objMobIxvilinUser
                    If Not mobUser Is Nothing Then
                        ' In VB a Nothing string compares equal to "", so users whose UserID is
                        ' Nothing are skipped as well as those whose UserID is empty. For IDs "A",
                        ' "" and Nothing, only "A" is kept.
                        If mobUser.UserID <> "" Then
                            oList.Add(CastMOBIxvilinUser(mobUser))
                        End If
                    End If
                Next
            End If
        End If
        Return oList
    End Function

    '
    '   MONTEUR
    '
    Public Shared Function CastMOBMonteur(ByVal objMobMonteur As Monteur) As cls_Monteur
        ' Copies a single Monteur with no checks. The argument must not be Nothing. mobDeviceID
        ' and MobMonteurLager are passed over unchanged.
        Dim _Monteur As New cls_Monteur

        _Monteur.PersonalNr = objMobMonteur.PersonalNr
        _Monteur.Name = objMobMonteur.Name
        _Monteur.AdrKuerzel = objMobMonteur.AdrKuerzel
        _Monteur.Eintritt = objMobMonteur.Eintritt
        _Monteur.Austritt = objMobMonteur.Austritt
        _Monteur.BenutzerID = objMobMonteur.BenutzerID
        _Monteur.PersArtikelNr = objMobMonteur.PersArtikelNr
        _Monteur.mobDeviceID = objMobMonteur.mobDeviceID
        _Monteur.MobMonteurLager = objMobMonteur.MobMonteurLager

        Return _Monteur

    End Function

    ''' <summary>
    ''' Nothing or an empty array gives an empty list, and Nothing entries are skipped before
    ''' CastMOBMonteur runs.
    ''' </summary>
    Public Shared Function CastMOBMonteure(ByVal objMobMonteure As Monteur()) As List(Of cls_Monteur)
        Dim oList As New List(Of cls_Monteur)
        If Not objMobMonteure Is Nothing Then
            If objMobMonteure.Count > 0 Then
                For Each mobMonteur As Monteur In objMobMonteure
                    If Not mobMonteur Is Nothing Then
                        ' The test is stricter than the one for Lohnarten: zero is excluded here
                        ' too. For PersonalNr 5, 0 and -2, only 5 is kept.
                        If mobMonteur.PersonalNr > 0 Then
                            oList.Add(CastMOBMonteur(mobMonteur))
                        End If
                    End If
                Next
            End If
        End If
        Return oList
    End Function

    '
    '   ERL-Gruppe
    '
    Public Shared Function CastMOBErlGrp(ByVal objErlGrp As ErlGrp) As cls_ErlGrp
        ' Copies the two values AbtNr and AbtText. The argument must not be Nothing.
        Dim _ErlGrp As New cls_ErlGrp

        _ErlGrp.AbtNr = objErlGrp.AbtNr
        _ErlGrp.AbtText = objErlGrp.AbtText

        Return _ErlGrp

    End Function

    ''' <summary>
    ''' Copies one Feiertag including its vonUhrzeit and bisUhrzeit window and its Art. No date or
    ''' time value is checked or recalculated.
    ''' </summary>
    Public Shared Function CastMOBFeiertag(ByVal objFeiertag As Feiertag) As cls_Feiertag
        Dim _feiertag As New cls_Feiertag

        _feiertag.ID = objFeiertag.ID
        _feiertag.Datum = objFeiertag.Datum
        _feiertag.Bezeichnung = objFeiertag.Bezeichnung
        _feiertag.vonUhrzeit = objFeiertag.vonUhrzeit
        _feiertag.bisUhrzeit = objFeiertag.bisUhrzeit
        _feiertag.Art = objFeiertag.Art

        Return _feiertag
    End Function


    '
    ' RAZ
    '
    Public Shared Function CastMOBRegelarbeitszeit(ByVal objRAZ As RegelArbeitsZeit) As cls_RegelArbeitszeit
        ' Copies the RegelArbeitsZeit record verbatim. It holds an overall GesArbzt plus seven day
        ' prefixes, each with three Von/Bis pairs and its own Arbzt value. Nothing here checks the
        ' sums, so the copied totals are only as consistent as the source.
        Dim _regelAZ As New cls_RegelArbeitszeit

        _regelAZ.ID = objRAZ.ID
        _regelAZ.Bezeichnung = objRAZ.Bezeichnung
        _regelAZ.GesArbzt = objRAZ.GesArbzt
        ' Within each day prefix the order is Von1, Bis1, Von2, Bis2, Von3, Bis3, then Arbzt. The
        ' same pattern repeats for all seven prefixes down to Son.
        _regelAZ.MonVon1 = objRAZ.MonVon1
        _regelAZ.MonBis1 = objRAZ.MonBis1
        _regelAZ.MonVon2 = objRAZ.MonVon2
        _regelAZ.MonBis2 = objRAZ.MonBis2
        _regelAZ.MonVon3 = objRAZ.MonVon3
        _regelAZ.MonBis3 = objRAZ.MonBis3
        _regelAZ.MonArbzt = objRAZ.MonArbzt
        _regelAZ.DieVon1 = objRAZ.DieVon1
        _regelAZ.DieBis1 = objRAZ.DieBis1
        _regelAZ.DieVon2 = objRAZ.DieVon2
        _regelAZ.DieBis2 = objRAZ.DieBis2
        _regelAZ.DieVon3 = objRAZ.DieVon3
        _regelAZ.DieBis3 = objRAZ.DieBis3
        _regelAZ.DieArbzt = objRAZ.DieArbzt
        _regelAZ.MitVon1 = objRAZ.MitVon1
        _regelAZ.MitBis1 = objRAZ.MitBis1
        _regelAZ.MitVon2 = objRAZ.MitVon2
        _regelAZ.MitBis2 = objRAZ.MitBis2
        _regelAZ.MitVon3 = objRAZ.MitVon3
        _regelAZ.MitBis3 = objRAZ.MitBis3
        _regelAZ.MitArbzt = objRAZ.MitArbzt
        _regelAZ.DonVon1 = objRAZ.DonVon1
        _regelAZ.DonBis1 = objRAZ.DonBis1
        _regelAZ.DonVon2 = objRAZ.DonVon2
        _regelAZ.DonBis2 = objRAZ.DonBis2
        _regelAZ.DonVon3 = objRAZ.DonVon3
        _regelAZ.DonBis3 = objRAZ.DonBis3
        _regelAZ.DonArbzt = objRAZ.DonArbzt
        _regelAZ.FreVon1 = objRAZ.FreVon1
        _regelAZ.FreBis1 = objRAZ.FreBis1
        _regelAZ.FreVon2 = objRAZ.FreVon2
        _regelAZ.FreBis2 = objRAZ.FreBis2
        _regelAZ.FreVon3 = objRAZ.FreVon3
        _regelAZ.FreBis3 = objRAZ.FreBis3
        _regelAZ.FreArbzt = objRAZ.FreArbzt
        _regelAZ.SamVon1 = objRAZ.SamVon1
        _regelAZ.SamBis1 = objRAZ.SamBis1
        _regelAZ.SamVon2 = objRAZ.SamVon2
        _regelAZ.SamBis2 = objRAZ.SamBis2
        _regelAZ.SamVon3 = objRAZ.SamVon3
        _regelAZ.SamBis3 = objRAZ.SamBis3
        _regelAZ.SamArbzt = objRAZ.SamArbzt
        _regelAZ.SonVon1 = objRAZ.SonVon1
        _regelAZ.SonBis1 = objRAZ.SonBis1
        _regelAZ.SonVon2 = objRAZ.SonVon2
        _regelAZ.SonBis2 = objRAZ.SonBis2
        _regelAZ.SonVon3 = objRAZ.SonVon3
        _regelAZ.SonBis3 = objRAZ.SonBis3
        _regelAZ.SonArbzt = objRAZ.SonArbzt

        Return _regelAZ
    End Function


#End Region

    '
    ' TätigkeitsArt transform
    '
    Public Shared Function CastMOBTätigkeit(ByVal objTätigkeit As Tätigkeit) As cls_Tätigkeit
        ' The argument must not be Nothing. Id, Kostenart and Bezeichnung are copied directly, and
        ' the Lohnarten collection is handled separately below.
        Dim _Tätigkeit As New cls_Tätigkeit

        _Tätigkeit.Id = objTätigkeit.Id
        _Tätigkeit.Kostenart = objTätigkeit.Kostenart
        _Tätigkeit.Bezeichnung = objTätigkeit.Bezeichnung

        ' If Lohnarten is Nothing, the target keeps its own default. Otherwise ToList builds a new
        ' list from the source collection. The elements are taken over as they are and do not pass
        ' through CastMOBLohnarten, so no ID filter applies to them.
        If Not objTätigkeit.Lohnarten Is Nothing Then
            _Tätigkeit.Lohnarten = objTätigkeit.Lohnarten.ToList
        End If

        Return _Tätigkeit
    End Function

End Class
