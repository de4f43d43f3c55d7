Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm

''' <summary>
''' Reiter "Aktionen" der Projektakte: die lokalen Listen der Aufträge, Tagesberichte, Bedarfsmeldungen
''' und Aufmasse des Projekts mit ihren Filtern, Kontextmenüs und Abgleichen, die Übersichtskacheln
''' mit ihren Zählern (Hintergrundprozess) sowie das Online-Aktualisieren des Projekts.
''' </summary>
Partial Public Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ' MontageauftragsART der lokalen Listen
    Private Const ART_Auftrag As Integer = 0
    ''' <summary>
    ''' The constants are passed as the kind argument to getAuftraege, deleteAuftrag and
    ''' OpenMdiForm, and appear in the parameter string built in ÖffneVorgang; the value 3 is
    ''' reports and 4 is measurements.
    ''' </summary>
    Private Const ART_Bericht As Integer = 3
    Private Const ART_Aufmass As Integer = 4
    ' Kennung der Projekt-Vorgänge (VorgangsArt 1 = Projekt)
    Private Const VORGANGSART_Projekt As Integer = 1

#Region "Laden, Reiter, Kacheln"

    Private Sub frmProjektdetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Filter ohne Vorauswahl (kein Aufruf-Parameter) stehen auf dem ersten Eintrag.
        For Each cb As ComboBox In New ComboBox() {cb_AufträgeAnzeigefilter, cb_BerichteAnzeigefilter, cb_BMAnzeigefilter, cb_AufmassAnzeigefilter}
            ' Setting SelectedIndex raises each filter's SelectedIndexChanged handler, and each
            ' handler only reloads once myProjekt is set. A filter given no index by the caller
            ' therefore ends on entry 0. For the measurement filter, that also hides the reset
            ' button.
            If cb.SelectedIndex < 0 AndAlso cb.Items.Count > 0 Then cb.SelectedIndex = 0
        Next
        ' Der beim Öffnen gewählte Reiter wird geladen wie bei einem Wechsel.
        If myProjektAustauschinfo IsNot Nothing AndAlso TabControl_Projektdetails.SelectedTab IsNot Nothing Then
            ' Both tab handlers are called directly with Nothing arguments, so the tab shown on
            ' opening loads its data without waiting for a real selection change.
            TabControl_Projektdetails_SelectedIndexChanged(Nothing, Nothing)
            If TabControl_Projektdetails.SelectedTab Is tab_Aktionen Then TabControl_Aktionen_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub TabControl_Aktionen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_Aktionen.SelectedIndexChanged
        ' Without a project or a selected inner tab there is nothing to load, so reloads from
        ' Load, refresh and sync are ignored early.
        If myProjekt Is Nothing OrElse TabControl_Aktionen.SelectedTab Is Nothing Then Exit Sub
        ' Dispatch goes by the TabPage Name string. A renamed page falls through the Select and
        ' then loads nothing, without any error.
        Select Case TabControl_Aktionen.SelectedTab.Name
            Case "TabAktion_Montageaufträge"
                AktualisiereGridAufträge()
            Case "TabAktion_Tagesberichte"
                AktualisiereGridBerichte()
            Case "TabAktion_Bedarfsmeldung"
                AktualisiereGridBM()
            Case "TabAktion_Aufmasse"
                AktualisiereGridAufmasse()
            Case "TabAktion_Lieferbuchung"
                ' The delivery tab delegates to the inner delivery handler, so the overview
                ' control is created on first display of its sub-tab.
                TabControl_Lieferungen_SelectedIndexChanged(Nothing, Nothing)
        End Select
    End Sub

    Private Sub TabControl_Lieferungen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl_Lieferungen.SelectedIndexChanged
        ' Only the overview sub-tab has lazy content. Selecting any other delivery sub-tab does
        ' nothing here.
        If TabControl_Lieferungen.SelectedTab Is tab_Lieferungen_Uebersicht Then
            ' Die Übersicht der geplanten Lieferungen wird beim ersten Öffnen angelegt und online geladen.
            If ctrlLieferavis Is Nothing Then
                ' The control is built once per form. It is given settings, connector and project
                ' before it is docked and asked to load, so later visits reuse it without
                ' reloading. A fresh load comes only through the "OnlineBestellungen" menu entry.
                ctrlLieferavis = New ctrlProjektLieferuebersicht()
                ctrlLieferavis.InitConnector(objSettings, objConnector)
                ctrlLieferavis.InitProjekt(myProjekt)
                ctrlLieferavis.Dock = DockStyle.Fill
                tab_Lieferungen_Uebersicht.Controls.Add(ctrlLieferavis)
                ctrlLieferavis.AktualisiereAnzeige()
            End If
        End If
    End Sub

    ''' <summary>Klick auf eine Kachel der Übersicht: wechselt auf den Reiter des Bereichs.</summary>
    Private Sub ZeigeAktion(ByVal tp As TabPage)
        ' A disabled page is never shown, so clicking a tile for a locked area changes neither
        ' tab. The outer tab is switched before the inner one.
        If Not tp.Enabled Then Exit Sub
        TabControl_Projektdetails.SelectedTab = tab_Aktionen
        TabControl_Aktionen.SelectedTab = tp
    End Sub

    ''' <summary>
    ''' The panel, the picture and all three labels of a tile route to the same target, so a click
    ''' anywhere on the tile behaves the same. The other four tiles follow this pattern.
    ''' </summary>
    Private Sub Kachel_MobService_Click(sender As Object, e As EventArgs) Handles Panel_MobService.Click, pb_MobService.Click, lbl_MobService.Click, lbl_MobServiceValue.Click, lbl_MobService_Header2.Click
        ZeigeAktion(TabAktion_Montageaufträge)
    End Sub

    Private Sub Kachel_Tagesberichte_Click(sender As Object, e As EventArgs) Handles Panel_Tagesberichte.Click, pb_Tagesberichte.Click, lbl_Tagesberichte.Click, lbl_TagesberichteValue.Click, lbl_Tagesberichte_Header2.Click
        ZeigeAktion(TabAktion_Tagesberichte)
    End Sub

    Private Sub Kachel_Bedarfsmeldungen_Click(sender As Object, e As EventArgs) Handles Panel_Bedarfsmeldungen.Click, pb_Bedarfsmeldungen.Click, lbl_Bedarfsmeldungen.Click, lbl_BedarfsmeldungenValue.Click, lbl_Bedarfsmeldungen_Header2.Click
        ZeigeAktion(TabAktion_Bedarfsmeldung)
    End Sub

    Private Sub Kachel_Lieferungen_Click(sender As Object, e As EventArgs) Handles Panel_Lieferungen.Click, pb_Lieferungen.Click, lbl_Lieferungen.Click, lbl_LieferungenValue.Click, lbl_Lieferungen_Header2.Click
        ZeigeAktion(TabAktion_Lieferbuchung)
    End Sub

    Private Sub Kachel_Aufmasse_Click(sender As Object, e As EventArgs) Handles Panel_Aufmasse.Click, pb_Aufmasse.Click, lbl_Aufmasse.Click, lbl_AufmasseValue.Click, lbl_Aufmasse_Header2.Click
        ZeigeAktion(TabAktion_Aufmasse)
    End Sub

    ''' <summary>Zählt im Hintergrund die Vorgänge des Projekts für die Kacheln.</summary>
    Private Sub bgw_frmUebersicht_AktAnzeige_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw_frmUebersicht_AktAnzeige.DoWork
        ' The project number is read once at the start. All counters below are shared form fields
        ' that RunWorkerCompleted reads afterwards, so every counter is reset before its loop.
        Dim sProjNr As String = myProjekt.ProjNr
        iAnzMontageaufträgeGesamt = 0 : iAnzMontageaufträgeOffenHeute = 0
        For Each a As cls_Auftrag In clsFunctions.getAuftraege(ART_Auftrag, 0, -1, sProjNr)
            iAnzMontageaufträgeGesamt += 1
            ' A work order counts as open today when its date is today or earlier and its status
            ' is neither 400 nor 410, the two values StatusText shows as finished. Example: an
            ' order from yesterday with status 0 counts, while one from tomorrow does not.
            If a.Termin.Date <= Date.Today AndAlso a.MOBStatus <> 400 AndAlso a.MOBStatus <> 410 Then iAnzMontageaufträgeOffenHeute += 1
        Next
        iAnzTagesberichteGesamt = 0 : iAnzTagesberichteOffenHeute = 0
        For Each a As cls_Auftrag In clsFunctions.getAuftraege(ART_Bericht, 0, -1, sProjNr)
            iAnzTagesberichteGesamt += 1
            ' Reports use a stricter rule than work orders. Only today's date counts, and only
            ' status 400 is excluded, so a report with status 410 dated today still counts as
            ' open.
            If a.Termin.Date = Date.Today AndAlso a.MOBStatus <> 400 Then iAnzTagesberichteOffenHeute += 1
        Next
        ' The highest measurement number is taken over two sources. The first is PlanStunden of
        ' the local measurement orders, which the grid also shows as the measurement number. The
        ' second is the booked number headers read below.
        iAnzAufmasseInBearbeitung = 0 : iAnzAufmassMaxNr = 0
        For Each a As cls_Auftrag In clsFunctions.getAuftraege(ART_Aufmass, 0, -1, sProjNr)
            If a.MOBStatus <> 400 Then iAnzAufmasseInBearbeitung += 1
            If a.PlanStunden > iAnzAufmassMaxNr Then iAnzAufmassMaxNr = a.PlanStunden
        Next
        ' Example: local measurements carry 3 and 5 and the booked headers reach 7, so the tile
        ' shows "Nr. 7".
        For Each k As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(sProjNr).zAufmassNummern
            If k.Nummer > iAnzAufmassMaxNr Then iAnzAufmassMaxNr = k.Nummer
        Next
        iAnzBedarfsmeldungenErfasst = 0 : iAnzBedarfsmeldungenMitLieferung = 0
        ' This uses the same WHERE condition as the default entry of the demand-report filter, so
        ' the tile and that list agree.
        For Each bm As cls_BedarfsMeldung In BedarfsmeldungenDesProjekts(sWHEREQuery)
            If bm.ID_Hauptsystem < 0 Then iAnzBedarfsmeldungenErfasst += 1
            ' Both counters are independent. A report that is still local and already has a
            ' delivery raises both of them.
            If bm.MaxPosBestellStatus > 0 Then iAnzBedarfsmeldungenMitLieferung += 1
        Next
    End Sub

    Private Sub bgw_frmUebersicht_AktAnzeige_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_frmUebersicht_AktAnzeige.RunWorkerCompleted
        ' On failure only the explanation label changes, and the value labels keep their earlier
        ' numbers.
        If e.Error IsNot Nothing Then
            lbl_UebersichtErklärung.Text = "Die Übersicht konnte nicht geladen werden: " & e.Error.Message
            Exit Sub
        End If
        ' Each tile shows "total / open today". For example, 12 orders of which 2 are due gives
        ' "12 / 2".
        lbl_MobServiceValue.Text = iAnzMontageaufträgeGesamt.ToString & " / " & iAnzMontageaufträgeOffenHeute.ToString
        lbl_TagesberichteValue.Text = iAnzTagesberichteGesamt.ToString & " / " & iAnzTagesberichteOffenHeute.ToString
        lbl_BedarfsmeldungenValue.Text = iAnzBedarfsmeldungenErfasst.ToString & " / " & iAnzBedarfsmeldungenMitLieferung.ToString
        ' The delivery tile has no counter of its own. It repeats the number of demand reports
        ' with a delivery.
        lbl_LieferungenValue.Text = iAnzBedarfsmeldungenMitLieferung.ToString
        ' Example: 2 measurements in progress and a highest number of 7 give "2 (Nr. 7)".
        lbl_AufmasseValue.Text = iAnzAufmasseInBearbeitung.ToString & " (Nr. " & iAnzAufmassMaxNr.ToString & ")"
    End Sub

    ''' <summary>
    ''' Lädt das Projekt online neu (Kopf und alle Teile) und baut die Anzeige neu auf; die Reiter
    ''' laden ihre Daten beim nächsten Öffnen neu.
    ''' </summary>
    Private Sub but_ProjektAktualisieren_Click(sender As Object, e As EventArgs) Handles but_ProjektAktualisieren.Click
        Dim pProj As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
        pProj.init(objSettings, objConnector)
        Me.Cursor = Cursors.WaitCursor
        ' AndAlso means the extended load runs only if the head load succeeded. When either one
        ' fails, nothing below runs and the form keeps its old data.
        Dim bOK As Boolean = pProj.loadProjektOnline(myProjekt.ProjNr, False, Me) AndAlso pProj.loadProjektOnlineExtended(myProjekt.ProjNr, False, Me)
        Me.Cursor = Cursors.Default
        If Not bOK Then Exit Sub
        ' Project and exchange info are read again from the local store, which the online load has
        ' just refreshed.
        myProjekt = clsFunctions.getProjekt(myProjekt.ProjNr)
        myProjektAustauschinfo = clsFunctions.getProjektAustauschinfo(myProjekt.ProjNr)
        ' Clearing these caches makes NachtragWert rebuild its position list, its per-amendment
        ' values and its measured sums on the next call. This is the only place in this file where
        ' they are discarded.
        oPositionenInNachträgen = Nothing
        oPositionsNachtragsWerteAngebot = Nothing
        oPositionsNachtragsWerteAufmass = Nothing
        lAufmassPosSummen = Nothing
        ' The flags are cleared so that each tab reloads its data on its next opening, as the
        ' summary describes.
        b1Adressen = False : b2Bemerkungen = False : b3LV = False : b4Nachträge = False
        b5Baustellenlager = False : b7Projektstand = False : b7ProjektstandTab2Aufmasse = False
        ' Without exchange info the display is left as it is, even though project and caches were
        ' already replaced.
        If myProjektAustauschinfo IsNot Nothing Then
            AktualisiereAnzeige()
            TabControl_Projektdetails_SelectedIndexChanged(Nothing, Nothing)
            TabControl_Aktionen_SelectedIndexChanged(Nothing, Nothing)
            ' A BackgroundWorker that is still busy throws when started again. If a count is
            ' already running, it is simply not restarted, and the tiles show that run's results.
            If Not bgw_frmUebersicht_AktAnzeige.IsBusy Then bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>Online-Menü: lädt den gewählten Teil des Projekts vom Webservice nach.</summary>
    Private Sub ContMen_Online_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Online.CommandClick
        Dim sTeil As String
        Select Case e.Command.Key
            ' The letter codes are passed unchanged to loadProjektOnlineExtended as the part to
            ' load. "*" is not passed on and instead triggers the full refresh below.
            Case "OnlineProjekt" : sTeil = "*"
            Case "OnlineAdrLiefer", "OnlineAdrRech" : sTeil = "A"
            Case "OnlineArchiv" : sTeil = "R"
            Case "OnlineAktivitäten" : sTeil = "K"
            ' Orders are not loaded through clsProjektOnline. The entry switches to the delivery
            ' overview and refreshes it if it already exists; if it does not exist, selecting the
            ' sub-tab creates and loads it.
            Case "OnlineBestellungen"
                ZeigeAktion(TabAktion_Lieferbuchung)
                TabControl_Lieferungen.SelectedTab = tab_Lieferungen_Uebersicht
                If ctrlLieferavis IsNot Nothing Then ctrlLieferavis.AktualisiereAnzeige()
                Exit Sub
            Case "OnlineGeräte" : sTeil = "G"
            Case Else : Exit Sub
        End Select
        ' Every path that leaves sTeil unset has already exited, so sTeil always holds a value
        ' here.
        If sTeil = "*" Then
            but_ProjektAktualisieren_Click(Nothing, Nothing)
        Else
            Dim pProj As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
            pProj.init(objSettings, objConnector)
            ' A partial load only writes the data. The display, the caches and the counters are
            ' not refreshed here.
            pProj.loadProjektOnlineExtended(myProjekt.ProjNr, False, Me, sTeil)
        End If
    End Sub

