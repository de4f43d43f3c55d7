Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions

''' <summary>
''' Die Liste der lokalen Aufträge (Anzeigefilter, Suchtext, History-DB), das Detail-Panel und die
''' Aktionen Arbeit beenden, Zeit 1 starten, Auftrag abschliessen und parken.
''' </summary>
Partial Public Class frmAuftragsuebersicht
    Inherits bnMOBForm.bnMOBForm

#Region "Liste"

    ''' <summary>
    ''' Lädt die Aufträge der lokalen (bzw. History-) Datenbank, filtert sie nach Anzeigefilter und
    ''' Suchtext, füllt das Grid und markiert den Auftrag iIDAuftragMarkierung (sonst die erste Zeile).
    ''' </summary>
    Private Sub AktualisiereLokaleAufträge()
        ' GridComplete stays False while rows are removed and added, and turns True again just
        ' before the detail panel is cleared and a row is selected.
        GridComplete = False
        ' The archived filter is the only filter that reads the history data (1); every other
        ' filter reads the local data (0). getAuftrag, getAuftragLog and the action handlers reuse
        ' this iHistoryDaten, so they work on the same data set the list came from.
        iHistoryDaten = If(Anzeigefilter = eAnzeigeFilter.Filter_Archiviert, 1, 0)

        ' Loads every order of type iMontageauftragsART. Appointments, addresses and plants are
        ' then loaded once in bulk from this list's distinct keys, so the row loop below looks
        ' them up in memory instead of querying once per order.
        objListAufträge = getAuftraege(iMontageauftragsART, 0, -1, "", iHistoryDaten)
        ' Only TerminId > 0 points to an appointment record. Distinct keeps one key per id even
        ' when several orders share an appointment.
        objListTermine = getTermine(objListAufträge.Where(Function(a) a.TerminId > 0).Select(Function(a) a.TerminId).Distinct.ToList)
        ' Orders with an empty AdrNrGes are left out. AdresseAusListe later finds the addresses in
        ' objListAdressen.
        objListAdressen = getAdressen(objListAufträge.Where(Function(a) a.AdrNrGes <> "").Select(Function(a) a.AdrNrGes).Distinct.ToList)
        Dim lAnlagenNr As List(Of String) = objListAufträge.Where(Function(a) a.WAnlagenNr <> "").Select(Function(a) a.WAnlagenNr).Distinct.ToList
        ' With the setting at 1, the plants are read through getW2Anlagen; otherwise through
        ' getWartungsanlagen. Each call refreshes only one of the two plant lists, and the other
        ' keeps its previous contents.
        If objSettings.AllgWWv2WurdeAktiviert = 1 Then
            objListW2Anlagen = getW2Anlagen(lAnlagenNr, 2) ' Einzelanlagen
            ' AddRange appends, so objListW2Anlagen holds the type 2 entries first and the type 1
            ' entries after them.
            objListW2Anlagen.AddRange(getW2Anlagen(lAnlagenNr, 1)) ' Rahmenanlagen
        Else
            objListWAnlagen = getWartungsanlagen(lAnlagenNr)
        End If

        Dim sSuche As String = ""
        ' The placeholder text counts as no search. The term is trimmed and lowercased so it
        ' matches the lowercased joined text built in the loop.
        If tb_Anzeigefilter.Text <> "Anzeigefilter ..." Then sSuche = tb_Anzeigefilter.Text.Trim.ToLower

        Dim dHeute As Date = Date.Today
        ' DayOfWeek counts Sunday as 0, so (DayOfWeek + 6) Mod 7 is the number of days since
        ' Monday. For a Wednesday (3): (3 + 6) Mod 7 = 2, two days back. For a Sunday (0): 6 Mod 7
        ' = 6, back to the Monday before.
        Dim dWochenanfang As Date = dHeute.AddDays(-((CInt(dHeute.DayOfWeek) + 6) Mod 7))

        ' Redraw stays off during the rebuild. Setting Rows.Count to Rows.Fixed drops all data
        ' rows and keeps the header rows.
        Grid_LokalAufträge.Redraw = False
        Grid_LokalAufträge.Rows.Count = Grid_LokalAufträge.Rows.Fixed
        For Each objAuftrag As cls_Auftrag In objListAufträge
            ' Fills the missing address fields first, so name, street and place are present for
            ' both the search text and the grid cells.
            AdresseAusListe(objAuftrag)
            ' By default the dates come from the order itself. A linked appointment found in
            ' objListTermine replaces both start and end.
            Dim dVon As Date = objAuftrag.Termin
            Dim dBis As Date = objAuftrag.TerminBis
            If objAuftrag.TerminId > 0 Then
                Dim objTermin As cls_Termin = getTerminFromList(objAuftrag.TerminId)
                If objTermin IsNot Nothing Then
                    dVon = objTermin.TerminVon
                    dBis = objTermin.TerminBis
                End If
            End If
            ' Only a start year after 1900 counts as scheduled. An unset Date, whose year is 1,
            ' counts as unscheduled.
            Dim bTermin As Boolean = dVon.Year > 1900

            Dim bAnzeigen As Boolean = True
            ' Filters without a case here, including the archived filter, show every loaded order,
            ' because bAnzeigen stays True.
            Select Case Anzeigefilter
                Case eAnzeigeFilter.Filter_Terminiert
                    bAnzeigen = bTermin
                Case eAnzeigeFilter.Filter_Unterminiert
                    bAnzeigen = Not bTermin
                Case eAnzeigeFilter.Filter_Heute
                    ' Only the date part is compared, so an appointment at 08:00 today matches.
                    bAnzeigen = bTermin AndAlso dVon.Date = dHeute
                Case eAnzeigeFilter.Filter_Morgen
                    bAnzeigen = bTermin AndAlso dVon.Date = dHeute.AddDays(1)
                Case eAnzeigeFilter.Filter_DieseWoche
                    ' The week runs from Monday inclusive to the next Monday exclusive. With
                    ' Monday the 3rd, starts from the 3rd through the 9th match.
                    bAnzeigen = bTermin AndAlso dVon.Date >= dWochenanfang AndAlso dVon.Date < dWochenanfang.AddDays(7)
                Case eAnzeigeFilter.Filter_NaechsteWoche
                    ' Next week is the window from Monday + 7 inclusive to Monday + 14 exclusive.
                    bAnzeigen = bTermin AndAlso dVon.Date >= dWochenanfang.AddDays(7) AndAlso dVon.Date < dWochenanfang.AddDays(14)
                Case eAnzeigeFilter.Filter_NichtBegonnen
                    bAnzeigen = objAuftrag.MOBStatus = 0
                Case eAnzeigeFilter.Filter_Vergangenheit
                    ' The end date is used if it is set, otherwise the start date. An appointment
                    ' counts as past only when that day lies before today, so one ending today is
                    ' not yet past.
                    bAnzeigen = bTermin AndAlso If(dBis.Year > 1900, dBis, dVon).Date < dHeute
            End Select
            If bAnzeigen AndAlso sSuche <> "" Then
                ' The fields are joined with "|", so a term without "|" cannot match across two
                ' adjoining fields. Matching is a substring test on the lowercased text.
                Dim sText As String = String.Join("|", objAuftrag.Montageauftragsnummer, objAuftrag.VorgangsNr, objAuftrag.Betreff, objAuftrag.Name,
                                                  objAuftrag.Vorname, objAuftrag.Strasse, objAuftrag.PLZ, objAuftrag.Ort, objAuftrag.ExtAuftragsNummer,
                                                  objAuftrag.AuftrGeber, objAuftrag.WAnlagenNr).ToLower
                bAnzeigen = sText.Contains(sSuche)
            End If
            If Not bAnzeigen Then Continue For

            ' Cells are addressed by column key, so the grid needs columns named ID, Status,
            ' Auftragsnummer and so on. The selection code and every action handler read the ID
            ' column back.
            Dim oRow As C1.Win.C1FlexGrid.Row = Grid_LokalAufträge.Rows.Add()
            Grid_LokalAufträge.SetData(oRow.Index, "ID", objAuftrag.ID)
            Grid_LokalAufträge.SetData(oRow.Index, "Status", getStatusText(objAuftrag.MOBStatus))
            Grid_LokalAufträge.SetData(oRow.Index, "Auftragsnummer", objAuftrag.Montageauftragsnummer)
            ' The Termin cell stays empty for unscheduled orders.
            If bTermin Then Grid_LokalAufträge.SetData(oRow.Index, "Termin", dVon)
            ' Trim removes the separating space when the name or the first name is empty.
            Grid_LokalAufträge.SetData(oRow.Index, "Name", Trim(objAuftrag.Name & " " & objAuftrag.Vorname))
            Grid_LokalAufträge.SetData(oRow.Index, "Strasse", objAuftrag.Strasse)
            Grid_LokalAufträge.SetData(oRow.Index, "Ort", Trim(objAuftrag.PLZ & " " & objAuftrag.Ort))
            Grid_LokalAufträge.SetData(oRow.Index, "Betreff", objAuftrag.Betreff)
            Grid_LokalAufträge.SetData(oRow.Index, "Vorgang", objAuftrag.VorgangsNr)
            Grid_LokalAufträge.SetData(oRow.Index, "Anhaenge", objAuftrag.x_Info_CountAttachments)
            ' StyleNew gives the row its own style, so the colour applies to this row only.
            If objAuftrag.AmpelKennzeichenMobMonteur Then oRow.StyleNew.BackColor = Color.LightSalmon
        Next

        ' Re-applies the last sort direction and column. This happens only when the index is above
        ' 0 and within the current column count.
        If iSortColLast > 0 AndAlso iSortColLast < Grid_LokalAufträge.Cols.Count Then Grid_LokalAufträge.Sort(eSortOrder, iSortColLast)
        Grid_LokalAufträge.Redraw = True

        ' gewünschten Auftrag markieren, sonst die erste Zeile
        Dim iZeile As Integer = -1
        ' Scans all data rows for iIDAuftragMarkierung. Because iZeile is overwritten on each
        ' match, the last matching row wins.
        For r As Integer = Grid_LokalAufträge.Rows.Fixed To Grid_LokalAufträge.Rows.Count - 1
            If CInt(Grid_LokalAufträge.GetData(r, "ID")) = iIDAuftragMarkierung Then iZeile = r
        Next
        ' If the marked order was filtered out, the first data row is used instead. With no data
        ' rows, iZeile stays -1 and the detail panel stays cleared.
        If iZeile = -1 AndAlso Grid_LokalAufträge.Rows.Count > Grid_LokalAufträge.Rows.Fixed Then iZeile = Grid_LokalAufträge.Rows.Fixed

        GridComplete = True
        ' Clearing first makes sure no field of the previously shown order remains when no row is
        ' selected or the order cannot be loaded.
        ClearDetailanzeige()
        If iZeile > 0 Then
            Grid_LokalAufträge.Select(iZeile, 0)
            Grid_LokalAufträge.ShowCell(iZeile, 0)
            ' The order is reloaded by its ID from the same data set instead of being taken from
            ' objListAufträge.
            Dim objAuftrag As cls_Auftrag = getAuftrag(CInt(Grid_LokalAufträge.GetData(iZeile, "ID")), iMontageauftragsART, iHistoryDaten)
            If objAuftrag IsNot Nothing Then AktualisiereDetailanzeige(objAuftrag)
        End If
        ' The caption counts only the displayed rows, after the filter and the search.
        Me.Text = "Auftragsübersicht (" & (Grid_LokalAufträge.Rows.Count - Grid_LokalAufträge.Rows.Fixed).ToString & " Aufträge)"
    End Sub

    ''' <summary>
    ''' Codes 100, 101 and 102 mean work, time 1 and time 2 running. Codes 200, 201 and 202 are the
    ''' matching paused states, and 300 to 302 are ended. Time labels come from the settings. Any
    ''' unknown code is shown as its number.
    ''' </summary>
    Private Function getStatusText(iMOBStatus As Integer) As String
        Select Case iMOBStatus
            Case 0 : Return "offen"
            Case 100 : Return "in Arbeit"
            Case 101 : Return objSettings.Zeit1Bezeichnung & " läuft"
            Case 102 : Return objSettings.Zeit2Bezeichnung & " läuft"
            Case 200 : Return "pausiert"
            Case 201 : Return objSettings.Zeit1Bezeichnung & " pausiert"
            Case 202 : Return objSettings.Zeit2Bezeichnung & " pausiert"
            Case 300, 301, 302 : Return "beendet"
            Case 400 : Return "abgeschlossen"
            Case 410 : Return "geparkt"
            Case 500 : Return "zurückübertragen"
            Case Else : Return iMOBStatus.ToString
        End Select
    End Function

#End Region

#Region "Detailanzeige"

    ''' <summary>
    ''' Resets the detail fields and disables the tab control and the open button.
    ''' AktualisiereDetailanzeige enables both again.
    ''' </summary>
    Private Sub ClearDetailanzeige()
        For Each tb As TextBox In {tb_Montageauftragsnummer, tb_Vorgang, tb_Betreff, tb_AuftrGeber, tb_ExtAuftragsnr, tb_Name, tb_Vorname,
                                   tb_Zusatz, tb_Strasse, tb_PLZ, tb_Ort, tb_Kontakt1, tb_Kontakt2, tb_Kontakt3, tb_Termintext,
                                   tb_Terminbeschreibung, tb_Bemerkung, tb_InfosZumEinsatz}
            tb.Text = ""
        Next
        lbl_Zusatzinfos.Text = ""
        llbl_AdrNrGes.Text = ""
        llbl_AdrNrGesAP.Text = ""
        lbl_LetzteAktion.Text = ""
        lbl_AktionInd1LetzteAktion.Text = ""
        lbl_AktionInd2LetzteAktion.Text = ""
        cb_TerminVereinbart.Checked = False
        ' SelectedIndex -1 leaves the combo box with no status selected.
        cb_TerminStatus.SelectedIndex = -1
        pb_Ampelkennzeichen.Visible = False
        but_AmpelkennzeichenBestätigen.Visible = False
        lbl_AmpelkennzeichenErklärung.Visible = False
        TabControl_Auftragsdetails.Enabled = False
        but_Öffnen.Enabled = False
    End Sub

    ''' <summary>Zeigt Kopf-, Adress-, Termin- und Bemerkungsdaten des Auftrags und gibt die zum Status passenden Aktionen frei.</summary>
    Private Sub AktualisiereDetailanzeige(objAuftrag As cls_Auftrag)
        TabControl_Auftragsdetails.Enabled = True
        but_Öffnen.Enabled = True

        tb_Montageauftragsnummer.Text = objAuftrag.Montageauftragsnummer
        tb_Vorgang.Text = objAuftrag.VorgangsNr
        tb_Betreff.Text = objAuftrag.Betreff
        tb_AuftrGeber.Text = objAuftrag.AuftrGeber
        tb_ExtAuftragsnr.Text = objAuftrag.ExtAuftragsNummer
        ' Each part is followed by three spaces as a separator, and Trim removes the trailing
        ' ones. Example: "Kategorie: X   Planstunden: 2.50" when there is no plant.
        Dim sZusatz As String = ""
        If objAuftrag.Kategorie <> "" Then sZusatz &= "Kategorie: " & objAuftrag.Kategorie & "   "
        If objAuftrag.PlanStunden > 0 Then sZusatz &= "Planstunden: " & objAuftrag.PlanStunden.ToString("0.00") & "   "
        If objAuftrag.WAnlagenNr <> "" Then sZusatz &= "Anlage: " & objAuftrag.WAnlagenNr
        lbl_Zusatzinfos.Text = sZusatz.Trim

        ' Any index other than 1, including -1 when nothing is selected, shows the delivery
        ' address.
        aktAdressdetails(cb_AdresseArt.SelectedIndex, objAuftrag)

        ' Termin: eigener Termin-Datensatz (TerminId > 0) oder die Zeiten am Auftrag
        Dim dVon As Date = objAuftrag.Termin
        ' Start and end are chosen the same way as in the list, but getTermin loads the
        ' appointment directly instead of from objListTermine.
        Dim dBis As Date = objAuftrag.TerminBis
        Dim objTermin As cls_Termin = Nothing
        If objAuftrag.TerminId > 0 Then objTermin = getTermin(objAuftrag.TerminId)
        If objTermin IsNot Nothing Then
            dVon = objTermin.TerminVon
            dBis = objTermin.TerminBis
            tb_Termintext.Text = objTermin.Kurzbezeichnung
            tb_Terminbeschreibung.Text = objTermin.Beschreibung
            Dim iStatus As Integer
            ' The appointment status is stored as a string. It becomes the combo index only if it
            ' parses as an integer within the item range; otherwise the combo keeps -1 from
            ' ClearDetailanzeige.
            If Integer.TryParse(objTermin.Status, iStatus) AndAlso iStatus >= 0 AndAlso iStatus < cb_TerminStatus.Items.Count Then cb_TerminStatus.SelectedIndex = iStatus
        End If
        ' Text, description and status can be edited only when an appointment record exists. Dates
        ' stored on the order itself are still shown.
        tb_Termintext.Enabled = objTermin IsNot Nothing
        tb_Terminbeschreibung.Enabled = objTermin IsNot Nothing
        cb_TerminStatus.Enabled = objTermin IsNot Nothing
        ' The date pickers are set only for scheduled orders; otherwise they keep their previous
        ' values.
        cb_TerminVereinbart.Checked = dVon.Year > 1900
        If dVon.Year > 1900 Then
            cal_Terminvereinbarung.Value = dVon
            ' An end before the start, such as an unset end, is shown as the start, so the end
            ' picker never lies before the start picker.
            cal_TerminvereinbarungBis.Value = If(dBis < dVon, dVon, dBis)
        End If

        tb_Bemerkung.Text = objAuftrag.Bemerkung
        tb_InfosZumEinsatz.Text = objAuftrag.InfoFuerMonteur

        pb_Ampelkennzeichen.Visible = objAuftrag.AmpelKennzeichenMobMonteur
        but_AmpelkennzeichenBestätigen.Visible = objAuftrag.AmpelKennzeichenMobMonteur
        lbl_AmpelkennzeichenErklärung.Visible = objAuftrag.AmpelKennzeichenMobMonteur

        ' letzte Aktion aus dem Auftragsprotokoll
        Dim lLog As List(Of cls_AuftragLog) = getAuftragLog(objAuftrag.ID, objAuftrag.MontageauftragsART, iHistoryDaten)
        ' Takes the newest entry by Zeitpunkt, and among equal times the one with the higher ID.
        ' The same text goes to all three labels.
        If lLog IsNot Nothing AndAlso lLog.Count > 0 Then
            Dim oLetzter As cls_AuftragLog = lLog.OrderByDescending(Function(l) l.Zeitpunkt).ThenByDescending(Function(l) l.ID).First
            Dim sText As String = "Letzte Aktion: " & oLetzter.LogEintrag & " (" & oLetzter.Zeitpunkt.ToString("dd.MM.yyyy HH:mm") & ")"
            lbl_LetzteAktion.Text = sText
            lbl_AktionInd1LetzteAktion.Text = sText
            lbl_AktionInd2LetzteAktion.Text = sText
        End If

        ' Aktionen je Status; History-Daten und abgeschlossene Aufträge werden nicht mehr bearbeitet
        Dim s As Integer = objAuftrag.MOBStatus
        ' History data and statuses 400, 410 and 500 enable no action at all. Example for status
        ' 201 (time 1 paused): starting and ending time 1 are enabled, starting time 2 is enabled,
        ' and closing the order is not.
        Dim bBearbeitbar As Boolean = iHistoryDaten = 0 AndAlso s <> 400 AndAlso s <> 410 AndAlso s <> 500
        but_ArbeitBeginnen.Enabled = bBearbeitbar AndAlso (s = 0 Or s = 200 Or s = 300 Or s = 301 Or s = 302)
        but_ArbeitPausieren.Enabled = bBearbeitbar AndAlso s = 100
        but_ArbeitBeenden.Enabled = bBearbeitbar AndAlso (s = 100 Or s = 200)
        but_AktionInd1Start.Enabled = bBearbeitbar AndAlso (s = 0 Or s = 201 Or s = 300 Or s = 301 Or s = 302)
        but_AktionInd1Pause.Enabled = bBearbeitbar AndAlso s = 101
        but_AktionInd1Beenden.Enabled = bBearbeitbar AndAlso (s = 101 Or s = 201)
        but_AktionInd2Start.Enabled = bBearbeitbar AndAlso (s = 0 Or s = 201 Or s = 202 Or s = 300 Or s = 301 Or s = 302)
        but_AktionInd2Pause.Enabled = bBearbeitbar AndAlso s = 102
        but_AktionInd2Beenden.Enabled = bBearbeitbar AndAlso (s = 102 Or s = 202)
        but_AuftragAbschliessen.Enabled = bBearbeitbar AndAlso (s = 0 Or s = 300 Or s = 301 Or s = 302)
        ' Parking allows the same statuses as closing, but it also requires VorgangsArt Wartung.
        but_AuftragParken.Enabled = bBearbeitbar AndAlso objAuftrag.VorgangsArt = enuAuftragsArt.Wartung AndAlso (s = 0 Or s = 300 Or s = 301 Or s = 302)
        ' The save buttons depend only on the data set, not on the status: they are enabled for
        ' any order in the local data.
        For Each oBut As Control In {but_AuftragsdetailsSpeichern, but_AdresseSpeichern, but_TerminSpeichern, but_BemerkungSpeichern, but_AmpelkennzeichenBestätigen}
            oBut.Enabled = iHistoryDaten = 0
        Next
    End Sub

    ''' <summary>Adressfelder: Index 0 die Auftrags-(Liefer-)adresse mit Kontakten, Index 1 die Rechnungsadresse.</summary>
    Private Sub aktAdressdetails(iAdresseArt As Integer, objAuftrag As cls_Auftrag)
        ' When the order is Nothing, the fields keep their current contents.
        If objAuftrag Is Nothing Then Exit Sub
        AdresseAusListe(objAuftrag)
        ' Only index 1 selects the billing address. The contact fields belong to the delivery
        ' address only, so they are emptied and disabled for billing.
        Dim bLiefer As Boolean = iAdresseArt <> 1
        tb_Name.Text = If(bLiefer, objAuftrag.Name, objAuftrag.RechName)
        tb_Vorname.Text = If(bLiefer, objAuftrag.Vorname, objAuftrag.RechVorname)
        tb_Zusatz.Text = If(bLiefer, objAuftrag.Zusatz, objAuftrag.RechZusatz)
        tb_Strasse.Text = If(bLiefer, objAuftrag.Strasse, objAuftrag.RechStrasse)
        tb_PLZ.Text = If(bLiefer, objAuftrag.PLZ, objAuftrag.RechPLZ)
        tb_Ort.Text = If(bLiefer, objAuftrag.Ort, objAuftrag.RechOrt)
        tb_Kontakt1.Text = If(bLiefer, objAuftrag.Kontakt1, "")
        tb_Kontakt2.Text = If(bLiefer, objAuftrag.Kontakt2, "")
        tb_Kontakt3.Text = If(bLiefer, objAuftrag.Kontakt3, "")
        For Each tb As TextBox In {tb_Kontakt1, tb_Kontakt2, tb_Kontakt3}
            tb.Enabled = bLiefer
        Next
        llbl_AdrNrGes.Text = If(bLiefer, objAuftrag.AdrNrGes, objAuftrag.RechAdrNrGes)
        Dim iAP As Integer = If(bLiefer, objAuftrag.fkAnsprechpartnerIDLieferAdr, objAuftrag.fkAnsprechpartnerIDRechAdr)
        ' The contact person id is shown with the "AP " prefix only when it is above 0.
        llbl_AdrNrGesAP.Text = If(iAP > 0, "AP " & iAP.ToString, "")
    End Sub

    ''' <summary>Ein Auftrag, der nur seine Adressnummer hält (manuell angelegt), zeigt die Adresse dazu aus objListAdressen.</summary>
    Private Sub AdresseAusListe(objAuftrag As cls_Auftrag)
        ' Looks the address up in objListAdressen, which is filled by AktualisiereLokaleAufträge.
        Dim oAdr As cls_Adresse = getAdresseFromList(objAuftrag.AdrNrGes)
        ' The concatenation is non-empty as soon as Name, Strasse or Ort holds any text. In that
        ' case nothing is replaced, and later calls for the same object also return here.
        If oAdr Is Nothing OrElse objAuftrag.Name & objAuftrag.Strasse & objAuftrag.Ort <> "" Then Exit Sub
        ' The second load adds the contact items. All changes stay on objAuftrag in memory;
        ' nothing is written back here.
        oAdr = getAdresse(oAdr.AdrNrGes) ' mit den Kontakten, die getAdressen nicht liest
        objAuftrag.Name = oAdr.Name
        objAuftrag.Vorname = oAdr.Vorname
        objAuftrag.Zusatz = oAdr.Zusatz
        objAuftrag.Strasse = oAdr.Strasse
        objAuftrag.PLZ = oAdr.PLZ
        objAuftrag.Ort = oAdr.Ort
        objAuftrag.Kontakt1 = oAdr.KontaktItem1.Kontakt
        objAuftrag.Kontakt2 = oAdr.KontaktItem2.Kontakt
        objAuftrag.Kontakt3 = oAdr.KontaktItem3.Kontakt
    End Sub

