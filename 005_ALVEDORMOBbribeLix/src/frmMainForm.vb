Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Hauptfenster: MDI-Host der Programmfenster. Zeigt die Übersicht (frmUebersicht), öffnet über
''' OpenMdiForm das Fenster zu jedem bribeLixForms-Wert, beantwortet die Host-Ereignisse der
''' Fenster (bnMOBForm) und zählt den automatischen Abgleich herunter.
''' </summary>
Public Class frmMainForm

    ''' <summary>
    ''' Both references are handed on to every window this form opens and are read by the background
    ''' run, so they must be set through Init before the form loads.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    ''' <summary>
    ''' Because the field is declared WithEvents, every Handles frmUeb clause below follows
    ''' whichever instance is assigned to it: assigning a new overview detaches the old one's
    ''' handlers and attaches the new one's.
    ''' </summary>
    Private WithEvents frmUeb As frmUebersicht

    ''' <summary>Sekunden bis zum Start des nächsten automatischen Abgleichs.</summary>
    Private iAutoAbglRestlaufzeit As Integer = 0
    ''' <summary>
    ''' Set once closing has begun, so that children's FormClosed handlers and a background run that
    ''' finishes late no longer reload the overview.
    ''' </summary>
    Private bBeenden As Boolean = False

    ''' <summary>
    ''' Must run before Show, because Load already reads objSettings for the window title.
    ''' </summary>
    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    Private Sub frmMainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Uses the same key as FormClosing, so the position stored on closing is the one restored
        ' here.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmMainForm", False)
        Me.Text = "bribeLix - " & objSettings.ALVEDORMonteurName
        ' The menu groups are built before the overview is shown; each group is inserted in front
        ' of the exit item.
        ErstelleMenue()
        ZeigeUebersicht()
    End Sub

    Private Sub frmMainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Set before anything else so the guard in AktualisiereUebersicht applies for the rest of
        ' the shutdown.
        bBeenden = True
        ' Stopping the countdown prevents a new background run from starting, but a run already in
        ' progress is not cancelled.
        tmr_AutoAbgleich.Stop()
        clsRegistry.FormToRegistry(Me, "bribeLix_frmMainForm", False)
    End Sub

#Region "Fenster"

    Private Sub ZeigeUebersicht()
        ' A closed overview is disposed, so the overview is created again instead of being reused.
        If frmUeb Is Nothing OrElse frmUeb.IsDisposed Then
            ' This assignment hooks up all frmUeb event handlers of this class to the new
            ' instance.
            frmUeb = New frmUebersicht(objSettings, objConnector)
            frmUeb.MdiParent = Me
            frmUeb.Dock = DockStyle.Fill
            ' Schließt ein Fenster, holt Mono das nächste in Tab-Reihenfolge nach vorn: ein anderes offenes, nicht die Übersicht.
            frmUeb.TabStop = False
            frmUeb.Show()
            frmUeb.AktualisiereAnzeige()
        Else
            frmUeb.BringToFront()
            frmUeb.Activate()
            ' Goes through the guarded refresh, so a reload that is already running is not started
            ' a second time.
            AktualisiereUebersicht()
        End If
    End Sub

    ''' <summary>
    ''' Schließt ein maximiertes Fenster, maximiert Mono das nächste, auch die Übersicht. Sie füllt das
    ''' Hauptfenster über Dock; maximiert setzten Dock und MDI ihre Größe ohne Ende gegeneinander, und das
    ''' Hauptfenster antwortete nicht mehr. Die Übersicht bleibt daher nie maximiert.
    ''' </summary>
    Private Sub frmUeb_Resize(sender As Object, e As EventArgs) Handles frmUeb.Resize
        ' Setting WindowState here raises Resize again, but the state is then Normal, so the
        ' condition fails and the recursion stops after one level.
        If frmUeb.WindowState = FormWindowState.Maximized Then frmUeb.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>Lädt die Kacheln neu, sofern gerade kein Neuladen läuft.</summary>
    Private Sub AktualisiereUebersicht()
        If bBeenden OrElse frmUeb Is Nothing OrElse frmUeb.IsDisposed Then Exit Sub
        ' Either loader still running means fresh data is on its way, so this request is dropped
        ' rather than queued.
        If frmUeb.bgw_frmUebersicht_AktAnzeige.IsBusy OrElse frmUeb.bgw_frmUebersicht_AktAnzeigeOnline.IsBusy Then Exit Sub
        frmUeb.AktualisiereAnzeige()
    End Sub

    ''' <summary>
    ''' Öffnet das Fenster zu eForm mit den Parametern des Aufrufers. Ist dasselbe Fenster (gleiche
    ''' Art, Param2 und IDs) schon offen, wird es nach vorn geholt und mit Param1/Param2 aktualisiert.
    ''' </summary>
    Public Sub OpenMdiForm(ByVal eForm As clsFunctions.bribeLixForms, ByVal sParam1 As String, ByVal sParam2 As String, ByVal iID1 As Integer, ByVal iID2 As Integer)

        ' _Keins stands for "no window": the overview is shown instead.
        If eForm = clsFunctions.bribeLixForms._Keins Then
            ZeigeUebersicht()
            Exit Sub
        End If

        ' The key leaves out sParam1, so a second call that differs only in sParam1 finds the open
        ' window and passes sParam1 to it. With an empty sParam2, iID1 = 42 and iID2 = -1, the key
        ' ends in "||42|-1".
        Dim sSchluessel As String = CInt(eForm).ToString & "|" & sParam2 & "|" & iID1.ToString & "|" & iID2.ToString
        For Each oOffen As Form In Me.MdiChildren
            ' Only windows tagged further down carry a string Tag. The Support and test windows,
            ' which open without this method, never match and open anew on each click.
            If TypeOf oOffen.Tag Is String AndAlso CStr(oOffen.Tag) = sSchluessel AndAlso Not oOffen.IsDisposed Then
                ' Only bnMOBForm windows are told about the new parameters; other window types are
                ' just brought to the front.
                If TypeOf oOffen Is bnMOBForm.bnMOBForm Then CType(oOffen, bnMOBForm.bnMOBForm).extAktualisiereAnzeige(sParam1, sParam2)
                oOffen.BringToFront()
                oOffen.Activate()
                Exit Sub
            End If
        Next

        Dim oForm As Form = Nothing
        ' Each case either sets oForm or does its own work and leaves with Exit Sub. Those cases
        ' never get a Tag, so they are never matched as already open.
        Select Case eForm
            Case clsFunctions.bribeLixForms.frmEinstellungen
                oForm = New frmEinstellungen(objSettings, objConnector)
            Case clsFunctions.bribeLixForms.frmProjektdetails
                oForm = New frmProjektdetails(objSettings, objConnector, sParam2, sParam1)
            Case clsFunctions.bribeLixForms.frmProjektübersicht
                ' Projektsuche online (Teil 021): das gewählte Projekt wird vollständig in <ProjNr>.mdb
                ' geladen und seine Projektakte geöffnet.
                Dim oProjektsuche As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
                oProjektsuche.init(objSettings, objConnector)
                AddHandler oProjektsuche.OnProjektUebernommen,
                    Sub(ev As ALVEDOR.MOB.bnMOBProjektOnline.ProjektAuswahlOnlineEventArgs)
                        ' The project number becomes sParam2 and so part of the key, which gives
                        ' each project its own details window. If loading fails, nothing opens.
                        If oProjektsuche.loadProjektOnlineExtended(ev.ProjNr, False, Me) Then OpenMdiForm(clsFunctions.bribeLixForms.frmProjektdetails, "PROJEKTUEB=TRUE", ev.ProjNr, -1, -1)
                    End Sub
                oProjektsuche.ShowProjektAuswahl(ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline.Auswahlmodus.Projekte, True)
                ' DisposeItems follows directly on the return of ShowProjektAuswahl, so only a
                ' selection raised before that point reaches the handler above.
                oProjektsuche.DisposeItems()
                Exit Sub
            Case clsFunctions.bribeLixForms.frmLagerAllgClient
                ' Lager: erst die Wahl zwischen Lager-Client und Inventur
                Using oAuswahl As New frmLagerAuswahlFunktion
                    ' If the dialog is closed without a choice, neither branch applies, oForm
                    ' stays Nothing, and the Exit Sub below leaves without the "not available"
                    ' message.
                    oAuswahl.ShowDialog(Me)
                    If oAuswahl.myAuswahl = frmLagerAuswahlFunktion.Lageranwendung.AllgClient Then oForm = New frmLagerClient(objSettings, objConnector)
                    ' The inventory goes through OpenMdiForm again under its own form value, so it
                    ' gets its own key and is found again if it is already open.
                    If oAuswahl.myAuswahl = frmLagerAuswahlFunktion.Lageranwendung.Inventur Then OpenMdiForm(clsFunctions.bribeLixForms.frmLagerInventur, sParam1, sParam2, iID1, iID2)
                End Using
                If oForm Is Nothing Then Exit Sub
            Case clsFunctions.bribeLixForms.frmLagerKFZUmbuchung, clsFunctions.bribeLixForms.frmLagerMaterialausgabe, clsFunctions.bribeLixForms.frmLagerMaterialrückgabe
                ' These three entries create the same window class, but each is keyed with its own
                ' form value. They can therefore be open side by side, alongside a client opened
                ' via the Lager choice.
                oForm = New frmLagerClient(objSettings, objConnector)
            Case clsFunctions.bribeLixForms.frmLagerInventur
                oForm = New frmLagerInventur(objSettings, objConnector, True)
            Case clsFunctions.bribeLixForms.frmGeraeteverwaltung
                oForm = New frmGumv(objSettings, objConnector, True)
            Case clsFunctions.bribeLixForms.frmKatalogspflege
                oForm = New frmKatalogspflege(objSettings, objConnector)
            Case clsFunctions.bribeLixForms.frmTextbausteine
                oForm = New frmTextbausteinpflege(objSettings, objConnector)
            Case clsFunctions.bribeLixForms.frmArtikelkatalog
                ' Artikelsuche im Suchindex der Kataloge (Teil 002)
                oForm = New ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl(objSettings, objConnector, True)
            Case clsFunctions.bribeLixForms.frmBrowser
                ' Online-Portal (Teil 020), angemeldet auf den Kalender des Benutzers
                Dim oBrowser As New ALVEDOR.MOB.bnMOBBrowser.clsBrowser
                oBrowser.init(objSettings, objConnector)
                ' No MDI window is created here, so the browser is disposed as soon as this call
                ' returns.
                oBrowser.openAndNavigateModal(ALVEDOR.MOB.bnMOBBrowser.clsBrowser.elogintarget.Terminverwaltung_Benutzerkalender_04, "")
                oBrowser.Dispose()
                Exit Sub
            Case clsFunctions.bribeLixForms.frmPinÜbersicht
                oForm = New frmPinÜbersicht(objSettings, objConnector)
            Case clsFunctions.bribeLixForms.frmAuftragsübersicht
                ' iID1: der zu markierende Auftrag
                oForm = New frmAuftragsuebersicht(objSettings, objConnector, iID1)
            Case clsFunctions.bribeLixForms.frmAuftragNeu
                oForm = New frmAuftragNeu(objSettings, objConnector, sParam1)
            Case clsFunctions.bribeLixForms.frmAuftragsbearbeitung
                ' iID1: Auftrags-ID, iID2: MontageauftragsART (-1 = Montageauftrag), sParam2 "HISTORYDATEN=TRUE": aus der Historie
                oForm = New frmAuftragsbearbeitung(objSettings, objConnector, iID1, sParam1, iID2, If(sParam2.ToUpper.Contains("HISTORYDATEN=TRUE"), 1, 0))
            Case clsFunctions.bribeLixForms.frmBMNeu
                oForm = New frmBMNeu(objSettings, objConnector, sParam1)
            Case clsFunctions.bribeLixForms.frmBMbearbeitung
                oForm = New frmBMbearbeitung(objSettings, objConnector, iID1, sParam1, True)
            Case clsFunctions.bribeLixForms.frmBMübersicht
                ' Übersicht der Bedarfsmeldungen: auswählen, dann die gewählte bearbeiten
                Using oAuswahl As New frmBMAuswahl(objSettings, objConnector, iID1)
                    oAuswahl.ShowDialog(Me)
                    If oAuswahl.myBedarfsMeldungWurdeÜbernommen AndAlso oAuswahl.myObjBedarfsMeldung IsNot Nothing Then
                        ' The chosen ID becomes iID1 with an empty sParam2, so reopening the same
                        ' report finds its open editing window.
                        OpenMdiForm(clsFunctions.bribeLixForms.frmBMbearbeitung, sParam1, "", oAuswahl.myObjBedarfsMeldung.ID, -1)
                    End If
                End Using
                Exit Sub
            Case clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich
                oForm = New frmZeitmeldung(objSettings, objConnector, eAufrufart.Personenbezogen)
            Case clsFunctions.bribeLixForms.frmZeitmeldungVorgangsbezogen
                ' sParam2: VorgangsNr, iID1: VorgangsArt (ohne Angabe wählt der Nutzer den Vorgang im Fenster)
                oForm = New frmZeitmeldung(objSettings, objConnector, eAufrufart.Vorgangsbezogen, If(iID1 >= 0, iID1, CInt(eVorgangsart.PROJEKT)), sParam2)
        End Select

        ' Reached only by form values that have no case above.
        If oForm Is Nothing Then
            MessageBox.Show("Das Fenster '" & eForm.ToString & "' ist in diesem Programmstand nicht verfügbar.", "Fenster nicht verfügbar",
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The Tag is set only here, after construction, so only windows created through this
        ' method can be found again by the key loop.
        oForm.Tag = sSchluessel
        ZeigeMdiForm(oForm)

    End Sub

    ''' <summary>Zeigt ein Fenster im Hauptfenster und verbindet die Host-Ereignisse eines bnMOBForm.</summary>
    Private Sub ZeigeMdiForm(ByVal oForm As Form)
        ' Only bnMOBForm windows raise the host actions and queries handled further down; every
        ' window gets the FormClosed handler.
        If TypeOf oForm Is bnMOBForm.bnMOBForm Then
            Dim oMOBForm As bnMOBForm.bnMOBForm = CType(oForm, bnMOBForm.bnMOBForm)
            AddHandler oMOBForm.doBribeLixAction, AddressOf Child_doBribeLixAction
            AddHandler oMOBForm.getBribeLixInformationBoolean, AddressOf Child_getBribeLixInformationBoolean
        End If
        AddHandler oForm.FormClosed, AddressOf Child_FormClosed
        ' The design size has to be read before MdiParent and Show, because both can already
        ' change the size.
        Dim oEntwurf As Size = oForm.Size
        oForm.MdiParent = Me
        oForm.Show()
        ' Mono nimmt die Anker verborgener Steuerelemente (z. B. Warenkorb des Lager-Clients) beim ersten Anzeigen
        ' gegen die schon geänderte Größe auf (gespeicherte Größe; maximiert, auch unter einem maximierten Fenster):
        ' eingeblendet stünden sie an ihrer Stelle im Entwurf. Sie werden daher in der Entwurfsgröße neu aufgenommen.
        If oForm.Size <> oEntwurf Then
            Dim eZustand As FormWindowState = oForm.WindowState
            ' The size only takes effect in the Normal state. The size read next is the one after
            ' leaving maximized, and it is restored at the end.
            oForm.WindowState = FormWindowState.Normal
            Dim oGroesse As Size = oForm.Size
            oForm.Size = oEntwurf
            oForm.SuspendLayout()
            ' ResumeLayout(False) ends the suspension without forcing a layout pass; the size
            ' changes around it do the layout work.
            oForm.ResumeLayout(False)
            oForm.Size = oGroesse
            ' The window is restored to its earlier size and then to its earlier state, e.g.
            ' maximized again.
            oForm.WindowState = eZustand
        End If
        oForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Fires for every window shown through ZeigeMdiForm, including Support and test.
    ''' </summary>
    Private Sub Child_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' zurück auf der Übersicht: Anzahlen können sich geändert haben
        AktualisiereUebersicht()
    End Sub

    ''' <summary>Menü: je Eintrag das Fenster eines bribeLixForms-Werts, geöffnet über OpenMdiForm.</summary>
    Private Sub ErstelleMenue()
        ' Each group is inserted just in front of mnu_Beenden. The groups therefore appear in call
        ' order, with the exit item staying last.
        Dim oGruppe As ToolStripMenuItem = MenueGruppe("Aufträge")
        MenueEintrag(oGruppe, "Auftragsübersicht", clsFunctions.bribeLixForms.frmAuftragsübersicht)
        MenueEintrag(oGruppe, "Neuer Auftrag", clsFunctions.bribeLixForms.frmAuftragNeu, "AUFTRBEARB=TRUE")
        oGruppe = MenueGruppe("Bedarfsmeldungen")
        MenueEintrag(oGruppe, "Übersicht", clsFunctions.bribeLixForms.frmBMübersicht)
        MenueEintrag(oGruppe, "Neue Bedarfsmeldung", clsFunctions.bribeLixForms.frmBMNeu, "AUFTRBEARB=TRUE")
        oGruppe = MenueGruppe("Zeitmeldungen")
        MenueEintrag(oGruppe, "Persönlich", clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich)
        MenueEintrag(oGruppe, "Vorgangsbezogen", clsFunctions.bribeLixForms.frmZeitmeldungVorgangsbezogen)
        oGruppe = MenueGruppe("Projekte")
        MenueEintrag(oGruppe, "Projektübersicht", clsFunctions.bribeLixForms.frmProjektübersicht)
        MenueEintrag(oGruppe, "Pinnwände", clsFunctions.bribeLixForms.frmPinÜbersicht)
        oGruppe = MenueGruppe("Lager")
        MenueEintrag(oGruppe, "Lager", clsFunctions.bribeLixForms.frmLagerAllgClient)
        MenueEintrag(oGruppe, "Inventur", clsFunctions.bribeLixForms.frmLagerInventur)
        MenueEintrag(oGruppe, "KFZ-Umbuchung", clsFunctions.bribeLixForms.frmLagerKFZUmbuchung)
        MenueEintrag(oGruppe, "Materialausgabe", clsFunctions.bribeLixForms.frmLagerMaterialausgabe)
        MenueEintrag(oGruppe, "Materialrückgabe", clsFunctions.bribeLixForms.frmLagerMaterialrückgabe)
        MenueEintrag(oGruppe, "Geräteverwaltung", clsFunctions.bribeLixForms.frmGeraeteverwaltung)
        oGruppe = MenueGruppe("Extras")
        MenueEintrag(oGruppe, "Artikelkatalog", clsFunctions.bribeLixForms.frmArtikelkatalog)
        MenueEintrag(oGruppe, "Katalogpflege", clsFunctions.bribeLixForms.frmKatalogspflege)
        MenueEintrag(oGruppe, "Textbausteine", clsFunctions.bribeLixForms.frmTextbausteine)
        MenueEintrag(oGruppe, "Portal", clsFunctions.bribeLixForms.frmBrowser)
        MenueEintrag(oGruppe, "Einstellungen", clsFunctions.bribeLixForms.frmEinstellungen)
        ' Support and the webservice test skip OpenMdiForm: they get no key, so each click opens
        ' another window, but they still get the host events and the FormClosed refresh.
        oGruppe.DropDownItems.Add("Support", Nothing, Sub() ZeigeMdiForm(New frmSupport(objSettings, objConnector)))
        oGruppe.DropDownItems.Add("Webservice-Test", Nothing, Sub() ZeigeMdiForm(New frmTest(objSettings)))
    End Sub

    Private Function MenueGruppe(ByVal sText As String) As ToolStripMenuItem
        Dim oGruppe As New ToolStripMenuItem(sText)
        ' mnu_Beenden must be a top-level item of MenuStrip1; otherwise IndexOf returns -1 and
        ' Insert throws.
        MenuStrip1.Items.Insert(MenuStrip1.Items.IndexOf(mnu_Beenden), oGruppe)
        Return oGruppe
    End Function

    ''' <summary>sParam1: z. B. "AUFTRBEARB=TRUE", das neu angelegte Element danach bearbeiten.</summary>
    Private Sub MenueEintrag(ByVal oGruppe As ToolStripMenuItem, ByVal sText As String, ByVal eForm As clsFunctions.bribeLixForms, Optional ByVal sParam1 As String = "")
        Dim oEintrag As New ToolStripMenuItem(sText)
        ' The form value and sParam1 travel in the item's Tag and are unpacked in
        ' mnu_Fenster_Click.
        oEintrag.Tag = New Object() {eForm, sParam1}
        AddHandler oEintrag.Click, AddressOf mnu_Fenster_Click
        oGruppe.DropDownItems.Add(oEintrag)
    End Sub

    Private Sub mnu_Fenster_Click(sender As Object, e As EventArgs)
        Dim oTag() As Object = CType(CType(sender, ToolStripMenuItem).Tag, Object())
        ' Menu calls always pass an empty sParam2 and -1 for both IDs, so there is one window per
        ' menu entry.
        OpenMdiForm(CType(oTag(0), clsFunctions.bribeLixForms), CStr(oTag(1)), "", -1, -1)
    End Sub

    Private Sub mnu_Uebersicht_Click(sender As Object, e As EventArgs) Handles mnu_Uebersicht.Click
        ' The overview goes through the same entry point as the _Keins case.
        OpenMdiForm(clsFunctions.bribeLixForms._Keins, "", "", -1, -1)
    End Sub

    Private Sub mnu_Beenden_Click(sender As Object, e As EventArgs) Handles mnu_Beenden.Click
        Me.Close()
    End Sub

#End Region

#Region "Kacheln der Übersicht"

    Private Sub frmUeb_DatenzugriffInitialisiert() Handles frmUeb.DatenzugriffInitialisiert
        ' erst nach dem ersten Laden der lokalen Daten beginnt der automatische Abgleich
        If Not tmr_AutoAbgleich.Enabled AndAlso Not bgw_AutoAbgleich.IsBusy Then AutoAbgleichZuruecksetzen()
    End Sub

    Private Sub frmUeb_OpenUebersichtMontageauftraege() Handles frmUeb.OpenUebersichtMontageaufträge
        OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsübersicht, "", "", -1, -1)
    End Sub

    Private Sub frmUeb_OpenUebersichtBedarfsmeldungen() Handles frmUeb.OpenUebersichtBedarfsmeldungen
        OpenMdiForm(clsFunctions.bribeLixForms.frmBMübersicht, "", "", -1, -1)
    End Sub

    Private Sub frmUeb_OpenUebersichtZeitmeldungPersoenlich() Handles frmUeb.OpenUebersichtZeitmeldungPersoenlich
        OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich, "", "", -1, -1)
    End Sub

    Private Sub frmUeb_OpenUebersichtZeitmeldungBaustelle() Handles frmUeb.OpenUebersichtZeitmeldungBaustelle
        OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungVorgangsbezogen, "", "", -1, -1)
    End Sub

    Private Sub frmUeb_OpenProjektdetails(sProjNr As String) Handles frmUeb.OpenProjektdetails
        ' The project number is passed as sParam2, so each project opens in its own window.
        OpenMdiForm(clsFunctions.bribeLixForms.frmProjektdetails, "", sProjNr, -1, -1)
    End Sub

    Private Sub frmUeb_OpenProjektuebersicht() Handles frmUeb.OpenProjektübersicht
        OpenMdiForm(clsFunctions.bribeLixForms.frmProjektübersicht, "", "", -1, -1)
    End Sub

    Private Sub frmUeb_OpenPinuebersicht() Handles frmUeb.OpenPinübersicht
        OpenMdiForm(clsFunctions.bribeLixForms.frmPinÜbersicht, "", "", -1, -1)
    End Sub

