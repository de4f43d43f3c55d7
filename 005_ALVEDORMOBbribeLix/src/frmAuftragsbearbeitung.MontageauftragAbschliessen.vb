' Runs the close action for an assembly order on this form. An order in status 400 is offered for
' reopening, and any status other than 400 or 410 goes through a chain of configurable checks
' before the user confirms closing. Each check reads a setting from objSettings plus data freshly
' loaded through getAuftrag, getAuftragAZten or getAuftragPositionen for the order's ID, type and
' iHistoryDaten. A failing check shows a MessageBox and leaves the method. Closing and reopening
' both write a log entry, reload myAuftrag and then call the Aktualisiere refresh methods, so the
' form shows the stored state.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBNotepad.ucMOBNotepad
Imports ALVEDOR.MOB.bnMOBAttachments.clsMOBAttachments
Imports ALVEDOR.MOB.bnMOBAttachments.clsMOBBase64Attachments
Imports ALVEDOR.MOB.bnMOBTextbausteine.ucMOBTextKategorien

Imports ALVEDOR.MOB.bnMOBAdressOnline


Partial Public Class frmAuftragsbearbeitung

    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Set to True only by the closing path below, after the log entry and all refresh calls have
    ''' run. It stays False when the user cancels or any check stops the close.
    ''' </summary>
    Dim bAbschlussInDieserAktion As Boolean

