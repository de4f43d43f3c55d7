' Converts the Mob-prefixed objects from the de.velvoro.mob namespace into the local cls_ types,
' and converts devices and measurement data back the other way. Each function creates a fresh
' target, copies properties one by one, and returns it, so calls share no state and can run in any
' order. The address and installation converters also walk their child collections and pass each
' element to the matching single-item converter, appending the result through the target's Add
' method. This builds the whole local object graph in one call. A missing child collection is
' skipped, but a Nothing argument to any converter throws a NullReferenceException on its first
' property read.
Partial Public Class clsFunctions

    ''' <summary>
    ''' Builds a cls_Adresse from a MobAdresse. It first copies the scalar fields and then converts
    ''' three child lists: contacts, contact persons and order history. It does not change the
    ''' source object, and each call returns a new instance that the caller owns.
    ''' </summary>
    Public Shared Function CastMOBAdresse(objMobAdresse As de.velvoro.mob.MobAdresse) As cls_Adresse
        ' A new instance is created on every call, so converting the same MobAdresse twice gives
        ' two separate objects whose child lists are filled independently.
        Dim objcls_Adresse As New cls_Adresse

        ' copy simple types
        objcls_Adresse.AdrNrGes = objMobAdresse.AdrNrGes
        objcls_Adresse.AdrNrA = objMobAdresse.AdrNrA
        objcls_Adresse.AdrNrN = objMobAdresse.AdrNrN
        objcls_Adresse.AdressArt = objMobAdresse.AdressArt
        objcls_Adresse.AnredeId = objMobAdresse.AnredeId
        objcls_Adresse.Anrede = objMobAdresse.Anrede
        objcls_Adresse.Name = objMobAdresse.Name
        objcls_Adresse.Vorname = objMobAdresse.Vorname
        objcls_Adresse.Zusatz = objMobAdresse.Zusatz
        objcls_Adresse.Strasse = objMobAdresse.Strasse
        objcls_Adresse.StrassePstf = objMobAdresse.StrassePstf
        objcls_Adresse.OrtId = objMobAdresse.OrtId
        objcls_Adresse.Ort = objMobAdresse.Ort
        objcls_Adresse.PLZ = objMobAdresse.PLZ
        objcls_Adresse.Land = objMobAdresse.Land
        objcls_Adresse.OrtPstfId = objMobAdresse.OrtPstfId
        objcls_Adresse.OrtPstf = objMobAdresse.OrtPstf
        objcls_Adresse.PLZPstf = objMobAdresse.PLZPstf
        objcls_Adresse.SperrVermerk = objMobAdresse.SperrVermerk
        objcls_Adresse.SperrVermerkText = objMobAdresse.SperrVermerkText
        objcls_Adresse.Hinweis = objMobAdresse.Hinweis
        objcls_Adresse.Selekt1Id = objMobAdresse.Selekt1Id
        objcls_Adresse.Selekt1 = objMobAdresse.Selekt1
        objcls_Adresse.Selekt2Id = objMobAdresse.Selekt2Id
        objcls_Adresse.Selekt2 = objMobAdresse.Selekt2
        objcls_Adresse.MahnSperre = objMobAdresse.MahnSperre
        objcls_Adresse.DebitKreditNr = objMobAdresse.DebitKreditNr
        objcls_Adresse.KST = objMobAdresse.KST
        objcls_Adresse.SonderFaktor = objMobAdresse.SonderFaktor
        objcls_Adresse.GenerellerNachlass = objMobAdresse.GenerellerNachlass
        objcls_Adresse.ZahlungsKondition = objMobAdresse.ZahlungsKondition
        objcls_Adresse.EigeneKundenNr = objMobAdresse.EigeneKundenNr
        objcls_Adresse.InfoText = objMobAdresse.InfoText
        objcls_Adresse.Benutzerfeld1 = objMobAdresse.Benutzerfeld1
        objcls_Adresse.Benutzerfeld2 = objMobAdresse.Benutzerfeld2
        objcls_Adresse.Benutzerfeld3 = objMobAdresse.Benutzerfeld3
        objcls_Adresse.Benutzerfeld4 = objMobAdresse.Benutzerfeld4
        objcls_Adresse.Benutzerfeld5 = objMobAdresse.Benutzerfeld5
        objcls_Adresse.UserErfasst = objMobAdresse.UserErfasst
        objcls_Adresse.DatumErfasst = objMobAdresse.DatumErfasst
        objcls_Adresse.UserAenderung = objMobAdresse.UserAenderung
        objcls_Adresse.DatumAenderung = objMobAdresse.DatumAenderung
        objcls_Adresse.UserLetzterZugriff = objMobAdresse.UserLetzterZugriff
        objcls_Adresse.DatumLetzterZugriff = objMobAdresse.DatumLetzterZugriff
        objcls_Adresse.AbteilungsNr = objMobAdresse.AbteilungsNr
        ' Coordinates are copied as they come, with no range check or reformatting, so values
        ' outside the usual latitude or longitude range pass through unchanged.
        objcls_Adresse.Latitude = objMobAdresse.Latitude
        objcls_Adresse.Longitude = objMobAdresse.Longitude
        ' The three contact ids are copied as plain values, and nothing here checks them against
        ' the contact list converted below. An id that matches no entry in KontakteItemsContainer
        ' is kept as it is.
        objcls_Adresse.Kontakt1Id = objMobAdresse.Kontakt1Id
        objcls_Adresse.Kontakt2Id = objMobAdresse.Kontakt2Id
        objcls_Adresse.Kontakt3Id = objMobAdresse.Kontakt3Id

        ' Each child list has its own Nothing check. A missing list adds no children and does not
        ' stop the other lists, and an empty list has the same effect because the loop runs zero
        ' times.
        If objMobAdresse.KontakteItemsContainer IsNot Nothing Then
            ' Elements are converted in the order the source enumerates them, so the target
            ' receives them in that same order through repeated Add calls.
            For Each tmp As de.velvoro.mob.MobKontakt In objMobAdresse.KontakteItemsContainer
                ' Every contact goes through CastMOBKontakt, so a Nothing element inside the list
                ' fails there with a NullReferenceException and aborts the whole address
                ' conversion.
                objcls_Adresse.KontakteItemsContainerAdd(CastMOBKontakt(tmp))
            Next
        End If

        If objMobAdresse.AnsprechpartnerItemsContainer IsNot Nothing Then
            ' Contact persons follow the same pattern, and their AnsprechpartnerID values are what
            ' contacts refer to through their own AnsprechpartnerID field.
            For Each tmp As de.velvoro.mob.MobAnsprechpartner In objMobAdresse.AnsprechpartnerItemsContainer
                objcls_Adresse.AnsprechpartnerItemsContainerAdd(CastMOBAnsprechpartner(tmp))
            Next
        End If

        If objMobAdresse.MontJournHistoryItemsContainer IsNot Nothing Then
            ' History entries are MobAuftrag objects handled by CastMOBAuftrag. Note the target
            ' method is MontJournHistoryContainerAdd, without the word Items that the source
            ' property name contains.
            For Each tmp As de.velvoro.mob.MobAuftrag In objMobAdresse.MontJournHistoryItemsContainer
                objcls_Adresse.MontJournHistoryContainerAdd(CastMOBAuftrag(tmp))
            Next
        End If

        ' All children are converted eagerly before returning, so the cost grows with the number
        ' of contacts, contact persons and history entries.
        Return objcls_Adresse
    End Function

    ''' <summary>
    ''' Flat copy of a single contact with no child lists. The address converter calls it once for
    ''' each element of KontakteItemsContainer.
    ''' </summary>
    Public Shared Function CastMOBKontakt(objMobKontakt As de.velvoro.mob.MobKontakt) As cls_AdressKontakt
        Dim objcls_AdressKontakt As New cls_AdressKontakt

        objcls_AdressKontakt.KontaktId = objMobKontakt.KontaktId
        objcls_AdressKontakt.AdrNrGes = objMobKontakt.AdrNrGes
        objcls_AdressKontakt.KontaktArt = objMobKontakt.KontaktArt
        objcls_AdressKontakt.Kontakt = objMobKontakt.Kontakt
        ' TelefonNrZahlen is copied separately from Kontakt and is not derived from it here, so
        ' the two can disagree if the source holds them that way.
        objcls_AdressKontakt.TelefonNrZahlen = objMobKontakt.TelefonNrZahlen
        objcls_AdressKontakt.KontaktName = objMobKontakt.KontaktName
        objcls_AdressKontakt.Bemerkung = objMobKontakt.Bemerkung
        ' The link to a contact person stays a bare id. It is not resolved against the contact
        ' person objects that the address converter produces.
        objcls_AdressKontakt.AnsprechpartnerID = objMobKontakt.AnsprechpartnerID
        objcls_AdressKontakt.KontaktArtTyp = objMobKontakt.KontaktArtTyp

        Return objcls_AdressKontakt
    End Function

    ''' <summary>
    ''' Flat copy of a single contact person with no child lists. The address converter calls it
    ''' once for each element of AnsprechpartnerItemsContainer.
    ''' </summary>
    Public Shared Function CastMOBAnsprechpartner(objMobAnsprechpartner As de.velvoro.mob.MobAnsprechpartner) As cls_AdressAnsprechpartner
        Dim objcls_AdressAnsprechpartner As New cls_AdressAnsprechpartner

        objcls_AdressAnsprechpartner.AdrNrGes = objMobAnsprechpartner.AdrNrGes
        objcls_AdressAnsprechpartner.Anrede = objMobAnsprechpartner.Anrede
        objcls_AdressAnsprechpartner.AnsprechpartnerID = objMobAnsprechpartner.AnsprechpartnerID
        objcls_AdressAnsprechpartner.Bemerkung = objMobAnsprechpartner.Bemerkung
        objcls_AdressAnsprechpartner.BenutzerFeld1 = objMobAnsprechpartner.BenutzerFeld1
        objcls_AdressAnsprechpartner.BenutzerFeld2 = objMobAnsprechpartner.BenutzerFeld2
        objcls_AdressAnsprechpartner.BenutzerFeld3 = objMobAnsprechpartner.BenutzerFeld3
        objcls_AdressAnsprechpartner.BenutzerFeld4 = objMobAnsprechpartner.BenutzerFeld4
        objcls_AdressAnsprechpartner.BenutzerFeld5 = objMobAnsprechpartner.BenutzerFeld5
        ' Foto is assigned directly like every other field, with no decoding or size handling in
        ' this method.
        objcls_AdressAnsprechpartner.Foto = objMobAnsprechpartner.Foto
        objcls_AdressAnsprechpartner.Geburtstag = objMobAnsprechpartner.Geburtstag
        objcls_AdressAnsprechpartner.Nachname = objMobAnsprechpartner.Nachname
        objcls_AdressAnsprechpartner.Vorname = objMobAnsprechpartner.Vorname
        objcls_AdressAnsprechpartner.Zusatz = objMobAnsprechpartner.Zusatz

        Return objcls_AdressAnsprechpartner
    End Function

    ''' <summary>
    ''' Builds a cls_Wartungsanlage from a MobWartungsanlage. It first copies the scalar fields,
    ''' then converts six child lists: orders, devices, device levels, measurement data, measurement
    ''' levels and contracts. Each list is passed element by element to its own converter, with the
    ''' same Nothing handling as in the address conversion.
    ''' </summary>
    Public Shared Function CastMOBWartungsanlage(objMobWartungsanlage As de.velvoro.mob.MobWartungsanlage) As cls_Wartungsanlage
        Dim objcls_Wartungsanlage As New cls_Wartungsanlage

        objcls_Wartungsanlage.AnlagenNr = objMobWartungsanlage.AnlagenNr
        ' The role address fields, from installation through invoice address, are copied as plain
        ' values. No address object is fetched or converted here, unlike the child lists below.
        objcls_Wartungsanlage.AnlagenAdr = objMobWartungsanlage.AnlagenAdr
        objcls_Wartungsanlage.EigentuemerAdr = objMobWartungsanlage.EigentuemerAdr
        objcls_Wartungsanlage.MieterAdr = objMobWartungsanlage.MieterAdr
        objcls_Wartungsanlage.HausverwalterAdr = objMobWartungsanlage.HausverwalterAdr
        objcls_Wartungsanlage.HausmeisterAdr = objMobWartungsanlage.HausmeisterAdr
        objcls_Wartungsanlage.PaechterAdr = objMobWartungsanlage.PaechterAdr
        objcls_Wartungsanlage.RechnungsAdr = objMobWartungsanlage.RechnungsAdr
        objcls_Wartungsanlage.Bezeichnung = objMobWartungsanlage.Bezeichnung
        objcls_Wartungsanlage.AnlagenOrt = objMobWartungsanlage.AnlagenOrt
        objcls_Wartungsanlage.Antritt = objMobWartungsanlage.Antritt
        objcls_Wartungsanlage.Selekt = objMobWartungsanlage.Selekt
        objcls_Wartungsanlage.InfoText = objMobWartungsanlage.InfoText
        objcls_Wartungsanlage.Monteur = objMobWartungsanlage.Monteur
        objcls_Wartungsanlage.TextNr2Abrech = objMobWartungsanlage.TextNr2Abrech
        objcls_Wartungsanlage.Bemerkungen = objMobWartungsanlage.Bemerkungen
        objcls_Wartungsanlage.AbteilungsNr = objMobWartungsanlage.AbteilungsNr
        objcls_Wartungsanlage.Brennstoffart = objMobWartungsanlage.Brennstoffart
        objcls_Wartungsanlage.ErfasstUser = objMobWartungsanlage.ErfasstUser
        objcls_Wartungsanlage.ErfasstDatum = objMobWartungsanlage.ErfasstDatum
        objcls_Wartungsanlage.GeaendertUser = objMobWartungsanlage.GeaendertUser
        objcls_Wartungsanlage.GeaendertDatum = objMobWartungsanlage.GeaendertDatum
        objcls_Wartungsanlage.BenutzerFeld1 = objMobWartungsanlage.BenutzerFeld1
        objcls_Wartungsanlage.BenutzerFeld2 = objMobWartungsanlage.BenutzerFeld2
        objcls_Wartungsanlage.BenutzerFeld3 = objMobWartungsanlage.BenutzerFeld3
        objcls_Wartungsanlage.BenutzerFeld4 = objMobWartungsanlage.BenutzerFeld4
        objcls_Wartungsanlage.BenutzerFeld5 = objMobWartungsanlage.BenutzerFeld5
        objcls_Wartungsanlage.BenutzerFeld6 = objMobWartungsanlage.BenutzerFeld6
        objcls_Wartungsanlage.BenutzerFeld7 = objMobWartungsanlage.BenutzerFeld7
        objcls_Wartungsanlage.BenutzerFeld8 = objMobWartungsanlage.BenutzerFeld8
        objcls_Wartungsanlage.BenutzerFeld9 = objMobWartungsanlage.BenutzerFeld9
        objcls_Wartungsanlage.BenutzerFeld10 = objMobWartungsanlage.BenutzerFeld10

        ' Each of the six child lists is checked for Nothing independently, so an installation
        ' with, say, no contracts still gets its orders and devices.
        If objMobWartungsanlage.WartAuftragItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungAuftrag In objMobWartungsanlage.WartAuftragItemsContainer
                ' Orders go through CastMOBWartungAuftrag, which copies fields only. Their
                ' AnlagenNr is not compared with this installation's AnlagenNr.
                objcls_Wartungsanlage.WartAuftragItemsContainerAdd(CastMOBWartungAuftrag(tmp))
            Next
        End If

        If objMobWartungsanlage.WartGerätItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungGerät In objMobWartungsanlage.WartGerätItemsContainer
                ' Devices go through the MobWartungGerät overload of CastMOBWartungGerät, which
                ' marks each one as Bestand_Hauptsystem.
                objcls_Wartungsanlage.WartGerätItemsContainerAdd(CastMOBWartungGerät(tmp))
            Next
        End If

        If objMobWartungsanlage.WartGeräteEbeneItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungGeräteEbene In objMobWartungsanlage.WartGeräteEbeneItemsContainer
                ' Device level definitions are converted with CastMOBWartungGeräteEbene and added
                ' as they are. No link to the devices' Ebene values is built here.
                objcls_Wartungsanlage.WartGeräteEbeneItemsContainerAdd(CastMOBWartungGeräteEbene(tmp))
            Next
        End If

        If objMobWartungsanlage.WartMessdatenItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungMessdaten In objMobWartungsanlage.WartMessdatenItemsContainer
                ' Measurement data go through the MobWartungMessdaten overload, which marks each
                ' entry as Bestand_Hauptsystem in the same way as devices.
                objcls_Wartungsanlage.WartMessdatenItemsContainerAdd(CastMOBWartungMessdaten(tmp))
            Next
        End If

        If objMobWartungsanlage.WartMessdatenEbeneItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungMessdatenEbene In objMobWartungsanlage.WartMessdatenEbeneItemsContainer
                ' Measurement level definitions are converted with CastMOBWartungMessdatenEbene,
                ' which copies the same field set as the device level converter.
                objcls_Wartungsanlage.WartMessdatenEbeneItemsContainerAdd(CastMOBWartungMessdatenEbene(tmp))
            Next
        End If

        If objMobWartungsanlage.WartVertragItemsContainer IsNot Nothing Then
            For Each tmp As de.velvoro.mob.MobWartungsvertrag In objMobWartungsanlage.WartVertragItemsContainer
                ' The source element type is MobWartungsvertrag, while the converter is named
                ' CastMOBWartungVertrag. Both refer to the same contract mapping.
                objcls_Wartungsanlage.WartVertragItemsContainerAdd(CastMOBWartungVertrag(tmp))
            Next
        End If

        Return objcls_Wartungsanlage
    End Function

    ''' <summary>
    ''' Flat copy of one maintenance order with no child lists. The installation converter calls it
    ''' once for each element of WartAuftragItemsContainer.
    ''' </summary>
    Public Shared Function CastMOBWartungAuftrag(objMobWartungAuftrag As de.velvoro.mob.MobWartungAuftrag) As cls_WartungAuftrag
        Dim objcls_WartungAuftrag As New cls_WartungAuftrag

        objcls_WartungAuftrag.AuftragsNr = objMobWartungAuftrag.AuftragsNr
        objcls_WartungAuftrag.AnlagenNr = objMobWartungAuftrag.AnlagenNr
        objcls_WartungAuftrag.AnlageDatum = objMobWartungAuftrag.AnlageDatum
        objcls_WartungAuftrag.Status = objMobWartungAuftrag.Status
        objcls_WartungAuftrag.Betreff = objMobWartungAuftrag.Betreff
        ' The date and time of the appointment are kept in two separate fields and copied
        ' separately. They are not combined or checked against each other.
        objcls_WartungAuftrag.TerminDatum = objMobWartungAuftrag.TerminDatum
        objcls_WartungAuftrag.TerminUhrZeit = objMobWartungAuftrag.TerminUhrZeit
        objcls_WartungAuftrag.Monteur = objMobWartungAuftrag.Monteur
        objcls_WartungAuftrag.VerarbVoreinst = objMobWartungAuftrag.VerarbVoreinst
        objcls_WartungAuftrag.AngelegtMK = objMobWartungAuftrag.AngelegtMK
        objcls_WartungAuftrag.Auftraggeber = objMobWartungAuftrag.Auftraggeber
        objcls_WartungAuftrag.AbtNr = objMobWartungAuftrag.AbtNr
        objcls_WartungAuftrag.CheckDate = objMobWartungAuftrag.CheckDate
        objcls_WartungAuftrag.KoArt = objMobWartungAuftrag.KoArt
        objcls_WartungAuftrag.RohstPr = objMobWartungAuftrag.RohstPr
        objcls_WartungAuftrag.LohnVorg = objMobWartungAuftrag.LohnVorg
        objcls_WartungAuftrag.ProjAdr = objMobWartungAuftrag.ProjAdr
        objcls_WartungAuftrag.SachBearb = objMobWartungAuftrag.SachBearb
        objcls_WartungAuftrag.extAuftragsNr = objMobWartungAuftrag.extAuftragsNr
        objcls_WartungAuftrag.TerminText = objMobWartungAuftrag.TerminText
        objcls_WartungAuftrag.DruckeVertrPausch = objMobWartungAuftrag.DruckeVertrPausch
        objcls_WartungAuftrag.Ebene = objMobWartungAuftrag.Ebene
        objcls_WartungAuftrag.MittelLohn = objMobWartungAuftrag.MittelLohn
        objcls_WartungAuftrag.Info1 = objMobWartungAuftrag.Info1
        objcls_WartungAuftrag.Info2 = objMobWartungAuftrag.Info2
        objcls_WartungAuftrag.Info3 = objMobWartungAuftrag.Info3
        objcls_WartungAuftrag.ErfasstUser = objMobWartungAuftrag.ErfasstUser
        objcls_WartungAuftrag.ErfasstDatum = objMobWartungAuftrag.ErfasstDatum
        objcls_WartungAuftrag.GeaendertUser = objMobWartungAuftrag.GeaendertUser
        objcls_WartungAuftrag.GeaendertDatum = objMobWartungAuftrag.GeaendertDatum
        objcls_WartungAuftrag.Kategorie = objMobWartungAuftrag.Kategorie
        ' fkMontStrgTermine and HauptMonteur are copied as raw values. Nothing is looked up or
        ' checked for existence during the conversion.
        objcls_WartungAuftrag.fkMontStrgTermine = objMobWartungAuftrag.fkMontStrgTermine
        objcls_WartungAuftrag.HauptMonteur = objMobWartungAuftrag.HauptMonteur
        objcls_WartungAuftrag.Kondition = objMobWartungAuftrag.Kondition

        Return objcls_WartungAuftrag
    End Function

    ''' <summary>
    ''' Converts a Mob device into a local device and always marks it with origin
    ''' Bestand_Hauptsystem. This overload and the reverse one share a name, so the compiler picks
    ''' between them by the argument type.
    ''' </summary>
    Public Shared Function CastMOBWartungGerät(objMobWartungGerät As de.velvoro.mob.MobWartungGerät) As cls_WartungGerät
        ' The origin value is given through the constructor rather than copied from the source.
        ' Every device produced here therefore carries Bestand_Hauptsystem, whatever the Mob
        ' object held.
        Dim objcls_WartungGerät As New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem)

        objcls_WartungGerät.AnlagenNr = objMobWartungGerät.AnlagenNr
        objcls_WartungGerät.Geraetedaten = objMobWartungGerät.Geraetedaten
        objcls_WartungGerät.Bauteil = objMobWartungGerät.Bauteil
        objcls_WartungGerät.Hersteller = objMobWartungGerät.Hersteller
        objcls_WartungGerät.Type = objMobWartungGerät.Type
        objcls_WartungGerät.SerienNr = objMobWartungGerät.SerienNr
        objcls_WartungGerät.Baujahr = objMobWartungGerät.Baujahr
        objcls_WartungGerät.TextNr = objMobWartungGerät.TextNr
        objcls_WartungGerät.ArtikelNummer = objMobWartungGerät.ArtikelNummer
        objcls_WartungGerät.InfoText = objMobWartungGerät.InfoText
        objcls_WartungGerät.GeraetDrucken = objMobWartungGerät.GeraetDrucken
        objcls_WartungGerät.idWartGeraete = objMobWartungGerät.idWartGeraete
        objcls_WartungGerät.Ebene = objMobWartungGerät.Ebene
        ' Ebene and SortIndex are copied unchanged. Any grouping or ordering by level is left to
        ' whoever reads the device list later.
        objcls_WartungGerät.SortIndex = objMobWartungGerät.SortIndex

        Return objcls_WartungGerät
    End Function

    ''' <summary>
    ''' Converts a local device back into a new MobWartungGerät, using the same field list as the
    ''' forward overload. The origin tag set in the constructor is not transferred, so a round trip
    ''' keeps these fields but loses that tag.
    ''' </summary>
    Public Shared Function CastMOBWartungGerät(objMobWartungGerät As cls_WartungGerät) As de.velvoro.mob.MobWartungGerät
        Dim objmob_WartungGerät As New de.velvoro.mob.MobWartungGerät

        objmob_WartungGerät.AnlagenNr = objMobWartungGerät.AnlagenNr
        objmob_WartungGerät.Geraetedaten = objMobWartungGerät.Geraetedaten
        objmob_WartungGerät.Bauteil = objMobWartungGerät.Bauteil
        objmob_WartungGerät.Hersteller = objMobWartungGerät.Hersteller
        objmob_WartungGerät.Type = objMobWartungGerät.Type
        objmob_WartungGerät.SerienNr = objMobWartungGerät.SerienNr
        objmob_WartungGerät.Baujahr = objMobWartungGerät.Baujahr
        objmob_WartungGerät.TextNr = objMobWartungGerät.TextNr
        objmob_WartungGerät.ArtikelNummer = objMobWartungGerät.ArtikelNummer
        objmob_WartungGerät.InfoText = objMobWartungGerät.InfoText
        objmob_WartungGerät.GeraetDrucken = objMobWartungGerät.GeraetDrucken
        ' idWartGeraete is copied back unchanged, so the Mob object keeps the same id the device
        ' had when it was converted in.
        objmob_WartungGerät.idWartGeraete = objMobWartungGerät.idWartGeraete
        objmob_WartungGerät.Ebene = objMobWartungGerät.Ebene
        objmob_WartungGerät.SortIndex = objMobWartungGerät.SortIndex

        Return objmob_WartungGerät
    End Function

    ''' <summary>
    ''' Flat copy of one device level definition, including SpaltenDef, ZeilenHoehe and
    ''' idWartGridMasken. These values are copied verbatim and are not parsed or validated here.
    ''' </summary>
    Public Shared Function CastMOBWartungGeräteEbene(objMobWartungGeräteEbene As de.velvoro.mob.MobWartungGeräteEbene) As cls_WartungGeräteEbene
        Dim objcls_WartungGeräteEbene As New cls_WartungGeräteEbene

        objcls_WartungGeräteEbene.Name = objMobWartungGeräteEbene.Name
        objcls_WartungGeräteEbene.Kennung = objMobWartungGeräteEbene.Kennung
        objcls_WartungGeräteEbene.Beschreibung = objMobWartungGeräteEbene.Beschreibung
        ' SpaltenDef is moved as a single opaque value, and its internal format is neither read
        ' nor checked by this method.
        objcls_WartungGeräteEbene.SpaltenDef = objMobWartungGeräteEbene.SpaltenDef
        objcls_WartungGeräteEbene.ZeilenHoehe = objMobWartungGeräteEbene.ZeilenHoehe
        objcls_WartungGeräteEbene.idWartGridMasken = objMobWartungGeräteEbene.idWartGridMasken
        objcls_WartungGeräteEbene.Ebene = objMobWartungGeräteEbene.Ebene
        objcls_WartungGeräteEbene.EbeneBeschr = objMobWartungGeräteEbene.EbeneBeschr
        objcls_WartungGeräteEbene.ErfasstUser = objMobWartungGeräteEbene.ErfasstUser
        objcls_WartungGeräteEbene.ErfasstDatum = objMobWartungGeräteEbene.ErfasstDatum
        objcls_WartungGeräteEbene.GeaendertUser = objMobWartungGeräteEbene.GeaendertUser
        objcls_WartungGeräteEbene.GeaendertDatum = objMobWartungGeräteEbene.GeaendertDatum

        Return objcls_WartungGeräteEbene
    End Function

    ''' <summary>
    ''' Converts one Mob measurement data entry into a local one and always tags it
    ''' Bestand_Hauptsystem through the constructor. This matches the tagging used for devices.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdaten(objMobWartungMessdaten As de.velvoro.mob.MobWartungMessdaten) As cls_WartungMessdaten
        Dim objcls_WartungMessdaten As New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.Bestand_Hauptsystem)

        ' MDatenKey is copied as is and is not checked for uniqueness within the installation's
        ' list.
        objcls_WartungMessdaten.MDatenKey = objMobWartungMessdaten.MDatenKey
        objcls_WartungMessdaten.AnlagenNr = objMobWartungMessdaten.AnlagenNr
        objcls_WartungMessdaten.Datum = objMobWartungMessdaten.Datum
        ' The Messdaten content is assigned as a single value, and its inner structure is not
        ' interpreted here.
        objcls_WartungMessdaten.Messdaten = objMobWartungMessdaten.Messdaten

        Return objcls_WartungMessdaten
    End Function

    ''' <summary>
    ''' Reverse overload that builds a new MobWartungMessdaten from a local entry with the same four
    ''' fields. The origin tag chosen at construction is not carried over.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdaten(objMobWartungMessdaten As cls_WartungMessdaten) As de.velvoro.mob.MobWartungMessdaten
        Dim objmob_WartungMessdaten As New de.velvoro.mob.MobWartungMessdaten

        objmob_WartungMessdaten.MDatenKey = objMobWartungMessdaten.MDatenKey
        objmob_WartungMessdaten.AnlagenNr = objMobWartungMessdaten.AnlagenNr
        objmob_WartungMessdaten.Datum = objMobWartungMessdaten.Datum
        objmob_WartungMessdaten.Messdaten = objMobWartungMessdaten.Messdaten

        Return objmob_WartungMessdaten
    End Function

    ''' <summary>
    ''' Flat copy of one measurement level definition. The fields are the same as in the device
    ''' level converter, but the target type is different.
    ''' </summary>
    Public Shared Function CastMOBWartungMessdatenEbene(objMobWartungMessdatenEbene As de.velvoro.mob.MobWartungMessdatenEbene) As cls_WartungMessdatenEbene
        Dim objcls_WartungMessdatenEbene As New cls_WartungMessdatenEbene

        objcls_WartungMessdatenEbene.Name = objMobWartungMessdatenEbene.Name
        objcls_WartungMessdatenEbene.Kennung = objMobWartungMessdatenEbene.Kennung
        objcls_WartungMessdatenEbene.Beschreibung = objMobWartungMessdatenEbene.Beschreibung
        objcls_WartungMessdatenEbene.SpaltenDef = objMobWartungMessdatenEbene.SpaltenDef
        objcls_WartungMessdatenEbene.ZeilenHoehe = objMobWartungMessdatenEbene.ZeilenHoehe
        objcls_WartungMessdatenEbene.idWartGridMasken = objMobWartungMessdatenEbene.idWartGridMasken
        objcls_WartungMessdatenEbene.Ebene = objMobWartungMessdatenEbene.Ebene
        objcls_WartungMessdatenEbene.EbeneBeschr = objMobWartungMessdatenEbene.EbeneBeschr
        objcls_WartungMessdatenEbene.ErfasstUser = objMobWartungMessdatenEbene.ErfasstUser
        objcls_WartungMessdatenEbene.ErfasstDatum = objMobWartungMessdatenEbene.ErfasstDatum
        objcls_WartungMessdatenEbene.GeaendertUser = objMobWartungMessdatenEbene.GeaendertUser
        objcls_WartungMessdatenEbene.GeaendertDatum = objMobWartungMessdatenEbene.GeaendertDatum

        Return objcls_WartungMessdatenEbene
    End Function

    ''' <summary>
    ''' Flat copy of one maintenance contract from a MobWartungsvertrag. The installation converter
    ''' calls it once for each element of WartVertragItemsContainer.
    ''' </summary>
    Public Shared Function CastMOBWartungVertrag(objMobWartungVertrag As de.velvoro.mob.MobWartungsvertrag) As cls_WartungVertrag
        Dim objcls_WartungVertrag As New cls_WartungVertrag

        objcls_WartungVertrag.AnlagenNr = objMobWartungVertrag.AnlagenNr
        objcls_WartungVertrag.Nummer = objMobWartungVertrag.Nummer
        objcls_WartungVertrag.Bezeichnung = objMobWartungVertrag.Bezeichnung
        objcls_WartungVertrag.Text = objMobWartungVertrag.Text
        objcls_WartungVertrag.Datum = objMobWartungVertrag.Datum
        objcls_WartungVertrag.Beginn = objMobWartungVertrag.Beginn
        objcls_WartungVertrag.Ende = objMobWartungVertrag.Ende
        ' Betrag and BetragZuvor are copied as stored. No amount is recalculated here from
        ' Erhoehung, ErhoehungsArt or IntervalErhoehung.
        objcls_WartungVertrag.Betrag = objMobWartungVertrag.Betrag
        objcls_WartungVertrag.BetragZuvor = objMobWartungVertrag.BetragZuvor
        objcls_WartungVertrag.DatLetztePrAend = objMobWartungVertrag.DatLetztePrAend
        objcls_WartungVertrag.DatPreisErhoehung = objMobWartungVertrag.DatPreisErhoehung
        objcls_WartungVertrag.IntervalErhoehung = objMobWartungVertrag.IntervalErhoehung
        objcls_WartungVertrag.ErhoehungsArt = objMobWartungVertrag.ErhoehungsArt
        objcls_WartungVertrag.Erhoehung = objMobWartungVertrag.Erhoehung
        objcls_WartungVertrag.VertragGedrucktAm = objMobWartungVertrag.VertragGedrucktAm
        objcls_WartungVertrag.Wiedervorlage = objMobWartungVertrag.Wiedervorlage
        objcls_WartungVertrag.VertragZurueck = objMobWartungVertrag.VertragZurueck
        objcls_WartungVertrag.WartungInclMaterial = objMobWartungVertrag.WartungInclMaterial
        objcls_WartungVertrag.WartungInclMontage = objMobWartungVertrag.WartungInclMontage
        objcls_WartungVertrag.KalkStunden = objMobWartungVertrag.KalkStunden
        ' Rechnungsmonat, Rechnungszyklus and LetzteRechnung are copied as separate values, and
        ' the next billing date is not derived from them in this method.
        objcls_WartungVertrag.Rechnungsmonat = objMobWartungVertrag.Rechnungsmonat
        objcls_WartungVertrag.Rechnungszyklus = objMobWartungVertrag.Rechnungszyklus
        objcls_WartungVertrag.Selekt = objMobWartungVertrag.Selekt
        objcls_WartungVertrag.RechTextNr = objMobWartungVertrag.RechTextNr
        objcls_WartungVertrag.LetzteRechnung = objMobWartungVertrag.LetzteRechnung
        objcls_WartungVertrag.AbteilungsNr = objMobWartungVertrag.AbteilungsNr
        objcls_WartungVertrag.AnlageHptVertrag = objMobWartungVertrag.AnlageHptVertrag
        objcls_WartungVertrag.KuendigungsGrund = objMobWartungVertrag.KuendigungsGrund
        objcls_WartungVertrag.Kondition = objMobWartungVertrag.Kondition
        objcls_WartungVertrag.Info1 = objMobWartungVertrag.Info1
        objcls_WartungVertrag.Info2 = objMobWartungVertrag.Info2
        objcls_WartungVertrag.Info3 = objMobWartungVertrag.Info3
        objcls_WartungVertrag.ErfasstUser = objMobWartungVertrag.ErfasstUser
        objcls_WartungVertrag.ErfasstDatum = objMobWartungVertrag.ErfasstDatum
        objcls_WartungVertrag.GeaendertUser = objMobWartungVertrag.GeaendertUser
        objcls_WartungVertrag.GeaendertDatum = objMobWartungVertrag.GeaendertDatum
        objcls_WartungVertrag.LetzterLeistungsMonat = objMobWartungVertrag.LetzterLeistungsMonat
        ' KuendDatum and KuendigungsGrund are copied independently, so a cancellation date without
        ' a reason, or the reverse, passes through unchanged.
        objcls_WartungVertrag.KuendDatum = objMobWartungVertrag.KuendDatum

        Return objcls_WartungVertrag
    End Function

End Class
