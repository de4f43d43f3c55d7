' Converts records between the mobile-side Mob* types (and Position) and the local cls_* types,
' copying them property by property into a newly created target object. Stock postings,
' requirement reports, requirement positions and measurements have overloads for both directions
' under one name, picked by the argument's type. The other entities are converted only from mobile
' to local. Most methods copy values unchanged; the time entry corrects its end time, the
' requirement report moves its delivery date between a date and a string, and the requirement
' position splits or joins its short text. No state is shared, and a Nothing argument fails on its
' first property read.
Partial Public Class clsFunctions
    ''' <summary>
    ''' Mobile-to-local stock posting line. Values are copied unchanged, and the opposite overload
    ''' below copies the same nine properties, so a round trip through both keeps exactly these
    ''' fields.
    ''' </summary>
    Public Shared Function CastMOBPositionLager(MobPositionLager As de.velvoro.mob.MobPositionLager) As cls_PositionLager
        Dim oPosLager = New cls_PositionLager
        oPosLager.ID = MobPositionLager.ID
        oPosLager.PosProj = MobPositionLager.PosProj
        oPosLager.fk_PosKey = MobPositionLager.fk_PosKey
        oPosLager.BuchungsArt = MobPositionLager.BuchungsArt
        oPosLager.BuchungsMenge = MobPositionLager.BuchungsMenge
        oPosLager.BstLagerProjektBeleg = MobPositionLager.BstLagerProjektBeleg
        oPosLager.BstLagerBuchungID = MobPositionLager.BstLagerBuchungID
        oPosLager.BstLagerBuchungUebertragen = MobPositionLager.BstLagerBuchungUebertragen
        oPosLager.Bemerkung = MobPositionLager.Bemerkung
        Return oPosLager
    End Function

    ''' <summary>
    ''' Local-to-mobile counterpart of the overload above. The compiler picks between the two by the
    ''' argument's static type, so a caller holding a cls_PositionLager reaches this one.
    ''' </summary>
    Public Shared Function CastMOBPositionLager(MobPositionLager As cls_PositionLager) As de.velvoro.mob.MobPositionLager
        Dim oPosLager = New de.velvoro.mob.MobPositionLager

        oPosLager.ID = MobPositionLager.ID
        oPosLager.PosProj = MobPositionLager.PosProj
        oPosLager.fk_PosKey = MobPositionLager.fk_PosKey
        oPosLager.BuchungsArt = MobPositionLager.BuchungsArt
        oPosLager.BuchungsMenge = MobPositionLager.BuchungsMenge
        oPosLager.BstLagerProjektBeleg = MobPositionLager.BstLagerProjektBeleg
        oPosLager.BstLagerBuchungID = MobPositionLager.BstLagerBuchungID
        oPosLager.BstLagerBuchungUebertragen = MobPositionLager.BstLagerBuchungUebertragen
        oPosLager.Bemerkung = MobPositionLager.Bemerkung

        Return oPosLager
    End Function

    ''' <summary>
    ''' Mobile-to-local time entry; there is no reverse overload here. The fields are read through
    ''' the With block, but the end-time check below compares the target's own ZeitVon and ZeitBis,
    ''' so both must be assigned before that check runs.
    ''' </summary>
    Public Shared Function CastMOBZeitCache(myObjZeitcache As de.velvoro.mob.MobZeitCache) As cls_ZeitCache
        Dim myZeitCache As New cls_ZeitCache
        With myObjZeitcache
            myZeitCache.ID = .ID
            myZeitCache.fk_HerkunftArt = .fk_HerkunftArt
            myZeitCache.fk_HerkunftID = .fk_HerkunftID
            myZeitCache.fk_HerkunftBeleg = .fk_HerkunftBeleg
            myZeitCache.PersonalNr = .PersonalNr
            myZeitCache.Name = .Name
            myZeitCache.StdBzwAnzahl = .StdBzwAnzahl
            myZeitCache.LohnArt = .LohnArt
            myZeitCache.LohnMerker = .LohnMerker
            myZeitCache.Datum = .Datum
            myZeitCache.VorgangsArt = .VorgangsArt
            myZeitCache.VorgangsNr = .VorgangsNr
            myZeitCache.WAnlagenNr = .WAnlagenNr
            myZeitCache.KoArt = .KoArt
            myZeitCache.KTR = .KTR
            myZeitCache.KST = .KST
            myZeitCache.Bemerkung = .Bemerkung
            myZeitCache.ZeitVon = .ZeitVon
            myZeitCache.ZeitBis = .ZeitBis
            ' An end time earlier than the start time is moved onto the start's calendar date,
            ' keeping its own hour, minute and second; milliseconds are dropped. Example: a start
            ' on day D at 08:00 and an end stamped on an earlier day at 17:30 becomes day D 17:30.
            ' Only the date part is replaced and no day is added, so a start at 22:00 with an end
            ' at 02:00 ends up as 02:00 on the start's day.
            If myZeitCache.ZeitBis < myZeitCache.ZeitVon Then
                myZeitCache.ZeitBis = New Date(myZeitCache.ZeitVon.Year, myZeitCache.ZeitVon.Month, myZeitCache.ZeitVon.Day, myZeitCache.ZeitBis.Hour, myZeitCache.ZeitBis.Minute, myZeitCache.ZeitBis.Second)
            End If
            myZeitCache.UserErfasst = .UserErfasst
            myZeitCache.DatumErfasst = .DatumErfasst
            myZeitCache.UserAenderung = .UserAenderung
            myZeitCache.DatumAenderung = .DatumAenderung
            myZeitCache.CacheUserAktualisierung = .CacheUserAktualisierung
            myZeitCache.CacheDatumAktualisierung = .CacheDatumAktualisierung
            myZeitCache.Lohn = .Lohn
            myZeitCache.FixBetrag = .FixBetrag
            myZeitCache.ErmBetrag = .ErmBetrag
            myZeitCache.BewertLohn = .BewertLohn
            myZeitCache.PosKey = .PosKey
            myZeitCache.AbwWO = .AbwWO
            myZeitCache.EntfWO = .EntfWO
            myZeitCache.KM = .KM
            myZeitCache.erfasstTyp = .erfasstTyp
            myZeitCache.BemerkungIntern = .BemerkungIntern
            myZeitCache.fkTaetigkeitenId = .fkTaetigkeitenId
            myZeitCache.AusZeitApp = .AusZeitApp
            myZeitCache.fkMontJournStdVeredlungId = .fkMontJournStdVeredlungId
            myZeitCache.isGleitzeit = .isGleitzeit
            myZeitCache.berTage = .berTage
            myZeitCache.VerrechnetAm = .VerrechnetAm
            myZeitCache.Herkunft = .Herkunft
            myZeitCache.fkMontJournMonteureStundenID = .fkMontJournMonteureStundenID
            myZeitCache.Minuten = .Minuten
            myZeitCache.HerkunftKey = .HerkunftKey
        End With
        Return myZeitCache
    End Function

    ''' <summary>
    ''' Local-to-mobile requirement report. The local ID goes to MobileID and ID_Hauptsystem goes to
    ''' BedarfsmeldungID. The reverse overload reads only BedarfsmeldungID back, so the local ID
    ''' does not survive a round trip. The local Text becomes Bemerkung.
    ''' </summary>
    Public Shared Function CastMOBBedarfsMeldung(ByVal oBM As cls_BedarfsMeldung) As de.velvoro.mob.MobBedarfsMeldung
        Dim oBMMOB As New de.velvoro.mob.MobBedarfsMeldung

        oBMMOB.MobileID = oBM.ID
        oBMMOB.BedarfsmeldungID = oBM.ID_Hauptsystem
        oBMMOB.Nummer = oBM.Nummer
        oBMMOB.Bemerkung = oBM.Text
        oBMMOB.Hinweis = oBM.Hinweis

        oBMMOB.ErstelltAm = oBM.ErstelltAm
        oBMMOB.ErstelltVon = oBM.ErstelltVon
        oBMMOB.GeändertAm = oBM.GeändertAm
        oBMMOB.GeändertVon = oBM.GeändertVon

        oBMMOB.Status = oBM.Status
        oBMMOB.Sachbearbeiter = oBM.Sachbearbeiter
        oBMMOB.VorgangsArt = oBM.VorgangsArt
        oBMMOB.VorgangsNr = oBM.VorgangsNr
        oBMMOB.WAnlagenNr = oBM.WAnlagenNr
        oBMMOB.AbtNr = oBM.AbtNr

        ' Free text wins over the date. In VB, a Nothing string compares equal to "", so a Nothing
        ' BedarfszeitpunktText also falls through to the date branch.
        If oBM.BedarfszeitpunktText <> "" Then
            oBMMOB.Liefertermin = oBM.BedarfszeitpunktText
        Else
            ' Dates at or before the cutoff at the start of the year 2000, including the default
            ' DateTime.MinValue, count as unset, and Liefertermin keeps whatever the new object
            ' holds. A later date such as 14:05 on some day becomes "dd.MM.yyyy 14:05"; the
            ' reverse overload parses that back to the same minute, and seconds are lost.
            If oBM.Bedarfszeitpunkt > New DateTime(2000, 1, 1) Then
                oBMMOB.Liefertermin = oBM.Bedarfszeitpunkt.ToString("dd.MM.yyyy HH:mm")
            End If
        End If

        oBMMOB.LieferTerminInfo = oBM.LieferTerminInfo
        oBMMOB.LieferAdresse = oBM.LieferAdresse
        oBMMOB.KommissionsAdresse = oBM.KommissionsAdresse

        oBMMOB.Ansprechpartner = oBM.Ansprechpartner
        oBMMOB.Herkunft = oBM.Herkunft

        oBMMOB.GemeldetAm = oBM.GemeldetAm
        oBMMOB.GemeldetVon = oBM.GemeldetVon
        oBMMOB.GeprueftAm = oBM.GeprueftAm
        oBMMOB.GeprueftVon = oBM.GeprueftVon
        oBMMOB.AbschlussArt = oBM.AbschlussArt

        oBMMOB.Kategorie = oBM.Kategorie

        Return oBMMOB
    End Function

    ''' <summary>
    ''' Mobile-to-local requirement report. MobileID is not read, so the local ID stays as the
    ''' constructor left it. Bemerkung fills Text, mirroring the forward overload.
    ''' </summary>
    Public Shared Function CastMOBBedarfsMeldung(ByVal oBM As de.velvoro.mob.MobBedarfsMeldung) As cls_BedarfsMeldung
        Dim oBMMOB As New cls_BedarfsMeldung

        oBMMOB.ID_Hauptsystem = oBM.BedarfsmeldungID
        oBMMOB.Nummer = oBM.Nummer
        oBMMOB.Text = oBM.Bemerkung
        oBMMOB.Hinweis = oBM.Hinweis

        oBMMOB.ErstelltAm = oBM.ErstelltAm
        oBMMOB.ErstelltVon = oBM.ErstelltVon
        oBMMOB.GeändertAm = oBM.GeändertAm
        oBMMOB.GeändertVon = oBM.GeändertVon

        oBMMOB.Status = oBM.Status
        oBMMOB.Sachbearbeiter = oBM.Sachbearbeiter
        oBMMOB.VorgangsArt = oBM.VorgangsArt
        oBMMOB.VorgangsNr = oBM.VorgangsNr
        oBMMOB.WAnlagenNr = oBM.WAnlagenNr
        oBMMOB.AbtNr = oBM.AbtNr

        ' A "dd.MM.yyyy HH:mm" string written by the opposite overload is read with that exact
        ' format regardless of the current culture; any other string falls back to
        ' DateTime.TryParse with the current culture. On
        ' success only Bedarfszeitpunkt is filled and BedarfszeitpunktText keeps its initial
        ' value. On failure, including an empty or null Liefertermin, Bedarfszeitpunkt is left at
        ' DateTime.MinValue and the raw string is kept as text.
        If Not DateTime.TryParseExact(oBM.Liefertermin, "dd.MM.yyyy HH:mm", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, oBMMOB.Bedarfszeitpunkt) AndAlso Not DateTime.TryParse(oBM.Liefertermin, oBMMOB.Bedarfszeitpunkt) Then
            oBMMOB.BedarfszeitpunktText = oBM.Liefertermin
        End If

        oBMMOB.LieferTerminInfo = oBM.LieferTerminInfo
        oBMMOB.LieferAdresse = oBM.LieferAdresse
        oBMMOB.KommissionsAdresse = oBM.KommissionsAdresse

        oBMMOB.Ansprechpartner = oBM.Ansprechpartner
        oBMMOB.Herkunft = oBM.Herkunft

        oBMMOB.GemeldetAm = oBM.GemeldetAm
        oBMMOB.GemeldetVon = oBM.GemeldetVon
        oBMMOB.GeprueftAm = oBM.GeprueftAm
        oBMMOB.GeprueftVon = oBM.GeprueftVon
        oBMMOB.AbschlussArt = oBM.AbschlussArt

        oBMMOB.Kategorie = oBM.Kategorie

        Return oBMMOB
    End Function

    ''' <summary>
    ''' Local-to-mobile requirement position. The single local short text is spread over the two
    ''' mobile lines Kurztext1 and Kurztext2, and everything else is copied unchanged.
    ''' </summary>
    Public Shared Function CastMOBBedarfsPosition(ByVal oBP As cls_BedarfsPosition) As de.velvoro.mob.MobBedarfsPosition
        Dim oBPos2 As New de.velvoro.mob.MobBedarfsPosition

        oBPos2.ID = oBP.ID
        oBPos2.fk_IDBedarfsmeldung = oBP.fk_IDBedarfsmeldung
        oBPos2.Katalog = oBP.Katalog
        oBPos2.ArtNr = oBP.ArtNr
        ' Any exception while splitting is swallowed and the copy carries on. For example, a
        ' Nothing Kurztext makes Contains throw, leaving both mobile short-text lines as the new
        ' object holds them.
        Try

            ' The text is split on CR alone, so "A" CRLF "B" gives "A" and LF "B", and the leading
            ' LF is stripped below to leave "B". Only the first two pieces are used, so a third
            ' line is dropped. The 40-character cut applies only in the Else branch, so lines
            ' taken from multi-line text are not shortened.
            If oBP.Kurztext.Contains(vbCrLf) Then
                Dim sPlit As String() = oBP.Kurztext.Split(Microsoft.VisualBasic.vbCr)
                oBPos2.Kurztext1 = sPlit(0)
                oBPos2.Kurztext2 = sPlit(1)
                If oBPos2.Kurztext2.StartsWith(Microsoft.VisualBasic.vbLf) Then
                    oBPos2.Kurztext2 = oBPos2.Kurztext2.Remove(0, 1)
                End If
            Else
                oBPos2.Kurztext1 = oBP.Kurztext
                ' Single-line text longer than 40 characters is cut to its first 40, and Kurztext2
                ' is not set. A 55-character text keeps characters 1 to 40, and the remaining 15
                ' are lost.
                If oBPos2.Kurztext1.Length > 40 Then
                    oBPos2.Kurztext1 = oBPos2.Kurztext1.Substring(0, 40)
                End If
            End If
        Catch
        End Try


        oBPos2.Langtext = oBP.Langtext
        oBPos2.Rohstoff = oBP.Rohstoff
        oBPos2.EP = oBP.EP
        oBPos2.EH = oBP.EH
        oBPos2.PreisEH = oBP.PreisEH

        oBPos2.Bedarf = oBP.Bedarf
        oBPos2.BestMenge = oBP.BestMenge
        oBPos2.Lagerentnahme = oBP.Lagerentnahme
        oBPos2.BestKatalog = oBP.BestKatalog
        oBPos2.BestArtNr = oBP.BestArtNr
        oBPos2.Lieferant = oBP.Lieferant
        oBPos2.Art = oBP.Art
        oBPos2.Direkt = oBP.Direkt
        oBPos2.VorgangsArt = oBP.VorgangsArt
        oBPos2.VorgangsNr = oBP.VorgangsNr
        oBPos2.WAnlagenNr = oBP.WAnlagenNr
        oBPos2.LVPos = oBP.LVPos
        oBPos2.Liefertermin = oBP.Liefertermin
        oBPos2.BestellKEY = oBP.BestellKEY
        oBPos2.Uebergeben = oBP.Uebergeben
        oBPos2.KA = oBP.KA
        oBPos2.ZuschlagSatz = oBP.ZuschlagSatz
        oBPos2.BruttoPreis = oBP.BruttoPreis
        oBPos2.ZInfo = oBP.ZInfo
        oBPos2.LieferTerminInfo = oBP.LieferTerminInfo
        oBPos2.fi_BestellStatus = oBP.fi_BestellStatus

        oBPos2.Ansprechpartner = oBP.Ansprechpartner
        oBPos2.PositionsTyp = oBP.PositionsTyp

        oBPos2.Rabatt1 = oBP.Rabatt1
        oBPos2.RabattMemo1 = oBP.RabattMemo1
        oBPos2.Rabatt2 = oBP.Rabatt2
        oBPos2.RabattMemo2 = oBP.RabattMemo2
        oBPos2.Rabatt3 = oBP.Rabatt3
        oBPos2.RabattMemo3 = oBP.RabattMemo3
        oBPos2.IDPSPositionen = oBP.IDPSPositionen

        oBPos2.OrderIndex = oBP.OrderIndex

        oBPos2.Herkunft = oBP.Herkunft
        oBPos2.IDBstLagerBuchungUebergeben = oBP.IDBstLagerBuchungUebergeben
        oBPos2.PosKeyUebergeben = oBP.PosKeyUebergeben
        oBPos2.VorgangsArtUebergeben = oBP.VorgangsArtUebergeben
        Return oBPos2
    End Function

    ''' <summary>
    ''' Mobile-to-local requirement position. The two short-text lines are joined with CRLF, and
    ''' everything else is copied unchanged.
    ''' </summary>
    Public Shared Function CastMOBBedarfsPosition(ByVal oBP As de.velvoro.mob.MobBedarfsPosition) As cls_BedarfsPosition
        Dim oBPos2 As New cls_BedarfsPosition

        oBPos2.ID = oBP.ID
        oBPos2.fk_IDBedarfsmeldung = oBP.fk_IDBedarfsmeldung
        oBPos2.Katalog = oBP.Katalog
        oBPos2.ArtNr = oBP.ArtNr
        ' CRLF is inserted even when Kurztext2 is empty or Nothing, because & treats Nothing as
        ' "". A one-line text "A" therefore comes back as "A" CRLF. Passed through the forward
        ' overload again, it splits into "A" and an empty second line.
        oBPos2.Kurztext = oBP.Kurztext1 & vbCrLf & oBP.Kurztext2

        oBPos2.Langtext = oBP.Langtext
        oBPos2.Rohstoff = oBP.Rohstoff
        oBPos2.EP = oBP.EP
        oBPos2.EH = oBP.EH
        oBPos2.PreisEH = oBP.PreisEH

        oBPos2.Bedarf = oBP.Bedarf
        oBPos2.BestMenge = oBP.BestMenge
        oBPos2.Lagerentnahme = oBP.Lagerentnahme
        oBPos2.BestKatalog = oBP.BestKatalog
        oBPos2.BestArtNr = oBP.BestArtNr
        oBPos2.Lieferant = oBP.Lieferant
        oBPos2.Art = oBP.Art
        oBPos2.Direkt = oBP.Direkt
        oBPos2.VorgangsArt = oBP.VorgangsArt
        oBPos2.VorgangsNr = oBP.VorgangsNr
        oBPos2.WAnlagenNr = oBP.WAnlagenNr
        oBPos2.LVPos = oBP.LVPos
        oBPos2.Liefertermin = oBP.Liefertermin
        oBPos2.BestellKEY = oBP.BestellKEY
        oBPos2.Uebergeben = oBP.Uebergeben
        oBPos2.KA = oBP.KA
        oBPos2.ZuschlagSatz = oBP.ZuschlagSatz
        oBPos2.BruttoPreis = oBP.BruttoPreis
        oBPos2.ZInfo = oBP.ZInfo
        oBPos2.LieferTerminInfo = oBP.LieferTerminInfo

        oBPos2.Ansprechpartner = oBP.Ansprechpartner
        oBPos2.PositionsTyp = oBP.PositionsTyp

        oBPos2.Rabatt1 = oBP.Rabatt1
        oBPos2.RabattMemo1 = oBP.RabattMemo1
        oBPos2.Rabatt2 = oBP.Rabatt2
        oBPos2.RabattMemo2 = oBP.RabattMemo2
        oBPos2.Rabatt3 = oBP.Rabatt3
        oBPos2.RabattMemo3 = oBP.RabattMemo3
        oBPos2.IDPSPositionen = oBP.IDPSPositionen

        oBPos2.OrderIndex = oBP.OrderIndex

        oBPos2.Herkunft = oBP.Herkunft
        oBPos2.IDBstLagerBuchungUebergeben = oBP.IDBstLagerBuchungUebergeben
        oBPos2.PosKeyUebergeben = oBP.PosKeyUebergeben
        oBPos2.VorgangsArtUebergeben = oBP.VorgangsArtUebergeben
        ' fi_BestellStatus is copied last here but near the end of the block in the forward
        ' overload. Both directions carry the same set of position fields.
        oBPos2.fi_BestellStatus = oBP.fi_BestellStatus

        Return oBPos2
    End Function

    ''' <summary>
    ''' Mobile-to-local project supplement record, copied unchanged, with no reverse overload in
    ''' this class.
    ''' </summary>
    Public Shared Function CastMOBProjektNachtrag(MobProjektNachtrag As de.velvoro.mob.MobProjektNachtrag) As cls_ProjektNachtrag
        Dim oPosNachtrag As New cls_ProjektNachtrag
        oPosNachtrag.ProjNachtragID = MobProjektNachtrag.ProjNachtragID
        oPosNachtrag.ProjNr = MobProjektNachtrag.ProjNr
        oPosNachtrag.Nachtrag = MobProjektNachtrag.Nachtrag
        oPosNachtrag.Status = MobProjektNachtrag.Status
        oPosNachtrag.Bemerkung = MobProjektNachtrag.Bemerkung
        oPosNachtrag.Beauftragt = MobProjektNachtrag.Beauftragt
        oPosNachtrag.UserErfasst = MobProjektNachtrag.UserErfasst
        oPosNachtrag.DatumErfasst = MobProjektNachtrag.DatumErfasst
        oPosNachtrag.Hinweis = MobProjektNachtrag.Hinweis
        oPosNachtrag.Datumbeauftragt = MobProjektNachtrag.DatumBeauftragt
        Return oPosNachtrag
    End Function

    ''' <summary>
    ''' Mobile-to-local project info entry: ID, project number, info type and text, copied
    ''' unchanged.
    ''' </summary>
    Public Shared Function CastMOBProjektInfo(MobProjektInfo As de.velvoro.mob.MobProjektInfo) As cls_ProjektInfo
        Dim Info As New cls_ProjektInfo
        Info.ProjInfoID = MobProjektInfo.ProjInfoID
        Info.ProjNr = MobProjektInfo.ProjNr
        Info.InfoType = MobProjektInfo.InfoType
        Info.Info = MobProjektInfo.Info
        Return Info
    End Function

    ''' <summary>
    ''' The position kind is not read from MobPosition. The caller supplies ePosArt, and the
    ''' constructor receives it before any field is copied, so the same mobile record can produce
    ''' positions of different kinds.
    ''' </summary>
    Public Shared Function CastMOBProjektPosition(MobPosition As de.velvoro.mob.Position, ePosArt As cls_Position.enPosArt) As cls_Position
        Dim oPosition As New cls_Position(ePosArt)

        oPosition.PosKey = MobPosition.PosKey
        oPosition.PosSaNT = MobPosition.PosSaNT
        oPosition.PosMenge = MobPosition.PosMenge
        oPosition.PosAufmMenge = MobPosition.PosAufmMenge
        oPosition.PosPEinh = MobPosition.PosPEinh
        oPosition.PosMatM = MobPosition.PosMatM
        oPosition.PosMatZ = MobPosition.PosMatZ
        oPosition.PosMat = MobPosition.PosMat
        oPosition.PosZubM = MobPosition.PosZubM
        oPosition.PosZubZ = MobPosition.PosZubZ
        oPosition.PosZub = MobPosition.PosZub
        oPosition.PosLohnW = MobPosition.PosLohnW
        oPosition.PosLohnB = MobPosition.PosLohnB
        oPosition.PosLohnM = MobPosition.PosLohnM
        oPosition.PosLohn = MobPosition.PosLohn

        oPosition.PosEP = MobPosition.PosEP
        oPosition.PosGP = MobPosition.PosGP
        oPosition.PosAZtBNetto = MobPosition.PosAZtBNetto
        oPosition.PosAZtWNetto = MobPosition.PosAZtWNetto

        oPosition.PosKoArt = MobPosition.PosKoArt

        oPosition.PosNMatM = MobPosition.PosNMatM
        oPosition.PosNMatZ = MobPosition.PosNMatZ
        oPosition.PosNMat = MobPosition.PosNMat
        oPosition.PosNZubM = MobPosition.PosNZubM
        oPosition.PosNZubZ = MobPosition.PosNZubZ
        oPosition.PosNZub = MobPosition.PosNZub

        oPosition.PosVK1 = MobPosition.PosVK1
        oPosition.PosVK2 = MobPosition.PosVK2
        oPosition.PosVK3 = MobPosition.PosVK3
        oPosition.PosBrutto = MobPosition.PosBrutto
        oPosition.PosAZtW = MobPosition.PosAZtW
        oPosition.PosAZtB = MobPosition.PosAZtB
        oPosition.PosAZt = MobPosition.PosAZt
        oPosition.PosMwst = MobPosition.PosMwst
        oPosition.PosDatErfas = MobPosition.PosDatErfas
        oPosition.PosDatAend = MobPosition.PosDatAend

        oPosition.PosDatKalk = MobPosition.PosDatKalk

        oPosition.PosProj = MobPosition.PosProj
        oPosition.PosTitel = MobPosition.PosTitel
        oPosition.PosNr = MobPosition.PosNr
        oPosition.PosUNr = MobPosition.PosUNr
        oPosition.PosSaKZ = MobPosition.PosSaKZ
        oPosition.PosSaSZ = MobPosition.PosSaSZ
        oPosition.PosZsKZ = MobPosition.PosZsKZ
        oPosition.PosTexKZ = MobPosition.PosTexKZ
        oPosition.PosArtNr = MobPosition.PosArtNr
        oPosition.PosEinh = MobPosition.PosEinh
        oPosition.PosText1 = MobPosition.PosText1
        oPosition.PosText2 = MobPosition.PosText2


        oPosition.PosLText = MobPosition.PosLText
        oPosition.PosZTab = MobPosition.PosZTab
        oPosition.PosAZtEH = MobPosition.PosAZtEH

        oPosition.PosKalkMerk = MobPosition.PosKalkMerk
        oPosition.PosVonErfas = MobPosition.PosVonErfas
        oPosition.PosVonAend = MobPosition.PosVonAend
        oPosition.PosVerarb = MobPosition.PosVerarb
        oPosition.BruttoByIncl = MobPosition.BruttoByIncl
        oPosition.CheckDate = MobPosition.CheckDate
        oPosition.LvSeite = MobPosition.LvSeite
        oPosition.UPosDrucken = MobPosition.UPosDrucken
        oPosition.PosNachlass = MobPosition.PosNachlass
        oPosition.DelNotiz = MobPosition.DelNotiz
        oPosition.LtDrucken = MobPosition.LtDrucken
        oPosition.AufmassZeile = MobPosition.AufmassZeile
        oPosition.PosInfo = MobPosition.PosInfo

        Return oPosition
    End Function

    ''' <summary>
    ''' Mobile-to-local link between a project and an address, made of four fields copied unchanged.
    ''' </summary>
    Public Shared Function CastMOBProjektAdresse(MobAdresse As de.velvoro.mob.MobProjektAdresse) As cls_ProjektAdresse
        Dim ProjectAddress As New cls_ProjektAdresse
        ProjectAddress.AdressId = MobAdresse.AdressId
        ProjectAddress.ProjNr = MobAdresse.ProjNr
        ProjectAddress.AdrNrGes = MobAdresse.AdrNrGes
        ProjectAddress.Bemerkung = MobAdresse.Bemerkung
        Return ProjectAddress
    End Function

    ''' <summary>
    ''' Mobile-to-local measurement line. ID and fk_MontAuftragID are not set here, although the
    ''' opposite overload writes both.
    ''' </summary>
    Public Shared Function CastMOBProjektAufmass(MobAufmass As de.velvoro.mob.MobProjektAufmass) As cls_ProjektAufmass
        Dim oPAufmass As New cls_ProjektAufmass
        oPAufmass.AufmassKey = MobAufmass.AufmassKey
        oPAufmass.ProjektNr = MobAufmass.ProjektNr
        oPAufmass.Nummer = MobAufmass.Nummer
        oPAufmass.Blatt = MobAufmass.Blatt
        oPAufmass.ZwBlatt = MobAufmass.ZwBlatt
        oPAufmass.Menge = MobAufmass.Menge
        oPAufmass.Ergebnis = MobAufmass.Ergebnis
        oPAufmass.ErstDatum = MobAufmass.ErstDatum
        oPAufmass.AendDatum = MobAufmass.AendDatum
        oPAufmass.Summe = MobAufmass.Summe
        oPAufmass.PosKey = MobAufmass.PosKey
        oPAufmass.Zeile = MobAufmass.Zeile
        oPAufmass.HeaderMK = MobAufmass.HeaderMK
        oPAufmass.PosAnzeige = MobAufmass.PosAnzeige
        oPAufmass.Titel = MobAufmass.Titel
        oPAufmass.Position = MobAufmass.Position
        oPAufmass.UPosition = MobAufmass.UPosition
        oPAufmass.Erlaeuterung = MobAufmass.Erlaeuterung
        oPAufmass.RechenAnsatz = MobAufmass.RechenAnsatz
        oPAufmass.Formel = MobAufmass.Formel
        oPAufmass.TextNrKey = MobAufmass.TextNrKey
        oPAufmass.TextNr = MobAufmass.TextNr
        oPAufmass.Text = MobAufmass.Text
        oPAufmass.Kennung = MobAufmass.Kennung
        oPAufmass.BearbeiterErst = MobAufmass.BearbeiterErst
        oPAufmass.BearbeiterAend = MobAufmass.BearbeiterAend
        oPAufmass.Grunddaten = MobAufmass.Grunddaten
        Return oPAufmass
    End Function

    ''' <summary>
    ''' Local-to-mobile measurement line. It produces MobAufmass, not the MobProjektAufmass that the
    ''' overload above reads, so the two are not exact inverses. This direction also carries ID and
    ''' fk_MontAuftragID.
    ''' </summary>
    Public Shared Function CastMOBProjektAufmass(MobAufmass As cls_ProjektAufmass) As de.velvoro.mob.MobAufmass
        Dim oMobAufmass As New de.velvoro.mob.MobAufmass
        oMobAufmass.ID = MobAufmass.ID
        oMobAufmass.fk_MontAuftragID = MobAufmass.fk_MontAuftragID
        oMobAufmass.AufmassKey = MobAufmass.AufmassKey
        oMobAufmass.ProjektNr = MobAufmass.ProjektNr
        oMobAufmass.Nummer = MobAufmass.Nummer
        oMobAufmass.Blatt = MobAufmass.Blatt
        oMobAufmass.ZwBlatt = MobAufmass.ZwBlatt
        oMobAufmass.Menge = MobAufmass.Menge
        oMobAufmass.Ergebnis = MobAufmass.Ergebnis
        oMobAufmass.ErstDatum = MobAufmass.ErstDatum
        oMobAufmass.AendDatum = MobAufmass.AendDatum
        oMobAufmass.Summe = MobAufmass.Summe
        oMobAufmass.PosKey = MobAufmass.PosKey
        oMobAufmass.Zeile = MobAufmass.Zeile
        oMobAufmass.HeaderMK = MobAufmass.HeaderMK
        oMobAufmass.PosAnzeige = MobAufmass.PosAnzeige
        oMobAufmass.Titel = MobAufmass.Titel
        oMobAufmass.Position = MobAufmass.Position
        oMobAufmass.UPosition = MobAufmass.UPosition
        oMobAufmass.Erlaeuterung = MobAufmass.Erlaeuterung
        oMobAufmass.RechenAnsatz = MobAufmass.RechenAnsatz
        oMobAufmass.Formel = MobAufmass.Formel
        oMobAufmass.TextNrKey = MobAufmass.TextNrKey
        oMobAufmass.TextNr = MobAufmass.TextNr
        oMobAufmass.Text = MobAufmass.Text
        oMobAufmass.Kennung = MobAufmass.Kennung
        oMobAufmass.BearbeiterErst = MobAufmass.BearbeiterErst
        oMobAufmass.BearbeiterAend = MobAufmass.BearbeiterAend
        oMobAufmass.Grunddaten = MobAufmass.Grunddaten
        Return oMobAufmass
    End Function

    ''' <summary>
    ''' Mobile-to-local material line of a project position, with every field copied unchanged.
    ''' </summary>
    Public Shared Function CastMOBProjektPosMat(MobPosMat As de.velvoro.mob.MobProjektPosMat) As cls_ProjektPosMat
        Dim oPPosMat As New cls_ProjektPosMat
        oPPosMat.PosKey = MobPosMat.PosKey
        oPPosMat.ProjNr = MobPosMat.ProjNr
        oPPosMat.ArtNr = MobPosMat.ArtNr
        oPPosMat.PosArt = MobPosMat.PosArt
        oPPosMat.Menge = MobPosMat.Menge
        oPPosMat.MengeNetto = MobPosMat.MengeNetto
        oPPosMat.NettoMat = MobPosMat.NettoMat
        oPPosMat.NettoRohst = MobPosMat.NettoRohst
        oPPosMat.SatzSZ = MobPosMat.SatzSZ
        oPPosMat.KoArt = MobPosMat.KoArt
        oPPosMat.Einheit = MobPosMat.Einheit
        oPPosMat.PosMatID = MobPosMat.PosMatID
        Return oPPosMat
    End Function

    ''' <summary>
    ''' Mobile-to-local stock or warehouse document header. It carries ProjektBeleg, ProjNr and
    ''' BelegNr, which the posting-line conversion below also copies.
    ''' </summary>
    Public Shared Function CastMOBBstLagerBeleg(MobBLB As de.velvoro.mob.MobBstLagerBeleg) As cls_ProjektBstLagerBeleg
        Dim oMLB As New cls_ProjektBstLagerBeleg
        oMLB.ProjektBeleg = MobBLB.ProjektBeleg
        oMLB.ProjNr = MobBLB.ProjNr
        oMLB.BelegNr = MobBLB.BelegNr
        oMLB.BelegBez = MobBLB.BelegBez
        oMLB.BelegDatum = MobBLB.BelegDatum
        oMLB.LieferantAdr = MobBLB.LieferantAdr
        oMLB.Bezeichnung1 = MobBLB.Bezeichnung1
        oMLB.Bezeichnung2 = MobBLB.Bezeichnung2
        oMLB.Bezeichnung3 = MobBLB.Bezeichnung3
        oMLB.Bezeichnung4 = MobBLB.Bezeichnung4
        oMLB.Bezeichnung5 = MobBLB.Bezeichnung5
        oMLB.Bezeichnung6 = MobBLB.Bezeichnung6
        oMLB.Herkunft = MobBLB.Herkunft
        oMLB.BezugsNr = MobBLB.BezugsNr
        oMLB.Fremdbeleg = MobBLB.Fremdbeleg
        oMLB.RegieUebergeben = MobBLB.RegieUebergeben
        oMLB.DatumErfasst = MobBLB.DatumErfasst
        oMLB.UserErfasst = MobBLB.UserErfasst
        oMLB.DatumAenderung = MobBLB.DatumAenderung
        oMLB.UserAenderung = MobBLB.UserAenderung
        Return oMLB
    End Function

    ''' <summary>
    ''' Mobile-to-local posting line of such a document. Values are copied unchanged, including
    ''' SerienNrGUID and the origin fields Herkunft and HerkunftPosKey.
    ''' </summary>
    Public Shared Function CastMOBBstLagerBelegBuchung(MobBLB As de.velvoro.mob.MobBstLagerBelegBuchung) As cls_ProjektBstLagerBelegBuchung
        Dim oMLB As New cls_ProjektBstLagerBelegBuchung
        oMLB.ID = MobBLB.ID
        oMLB.ProjektBeleg = MobBLB.ProjektBeleg
        oMLB.ProjNr = MobBLB.ProjNr
        oMLB.BelegNr = MobBLB.BelegNr
        oMLB.Titel = MobBLB.Titel
        oMLB.PosNr = MobBLB.PosNr
        oMLB.UPosNr = MobBLB.UPosNr
        oMLB.PosKey = MobBLB.PosKey
        oMLB.BemerkungIntern = MobBLB.BemerkungIntern
        oMLB.Katalog = MobBLB.Katalog
        oMLB.ArtNr = MobBLB.ArtNr
        oMLB.Kurztext1 = MobBLB.Kurztext1
        oMLB.Kurztext2 = MobBLB.Kurztext2
        oMLB.KoArt = MobBLB.KoArt
        oMLB.MengenEinh = MobBLB.MengenEinh
        oMLB.Menge = MobBLB.Menge
        oMLB.PreisEH = MobBLB.PreisEH
        oMLB.NettoMatpEH = MobBLB.NettoMatpEH
        oMLB.NettoRohstpEH = MobBLB.NettoRohstpEH
        oMLB.NettoMat = MobBLB.NettoMat
        oMLB.NettoRohst = MobBLB.NettoRohst
        oMLB.NettoPreis = MobBLB.NettoPreis
        oMLB.BruttoPrs = MobBLB.BruttoPrs
        oMLB.CheckDate = MobBLB.CheckDate
        oMLB.DatumErfasst = MobBLB.DatumErfasst
        oMLB.UserErfasst = MobBLB.UserErfasst
        oMLB.DatumAenderung = MobBLB.DatumAenderung
        oMLB.UserAenderung = MobBLB.UserAenderung
        oMLB.LagerNr = MobBLB.LagerNr
        oMLB.PosBebuchLagerOrt = MobBLB.PosBebuchLagerOrt
        oMLB.FremdbelegBstlg = MobBLB.FremdbelegBstlg
        oMLB.Herkunft = MobBLB.Herkunft
        oMLB.HerkunftPosKey = MobBLB.HerkunftPosKey
        oMLB.SerienNrGUID = MobBLB.SerienNrGUID
        Return oMLB
    End Function

End Class