#Region "Montageauftrag_abschliessen inklusive sämtlicher Prüfsequenzen"

    ''' <summary>
    ''' Toggles the order between open and closed. The status decides the direction: 400 leads to
    ''' the reopen dialog, and every other status except 410 leads to the close checks. With status
    ''' 410 neither branch runs, so the call does nothing. The checks run in a fixed sequence, and
    ''' the first one that fails ends the method. Because of that order, a later check never runs
    ''' when an earlier one rejects.
    ''' </summary>
    Private Sub but_Abschluss_Abschliessen_Montageauftrag()

        If myAuftrag.MOBStatus <> 400 Then
            ' Status 410 is excluded here and is not 400 either, so an order in 410 skips both the
            ' close and the reopen path.
            If myAuftrag.MOBStatus <> 410 Then
                ' The order is reloaded from the database before AuftrErledigt is read, so a
                ' done/not-done choice saved in another part of the form is seen here. The
                ' reloaded object replaces myAuftrag for every later check in this call.
                If objSettings.AllgArbeitErledigtPflichtfeld = 1 Then
                    '2021-01-08 - #2622
                    myAuftrag = clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' Only the values 0 and 1 count as an answer. Any other value, for example one
                    ' never set, falls into the Else branch and blocks the close.
                    If myAuftrag.AuftrErledigt = 0 Or myAuftrag.AuftrErledigt = 1 Then
                    Else
                        ' The defaults name the two options in the message. A non-empty override
                        ' setting replaces the matching default text, and an empty override keeps
                        ' the default.
                        Dim LabelArbeitErledigt As String = "Arbeiten erledigt"
                        Dim LabelArbeitNichtErledigt As String = "Arbeiten nicht erledigt, weil ..."
                        '2021-02-11: Texte können overridden werden !
                        If objSettings.MontAuftragLabelArbeitenErledigtOverride <> "" Then
                            LabelArbeitErledigt = objSettings.MontAuftragLabelArbeitenErledigtOverride
                        End If
                        If objSettings.MontAuftragLabelArbeitenNichtErledigtOverride <> "" Then
                            LabelArbeitNichtErledigt = objSettings.MontAuftragLabelArbeitenNichtErledigtOverride
                        End If
                        ' The message names both labels, so with overrides the user sees the same
                        ' wording as on the input fields.
                        MessageBox.Show("Die Angabe '" & LabelArbeitErledigt & "' oder '" & LabelArbeitNichtErledigt & "' ist eine Pflichtangabe, fehlt aber im aktuellen Auftrag noch. Bitte holen Sie diese Angabe ab bevor Sie den Auftrag abschliessen.", "Fehlende Pflichtangabe", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    'Wenn Nicht_erledigt hinausgelesen wurde, wurden Pflichtfelder ebenfalls erfasst -> jetzt Standard-Prüfung: 
                    'Wenn Angabe Arbeiten erledigt = nein, ist zwingend ein Grund zu erfassen:
                    If myAuftrag.AuftrErledigt = 0 And myAuftrag.AuftrErledigtZusatz = "" And objSettings.MontAuftragLabelArbeitenErledigtOverride = "" And objSettings.MontAuftragLabelArbeitenNichtErledigtOverride = "" Then
                        ' A reason is required only when the answer is 0 (not done), the reason
                        ' text is empty, and neither label override is set. With any override
                        ' configured, an empty reason is accepted.
                        MessageBox.Show("Es wurde angegeben, dass die 'Arbeiten nicht erledigt' sind, bitte geben Sie noch eine kurze aussagekräftige Begründung an !", "Arbeiten nicht erledigt ohne Grund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                End If

                'Wenn bei einem Abschluss noch Arbeitszeiten fehlen, so ist das möglicherweise ein Problem -> je nach Einstellung des Kunden/Servern in der ALVEDOR_LoginUser_MON
                '0 = keine Action
                '1 = Frage Yes/No
                '2 = Msg-Info und Exit
                Select Case objSettings.ArbZtFehlenVorAbschlussAktion
                    ' Setting 0 skips the work-time check entirely. Values outside 0 to 2 also
                    ' match no case and skip it.
                    Case 0
                        'nothing
                    Case 1
                        'fragen ob man trotzdem abschliessen will:
                        Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                        Dim icheck As Integer = 0
                        ' Only entries with KoArt 0 or below count as work time. Entries of kind 1
                        ' or 2 belong to the extra time kinds checked below. Example: a list
                        ' holding only KoArt 1 entries leaves icheck at 0, and the user is asked.
                        ' An empty list also leaves icheck at 0.
                        For Each itmAZt As cls_Arbeitszeit In lAZten
                            If itmAZt.KoArt <= 0 Then
                                icheck = 1
                                Exit For
                            End If
                        Next
                        If icheck = 0 Then
                            ' Button2 is the default, so pressing Enter answers No and cancels the
                            ' close. Answering Yes continues with the next check.
                            If MessageBox.Show("Sie haben noch keine Arbeitszeit zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Wollen Sie den Auftrag dennoch abschliessen ?", "Keine Arbeitszeit erfasst", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    Case 2
                        'Sofortige Abweisung
                        Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                        Dim icheck As Integer = 0
                        For Each itmAZt As cls_Arbeitszeit In lAZten
                            If itmAZt.KoArt <= 0 Then
                                icheck = 1
                                Exit For
                            End If
                        Next
                        If icheck = 0 Then
                            MessageBox.Show("Sie haben noch keine Arbeitszeit zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Sie müssen die Arbeitszeit erfassen um den Auftrag abschliessen zu können.", "Keine Arbeitszeit erfasst", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                End Select
                ' The first extra time kind is checked only when it is active and its action is 1
                ' (ask) or 2 (reject). The name shown in the messages comes from Zeit1Bezeichnung.
                If objSettings.Zeit1Aktiv = 1 And objSettings.Zeit1FehlenVorAbschlussAktion > 0 Then
                    Select Case objSettings.Zeit1FehlenVorAbschlussAktion
                        Case 1
                            'fragen ob man trotzdem abschliessen will:
                            Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                            Dim icheck As Integer = 0
                            ' Any single entry with KoArt exactly 1 satisfies the check, whatever
                            ' its duration.
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                If itmAZt.KoArt = 1 Then
                                    icheck = 1
                                    Exit For
                                End If
                            Next
                            If icheck = 0 Then
                                ' As with work time, the default button is No, so only an explicit
                                ' Yes continues.
                                If MessageBox.Show("Sie haben noch keine " & objSettings.Zeit1Bezeichnung & " zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Wollen Sie den Auftrag dennoch abschliessen ?", "Keine " & objSettings.Zeit1Bezeichnung & " erfasst", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                                    Exit Sub
                                End If
                            End If
                        Case 2
                            'Sofortige Abweisung
                            Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                            Dim icheck As Integer = 0
                            ' The same KoArt = 1 scan as above, here leading to a hard rejection
                            ' when nothing is found.
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                If itmAZt.KoArt = 1 Then
                                    icheck = 1
                                    Exit For
                                End If
                            Next
                            If icheck = 0 Then
                                MessageBox.Show("Sie haben noch keine " & objSettings.Zeit1Bezeichnung & " zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Sie müssen die " & objSettings.Zeit1Bezeichnung & " erfassen um den Auftrag abschliessen zu können.", "Keine " & objSettings.Zeit1Bezeichnung & " erfasst", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If
                    End Select
                End If
                ' The same pattern for the second extra time kind, matched by KoArt = 2 and named
                ' by Zeit2Bezeichnung.
                If objSettings.Zeit2Aktiv = 1 And objSettings.Zeit2FehlenVorAbschlussAktion > 0 Then
                    Select Case objSettings.Zeit2FehlenVorAbschlussAktion
                        Case 1
                            'fragen ob man trotzdem abschliessen will:
                            Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                            Dim icheck As Integer = 0
                            ' The scan stops at the first KoArt 2 entry. An empty list leaves
                            ' icheck at 0 and triggers the question.
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                If itmAZt.KoArt = 2 Then
                                    icheck = 1
                                    Exit For
                                End If
                            Next
                            If icheck = 0 Then
                                If MessageBox.Show("Sie haben noch keine " & objSettings.Zeit2Bezeichnung & " zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Wollen Sie den Auftrag dennoch abschliessen ?", "Keine " & objSettings.Zeit2Bezeichnung & " erfasst", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                                    Exit Sub
                                End If
                            End If
                        Case 2
                            'Sofortige Abweisung
                            Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                            Dim icheck As Integer = 0
                            ' Only icheck = 0 is tested afterwards, so any nonzero marker, here 2,
                            ' counts as found.
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                If itmAZt.KoArt = 2 Then
                                    icheck = 2
                                    Exit For
                                End If
                            Next
                            If icheck = 0 Then
                                MessageBox.Show("Sie haben noch keine " & objSettings.Zeit2Bezeichnung & " zu diesem Auftrag erfasst !" & vbNewLine & vbNewLine & "Sie müssen die " & objSettings.Zeit2Bezeichnung & " erfassen um den Auftrag abschliessen zu können.", "Keine " & objSettings.Zeit2Bezeichnung & " erfasst", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If
                    End Select
                End If

                '2022-01-19: Neue Settings - Bei Abschliessen prüfen, ob AZten vorhanden sind die nicht in Positionen übertragen wurden 
                'AllgAZtBeiAbschlussInPosition

                Select Case objSettings.AllgAZtBeiAbschlussInPosition
                    ' This setting controls whether recorded times must appear in the position
                    ' list. Setting 0 skips the check. Setting 1 asks before transferring times.
                    ' Setting 2 transfers them without asking.
                    Case 0
                        'nichts prüfen
                    Case 1
                        'Im Fall von Einstellung =1 -> Hat der Monteur für alle AZt-Einträge beim Erfassen keine Positionen generieren lassen 
                        'Prüfen ob es noch AZten gibt die NICHT in Positionen übertragen wurden. Bei solchen AZten bei Beim Abschluss fragen
                        'ob Sie bereits in Postionen übertragen wurden oder jetzt in Positionen übertragen werden sollen. K.A.: I.d.R. ganzen 
                        'AZ-Erfassungsworkflow starten und AZt in Positionen-Klick ausführen. 
                        Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                        ' With no time entries there is nothing to transfer, and no question is
                        ' asked.
                        If lAZten.Count > 0 Then
                            '1) AZten nur dann prüfen wenn es solche gibt !
                            Dim bfound As Boolean = False
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                ' An entry with StdUebergeben = 0 marks a time not yet moved into
                                ' positions. One such entry is enough to trigger the question.
                                If itmAZt.StdUebergeben = 0 Then
                                    bfound = True
                                    Exit For
                                End If
                            Next
                            If bfound = True Then
                                ' Button1 (Yes) is the default here. Answering No continues the
                                ' close without transferring anything.
                                If MessageBox.Show("Es sind noch Arbeitszeiten erfasst, die noch nicht in die Positionsliste übertragen wurden. Wollen Sie dies vor Abschluss des Auftrages nun noch durchführen ?", "Arbeitszeiten übertragen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                                    openAZtInPositionen()
                                End If
                            End If
                        End If

                    Case 2
                        'HARD -> IMMER in Positionen übertragen: Allfällig noch nicht übertragene einfach jetzt übertragen als Teil des Abschlussvorganges 
                        Dim lAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                        ' Same scan as in case 1, but openAZtInPositionen is called directly with
                        ' no question to the user.
                        If lAZten.Count > 0 Then
                            '1) AZten nur dann prüfen wenn es solche gibt !
                            Dim bfound As Boolean = False
                            For Each itmAZt As cls_Arbeitszeit In lAZten
                                If itmAZt.StdUebergeben = 0 Then
                                    bfound = True
                                    Exit For
                                End If
                            Next
                            If bfound = True Then
                                'Wird nach diesem Block einfach mitgemacht => 1 zu 1 wie ein klassischer Ablauf - 1.) AZ-Maske öffnen 2) AZt in Posrionen-Button drücken 
                                openAZtInPositionen()
                            End If


                        End If
                End Select

                ' Setting 2 is checked again after the transfer attempt above. Only a completely
                ' empty position list blocks the close. A list with at least one position passes
                ' this test.
                If objSettings.AllgAZtBeiAbschlussInPosition = 2 Then
                    'Case 2 - Arbeitszeiten müssen immer in die Positionen übertragen werden und wird hier als Fehlersituation abgefangen
                    'In Versionsteil KOM mit Wirkung 2023-09 wird der Abschluss während der Arbeit vor Ort mit WLAN-Verbindung möglich - Gleich wie 
                    'bei nicht mobilen Aufträgen. Zu diesem Abschluss MUSS die Basis des Abschlusses gegeben sein. Dazu muss die Arbeit vor Ort möglich
                    'sein, also in Positionen. Wenn das System nun noch Arbeitszeiten kennt, welche aufgezeichnet wurden, aber noch nicht in Positionen 
                    'geführt werden, so muss dies behoben werden bereits VOR Versuch, dass der Auftrag abgeschlossen wird 
                    Dim lAZten As List(Of bnMOBBasis.cls_Arbeitszeit) = bnMOBBasis.clsFunctions.getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
                    ' A Nothing time list or a Nothing position object skips this block without a
                    ' message, so the close continues.
                    If Not lAZten Is Nothing Then
                        If lAZten.Count > 0 Then
                            ' Positions are loaded by Montageauftragsnummer, whereas times are
                            ' loaded by ID. Both are loaded after openAZtInPositionen has run, so
                            ' positions just created by that call are counted.
                            Dim myArbeiten As bnMOBBasis.cls_Positionen = clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
                            If Not myArbeiten Is Nothing Then
                                If Not myArbeiten.oPositionen Is Nothing Then
                                    If myArbeiten.oPositionen.Count = 0 Then

                                        ' The message points the user to the manual transfer
                                        ' function, because this branch stops the close instead of
                                        ' transferring automatically.
                                        MessageBox.Show("Sie haben zu diesem Auftrag Arbeitszeiten erfasst, diese wurden jedoch nicht in die Positionen übertragen." & vbNewLine & _
                                                        "Gemäss den Vorgaben müssen Arbeitszeiten IMMER in die Positionen übertragen werden um den Auftrag abschliessen zu können. " & _
                                                        "Sie können dies ggf. nachholen indem Sie im Bereich 'Arbeitszeit' die Funktion 'Zeiten in Positionsliste übertragen' durchführen.", "Arbeitszeit nicht in Positionen übertragen", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                        Exit Sub

                                    End If
                                End If
                            End If
                        End If
                    End If


                End If

                ' The flat-rate article check runs only when a list is configured and holds at
                ' least one article. Otherwise the method goes straight to the confirmation.
                If Not objSettings.PSCPauschalartikelliste Is Nothing Then
                    If Not objSettings.PSCPauschalartikelliste.lPauschalartikel Is Nothing Then
                        If objSettings.PSCPauschalartikelliste.lPauschalartikel.Count > 0 Then

                            'Prüfung der PSC-Pauschalartikel gibt 2 mögliche Reaktionen bei Fehlen der entsprechenden Artikellinie im Auftrag:
                            '1) Abschliessen verhindern (sollte so der Mobile-User nicht weitermachen bis die Artikel erfasst sind): Liste -> dicMissPauschModeAbschlVerhindern
                            '2) Hinweis geben, aber das Abschliessen trotzdem zulassen -> Liste: dicMissPauschModeHinweis
                            Dim dicMissPauschModeHinweis As New Dictionary(Of String, String)
                            ' The two dictionaries map a normalized article key to the display
                            ' text "Bezeichnung (Artikelnr)". Entries are removed from them as
                            ' matching order positions are found, so whatever remains afterwards
                            ' is missing.
                            Dim dicMissPauschModeAbschlVerhindern As New Dictionary(Of String, String)

                            ' Articles are split by iAktionBeiFehlen: 1 goes to the hint list and
                            ' 2 to the blocking list. Any other value is ignored.
                            For Each itmPauschArt As bnMOBBasis.clsMOBPauschalartikel In objSettings.PSCPauschalartikelliste.lPauschalartikel
                                ' An article is collected only when showWegenKategorienFilter
                                ' returns True for this order and article, so articles filtered
                                ' out are never reported as missing.
                                If itmPauschArt.iAktionBeiFehlen = 1 Then
                                    'Nur Aufnehmen, wenn entsprechende Laufkategorie 
                                    If showWegenKategorienFilter(myAuftrag, itmPauschArt) Then

                                        ' The key format must match the one built from positions
                                        ' below. For an ERP article it is the uppercased number,
                                        ' for example "ab12" becomes "AB12". For a manual article
                                        ' it is "_MAN" plus both short texts uppercased, for
                                        ' example "_MANANFAHRTZONE 1".
                                        Dim sPauschalartikelItemkey As String = ""
                                        If itmPauschArt.sArtikelnr <> "" Then
                                            'ERP-Artikel 
                                            sPauschalartikelItemkey = itmPauschArt.sArtikelnr.ToUpper
                                        Else
                                            'Man-Artikel
                                            sPauschalartikelItemkey = "_MAN" &
                                                                    itmPauschArt.sManArtikelKurztext1.ToUpper & _
                                                                    itmPauschArt.sManArtikelKurztext2.ToUpper
                                        End If

                                        ' When two configured articles produce the same key, only
                                        ' the first one is kept with its display text.
                                        If Not dicMissPauschModeHinweis.ContainsKey(sPauschalartikelItemkey) Then
                                            ' For a manual article, sArtikelnr is empty, so its
                                            ' display text ends in " ()".
                                            dicMissPauschModeHinweis.Add(sPauschalartikelItemkey, itmPauschArt.sBezeichnung & " (" & itmPauschArt.sArtikelnr & ")")
                                        End If
                                    End If
                                ElseIf itmPauschArt.iAktionBeiFehlen = 2 Then
                                    ' Same collection logic as the hint branch, but into the
                                    ' blocking dictionary.
                                    If showWegenKategorienFilter(myAuftrag, itmPauschArt) Then
                                        Dim sPauschalartikelItemkey As String = ""
                                        If itmPauschArt.sArtikelnr <> "" Then
                                            sPauschalartikelItemkey = itmPauschArt.sArtikelnr.ToUpper
                                        Else
                                            sPauschalartikelItemkey = "_MAN" &
                                                                itmPauschArt.sManArtikelKurztext1.ToUpper & _
                                                                itmPauschArt.sManArtikelKurztext2.ToUpper
                                        End If

                                        ' Duplicate keys are skipped here too, and the first
                                        ' article's text wins.
                                        If Not dicMissPauschModeAbschlVerhindern.ContainsKey(sPauschalartikelItemkey) Then
                                            dicMissPauschModeAbschlVerhindern.Add(sPauschalartikelItemkey, itmPauschArt.sBezeichnung & " (" & itmPauschArt.sArtikelnr & ")")
                                        End If
                                    End If
                                End If
                            Next

                            'Pauschalartikel auf Vorhandensein prüfen (Prio 1 = 2 Elemente gleich - Gleich als vorhanden erkannt)

                            If dicMissPauschModeAbschlVerhindern.Count > 0 Or dicMissPauschModeHinweis.Count > 0 Then
                                ' The positions are loaded fresh from the database, so positions
                                ' added by the time transfer above are seen.
                                Dim artpos As bnMOBBasis.cls_Positionen = bnMOBBasis.clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
                                For Each artposItem As bnMOBBasis.cls_Position In artpos.oPositionen
                                    Dim sStringTempModeHinweise As String = ""
                                    ' An order line counts as an ERP article when its article
                                    ' number is longer than 4 characters or matches a configured
                                    ' ERP article. Other numbers fall back to the manual key built
                                    ' from the two texts.
                                    If artposItem.PosArtNr.Length > 4 OrElse dicMissPauschModeAbschlVerhindern.ContainsKey(artposItem.PosArtNr.ToUpper) OrElse dicMissPauschModeHinweis.ContainsKey(artposItem.PosArtNr.ToUpper) Then
                                        sStringTempModeHinweise = artposItem.PosArtNr.ToUpper
                                    Else
                                        ' Example: a position "12" that no configured ERP key
                                        ' matches, with texts "Anfahrt" and "Zone 1", becomes
                                        ' "_MANANFAHRTZONE 1". That key matches a manual article
                                        ' configured with the same two texts.
                                        sStringTempModeHinweise = "_MAN" & artposItem.PosText1.ToUpper & _
                                                                artposItem.PosText2.ToUpper
                                    End If
                                    ' A position removes its key from both dictionaries. If the
                                    ' same key is configured in both, one position satisfies both.
                                    ' Several positions with the same key are harmless, because
                                    ' later removals find nothing.
                                    If dicMissPauschModeAbschlVerhindern.ContainsKey(sStringTempModeHinweise) Then
                                        dicMissPauschModeAbschlVerhindern.Remove(sStringTempModeHinweise)
                                    End If
                                    If dicMissPauschModeHinweis.ContainsKey(sStringTempModeHinweise) Then
                                        dicMissPauschModeHinweis.Remove(sStringTempModeHinweise)
                                    End If
                                Next
                            End If

                            'Resultat von Prüfung Pauschalartikel (Prio 2= allenfalls Abschluss abweisen und Info und Exit wenn etwas fehlen sollte !)
                            If dicMissPauschModeAbschlVerhindern.Count > 0 Or dicMissPauschModeHinweis.Count > 0 Then
                                ' The message is shown when anything is missing in either mode.
                                ' Hint entries are listed first, then blocking entries, each under
                                ' its own heading and followed by a blank line.
                                Dim sMsgPauschalartikel As String = "Achtung: Evtl. haben Sie vergessen, folgende Pauschalartikel in dem Auftrag zu erfassen:" & vbNewLine & vbNewLine
                                Dim sTextArray As String = ""
                                If dicMissPauschModeHinweis.Count > 0 Then
                                    sTextArray &= "Fehlend: (Sie können den Auftrag allerdings trotzdem abschliessen): " & vbNewLine
                                    ' The lines appear in dictionary enumeration order. Each line
                                    ' is the stored display text, not the key.
                                    For Each itmKey In dicMissPauschModeHinweis.Keys
                                        sTextArray &= dicMissPauschModeHinweis.Item(itmKey) & vbNewLine
                                    Next
                                    sTextArray &= vbNewLine
                                End If
                                If dicMissPauschModeAbschlVerhindern.Count > 0 Then
                                    sTextArray &= "Fehlend: (dadurch ist ein Abschliessen des Auftrags nicht möglich): " & vbNewLine
                                    For Each itmKey In dicMissPauschModeAbschlVerhindern.Keys
                                        sTextArray &= dicMissPauschModeAbschlVerhindern.Item(itmKey) & vbNewLine
                                    Next
                                    sTextArray &= vbNewLine
                                End If
                                ' The OK dialog is shown before the decision, so the user sees all
                                ' missing articles even when only hints are missing.
                                MessageBox.Show(sMsgPauschalartikel & sTextArray, "Pauschalartikel fehlen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                'ACHTUNG: Sowie Inhalt in dicMissPauschModeAbschlVerhindern  muss zwingend die Abweisung erfolgen - Nur sinnvoll, wenn es OK-Prompt gibt -> dort abweisen 
                                '(trigger zwingender Abweisung - nicht optisch Disabled - Das können wir nicht prüfen)
                                If dicMissPauschModeAbschlVerhindern.Count > 0 Then
                                    ' Only missing blocking articles stop the close. With hint
                                    ' entries alone, the method continues to the final
                                    ' confirmation.
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

                'Das KOMPLETTE Auftragsobjekt nach DB sichern, wenn alles in Ordnung ist: Fragen ob wirklich abschliessen 
                If MessageBox.Show("Durch das Abschliessen des Auftrags wird der Auftrag zur Bearbeitung gesperrt und für die Rückübertragung beim nächsten Datenabgleich markiert. Ein Weiterbearbeiten dieses Auftrages ist danach nicht mehr möglich." & vbNewLine & vbNewLine & "Wollen Sie den Auftrag wirklich abschliessen ?", "Auftrag abschliessen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ' A log entry is written only for statuses 0, 300, 301 and 302. Any other
                    ' status reaches the reload and refresh steps with no log entry, and iCheck
                    ' keeps its initial True.
                    Dim iCheck As Boolean = True
                    Select Case myAuftrag.MOBStatus
                        Case 0
                            ' The entry records the current MOBStatus and the logged-in ALVEDOR
                            ' user together with the order's ID, type and iHistoryDaten.
                            iCheck = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrAktiviert, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                        Case 300
                            iCheck = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrAktiviert, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                        Case 301
                            iCheck = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrAktiviert, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                        Case 302
                            iCheck = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrAktiviert, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    End Select
                    'DOUBLE CHECK FOR INTEGRITY 
                    myAuftrag = bnMOBBasis.clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                    ' The refresh calls run after myAuftrag has been reloaded, so they read the
                    ' state stored by the log call rather than the in-memory order. The material
                    ' list is reloaded explicitly, because no UI event does it on this path.
                    AktualisiereAbschluss()

                    'Nicht via UI ausgelöst DAHER Material manuell reloaden 

                    'Material-Liste in DB laden 
                    AktualisiereMaterialposFromDB()

                    'Allg. Treiber zum Neustart nach DB-Änderung = MongaueftragsstatusCode Änderung (z.B. von 300->301)
                    'weil das Edit-Subsystem die Änderung nicht dynamisch anerkennt
                    AktualisiereAbschlussZusammenfassung()
                    ' The signature area is refreshed only when ink collection is enabled on this
                    ' form.
                    If InkColEnabled Then
                        AktualisiereAbschlussUnterschriften()
                    End If

                    ' Locking the order for editing comes last, after all displays have been
                    ' refreshed from the stored state.
                    AktualisiereAbschlussBearbeitungssperre()

                    ' The flag is set only after a confirmed close, never after a cancelled dialog
                    ' or a failed check.
                    bAbschlussInDieserAktion = True

                End If
            End If
        ElseIf myAuftrag.MOBStatus = 400 Then
            ' Button1 (Yes) is the default. Answering No leaves status, signatures and attachments
            ' unchanged.
            If MessageBox.Show("Durch das Aufheben des Abgeschlossen-Status wird der Auftrag zur Bearbeitung wieder freigegeben. Dadurch werden aber auch Unterschriften und gedruckte Auftragszettel aus dem Anhang des Auftrags gelöscht. Ebenso wird die Aufhebung protokolliert." & vbNewLine & vbNewLine & "Wollen Sie den Abgeschlossen-Status wirklich aufheben ?", "Abgeschlossen-Status aufheben ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                Dim iCheck As Boolean = True
                ' The reopen is logged with the status 400 still current, before any attachment is
                ' deleted.
                iCheck = bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrAufgehoben, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, True, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")

                ' The customer signature (Base64 item type 1) is deleted only when
                ' AllgVorabKundenUnterschrift is 0. Otherwise it survives the reopen. The cached
                ' Base64ItemUntKunde is cleared so the form shows no deleted signature.
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    bnMOBBasis.clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten)
                    Base64ItemUntKunde = Nothing
                    'zusätzlich Kundenunterschrift als gelöscht loggen um bei Report-Erstellung auch den Zweit-Aufruf des Reports (nach der Kundenunterschrift) ohne Kundenunterschrift aufzubauen 
                    bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrKundenschriftGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                End If

                ' Item type 2 is deleted on every reopen, and the cached Base64ItemUntMonteur is
                ' cleared alongside it.
                bnMOBBasis.clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 2, myAuftrag.MontageauftragsART, iHistoryDaten)
                Base64ItemUntMonteur = Nothing

                'Entfernen aller ID=6-Base64Items  (PDF Anlagen erstellt durch PHP-Renderer für Kommerzialisierte PDFs)
                bnMOBBasis.clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten)

                'Loggen dass die Manipulation geschehen ist um bei Report-Erstellung die Unterschriftenliste entsprechend zu leeren
                bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.abschlAuftrUnterschriftenGeloescht, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")

                'DOUBLE CHECK FOR INTEGRITY
                myAuftrag = bnMOBBasis.clsFunctions.getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' As on the close path, the refreshes follow the reload so that they read the
                ' stored state after the deletions and log entries.
                AktualisiereAbschluss()
                'Nicht via UI ausgelöst DAHER Material manuell reloaden 

                'Refresh Material 
                AktualisiereMaterialposFromDB()

                AktualisiereAbschlussZusammenfassung()
                ' Signatures are redrawn only with ink collection enabled, so the deleted
                ' signatures disappear from the view.
                If InkColEnabled Then
                    AktualisiereAbschlussUnterschriften()
                End If

                ' Unlocking editing is the last step, mirroring the lock call that ends the close
                ' path.
                AktualisiereAbschlussBearbeitungssperreAufheben()

            End If

        End If

    End Sub

#End Region

End Class