#End Region

#Region "Lokale Listen"

    ''' <summary>
    ''' Returns the history flag (1 or 0) that getAuftraege, getAuftragAufmasse, copyAuftragAufmasse
    ''' and ÖffneVorgang expect. Any index other than 1, including -1 for no selection, gives 0.
    ''' </summary>
    Private Function HistoryDaten(ByVal cb As ComboBox) As Integer
        ' Eintrag 1 = "Bereits übertragene ..." liegt in den History-Dateien.
        Return If(cb.SelectedIndex = 1, 1, 0)
    End Function

    ''' <summary>
    ''' Status 0 and the finished values get text, and every other value is shown with its number.
    ''' Example: 200 becomes "Status 200".
    ''' </summary>
    Private Shared Function StatusText(ByVal a As cls_Auftrag) As String
        Select Case a.MOBStatus
            Case 0 : Return "in Bearbeitung"
            Case 400, 410 : Return "abgeschlossen"
            Case Else : Return "Status " & a.MOBStatus.ToString
        End Select
    End Function

    ''' <summary>
    ''' Shared by the order and report grids. Only the number column name differs, passed in
    ''' sNrSpalte, so that the number lands in the right column.
    ''' </summary>
    Private Sub FülleAuftragsGrid(ByVal grid As C1FlexGrid, ByVal lListe As List(Of cls_Auftrag), ByVal sNrSpalte As String)
        grid.Redraw = False
        ' Keeping one row preserves the header row and drops all data rows before refilling.
        grid.Rows.Count = 1
        For Each a As cls_Auftrag In lListe
            Dim r As Integer = grid.Rows.Add().Index
            grid.SetData(r, "ID", a.ID)
            grid.SetData(r, sNrSpalte, a.Montageauftragsnummer)
            ' A date on or before 1 Jan 2002 leaves the cell empty rather than showing the value.
            If a.Termin > New Date(2002, 1, 1) Then grid.SetData(r, "Termin", a.Termin.ToString("dd.MM.yyyy HH:mm"))
            ' CRLF is replaced first so that a Windows line break becomes one space, not two. Any
            ' remaining LF is then replaced too.
            grid.SetData(r, "Betreff", a.Betreff.Replace(vbCrLf, " ").Replace(vbLf, " "))
            grid.SetData(r, "Name", a.Name)
            ' Only grids that have an "Ort" column get it, so the same filler works for grids with
            ' different layouts.
            If grid.Cols.Contains("Ort") Then grid.SetData(r, "Ort", a.Ort)
            grid.SetData(r, "Status", a.Status)
            grid.SetData(r, "Bearbeitung", StatusText(a))
        Next
        ' Columns are auto-sized only when the setting equals 1, and before Redraw is switched
        ' back on.
        If objSettings.GridUebAutoSizeCol = 1 Then grid.AutoSizeCols()
        grid.Redraw = True
    End Sub

    Private Sub AktualisiereGridAufträge()
        ' The loaded list is kept in objListAufträge alongside the grid.
        objListAufträge = clsFunctions.getAuftraege(ART_Auftrag, 0, -1, myProjekt.ProjNr, HistoryDaten(cb_AufträgeAnzeigefilter))
        FülleAuftragsGrid(Grid_LokalAufträge, objListAufträge, "Auftragsnummer")
    End Sub

    Private Sub AktualisiereGridBerichte()
        objListBerichte = clsFunctions.getAuftraege(ART_Bericht, 0, -1, myProjekt.ProjNr, HistoryDaten(cb_BerichteAnzeigefilter))
        FülleAuftragsGrid(Grid_LokalBerichte, objListBerichte, "Berichtsnummer")
    End Sub

    ''' <summary>
    ''' Three views share one grid: filter index 2 shows booked measurement headers from the project
    ''' database. Index 0 shows local measurements, and index 1 shows transmitted ones from the
    ''' history files.
    ''' </summary>
    Private Sub AktualisiereGridAufmasse()
        Grid_LokalAufmasse.Redraw = False
        Grid_LokalAufmasse.Rows.Count = 1
        objListAufmasse = Nothing
        objListAufmasseProjekt = Nothing
        If cb_AufmassAnzeigefilter.SelectedIndex = 2 Then
            ' Bereits verbuchte Aufmasse: die Kopfzeilen der gebuchten Aufmasse in der Projekt-DB.
            objListAufmasseProjekt = clsFunctions.getProjektAufmasse(myProjekt.ProjNr)
            For Each k As cls_ProjektAufmass In objListAufmasseProjekt.zAufmassNummern
                Dim r As Integer = Grid_LokalAufmasse.Rows.Add().Index
                ' Booked headers have no local order, so their ID is -1. GewählteID then returns
                ' -1, and opening, copying and deleting do nothing for these rows.
                Grid_LokalAufmasse.SetData(r, "ID", -1)
                Grid_LokalAufmasse.SetData(r, "AufmassNr", k.Nummer)
                Grid_LokalAufmasse.SetData(r, "Betreff", k.Text)
                If k.ErstDatum > New Date(2002, 1, 1) Then Grid_LokalAufmasse.SetData(r, "Erstellt", k.ErstDatum.ToString("dd.MM.yyyy"))
                Grid_LokalAufmasse.SetData(r, "Bearbeiter", k.BearbeiterErst)
                Grid_LokalAufmasse.SetData(r, "Bearbeitung", "verbucht")
            Next
        Else
            ' The history flag is computed once so that the order list, the line lookup and the
            ' status text all read the same source.
            Dim iHist As Integer = HistoryDaten(cb_AufmassAnzeigefilter)
            objListAufmasse = clsFunctions.getAuftraege(ART_Aufmass, 0, -1, myProjekt.ProjNr, iHist)
            For Each a As cls_Auftrag In objListAufmasse
                Dim iZeilen As Integer = 0
                ' Only lines marked "A" in HeaderMK are counted. These are the same lines
                ' NachtragWert sums, so a measurement whose lines carry other marks shows 0 lines.
                For Each z As cls_ProjektAufmass In clsFunctions.getAuftragAufmasse(a.ID, ART_Aufmass, iHist).oAufmasszeilen
                    If z.HeaderMK = "A" Then iZeilen += 1
                Next
                Dim r As Integer = Grid_LokalAufmasse.Rows.Add().Index
                Grid_LokalAufmasse.SetData(r, "ID", a.ID)
                ' The measurement number is stored in PlanStunden and shown as an integer.
                Grid_LokalAufmasse.SetData(r, "AufmassNr", CInt(a.PlanStunden))
                Grid_LokalAufmasse.SetData(r, "Betreff", a.Betreff.Replace(vbCrLf, " ").Replace(vbLf, " "))
                If a.CreateDate > New Date(2002, 1, 1) Then Grid_LokalAufmasse.SetData(r, "Erstellt", a.CreateDate.ToString("dd.MM.yyyy"))
                Grid_LokalAufmasse.SetData(r, "Bearbeiter", a.CreateUser)
                Grid_LokalAufmasse.SetData(r, "Zeilen", iZeilen)
                ' In the history view every row reads "übertragen", whatever its status.
                Grid_LokalAufmasse.SetData(r, "Bearbeitung", If(iHist = 1, "übertragen", StatusText(a)))
            Next
        End If
        If objSettings.GridUebAutoSizeCol = 1 Then Grid_LokalAufmasse.AutoSizeCols()
        Grid_LokalAufmasse.Redraw = True
    End Sub

    ''' <summary>
    ''' Bedarfsmeldungen dieses Projekts (VorgangsArt 1, VorgangsNr = Projektnummer) zur gegebenen
    ''' WHERE-Bedingung.
    ''' </summary>
    Private Function BedarfsmeldungenDesProjekts(ByVal sWhere As String) As List(Of cls_BedarfsMeldung)
        ' The result is never Nothing, so callers can iterate it or call FindAll without a check.
        Dim lListe As New List(Of cls_BedarfsMeldung)
        Dim lAlle As List(Of cls_BedarfsMeldung) = clsFunctions.getBedarfsMeldungen(sWhere & sWHEREQueryProjekt)
        ' getBedarfsMeldungen returning Nothing is treated as an empty result.
        If lAlle Is Nothing Then Return lListe
        For Each bm As cls_BedarfsMeldung In lAlle
            ' The project WHERE condition is appended to every query, and the rows are then
            ' filtered in memory by kind 1 and project number.
            If bm.VorgangsArt = VORGANGSART_Projekt AndAlso bm.VorgangsNr = myProjekt.ProjNr Then lListe.Add(bm)
        Next
        Return lListe
    End Function

    Private Sub AktualisiereGridBM()
        Dim lListe As List(Of cls_BedarfsMeldung)
        Select Case cb_BMAnzeigefilter.SelectedIndex
            Case 1 ' ohne Lieferung
                ' Entry 1 narrows the default result to reports with no delivery, where the
                ' highest position order status is 0 or less.
                lListe = BedarfsmeldungenDesProjekts(sWHEREQuery).FindAll(Function(b) b.MaxPosBestellStatus <= 0)
            Case 2 ' alle, ohne die ausgeblendeten (MOBStatus 600)
                lListe = BedarfsmeldungenDesProjekts("WHERE (Bedarfsmeldung.MOBStatus <> 600)")
            Case 3 ' alle, auch ausgeblendete
                lListe = BedarfsmeldungenDesProjekts("WHERE (Bedarfsmeldung.ID > -1)")
            Case Else ' erfasst, mit Lieferung
                lListe = BedarfsmeldungenDesProjekts(sWHEREQuery)
        End Select
        Grid_LokalBM.Redraw = False
        Grid_LokalBM.Rows.Count = 1
        For Each bm As cls_BedarfsMeldung In lListe
            Dim r As Integer = Grid_LokalBM.Rows.Add().Index
            Grid_LokalBM.SetData(r, "ID", bm.ID)
            ' When the local number is empty, the ID from the central system is shown instead.
            Grid_LokalBM.SetData(r, "BMNr", If(bm.Nummer <> "", bm.Nummer, bm.ID_Hauptsystem.ToString))
            If bm.ErstelltAm > New Date(2002, 1, 1) Then Grid_LokalBM.SetData(r, "Datum", bm.ErstelltAm.ToString("dd.MM.yyyy"))
            Grid_LokalBM.SetData(r, "Bezeichnung", bm.Text)
            Grid_LokalBM.SetData(r, "Ersteller", bm.ErstelltVon)
            ' The hidden status 600 takes precedence. Otherwise a negative central ID means still
            ' local ("erfasst"), and any other value means transmitted.
            Grid_LokalBM.SetData(r, "Status", If(bm.MOBStatus = 600, "ausgeblendet", If(bm.ID_Hauptsystem < 0, "erfasst", "übertragen")))
            Grid_LokalBM.SetData(r, "Lieferung", If(bm.MaxPosBestellStatus > 0, "ja", "nein"))
        Next
        If objSettings.GridUebAutoSizeCol = 1 Then Grid_LokalBM.AutoSizeCols()
        Grid_LokalBM.Redraw = True
    End Sub

    Private Sub cb_AufträgeAnzeigefilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_AufträgeAnzeigefilter.SelectedIndexChanged
        If myProjekt IsNot Nothing Then AktualisiereGridAufträge()
    End Sub

    Private Sub cb_BerichteAnzeigefilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_BerichteAnzeigefilter.SelectedIndexChanged
        If myProjekt IsNot Nothing Then AktualisiereGridBerichte()
    End Sub

    Private Sub cb_BMAnzeigefilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_BMAnzeigefilter.SelectedIndexChanged
        If myProjekt IsNot Nothing Then AktualisiereGridBM()
    End Sub

    Private Sub cb_AufmassAnzeigefilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_AufmassAnzeigefilter.SelectedIndexChanged
        ' The reset button appears only when a history or booked view is active.
        but_AufmassHistoryReset.Visible = cb_AufmassAnzeigefilter.SelectedIndex > 0
        If myProjekt IsNot Nothing Then AktualisiereGridAufmasse()
    End Sub

    ''' <summary>ID der markierten Zeile, -1 ohne Auswahl.</summary>
    Private Shared Function GewählteID(ByVal grid As C1FlexGrid) As Integer
        ' Row 0 is the header. An index outside the data rows, or no selection, returns -1.
        If grid.RowSel < 1 OrElse grid.RowSel >= grid.Rows.Count Then Return -1
        Dim o As Object = grid.GetData(grid.RowSel, "ID")
        If o Is Nothing Then Return -1
        Return CInt(o)
    End Function

    ''' <summary>Öffnet einen Auftrag, Bericht oder ein Aufmass in der Auftragsbearbeitung.</summary>
    Private Sub ÖffneVorgang(ByVal iID As Integer, ByVal iArt As Integer, ByVal iHistory As Integer)
        If iID < 0 Then Exit Sub
        ' The parameter string names the project and the kind. Example: a report of project "123"
        ' gives "PROJDETAILS=TRUE|PROJNR=123|PROJBERICHT=TRUE", and order kind 0 falls through to
        ' "|PROJMA=TRUE". History data is signalled by a separate argument.
        frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmMontageAuftrag, "PROJDETAILS=TRUE|PROJNR=" & myProjekt.ProjNr & If(iArt = ART_Bericht, "|PROJBERICHT=TRUE", If(iArt = ART_Aufmass, "|PROJAUFMASS=TRUE", "|PROJMA=TRUE")), If(iHistory = 1, "HISTORYDATEN=TRUE", ""), iID, iArt)
    End Sub

    Private Sub but_LokalAufträgeÖffnen_Click(sender As Object, e As EventArgs) Handles but_LokalAufträgeÖffnen.Click, Grid_LokalAufträge.DoubleClick
        ÖffneVorgang(GewählteID(Grid_LokalAufträge), ART_Auftrag, HistoryDaten(cb_AufträgeAnzeigefilter))
    End Sub

    Private Sub but_LokalBerichteÖffnen_Click(sender As Object, e As EventArgs) Handles but_LokalBerichteÖffnen.Click, Grid_LokalBerichte.DoubleClick
        ÖffneVorgang(GewählteID(Grid_LokalBerichte), ART_Bericht, HistoryDaten(cb_BerichteAnzeigefilter))
    End Sub

    Private Sub but_LokalAufmasseÖffnen_Click(sender As Object, e As EventArgs) Handles but_LokalAufmasseÖffnen.Click, Grid_LokalAufmasse.DoubleClick
        ÖffneVorgang(GewählteID(Grid_LokalAufmasse), ART_Aufmass, HistoryDaten(cb_AufmassAnzeigefilter))
    End Sub

    Private Sub but_LokalBMÖffnen_Click(sender As Object, e As EventArgs) Handles but_LokalBMÖffnen.Click, Grid_LokalBM.DoubleClick
        Dim iID As Integer = GewählteID(Grid_LokalBM)
        ' Demand reports have no history flag, so an empty string and -1 are passed in place of a
        ' kind.
        If iID >= 0 Then frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmBMbearbeiten, "PROJDETAILS=TRUE|PROJNR=" & myProjekt.ProjNr & "|PROJBM=TRUE", "", iID, -1)
    End Sub

    ''' <summary>Setzt den Filter der Aufmasse zurück auf die noch nicht übertragenen.</summary>
    Private Sub but_AufmassHistoryReset_Click(sender As Object, e As EventArgs) Handles but_AufmassHistoryReset.Click
        ' Changing the index reloads through the filter handler. If it is already 0, the grid is
        ' reloaded directly, so the list is refreshed either way without loading twice.
        If cb_AufmassAnzeigefilter.SelectedIndex <> 0 Then
            cb_AufmassAnzeigefilter.SelectedIndex = 0
        Else
            AktualisiereGridAufmasse()
        End If
    End Sub

