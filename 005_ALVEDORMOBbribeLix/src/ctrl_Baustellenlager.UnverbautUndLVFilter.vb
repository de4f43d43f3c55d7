' Handles the user actions of a site-warehouse control: an unassigned booking line is matched to
' an LV position through an assistant dialog and a web service, entries of uninstalled material
' are added, edited and removed, and the LV position grid is filtered by title and checkboxes.
' Most handlers share cached state on the control, above all oBstLagerBuchungenUndBelege,
' oPositionen and oUnverbautesMaterial, and each change to that state is followed by a grid
' refresh or a SaveUnverbautesMaterial call. The flags isGridInitialized, isLVInitialized and
' isLVGridInitialized gate the handlers, so that events raised while the controls are still being
' filled do nothing. The states of four filter checkboxes are stored as one pipe-separated string
' and read back later.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBProjektOnline

Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    Private Sub llbl_BstLagerPosZuordnungsAssistent_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_BstLagerPosZuordnungsAssistent.LinkClicked
        Dim iID As Integer
        Dim oBstLagerBelegOnline As cls_ProjektBstLagerBuchungUndBeleg
        'Prüfen ob eine Zeile im Grid_Materialverzeichnis ausgewählt ist
        If Not Grid_Materialverzeichnis.RowSel >= 0 Then
            MessageBox.Show("Bitte wählen Sie zuerst eine Buchungszeile aus.", "Keine Buchungszeile ausgewählt", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim cPos As String
        'Hole P-Nummer
        If Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "Pos") IsNot Nothing Then
            cPos = Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "Pos").ToString
            If Not cPos = "" Then
                MessageBox.Show("Die ausgewählte Buchungszeile ist bereits einer Position zugeordnet. Diese Funktion ist nur für nicht zugeordnete Buchungszeilen möglich.", "Keine Buchungszeile ohne Positionszuordnung ausgewählt", MessageBoxButtons.OK)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' -1 stays in iID if the ID cell is Nothing, but that case exits at once. When the cell is
        ' set, it must hold integer text, because Integer.Parse throws on anything else.
        iID = -1
        'Hole Buchungs-ID
        If Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "ID") IsNot Nothing Then
            iID = Integer.Parse(Grid_Materialverzeichnis.GetData(Grid_Materialverzeichnis.RowSel, "ID").ToString)
        Else
            Exit Sub
        End If

        oBstLagerBelegOnline = Nothing
        'Hole BstLagerBuchung
        If oBstLagerBuchungenUndBelege IsNot Nothing Then
            ' Linear search of the cached bookings for the first one with the grid row's ID. If
            ' none matches, oBstLagerBelegOnline stays Nothing and the handler ends without any
            ' message.
            For Each aBstLagerBuchung As cls_ProjektBstLagerBuchungUndBeleg In oBstLagerBuchungenUndBelege
                If aBstLagerBuchung.oBuchung.ID = iID Then
                    oBstLagerBelegOnline = aBstLagerBuchung
                    Exit For
                End If
            Next
        End If

        If oBstLagerBelegOnline IsNot Nothing Then
            ' Positions are loaded once, the first time they are needed, and then kept in
            ' oPositionen for later calls and for the other handlers.
            If oPositionen Is Nothing Then
                oPositionen = clsFunctions.getProjektPositionen(oProjekt.ProjNr, -1)
            End If
            ' The dialog gets the shared booking list and positions, so it can offer other
            ' bookings and positions from the same project. Disposal by Using covers every Exit
            ' Sub path below.
            Using dlg_PosZuordnungsAssistent As New frmProjektBstLagerPosZuordnung(objSettings, objConnector, oBstLagerBelegOnline, oProjekt, oBstLagerBuchungenUndBelege, oPositionen)
                Me.Cursor = Cursors.WaitCursor
                meBase.bnStatusProgressText = "Vorschlagstools vorbereiten"
                meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eProgressBarMarquee
                ' The work below runs on the UI thread, so DoEvents lets the status bar repaint
                ' between steps.
                Application.DoEvents()
                ' SetLabels and DoAnalyseAutomatic run before ShowDialog, so the proposals already
                ' exist when the dialog appears.
                dlg_PosZuordnungsAssistent.SetLabels()
                meBase.bnStatusProgressText = "Vorschläge erarbeiten"
                Application.DoEvents()
                dlg_PosZuordnungsAssistent.DoAnalyseAutomatic()
                Me.Cursor = Cursors.Arrow
                meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eNoStatus
                Application.DoEvents()

                dlg_PosZuordnungsAssistent.ShowDialog()

                ' The service update and the reload run only when the dialog reports a selected
                ' position. Closing the dialog without one changes nothing.
                If dlg_PosZuordnungsAssistent.bPosSelected Then
                    meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
                    meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eProgressBarMarquee
                    Application.DoEvents()
                    Dim sCheckMsg As String = ""
                    ' Access is tested before any update, so an offline client gets sCheckMsg
                    ' shown and no booking is touched.
                    If Not objConnector.testZugriff(sCheckMsg) Then
                        Me.Cursor = Cursors.Arrow
                        meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eNoStatus
                        Application.DoEvents()

                        MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sCheckMsg, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If

                    Dim objStatus As de.velvoro.mob.MobStateInfo
                    objStatus = New de.velvoro.mob.MobStateInfo()
                    ' objStatus starts with state True and is handed to each service call. Its
                    ' Message is what the warnings below show after a failed call.
                    objStatus.state = True

                    Try
                        meBase.bnStatusProgressText = "Initialisiere Baustellenlagerdaten"
                        Application.DoEvents()

                        Dim MOBBstBuchung As de.velvoro.mob.MobBstLagerBelegBuchung = clsFunctions.CastMOBBstLagerBelegBuchung(oBstLagerBelegOnline.oBuchung)
                        Dim MOBPos As de.velvoro.mob.MobPosition = clsFunctions.CastMOBPosition(dlg_PosZuordnungsAssistent.PosSelected)
                        Dim bPerformSuccess As Boolean
                        bPerformSuccess = True

                        ' With cb_OptionTeilmenge checked, only num_Menge.Value is assigned and
                        ' the split variant of the service call is used; otherwise the whole
                        ' booking gets the position.
                        If Not dlg_PosZuordnungsAssistent.cb_OptionTeilmenge.Checked Then
                            'Ganze Menge zuweisen
                            bPerformSuccess = objConnector.objService.UpdateBstLagerBuchungWithPosNr(objConnector.objAuth, objStatus, MOBBstBuchung, MOBPos, objSettings.ALVEDORUserID, "", "")
                        Else
                            bPerformSuccess = objConnector.objService.UpdateBstLagerBuchungWithPosNrAndSplit(objConnector.objAuth, objStatus, MOBBstBuchung, MOBPos, dlg_PosZuordnungsAssistent.num_Menge.Value, objSettings.ALVEDORUserID, "", "")
                        End If

                        ' A failed main update ends the handler before any further bookings are
                        ' sent and before the data is reloaded, so the grid keeps its old state.
                        If Not bPerformSuccess Then
                            Me.Cursor = Cursors.Arrow
                            meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eNoStatus
                            Application.DoEvents()
                            MessageBox.Show("Die Online-Aktualisierung der Buchungsdaten war nicht erfolgreich. Systemmeldung: " & vbNewLine & objStatus.Message, "Update nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                        'Prüfen ob Mehrfachzuweisung ausgewählt wurde und aktuell gilt
                        If dlg_PosZuordnungsAssistent.cb_OptionMehrfachzuweisung.Checked Then
                            ' Further bookings are sent only when the option is checked and the
                            ' dialog returned a list of them.
                            If dlg_PosZuordnungsAssistent.oBuchungenWeitereSelected IsNot Nothing Then
                                For Each aEingangsbuchung As cls_ProjektBstLagerBuchungUndBeleg In dlg_PosZuordnungsAssistent.oBuchungenWeitereSelected
                                    Dim MOBBstBuchung1 As de.velvoro.mob.MobBstLagerBelegBuchung = clsFunctions.CastMOBBstLagerBelegBuchung(aEingangsbuchung.oBuchung)
                                    ' Further bookings always get the whole quantity, even when
                                    ' the partial option was used for the main booking. A failed
                                    ' booking is reported but does not stop the others, and they
                                    ' share objStatus.
                                    If Not objConnector.objService.UpdateBstLagerBuchungWithPosNr(objConnector.objAuth, objStatus, MOBBstBuchung1, MOBPos, objSettings.ALVEDORUserID, "", "") Then
                                        MessageBox.Show("Die Online-Aktualisierung einer weiteren Buchung war nicht erfolgreich. Systemmeldung: " & vbNewLine & objStatus.Message, "Update nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    End If
                                Next
                            End If
                        End If

                        ' A new clsProjektOnline is created and initialised each time, because
                        ' pProj is Nothing right after its declaration.
                        Dim pProj As clsProjektOnline = Nothing
                        If pProj Is Nothing Then
                            pProj = New clsProjektOnline
                            Call pProj.init(objSettings, objConnector)
                        End If

                        Application.DoEvents()
                        Refresh()

                        ' ##  Projekt als Ganzes, Alle Daten und Positionen als Vollabfrage 
                        Call pProj.loadProjektOnlineExtended(oProjekt.ProjNr, False, meBase, "GH")

                        ' Both cached lists are cleared. Only the booking list is loaded again
                        ' here, and the material grid is rebuilt from it, so the new position
                        ' shows at once. oLVPosMitBstLagerBuchung stays Nothing after this step.
                        oBstLagerBuchungenUndBelege = Nothing
                        oLVPosMitBstLagerBuchung = Nothing

                        oBstLagerBuchungenUndBelege = clsFunctions.getProjektBstLagerBuchungUndBeleg(oProjekt.ProjNr)
                        Call AktualisiereGrid_Materialverzeichnis()

                        Me.Cursor = Cursors.Arrow
                        meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eNoStatus
                        Application.DoEvents()
                    Catch ex As Exception
                        ' Any exception from the service calls or the reload lands here. Updates
                        ' the service already accepted are not undone; the status bar is only
                        ' reset and the message shown.
                        Me.Cursor = Cursors.Arrow
                        meBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.eNoStatus
                        Application.DoEvents()

                        MessageBox.Show("Fehler beim Online-Zugriff auf die Baustellenlager-Daten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                End If
            End Using
        End If
    End Sub
    Private Sub but_UnverbautNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_UnverbautNeu.Click
        ' The take-over button is shown only between this click and a completed take-over, which
        ' hides it again. Tab index 2 is the third tab.
        but_InUnverbautUebernehmen.Visible = True
        Tab_Bstlager.SelectTab(2)
    End Sub
    Private Sub but_UnverbautDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_UnverbautDelete.Click
        Dim sGuid As String
        ' Only rows above index 0 are handled.
        If Grid_Unverbaut.RowSel > 0 Then
            ' Grid-Zeile löschen
            If Grid_Unverbaut.GetData(Grid_Unverbaut.RowSel, "GUID").ToString IsNot Nothing Then
                sGuid = Grid_Unverbaut.GetData(Grid_Unverbaut.RowSel, "GUID").ToString
                ' The grid row is removed first. The matching entry is then found by GUID in
                ' oUnverbautesMaterial; only the first match is removed and the list is saved.
                Grid_Unverbaut.Rows.Remove(Grid_Unverbaut.RowSel)
                ' Zeile in oUnverbautesMaterial entfernen
                If oUnverbautesMaterial IsNot Nothing Then
                    For i As Integer = 0 To oUnverbautesMaterial.Items.Count - 1
                        If oUnverbautesMaterial.Items(i).GUID = sGuid Then
                            oUnverbautesMaterial.Items.RemoveAt(i)
                            Exit For
                        End If
                    Next
                    ' Saving runs even when no GUID matched. If oUnverbautesMaterial is Nothing,
                    ' the grid row is gone but nothing is saved.
                    SaveUnverbautesMaterial()
                End If
            End If
        End If
    End Sub
    Private Sub but_InUnverbautUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_InUnverbautUebernehmen.Click
        Dim ID As Integer
        Dim cKatalog As String
        Dim cArtNr As String
        ' All three cells must be set and ID must be non-zero before a booking is loaded.
        If Grid_KumuliertesMaterial.RowSel > 0 Then
            If Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ArtNr") IsNot Nothing Then
                If Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "Katalog") IsNot Nothing Then
                    If CLng(Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ID").ToString) <> 0 Then
                        ID = 0
                        ' CLng accepts IDs beyond Integer range, and TryParse then returns False,
                        ' so nothing happens. For example "3000000000" passes the non-zero check
                        ' but is never loaded.
                        If Integer.TryParse(Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ID").ToString, ID) Then
                            cKatalog = Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "Katalog").ToString
                            cArtNr = Grid_KumuliertesMaterial.GetData(Grid_KumuliertesMaterial.RowSel, "ArtNr").ToString
                            ' The booking is read for this project by ID and added as a new
                            ' uninstalled row. The view then switches to the fourth tab, and the
                            ' button is hidden again.
                            Dim mBuchung As cls_ProjektBstLagerBelegBuchung = clsFunctions.getProjektBstLagerBelegBuchung(oProjekt.ProjNr, ID)
                            Grid_UnverbautAddRow(mBuchung)
                            Tab_Bstlager.SelectTab(3)
                            but_InUnverbautUebernehmen.Visible = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub cal_UnverbautInventurDatum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cal_UnverbautInventurDatum.Leave
        If isGridInitialized Then
            If oUnverbautesMaterial IsNot Nothing Then
                ' Text is empty when the date picker has been cleared. The date literal then
                ' stores a midnight value of 1 January 0001, which stands for no inventory date.
                ' The data is saved in both cases.
                If Not cal_UnverbautInventurDatum.Text = "" Then
                    oUnverbautesMaterial.InventurDatum = cal_UnverbautInventurDatum.Value
                    SaveUnverbautesMaterial()
                Else
                    oUnverbautesMaterial.InventurDatum = #12:00:00 AM#
                    SaveUnverbautesMaterial()
                End If
            End If
        End If
    End Sub
    Private Sub Grid_Unverbaut_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Unverbaut.AfterEdit
        'AfterEdit
        Dim col As Integer
        Dim sGUID As String
        Dim dMenge As Double
        If isGridInitialized Then
            ' Only edits in the Menge column are written back, and other columns are ignored.
            col = Grid_Unverbaut.Cols.IndexOf("Menge")
            If e.Col = col Then
                If Grid_Unverbaut.GetData(e.Row, "GUID").ToString IsNot Nothing Then
                    sGUID = Grid_Unverbaut.GetData(e.Row, "GUID").ToString
                    dMenge = 0
                    ' Text that does not parse becomes 0, so "abc" stores 0. TryParse uses the
                    ' current culture, so under German settings "1,5" gives 1.5.
                    If Not Double.TryParse(Grid_Unverbaut.GetData(e.Row, "Menge").ToString, dMenge) Then
                        dMenge = 0
                    End If
                    If oUnverbautesMaterial IsNot Nothing Then
                        ' The first item with the row's GUID gets the new quantity. The list is
                        ' saved even if no item matched.
                        For i As Integer = 0 To oUnverbautesMaterial.Items.Count - 1
                            If oUnverbautesMaterial.Items(i).GUID = sGUID Then
                                oUnverbautesMaterial.Items(i).dMengeUnverbaut = dMenge
                                Exit For
                            End If
                        Next
                        SaveUnverbautesMaterial()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub cb_Titel_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_Titel.SelectedIndexChanged
        If isLVInitialized = True Then
            Dim oPosInAnzeige As List(Of cls_Position) = Nothing
            'Abfragen welche Einträge gerade ausgewählt sind
            'In den oPositionen nach Positionen aus dem Titel ermitteln
            Select Case cb_Titel.SelectedItem
                ' The placeholder entry leaves oPosInAnzeige as Nothing, and that Nothing is still
                ' passed to the grid refresh below.
                Case _01TitelAuswählen
                Case _02TitelAlle
                    oPosInAnzeige = oPositionen.oPositionen
                Case _03TitelOhne
                    ' "*" selects the positions that belong to no title.
                    oPosInAnzeige = oPositionen.oPositionenInTitel("*")
                Case Else
                    Dim cTitelnummer As String
                    ' The title number is the text before the first colon, so an entry "02:
                    ' Rohbau" filters on "02".
                    cTitelnummer = cb_Titel.SelectedItem.Split(":")(0)
                    oPosInAnzeige = oPositionen.oPositionenInTitel(cTitelnummer)
            End Select
            ' All three lists are recreated together as soon as any one of them is missing.
            If lAufmasseBearbeitung Is Nothing Or lAufmasseGebucht Is Nothing Or lAufmasseUebertragen Is Nothing Then
                lAufmasseBearbeitung = New List(Of Integer)
                lAufmasseGebucht = New List(Of Integer)
                lAufmasseUebertragen = New List(Of Integer)
            End If
            ' PlanStunden of each external order in A_Bearbeitung status goes into
            ' lAufmasseBearbeitung. The same is done below for orders in A_bereit status into
            ' lAufmasseUebertragen.
            Dim AufmaßeInBearbeitung As List(Of cls_Auftrag) = clsFunctions.getAuftraege(Enumerations.enuAufmassTyp.eExtern, 0, 1, oProjekt.ProjNr, cls_Auftrag.enuAuftragMOBstatus.A_Bearbeitung)
            For Each aAuf As cls_Auftrag In AufmaßeInBearbeitung
                lAufmasseBearbeitung.Add(aAuf.PlanStunden)
            Next

            Dim AufmaßeÜbertragen As List(Of cls_Auftrag) = clsFunctions.getAuftraege(Enumerations.enuAufmassTyp.eExtern, 0, 1, oProjekt.ProjNr, cls_Auftrag.enuAuftragMOBstatus.A_bereit)
            For Each aAuf As cls_Auftrag In AufmaßeÜbertragen
                lAufmasseUebertragen.Add(aAuf.PlanStunden)
            Next

            ' Every measurement number of the project goes into lAufmasseGebucht before the grid
            ' is refreshed with the chosen positions.
            For Each aLiefer As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
                lAufmasseGebucht.Add(aLiefer.Nummer)
            Next
            Call AktualisiereGrid_LVPositionen(oPosInAnzeige, False)
        End If
    End Sub
    Private Sub cb_FilterTextpos_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_FilterTextpos.CheckedChanged
        If isLVInitialized And isLVGridInitialized Then
            ' The checkbox filters apply to oPositionenInAnzeige, the list currently shown, so the
            ' title selection is kept. The new checkbox states are then stored.
            Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
            Call setComboBoxSettings()
        End If
    End Sub
    Private Sub cb_FilterLangtext_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_FilterLangtext.CheckedChanged
        If isLVInitialized And isLVGridInitialized Then
            Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
            Call setComboBoxSettings()
        End If
    End Sub
    Private Sub cb_FilterOhneEA_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_FilterOhneEA.CheckedChanged
        If isLVInitialized And isLVGridInitialized Then
            Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
            Call setComboBoxSettings()
        End If
    End Sub
    Private Sub cb_FilterUPosAusblenden_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_FilterUPosAusblenden.CheckedChanged
        If isLVInitialized And isLVGridInitialized Then
            Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
            Call setComboBoxSettings()
        End If
    End Sub
    Private Sub cb_FilterLetzteBuchungAm_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_FilterLetzteBuchungAm.CheckedChanged
        If isLVInitialized And isLVGridInitialized Then
            ' This filter is not part of the stored checkbox string, so only the grid is
            ' refreshed.
            Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
        End If
    End Sub
    Private Sub setComboBoxSettings()
        ' Builds four flags in a fixed order: Textpos, Langtext, OhneEA and UPosAusblenden. For
        ' example, only Textpos checked gives "1|0|0|0". loadComboBoxSetting reads the fields back
        ' in this same order.
        Dim sCBSettings As String = ""
        If cb_FilterTextpos.Checked Then
            sCBSettings = sCBSettings & "1|"
        Else
            sCBSettings = sCBSettings & "0|"
        End If
        If cb_FilterLangtext.Checked Then
            sCBSettings = sCBSettings & "1|"
        Else
            sCBSettings = sCBSettings & "0|"
        End If
        If cb_FilterOhneEA.Checked Then
            sCBSettings = sCBSettings & "1|"
        Else
            sCBSettings = sCBSettings & "0|"
        End If
        If cb_FilterUPosAusblenden.Checked Then
            sCBSettings = sCBSettings & "1"
        Else
            sCBSettings = sCBSettings & "0"
        End If

        Dim cGrdFeld As String = "CtrlPBstLVcb"
        ' Stored under the key CtrlPBstLVcb, which loadComboBoxSetting reads back.
        clsFunctions.setGrdFeld(cGrdFeld, sCBSettings)
    End Sub
    Private Sub loadComboBoxSetting()
        Dim cGrdFeld As String = "CtrlPBstLVcb"
        Dim sCBSettings As String = ""
        sCBSettings = clsFunctions.getGrdFeld(cGrdFeld).GrdInhalt
        ' An empty value, or one that does not split into exactly four fields, leaves the
        ' checkboxes as they are.
        If Not sCBSettings = "" Then
            If sCBSettings.Split("|").Length = 4 Then
                'Textpos
                If sCBSettings.Split("|")(0) = 1 Then
                    cb_FilterTextpos.Checked = True
                Else
                    cb_FilterTextpos.Checked = False
                End If
                'Langtexte
                If sCBSettings.Split("|")(1) = 1 Then
                    cb_FilterLangtext.Checked = True
                Else
                    cb_FilterLangtext.Checked = False
                End If
                'OhneEA 
                If sCBSettings.Split("|")(2) = 1 Then
                    cb_FilterOhneEA.Checked = True
                Else
                    cb_FilterOhneEA.Checked = False
                End If
                'OhneU
                If sCBSettings.Split("|")(3) = 1 Then
                    cb_FilterUPosAusblenden.Checked = True
                Else
                    cb_FilterUPosAusblenden.Checked = False
                End If
            End If
        End If
    End Sub
    Private Sub cal_FilterBuchungenNach_ValueChanged(sender As System.Object, e As System.EventArgs) Handles cal_FilterBuchungenNach.ValueChanged
        If isLVInitialized And isLVGridInitialized Then
            ' A date change refreshes the grid only while the last-booking filter is checked,
            ' because the date has no effect otherwise.
            If cb_FilterLetzteBuchungAm.Checked Then
                Call AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
            End If
        End If
    End Sub
    Private Sub but_PositionInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_PositionInfo.Click
        If Grid_Positionen.RowSel > 0 Then
            If Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey") IsNot Nothing Then
                Dim sPosKey As String = Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey").ToString
                'zeile bilden und Info anzeigen
                If Not sPosKey.StartsWith("BU-") Then
                    Dim oPos As cls_Position = oPositionen.getPositionByKey(sPosKey)
                    If oPos IsNot Nothing Then
                        Using dlg As New frmProjektPositionsInfo(objSettings, objConnector, "", oProjekt, oPositionen, oPos, False, "", False)
                            dlg.ShowDialog()
                        End Using
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub Grid_Positionen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_Positionen.DoubleClick
        If Grid_Positionen.RowSel > 0 Then
            ' The click handler uses neither sender nor e, so Nothing is passed for both.
            but_PositionInfo_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub but_PositionAufmessen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_PositionAufmessen.Click
        If Grid_Positionen.RowSel > 0 Then
            If Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey") IsNot Nothing Then
                Dim sPosKey As String = Grid_Positionen.GetData(Grid_Positionen.RowSel, "PosKey").ToString
                'zeile bilden und Info anzeigen
                If Not sPosKey.StartsWith("BU-") Then
                    Dim oPos As cls_Position = oPositionen.getPositionByKey(sPosKey)
                    If oPos IsNot Nothing Then
                        Dim lAufmassToSelect As List(Of cls_Auftrag) = Nothing
                        ' Only external orders of the project in A_Bearbeitung status are asked
                        ' for. A Nothing result and an empty list lead to the same message.
                        lAufmassToSelect = clsFunctions.getAuftraege(Enumerations.enuAufmassTyp.eExtern, 0, 1, oProjekt.ProjNr, cls_Auftrag.enuAuftragMOBstatus.A_Bearbeitung)
                        If lAufmassToSelect Is Nothing Then
                            MessageBox.Show("Es existiert kein Aufmass (Kopf) in welches die Zeile eingefügt werden könnte. Bitte erstellen Sie erst ein neues Aufmass, das auch noch nicht abgeschlossen sein darf.", "Kein beschreibbares Aufmass gefunden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Else
                            If lAufmassToSelect.Count = 0 Then
                                MessageBox.Show("Es existiert kein Aufmass (Kopf) in welches die Zeile eingefügt werden könnte. Bitte erstellen Sie erst ein neues Aufmass, das auch noch nicht abgeschlossen sein darf.", "Kein beschreibbares Aufmass gefunden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        Dim oAufmass As cls_Auftrag = Nothing
                        ' The first order still in A_Bearbeitung status receives the new row.
                        For Each aAuf In lAufmassToSelect
                            If aAuf.MOBStatus = cls_Auftrag.enuAuftragMOBstatus.A_Bearbeitung Then
                                oAufmass = aAuf
                                Exit For
                            End If
                        Next
                        If oAufmass Is Nothing Then
                            MessageBox.Show("Es existiert kein Aufmass (Kopf) in welches die Zeile eingefügt werden könnte. Bitte erstellen Sie erst ein neues Aufmass, das auch noch nicht abgeschlossen sein darf.", "Kein beschreibbares Aufmass gefunden", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Else
                            Using dlgNeueZeile As New frmAufmassExternZeileEinfügen(objSettings, oAufmass, oPos)
                                dlgNeueZeile.initAnzeigen()
                                dlgNeueZeile.ShowDialog()
                                ' Only a confirmed insertion resets lAufmassPosSummen and
                                ' refreshes the grid. A cancelled dialog leaves both untouched.
                                If dlgNeueZeile.bAuswahlUndUebernahme Then
                                    'Summen für andere Pos bilden
                                    lAufmassPosSummen = Nothing
                                    AktualisiereGrid_LVPositionen(oPositionenInAnzeige, False)
                                End If
                            End Using
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub tb_Anzeigefilter_Reset()
        ' The placeholder is told apart only by this exact text. tb_Anzeigefilter_Enter,
        ' tb_Anzeigefilter_MouseClick and tb_Anzeigefilter_Leave compare against the same string.
        tb_Anzeigefilter.Text = "Anzeigefilter ..."
        tb_Anzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, Drawing.FontStyle.Italic)
        tb_Anzeigefilter.ForeColor = Drawing.Color.Gray
        tb_Anzeigefilter.BackColor = Drawing.Color.White
    End Sub

    Private Sub tb_Anzeigefilter_Eingabe()
        ' Input style: regular black text on a light yellow background. It replaces the gray
        ' italic placeholder style.
        tb_Anzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, Drawing.FontStyle.Regular)
        tb_Anzeigefilter.ForeColor = Drawing.Color.Black
        tb_Anzeigefilter.BackColor = Drawing.Color.LightYellow
    End Sub
    Private Sub tb_Anzeigefilter_Enter(sender As Object, e As System.EventArgs) Handles tb_Anzeigefilter.Enter
        ' The first entry clears the placeholder so typing starts empty. An existing filter text
        ' is selected, so it is replaced when the user types.
        If tb_Anzeigefilter.Text = "Anzeigefilter ..." Then
            tb_Anzeigefilter.Text = ""
            tb_Anzeigefilter_Eingabe()
        Else
            tb_Anzeigefilter.SelectAll()
        End If


    End Sub
    Private Sub tb_Anzeigefilter_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tb_Anzeigefilter.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Moving focus to the grid raises the Leave handler below, and that handler applies
            ' the filter. Enter therefore works as "apply".
            Grid_Materialverzeichnis.Focus()
        End If
    End Sub
    Private Sub tb_Anzeigefilter_Leave(sender As Object, e As System.EventArgs) Handles tb_Anzeigefilter.Leave
        ' An empty filter brings the placeholder back, and the grid is refreshed in both branches.
        If tb_Anzeigefilter.Text = "" Then
            tb_Anzeigefilter.Text = "Anzeigefilter ..."
            tb_Anzeigefilter_Reset()
            AktualisiereGrid_Materialverzeichnis()
        Else
            AktualisiereGrid_Materialverzeichnis()
        End If

    End Sub

    Private Sub tb_Anzeigefilter_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tb_Anzeigefilter.MouseClick
        ' Same as the Enter handler, so a mouse click on a box that already has focus also clears
        ' the placeholder.
        If tb_Anzeigefilter.Text = "Anzeigefilter ..." Then
            tb_Anzeigefilter.Text = ""
            tb_Anzeigefilter_Eingabe()
        Else
            tb_Anzeigefilter.SelectAll()
        End If

    End Sub
End Class
