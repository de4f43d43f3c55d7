' Lets the user swap which maintenance installation the open order is linked to, in a classic
' handler and a V2 handler, and switches the child control shown on the Sonstiges tab. Both swap
' handlers follow the same path. They check write rights for orders whose number does not start
' with "~" and create myClsWartung on first use. They load the local installation and order
' records, refuse system-generated orders, and show the selection dialog, then read its outcome
' from fields on myClsWartung. On success they write online for non-"~" orders, then update the
' appointment, the order's own fields, the montage journal and the log, and redraw the display.
' The tab buttons share one rule: Panel_Sonstiges holds one child control at a time, and every
' other child control is disposed and set to Nothing.
Imports C1.Win.C1FlexGrid

Imports ALVEDOR.MOB

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports ALVEDOR.MOB.bnMOBTermineOnline
Imports ALVEDOR.MOB.bnMOBMontJournOnline

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Handles the swap request from the classic maintenance control. It exits early at each of
    ''' these points: missing rights, a system-generated order, the same installation chosen again,
    ''' or a failed online update.
    ''' </summary>
    Private Sub On_Wartungsanlage_Anlagedaten_TauschAnlagenverknuepfung(ByVal sender As Object, ByVal e As EventArgs) Handles myCtrlWartung.Anlagedaten_TauschAnlagenverknuepfung


        ' Is False for order numbers starting with "~" and True otherwise. It is only passed on to
        ' the selection dialog.
        Dim bAuftragInWorkBefindlich As Boolean = False

        If myAuftrag.Montageauftragsnummer.StartsWith("~") Then
            bAuftragInWorkBefindlich = False
        Else
            bAuftragInWorkBefindlich = True

            ' Only non-"~" orders are checked here, because only they are written online below. A
            ' right level of 0 or 1 aborts before anything is loaded or shown.
            If objSettings.GetRight(clsSettings.BenutzerRecht.Auftragsverwaltung_Wartungsaufträge) < 2 Then

                MessageBox.Show("Ihnen fehlt das Online-'Schreibrecht' auf die Auftragsverwaltung [Bereich Wartungsaufträge]. Somit ist leider kein Tausch der verknüpften Anlage möglich. Bitte kontaktieren Sie Ihren Innendienst, damit der Ihnen ggf. das Schreibrecht hierzu einrichtet.", "Fehlendes Recht", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If


        End If


        ' myClsWartung is a form field shared by both swap handlers and by the redraw at the end.
        ' It is created and initialised with the settings and connector only once, on first use.
        If myClsWartung Is Nothing Then
            myClsWartung = New clsWartungOnline()
            myClsWartung.init(objSettings, objConnector)
        End If

        If Not myClsWartung Is Nothing Then


            ' The installation may come back as Nothing when the order has no link yet. The start
            ' address for the dialog then falls back to the order's own address AdrNrGes.
            Dim myWartungsanlage As cls_Wartungsanlage = getWartungsanlage(myAuftrag.WAnlagenNr)
            Dim myWAuftrag As cls_WartungAuftrag = getWartAuftrag(myAuftrag.VorgangsNr)

            Dim sStartAdresse As String = ""
            If myWartungsanlage Is Nothing Then
                sStartAdresse = myAuftrag.AdrNrGes
            Else
                sStartAdresse = myWartungsanlage.AnlagenAdr
            End If

            ' Checked before the dialog is shown, so a system-generated order (AngelegtMK = 1)
            ' leaves every record untouched.
            If myWAuftrag.AngelegtMK = 1 Then
                ' Für Wartungs-Aufträge aus dem System heraus darf eben gar nicht adhoc ausgewählt werden ..

                MessageBox.Show("Bei diesem Auftrag handelt es sich um einen WARTUNGS-Auftrag (automatisch aus dem System erzeugt). Bei dieser Art Aufträge ist ein Tausch der Anlagenadresse unmöglich.", "Wartungs-Auftrag !!!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If

            ' The outcome is read right after this call from
            ' bFrmWartungsanlagenAuswahl_Uebernommen and the event-args field of myClsWartung. If
            ' either says nothing was taken over, the handler ends without changes.
            myClsWartung.ShowWartungsanlagenAuswahl(Nothing, True, sStartAdresse, bAuftragInWorkBefindlich)

            If myClsWartung.bFrmWartungsanlagenAuswahl_Uebernommen Then
                If Not myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs Is Nothing Then

                    ' Only possible when an installation was already linked. Picking the same
                    ' number again ends the handler before any write.
                    If Not myWartungsanlage Is Nothing AndAlso myWartungsanlage.AnlagenNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr Then
                        MessageBox.Show("Die übernommene Anlage stimmt mit der vorher bereits verknüpften Anlage überein - es sind keine Änderungen notwendig.", "Anlagenbezug nicht verändert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If


                    ' For "~" orders this branch is deliberately empty. It skips both the online
                    ' write and the local delete/insert, but execution still falls through to the
                    ' appointment and order updates below.
                    If myAuftrag.Montageauftragsnummer.StartsWith("~") Then
                        ' Bei Aufträgen in Work sollen NICHT die Online-Daten verändert werden (würde ja wieder mit dem Vollupdate vom Start überschrieben/zurückgesetzt werden)
                        '   => die werden nach dem Sync automatisch verknüpft (aufgrund der Wartungsvertragsnummer

                    Else
                        ' The online update runs first. If it returns False, the handler exits
                        ' before any local record, appointment or log entry is changed.
                        If Not myClsWartung.WartungsauftragUpdateAnlagenBezugOnline(myWAuftrag.AuftragsNr, myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr, False, Me) Then
                            MessageBox.Show("Der Tausch des Anlagenbezugs wird aufgrund eines Problems beim Online-Zugriff abgebrochen.", "Update online nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        Else
                            ' ... aber auch die lokalen Daten entsprechend anpassen:

                            myWAuftrag.AnlagenNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr

                            ' The local maintenance order is replaced rather than edited: it is
                            ' deleted by AuftragsNr and re-inserted with the new AnlagenNr. The
                            ' insert happens only when the delete returned True.
                            If Not clsFunctions.deleteWartAuftrag(myWAuftrag.AuftragsNr) Then
                                ' er wird ja grad angezeigt ... also sollte das noch funktionieren
                            Else
                                clsFunctions.insertWartAuftrag(myWAuftrag)
                            End If

                        End If
                    End If

                    ' Runs only when an appointment is linked (TerminId > 0). TypNr receives the
                    ' installation number and Adresse the installation address. The online
                    ' update's return value is not checked before the local updateTermin.
                    If myAuftrag.TerminId > 0 Then
                        Dim myTermin As cls_Termin = getTermin(myAuftrag.TerminId)
                        myTermin.TypNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr
                        myTermin.Adresse = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe
                        myTermin.Editdate = Date.Now
                        myTermin.Edituser = objSettings.ALVEDORUserID
                        Dim myTerminOnline As New clsTermineOnline()
                        myTerminOnline.init(objSettings, objConnector)
                        myTerminOnline.updateTerminKopfdatenOnline(myTermin, False, Me)

                        updateTermin(myTermin)

                    End If

                    ' The in-memory order is updated first, because the three persistence calls
                    ' and the montage journal below read their values from myAuftrag.
                    myAuftrag.WAnlagenNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr

                    If Not myAuftrag.AdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe Then
                        ' Wenn sich die Anlagenadresse gegenüber der alten verknüpften Anlage geändert hat, dies als neue Anlagenadresse übernehmen
                        ' (andernfalls wurde die gleiche Auftragsadresse nur für eine andere Anlage wirksam - z.B. eine andere skyndrom je Gebäude und nur 1 Auftragsadresse):
                        myAuftrag.AdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe
                    End If

                    If Not myAuftrag.RechAdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.RechnungsAdressuebergae Then
                        ' Wenn sich die Rechn.-adresse gegenüber der alten verknüpften Anlage geändert hat, dies als neue Anlagenadresse übernehmen
                        ' (andernfalls könnte man die anstehende Frage "ob die Rechn.-adresse angepasst werden soll" nicht mit NEIN beantworten.)
                        myAuftrag.RechAdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.RechnungsAdressuebergae
                    End If

                    ' Writes number, address and invoice address to the local store, each tagged
                    ' with the order type and iHistoryDaten. All three run even when the addresses
                    ' were left unchanged.
                    updateAuftragWAnlagenNr(myAuftrag.ID, myAuftrag.WAnlagenNr, myAuftrag.MontageauftragsART, iHistoryDaten)
                    updateAuftragAdresse(myAuftrag.ID, myAuftrag.AdrNrGes, myAuftrag.MontageauftragsART, iHistoryDaten)
                    updateAuftragRechAdresse(myAuftrag.ID, myAuftrag.RechAdrNrGes, myAuftrag.MontageauftragsART, iHistoryDaten)

                    ' Only orders with a montage journal entry (MontJournID > 0) are pushed. This
                    ' runs after myAuftrag holds the new number and addresses, since the whole
                    ' object is handed over.
                    If myAuftrag.MontJournID > 0 Then
                        Dim myMontJournOnline As New clsMontJournOnline()
                        myMontJournOnline.initForm(Me)
                        myMontJournOnline.init(objSettings, objConnector)
                        myMontJournOnline.UpdateMontageauftragKopfdaten(False, myAuftrag)

                    End If

                    ' Logs the swap with the order's current MOBStatus and the acting user, after
                    ' all data writes have completed.
                    insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Anlagenwechsel_Wartungsanlage, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")

                    ' Refreshes the header first. The installation area is then redrawn only if
                    ' the classic control exists, using the newly chosen number.
                    AktualisiereKopfdatenAnzeige()

                    ' und den Anlagenbezugsbereich neu einzeichnen:
                    If Not myCtrlWartung Is Nothing Then myClsWartung.initOrUpdateCtrlWartung(myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr, myAuftrag.Montageauftragsnummer)


                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' V2 counterpart of the classic handler. It uses W2 installations and Regieauftrag records,
    ''' checks Herkunft instead of AngelegtMK, can pre-filter the dialog by group, and additionally
    ''' stores the installation type (Anlagenart) everywhere the number is stored.
    ''' </summary>
    Private Sub On_WartungsanlageV2_Anlagedaten_TauschAnlagenverknuepfung(ByVal sender As Object, ByVal e As EventArgs) Handles myCtrlWartungV2.Anlagedaten_TauschAnlagenverknuepfung

        Dim bAuftragInWorkBefindlich As Boolean = False
        ' Stays empty unless an already linked installation supplies a group. It is passed
        ' unchanged to the V2 selection dialog.
        Dim sInitialerGruppenfilter As String = ""

        If myAuftrag.Montageauftragsnummer.StartsWith("~") Then
            bAuftragInWorkBefindlich = False
        Else
            bAuftragInWorkBefindlich = True

            If objSettings.GetRight(clsSettings.BenutzerRecht.Auftragsverwaltung_Wartungsaufträge) < 2 Then

                MessageBox.Show("Ihnen fehlt das Online-'Schreibrecht' auf die Auftragsverwaltung [Bereich Wartungsaufträge]. Somit ist leider kein Tausch der verknüpften Anlage möglich. Bitte kontaktieren Sie Ihren Innendienst, damit der Ihnen ggf. das Schreibrecht hierzu einrichtet.", "Fehlendes Recht", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If


        End If


        If myClsWartung Is Nothing Then
            myClsWartung = New clsWartungOnline()
            myClsWartung.init(objSettings, objConnector)
        End If

        If Not myClsWartung Is Nothing Then


            ' Unlike the classic variant, the lookup also needs the order's Anlagenart to find the
            ' installation.
            Dim myWartungsanlage As cls_W2Anlage = getW2Anlage(myAuftrag.WAnlagenNr, myAuftrag.Anlagenart)
            Dim myWAuftrag As cls_Regieauftrag = getRegieauftrag(myAuftrag.VorgangsNr)

            Dim sStartAdresse As String = ""
            If myWartungsanlage Is Nothing Then
                sStartAdresse = myAuftrag.AdrNrGes
            Else
                sStartAdresse = myWartungsanlage.AdresseAnlage
            End If

            ' Herkunft = 1 blocks the swap just as AngelegtMK = 1 does in the classic handler. The
            ' ElseIf below is reached only for other origins.
            If myWAuftrag.Herkunft = 1 Then
                ' Für Wartungs-Aufträge aus dem System heraus darf eben gar nicht adhoc ausgewählt werden ..

                MessageBox.Show("Bei diesem Auftrag handelt es sich um einen WARTUNGS-Auftrag (automatisch aus dem System erzeugt). Bei dieser Art Aufträge ist ein Tausch der Anlagenverknüpfung/Adresse unmöglich.", "Wartungs-Auftrag !!!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub

            ElseIf Not myWartungsanlage Is Nothing Then

                ' In aller Regel ist die Soll-Anlage/-Gruppe schon verknüpft, sodass es sich anbietet, die Auswahl als Adhoc-Liste der darin enthaltenen Objekte zu zeigen:

                If myWartungsanlage._AnlagenArt = 1 Then

                    ' Wenn wir innerhalb einer verknüpften Gruppenanlage sind, dann nur die Dinger darin anbieten:
                    ' Wird oFrmWartungsanlagenAuswahlAdhocV2_Showing automatisch entsprechend vorbefüllt im Auswahlfenster ihre Anlagennummer

                    sInitialerGruppenfilter = myWartungsanlage.AnlagenNr

                ElseIf myWartungsanlage._AnlagenArt = 2 Then

                    ' Wenn wir ein "Einzelding" innerhalb einer verknüpften Gruppenanlage verknüpft haben, dann die anderen Inhalte dank Gruppenfilter der gleichen Gruppe anbieten:
                    ' Wird oFrmWartungsanlagenAuswahlAdhocV2_Showing automatisch entsprechend vorbefüllt im Auswahlfenster deren Gruppennummer

                    If Not myWartungsanlage.fkGruppenanlage = "" Then
                        ' Only a non-empty group key is used, so a single item without a group
                        ' leaves the dialog unfiltered.
                        sInitialerGruppenfilter = myWartungsanlage.fkGruppenanlage
                    End If
                End If

            End If

            ' The group filter is set by type. With _AnlagenArt 1 (a group) the filter is the
            ' installation's own AnlagenNr. With 2 (an item) it is its fkGruppenanlage. Any other
            ' type, or no linked installation, leaves the filter as "".
            myClsWartung.ShowWartungsanlagenV2Auswahl(Nothing, True, sStartAdresse, bAuftragInWorkBefindlich, sInitialerGruppenfilter)


            If myClsWartung.bFrmWartungsanlagenAuswahl_Uebernommen Then
                If Not myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs Is Nothing Then

                    If Not myWartungsanlage Is Nothing AndAlso myWartungsanlage.AnlagenNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr Then
                        MessageBox.Show("Die übernommene Anlage stimmt mit der vorher bereits verknüpften Anlage überein - es sind keine Änderungen notwendig.", "Anlagenbezug nicht verändert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If


                    If myAuftrag.Montageauftragsnummer.StartsWith("~") Then
                        ' Bei Aufträgen in Work sollen NICHT die Online-Daten verändert werden (würde ja wieder mit dem Vollupdate vom Start überschrieben/zurückgesetzt werden)
                        '   => die werden nach dem Sync automatisch verknüpft (aufgrund der Wartungsvertragsnummer

                    Else
                        ' The online update is keyed by ProjNr and sends both the new number and
                        ' the new installation type. On failure nothing local is touched.
                        If Not myClsWartung.W2AuftragUpdateAnlagenBezugOnline(myWAuftrag.ProjNr, myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr, myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenArt, False, Me) Then
                            MessageBox.Show("Der Tausch des Anlagenbezugs wird aufgrund eines Problems beim Online-Zugriff abgebrochen.", "Update online nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        Else
                            ' ... aber auch die lokalen Daten entsprechend anpassen:

                            myWAuftrag.AnlagenNummer = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr
                            ' Number and type are both copied before the record is deleted and
                            ' re-inserted by ProjNr. This keeps the local Regieauftrag matching
                            ' what was written online.
                            myWAuftrag.Anlagenart = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenArt

                            If Not clsFunctions.deleteW2Auftrag(myWAuftrag.ProjNr) Then
                                ' er wird ja grad angezeigt ... also sollte das noch funktionieren
                            Else
                                clsFunctions.insertRegieauftrag(myWAuftrag)
                            End If

                        End If
                    End If

                    If myAuftrag.TerminId > 0 Then
                        Dim myTermin As cls_Termin = getTermin(myAuftrag.TerminId)
                        myTermin.TypNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr
                        myTermin.Adresse = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe
                        myTermin.Editdate = Date.Now
                        myTermin.Edituser = objSettings.ALVEDORUserID
                        Dim myTerminOnline As New clsTermineOnline()
                        myTerminOnline.init(objSettings, objConnector)
                        myTerminOnline.updateTerminKopfdatenOnline(myTermin, False, Me)

                        updateTermin(myTermin)

                    End If

                    myAuftrag.WAnlagenNr = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr
                    ' The type is kept next to the number on the order and persisted separately by
                    ' updateAuftragWAnlagenArt below.
                    myAuftrag.Anlagenart = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenArt

                    If Not myAuftrag.AdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe Then
                        ' Wenn sich die Anlagenadresse gegenüber der alten verknüpften Anlage geändert hat, dies als neue Anlagenadresse übernehmen
                        ' (andernfalls wurde die gleiche Auftragsadresse nur für eine andere Anlage wirksam - z.B. eine andere skyndrom je Gebäude und nur 1 Auftragsadresse):
                        myAuftrag.AdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenAdressuebergabe
                    End If

                    If Not myAuftrag.RechAdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.RechnungsAdressuebergae Then
                        ' Wenn sich die Rechn.-adresse gegenüber der alten verknüpften Anlage geändert hat, dies als neue Anlagenadresse übernehmen
                        ' (andernfalls könnte man die anstehende Frage "ob die Rechn.-adresse angepasst werden soll" nicht mit NEIN beantworten.)
                        myAuftrag.RechAdrNrGes = myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.RechnungsAdressuebergae
                    End If

                    updateAuftragWAnlagenNr(myAuftrag.ID, myAuftrag.WAnlagenNr, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' The extra type write keeps the stored Anlagenart in step with WAnlagenNr.
                    ' Without it, a later lookup by number and type (as in getW2Anlage above)
                    ' would use the old type.
                    updateAuftragWAnlagenArt(myAuftrag.ID, myAuftrag.Anlagenart, myAuftrag.MontageauftragsART, iHistoryDaten)
                    updateAuftragAdresse(myAuftrag.ID, myAuftrag.AdrNrGes, myAuftrag.MontageauftragsART, iHistoryDaten)
                    updateAuftragRechAdresse(myAuftrag.ID, myAuftrag.RechAdrNrGes, myAuftrag.MontageauftragsART, iHistoryDaten)

                    If myAuftrag.MontJournID > 0 Then
                        Dim myMontJournOnline As New clsMontJournOnline()
                        myMontJournOnline.initForm(Me)
                        myMontJournOnline.init(objSettings, objConnector)
                        ' Uses the V2 header update, which receives the fully updated myAuftrag,
                        ' including Anlagenart.
                        myMontJournOnline.UpdateMontageauftragKopfdatenV2(False, myAuftrag)

                    End If

                    insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Anlagenwechsel_Wartungsanlage, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")

                    AktualisiereKopfdatenAnzeige()

                    ' und den Anlagenbezugsbereich neu einzeichnen:
                    If Not myCtrlWartungV2 Is Nothing Then myClsWartung.initOrUpdateCtrlWartung2(myClsWartung.oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs.AnlagenNr, myAuftrag.Montageauftragsnummer)


                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds the Sonstiges tab's default view: the executed-work control, docked to fill the
    ''' panel, with its button highlighted. Later switches go through the button handlers below.
    ''' </summary>
    Private Sub initialisiereSonstigeTabEinmalig()

        ' ACHTUNG !!!!
        ' hier nur die Dinge initialisieren, die sich NICHT auf einen bestimmten Auftrag beziehen (dh. reine "Applikations-"Initialisierungen bzw.
        '  auch ohne Auftragsbezug nutzbare)
        ' Auftrags- bzw. Vorgangsbezogene Initialisierungen gehören unten in AktualisiereSonstigeTab!!!!!

        Panel_Sonstiges.Controls.Clear()

        myAuftragAusgefuehrteArbeiten = New ctrlAuftragAusgefuehrteArbeiten()
        Panel_Sonstiges.Controls.Add(myAuftragAusgefuehrteArbeiten)
        myAuftragAusgefuehrteArbeiten.Dock = DockStyle.Fill

        ' Init is called after the control is added and docked, the same order every tab button
        ' handler uses.
        myAuftragAusgefuehrteArbeiten.Init(objSettings, objConnector, myAuftrag, iHistoryDaten)


        but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

        ' Status 400 or 410 triggers the lock. The status is checked here only, at first
        ' initialisation of the tab.
        If myAuftrag.MOBStatus = 400 Or myAuftrag.MOBStatus = 410 Then
            ' Wenn der Auftrag initial bereits auf einem Status größergleich ABSCHLUSS steht (vrsl. ist das ein History-Auftrag),
            ' dann sperren wir alles mit entsprechenden "Isbearbeitbar??"-Funktionen, sodass nix mehr verändert werden kann
            AktualisiereAbschlussBearbeitungssperre()
        End If

        ' Set last, after the control exists and any lock has been applied.
        bTabSonstigeInitialisiert = True

    End Sub

    ''' <summary>
    ''' Shows the executed-work control. Every tab button repeats this pattern: clear the panel,
    ''' dispose all six possible child controls, recreate only the chosen one, add, dock, Init, then
    ''' recolour the buttons.
    ''' </summary>
    Private Sub but_Sonstiges_Arbeiten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_Sonstiges_Arbeiten.Click

        ' Clearing only detaches the current control from the panel. The explicit Dispose calls
        ' below release it.
        Panel_Sonstiges.Controls.Clear()

        ' The old executed-work control is disposed before a fresh one is built, so each click
        ' starts from a newly initialised control for the current order.
        If Not myAuftragAusgefuehrteArbeiten Is Nothing Then myAuftragAusgefuehrteArbeiten.Dispose()
        myAuftragAusgefuehrteArbeiten = New ctrlAuftragAusgefuehrteArbeiten()
        If Not myAuftragImageGallery Is Nothing Then myAuftragImageGallery.Dispose() : myAuftragImageGallery = Nothing
        ' Notepad and Vorgangsbrowser get DisposeItems before Dispose. The other child controls
        ' are only disposed. All are set to Nothing, so later checks see them as absent.
        If Not myAuftragNotepad Is Nothing Then myAuftragNotepad.DisposeItems() : myAuftragNotepad.Dispose() : myAuftragNotepad = Nothing
        If Not myAuftragAttachments Is Nothing Then myAuftragAttachments.Dispose() : myAuftragAttachments = Nothing
        If Not myAuftragVorgangsbrowser Is Nothing Then myAuftragVorgangsbrowser.DisposeItems() : myAuftragVorgangsbrowser.Dispose() : myAuftragVorgangsbrowser = Nothing
        If Not myAuftragPinnwand Is Nothing Then myAuftragPinnwand.Dispose() : myAuftragPinnwand = Nothing

        Panel_Sonstiges.Controls.Add(myAuftragAusgefuehrteArbeiten)
        myAuftragAusgefuehrteArbeiten.Dock = DockStyle.Fill

        myAuftragAusgefuehrteArbeiten.Init(objSettings, objConnector, myAuftrag, iHistoryDaten)

        ' The active button gets Moccasin in both its normal and selected styles. The other five
        ' are reset to Nothing, so exactly one button appears highlighted.
        but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Nothing

    End Sub


    ''' <summary>
    ''' Shows the image gallery, following the same dispose, recreate, add, dock and Init sequence
    ''' as the other tab buttons.
    ''' </summary>
    Private Sub but_Sonstiges_ImageGallery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_Sonstiges_ImageGallery.Click

        Panel_Sonstiges.Controls.Clear()

        If Not myAuftragAusgefuehrteArbeiten Is Nothing Then myAuftragAusgefuehrteArbeiten.Dispose() : myAuftragAusgefuehrteArbeiten = Nothing
        If Not myAuftragImageGallery Is Nothing Then myAuftragImageGallery.Dispose()
        ' The BildAufnahmeStarten handler below is attached through a Handles clause. Assigning a
        ' new instance to this field therefore rewires the event to the new gallery automatically.
        myAuftragImageGallery = New bnMOBImageGallery.ctrlImageGallery()
        If Not myAuftragNotepad Is Nothing Then myAuftragNotepad.DisposeItems() : myAuftragNotepad.Dispose() : myAuftragNotepad = Nothing
        If Not myAuftragAttachments Is Nothing Then myAuftragAttachments.Dispose() : myAuftragAttachments = Nothing
        If Not myAuftragVorgangsbrowser Is Nothing Then myAuftragVorgangsbrowser.DisposeItems() : myAuftragVorgangsbrowser.Dispose() : myAuftragVorgangsbrowser = Nothing
        If Not myAuftragPinnwand Is Nothing Then myAuftragPinnwand.Dispose() : myAuftragPinnwand = Nothing

        Panel_Sonstiges.Controls.Add(myAuftragImageGallery)
        myAuftragImageGallery.Dock = DockStyle.Fill

        myAuftragImageGallery.Init(objSettings, objConnector, myAuftrag, iHistoryDaten)

        but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Nothing

    End Sub

    ''' <summary>
    ''' Opens the photo capture form for the gallery. The bitmap handler is attached only for the
    ''' duration of ShowDialog and removed before the Using block disposes the form.
    ''' </summary>
    Private Sub On_ImageGallery_BildAufnahmeStarten() Handles myAuftragImageGallery.BildAufnahmeStarten

        Using oFrmPhotoCapture As New frmPhotoCapture(objSettings, objConnector, 1)

            AddHandler oFrmPhotoCapture.BildAufgenommenBitmap, AddressOf OnBildAufgenommen
            oFrmPhotoCapture.ShowDialog()
            RemoveHandler oFrmPhotoCapture.BildAufgenommenBitmap, AddressOf OnBildAufgenommen


        End Using

    End Sub

    ''' <summary>
    ''' Receives each bitmap captured by the photo form and saves it through the current gallery. If
    ''' the gallery was replaced by another tab (field set to Nothing) or the bitmap is Nothing, a
    ''' message is shown instead.
    ''' </summary>
    Private Sub OnBildAufgenommen(ByVal myBmp As System.Drawing.Bitmap)

        If Not myAuftragImageGallery Is Nothing And Not myBmp Is Nothing Then

            myAuftragImageGallery.saveBitmapExt(myBmp)

        Else
            MessageBox.Show("Bildverarbeitung leider nicht möglich: BMP nicht definiert", "Bildverarbeitung nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Shows the notepad. Its previous instance gets DisposeItems and Dispose before being
    ''' replaced, matching how the other handlers release it.
    ''' </summary>
    Private Sub but_Sonstiges_Notepad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_Sonstiges_Notepad.Click

        Panel_Sonstiges.Controls.Clear()

        If Not myAuftragAusgefuehrteArbeiten Is Nothing Then myAuftragAusgefuehrteArbeiten.Dispose() : myAuftragAusgefuehrteArbeiten = Nothing
        If Not myAuftragImageGallery Is Nothing Then myAuftragImageGallery.Dispose() : myAuftragImageGallery = Nothing
        If Not myAuftragNotepad Is Nothing Then myAuftragNotepad.DisposeItems() : myAuftragNotepad.Dispose()
        myAuftragNotepad = New bnMOBNotepad.ctrlNotepad()
        If Not myAuftragAttachments Is Nothing Then myAuftragAttachments.Dispose() : myAuftragAttachments = Nothing
        If Not myAuftragVorgangsbrowser Is Nothing Then myAuftragVorgangsbrowser.DisposeItems() : myAuftragVorgangsbrowser.Dispose() : myAuftragVorgangsbrowser = Nothing
        If Not myAuftragPinnwand Is Nothing Then myAuftragPinnwand.Dispose() : myAuftragPinnwand = Nothing

        Panel_Sonstiges.Controls.Add(myAuftragNotepad)
        myAuftragNotepad.Dock = DockStyle.Fill

        myAuftragNotepad.Init(objSettings, objConnector, myAuftrag, iHistoryDaten)

        but_Sonstiges_Arbeiten.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Arbeiten.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_ImageGallery.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_ImageGallery.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Notepad.StateStyles.FormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_Notepad.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin
        but_Sonstiges_Anhänge.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Anhänge.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Vorgangsinfo.StateStyles.SelectedFormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.FormatStyle.BackColor = Nothing
        but_Sonstiges_Pinnwand.StateStyles.SelectedFormatStyle.BackColor = Nothing

    End Sub

End Class
