' Handles three areas of the maintenance control: the measurement-data grid and its templates, the
' address role links and additional-address grid that drive the shared address frame, and the
' order history that fills the detail panel. Measurement rows are added or removed through
' insertW2MessdatenINSERT and deleteW2MessdatenINSERT. After a successful call,
' Aktualisiere_Tab_Messdaten(True) reloads the tab. The address handlers share AdressFrameAktuell
' and AdressAPAktuell to know which address and contact the frame currently shows. The history and
' additional-address handlers act only after their grid-complete flags are set, and each history
' selection clears the detail panel before filling it.
Imports System.Collections.Generic
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsGlobals
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports ALVEDOR.MOB.melriTix.clsFunctionsPrinting


Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Dispatches the three Messdaten toolbar commands by key; each branch ends the handler, and
    ''' keys not listed fall through with no effect.
    ''' </summary>
    Private Sub Cont_Messdaten_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Messdaten.CommandClick
        Select Case e.Command.Key
            Case "Messdaten_NeueZeile"
                'Datenebene für Messdaten erzeugen
                If Not myWartungMessdaten Is Nothing Then
                    'Neue Zeile im Grid anlegen - Grid_Messdaten_AfterAddRow soll dies auch innerhalb der Listen myWartungMessdaten umsetzen
                    Grid_Messdaten_Bestehende.Rows.Add()
                    ' Rows.Add appends a row, and the AfterAddRow handler is then called directly
                    ' with that row's index. With AllowAddNew on, the code takes the last row to
                    ' be the grid's new-row template, so the added row is at Count-2. For example,
                    ' with 6 rows after the add it passes index 4; otherwise it passes index 5.
                    If Grid_Messdaten_Bestehende.AllowAddNew Then
                        Grid_Messdaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Messdaten_Bestehende.Rows.Count - 2, 0))
                    Else
                        Grid_Messdaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Messdaten_Bestehende.Rows.Count - 1, 0))
                    End If
                Else
                    ' Without a Messdaten level nothing is added to the grid, and the user is told
                    ' to create one first.
                    MessageBox.Show("Es existiert keine Messdaten-Ebene, daher kann auch keine neue Messdatenzeile angelegt werden. Erstellen Sie zuerst eine Messdaten-Ebene.", "Keine Messdaten-Ebene",
                                    Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
                Exit Sub

            Case "Messdaten_ZeileLoeschen"
                'erstmal Messdatenzeile auswählen
                If Grid_Messdaten_Bestehende.RowSel > 0 Then
                    ' Row 0 is the header, so only a RowSel of 1 or more reaches here. A row whose
                    ' WMGuid cell is Nothing is ignored without any message, while an empty-string
                    ' GUID shows the selection hint below.
                    If Not Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "WMGuid") Is Nothing Then
                        Dim suchGuid As String = Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "WMGuid").ToString
                        If suchGuid <> "" Then
                            'nur dann löschen, wenn Messdatenzeile im Rahmen dieses Auftrags erzeugt wurde... also auch der Montageauftragsnummer zugeordnet ist
                            If Not Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "WMMontageauftragsnummer") Is Nothing Then
                                Dim sucheMontage As String = Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "WMMontageauftragsnummer").ToString
                                ' Deletion is allowed only when the row's order number equals the
                                ' current Montageauftragsnummer. A row whose order-number cell is
                                ' Nothing is skipped silently, and any other mismatch gets the
                                ' warning about rows added under this order.
                                If sucheMontage = Montageauftragsnummer Then
                                    ' The single-argument overload works from the row GUID. The
                                    ' tab is reloaded only when it reports success; otherwise the
                                    ' grid is left as it is and no message appears.
                                    If deleteW2MessdatenINSERT(suchGuid) Then
                                        Aktualisiere_Tab_Messdaten(True)
                                    End If
                                Else
                                    MessageBox.Show("Es können nur Messdatenzeilen gelöscht werden, die im Rahmen dieses Auftrags hinzugefügt wurden. Hinweis: Sie erkennen diese an der blauen Schrift.", "Zeile kann nicht gelöscht werden",
                                                    Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
                                End If
                            End If
                        Else
                            MessageBox.Show("Bitte wählen Sie eine zu löschende Zeile aus. Hinweis: Sie können nur Zeilen löschen, die von Ihnen selbst erstellt wurden (erkennbar an der blauen Schrift)", "Keine Zeile ausgewählt",
                                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
                        End If
                    End If
                Else
                    MessageBox.Show("Bitte wählen Sie eine zu löschende Zeile aus. Hinweis: Sie können nur Zeilen löschen, die von Ihnen selbst erstellt wurden (erkennbar an der blauen Schrift)", "Keine Zeile ausgewählt",
                                    Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
                Exit Sub
            Case "Messdaten_Rueckgaengig"

                ' Undo passes the plant number and the current order number to the two-argument
                ' delete overload. On True the tab is reloaded; on False a warning is shown and
                ' the grid is unchanged.
                If deleteW2MessdatenINSERT(AnlagenNr, Montageauftragsnummer) Then
                    Aktualisiere_Tab_Messdaten(True)
                Else
                    MessageBox.Show("Die Änderungen an den Messdaten konnten nicht rückgängig gemacht werden.", "Rückgängig nicht möglich",
                        Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Inserts a measurement row directly from the template chosen in the combo box. The item text
    ''' must start with an integer id before the first '|'; for example, '12|…' gives ArtId 12. That
    ''' id is looked up in myWartungMessdatenArten and its Art is copied to a new record. An item
    ''' without '|', with a non-numeric prefix, or with an id not in the list does nothing and shows
    ''' no message.
    ''' </summary>
    Private Sub but_Messdaten_Vorlagen_Click(sender As Object, e As EventArgs) Handles but_Messdaten_Vorlagen.Click
        ' SelectedIndex is -1 when nothing is selected, which is the only case that shows the
        ' message.
        If Me.cb_Messdaten_Vorlagen.SelectedIndex > -1 Then
            'Messdatenvorlage wird ausgewählt. Heißt: die Messdatenzeile wird direkt eingefügt
            'in der Liste Me.myWartungMessdatenArten suchen nach der ID aus dem gewählten SelectedItem
            'und dann  diese Messdatenart zum Einfügen der Zeile verwenden
            'Also erst die passende Messdatenart auswählen, anhand der ID die sich aus dem Combotext errechnet
            Dim einfügeArtDaten As cls_W2MessdatenArten = Nothing
            ' The id is parsed from the item's ToString text, so the displayed text must keep the
            ' 'id|' prefix for this lookup to work.
            Dim SelItem As String = Me.cb_Messdaten_Vorlagen.SelectedItem.ToString
            If SelItem.Contains("|") Then
                Dim SelItemArr() As String = SelItem.Split("|"c)
                Dim ArtId As Integer = -1
                If Integer.TryParse(SelItemArr(0), ArtId) Then
                    'Art kann ermittelt werden:
                    If Me.myWartungMessdatenArten IsNot Nothing Then
                        ' Linear search in which the first Art with a matching Id wins, so
                        ' duplicate ids resolve to the earlier list entry; a Nothing list leaves
                        ' einfügeArtDaten as Nothing.
                        For Each mda As cls_W2MessdatenArten In myWartungMessdatenArten
                            If mda.Id = ArtId Then
                                einfügeArtDaten = mda
                                Exit For
                            End If
                        Next

                    End If
                    If Not einfügeArtDaten Is Nothing Then
                        'Jetzt neue Zeile in der Messdatenliste erstellen
                        Dim neueMessdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.INSERT_MobMonteur)
                        neueMessdaten._INSERTGuid = System.Guid.NewGuid.ToString
                        neueMessdaten._INSERTMontageauftragsnummer = Montageauftragsnummer
                        neueMessdaten.fkAnlagenNr = AnlagenNr
                        neueMessdaten.Art = einfügeArtDaten.Art
                        ' Datum holds today's date without time, while ErfasstDatum below keeps
                        ' the full timestamp. Both user fields take the same technician
                        ' abbreviation from the settings.
                        neueMessdaten.Datum = Date.Today
                        neueMessdaten.Benutzer = objSettings.ALVEDORMonteurBenutzerKrzl
                        neueMessdaten.ErfasstUser = objSettings.ALVEDORMonteurBenutzerKrzl
                        neueMessdaten.ErfasstDatum = Date.Now
                        ' The grid is not edited directly: after a successful insert the whole tab
                        ' is reloaded, and on failure nothing visible happens.
                        If clsFunctions.insertW2MessdatenINSERT(AnlagenNr, neueMessdaten) Then
                            Aktualisiere_Tab_Messdaten(True)
                        End If
                    End If

                End If

            End If
        Else
            MessageBox.Show("Keine Messdatenvorlage ausgewählt")
        End If
    End Sub

    ''' <summary>
    ''' Shows the plant address in the shared address frame. All eight role links are reset to blue
    ''' and the clicked one is turned green, so exactly one role is highlighted. The address key and
    ''' contact id are also stored in AdressFrameAktuell and AdressAPAktuell, which the
    ''' additional-address grid handlers compare against to skip redundant updates. If either the
    ''' plant record or the address frame is Nothing, nothing changes, not even the link colours.
    ''' </summary>
    Private Sub ll_AdrAnlage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrAnlage.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ' Green is set after the blanket reset; reversing the order would leave every link
                ' blue.
                ll_AdrAnlage.ForeColor = Color.Green
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseAnlage, myWartungsanlage.fkAnsprechpartnerIDAnlage)

                AdressFrameAktuell = myWartungsanlage.AdresseAnlage
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDAnlage
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as the plant link, using the invoice address and its contact id.
    ''' </summary>
    Private Sub ll_AdrRechnung_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrRechnung.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Green 'Rechnung grün einfärben
                'Ansprechpartner mit der Funktion der Rechnung bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseRechnung, myWartungsanlage.fkAnsprechpartnerIDRechnung)
                AdressFrameAktuell = myWartungsanlage.AdresseRechnung
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDRechnung
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the owner address and the owner's contact id.
    ''' </summary>
    Private Sub ll_AdrEigentuemer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrEigentuemer.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Green 'Eigentümer grün einfärben
                'Ansprechpartner mit der Funktion des Eigentümers bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseEigentuemer, myWartungsanlage.fkAnsprechpartnerIDEigentuemer)
                AdressFrameAktuell = myWartungsanlage.AdresseEigentuemer
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDEigentuemer
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the tenant address and the tenant's contact id.
    ''' </summary>
    Private Sub ll_AdrMieter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrMieter.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Green 'Mieter grün einfärben
                'Ansprechpartner mit der Funktion des Mieters bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseMieter, myWartungsanlage.fkAnsprechpartnerIDMieter)
                AdressFrameAktuell = myWartungsanlage.AdresseMieter
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDMieter
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the property management, read from AdresseHausverwalter and
    ''' fkAnsprechpartnerIDHausverwalter.
    ''' </summary>
    Private Sub ll_AdrHausverwaltung_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrHausverwaltung.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Green 'Hausverwaltung grün einfärben
                'Ansprechpartner mit der Funktion der Hausverwaltung bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseHausverwalter, myWartungsanlage.fkAnsprechpartnerIDHausverwalter)
                AdressFrameAktuell = myWartungsanlage.AdresseHausverwalter
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDHausverwalter
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the caretaker address and the caretaker's contact id.
    ''' </summary>
    Private Sub ll_AdrHausmeister_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrHausmeister.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Green 'Hausmeister grün einfärben
                'Ansprechpartner mit der Funktion des Hausmeisters bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseHausmeister, myWartungsanlage.fkAnsprechpartnerIDHausmeister)
                AdressFrameAktuell = myWartungsanlage.AdresseHausmeister
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDHausmeister
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the leaseholder. The link is named ll_AdrPächter, while the record
    ''' properties are spelled AdressePaechter and fkAnsprechpartnerIDPaechter.
    ''' </summary>
    Private Sub ll_AdrPächter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrPächter.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Green 'Pächter grün einfärben
                'Ansprechpartner mit der Funktion des Pächters bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdressePaechter, myWartungsanlage.fkAnsprechpartnerIDPaechter)
                AdressFrameAktuell = myWartungsanlage.AdressePaechter
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDPaechter
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the service recipient's address and contact id.
    ''' </summary>
    Private Sub ll_AdrLeistungsempfaenger_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrLeistungsempfaenger.LinkClicked
        If Not myWartungsanlage Is Nothing Then 'WICHTIG: Dieser Aufruf sollte NUR möglich sein, wenn der Anlagendatensatz überhaupt bekannt und materialisiert ist
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ' Here the clicked link is set straight to green without first being set to blue;
                ' the end state matches the other handlers.
                ll_AdrLeistungsempfaenger.ForeColor = Color.Green 'Leistungsempfänger grün einfärben
                'Ansprechpartner mit der Funktion des Leistungsempfängers bestimmen
                myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(myWartungsanlage.AdresseLeistungsempfaenger, myWartungsanlage.fkAnsprechpartnerIDLeistungsempfaenger)
                AdressFrameAktuell = myWartungsanlage.AdresseLeistungsempfaenger
                AdressAPAktuell = myWartungsanlage.fkAnsprechpartnerIDLeistungsempfaenger
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the address of the selected row of the additional-address grid. Events raised before
    ''' AdressZusatzGridComplete is set are ignored, and the header row 0 is never used. The frame
    ''' is updated only when the row's address key or contact id differs from the pair last shown.
    ''' For example, if 'ABC'/5 is shown, selecting 'ABC'/7 refreshes and 'ABC'/5 does not. Any
    ''' exception is swallowed and leaves the display unchanged.
    ''' </summary>
    Private Sub Grid_AdressenZusatz_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_AdressenZusatz.SelChange
        If AdressZusatzGridComplete Then
            If Grid_AdressenZusatz.RowSel > 0 Then
                Try
                    If Not Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "Adresskürzel") Is Nothing Then
                        Dim sucheAdrKrzl As String = Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "Adresskürzel").ToString
                        Dim suchAPId As Integer = -1
                        ' If the contact cell text is not an integer, TryParse sets suchAPId to 0,
                        ' overriding the initial -1. A Nothing cell throws at ToString and lands
                        ' in the empty Catch.
                        Integer.TryParse(Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "fkAnsprechpartnerId").ToString, suchAPId)
                        ' On a change all role links go blue, because the frame then shows an
                        ' address picked from the grid rather than from a role link. The new pair
                        ' becomes the reference for the next comparison.
                        If sucheAdrKrzl <> AdressFrameAktuell Or suchAPId <> AdressAPAktuell Then
                            'Auch wenn es einen Anspechpartner gibt, der zu der Adresse gehört, -1 nur für Infos.
                            ll_AdrAnlage.ForeColor = Color.Blue
                            ll_AdrRechnung.ForeColor = Color.Blue
                            ll_AdrEigentuemer.ForeColor = Color.Blue
                            ll_AdrMieter.ForeColor = Color.Blue
                            ll_AdrHausverwaltung.ForeColor = Color.Blue
                            ll_AdrHausmeister.ForeColor = Color.Blue
                            ll_AdrPächter.ForeColor = Color.Blue
                            ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                            myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(sucheAdrKrzl, suchAPId) 'Anzeige der Adresse zur gewählten Zeile
                            AdressFrameAktuell = sucheAdrKrzl
                            AdressAPAktuell = suchAPId
                        End If
                    End If

                Catch

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Repeats the SelChange logic on click. Re-clicking the already selected row raises no
    ''' selection change, so after a role link has moved the frame elsewhere, this handler brings
    ''' the row's address back. Unlike SelChange, it does not check the address-key cell for
    ''' Nothing; such a cell throws at ToString and the empty Catch leaves everything unchanged.
    ''' </summary>
    Private Sub Grid_AdressenZusatz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_AdressenZusatz.Click
        If AdressZusatzGridComplete Then
            If Grid_AdressenZusatz.RowSel > 0 Then
                Try
                    Dim sucheAdrKrzl As String = Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "Adresskürzel").ToString
                    Dim suchAPId As Integer = -1
                    Integer.TryParse(Grid_AdressenZusatz.GetData(Grid_AdressenZusatz.RowSel, "fkAnsprechpartnerId").ToString, suchAPId)
                    If sucheAdrKrzl <> AdressFrameAktuell Or suchAPId <> AdressAPAktuell Then
                        'Auch wenn es einen Anspechpartner gibt, der zu der Adresse gehört, -1 nur für Infos.
                        ll_AdrAnlage.ForeColor = Color.Blue
                        ll_AdrRechnung.ForeColor = Color.Blue
                        ll_AdrEigentuemer.ForeColor = Color.Blue
                        ll_AdrMieter.ForeColor = Color.Blue
                        ll_AdrHausverwaltung.ForeColor = Color.Blue
                        ll_AdrHausmeister.ForeColor = Color.Blue
                        ll_AdrPächter.ForeColor = Color.Blue
                        ll_AdrLeistungsempfaenger.ForeColor = Color.Blue
                        myCtrlAdressframe.SetAdrKrzlFocusAnsprechpartner(sucheAdrKrzl, suchAPId) 'Anzeige der Adresse zur gewählten Zeile
                        AdressFrameAktuell = sucheAdrKrzl
                        AdressAPAktuell = suchAPId
                    End If


                Catch

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the label text, the plant's geo-coordinates, as a map search query with the system's
    ''' default handler for web links. Nothing happens while no plant record is loaded.
    ''' </summary>
    Private Sub llbl_AnlagenGeokordinaten_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_AnlagenGeokordinaten.LinkClicked
        If Not myWartungsanlage Is Nothing Then
            'Google-Maps mit den Geoinformationen der Anlage aufrufen
            Try
                System.Diagnostics.Process.Start("https://maps.google.de/maps?q=" & Me.llbl_AnlagenGeokordinaten.Text)
            Catch ex As Exception
                ' A failure to start the handler is reported with the exception message instead of
                ' propagating out of the event.
                MessageBox.Show("Fehler beim Aufruf der Standard-Anwendung für den Link." + vbNewLine + vbNewLine + ex.Message, "Fehler beim Link-Aufruf", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail panel from the selected history row. Rows with an order number in column
    ''' MA-Nr are matched against oHistAufträge. Rows without one are shown from a placeholder order
    ''' built from the grid and the plant record. Selection events before
    ''' AuftragshistorieGridComplete is set are ignored, and selecting the header row only clears
    ''' the panel.
    ''' </summary>
    Private Sub Grid_Auftragshistorie_AfterSelChange(sender As Object, e As RangeEventArgs) Handles Grid_Auftragshistorie.AfterSelChange

        If Me.AuftragshistorieGridComplete Then
            If Me.Grid_Auftragshistorie.RowSel > 0 Then
                If Not Me.Grid_Auftragshistorie.GetData(Grid_Auftragshistorie.RowSel, "MA-Nr") Is Nothing Then
                    'Die Werte der in der Zeile stehenden Montageauftragsnummer übergeben.

                    Dim SuchMontagenr As String = Me.Grid_Auftragshistorie.GetData(Grid_Auftragshistorie.RowSel, "MA-Nr").ToString

                    Dim AuftragGefunden As cls_Auftrag = Nothing
                    ' Linear search by order number in which the first match wins; if none
                    ' matches, the panel stays empty after ClearDetailanzeige.
                    For Each Auf As cls_Auftrag In Me.oHistAufträge
                        If Auf.Montageauftragsnummer = SuchMontagenr Then
                            AuftragGefunden = Auf
                            Exit For
                        End If
                    Next

                    ' Clearing first means that any field AktualisiereDetailanzeige does not set
                    ' stays blank instead of showing the previously selected order.
                    Me.ClearDetailanzeige()

                    If Not AuftragGefunden Is Nothing Then
                        AktualisiereDetailanzeige(AuftragGefunden)
                    End If
                Else
                    'Es wird auf v1 als Auftrag geklickt. Detailanzeige anders zsb. -------------------------------------------- 20170911
                    'Hinweis: es wird nur [myWartungsanlage.AdresseAnlage] hier nicht belegt = keine Detaildaten vorhanden
                    Dim MackerV1 As cls_Auftrag = Nothing
                    ' The placeholder has an empty order number and VorgangsArt 0, and takes the
                    ' plant number and plant address from myWartungsanlage. The process number
                    ' comes from the Vorgang column when that cell is not Nothing; otherwise the
                    ' value cls_Auftrag's constructor leaves is kept.
                    If MackerV1 Is Nothing Then
                        MackerV1 = New cls_Auftrag
                        MackerV1.Montageauftragsnummer = ""
                        MackerV1.WAnlagenNr = myWartungsanlage.AnlagenNr
                        MackerV1.VorgangsArt = 0
                        If Not Me.Grid_Auftragshistorie.GetData(Grid_Auftragshistorie.RowSel, "Vorgang") Is Nothing Then
                            MackerV1.VorgangsNr = Me.Grid_Auftragshistorie.GetData(Grid_Auftragshistorie.RowSel, "Vorgang").ToString
                        End If
                        MackerV1.AdrNrGes = myWartungsanlage.AdresseAnlage
                    End If

                    Me.ClearDetailanzeige()

                    If Not MackerV1 Is Nothing Then
                        AktualisiereDetailanzeige(MackerV1)
                    End If
                End If

            Else
                Me.ClearDetailanzeige()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Resets the detail panel to its empty state and hides the four online-documentation links
    ''' with their default captions. Both radio buttons for the done state are unchecked, so neither
    ''' yes nor no is preselected.
    ''' </summary>
    Private Sub ClearDetailanzeige()
        Me.tb_Montageauftragsnummer.Text = ""
        Me.tb_Vorgang.Text = ""
        Me.tb_Auftraggeber.Text = ""
        Me.tb_ExtAuftragsnr.Text = ""
        Me.tb_Betreff.Text = ""
        Me.lbl_Zusatzinfos.Text = "-"
        Me.tb_MobHauptmonteur.Text = ""
        Me.cb_TerminVereinbart.Checked = False
        ' Date.Today is midnight, so the appointment pickers become 08:00 and 09:00 of the current
        ' day.
        Me.cal_Terminvereinbarung.Value = Date.Today.AddHours(8)
        Me.cal_TerminvereinbarungBis.Value = Date.Today.AddHours(9)
        Me.tb_Bemerkung.Text = ""
        Me.tb_AusgefArbeiten.Text = ""
        Me.rb_Sonst_ErledigtJa.Checked = False
        Me.rb_Sonst_ErledigtNein.Checked = False
        Me.tb_Sonst_ErledigtZusatz.Text = ""
        Me.tb_Bemerkung_Folgeauftrag.Text = ""
        Me.ni_PlanStundenFolgeauftrag.Value = Decimal.Zero
        Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Vorgang"
        Me.llbl_OnlineVorgang.Visible = False
        Me.llbl_OnlineAdresse.Text = "Online Dokumentation zur Adresse"
        Me.llbl_OnlineAdresse.Visible = False
        Me.llbl_OnlineAnlage.Text = "Online Dokumentation zur Anlage"
        Me.llbl_OnlineAnlage.Visible = False
        Me.llbl_OnlineMontageauftrag.Text = "Online Dokumentation zum Montageauftrag"
        Me.llbl_OnlineMontageauftrag.Visible = False

        ' The onl_ fields are emptied together with the hidden links, with onl_VorgangsArt set to
        ' -1, unlike the 0 used for the placeholder order in the history handler.
        Me.onl_AdrNrGes = ""
        Me.onl_VorgangsArt = -1
        Me.onl_VorgangsNr = ""
        Me.onl_WAnlagenNr = ""
        Me.onl_MontAuftragsNr = ""

    End Sub

End Class