#End Region

#Region "Kontextmenüs"

    Private Function LöschenBestätigt(ByVal sWas As String) As Boolean
        ' The second button, "No", is the default, so pressing Enter does not delete.
        Return MessageBox.Show("Soll " & sWas & " wirklich gelöscht werden?", "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
    End Function

    Private Sub ContMen_Auftrag_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Auftrag.CommandClick
        Select Case e.Command.Key
            Case "Auftrag_Neu"
                frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmMontageAuftragNeu, "PROJNR=" & myProjekt.ProjNr, myProjekt.ProjNr, -1, -1)
            Case "Auftrag_Bearbeiten"
                but_LokalAufträgeÖffnen_Click(Nothing, Nothing)
            Case "Auftrag_Loeschen"
                Dim iID As Integer = GewählteID(Grid_LokalAufträge)
                ' Deletion works only in the local view. History rows and empty selections are
                ' ignored without a message, and the delete always targets the local store with
                ' flag 0.
                If iID >= 0 AndAlso HistoryDaten(cb_AufträgeAnzeigefilter) = 0 AndAlso LöschenBestätigt("der Auftrag") Then
                    clsFunctions.deleteAuftrag(iID, ART_Auftrag, 0)
                    AktualisiereGridAufträge()
                End If
        End Select
    End Sub

    Private Sub ContMen_Bericht_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Bericht.CommandClick
        Select Case e.Command.Key
            Case "Bericht_Neu", "Bericht_Kopieren"
                ' Exit Sub inside the Using block still disposes the dialog.
                Using f As New frmBerichtNeu(objSettings, objConnector, "PROJEKTDETAILS=TRUE", myProjekt)
                    If e.Command.Key = "Bericht_Kopieren" Then
                        Dim iID As Integer = GewählteID(Grid_LokalBerichte)
                        ' Copying without a marked report just closes the dialog unshown.
                        If iID < 0 Then Exit Sub
                        Dim iHist As Integer = HistoryDaten(cb_BerichteAnzeigefilter)
                        f.setKopierModus(clsFunctions.getAuftrag(iID, ART_Bericht, iHist), iHist)
                    End If
                    f.ShowDialog(Me)
                End Using
                ' The list is reloaded after every dialog, whether or not a report was created.
                AktualisiereGridBerichte()
            Case "Bericht_Bearbeiten"
                but_LokalBerichteÖffnen_Click(Nothing, Nothing)
            Case "Bericht_Loeschen"
                Dim iID As Integer = GewählteID(Grid_LokalBerichte)
                If iID >= 0 AndAlso HistoryDaten(cb_BerichteAnzeigefilter) = 0 AndAlso LöschenBestätigt("der Tagesbericht") Then
                    clsFunctions.deleteAuftrag(iID, ART_Bericht, 0)
                    AktualisiereGridBerichte()
                End If
        End Select
    End Sub

    Private Sub ContMen_Aufmass_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Aufmass.CommandClick
        Select Case e.Command.Key
            Case "Aufmass_Neu", "Aufmass_Kopieren"
                ' The source is read before the dialog opens. A copy needs a marked local or
                ' history row, because booked rows and empty selections give -1.
                Dim bKopie As Boolean = (e.Command.Key = "Aufmass_Kopieren")
                Dim iQuelle As Integer = GewählteID(Grid_LokalAufmasse)
                If bKopie AndAlso iQuelle < 0 Then
                    MessageBox.Show("Bitte markieren Sie das Aufmass, das kopiert werden soll.", "Kein Aufmass markiert", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim iNeu As Integer = -1
                Dim iNeuNr As Integer = -1
                ' The dialog creates the new measurement and reports its ID and number. A negative
                ' ID means nothing was created.
                Using f As New frmAufmassNeu(objSettings, objConnector, "PROJEKTDETAILS=TRUE", myProjekt, bKopie)
                    f.ShowDialog(Me)
                    iNeu = f.iNewAufmassID
                    iNeuNr = f.iNewAufmassNr
                End Using
                If iNeu < 0 Then Exit Sub
                ' Lines are copied from the source into the new measurement, read from local or
                ' history data according to the filter that was active when the source was marked.
                If bKopie Then clsFunctions.copyAuftragAufmass(iQuelle, iNeu, iNeuNr, objSettings.ALVEDORUserID, HistoryDaten(cb_AufmassAnzeigefilter))
                ' The view is switched back to local measurements, where the new one appears,
                ' before it is opened with flag 0.
                If cb_AufmassAnzeigefilter.SelectedIndex <> 0 Then cb_AufmassAnzeigefilter.SelectedIndex = 0 Else AktualisiereGridAufmasse()
                ÖffneVorgang(iNeu, ART_Aufmass, 0)
            Case "Aufmass_Bearbeiten"
                but_LokalAufmasseÖffnen_Click(Nothing, Nothing)
            Case "Aufmass_Loeschen"
                Dim iID As Integer = GewählteID(Grid_LokalAufmasse)
                ' Deletion is allowed only in the local view. Index 2 is excluded explicitly, on
                ' top of the -1 IDs of booked rows.
                If iID >= 0 AndAlso HistoryDaten(cb_AufmassAnzeigefilter) = 0 AndAlso cb_AufmassAnzeigefilter.SelectedIndex <> 2 AndAlso LöschenBestätigt("das Aufmass mit allen Zeilen") Then
                    ' The measurement lines are deleted first, then the order that holds them.
                    clsFunctions.deleteAuftragAufmasse(iID, ART_Aufmass, 0)
                    clsFunctions.deleteAuftrag(iID, ART_Aufmass, 0)
                    AktualisiereGridAufmasse()
                End If
        End Select
    End Sub

    Private Sub ContMen_BM_Bedarfsmeldung_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_BM_Bedarfsmeldung.CommandClick
        Dim iID As Integer = GewählteID(Grid_LokalBM)
        Select Case e.Command.Key
            Case "BM_Neu"
                ' frmBMNeu liest das vorbelegte Projekt aus den Grunddaten-Feldern (Vorgangsart 0 = Projekt).
                clsFunctions.setGrdFeld("BMNeuIndexLast", "0") : clsFunctions.setGrdFeld("BMNeuProjLast", myProjekt.ProjNr)
                frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmBMNeu, "PROJNR=" & myProjekt.ProjNr, myProjekt.ProjNr, -1, -1)
            Case "BM_Kopieren"
                If iID >= 0 Then frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.frmBMNeu, "PROJNR=" & myProjekt.ProjNr & ";KOPIE=TRUE", myProjekt.ProjNr, iID, -1)
            Case "BM_Bearbeiten"
                but_LokalBMÖffnen_Click(Nothing, Nothing)
            Case "BM_Loeschen"
                ' Confirmation is asked before the check, so a transmitted report only gets the
                ' notice after the user said yes.
                If iID >= 0 AndAlso LöschenBestätigt("die Bedarfsmeldung") Then
                    Dim bm As cls_BedarfsMeldung = clsFunctions.getBedarfsMeldung(iID)
                    ' A report with a central ID of 0 or more counts as transmitted and is not
                    ' deleted.
                    If bm IsNot Nothing AndAlso bm.ID_Hauptsystem > -1 Then
                        MessageBox.Show("Die Bedarfsmeldung ist bereits übertragen und kann nur ausgeblendet werden.", "Löschen nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Positions are removed before the report itself.
                        clsFunctions.deleteBedarfsPositionen(iID)
                        clsFunctions.deleteBedarfsMeldung(iID)
                    End If
                    AktualisiereGridBM()
                End If
            Case "BM_Ausblenden"
                ' Ausgeblendete Bedarfsmeldungen tragen MOBStatus 600 (siehe getBedarfsmeldungenIDsAusgeblendetZuVorgang).
                If iID >= 0 Then
                    Dim bm As cls_BedarfsMeldung = clsFunctions.getBedarfsMeldung(iID)
                    If bm IsNot Nothing Then
                        ' Only the status changes. The report stays in the store and appears again
                        ' under filter entry 3.
                        bm.MOBStatus = 600
                        clsFunctions.updateBedarfsMeldung(bm)
                    End If
                    AktualisiereGridBM()
                End If
        End Select
    End Sub

    ''' <summary>Abgleich mit der Zentrale für eine Vorgangsart (0 Aufträge, 3 Berichte, 4 Aufmasse).</summary>
    Private Sub Abgleich(ByVal iArt As Integer, ByVal bNurSenden As Boolean)
        Dim objJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        ' If initialization fails, the method returns before the cursor or anything else is
        ' changed.
        If Not objJou.init(objSettings, objConnector) Then Exit Sub
        objJou.initForm(Me)
        Me.Cursor = Cursors.WaitCursor
        ' The send-only mode calls the upload. The full sync is used by the buttons, and the
        ' send-only entries of the three context menus use the upload.
        If bNurSenden Then
            objJou.doNurAuftragsUpload(False, iArt)
        Else
            objJou.doAuftragsabgleich(False, iArt)
        End If
        Me.Cursor = Cursors.Default
        ' After either mode, the visible inner tab is reloaded and the tile counters are
        ' recounted.
        TabControl_Aktionen_SelectedIndexChanged(Nothing, Nothing)
        If Not bgw_frmUebersicht_AktAnzeige.IsBusy Then bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
    End Sub

    Private Sub but_Datenabgleich_Click(sender As Object, e As EventArgs) Handles but_Datenabgleich.Click
        Abgleich(ART_Auftrag, False)
    End Sub

    Private Sub but_BerichtDatenabgleich_Click(sender As Object, e As EventArgs) Handles but_BerichtDatenabgleich.Click
        Abgleich(ART_Bericht, False)
    End Sub

    Private Sub but_AufmassDatenabgleich_Click(sender As Object, e As EventArgs) Handles but_AufmassDatenabgleich.Click
        Abgleich(ART_Aufmass, False)
    End Sub

    Private Sub ContMen_Abgleich_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Abgleich.CommandClick
        If e.Command.Key = "Abgleich_NurSenden" Then Abgleich(ART_Auftrag, True)
    End Sub

    Private Sub ContMen_Bericht_Abgleich_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Bericht_Abgleich.CommandClick
        If e.Command.Key = "Bericht_Abgleich_NurSenden" Then Abgleich(ART_Bericht, True)
    End Sub

    Private Sub ContMen_Aufmass_Abg_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Aufmass_Abg.CommandClick
        If e.Command.Key = "Aufmass_Abgleich_NurSenden" Then Abgleich(ART_Aufmass, True)
    End Sub

    ''' <summary>Bedarfsmeldungen abgleichen: senden, Status holen und die des Projekts laden.</summary>
    Private Sub but_BMDatenabgleich_Click(sender As Object, e As EventArgs) Handles but_BMDatenabgleich.Click
        Dim objJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        If Not objJou.init(objSettings, objConnector) Then Exit Sub
        objJou.initForm(Me)
        Me.Cursor = Cursors.WaitCursor
        ' The project's demand reports are downloaded only if the sync reports success. The grid
        ' and the counters are refreshed in either case.
        If objJou.doBedarfsmeldungenAbgleich(False) Then objJou.doBedarfsmeldungenDownload(False, VORGANGSART_Projekt, myProjekt.ProjNr)
        Me.Cursor = Cursors.Default
        AktualisiereGridBM()
        If Not bgw_frmUebersicht_AktAnzeige.IsBusy Then bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
    End Sub

    ''' <summary>Eine im Baustellenlager angelegte Bedarfsmeldung erscheint in der Liste des Projekts.</summary>
    Private Sub Ctrl_Baustellenlager1_OnBedarfsmeldungAngelegt() Handles Ctrl_Baustellenlager1.OnBedarfsmeldungAngelegt
        ' The grid and the tiles are refreshed so that the new report shows up without a manual
        ' reload.
        AktualisiereGridBM()
        If Not bgw_frmUebersicht_AktAnzeige.IsBusy Then bgw_frmUebersicht_AktAnzeige.RunWorkerAsync()
    End Sub

#End Region

#Region "Nachträge"

    ''' <summary>
    ''' Wert eines Nachtrags: iArt 1 = Angebot (Summe der GP seiner Positionen), iArt 2 = Aufmass
    ''' (aufgemessene Menge gebucht, übertragen und in Bearbeitung mal EP). Die Werte werden je
    ''' Nachtrag einmal berechnet.
    ''' </summary>
    Private Function NachtragWert(ByVal iArt As Integer, ByVal iNachtrag As Integer) As Decimal
        ' Positions and both caches are created on first use and kept until
        ' but_ProjektAktualisieren clears them.
        If oPositionenInNachträgen Is Nothing Then oPositionenInNachträgen = clsFunctions.getProjektPositionenInNachträgen(myProjekt.ProjNr)
        If oPositionsNachtragsWerteAngebot Is Nothing Then oPositionsNachtragsWerteAngebot = New Dictionary(Of Integer, Decimal)
        If oPositionsNachtragsWerteAufmass Is Nothing Then oPositionsNachtragsWerteAufmass = New Dictionary(Of Integer, Decimal)
        ' Each kind has its own cache keyed by amendment number, and any iArt other than 1 uses
        ' the measurement cache. A cached amendment is answered without recomputing.
        Dim dCache As Dictionary(Of Integer, Decimal) = If(iArt = 1, oPositionsNachtragsWerteAngebot, oPositionsNachtragsWerteAufmass)
        If dCache.ContainsKey(iNachtrag) Then Return dCache(iNachtrag)

        ' The measured sums per position are built once, on the first measurement request, and
        ' shared by all amendments.
        If iArt <> 1 AndAlso lAufmassPosSummen Is Nothing Then
            lAufmassPosSummen = New Dictionary(Of String, Decimal)
            Dim lKeys As New List(Of String)
            For Each p As cls_Position In oPositionenInNachträgen.oPositionen
                lKeys.Add(p.PosKey)
            Next
            If lKeys.Count > 0 Then
                Dim lGebucht As New List(Of Integer)
                ' The numbers of booked measurements are collected to avoid counting transmitted
                ' history lines twice.
                For Each k As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(myProjekt.ProjNr).zAufmassNummern
                    lGebucht.Add(k.Nummer)
                Next
                ' Three sources are merged. The first is the booked project lines, then local open
                ' measurement lines (flag 0), then transmitted history lines (flag 1) whose number
                ' is not already booked.
                Dim lZeilen As New List(Of cls_ProjektAufmass)(clsFunctions.getProjektAufmassZeilenByPosNr(myProjekt.ProjNr, lKeys))
                lZeilen.AddRange(clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lKeys, ART_Aufmass, 0))
                ' Übertragene Aufmasse, die schon gebucht sind, zählen nur einmal.
                lZeilen.AddRange(clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lKeys, ART_Aufmass, 1).FindAll(Function(z) Not lGebucht.Contains(z.Nummer)))
                For Each z As cls_ProjektAufmass In lZeilen
                    If z.HeaderMK <> "A" Then Continue For
                    If Not lAufmassPosSummen.ContainsKey(z.PosKey) Then lAufmassPosSummen.Add(z.PosKey, 0)
                    ' This sums per position key across all measurements of the project, not per
                    ' measurement.
                    lAufmassPosSummen(z.PosKey) += CDec(z.Ergebnis)
                Next
            End If
        End If

        ' Only positions whose amendment number matches are added. Without measured lines, or with
        ' no positions at all, the measurement value stays 0.
        Dim dWert As Decimal = 0
        For Each p As cls_Position In oPositionenInNachträgen.oPositionen
            If p.PosSaNT <> iNachtrag Then Continue For
            If iArt = 1 Then
                dWert += CDec(p.PosGP)
            ElseIf lAufmassPosSummen.ContainsKey(p.PosKey) Then
                ' Example: 4.5 measured times a unit price of 12.50 adds 56.25.
                dWert += lAufmassPosSummen(p.PosKey) * CDec(p.PosEP)
            End If
        Next
        ' Math.Round with two digits rounds midpoints to even by default. For example, 10.125
        ' becomes 10.12.
        dWert = Math.Round(dWert, 2)
        ' The rounded value is cached, so every later call for this amendment returns exactly the
        ' same figure.
        dCache(iNachtrag) = dWert
        Return dWert
    End Function

#End Region

End Class
