' Backs the order overview's context menu and detail buttons. Each handler reads the selected
' row's ID from Grid_LokalAufträge and loads the order with getAuftrag. It then writes the change
' through clsFunctions and calls AktualisiereLokaleAufträge to reload the grid. Before each reload
' it stores the ID in iIDAuftragMarkierung. The start and pause handlers move the order's MOB
' status by writing an order log and a matching working-time log. Depending on settings, they then
' shift or re-status the linked appointment. iMontageauftragsART and iHistoryDaten go with every
' read and write, so each call works on the same order type and data set.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsRegistry
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmAuftragsuebersicht
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Puts the filter box back into its placeholder look: hint text in grey italics on white.
    ''' tb_Anzeigefilter_Eingabe undoes this styling once the user starts typing.
    ''' </summary>
    Private Sub tb_Anzeigefilter_Reset()
        Me.tb_Anzeigefilter.Text = "Anzeigefilter ..."
        Me.tb_Anzeigefilter.Font = New Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Italic)
        Me.tb_Anzeigefilter.ForeColor = Color.Gray
        Me.tb_Anzeigefilter.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Switches the filter box to its editing look. It borrows the font of tb_ExtAuftragsnr so
    ''' typed text matches the other inputs, and uses black text on light yellow.
    ''' </summary>
    Private Sub tb_Anzeigefilter_Eingabe()
        Me.tb_Anzeigefilter.Font = Me.tb_ExtAuftragsnr.Font
        Me.tb_Anzeigefilter.ForeColor = Color.Black
        Me.tb_Anzeigefilter.BackColor = Color.LightYellow
    End Sub

    'Kontextmenü Auftrag aktiv
    Private Sub ContMen_Auftrag_CommandClick(ByVal sender As System.Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Auftrag.CommandClick
        ' Command keys are upper-cased first, so the Case labels must stay in upper case. Keys
        ' other than the three listed do nothing.
        Select Case e.Command.Key.ToUpper
            Case "AUFTRAG_NEU" 'neuen Auftrag erfassen
                ' The overview closes before the new-order form opens. "AUFTRUEB=TRUE" is passed
                ' as the first parameter, and -1 for both IDs because no order exists yet.
                Me.Close()
                frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmMontageAuftragNeu, "AUFTRUEB=TRUE", "", -1, -1)
            Case "AUFTRAG_BEARBEITEN" 'Auftrag ändern
                ' Editing is only offered once the grid has finished loading (GridComplete) and a
                ' data row is selected. Row 0 is excluded by the RowSel > 0 test.
                If Me.GridComplete Then

                    If Me.Grid_LokalAufträge.RowSel > 0 Then
                        Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
                        ' The ID is kept in iIDAuftragMarkierung before the form closes, so the
                        ' value is already set when the overview is opened again.
                        iIDAuftragMarkierung = idauftrag
                        Me.Close()
                        Dim HistEinst As String = ""
                        ' Only iHistoryDaten = 1 adds "HISTORYDATEN=TRUE"; any other value passes
                        ' an empty second parameter.
                        If iHistoryDaten = 1 Then HistEinst = "HISTORYDATEN=TRUE"
                        Dim reg_anzeigefilter As String = ""
                        ' The current filter is turned into its enum name. Filter_Alle, and any
                        ' value not listed, stays an empty string.
                        Select Case Me.Anzeigefilter
                            Case eAnzeigeFilter.Filter_Alle
                                reg_anzeigefilter = ""
                            Case eAnzeigeFilter.Filter_Terminiert
                                reg_anzeigefilter = "Filter_Terminiert"
                            Case eAnzeigeFilter.Filter_Unterminiert
                                reg_anzeigefilter = "Filter_Unterminiert"
                            Case eAnzeigeFilter.Filter_Heute
                                reg_anzeigefilter = "Filter_Heute"
                            Case eAnzeigeFilter.Filter_Morgen
                                reg_anzeigefilter = "Filter_Morgen"
                            Case eAnzeigeFilter.Filter_DieseWoche
                                reg_anzeigefilter = "Filter_DieseWoche"
                            Case eAnzeigeFilter.Filter_NaechsteWoche
                                reg_anzeigefilter = "Filter_NaechsteWoche"
                            Case eAnzeigeFilter.Filter_Archiviert
                                reg_anzeigefilter = "Filter_Archiviert"
                        End Select
                        ' The filter name is written to the registry under
                        ' RegValueKeyAUEFilterEinstellungEinmalig, so the filter state is kept
                        ' while the overview is closed for editing.
                        clsRegistry.ValueToRegistry(reg_anzeigefilter, RegValueApp, RegValueKeyAUEFilterEinstellungEinmalig)
                        ' The edit form gets the same "AUFTRUEB=TRUE" marker as a new order, plus
                        ' the history setting and the order ID.
                        frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmMontageAuftrag, "AUFTRUEB=TRUE", HistEinst, idauftrag, -1)
                    End If

                End If

            Case "AUFTRAG_LOESCHEN" 'Auftrag löschen
                ' Unlike editing, deleting does not wait for GridComplete; it only needs a
                ' selected data row.
                If Me.Grid_LokalAufträge.RowSel > 0 Then
                    Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
                    Dim auftrag As cls_Auftrag = getAuftrag(idauftrag, Me.iMontageauftragsART, Me.iHistoryDaten)

                    ' If getAuftrag returns Nothing, the command ends silently. The checks below
                    ' run in a fixed order, and the first one that matches shows its message and
                    ' stops.
                    If Not auftrag Is Nothing Then
                        ' Status 400 (closed) is tested before the general non-zero test so that
                        ' it gets its own message. Otherwise a closed order would be reported as
                        ' merely begun.
                        If auftrag.MOBStatus = 400 Then
                            MessageBox.Show("Der Auftrag ist bereits abgeschlossen, er kann daher nicht gelöscht werden. Sie können den Auftrag jedoch zurückübertragen.", "Auftrag bereits abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                        ' Any status other than 0 counts as work already begun. Only orders still
                        ' in status 0 can get past this point.
                        If auftrag.MOBStatus <> 0 Then
                            MessageBox.Show("Der Auftrag wurde bereits begonnen, er kann daher nicht gelöscht werden. Sie können den Auftrag jedoch auf 'nicht erledigt' setzen, abschliessen und dann zurückübertragen.", "Auftrag bereits begonnen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                        ' A positive MontJournID or TerminId means the order is tied to records
                        ' from the main system, and both block deletion even in status 0.
                        If auftrag.MontJournID > 0 Then
                            MessageBox.Show("Der Auftrag wurde am Hauptsystem erstellt und auf das mobile Gerät übertragen oder bereits mit dem Hauptsystem synchronisiert, er kann daher nicht gelöscht werden. Sie können den Auftrag jedoch auf 'nicht erledigt' setzen, kommentieren, abschliessen und dann zurückübertragen.", "Auftrag aus Hauptsystem", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                        If auftrag.TerminId > 0 Then
                            MessageBox.Show("Der Auftrag wurde am Hauptsystem erstellt bzw. eine Terminvereinbarung bereits mit dem Hauptsystem synchronisiert, er kann daher nicht gelöscht werden. Sie können den Auftrag jedoch auf 'nicht erledigt' setzen, kommentieren, abschliessen und dann zurückübertragen.", "Auftrag aus Hauptsystem", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                        ' The confirmation dialog defaults to No (Button2), so pressing Enter does
                        ' not delete.
                        Dim msgresult As DialogResult = MessageBox.Show("Möchten Sie den Auftrag mit der Nummer '" & auftrag.Montageauftragsnummer & "' tatsächlich löschen ?" & vbCrLf & vbCrLf _
                            & "Falls Sie sich nicht sicher sind, können Sie den Auftrag auch auf 'nicht erledigt' setzen, abschliessen und dann zurückübertragen." & vbCrLf & vbCrLf _
                            & "Auftrag jetzt löschen ?", "Auftrag wirklich löschen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        If msgresult = DialogResult.Yes Then
                            ' The order is deleted with its own MontageauftragsART, not the form's
                            ' iMontageauftragsART. The grid is reloaded only if deleteAuftrag
                            ' reports success.
                            If deleteAuftrag(auftrag.ID, auftrag.MontageauftragsART, Me.iHistoryDaten) Then
                                auftrag = Nothing
                                AktualisiereLokaleAufträge()
                            End If
                        End If
                    End If
                End If
        End Select
    End Sub

    'neu: Änderungen Auftragsdetails übertragen
    Private Sub but_AuftragsdetailsSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles but_AuftragsdetailsSpeichern.Click
        ' Saves the client, external order number and subject from the text boxes into the
        ' selected order. Without a selected data row nothing happens.
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            If clsFunctions.updateAuftragDetails(idauftrag,
                                                 Me.tb_AuftrGeber.Text,
                                                 Me.tb_ExtAuftragsnr.Text,
                                                 Me.tb_Betreff.Text,
                                                 Me.iMontageauftragsART, Me.iHistoryDaten) Then
                ' Only a successful update sets the marker and reloads the grid. A failed update
                ' leaves the grid as it was.
                iIDAuftragMarkierung = idauftrag
                AktualisiereLokaleAufträge()
            End If

        End If
    End Sub

    'neu: Auftragsadresse in der Karte anzeigen
    Private Sub but_AdresseKarte_Click(sender As System.Object, e As System.EventArgs) Handles but_AdresseKarte.Click
        ' Opens a map for the selected order. If the browser helper fails to initialise with the
        ' form's settings and connector, nothing is shown.
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            Dim auftrag As cls_Auftrag = getAuftrag(idauftrag, Me.iMontageauftragsART, Me.iHistoryDaten)
            Dim objBrowser As New bnMOBBrowser.clsBrowser
            If objBrowser.init(Me.objSettings, Me.objConnector) Then
                ' A linked address number in llbl_AdrNrGes takes priority; its full address record
                ' is looked up and mapped. If that lookup returns Nothing, no map opens.
                If Me.llbl_AdrNrGes.Text <> "" Then
                    Dim adresse As cls_Adresse = clsFunctions.getAdresse(Me.llbl_AdrNrGes.Text)
                    If Not adresse Is Nothing Then objBrowser.openMap(adresse)
                Else
                    ' Without a linked address, the map is built from the order's own name,
                    ' street, postcode and town. The name is passed twice and the last argument is
                    ' empty.
                    objBrowser.openMap(auftrag.Name, auftrag.Name, auftrag.Strasse, auftrag.PLZ, auftrag.Ort, "")
                End If
            End If
        End If
    End Sub

    'neu: Änderungen Adressdaten übertragen
    Private Sub but_AdresseSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles but_AdresseSpeichern.Click
        ' The same address fields serve two targets, chosen by cb_AdresseArt. Only indexes 0 and 1
        ' are handled; any other index saves nothing.
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            If Me.cb_AdresseArt.SelectedIndex = 0 Then
                ' Index 0 saves the order address, including the three contact fields.
                If clsFunctions.updateAuftragAdresse(idauftrag,
                                                   Me.tb_Name.Text,
                                                   Me.tb_Vorname.Text,
                                                   Me.tb_Zusatz.Text,
                                                   Me.tb_Strasse.Text,
                                                   Me.tb_PLZ.Text,
                                                   Me.tb_Ort.Text,
                                                   Me.tb_Kontakt1.Text,
                                                   Me.tb_Kontakt2.Text,
                                                   Me.tb_Kontakt3.Text,
                                                   Me.iMontageauftragsART, Me.iHistoryDaten) Then
                    iIDAuftragMarkierung = idauftrag
                    AktualisiereLokaleAufträge()
                End If
            ElseIf Me.cb_AdresseArt.SelectedIndex = 1 Then
                ' Index 1 saves the billing address. This call carries no contact fields, so
                ' tb_Kontakt1 to tb_Kontakt3 are not written.
                If clsFunctions.updateAuftragRechAdresse(idauftrag,
                                                       Me.tb_Name.Text,
                                                       Me.tb_Vorname.Text,
                                                       Me.tb_Zusatz.Text,
                                                       Me.tb_Strasse.Text,
                                                       Me.tb_PLZ.Text,
                                                       Me.tb_Ort.Text,
                                                       Me.iMontageauftragsART, Me.iHistoryDaten) Then
                    iIDAuftragMarkierung = idauftrag
                    AktualisiereLokaleAufträge()
                End If
            End If

        End If
    End Sub

    'neu: Anzeige Änderung Auftragsadresse vs. Rechnungsadresse
    Private Sub cb_AdresseArt_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_AdresseArt.SelectedIndexChanged
        ' The handler also fires while the grid is still loading. The guard waits for GridComplete
        ' and at least one data row beyond the header (Rows.Count > 1) before reading RowSel.
        If Me.GridComplete And Me.Grid_LokalAufträge.Rows.Count > 1 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            Dim auftrag As cls_Auftrag = getAuftrag(idauftrag, Me.iMontageauftragsART, Me.iHistoryDaten)
            ' aktAdressdetails gets the new index and the reloaded order, so the shared fields
            ' show either the order address or the billing address.
            aktAdressdetails(Me.cb_AdresseArt.SelectedIndex, auftrag)
        End If

    End Sub

    'neu: Änderungen Termininfos übertragen
    Private Sub but_TerminSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles but_TerminSpeichern.Click
        ' Appointment data is stored in one of two places. If the order is linked to a separate
        ' appointment (TerminId > 0), that record is edited. Otherwise the times are written onto
        ' the order itself.
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            Dim auftrag As cls_Auftrag = getAuftrag(idauftrag, Me.iMontageauftragsART, Me.iHistoryDaten)
            If Not auftrag Is Nothing Then
                If auftrag.TerminId > 0 Then
                    Dim Termin As cls_Termin = clsFunctions.getTermin(auftrag.TerminId)
                    If Not Termin Is Nothing Then
                        ' Both times are taken from the pickers first. If "agreed" is unchecked
                        ' they are replaced by Nothing, which for Date means the default DateTime
                        ' value.
                        Termin.TerminVon = Me.cal_Terminvereinbarung.Value
                        Termin.TerminBis = Me.cal_TerminvereinbarungBis.Value
                        If Me.cb_TerminVereinbart.Checked = False Then
                            Termin.TerminVon = Nothing
                            Termin.TerminBis = Nothing
                        End If
                        ' With "agreed" unchecked, both times are the same default value, so this
                        ' check passes and the cleared times are saved. Example: 10:00 to 09:30 is
                        ' rejected, while equal start and end are allowed.
                        If Termin.TerminVon > Termin.TerminBis Then
                            MessageBox.Show("Der Endzeitpunkt des Termins muss nach dem Anfangszeitpunkt liegen ! Bitte korrigieren Sie Ihre Eingabe.", "Terminzeiten nicht gültig", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                        Termin.Edituser = objSettings.ALVEDORUserID
                        Termin.Editdate = Now
                        ' The status is stored as the combo index in text form ("0" to "5"). With
                        ' no selection (-1) or a higher index, the stored status stays unchanged.
                        If Me.cb_TerminStatus.SelectedIndex > -1 And Me.cb_TerminStatus.SelectedIndex <= 5 Then
                            Termin.Status = Me.cb_TerminStatus.SelectedIndex.ToString
                        End If
                        Termin.Kurzbezeichnung = Me.tb_Termintext.Text
                        Termin.Beschreibung = Me.tb_Terminbeschreibung.Text
                        ' The short text and description are written unconditionally. The grid
                        ' reloads only if updateTermin succeeds.
                        If clsFunctions.updateTermin(Termin) Then
                            iIDAuftragMarkierung = idauftrag
                            AktualisiereLokaleAufträge()
                        End If
                    End If
                Else
                    ' This branch is for orders without a linked appointment record. It uses the
                    ' same empty-on-unchecked and start-before-end rules, then stores the times on
                    ' the order itself.
                    Dim termin_v As Date = Me.cal_Terminvereinbarung.Value
                    Dim termin_b As Date = Me.cal_TerminvereinbarungBis.Value
                    If Me.cb_TerminVereinbart.Checked = False Then
                        termin_v = Nothing
                        termin_b = Nothing
                    End If
                    If termin_v > termin_b Then
                        MessageBox.Show("Der Endzeitpunkt des Termins muss nach dem Anfangszeitpunkt liegen ! Bitte korrigieren Sie Ihre Eingabe.", "Terminzeiten nicht gültig", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    If clsFunctions.updateAuftragTermin(idauftrag, termin_v, termin_b, Me.iMontageauftragsART, Me.iHistoryDaten) Then
                        iIDAuftragMarkierung = idauftrag
                        AktualisiereLokaleAufträge()
                    End If
                End If
            End If
        End If
    End Sub

    'neu: Änderungen Auftragsbemerkung übertragen
    Private Sub but_BemerkungSpeichern_Click(sender As System.Object, e As System.EventArgs) Handles but_BemerkungSpeichern.Click
        ' The remark is first passed to BemerkungOnlineUebernehmen. A False result stops the
        ' handler before anything is saved locally.
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            Dim sBemerkung As String = Me.tb_Bemerkung.Text
            If Not BemerkungOnlineUebernehmen(idauftrag, sBemerkung) Then Exit Sub
            If clsFunctions.updateAuftragBemerkung(idauftrag, sBemerkung, Me.iMontageauftragsART, Me.iHistoryDaten) Then
                iIDAuftragMarkierung = idauftrag
                AktualisiereLokaleAufträge()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirming the traffic-light flag writes False to it for the selected order, then reloads
    ''' the grid on success.
    ''' </summary>
    Private Sub but_AmpelkennzeichenBestätigen_Click(sender As System.Object, e As System.EventArgs) Handles but_AmpelkennzeichenBestätigen.Click
        If Me.Grid_LokalAufträge.RowSel > 0 Then
            Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
            If clsFunctions.updateAuftragAmpelkennzeichen(idauftrag, False, Me.iMontageauftragsART, Me.iHistoryDaten) Then
                iIDAuftragMarkierung = idauftrag
                AktualisiereLokaleAufträge()
            End If
        End If
    End Sub

    Private Sub but_ArbeitBeginnen_Click(sender As System.Object, e As System.EventArgs) Handles but_ArbeitBeginnen.Click
        ' Starts or resumes working time for the selected order. The order's current MOB status
        ' decides which log entry is written and whether the appointment may then be shifted.
        Dim idauftrag_int As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim auftrag As cls_Auftrag = getAuftrag(idauftrag_int, Me.iMontageauftragsART, Me.iHistoryDaten)

        ' When the setting allows only one running time (ArbZtNurEineLaufend = 1), other orders in
        ' the loaded list are checked first. Any other order in status 100, 101 or 102 blocks the
        ' start and is named in the message.
        If Me.objSettings.ArbZtNurEineLaufend = 1 Then
            For Each auftrag_alt As cls_Auftrag In Me.objListAufträge
                If auftrag_alt.ID <> idauftrag_int Then
                    If auftrag_alt.MOBStatus = 100 Or auftrag_alt.MOBStatus = 101 Or auftrag_alt.MOBStatus = 102 Then
                        MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag mit laufender Zeit existiert (" & auftrag_alt.Montageauftragsnummer & ")" & vbCrLf & "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.", "Zeit eines anderen Auftrages läuft noch", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If
            Next

            ' A second check asks getAuftraege with these fixed arguments for daily-report orders.
            ' If the list is not empty, the start is refused; the message lists number and process
            ' number of every entry except the selected order.
            Dim tagesbericht As List(Of cls_Auftrag) = clsFunctions.getAuftraege(3, 100, -1, "", 0)
            If tagesbericht.Count > 0 Then
                Dim tagesbericht_nr As String = ""
                For Each auftrag_alt As cls_Auftrag In tagesbericht
                    If auftrag_alt.ID <> idauftrag_int Then tagesbericht_nr &= auftrag_alt.Montageauftragsnummer & " / " & auftrag_alt.VorgangsNr & " "
                Next
                MessageBox.Show("Sie können die Zeit bei diesem Auftrag aktuell nicht starten, da noch ein anderer Auftrag (Tagesbericht) mit laufender Zeit existiert (" & tagesbericht_nr & ")" & vbCrLf & "Es wurde via Einstellung im Hauptsystem untersagt, das die Zeit bei 2 Aufträgen parallel läuft.", "Zeit eines anderen Auftrages läuft noch", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' startatt controls whether the appointment may be moved to the actual start time. Only
        ' the branches below can set it to True.
        Dim startatt As Boolean = False
        Select Case auftrag.MOBStatus
            Case 0 'Auftragserstellung auf MOB
                'MOB-Status auf 100 setzen
                If insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Beginn, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "") Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag_int, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    clsFunctions.insertAuftragAZtAutoLog(auftragLog, Me.objSettings.ALVEDORMonteurPersonalNr, Me.objSettings.ALVEDORMonteurName, getLohnartDefault(Me.objSettings, Nothing, False).LohnartID, Me.objSettings.ALVEDORUserID, Me.objSettings, 1, "(AZt.) ", 0, 0, Me.objSettings.ArbZtKoArtDefault, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    startatt = True
                End If
            Case 200 'DLK aktiviert
                'MOB-Status auf 100 setzen
                If insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Fortsetzen, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "") Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag_int, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    clsFunctions.insertAuftragAZtAutoLog(auftragLog, Me.objSettings.ALVEDORMonteurPersonalNr, Me.objSettings.ALVEDORMonteurName, getLohnartDefault(Me.objSettings, Nothing, False).LohnartID, Me.objSettings.ALVEDORUserID, Me.objSettings, 1, "(AZt.) ", 0, 0, Me.objSettings.ArbZtKoArtDefault, auftrag.MontageauftragsART, Me.iHistoryDaten)
                End If
            Case 300 'Bericht gestartet
                ' Status 300 logs a normal start plus working-time entry but, like 200, never
                ' offers to adjust the appointment.
                If insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Beginn, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "") Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag_int, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    clsFunctions.insertAuftragAZtAutoLog(auftragLog, Me.objSettings.ALVEDORMonteurPersonalNr, Me.objSettings.ALVEDORMonteurName, getLohnartDefault(Me.objSettings, Nothing, False).LohnartID, Me.objSettings.ALVEDORUserID, Me.objSettings, 1, "(AZt.) ", 0, 0, Me.objSettings.ArbZtKoArtDefault, auftrag.MontageauftragsART, Me.iHistoryDaten)
                End If
            Case 301  'Abfahrt eingetragen
                If insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Beginn, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "") Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag_int, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    clsFunctions.insertAuftragAZtAutoLog(auftragLog, Me.objSettings.ALVEDORMonteurPersonalNr, Me.objSettings.ALVEDORMonteurName, getLohnartDefault(Me.objSettings, Nothing, False).LohnartID, Me.objSettings.ALVEDORUserID, Me.objSettings, 1, "(AZt.) ", 0, 0, Me.objSettings.ArbZtKoArtDefault, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    ' From status 301 the appointment may only be adjusted when
                    ' Zeit1Terminanpassung is 0.
                    If Me.objSettings.Zeit1Terminanpassung = 0 Then startatt = True
                End If
            Case 302 'Arbeit vor Ort gestartet
                If insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Beginn, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "") Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag_int, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    clsFunctions.insertAuftragAZtAutoLog(auftragLog, Me.objSettings.ALVEDORMonteurPersonalNr, Me.objSettings.ALVEDORMonteurName, getLohnartDefault(Me.objSettings, Nothing, False).LohnartID, Me.objSettings.ALVEDORUserID, Me.objSettings, 1, "(AZt.) ", 0, 0, Me.objSettings.ArbZtKoArtDefault, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    ' From status 302 the same depends on Zeit2Terminanpassung being 0.
                    If Me.objSettings.Zeit2Terminanpassung = 0 Then startatt = True
                End If
            Case Else
                ' Any other status writes no log at all. The handler still marks the order and
                ' refreshes below.
                startatt = False
        End Select

        If startatt Then
            Dim TerminAnpassen As Boolean = False
            ' AllgTerminDurchAZtAktionAnpassen: 0 never adjusts, 1 asks the user (Yes is the
            ' default button), 2 adjusts without asking.
            Select Case Me.objSettings.AllgTerminDurchAZtAktionAnpassen
                Case 0
                Case 1
                    Dim ask As DialogResult = Windows.Forms.MessageBox.Show("Der Termin-Anfangszeitpunkt kann nun mit dem Beginn der Arbeitszeit gleichgesetzt werden. Wollen Sie dies nun dürchführen ?", "Termin anpassen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If ask = Windows.Forms.DialogResult.Yes Then TerminAnpassen = True
                Case 2
                    TerminAnpassen = True
            End Select
            If TerminAnpassen Then
                If auftrag.TerminId > 0 Then
                    Dim termin As cls_Termin = clsFunctions.getTermin(auftrag.TerminId)
                    If Not termin Is Nothing Then
                        ' The appointment keeps its length and moves its start to now. Example: a
                        ' 09:00 to 11:00 appointment started at 10:15 becomes 10:15 to 12:15.
                        Dim dauer As TimeSpan = termin.TerminBis - termin.TerminVon

                        termin.TerminVon = Now
                        termin.TerminBis = termin.TerminVon + dauer

                        ' If the stored end was before the start, the length is negative. The end
                        ' is then pulled up to the new start, so the appointment is never
                        ' inverted.
                        If termin.TerminVon > termin.TerminBis Then termin.TerminBis = termin.TerminVon

                        ' Status "2" marks the linked appointment as in progress. The result of
                        ' updateTermin is not checked; the refresh below runs either way.
                        termin.Status = "2" 'in Arbeit
                        termin.Editdate = Now
                        termin.Edituser = objSettings.ALVEDORUserID

                        clsFunctions.updateTermin(termin)
                    End If
                ElseIf auftrag.TerminId = -1 Then
                    ' TerminId = -1 means the times live on the order (Termin and TerminBis). They
                    ' are shifted to start now with the same length and clamped the same way. A
                    ' TerminId of 0 falls through without any adjustment.
                    Dim dauer As TimeSpan = auftrag.TerminBis - auftrag.Termin
                    Dim termin_v As Date = Now
                    Dim termin_b As Date = termin_v + dauer
                    If termin_v > termin_b Then termin_b = termin_v

                    clsFunctions.updateAuftragTermin(auftrag.ID, termin_v, termin_b, Me.iMontageauftragsART, Me.iHistoryDaten)
                End If
            End If
        End If

        ' Marking and refreshing run on every path that reaches the end, including statuses that
        ' wrote nothing.
        iIDAuftragMarkierung = auftrag.ID

        AktualisiereLokaleAufträge()

    End Sub

    Private Sub but_ArbeitPausieren_Click(sender As System.Object, e As System.EventArgs) Handles but_ArbeitPausieren.Click
        ' runpaused begins as True but is overwritten by each log write, so it reflects whether
        ' the last write succeeded.
        Dim runpaused As Boolean = True
        Dim idauftrag As Integer = Integer.Parse(Me.Grid_LokalAufträge.GetData(Me.Grid_LokalAufträge.RowSel, "ID").ToString)
        Dim auftrag As cls_Auftrag = getAuftrag(idauftrag, Me.iMontageauftragsART, Me.iHistoryDaten)

        ' Only status 100 can be paused; any other status skips straight to the marker and refresh
        ' below.
        Select Case auftrag.MOBStatus
            Case 100
                'MOB-Status auf 101 setzen 
                runpaused = insertAuftragLog(auftrag.ID, clsFunctions.MontAuftragLogArt.AuftragArbeit_Pause, auftrag.MOBStatus, objSettings.ALVEDORUserID, True, auftrag.MontageauftragsART, Me.iHistoryDaten, "", "")
                If runpaused Then
                    Dim auftragLog As cls_AuftragLog = clsFunctions.getAuftragLogLetzter(idauftrag, auftrag.MontageauftragsART, Me.iHistoryDaten)
                    runpaused = clsFunctions.updateAuftragAZtAutoLog(auftragLog, auftrag.MontageauftragsART, Me.iHistoryDaten)
                End If

                ' The appointment prompt is skipped when either of the two log writes above failed.
                If Not runpaused Then Exit Select
                Dim TerminAnpassen As Boolean = False
                ' Uses the same 0/1/2 setting as starting work, but here it only changes the
                ' appointment's status and leaves its times alone.
                Select Case Me.objSettings.AllgTerminDurchAZtAktionAnpassen
                    Case 0
                    Case 1
                        Dim ask As DialogResult = Windows.Forms.MessageBox.Show("Der Termin-Status kann ebenfalls auf 'unterbrochen' gesetzt werden. Wollen Sie dies nun dürchführen ?", "Termin anpassen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If ask = Windows.Forms.DialogResult.Yes Then TerminAnpassen = True
                    Case 2
                        TerminAnpassen = True
                End Select

                If TerminAnpassen Then
                    ' Only a linked appointment record (TerminId > 0) is updated. Orders that keep
                    ' their times on the order itself get no status change on pause.
                    If auftrag.TerminId > 0 Then
                        Dim termin As cls_Termin = clsFunctions.getTermin(auftrag.TerminId)
                        If Not termin Is Nothing Then

                            ' Status "3" marks the appointment as interrupted; the edit user and
                            ' date are stamped before saving.
                            termin.Status = "3" 'unterbrochen
                            termin.Editdate = Now
                            termin.Edituser = objSettings.ALVEDORUserID

                            clsFunctions.updateTermin(termin)
                        End If
                    End If
                End If
        End Select

        ' The refresh runs even when the pause was not written, so the grid always shows the
        ' order's current state after the click.
        iIDAuftragMarkierung = auftrag.ID

        AktualisiereLokaleAufträge()

    End Sub
End Class
