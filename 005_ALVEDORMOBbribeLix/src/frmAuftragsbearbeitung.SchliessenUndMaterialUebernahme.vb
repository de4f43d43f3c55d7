' Handles the closing of the order-editing form and moves material into the order's position grid.
' On close, orders of kind 0, 3 or 4 in status 400 may be printed and archived silently, depending
' on which stored base64 entries exist, two per-form flags and a print setting; every sub-control,
' dialog and ink resource the form created is then released. On the material tab, a one-time setup
' adjusts grid columns to user rights and stock settings, and a one-time action offers configured
' flat-rate articles that the order still lacks. Three event handlers take articles from catalog
' selection, from the work-time dialog and from stock bookings, build standard positions and pass
' each one to Verarbeitung_NewRow. The work-time and stock handlers temporarily set
' myPosTitelAktuell so that new rows land under the title the dialog chose.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security
Imports Janus.Windows.UI
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBArtAuswahl
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsRegistry
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports Microsoft.Ink
Imports ALVEDOR.MOB.bnMOBForm.clsMOBFunctions
Imports System.Web.UI


Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Form-Events"

    ''' <summary>
    ''' Nothing is printed when history data is shown (iHistoryDaten other than 0), and only kinds
    ''' 0, 3 and 4 in status 400 are handled at all; each branch first removes stored type-6 entries
    ''' when needed, then checks again whether any remain, so a deletion in the first step leads
    ''' straight into the silent print in the second.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        If Me.iHistoryDaten = 0 Then
            If myAuftrag.MontageauftragsART = 0 And myAuftrag.MOBStatus = 400 Then

                'Raus!
                '4.1.2.2	Abschluss im aktuellen Montageauftrag
                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count > 0 Then
                    ' Kind 0 deletes the type-6 entries only when a closing or post-print
                    ' signature change happened in this session and
                    ' AutoDruckAuchOhneKdUnterschrift is 1; kinds 3 and 4 below drop the setting
                    ' condition.
                    If (Me.bAbschlussInDieserAktion = True Or Me.bKundenunterschriftAenderungNachDruck = True) And objSettings.AutoDruckAuchOhneKdUnterschrift = 1 Then
                        clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten)
                    End If
                End If

                'Keine Kundenunterschrift oder nochmal bearbeiten und speichern + auch keine Kundenunterschrift
                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count = 0 Then
                    ' With exactly one type-1 entry the print runs whatever the setting says; with
                    ' zero or several it runs only when AutoDruckAuchOhneKdUnterschrift is 1,
                    ' which matches the inline note about saving again without new work.
                    If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten).Count = 1 Then
                        nurDruckUndArchivierenSilent()
                    Else
                        'Dann muss der Monteur nochmal bearbeiten und speichern ohne Arbeiten zu machen. 
                        'Wenn er dann wieder abspeichert ist auch keine Kundenunterschrift da. 
                        'Dann ist das der einzige Anlass nochmal zu Drucken auch ohne Kundenunterschrift
                        If objSettings.AutoDruckAuchOhneKdUnterschrift = 1 Then
                            nurDruckUndArchivierenSilent()
                        End If
                    End If

                End If

            ElseIf myAuftrag.MontageauftragsART = 3 And myAuftrag.MOBStatus = 400 Then
                'Raus!
                '4.1.1.4	Abschluss im aktuellen Montageauftrag
                '4.1.1.5	Änderung der Kundenunterschrift nach OK


                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count > 0 Then
                    ' Same rule as kind 0 but without the print-setting check, so for kind 3
                    ' either flag alone is enough to drop the type-6 entries and print again on
                    ' close.
                    If Me.bAbschlussInDieserAktion = True Or Me.bKundenunterschriftAenderungNachDruck = True Then
                        clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten)
                    End If
                End If

                'Keine Kundenunterschrift oder nochmal bearbeiten und speichern + auch keine Kundenunterschrift
                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count = 0 Then
                    ' Reached whenever no type-6 entry is left, including when none existed in the
                    ' first place.
                    nurDruckUndArchivierenSilent()
                End If

            ElseIf myAuftrag.MontageauftragsART = 4 And myAuftrag.MOBStatus = 400 Then
                'Raus!
                '4.1.1.4	Abschluss im aktuellen Montageauftrag
                '4.1.1.5	Änderung der Kundenunterschrift nach OK


                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count > 0 Then
                    ' Kind 4 follows exactly the kind 3 rules.
                    If Me.bAbschlussInDieserAktion = True Or Me.bKundenunterschriftAenderungNachDruck = True Then
                        clsFunctions.deleteAuftragBase64Items(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten)
                    End If
                End If

                'Keine Kundenunterschrift oder nochmal bearbeiten und speichern + auch keine Kundenunterschrift
                If clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten).Count = 0 Then
                    nurDruckUndArchivierenSilent()
                End If

            End If
        End If

        '-
        FormToRegistry(Me, "bribeLix_frmAuftragsbearbeitung4", False)


        ' The stroke handlers are detached only when both ink collectors exist; if just one of
        ' them was created, neither is unhooked or cleared here.
        If InkColEnabled Then
            If Not icUnterschriftMonteur Is Nothing And Not icUnterschriftKunde Is Nothing Then
                RemoveHandler icUnterschriftMonteur.Stroke, AddressOf icUnterschriftMonteur_Stroked
                RemoveHandler icUnterschriftKunde.Stroke, AddressOf icUnterschriftKunde_Stroked

                ' CreateControl is called on both signature group boxes before the collectors are
                ' set to Nothing.
                gb_Unterschrift_Kunde.CreateControl()
                gb_Unterschrift_Monteur.CreateControl()

                icUnterschriftKunde = Nothing
                icUnterschriftMonteur = Nothing

            End If
        End If


        ' Each release below first checks for Nothing, so parts never created (for example tabs
        ' never opened) are skipped; each field is set to Nothing afterwards.
        If Not myAuftragAusgefuehrteArbeiten Is Nothing Then
            myAuftragAusgefuehrteArbeiten.Dispose()
            myAuftragAusgefuehrteArbeiten = Nothing
        End If

        If Not myAuftragImageGallery Is Nothing Then
            myAuftragImageGallery.Dispose()
            myAuftragImageGallery = Nothing
        End If
        If Not myAuftragNotepad Is Nothing Then
            ' The notepad and the three measurement controls get DisposeItems before Dispose, so
            ' their inner items are released before the control itself.
            myAuftragNotepad.DisposeItems()
            myAuftragNotepad.Dispose()
            myAuftragNotepad = Nothing
        End If

        If Not myCtrlWartung Is Nothing Then
            myCtrlWartung.Dispose()
            myCtrlWartung = Nothing
        End If

        If Not myClsWartung Is Nothing Then
            ' This object receives only DisposeItems and is then dropped; Dispose is not called on
            ' it.
            myClsWartung.DisposeItems()
            myClsWartung = Nothing
        End If

        'Aufmasstab
        If Not Me.myCtrlAufmassErfassung Is Nothing Then
            Me.myCtrlAufmassErfassung.DisposeItems()
            Me.myCtrlAufmassErfassung.Dispose()
            Me.myCtrlAufmassErfassung = Nothing
        End If
        If Not Me.myCtrlAufmassTabelle Is Nothing Then
            Me.myCtrlAufmassTabelle.DisposeItems()
            Me.myCtrlAufmassTabelle.Dispose()
            Me.myCtrlAufmassTabelle = Nothing
        End If
        If Not Me.myCtrlAufmassEinstellungen Is Nothing Then
            Me.myCtrlAufmassEinstellungen.DisposeItems()
            Me.myCtrlAufmassEinstellungen.Dispose()
            Me.myCtrlAufmassEinstellungen = Nothing
        End If

        If Not pbUnterschriftMonteur Is Nothing Then
            pbUnterschriftMonteur.Dispose()
            pbUnterschriftMonteur = Nothing
        End If

        If Not pbUnterschriftKunde Is Nothing Then
            pbUnterschriftKunde.Dispose()
            pbUnterschriftKunde = Nothing
        End If

        ' The dialog forms kept in fields, such as the flat-rate dialog opened from the material
        ' tab, are disposed here rather than after ShowDialog, because the handlers further down
        ' react to their events.
        If Not myFrmArbZtInPosition Is Nothing Then
            myFrmArbZtInPosition.Dispose()
            myFrmArbZtInPosition = Nothing
        End If

        If Not myFrmBstLagerInPosition Is Nothing Then
            myFrmBstLagerInPosition.Dispose()
            myFrmBstLagerInPosition = Nothing
        End If

        If Not myFrmPauschalartikel Is Nothing Then
            myFrmPauschalartikel.Dispose()
            myFrmPauschalartikel = Nothing
        End If

        If Not myFrmProjektLVPositionsauswahl Is Nothing Then
            myFrmProjektLVPositionsauswahl.Dispose()
            myFrmProjektLVPositionsauswahl = Nothing
        End If

        If Not myFrmKopieAusAuftrag Is Nothing Then
            myFrmKopieAusAuftrag.Dispose()
            myFrmKopieAusAuftrag = Nothing
        End If

        If Not myFrmZusatzdokumente Is Nothing Then
            myFrmZusatzdokumente.Dispose()
            myFrmZusatzdokumente = Nothing
        End If



        '-
        If Not ll_DruckAuftrag Is Nothing Then
            ' Any exception from Dispose is discarded; if Dispose throws, the assignment to
            ' Nothing after it is skipped.
            Try 'weil das Dispose immer zu einer Exception führt - unbedingt alles löschen sonst gibt es eine gesperrte pdf-Datei (kein Vollzugriff)
                ll_DruckAuftrag.Dispose()
                ll_DruckAuftrag = Nothing
            Catch ex As Exception

            End Try
        End If


        ' Assigning Nothing to a WithEvents field also detaches its Handles-clause handler, here
        ' On_KalalogArtUebernahme.
        If Not objArtAuswahl Is Nothing Then
            objArtAuswahl = Nothing
        End If

    End Sub

    Private Sub llbl_AdressMontJournHistory_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_AdressMontJournHistory.LinkClicked

        ' Opens the order history modally for the order's address number, transaction type,
        ' transaction number and assembly order number, then disposes it at once.
        Dim myFrmAuftragsHistorie As New frmAuftragsHistorie(objSettings, objConnector, myAuftrag.AdrNrGes, myAuftrag.VorgangsArt, myAuftrag.VorgangsNr, myAuftrag.Montageauftragsnummer)
        myFrmAuftragsHistorie.ShowDialog()
        myFrmAuftragsHistorie.Dispose()
        myFrmAuftragsHistorie = Nothing

    End Sub

    Private Sub lbl_TermintextHeader_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_TermintextHeader.LinkClicked
        'Kopie von frmStandardauftrag - cbo_Termintext_SelectedIndexChanged() nach unten
        Dim myFrmTextbearbeitung_ts As New frmTextbearbeitung(objSettings, objConnector, lbl_Termintext.Text)
        ' Converts the tab page's position into screen coordinates: the MDI parent's desktop
        ' origin plus the form's offset inside the parent, plus the tab and tab page offsets, with
        ' small pixel nudges (+6 horizontally, −4 vertically); the text dialog is then sized to
        ' the tab so it covers it.
        Dim iX As Integer = MdiParent.DesktopLocation.X + Location.X - DesktopLocation.X + UiTab1.Location.X + UiTabPage1.Location.X + 6
        Dim iY As Integer = MdiParent.DesktopLocation.Y + Location.Y - DesktopLocation.Y + UiTab1.Location.Y + UiTabPage1.Location.Y - 4
        myFrmTextbearbeitung_ts.SetDesktopLocation(iX, iY)
        myFrmTextbearbeitung_ts.Size = UiTab1.Size
        myFrmTextbearbeitung_ts.setReadOnly()

        ' The close button stays hidden while the read-only text dialog is open and is shown again
        ' when ShowDialog returns.
        but_Schliessen.Visible = False
        myFrmTextbearbeitung_ts.ShowDialog()
        but_Schliessen.Visible = True

        myFrmTextbearbeitung_ts.Dispose()
        myFrmTextbearbeitung_ts = Nothing
    End Sub


    ''' <summary>
    ''' Tätigkeiten mit dem Tab-Aufruf Material
    ''' </summary>
    Private Sub initialisiereMaterialTabEinmalig()
        'Initialisiere ComboListe des Katalogs
        Dim myKatalogListe As String = "|_man|_txt|"
        ' The combo list is pipe-separated and starts with the fixed entries _man and _txt;
        ' catalogs with codes A and B give "|_man|_txt|A|B|".
        For Each myKat As cls_Katalog In clsFunctions.getKataloge
            myKatalogListe &= myKat.KatZ & "|"
        Next
        Grid_Material.Cols("Katalog").ComboList = myKatalogListe
        '-

        If (objSettings.GetRight(clsSettings.BenutzerRecht.Objekte_Bearbeiten_Sehen_EK_Preise) < 1 And objSettings.GetRight(clsSettings.BenutzerRecht.Objekte_Bearbeiten_Sehen_GP_Preise) < 1) Then
            ' Both price columns are hidden only when both price rights are below 1; if either
            ' right is granted, EP and GP are both shown.
            Grid_Material.Cols("EP").Visible = False
            Grid_Material.Cols("GP").Visible = False
        Else
            Grid_Material.Cols("EP").Visible = True
            Grid_Material.Cols("GP").Visible = True
        End If

        ' Stock columns and the stock-info command appear only when stock booking is switched on
        ' in general, the order is of kind 0 and it is not history data; every other case hides
        ' them.
        If objSettings.AllgLagerbuchungAktiv = 1 And myAuftrag.MontageauftragsART = 0 And Me.iHistoryDaten = 0 Then
            Grid_Material.Cols("Material aus").Visible = True
            Grid_Material.Cols("Material mit").Visible = True
            Grid_Material.Cols("Material Bem").Visible = True

            Cont_Bearb_Mat.Commands("Bea_Mat_Lagerinfos").Visible = Janus.Windows.UI.InheritableBoolean.True

        Else
            Grid_Material.Cols("Material aus").Visible = False
            Grid_Material.Cols("Material mit").Visible = False
            Grid_Material.Cols("Material Bem").Visible = False

            Cont_Bearb_Mat.Commands("Bea_Mat_Lagerinfos").Visible = Janus.Windows.UI.InheritableBoolean.False

        End If

        ' The measurement hint is only ever switched on here, for kind 4 orders, and is never
        ' hidden again in this method.
        If Me.myAuftrag.MontageauftragsART = 4 Then
            lbl_PositionAufmassHinweis.Visible = True
        End If

        ' Records that the one-time setup has run.
        bTabMaterialInitialisiert = True

    End Sub

    ''' <summary>
    ''' Aktionen mit dem Tab-Aufruf Material (z.B. Paschalartikel)
    ''' </summary>
    Private Sub startAktionenMaterialTabEinmalig()
        ' Flat-rate articles are offered only for current kind 0 orders below status 400 that have
        ' a non-empty configured list; entries with iAktionBeiFehlen 1 and 2 are gathered into
        ' separate dictionaries, and both are handled the same way below.
        If Me.myAuftrag.MontageauftragsART = 0 And Me.iHistoryDaten = 0 Then
            If Me.myAuftrag.MOBStatus < 400 Then 'self.MOBStatus darf hier nie 400 oder größer sein !
                If Not objSettings.PSCPauschalartikelliste Is Nothing Then
                    If Not objSettings.PSCPauschalartikelliste.lPauschalartikel Is Nothing Then
                        'Pauschalartikel auflisten
                        If objSettings.PSCPauschalartikelliste.lPauschalartikel.Count > 0 Then
                            Dim myPSC As clsMOBPauschalartikel

                            'Vorhandene Positionen zulassen
                            Dim dPSCausWerkseinst As New Dictionary(Of String, String)
                            Dim dPSCausWE_AktuelleLoesungesnummer As New Dictionary(Of String, String)

                            For Each myPSC In objSettings.PSCPauschalartikelliste.lPauschalartikel
                                If myPSC.iAktionBeiFehlen = 1 Then
                                    If Me.showWegenKategorienFilter(myAuftrag, myPSC) Then
                                        Dim sArticel As String = ""

                                        ' Keys are case-insensitive: article number abc12 becomes
                                        ' ABC12, and a manual article with short texts Fuge and
                                        ' silikon becomes _MANFUGESILIKON, the same scheme the
                                        ' position loop below uses.
                                        If myPSC.sArtikelnr <> "" Then
                                            sArticel = myPSC.sArtikelnr.ToUpper
                                        Else
                                            sArticel = "_MAN" & myPSC.sManArtikelKurztext1.ToUpper & myPSC.sManArtikelKurztext2.ToUpper
                                        End If
                                        ' For duplicate keys the first entry wins; later entries
                                        ' with the same key are ignored.
                                        If Not dPSCausWerkseinst.ContainsKey(sArticel) Then
                                            dPSCausWerkseinst.Add(sArticel, myPSC.sBezeichnung & " (" & myPSC.sArtikelnr & ")")
                                        End If
                                    End If

                                ElseIf myPSC.iAktionBeiFehlen = 2 Then
                                    If Me.showWegenKategorienFilter(myAuftrag, myPSC) Then
                                        Dim sArticel As String = ""
                                        If myPSC.sArtikelnr <> "" Then
                                            sArticel = myPSC.sArtikelnr.ToUpper
                                        Else
                                            sArticel = "_MAN" & myPSC.sManArtikelKurztext1.ToUpper & myPSC.sManArtikelKurztext2.ToUpper
                                        End If
                                        If Not dPSCausWE_AktuelleLoesungesnummer.ContainsKey(sArticel) Then
                                            dPSCausWE_AktuelleLoesungesnummer.Add(sArticel, myPSC.sBezeichnung & " (" & myPSC.sArtikelnr & ")")
                                        End If
                                    End If

                                End If
                            Next

                            ' Each key that already exists as an order position is removed, so
                            ' only flat-rate articles the order still lacks remain.
                            If dPSCausWE_AktuelleLoesungesnummer.Count > 0 Or dPSCausWerkseinst.Count > 0 Then
                                'Bisherige Positionen aufsammeln
                                Dim objPositionenAuftrag As cls_Positionen = clsFunctions.getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                For Each myPos As cls_Position In objPositionenAuftrag.oPositionen
                                    Dim sArticel As String = ""
                                    ' Article numbers of four characters or fewer are treated like
                                    ' manual positions and keyed from their two texts, which lets
                                    ' them match the _MAN keys built above.
                                    If myPos.PosArtNr.Length > 4 Then
                                        sArticel = myPos.PosArtNr.ToUpper
                                    Else
                                        sArticel = "_MAN" & myPos.PosText1.ToUpper & myPos.PosText2.ToUpper
                                    End If
                                    'Key in Listen suchen und entfernen..
                                    If dPSCausWE_AktuelleLoesungesnummer.ContainsKey(sArticel) Then
                                        dPSCausWE_AktuelleLoesungesnummer.Remove(sArticel)
                                    End If
                                    If dPSCausWerkseinst.ContainsKey(sArticel) Then
                                        dPSCausWerkseinst.Remove(sArticel)
                                    End If
                                Next
                            End If

                            ' The dialog opens only if at least one configured article is still
                            ' missing and no flat-rate dialog is held yet; the field is not reset
                            ' after ShowDialog, so later calls on this form do not open it again.
                            If dPSCausWE_AktuelleLoesungesnummer.Count > 0 Or dPSCausWerkseinst.Count > 0 Then
                                'Fenster hier aufrufen
                                If myFrmPauschalartikel Is Nothing Then 'Doppelaufruf vermeiden
                                    Dim bTitelNichtGefunden As Boolean = True
                                    ' The first material title is selected before the dialog
                                    ' opens; if that selection throws, the flag becomes False and
                                    ' the dialog is skipped.
                                    Try
                                        If Me.cb_Mat_Titel.Items.Count > 0 Then
                                            Me.cb_Mat_Titel.SelectedIndex = 0
                                        End If
                                    Catch
                                        'speichere modus nicht aktiv
                                        bTitelNichtGefunden = False
                                    End Try


                                    If bTitelNichtGefunden = True Then
                                        ' The dialog receives the order ID, the order itself and
                                        ' the history flag, and stays in the field until
                                        ' FormClosing disposes it.
                                        myFrmPauschalartikel = New frmPauschalartikelInPosition(objSettings, objConnector, Me.myAuftrag.ID, Me.myAuftrag, iHistoryDaten)
                                        myFrmPauschalartikel.ShowDialog()
                                    End If
                                End If

                            End If

                        End If
                    End If
                End If
            End If

        End If


        ' Set even when no dialog was shown, so these actions count as done for this form.
        bTabMaterialStartAktionenGelaufen = True
    End Sub

    ''' <summary>
    ''' Decides whether a flat-rate article applies to the order's category, comparing both sides in
    ''' upper case. A non-empty include list wins: the article applies only if the category exactly
    ''' equals one semicolon-separated entry, so an empty category never matches. Otherwise a
    ''' non-empty exclude list applies, and the article is shown unless it matches. If both lists
    ''' are empty, the result is True. Example: include "A;B" and category "b" gives True, but
    ''' include "A; B" does not match "B" because the entries are not trimmed.
    ''' </summary>
    Private Function showWegenKategorienFilter(ByRef myAuftrag As cls_Auftrag, ByRef myPSC As clsMOBPauschalartikel) As Boolean
        Dim b_showWegenKategorienFilter As Boolean = True

        Dim sGueltigJaBeiKategorien As String = myPSC.sGueltigJaBeiKategorien.ToUpper
        Dim sGueltigNeinBeiKategorien As String = myPSC.sGueltigNeinBeiKategorien.ToUpper
        Dim sAuftragsKategroieCode As String = myAuftrag.Kategorie.ToUpper

        If sGueltigJaBeiKategorien <> "" Then
            b_showWegenKategorienFilter = False

            If sAuftragsKategroieCode <> "" Then
                Dim iJABeiKategorien() As String = sGueltigJaBeiKategorien.Split(";"c)
                If Not iJABeiKategorien Is Nothing Then
                    If iJABeiKategorien.Length >= 1 Then
                        For Each sKA As String In iJABeiKategorien
                            'Kategorie für Auftrag vorhanden und ein mal da - gefunden - gut
                            If sAuftragsKategroieCode = sKA Then
                                b_showWegenKategorienFilter = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            Return b_showWegenKategorienFilter

        ElseIf sGueltigNeinBeiKategorien <> "" Then
            b_showWegenKategorienFilter = True

            If sAuftragsKategroieCode <> "" Then
                Dim iNEINBeiKategorien() As String = sGueltigNeinBeiKategorien.Split(";"c)

                If Not iNEINBeiKategorien Is Nothing Then
                    If iNEINBeiKategorien.Length >= 1 Then
                        For Each sKA As String In iNEINBeiKategorien
                            'Kategorie für Auftrag ausgeschlossen - gefunden - nicht anzeigen
                            If sAuftragsKategroieCode = sKA Then
                                b_showWegenKategorienFilter = False
                                Exit For
                            End If
                        Next
                    End If
                End If

            End If

            Return b_showWegenKategorienFilter
        Else
            Return b_showWegenKategorienFilter
        End If

    End Function

    ''' <summary>
    ''' For each catalog selection, the article's short texts have their placeholders replaced
    ''' first, then a grid row and a standard position (P/N) are created and filled with the
    ''' selected quantity, and Verarbeitung_NewRow binds the two; the article use is recorded
    ''' afterwards.
    ''' </summary>
    Private Sub On_KalalogArtUebernahme(sender As Object, e As ArtAuswahlEventArgs) Handles objArtAuswahl.ArtikelAuswahlRückgabe
        For Each myXArtAuswahl As cls_ArtikelAuswahl In e.ArtikelAuswahl
            On_KatalogArtUebernahmeVerarbeitung(myXArtAuswahl.Artikel)

            Dim myGridRow As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add


            Dim myNewPosition As cls_Position = New cls_Position(cls_Position.enPosArt.Standard) '21.01.2016 "Standardpositionstyp" 4; frmAufmassKontrolle
            myNewPosition.PosSaKZ = "P"
            myNewPosition.PosSaSZ = "N"

            'Übernahmeoptimierung MOB-TP6
            myNewPosition.upd_Artikel(myXArtAuswahl.Menge, myXArtAuswahl.Artikel, objSettings.ALVEDORUserID, objSettings.PosEPKalkAllg)
            ' A bare _MAN article number from a manual catalog entry is stored as an empty article
            ' number on the position.
            If myNewPosition.PosArtNr.ToUpper = "_MAN" Then
                myNewPosition.PosArtNr = ""
            End If

            'bedenke: Verarbeitung_NewRow bringt auch die ungespeicherte Erinnerung und die Zeitanbindung - so das man gut abspeichern kann 
            Call Verarbeitung_NewRow(myGridRow.Index, myNewPosition, Nothing)

            Call clsFunctions.insertArtikelaufzeichnung(myXArtAuswahl.Artikel, myAuftrag)

            ' Time binding runs after Verarbeitung_NewRow, so it reads the position's quantity,
            ' number and key as they are at that point; the MM# check is repeated inside the
            ' called method.
            If myXArtAuswahl.Artikel.HerstNummer.ToUpper.StartsWith("MM#") Then
                On_KatalogArtUebernahmeVerarbeitungZeitAnbindung(myXArtAuswahl.Artikel, myNewPosition)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Sets myPosTitelAktuell to the title chosen in the dialog for the length of the loop and
    ''' restores the previous title at the end, so new positions go under sTitel without changing
    ''' the form's current title.
    ''' </summary>
    Private Sub On_AZtUebernahmeInPositionen(sender As Object, e As ArtAuswahlEventArgs, sTitel As String) Handles myFrmArbZtInPosition.ArtikelAuswahlRückgabe
        Dim sTitelBackup As String = myPosTitelAktuell
        myPosTitelAktuell = sTitel

        If myPositionen Is Nothing Then
            ' Loads the material positions from the database first if they are not loaded yet, so
            ' the new rows are added to an existing list.
            AktualisiereMaterialposFromDB()
        End If

        For Each myXArtAuswahl As cls_ArtikelAuswahl In e.ArtikelAuswahl
            Call On_KatalogArtUebernahmeVerarbeitung(myXArtAuswahl.Artikel)

            Dim myGridRow As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add


            ' Unlike the catalog handler, no _MAN clearing, article recording or MM# time binding
            ' happens here.
            Dim myNewPosition As cls_Position = New cls_Position(cls_Position.enPosArt.Standard)
            myNewPosition.PosSaKZ = "P"
            myNewPosition.PosSaSZ = "N"

            'Übernahmeoptimierung MOB-TP6
            myNewPosition.upd_Artikel(myXArtAuswahl.Menge, myXArtAuswahl.Artikel, objSettings.ALVEDORUserID, objSettings.PosEPKalkAllg)

            'bedenke: Verarbeitung_NewRow bringt auch die ungespeicherte Erinnerung und die Zeitanbindung - so das man gut abspeichern kann 
            Call Verarbeitung_NewRow(myGridRow.Index, myNewPosition, Nothing)

            ' The linked work time is overwritten with the position quantity only when the setting
            ' for its cost type is on: KoArt 0 or less uses ArbZtGleichVerrechZeit, KoArt 1 needs
            ' Zeit1Aktiv and Zeit1GleichVerrechZeit, and KoArt 2 needs Zeit2Aktiv and
            ' Zeit2GleichVerrechZeit. Selections whose internal parameters contain "kumuliert" are
            ' never changed. Example: KoArt 1 with both Zeit1 settings at 1 and quantity 2.5
            ' stores StdBzwAnzahl 2.5.
            If objSettings.ArbZtGleichVerrechZeit = 1 Or (objSettings.Zeit1Aktiv = 1 And objSettings.Zeit1GleichVerrechZeit = 1) Or (objSettings.Zeit2Aktiv = 1 And objSettings.Zeit2GleichVerrechZeit = 1) Then
                Dim oNewAZt As cls_Arbeitszeit = clsFunctions.getAuftragAZt(myXArtAuswahl.fk_AZtID, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                If Not oNewAZt Is Nothing Then
                    ' Only an existing work time (ID above 0) is updated; other KoArt values such
                    ' as 3 are left unchanged.
                    If oNewAZt.ID > 0 Then
                        If oNewAZt.KoArt <= 0 Then
                            If objSettings.ArbZtGleichVerrechZeit = 1 Then
                                If Not myXArtAuswahl._sParamIntern.Contains("kumuliert") Then
                                    'die neuen ZeitArbeiten 
                                    oNewAZt.StdBzwAnzahl = myXArtAuswahl.Menge
                                    clsFunctions.updateAuftragAZt(oNewAZt, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                End If
                            End If
                        Else
                            If oNewAZt.KoArt = 1 Then
                                If objSettings.Zeit1GleichVerrechZeit = 1 And objSettings.Zeit1Aktiv = 1 Then
                                    If Not myXArtAuswahl._sParamIntern.Contains("kumuliert") Then
                                        'die neuen ZeitArbeiten 
                                        oNewAZt.StdBzwAnzahl = myXArtAuswahl.Menge
                                        clsFunctions.updateAuftragAZt(oNewAZt, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                    End If
                                End If
                            Else
                                If oNewAZt.KoArt = 2 Then
                                    If objSettings.Zeit2GleichVerrechZeit = 1 And objSettings.Zeit2Aktiv = 1 Then
                                        If Not myXArtAuswahl._sParamIntern.Contains("kumuliert") Then
                                            'die neuen ZeitArbeiten 
                                            oNewAZt.StdBzwAnzahl = myXArtAuswahl.Menge
                                            clsFunctions.updateAuftragAZt(oNewAZt, myAuftrag.MontageauftragsART, Me.iHistoryDaten)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If

        Next

        myPosTitelAktuell = sTitelBackup
    End Sub


    ''' <summary>
    ''' The article is changed in place: its two short texts are replaced by the output of the
    ''' placeholder routine, so the caller's article object carries the new texts into upd_Artikel.
    ''' </summary>
    Private Sub On_KatalogArtUebernahmeVerarbeitung(ByRef myArtikel As cls_Artikel)

        myArtikel.Kurztext1 = On_KatalogArtUebernahmeVerarbeitungReplacePlatzhalter(myArtikel.Kurztext1)
        myArtikel.Kurztext2 = On_KatalogArtUebernahmeVerarbeitungReplacePlatzhalter(myArtikel.Kurztext2)

    End Sub
    ''' <summary>
    ''' Creates a work-time entry from a manufacturer number in the form
    ''' MM#Lohnart#Arbeiter#KoArt#Minuten, and only for kind 0 orders. Each field that is empty or
    ''' -1 takes its default; a field that is not an integer cancels the whole entry. Example:
    ''' MM#3#-1##30 on a position with quantity 10 gives wage type 3, the current fitter, the
    ''' default cost type and 30·10/60 = 5 hours, logged from midnight to 05:00 today.
    ''' </summary>
    Private Sub On_KatalogArtUebernahmeVerarbeitungZeitAnbindung(ByRef myArtikel As cls_Artikel, ByRef myPosition As cls_Position)
        If myAuftrag.MontageauftragsART <> 0 Then
            Exit Sub
        End If


        If myArtikel Is Nothing Then Exit Sub
        If myPosition Is Nothing Then Exit Sub

        If Not myArtikel.HerstNummer.ToUpper.StartsWith("MM#") Then
            '-
            Exit Sub
        End If

        Dim sLohnargHn As String = ""
        Dim sArbeiterHn As String = ""
        Dim sKoArtHn As String = ""
        Dim sInitAZtBaseHn As String = ""

        'Hersteller-NR MM#LohnartX#ArbeiterZ#KoartX#InitAZtBasis
        Dim aStartValues() As String = myArtikel.HerstNummer.ToUpper.Split("#"c)
        ' With fewer than five #-separated parts nothing is created and no message is shown.
        If aStartValues.Length >= 5 Then
            sLohnargHn = aStartValues(1)
            sArbeiterHn = aStartValues(2)
            sKoArtHn = aStartValues(3)
            sInitAZtBaseHn = aStartValues(4)

            Dim bUebergabeKannErfolgen As Boolean = True
            Dim myAZt As cls_Arbeitszeit = New cls_Arbeitszeit
            myAZt.Datum = Date.Today
            '1. Lohnart
            If bUebergabeKannErfolgen = True Then
                If sLohnargHn = "" Then
                    myAZt.Lohnart = clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID
                Else
                    If sLohnargHn = "-1" Then
                        myAZt.Lohnart = clsFunctions.getLohnartDefault(objSettings, Nothing, False).LohnartID
                    Else
                        Dim iLohnartHn As Integer = -1
                        If Int32.TryParse(sLohnargHn, iLohnartHn) Then
                            myAZt.Lohnart = iLohnartHn
                        Else
                            bUebergabeKannErfolgen = False
                        End If
                    End If
                End If
            End If

            '2. Arbeiter
            If bUebergabeKannErfolgen = True Then
                If sArbeiterHn = "" Then
                    myAZt.PersonalNr = objSettings.ALVEDORMonteurPersonalNr
                    myAZt.Name = objSettings.ALVEDORMonteurName
                Else
                    If sArbeiterHn = "-1" Then
                        myAZt.PersonalNr = objSettings.ALVEDORMonteurPersonalNr
                        myAZt.Name = objSettings.ALVEDORMonteurName
                    Else
                        Dim iArbeiterHn As Integer = -1
                        If Int32.TryParse(sArbeiterHn, iArbeiterHn) Then
                            myAZt.PersonalNr = iArbeiterHn
                            ' The name is looked up from the given personnel number.
                            myAZt.Name = clsFunctions.getMonteur(iArbeiterHn).Name
                        Else
                            bUebergabeKannErfolgen = False
                        End If
                    End If
                End If
            End If

            '3. Kostenart
            If bUebergabeKannErfolgen = True Then
                If sKoArtHn = "" Then
                    myAZt.KoArt = objSettings.ArbZtKoArtDefault
                    myAZt.KoArtX = objSettings.ArbZtKoArtDefault
                Else
                    If sKoArtHn = "-1" Then
                        myAZt.KoArt = objSettings.ArbZtKoArtDefault
                        myAZt.KoArtX = objSettings.ArbZtKoArtDefault
                    Else
                        Dim iKoArtHn As Integer = -1
                        If Int32.TryParse(sKoArtHn, iKoArtHn) Then
                            myAZt.KoArt = iKoArtHn
                            myAZt.KoArtX = iKoArtHn
                        Else
                            bUebergabeKannErfolgen = False
                        End If
                    End If
                End If
            End If

            '4. Ansatzzeit
            If bUebergabeKannErfolgen = True Then
                If sInitAZtBaseHn = "" Then
                    myAZt.StdBzwAnzahl = 0
                Else
                    If sInitAZtBaseHn = "-1" Then
                        myAZt.StdBzwAnzahl = 0
                    Else
                        Dim dInitAZtBaceHn As Decimal = 0D
                        ' Only whole minutes parse; a value such as 30.5 fails TryParse and
                        ' cancels the entry.
                        If Int32.TryParse(sInitAZtBaseHn, dInitAZtBaceHn) Then
                            '30 * 10 -> Ansatzzeit(30Min) * Menge(10Stk) - gesamte AZt = 300Min = 5h
                            Dim iStdBzwAnzahl As Decimal = dInitAZtBaceHn * myPosition.PosMenge / 60
                            myAZt.StdBzwAnzahl = iStdBzwAnzahl

                            myAZt.AutoLogDatumVon = Date.Today.AddHours(0)
                            ' The end of the automatic log is today at midnight plus the total
                            ' minutes, so 300 minutes gives 05:00; totals of 1440 minutes or more
                            ' run past midnight into the next day.
                            myAZt.AutoLogDatumBis = Date.Today.AddMinutes(dInitAZtBaceHn * myPosition.PosMenge)

                        Else
                            bUebergabeKannErfolgen = False
                        End If
                    End If
                End If
            End If


            '5. Bemerkung und zu guter letzt den Rest der Rückgabe-Informationen
            If bUebergabeKannErfolgen = True Then
                myAZt.fk_MontAuftragID = myAuftrag.ID
                myAZt.Bemerkung = "Anb.: " & myArtikel.HerstNummer & "(* " & myPosition.PosMenge.ToString & " in " & myPosition.PosNr & ")"

                ' The handed-over hours are set equal to the computed hours without any further
                ' check.
                myAZt.StdUebergeben = myAZt.StdBzwAnzahl 'Keine Prüfung denn alle Zeiten werden jetzt übergeben!
                myAZt.PosKey = myPosition.PosKey

                myAZt.Createuser = objSettings.ALVEDORUserID
                myAZt.Createdate = Date.Now()

            End If

            'Übergabe
            If bUebergabeKannErfolgen = True Then
                ' The entry is inserted with history argument 0, not iHistoryDaten.
                Call clsFunctions.insertAuftragAZt(myAZt, myAuftrag.MontageauftragsART, 0)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Turns each selected stock booking into a standard position under the title passed by the
    ''' dialog; a Nothing array ends the handler before any state is touched.
    ''' </summary>
    Private Sub On_BstLagerPosUebernahme(sender As Object, e() As MobBstLagerBelegBuchung, sTitel As String) Handles myFrmBstLagerInPosition.BstLagerBuchungAuswahlRückgabe
        If e Is Nothing Then Exit Sub

        Dim sTitelBackup As String = myPosTitelAktuell
        myPosTitelAktuell = sTitel

        If myPositionen Is Nothing Then
            AktualisiereMaterialposFromDB()
        End If

        For Each myXBstLagerBuchung As MobBstLagerBelegBuchung In e

            Dim myGridRow As C1.Win.C1FlexGrid.Row = Grid_Material.Rows.Add


            Dim myNewPosition As cls_Position = New cls_Position(cls_Position.enPosArt.Standard)
            myNewPosition.PosSaKZ = "P"
            myNewPosition.PosSaSZ = "N"

            '***************************
            Dim s_myArtikel As New cls_Artikel()
            '***************************
            s_myArtikel.Bereich = myXBstLagerBuchung.Katalog
            s_myArtikel.Artikelnummer = myXBstLagerBuchung.ArtNr
            s_myArtikel.Kurztext1 = myXBstLagerBuchung.Kurztext1
            s_myArtikel.Kurztext2 = myXBstLagerBuchung.Kurztext2
            s_myArtikel.Mengeneinheit = myXBstLagerBuchung.MengenEinh
            s_myArtikel.Preiseinheit = myXBstLagerBuchung.PreisEH
            s_myArtikel.BruttoPreis = myXBstLagerBuchung.BruttoPrs
            s_myArtikel.Kostenart = myXBstLagerBuchung.KoArt
            '***************************

            If myXBstLagerBuchung.PosKey <> "" Then
                ' The booking's position key is copied into PosKeyORG only when the position key
                ' is not empty, PROTB_PersonalnummerDivers (in upper case) does not contain "999"
                ' and AllgLagerEntnMatLVPosInPosKeyOrg is not 0.
                If Not objSettings.PROTB_PersonalnummerDivers.ToUpper.Contains("999") Then
                    If objSettings.AllgLagerEntnMatLVPosInPosKeyOrg <> 0 Then
                        myNewPosition.PosKeyORG = myXBstLagerBuchung.PosKey
                    End If
                End If

            End If

            ' Unlike the other two handlers, this one passes the booking itself as the third
            ' argument to Verarbeitung_NewRow.
            myNewPosition.upd_Artikel(myXBstLagerBuchung.Menge, s_myArtikel, objSettings.ALVEDORUserID, objSettings.PosEPKalkAllg)

            'bedenke: Verarbeitung_NewRow bringt auch die ungespeicherte Erinnerung und die Zeitanbindung - so das man gut abspeichern kann 
            Call Verarbeitung_NewRow(myGridRow.Index, myNewPosition, myXBstLagerBuchung)

        Next

        myPosTitelAktuell = sTitelBackup
    End Sub

#End Region

End Class