#End Region

#Region "Aktionen"

    ''' <summary>Beendet die Arbeitszeit (Status 100 oder 200 -> 300) und passt den Termin-Endzeitpunkt an.</summary>
    Private Sub but_ArbeitBeenden_Click(sender As Object, e As EventArgs) Handles but_ArbeitBeenden.Click
        ' A RowSel below 1 means either no selection or the header row. The handler then does
        ' nothing.
        If Grid_LokalAufträge.RowSel < 1 Then Exit Sub
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        Dim bBeendet As Boolean = False
        ' Only statuses 100 and 200 end the work, which matches the button's enabling in
        ' AktualisiereDetailanzeige. Any other status changes nothing and only refreshes the list.
        Select Case objAuftrag.MOBStatus
            Case 100
                ' laufende Zeit: Log schreiben und die offene Arbeitszeit schliessen
                bBeendet = insertAuftragLog(objAuftrag.ID, MontAuftragLogArt.azt_stop, objAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, objAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                If bBeendet Then
                    ' The entry written just before is fetched back as the latest one and handed
                    ' to updateAuftragAZtAutoLog.
                    Dim objLog As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, objAuftrag.MontageauftragsART, iHistoryDaten)
                    updateAuftragAZtAutoLog(objLog, objAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            Case 200
                ' pausiert: die Zeit ist schon geschlossen, nur das Ende protokollieren
                bBeendet = insertAuftragLog(objAuftrag.ID, MontAuftragLogArt.azt_stop, objAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, objAuftrag.MontageauftragsART, iHistoryDaten, "", "")
        End Select

        ' TerminAnpassenErlaubt decides whether to ask, always adjust or never adjust. The
        ' appointment gets status "4".
        If bBeendet AndAlso TerminAnpassenErlaubt("Der Termin-Endzeitpunkt kann nun mit dem Ende der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?") Then
            TerminEndeAufJetzt(objAuftrag, "4")
        End If

        ' Remembering the ID makes the refresh select this order again. The refresh also updates
        ' the buttons to the new status.
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>Startet (oder setzt nach Pause fort) die individuelle Zeit 1 (Status -> 101).</summary>
    Private Sub but_AktionInd1Start_Click(sender As Object, e As EventArgs) Handles but_AktionInd1Start.Click
        If Grid_LokalAufträge.RowSel < 1 Then Exit Sub
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' The check runs over objListAufträge as loaded by the last refresh. That list covers
        ' every loaded order, including rows hidden by the filter or the search. Only statuses
        ' 100, 101 and 102 count as running; paused times do not.
        If objSettings.ArbZtNurEineLaufend = 1 Then
            For Each objAuftrag2 As cls_Auftrag In objListAufträge
                If objAuftrag2.ID <> iAuftragId AndAlso (objAuftrag2.MOBStatus = 100 Or objAuftrag2.MOBStatus = 101 Or objAuftrag2.MOBStatus = 102) Then
                    MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag mit laufender Zeit existiert (" & objAuftrag2.Montageauftragsnummer & ")" & vbCrLf &
                                    "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.",
                                    "Zeit eines anderen Auftrages läuft noch", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return
                End If
            Next
        End If

        ' A Zeit1Positionsliste of 1 gives 0, any other value gives -1. The value is passed on to
        ' insertAuftragAZtAutoLog.
        Dim iPushDownNr As Integer = If(objSettings.Zeit1Positionsliste = 1, 0, -1)
        Dim eLogArt As MontAuftragLogArt
        ' Status 0 and the ended statuses start time 1 anew, and 201 resumes it. Any other status,
        ' such as 101 already running, writes nothing and only refreshes the list.
        Select Case objAuftrag.MOBStatus
            Case 0, 300, 301, 302
                eLogArt = MontAuftragLogArt._101a_Begonnen
            Case 201
                eLogArt = MontAuftragLogArt._101b_WeiterNachPause
            Case Else
                iIDAuftragMarkierung = objAuftrag.ID
                AktualisiereLokaleAufträge()
                Exit Sub
        End Select

        Dim bGestartet As Boolean = insertAuftragLog(objAuftrag.ID, eLogArt, objAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, objAuftrag.MontageauftragsART,
                                                     iHistoryDaten, objSettings.Zeit1Bezeichnung, objSettings.Zeit1Start)
        If bGestartet Then
            Dim objLog As cls_AuftragLog = getAuftragLogLetzter(iAuftragId, objAuftrag.MontageauftragsART, iHistoryDaten)
            ' KoArt 1: Zeit 1 des Auftrags (Zeit 2 schreibt SubmodulArt_AuftragZ2)
            insertAuftragAZtAutoLog(objLog, objSettings.ALVEDORMonteurPersonalNr, objSettings.ALVEDORMonteurName, objSettings.Zeit1Lohnart,
                                    objSettings.ALVEDORUserID, objSettings, objSettings.Zeit1ProMonteur, "(" & objSettings.Zeit1Bezeichnung & ") ",
                                    iPushDownNr, 1, objSettings.Zeit1KoArtDefault, objAuftrag.MontageauftragsART, iHistoryDaten)

            ' The appointment start moves only on a fresh start, not on a resume. It also requires
            ' Zeit1Terminanpassung = 1 and TerminAnpassenErlaubt.
            If eLogArt = MontAuftragLogArt._101a_Begonnen AndAlso objSettings.Zeit1Terminanpassung = 1 AndAlso
               TerminAnpassenErlaubt("Der Termin-Anfangszeitpunkt kann nun mit dem Beginn der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?") Then
                ' der Termin behält seine Dauer und beginnt jetzt
                If objAuftrag.TerminId > 0 Then
                    Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
                    If objTermin IsNot Nothing Then
                        ' The duration is kept. Example: 09:00–11:00 started at 14:30 becomes
                        ' 14:30–16:30. A negative duration collapses the end onto the start.
                        Dim tsSpanne As TimeSpan = objTermin.TerminBis - objTermin.TerminVon
                        objTermin.TerminVon = Date.Now
                        objTermin.TerminBis = objTermin.TerminVon.Add(tsSpanne)
                        If objTermin.TerminVon > objTermin.TerminBis Then objTermin.TerminBis = objTermin.TerminVon
                        objTermin.Status = "2"
                        objTermin.Editdate = Date.Now
                        objTermin.Edituser = objSettings.ALVEDORUserID
                        updateTermin(objTermin)
                    End If
                ElseIf objAuftrag.TerminId = -1 Then
                    ' An unset TerminBis makes the span negative, so dBis is then clamped to dAb.
                    Dim tsSpanne As TimeSpan = objAuftrag.TerminBis - objAuftrag.Termin
                    Dim dAb As Date = Date.Now
                    Dim dBis As Date = dAb.Add(tsSpanne)
                    If dAb > dBis Then dBis = dAb
                    updateAuftragTermin(objAuftrag.ID, dAb, dBis, iMontageauftragsART, iHistoryDaten)
                End If
            End If
        End If

        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>
    ''' Schliesst den Auftrag ab (Status 400); er ist dann gesperrt und wird beim nächsten Abgleich
    ''' zurückübertragen. Läuft noch eine Zeit, muss sie erst beendet werden.
    ''' </summary>
    Private Sub but_AuftragAbschliessen_Click(sender As Object, e As EventArgs) Handles but_AuftragAbschliessen.Click
        If Grid_LokalAufträge.RowSel < 1 Then Exit Sub
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Closing is possible only from 0 or the ended statuses. A running or paused time shows a
        ' message. Statuses 400, 410 and 500 fall through without any message.
        Select Case objAuftrag.MOBStatus
            Case 0, 300, 301, 302
                If MessageBox.Show("Durch das Abschliessen des Auftrags wird der Auftrag zur Bearbeitung gesperrt und für die Rückübertragung beim nächsten Datenabgleich markiert." & vbNewLine & vbNewLine &
                                   "Wollen Sie den Auftrag '" & objAuftrag.Montageauftragsnummer & "' wirklich abschliessen ?", "Auftrag abschliessen ?",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' The result of insertAuftragLog is not checked. The refresh below shows
                    ' whatever status is then stored.
                    insertAuftragLog(objAuftrag.ID, MontAuftragLogArt.ReportAbgeschlossen, objAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, objAuftrag.MontageauftragsART, iHistoryDaten)
                End If
            Case 100, 101, 102, 200, 201, 202
                MessageBox.Show("Bei diesem Auftrag ist eine Zeit noch nicht beendet. Bitte beenden Sie die Zeit, bevor Sie den Auftrag abschliessen.",
                                "Zeit noch nicht beendet", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Select
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>
    ''' Parkt einen Wartungsauftrag (Status 410): er ist dann gesperrt, der Statusabgleich des nächsten
    ''' Datenabgleichs meldet ihn dem Hauptsystem als geparkt. Zurückübertragen werden nur abgeschlossene
    ''' Aufträge (400); der geparkte bleibt auf dem Gerät, bis das Hauptsystem ihn entzieht.
    ''' </summary>
    Private Sub but_AuftragParken_Click(sender As Object, e As EventArgs) Handles but_AuftragParken.Click
        If Grid_LokalAufträge.RowSel < 1 Then Exit Sub
        Dim iAuftragId As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftragId, iMontageauftragsART, iHistoryDaten)
        ' Repeats the enabling rule from AktualisiereDetailanzeige against the freshly loaded
        ' order: VorgangsArt Wartung and status 0 or 300–302.
        If objAuftrag.VorgangsArt = enuAuftragsArt.Wartung AndAlso (objAuftrag.MOBStatus = 0 Or objAuftrag.MOBStatus = 300 Or objAuftrag.MOBStatus = 301 Or objAuftrag.MOBStatus = 302) Then
            If MessageBox.Show("Wollen Sie den Wartungsauftrag '" & objAuftrag.Montageauftragsnummer & "' parken ? Er wird dann gesperrt und beim nächsten Datenabgleich dem Hauptsystem als geparkt gemeldet; auf dem Gerät bleibt er, bis das Hauptsystem ihn entzieht.",
                               "Auftrag parken ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                insertAuftragLog(objAuftrag.ID, MontAuftragLogArt._410_Parken, objAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, objAuftrag.MontageauftragsART, iHistoryDaten)
            End If
        End If
        iIDAuftragMarkierung = objAuftrag.ID
        AktualisiereLokaleAufträge()
    End Sub

    ''' <summary>AllgTerminDurchAZtAktionAnpassen: 0 nie, 1 nach Nachfrage, 2 immer.</summary>
    Private Function TerminAnpassenErlaubt(sFrage As String) As Boolean
        ' Only 1 asks the user, and 2 always allows. The value 0 and any other value refuse
        ' without asking.
        Select Case objSettings.AllgTerminDurchAZtAktionAnpassen
            Case 1
                Return MessageBox.Show(sFrage, "Termin anpassen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes
            Case 2
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>Setzt das Terminende auf jetzt (der Beginn wird nie danach liegen) und den Terminstatus.</summary>
    Private Sub TerminEndeAufJetzt(objAuftrag As cls_Auftrag, sTerminStatus As String)
        ' Sets the appointment end to now. If the start lies later, it is pulled back to now.
        ' Example: 15:00–17:00 ended at 14:00 becomes 14:00–14:00.
        If objAuftrag.TerminId > 0 Then
            Dim objTermin As cls_Termin = getTermin(objAuftrag.TerminId)
            If objTermin IsNot Nothing Then
                objTermin.TerminBis = Date.Now
                If objTermin.TerminBis < objTermin.TerminVon Then objTermin.TerminVon = objTermin.TerminBis
                objTermin.Status = sTerminStatus
                objTermin.Editdate = Date.Now
                objTermin.Edituser = objSettings.ALVEDORUserID
                updateTermin(objTermin)
            End If
        ElseIf objAuftrag.TerminId = -1 Then
            Dim dEnde As Date = Date.Now
            Dim dAb As Date = objAuftrag.Termin
            If dEnde < dAb Then dAb = dEnde
            updateAuftragTermin(objAuftrag.ID, dAb, dEnde, iMontageauftragsART, iHistoryDaten)
        End If
    End Sub

#End Region

#Region "Bemerkung an das Hauptsystem"

    ''' <summary>
    ''' Aufträge aus dem Hauptsystem (MontJournID &gt; 0): die Bemerkung wird im Bemerkungsdialog von
    ''' Teil 004 ergänzt oder bearbeitet und online übernommen (UpdateMontageauftragKopfdatenBemerkung);
    ''' sBemerkung ist danach der übernommene Text. False: abgebrochen oder online nicht übernommen.
    ''' Manuelle Aufträge bleiben lokal (True, sBemerkung unverändert).
    ''' </summary>
    Private Function BemerkungOnlineUebernehmen(ByVal iIDAuftrag As Integer, ByRef sBemerkung As String) As Boolean
        ' An order that is not found, or a manual one with MontJournID <= 0, returns True and
        ' leaves sBemerkung untouched.
        Dim oAuftrag As cls_Auftrag = getAuftrag(iIDAuftrag, Me.iMontageauftragsART, Me.iHistoryDaten)
        If oAuftrag Is Nothing OrElse oAuftrag.MontJournID <= 0 Then Return True
        ' der Dialog erhält die Bemerkung, wie der Server sie hält (Zeilenumbruch LF); er macht daraus CRLF
        oAuftrag.Bemerkung = sBemerkung.Replace(vbCrLf, vbLf)
        Using oDialog As New bnMOBMontJournOnline.frmAuftragBemerkungEditieren
            ' CastMOBAuftrag converts the order for the container that the dialog works on.
            oDialog.initForm(New de.velvoro.mob.MobAuftragContainer With {.myAuftrag = CastMOBAuftrag(oAuftrag)}, objSettings.ALVEDORUserID)
            oDialog.ShowDialog(Me)
            ' Without a takeover the function returns False, and sBemerkung keeps the caller's
            ' text.
            If Not oDialog.bUebernahmeStattgefunden Then Return False
            oAuftrag.Bemerkung = oDialog.sUebernahmeBemerkungNeu
        End Using
        Dim objJou As New bnMOBMontJournOnline.clsMontJournOnline
        ' Both init and the online update must succeed. If either fails, the result is False and
        ' sBemerkung stays unchanged.
        If Not objJou.init(objSettings, objConnector) Then Return False
        objJou.initForm(Me)
        If Not objJou.UpdateMontageauftragKopfdatenBemerkung(False, oAuftrag) Then Return False
        ' sBemerkung is ByRef, so the caller receives the text exactly as the dialog returned it.
        sBemerkung = oAuftrag.Bemerkung
        Return True
    End Function

#End Region

End Class
