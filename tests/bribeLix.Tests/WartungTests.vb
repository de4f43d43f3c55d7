Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports C1.Win.C1FlexGrid

' Jobs W1-W3: maintenance plants V1/V2 of part 023, driven as frmAuftragsbearbeitung hosts them
' (clsWartungOnline, its dialogs and plant cards), against the company-server stand-in; the order sync of
' part 004 uploads what the cards recorded. Seed: V1 plant W-1001 (order MA-1001 of monteur1), V2 plants
' W2-2001 (Regie order MA-1003 and maintenance order MA-1004 of monteur2) and W2-2002.
<Collection("MobServer")>
Public Class WartungTests

    Private ReadOnly oServer As ServerFixture

    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        oServer.NeuerSpeicher()
        TestDatenbanken.NeueDatenbanken()
    End Sub

    ' ---------------------------------------------------------------- helpers

    ''' <summary>Settings and connector of a technician; the rights are those a sign-in stores for him.</summary>
    Private Function Verbinde(ByVal sUser As String, ByVal sPw As String, ByVal iPersNr As Integer, ByRef oSettings As clsSettings) As clsConnector
        oSettings = oServer.Einstellungen(sUser, sPw)
        oSettings.ALVEDORUserID = "MM" : oSettings.ALVEDORMonteurBenutzerKrzl = "MM" : oSettings.ALVEDORMonteurPersonalNr = iPersNr
        oSettings.ALVEDORUserRights = "WartungOnline_Geraetedaten=3|Wartungen_Messdaten=2|Auftragsverwaltung_Wartungsaufträge=2|Wartung_Auftrags_History=1"
        Return New clsConnector(oSettings)
    End Function

    Private Shared Function Status() As MobStateInfo
        Return New MobStateInfo With {.Message = "", .state = True}
    End Function

    Private Shared Function Feld(Of T)(ByVal o As Object, ByVal sName As String) As T
        Dim ty = o.GetType()
        While ty IsNot Nothing
            Dim fi = If(ty.GetField(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public),
                        ty.GetField("_" & sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic))   ' WithEvents
            If fi IsNot Nothing Then Return CType(fi.GetValue(o), T)
            ty = ty.BaseType
        End While
        Return CType(CObj(CType(o, Control).Controls.Find(sName, True).First()), T)
    End Function

    Private Shared Sub Rufe(ByVal o As Object, ByVal sMethode As String, ParamArray args() As Object)
        o.GetType().GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
            First(Function(m) m.Name = sMethode AndAlso m.GetParameters().Length = args.Length).Invoke(o, args)
    End Sub

    ''' <summary>Runs a on the dialog of type sTyp as soon as it shows (inside its ShowDialog).</summary>
    Private Shared Sub Bediene(ByVal sTyp As String, ByVal a As Action(Of Form))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = sTyp AndAlso x.Visible)
                                If f Is Nothing Then Return
                                tm.Stop()
                                Try
                                    a(f)
                                Finally
                                    If f.Visible Then f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Private Shared Sub Eingabe(ByVal sText As String)
        Bediene("frmW2EditField", Sub(f)
                                      Feld(Of TextBox)(f, "tb_Eingabetext").Text = sText
                                      Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                                  End Sub)
    End Sub

    ''' <summary>Takes the first hit of a search in the plant dialog (search field as preset: address fields).</summary>
    Private Shared Sub Suche(ByVal sTyp As String, ByVal sBegriff As String)
        Bediene(sTyp, Sub(f)
                          Feld(Of TextBox)(f, "tb_Suche").Text = sBegriff
                          Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                          Dim g = Feld(Of C1FlexGrid)(f, "Grid_Anlagenauswahl")
                          g.Select(1, 0)
                          Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                      End Sub)
    End Sub

    Private Shared Function Befehl(ByVal ctrl As Object, ByVal sMenu As String, ByVal sKey As String) As Janus.Windows.UI.CommandBars.CommandEventArgs
        Return New Janus.Windows.UI.CommandBars.CommandEventArgs(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(ctrl, sMenu).Commands(sKey))
    End Function

    Private Shared Sub ZeigeTab(ByVal ctrl As Object, ByVal sPage As String)
        Feld(Of Janus.Windows.UI.Tab.UITab)(ctrl, "Tab_Wartung").SelectedTab = Feld(Of Janus.Windows.UI.Tab.UITabPage)(ctrl, sPage)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The C1 stand-in drops the AllowAddNew template row when a card clears all rows; the real grid keeps it
    ''' (the cards count on it). Put it back as the real grid has it.
    ''' </summary>
    ''' <summary>Edits a cell as the user does: value in, then the grid's AfterEdit.</summary>
    Private Shared Sub Bearbeite(ByVal ctrl As Object, ByVal sGrid As String, ByVal iRow As Integer, ByVal sSpalte As String, ByVal sWert As String)
        Dim g = Feld(Of C1FlexGrid)(ctrl, sGrid)
        Dim iCol = g.Cols(sSpalte).Index
        g.SetData(iRow, iCol, sWert)
        Rufe(ctrl, sGrid & "_AfterEdit", g, New RowColEventArgs(iRow, iCol))
    End Sub

    ''' <summary>Downloads the technician's orders (part 004) and returns the local order sNr.</summary>
    Private Shared Function HoleAuftrag(ByVal oSettings As clsSettings, ByVal oCon As clsConnector, ByVal oJou As ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline, ByVal sNr As String) As cls_Auftrag
        Assert.True(oJou.init(oSettings, oCon))
        oJou.initForm(New ALVEDOR.MOB.bnMOBForm.bnMOBForm())
        Assert.True(oJou.doNurAuftragsDownload(True, 0))
        Return clsFunctions.getAuftraege(0, 0).Single(Function(a) a.Montageauftragsnummer = sNr)
    End Function

    ''' <summary>The order is closed (as the order window closes a report) and goes back with the sync (part 004).</summary>
    Private Shared Sub Zurueckgeben(ByVal oJou As ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline, ByVal a As cls_Auftrag)
        Assert.True(clsFunctions.insertAuftragLog(a.ID, clsFunctions.MontAuftragLogArt.ReportAbgeschlossen, a.MOBStatus, "MM", True, a.MontageauftragsART, 0))
        Assert.Equal(400, clsFunctions.getAuftrag(a.ID, 0, 0).MOBStatus)
        Assert.True(oJou.doNurAuftragsUpload(True, 0))
    End Sub

    ''' <summary>A form hosting the card in a panel, as the order window's maintenance tab does.</summary>
    Private Shared Function Karte(ByVal ctrl As Control) As Form
        Dim frm As New ALVEDOR.MOB.bnMOBForm.bnMOBForm() With {.Width = 1200, .Height = 800}
        Dim pnl As New Panel With {.Dock = DockStyle.Fill}
        frm.Controls.Add(pnl)
        pnl.Controls.Add(ctrl)
        ctrl.Dock = DockStyle.Fill
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' ---------------------------------------------------------------- jobs

    ' W1: search V1 and V2 plants on the server, take one over (stored locally with its addresses), reload a
    ' plant and an order, relink an order to another plant.
    <Fact>
    Public Sub W1_AnlagenSuchenUebernehmenNachladenUndUmhaengen()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur1", "geheim1", 101, oSettings)
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Dim lUebernommen As New List(Of String)
        AddHandler ow.OnWartungsanlageUebernommen, Sub(e) lUebernommen.Add(e.AnlagenNr & "/" & e.AnlagenAdressuebergabe)

        Suche("frmWartungAuswahl", "Müller")       ' name of the plant's address
        ow.ShowWartungsanlagenAuswahl(clsWartungOnline.Auswahlmodus.Normal, True, "", False)
        Suche("frmWartungV2Auswahl", "Markt")
        ow.ShowWartungsanlagenV2Auswahl(clsWartungOnline.Auswahlmodus.Normal, True, "", False, "")
        Assert.Equal({"W-1001/K10001", "W2-2001/K10003"}, lUebernommen)
        Assert.Equal("Gas-Brennwertkessel Verwaltung", clsFunctions.getWartungsanlage("W-1001").Bezeichnung)
        Assert.Equal("Trinkwasseranlage Am Markt 3", clsFunctions.getW2Anlage("W2-2001", 2).Bezeichnung)
        Assert.NotNull(clsFunctions.getAdresse("K10003"))

        Dim fb As New ALVEDOR.MOB.bnMOBForm.bnMOBForm()
        Assert.True(ow.W2AnlageNachladenEinzeln("W2-2002", fb, 2))
        Assert.Equal("Wärmepumpe EFH Schmidt", clsFunctions.getW2Anlage("W2-2002", 2).Bezeichnung)
        Assert.True(ow.WartungsauftragNachladenEinzeln("WA-5001", False, fb))
        Assert.Equal("W-1001", clsFunctions.getWartAuftrag("WA-5001").AnlagenNr)
        Dim oWA = clsFunctions.getWartAuftrag("WA-5001")         ' saved again with a fitter named D'Angelo
        oWA.Monteur = "D'Angelo"
        Assert.True(clsFunctions.insertWartAuftrag(oWA))
        Assert.Equal("D'Angelo", clsFunctions.getWartAuftrag("WA-5001").Monteur)

        Assert.True(ow.W2AuftragUpdateAnlagenBezugOnline("R-2025-010", "W2-2002", 2, False, fb))
        Dim c = Assert.Single(oCon.objService.GetAuftragByMontJournID(oCon.objAuth, Status(), 1003).MobAuftragContainerItemsContainer)
        Assert.Equal("W2-2002", c.myAuftrag.WAnlagenNr)
    End Sub

    ' W2: V1 plant card of an order: a new measurement line and device changes are kept offline and go to
    ' the server with the order's sync.
    <Fact>
    Public Sub W2_V1Karte_MessdatenUndGeraeteGehenMitDemAuftrag()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur1", "geheim1", 101, oSettings)
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Dim a = HoleAuftrag(oSettings, oCon, oJou, "MA-1001")
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.WartungsanlageNachladenEinzeln(a.WAnlagenNr, New ALVEDOR.MOB.bnMOBForm.bnMOBForm()))
        Dim ctrl = ow.initAndGetCtrlWartungHandle(oSettings, oCon, a.WAnlagenNr, a.Montageauftragsnummer)
        Using frm = Karte(ctrl)
            ZeigeTab(ctrl, "TabPage_Messdaten")
            Dim gm = Feld(Of C1FlexGrid)(ctrl, "Grid_Messdaten_Bestehende")
            Rufe(ctrl, "Cont_Messdaten_CommandClick", Nothing, Befehl(ctrl, "Cont_Messdaten", "Messdaten_NeueZeile"))
            Bearbeite(ctrl, "Grid_Messdaten_Bestehende", gm.Rows.Count - 2, "1", "9,4")   ' CO2 %

            ZeigeTab(ctrl, "TabPage_Geraetedaten")
            Dim gg = Feld(Of C1FlexGrid)(ctrl, "Grid_Gerätedaten_Bestehende")
            Bearbeite(ctrl, "Grid_Gerätedaten_Bestehende", 1, "3", "SN-NEU-1")              ' serial of the boiler
            Rufe(ctrl, "Cont_Gerätedaten_CommandClick", Nothing, Befehl(ctrl, "Cont_Gerätedaten", "Gerätedaten_NeueZeile"))
            Bearbeite(ctrl, "Grid_Gerätedaten_Bestehende", gg.Rows.Count - 2, "0", "Ausdehnungsgefäß")
            frm.Close()
        End Using

        Zurueckgeben(oJou, a)
        Dim oAnlage = oCon.objService.GetWartungsanlage(oCon.objAuth, Status(), "W-1001", True)
        Assert.Contains(oAnlage.WartMessdatenItemsContainer, Function(m) m.Messdaten.StartsWith(Date.Today.ToString("dd.MM.yyyy") & ";9,4;"))
        Assert.Contains(oAnlage.WartGerätItemsContainer, Function(g) g.Geraetedaten = "Kessel;Vaillant;ecoTEC plus 25;SN-NEU-1;")
        Assert.Contains(oAnlage.WartGerätItemsContainer, Function(g) g.Geraetedaten.StartsWith("Ausdehnungsgefäß;"))
    End Sub

    ' W3: V2 plant card: intervals and logbook from the server, a field edit (call name), a measurement, the info
    ' text of a device (info-cell editor), a new device level with a device in it; all of it reaches the server
    ' with the order's sync.
    <Fact>
    Public Sub W3_V2Karte_AnzeigenBearbeitenUndMitDemAuftragZurueck()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur2", "geheim2", 102, oSettings)
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Dim a = HoleAuftrag(oSettings, oCon, oJou, "MA-1003")
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.W2AnlageNachladenEinzeln(a.WAnlagenNr, New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), a.Anlagenart))
        Dim ctrl = ow.initAndGetCtrlWartungV2Handle(oSettings, oCon, a.WAnlagenNr, a.Montageauftragsnummer, a.Anlagenart)
        Using frm = Karte(ctrl)
            ZeigeTab(ctrl, "TabPage_Intervalle")
            Assert.Equal("Jährliche Trinkwasserprüfung", Feld(Of C1FlexGrid)(ctrl, "Grid_Intervalle").GetData(1, "InfoText"))
            ZeigeTab(ctrl, "TabPage_Anlagenbuch")
            Assert.Equal("Prüfung", Feld(Of C1FlexGrid)(ctrl, "Grid_Anlagenbuch").GetData(1, "Art"))

            ZeigeTab(ctrl, "TabPage_Anlagedaten")
            Eingabe("Trinkwasser Nord")
            Rufe(ctrl, "but_EditAnlagenRufname_Click", Nothing, EventArgs.Empty)

            ZeigeTab(ctrl, "TabPage_Messdaten")
            Dim gm = Feld(Of C1FlexGrid)(ctrl, "Grid_Messdaten_Bestehende")
            Rufe(ctrl, "Cont_Messdaten_CommandClick", Nothing, Befehl(ctrl, "Cont_Messdaten", "Messdaten_NeueZeile"))
            Bearbeite(ctrl, "Grid_Messdaten_Bestehende", gm.Rows.Count - 2, "Messwert01", "61")

            ZeigeTab(ctrl, "TabPage_Geraetedaten")
            Dim gg = Feld(Of C1FlexGrid)(ctrl, "Grid_Gerätedaten_Bestehende")
            gg.Select(Enumerable.Range(1, gg.Rows.Count - 1).First(Function(r) CStr(gg.GetData(r, "Bauteil")) = "Zirkulationspumpe"), gg.Cols("Info").Index)
            Bediene("frmCellTextbearbeitung", Sub(f)
                                                  Feld(Of Control)(f, "RTF_Box").Text = "Pumpe getauscht"
                                                  Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                              End Sub)
            Rufe(ctrl, "Grid_Gerätedaten_Bestehende_BeforeDoubleClick", gg, New BeforeMouseDownEventArgs(New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
            Eingabe("Technikraum")
            Rufe(ctrl, "but_AddEbene_Click", Nothing, EventArgs.Empty)   ' the new level is selected
            Rufe(ctrl, "Cont_Gerätedaten_CommandClick", Nothing, Befehl(ctrl, "Cont_Gerätedaten", "Gerätedaten_NeueZeile"))
            Bearbeite(ctrl, "Grid_Gerätedaten_Bestehende", gg.Rows.Count - 2, "Bauteil", "Enthärtungsanlage")
            frm.Close()
        End Using

        Zurueckgeben(oJou, a)
        Dim oAnlage = oCon.objService.GetW2Anlage(oCon.objAuth, Status(), "W2-2001", True, 2)
        Assert.Equal("Trinkwasser Nord", oAnlage.Rufname)
        Assert.Contains(oAnlage.WartMessdaten, Function(m) m.Messwert01 = "61")
        Dim oEbene = Assert.Single(oAnlage.WartGeräteEbenen, Function(e) e.Bezeichnung = "Technikraum")
        Assert.Contains(oAnlage.WartGeräte, Function(g) g.Bauteil = "Enthärtungsanlage" AndAlso g.fkEbeneId = oEbene.Id)
        Assert.Equal("Pumpe getauscht", oAnlage.WartGeräte.Single(Function(g) g.Bauteil = "Zirkulationspumpe").Info)
    End Sub

    ' W3: the V2 card's extra articles are picked in the catalogue that the field editor opens; the picker
    ' takes input while the editor is modal (Mono locks, for input, every window open before its modal loop).
    <Fact>
    Public Sub W3_Zusatzartikel_Katalog_nimmt_Eingaben_an()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur2", "geheim2", 102, oSettings)
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.W2AnlageNachladenEinzeln("W2-2001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), 2))
        Dim ctrl = ow.initAndGetCtrlWartungV2Handle(oSettings, oCon, "W2-2001", "MA-X", 2)
        Dim bEingabe As Boolean = False
        Using frm = Karte(ctrl)
            Bediene("frmW2EditField", Sub(f)
                                          Dim dtEnde = Date.Now.AddSeconds(10)
                                          Dim oKatalog As Form = Nothing
                                          While oKatalog Is Nothing AndAlso Date.Now < dtEnde
                                              Application.DoEvents()
                                              oKatalog = Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl).FirstOrDefault(Function(x) x.Visible)
                                          End While
                                          Dim oXplatUI = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
                                          bEingabe = CBool(oXplatUI.GetMethod("IsEnabled", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, {oKatalog.Handle}))
                                          oKatalog.Close()
                                      End Sub)
            Rufe(ctrl, "but_EditEinsatzinfosArtikel_Click", Nothing, EventArgs.Empty)
            frm.Close()
        End Using
        Assert.True(bEingabe)
    End Sub

    ' W3 from the program's start: monteur2's sync in the order overview brings the maintenance order MA-1004 with
    ' its V2 plant (V2 switches on, the overview reads the V2 plants of its orders); the order opens from the
    ' overview with the V2 card, and a device info written in the info-cell editor, opened by a double-click on the
    ' Info cell as the grid gets it from the mouse, reaches the server with the closed order.
    <Fact>
    Public Sub W3_Wartungsauftrag_ausDemAbgleich_InfoZelle_bisZumServer()
        Dim oSettings = Feld(Of clsSettings)(Anmeldung(oServer.Einstellungen("monteur2", ""), "geheim2"), "objSettings")
        Dim oForms As Object = GetType(ALVEDOR.MOB.bribeLix.frmMainForm).Assembly.GetType("ALVEDOR.MOB.bribeLix.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Using oMain = CType(oForms.GetType().GetProperty("frmMainForm").GetValue(oForms), ALVEDOR.MOB.bribeLix.frmMainForm)
            oMain.Init(oSettings, New clsConnector(oSettings))
            oMain.Show()
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsübersicht, "", "", -1, -1)
            Dim oUeb = oMain.MdiChildren.OfType(Of ALVEDOR.MOB.bribeLix.frmAuftragsuebersicht).Single()
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            Assert.DoesNotContain(TestDatenbanken.Meldungen, Function(s) s.Contains("W2-Anlagedaten"))
            Dim gu = Feld(Of C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            gu.Select(Enumerable.Range(1, gu.Rows.Count - 1).Single(Function(r) CStr(gu.GetData(r, "Auftragsnummer")) = "MA-1004"), 1)
            Rufe(oUeb, "Grid_LokalAufträge_DoubleClick", gu, EventArgs.Empty)
            Dim f = oMain.MdiChildren.OfType(Of ALVEDOR.MOB.bribeLix.frmAuftragsbearbeitung).Single()
            Dim oTab = Feld(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1")
            oTab.SelectedTab = oTab.TabPages("TabPage_WartungV2")
            Application.DoEvents()
            Dim ctrl = Feld(Of Control)(f, "myCtrlWartungV2")
            ZeigeTab(ctrl, "TabPage_Geraetedaten")
            Dim gg = Feld(Of C1FlexGrid)(ctrl, "Grid_Gerätedaten_Bestehende")
            Dim Zeile = Function(s As String) Enumerable.Range(1, gg.Rows.Count - 1).First(Function(r) CStr(gg.GetData(r, "Bauteil")) = s)
            gg.ShowCell(Zeile("Zirkulationspumpe"), gg.Cols("Info").Index)
            Dim pt = gg.GetCellRect(Zeile("Zirkulationspumpe"), gg.Cols("Info").Index).Location + New Size(3, 3)
            Dim Maus = Sub(sEreignis As String, iKlicks As Integer) GetType(Control).GetMethod(sEreignis, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                           Invoke(gg, {New MouseEventArgs(MouseButtons.Left, iKlicks, pt.X, pt.Y, 0)})
            Bediene("frmCellTextbearbeitung", Sub(d)
                                                  Feld(Of Control)(d, "RTF_Box").Text = "Pumpe getauscht"
                                                  Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                              End Sub)
            ' the double-click as Mono hands it on: press, release, second press, double-click, release
            Maus("OnMouseDown", 1) : Maus("OnMouseUp", 1) : Maus("OnMouseDown", 2) : Maus("OnDoubleClick", 2) : Maus("OnMouseUp", 2)
            gg.Select(Zeile("Frischwasserstation"), gg.Cols("Bauteil").Index)   ' the user goes on to the next device
            f.Close()
        End Using

        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Assert.True(oJou.init(oSettings, New clsConnector(oSettings)))
        oJou.initForm(New ALVEDOR.MOB.bnMOBForm.bnMOBForm())
        Zurueckgeben(oJou, clsFunctions.getAuftrag("MA-1004", 0, 0))
        Dim oCon = oServer.Connector("monteur2", "geheim2")
        Assert.Equal("Pumpe getauscht", oCon.objService.GetW2Anlage(oCon.objAuth, Status(), "W2-2001", True, 2).WartGeräte.Single(Function(g) g.Bauteil = "Zirkulationspumpe").Info)
    End Sub

    ' ---------------------------------------------------------------- rules

    ' Reloading: a plant the server does not know, and no access at all, each end in False with their message
    ' and store nothing; relinking to an unknown plant is refused by the server.
    <Fact>
    Public Sub Nachladen_unbekannteAnlageOderKeinZugriff_meldetUndGibtFalse()
        Dim oSettings As clsSettings = Nothing
        Dim ow As New clsWartungOnline
        ow.init(oSettings, Verbinde("monteur1", "geheim1", 101, oSettings))
        Dim fb As New ALVEDOR.MOB.bnMOBForm.bnMOBForm()
        Assert.False(ow.WartungsanlageNachladenEinzeln("X-9", fb))
        Assert.False(ow.W2AnlageNachladenEinzeln("X-9", fb, 2))
        Assert.False(ow.W2AuftragUpdateAnlagenBezugOnline("R-2025-010", "X-9", 2, False, fb))
        Dim lFalsch As New clsWartungOnline
        Dim oFalsch As clsSettings = Nothing
        lFalsch.init(oFalsch, Verbinde("monteur1", "falsch", 101, oFalsch))
        Assert.False(lFalsch.WartungsanlageNachladenEinzeln("W-1001", fb))
        Application.DoEvents()
        Threading.Thread.Sleep(300)
        Dim lMeldungen = TestDatenbanken.Meldungen.ToList()
        Assert.Equal(2, lMeldungen.Where(Function(s) s.Contains("'X-9'") AndAlso s.Contains("nicht gefunden")).Count())
        Assert.Contains(lMeldungen, Function(s) s.StartsWith("Der Zugriff auf den Webservice"))
        Assert.Null(clsFunctions.getWartungsanlage("W-1001"))
    End Sub

    ' Cards: only lines added under this order can be changed or deleted; undo takes back all of this order's
    ' device changes, so nothing of them goes with the order.
    <Fact>
    Public Sub Karten_nurEigeneZeilenAenderbar_RueckgaengigNimmtAllesZurueck()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur2", "geheim2", 102, oSettings)
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.WartungsanlageNachladenEinzeln("W-1001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm()))
        Assert.True(ow.W2AnlageNachladenEinzeln("W2-2001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), 2))

        ' V1: a measurement line of the head office stays as it is
        Dim c1 = ow.initAndGetCtrlWartungHandle(oSettings, oCon, "W-1001", "MA-X")
        Using frm = Karte(c1)
            ZeigeTab(c1, "TabPage_Messdaten")
            Bearbeite(c1, "Grid_Messdaten_Bestehende", 1, "1", "0")
            Feld(Of C1FlexGrid)(c1, "Grid_Messdaten_Bestehende").Select(1, 0)
            Rufe(c1, "Cont_Messdaten_CommandClick", Nothing, Befehl(c1, "Cont_Messdaten", "Messdaten_ZeileLoeschen"))
            frm.Close()
        End Using
        Assert.Empty(clsFunctions.getWartMessdatenINSERTsOnly("W-1001", "MA-X"))
        Assert.Equal("20.01.2025;9.1;12;4.2;", clsFunctions.getWartMessdaten("W-1001").Single().Messdaten)

        ' V2: a device of the head office can't be deleted; changed and new devices are undone together
        Dim c2 = ow.initAndGetCtrlWartungV2Handle(oSettings, oCon, "W2-2001", "MA-X", 2)
        Using frm = Karte(c2)
            ZeigeTab(c2, "TabPage_Geraetedaten")
            Dim gg = Feld(Of C1FlexGrid)(c2, "Grid_Gerätedaten_Bestehende")
            gg.Select(1, 0)
            Rufe(c2, "Cont_Gerätedaten_CommandClick", Nothing, Befehl(c2, "Cont_Gerätedaten", "Gerätedaten_ZeileLoeschen"))
            Bearbeite(c2, "Grid_Gerätedaten_Bestehende", 1, "Seriennummer", "VT-NEU")
            Eingabe("Technikraum")
            Rufe(c2, "but_AddEbene_Click", Nothing, EventArgs.Empty)
            Assert.Single(clsFunctions.getW2GeräteUPDATEsOnly("W2-2001", "MA-X"))
            Assert.Single(clsFunctions.getW2GeräteEbenenINSERTsOnly("W2-2001", "MA-X"))
            Rufe(c2, "Cont_Gerätedaten_CommandClick", Nothing, Befehl(c2, "Cont_Gerätedaten", "Gerätedaten_Rueckgaengig"))
            frm.Close()
        End Using
        Assert.Empty(clsFunctions.getW2GeräteUPDATEsOnly("W2-2001", "MA-X"))
        Assert.Empty(clsFunctions.getW2GeräteEbenenINSERTsOnly("W2-2001", "MA-X"))
        Assert.Equal(2, clsFunctions.getW2Geräte("W2-2001", -1, -1).Count)
        Dim lMeldungen = TestDatenbanken.Meldungen.ToList()
        Assert.Contains(lMeldungen, Function(s) s = "Es können nur selbst hinzugefügte Zeilen verändert werden")
        Assert.Contains(lMeldungen, Function(s) s.StartsWith("Es können nur selbst hinzugefügte Zeilen gelöscht werden"))
        Assert.Contains(lMeldungen, Function(s) s.StartsWith("Bitte wählen Sie eine Zeile aus, die im Rahmen dieses Auftrags"))
    End Sub

    ' W2: with column numbers in the levels' SpaltenDef that start at 1, the V1 card still stores
    ' each edited cell of a measurement line and of a device under its own column.
    <Fact>
    Public Sub W2_V1Karte_SpaltennummernAbEins_speichertJedeZelleAnIhrerStelle()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur1", "geheim1", 101, oSettings)
        oCon.objService.GetWartungsanlage(oCon.objAuth, Status(), "W-1001", True)   ' the server makes its store on first use
        oServer.Aendere("UPDATE WartungGridMasken SET SpaltenDef=@p0 WHERE idWartGridMasken=1", "[Bauteil];120;1;[Hersteller/Fabrikat];100;2;[Type];100;3;[Seriennr.];90;4")
        oServer.Aendere("UPDATE WartungGridMasken SET SpaltenDef=@p0 WHERE idWartGridMasken=2", "[Messdatum];80;1;CO2 %;60;2;CO ppm;60;3;Abgasverlust %;60;4")
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.WartungsanlageNachladenEinzeln("W-1001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm()))
        Dim ctrl = ow.initAndGetCtrlWartungHandle(oSettings, oCon, "W-1001", "MA-1001")
        Using frm = Karte(ctrl)
            ZeigeTab(ctrl, "TabPage_Messdaten")
            Dim gm = Feld(Of C1FlexGrid)(ctrl, "Grid_Messdaten_Bestehende")
            Rufe(ctrl, "Cont_Messdaten_CommandClick", Nothing, Befehl(ctrl, "Cont_Messdaten", "Messdaten_NeueZeile"))
            Bearbeite(ctrl, "Grid_Messdaten_Bestehende", gm.Rows.Count - 2, "2", "9,4")   ' CO2 %
            ZeigeTab(ctrl, "TabPage_Geraetedaten")
            Bearbeite(ctrl, "Grid_Gerätedaten_Bestehende", 1, "4", "SN-NEU-1")            ' serial of the boiler
            frm.Close()
        End Using
        Assert.Equal(Date.Today.ToString("dd.MM.yyyy") & ";9,4;;;", clsFunctions.getWartMessdatenINSERTsOnly("W-1001", "MA-1001").Single().Messdaten)
        Dim oGer = clsFunctions.getWartGeräteUPDATEsOnly("W-1001", "MA-1001").Single()
        Assert.Equal("Kessel;Vaillant;ecoTEC plus 25;SN-NEU-1;", oGer.Geraetedaten)
        Assert.Equal({"Kessel", "Vaillant", "ecoTEC plus 25", "SN-NEU-1"}, {oGer.Bauteil, oGer.Hersteller, oGer.Type, oGer.SerienNr})
    End Sub

    ' W1: the plant swap of an order in work searches fixed to the plant's address and offers only the plants at
    ' exactly that address; a local ('~') order opens it free, and a search by name still finds the plant.
    <Fact>
    Public Sub W1_Anlagentausch_festeSucheNurAnDerAdresse_freieSucheNachName()
        Dim oSettings As clsSettings = Nothing
        Dim ow As New clsWartungOnline
        ow.init(oSettings, Verbinde("monteur1", "geheim1", 101, oSettings))
        Assert.True(ow.WartungsanlageNachladenEinzeln("W-1001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm()))
        oServer.Aendere("INSERT INTO Wartungsanlagen (AnlagenNr, AnlagenAdr, EigentuemerAdr, RechnungsAdr, Bezeichnung) VALUES ('W-1002', 'K100011', 'K100011', 'K100011', 'Heizung Nebengebäude')")
        Dim Treffer = Function(f As Form) Enumerable.Range(1, Feld(Of C1FlexGrid)(f, "Grid_Anlagenauswahl").Rows.Count - 1).Select(Function(r) CStr(Feld(Of C1FlexGrid)(f, "Grid_Anlagenauswahl").GetData(r, "AnlagenNr"))).ToList()
        Dim lFest As New List(Of String), lFrei As New List(Of String)
        Bediene("frmWartungAuswahl", Sub(f) lFest.AddRange(Treffer(f)))
        ow.ShowWartungsanlagenAuswahl(clsWartungOnline.Auswahlmodus.Normal, True, "K10001", True)
        Bediene("frmWartungAuswahl", Sub(f)
                                         Feld(Of TextBox)(f, "tb_Suche").Text = "Müller"
                                         Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                                         lFrei.AddRange(Treffer(f))
                                     End Sub)
        ow.ShowWartungsanlagenAuswahl(clsWartungOnline.Auswahlmodus.Normal, True, "K10001", False)
        Assert.Equal({"W-1001"}, lFest)
        Assert.Equal({"W-1001"}, lFrei)
    End Sub

    ' W3: the V2 card shows the link of the plant's remark also after a brace in the text before it, and a
    ' refresh after the head office cleared the hint text keeps only the extra-article box highlighted.
    <Fact>
    Public Sub W3_V2Karte_BemerkungslinkNachKlammer_HinweisfarbeNachAktualisierung()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur2", "geheim2", 102, oSettings)
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Assert.True(ow.W2AnlageNachladenEinzeln("W2-2001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), 2))
        oServer.Aendere("UPDATE W2Anlagen SET Bemerkung=@p0 WHERE AnlagenNr='W2-2001'", "Schlüssel {Kasten 3} beim Hausmeister, {@HTML:text=Plan|link=http://127.0.0.1/plan.pdf}")
        Assert.True(ow.W2AnlageNachladenEinzeln("W2-2001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), 2))
        Dim ctrl = ow.initAndGetCtrlWartungV2Handle(oSettings, oCon, "W2-2001", "MA-X", 2)
        Using frm = Karte(ctrl)
            Dim llbl = Feld(Of LinkLabel)(ctrl, "llbl_AnlagenbemerkungLinks")
            Assert.Equal("Plan", llbl.Text)
            Assert.Equal("http://127.0.0.1/plan.pdf", Assert.Single(llbl.Links.Cast(Of LinkLabel.Link)).LinkData)
            Assert.Equal(Color.LightYellow, Feld(Of TextBox)(ctrl, "tb_Einsatzinfos").BackColor)

            oServer.Aendere("UPDATE W2Anlagen SET NaechsterEinsatzInfos='', Zusatzartikel=@p0 WHERE AnlagenNr='W2-2001'", "SHK;4711")
            Assert.True(ow.W2AnlageNachladenEinzeln("W2-2001", New ALVEDOR.MOB.bnMOBForm.bnMOBForm(), 2))
            ow.initOrUpdateCtrlWartung2("W2-2001", "MA-X")
            Assert.NotEqual(Color.LightYellow, Feld(Of TextBox)(ctrl, "tb_Einsatzinfos").BackColor)
            Assert.Equal(Color.LightYellow, Feld(Of TextBox)(ctrl, "tb_EinsatzinfosArtikel").BackColor)
            frm.Close()
        End Using
    End Sub

    ' Taking over a V2 plant while the access test fails shows the message and takes nothing over.
    <Fact>
    Public Sub V2Uebernahme_OhneZugriff_meldetUndUebernimmtNichts()
        Dim oSettings As clsSettings = Nothing
        Dim oCon = Verbinde("monteur1", "geheim1", 101, oSettings)
        Dim ow As New clsWartungOnline
        ow.init(oSettings, oCon)
        Dim lUebernommen As New List(Of String)
        AddHandler ow.OnWartungsanlageUebernommen, Sub(e) lUebernommen.Add(e.AnlagenNr)
        Bediene("frmWartungV2Auswahl", Sub(f)
                                           Feld(Of TextBox)(f, "tb_Suche").Text = "Markt"
                                           Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                                           Feld(Of C1FlexGrid)(f, "Grid_Anlagenauswahl").Select(1, 0)
                                           oCon.objAuth.Password = "falsch"
                                           Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                                       End Sub)
        ow.ShowWartungsanlagenV2Auswahl(clsWartungOnline.Auswahlmodus.Normal, True, "", False, "")
        Assert.Empty(lUebernommen)
        Assert.Contains(TestDatenbanken.Meldungen, Function(s) s.StartsWith("Der Zugriff auf den Webservice"))
    End Sub

End Class