#End Region

#Region "Host-Ereignisse der Fenster (bnMOBForm)"

    Private Sub Child_doBribeLixAction(sActionName As String, sActionParameter As String)
        ' Action names are compared case-insensitively; unknown names are ignored.
        Select Case sActionName.ToUpper
            Case "AUTOABGLEICHSTARTETINSEKUNDEN_RESET"
                ' A reset during a run is skipped, because the end of every run resets the
                ' countdown anyway.
                If Not bgw_AutoAbgleich.IsBusy Then AutoAbgleichZuruecksetzen()
            Case "AUTOABGLEICHSTARTETINSEKUNDEN_STOP"
                ' Only the countdown stops; a run in progress continues, and the next reset starts
                ' counting again.
                tmr_AutoAbgleich.Stop()
        End Select
    End Sub

    ''' <summary>
    ''' For unknown names bValue keeps the value the caller passed in.
    ''' </summary>
    Private Sub Child_getBribeLixInformationBoolean(sParamName As String, ByRef bValue As Boolean)
        Select Case sParamName.ToUpper
            Case "BGW_AUTOABGLEICH_ISBUSY"
                bValue = bgw_AutoAbgleich.IsBusy
        End Select
    End Sub

#End Region

#Region "Automatischer Abgleich"

    ''' <summary>
    ''' Startet den Countdown neu mit dem eingestellten Zyklus (Minuten); ohne aktiven Auto-Abgleich
    ''' läuft kein Countdown.
    ''' </summary>
    Private Sub AutoAbgleichZuruecksetzen()
        ' Stopping first means that switching automatic sync off also halts a countdown that is
        ' already running.
        tmr_AutoAbgleich.Stop()
        If objSettings.AutoAbgl_Aktiv <> 1 Then Exit Sub
        ' A cycle of 15 minutes gives 900. With a cycle of 0 the first tick brings the counter to
        ' -1, and the run starts right away.
        iAutoAbglRestlaufzeit = objSettings.AutoAbgl_Zyklus * 60
        If frmUeb IsNot Nothing AndAlso Not frmUeb.IsDisposed Then frmUeb.setAutoAbglRestlaufzeit(iAutoAbglRestlaufzeit)
        tmr_AutoAbgleich.Start()
    End Sub

    Private Sub tmr_AutoAbgleich_Tick(sender As Object, e As EventArgs) Handles tmr_AutoAbgleich.Tick
        iAutoAbglRestlaufzeit -= 1
        If frmUeb IsNot Nothing AndAlso Not frmUeb.IsDisposed Then frmUeb.setAutoAbglRestlaufzeit(iAutoAbglRestlaufzeit)
        ' The counter is shown on every tick, including the last one, before the run starts.
        If iAutoAbglRestlaufzeit > 0 Then Exit Sub

        tmr_AutoAbgleich.Stop()
        ' If a run is still busy, the timer stays stopped with no new run; that run's completion
        ' restarts the countdown.
        If bgw_AutoAbgleich.IsBusy Then Exit Sub
        If frmUeb IsNot Nothing AndAlso Not frmUeb.IsDisposed Then frmUeb.setAutoAbglRunning(True)
        ' The running flag is set on the UI thread before the worker starts; it is cleared again
        ' in RunWorkerCompleted.
        bgw_AutoAbgleich.RunWorkerAsync()
    End Sub

    Private Sub bgw_AutoAbgleich_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw_AutoAbgleich.DoWork
        ' "nur bestehende Verbindung" (1): ohne Netz wird nicht abgeglichen
        If objSettings.AutoAbgl_Verbindung <= 1 AndAlso Not System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            e.Result = "keine Verbindung"
            Exit Sub
        End If
        ' Stays the result if doAutoAbgleich returns early, as it does when the sync object cannot
        ' be initialised.
        Dim sStatus As String = "nicht ausgeführt"
        ' Runs on the worker thread. Each enabled step runs even after an earlier one failed,
        ' because its result is combined with And only after the call. An error reported through
        ' the error event makes the status "nicht erfolgreich" plus the short message even if
        ' every step returned True.
        doAutoAbgleich(sStatus)
        e.Result = sStatus
    End Sub

    ''' <summary>
    ''' Der Abgleich selbst (Teil 004 clsMontJournOnline) steht in frmMainForm.AutoAbgleich.vb und kommt
    ''' mit Teil 004 in den Build.
    ''' </summary>
    Partial Private Sub doAutoAbgleich(ByRef sStatus As String)
    End Sub

    Private Sub bgw_AutoAbgleich_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgw_AutoAbgleich.RunWorkerCompleted
        ' Error is checked first, because reading Result after an exception in DoWork throws
        ' instead of returning a value.
        Dim sStatus As String = If(e.Error IsNot Nothing, "Fehler: " & e.Error.Message, CStr(e.Result))
        ' Einst_AutoAbgleich zeigt diesen Stand an ("aktiv (derzeit ...)")
        clsFunctions.setGrdFeld("AutoAbgl_Aktiv", Date.Now.ToString("dd.MM.yyyy HH:mm") & " " & sStatus)
        If frmUeb IsNot Nothing AndAlso Not frmUeb.IsDisposed Then frmUeb.setAutoAbglRunning(False)
        AktualisiereUebersicht()
        ' The countdown restarts after every run, failed ones included, as long as automatic sync
        ' is active; this reset is not blocked by bBeenden.
        AutoAbgleichZuruecksetzen()
    End Sub

#End Region

End Class
