Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix
Imports System.Reflection

' Measurements (A1-A5) and the project file (P1-P5), through the program's own
' windows and controls on fresh local databases and the server stand-in (seed: project P-2025-001
' with titles 01/02, positions 01.0010 heaters, 01.0020 copper pipe (24 m offered), 02.0010 heat pump,
' a booked measurement no. 1 on 01.0020 and a delivery note LS-900 in the site stock).
' Message boxes are closed by TestDatenbanken's watcher (a question then counts as "No").
<Collection("Datenbanken")>
Public Class AufmassProjektTests
    Implements IClassFixture(Of ServerFixture)

    Private Const PNR As String = "P-2025-001"
    Private Shared ReadOnly POS_ROHR As String = clsFunctions.getPosKey(PNR, "01.0020")
    Private ReadOnly oServer As ServerFixture
    Private ReadOnly oSettings As clsSettings
    Private ReadOnly oCon As clsConnector
    Private Shared ReadOnly oAsm As Assembly = GetType(frmMainForm).Assembly

    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        oServer.NeuerSpeicher()
        NeueDatenbanken()
        oSettings = oServer.Einstellungen("monteur1", "geheim1")
        oSettings.ALVEDORUserID = "MM"
        oSettings.ALVEDORUserRights = "enuProjektaufmassStatistik=1"
        oCon = oServer.Connector("monteur1", "geheim1")
    End Sub

    Private Shared Function Rufe(ByVal o As Object, ByVal sMethode As String, ParamArray args() As Object) As Object
        Dim t0 As Type = o.GetType()
        While t0 IsNot Nothing
            For Each m In t0.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                If m.Name = sMethode AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(o, args)
            Next
            t0 = t0.BaseType
        End While
        Throw New MissingMethodException(o.GetType().Name, sMethode)
    End Function

    ''' <summary>
    ''' P5 as the main window's project search does it: the header (what frmProjektAuswahl stores),
    ''' then the whole project into &lt;ProjNr&gt;.mdb.
    ''' </summary>
    Private Function ProjektHolen() As Boolean
        Dim p As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
        p.init(oSettings, oCon)
        Dim f As New ALVEDOR.MOB.bnMOBForm.bnMOBForm
        Return p.loadProjektOnline(PNR, True, f) AndAlso p.loadProjektOnlineExtended(PNR, False, f)
    End Function

    ''' <summary>
    ''' Waits until the project file's background count (tiles) has finished, as a user sees it
    ''' finish; the test then goes on with the window alone.
    ''' </summary>
    Private Shared Sub WarteAufZaehler(ByVal f As frmProjektdetails)
        Dim bgw = Feld(Of System.ComponentModel.BackgroundWorker)(f, "bgw_frmUebersicht_AktAnzeige")
        Dim t As Date = Now.AddSeconds(30)
        While bgw.IsBusy AndAlso Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The project file as the main window opens it, once its background count has finished.</summary>
    Private Shared Function Projektakte(ByVal oMain As frmMainForm) As frmProjektdetails
        oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmProjektdetails, "", PNR, -1, -1)
        Dim f = Assert.Single(oMain.MdiChildren.OfType(Of frmProjektdetails))
        WarteAufZaehler(f)
        Return f
    End Function

    ''' <summary>A5: a new measurement for the project through frmAufmassNeu; returns the sheet.</summary>
    Private Function NeuesAufmass() As cls_Auftrag
        Using f As New frmAufmassNeu(oSettings, oCon, "", clsFunctions.getProjekt(PNR))
            Rufe(f, "but_Anlegen_Click", Nothing, EventArgs.Empty)
            Return clsFunctions.getAuftrag(f.iNewAufmassID, 4, 0)
        End Using
    End Function

    Private Shared Function Zeilen(ByVal oAufmass As cls_Auftrag) As List(Of cls_ProjektAufmass)
        Return clsFunctions.getAuftragAufmasse(oAufmass.ID, 4, 0).oAufmasszeilen.FindAll(Function(z) z.HeaderMK = "A")
    End Function

    ''' <summary>The tablet capture as the order window hosts it, with all positions shown.</summary>
    Private Function Erfassung(ByVal oAufmass As cls_Auftrag, ByRef oHost As Form) As Object
        Dim c As Control = CType(Activator.CreateInstance(oAsm.GetType("ALVEDOR.MOB.bribeLix.ctrlAufmassErfassung"), True), Control)
        oHost = New ALVEDOR.MOB.bnMOBForm.bnMOBForm With {.Width = 1200, .Height = 900}
        oHost.Controls.Add(c)
        c.Dock = DockStyle.Fill
        oHost.Show()
        Rufe(c, "InitConnector", oSettings, oCon)
        Rufe(c, "InitAufmass", oAufmass, 0)
        Feld(Of ComboBox)(c, "cb_Titel").SelectedIndex = 1
        Return c
    End Function

    ''' <summary>Records one line on a position: formula and multiplier, "Übernahme" as the button does.</summary>
    Private Shared Sub Erfasse(ByVal c As Object, ByVal sPosKey As String, ByVal sAnsatz As String, ByVal dMulti As Decimal)
        Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Positionen")
        For r As Integer = 1 To g.Rows.Count - 1
            If CStr(g.GetData(r, "PosKey")) = sPosKey Then g.Select(r, 1)
        Next
        Feld(Of TextBox)(c, "tb_Rechenansatz").Text = sAnsatz
        Feld(Of NumericUpDown)(c, "num_Multiplikator").Value = dMulti
        Rufe(c, "but_Übernahme_Click", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>The program's main window (the default instance that Sub Main runs), set up as Sub Main does.</summary>
    Private Function Hauptfenster() As frmMainForm
        Dim oForms As Object = oAsm.GetType("ALVEDOR.MOB.bribeLix.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim oMain = CType(oForms.GetType().GetProperty("frmMainForm").GetValue(oForms), frmMainForm)
        oMain.Init(oSettings, oCon)
        oMain.Show()
        Return oMain
    End Function

    ''' <summary>Acts in the window of type T once it shows (also inside its ShowDialog loop); closes it if it stays open.</summary>
    Private Shared Sub BeiFenster(Of T As Form)(ByVal Aktion As Action(Of T))
        TestDatenbanken.BeiFenster(GetType(T).Name, Sub(f) Aktion(CType(f, T)))
    End Sub

    ' P5: the project found on the server lands in its own database with header, LV, addenda,
    ' booked measurements and site stock.
    <Fact>
    Public Sub P5_Projekt_vom_Server_in_Projektdatenbank()
        Assert.True(ProjektHolen())
        Assert.Equal("Neubau EFH Schmidt - Heizung", clsFunctions.getProjekt(PNR).ProjBezeichnung)
        Assert.Equal(5, clsFunctions.getProjektPositionen(PNR, -1).oPositionen.Count)
        Assert.Single(clsFunctions.getProjektNachträge(PNR))
        Assert.Equal(2, clsFunctions.getProjektBstLagerBuchungUndBeleg(PNR).Count)
        Assert.NotNull(clsFunctions.getProjektAustauschinfo(PNR))
    End Sub

    ' P5 from the main window's menu: the search takes a project over and its project file opens once the
    ' dialog is closed; closing the file brings the search back, and the next project opens in turn.
    <Fact>
    Public Sub P5_Projektsuche_aus_dem_Menue_oeffnet_Projektakte()
        Dim Uebernimm = Sub(sSuche As String) TestDatenbanken.BeiFenster("frmProjektAuswahl",
            Sub(f)
                Feld(Of ComboBox)(f, "cb_SuchStatus").SelectedIndex = 0
                Feld(Of TextBox)(f, "tb_Suche").Text = sSuche
                Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Projektauswahl").Select(1, 0)
                Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
            End Sub)
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            Uebernimm("2025-001")
            Dim oProjekte = Feld(Of MenuStrip)(oMain, "MenuStrip1").Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Projekte")
            oProjekte.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Projektübersicht").PerformClick()
            Dim f = Assert.Single(oMain.MdiChildren.OfType(Of frmProjektdetails))
            Assert.Equal("Projekt: " & PNR, f.Text)
            WarteAufZaehler(f)
            Uebernimm("Wohnbau")
            Rufe(f, "but_Schliessen_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Projekt: P-2025-002", Assert.Single(oMain.MdiChildren.OfType(Of frmProjektdetails), Function(x) Not x.IsDisposed).Text)
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(x) x.GetType().Name = "frmProjektAuswahl" AndAlso x.Visible)
        Finally
            oMain.Close()
        End Try
    End Sub

    ' P1: the project file as the main window opens it: every tab loads, the addenda list and the
    ' list of the project's measurements show what is there.
    <Fact>
    Public Sub P1_Projektakte_Reiter_und_Aufmassliste()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Dim tc = Feld(Of TabControl)(f, "TabControl_Projektdetails")
            For Each tp As TabPage In tc.TabPages
                tc.SelectedTab = tp
                WarteAufZaehler(f)
            Next
            Assert.Equal("1", CStr(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Nachträge").GetData(1, "Nachtrag")))
            tc.SelectedTab = Feld(Of TabPage)(f, "tab_Aktionen")
            Feld(Of TabControl)(f, "TabControl_Aktionen").SelectedTab = Feld(Of TabPage)(f, "TabAktion_Aufmasse")
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_LokalAufmasse")
            Assert.Equal(2, g.Rows.Count)
            Assert.Equal(oAufmass.ID, CInt(g.GetData(1, "ID")))
            Assert.Equal(2, CInt(g.GetData(1, "AufmassNr")))
            ' "already transferred" lists the history file, which holds none; "Zurücksetzen" goes back to the first filter
            Dim cb = Feld(Of ComboBox)(f, "cb_AufmassAnzeigefilter")
            Dim oReset = Feld(Of Button)(f, "but_AufmassHistoryReset")
            Assert.False(oReset.Visible)
            cb.SelectedIndex = 1
            Assert.Equal(1, g.Rows.Count)
            Assert.True(oReset.Visible)
            oReset.PerformClick()
            Assert.Equal(0, cb.SelectedIndex)
            Assert.Equal(2, g.Rows.Count)
            Assert.False(oReset.Visible)
        End Using
    End Sub

    ' P1: the project file's "Adressen" tab lists the project's addresses from the server.
    <Fact>
    Public Sub P1_Projektakte_Adressen()
        Assert.True(ProjektHolen())
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Adresse")
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_AdressenZusatz")
            Assert.Equal({"K10002 Bauherrin", "L20001 Lieferant"}, Enumerable.Range(0, g.Rows.Count).Select(Function(r) g.GetData(r, "AdrNrGes") & " " & g.GetData(r, "Bemerkung")))
        End Using
    End Sub

    ' P2, P4: "Positionen ohne Titel" in the project file's LV and in its site stock lists none of the project's
    ' positions (each stands under title 01 or 02), while "Alle Positionen" lists them.
    <Fact>
    Public Sub P2_P4_Positionen_ohne_Titel()
        Assert.True(ProjektHolen())
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Dim tc = Feld(Of TabControl)(f, "TabControl_Projektdetails")
            Dim bl = Feld(Of Control)(f, "Ctrl_Baustellenlager1")
            tc.SelectedTab = Feld(Of TabPage)(f, "tab_LV")
            tc.SelectedTab = Feld(Of TabPage)(f, "tab_Baustellenlager")
            Feld(Of TabControl)(bl, "Tab_Bstlager").SelectedTab = Feld(Of TabPage)(bl, "tabpage_leistungsverzeichnis")
            For Each c As Control In {Feld(Of Control)(f, "Ctrl_Leistungsverzeichnis1"), bl}
                Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Positionen")
                Feld(Of ComboBox)(c, "cb_Titel").SelectedIndex = 1
                Assert.True(g.Rows.Count > 5, c.Name)
                Feld(Of ComboBox)(c, "cb_Titel").SelectedIndex = 2
                Assert.Equal("Positionen ohne Titel", Feld(Of ComboBox)(c, "cb_Titel").Text)
                Assert.Equal(1, g.Rows.Count)
            Next
        End Using
    End Sub

    ' P1: "Aktualisieren" on the project file's online tab takes the header the office changed on the server (info,
    ' client) into the local project and shows it.
    <Fact>
    Public Sub P1_Projekt_aktualisieren_holt_Kopfdaten()
        Assert.True(ProjektHolen())
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            Dim f As frmProjektdetails = Projektakte(oMain)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Projekt")
            oServer.Aendere("UPDATE Projekte SET Info1=@p0, Auftraggeber=@p1 WHERE ProjNr=@p2", "Zufahrt nur über Hof", "Schmidt, Anna und Paul", PNR)
            Feld(Of Button)(f, "but_ProjektAktualisieren").PerformClick()
            WarteAufZaehler(f)
            Assert.Equal("Zufahrt nur über Hof", clsFunctions.getProjekt(PNR).Info1)
            Assert.Equal("Info 1-3: Zufahrt nur über Hof /  / ", Feld(Of Label)(f, "lbl_ProjektInfos123").Text)
            Assert.Equal("Schmidt, Anna und Paul", Feld(Of TextBox)(f, "tb_Auftraggeber").Text)
        Finally
            oMain.Close()
        End Try
    End Sub

    ' P2: the bill of quantities (in the LV position picker that hosts it) lists a title's positions;
    ' the position search finds by text and the position info sums the measured quantity (booked
    ' 12.5 + 6).
    <Fact>
    Public Sub P2_Leistungsverzeichnis_Suche_und_Positionsinfo()
        Assert.True(ProjektHolen())
        Using f As New frmProjektLVPositionsauswahl(oSettings, oCon, "", PNR)
            Dim lv As Object = Feld(Of Object)(f, "Ctrl_Leistungsverzeichnis1")
            Feld(Of ComboBox)(lv, "cb_Titel").SelectedIndex = 1
            Assert.True(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(lv, "Grid_Positionen").Rows.Count > 3)
        End Using
        Using s As New frmProjektLVPositionssuche(oSettings, oCon, "", clsFunctions.getProjekt(PNR))
            Assert.Equal(1, CInt(Rufe(s, "Suche", "Kupfer")))
        End Using
        Dim oPos = clsFunctions.getProjektPositionen(PNR, -1)
        Using i As New frmProjektPositionsInfo(oSettings, oCon, "", clsFunctions.getProjekt(PNR), oPos, oPos.getPositionByKey(POS_ROHR), False, "", False)
            Assert.Equal(18.5D, CDec(Rufe(i, "AktualisiereAnzeige")))
        End Using
    End Sub

    ' P3: the project state compares measured work per position: booked on the server plus the
    ' lines being recorded on this device (the project file's "Aufmasse" tab of its state page).
    <Fact>
    Public Sub P3_Projektstand_Aufmassuebersicht()
        Assert.True(ProjektHolen())
        Dim oHost As Form = Nothing
        Erfasse(Erfassung(NeuesAufmass(), oHost), POS_ROHR, "2*2,5", 1D)
        oHost.Close()
        Dim c As Control = CType(Activator.CreateInstance(oAsm.GetType("ALVEDOR.MOB.bribeLix.ctrlProjektBegleitkalkulationAufmassÜbersicht"), True), Control)
        Rufe(c, "InitConnector", oSettings, oCon)
        Rufe(c, "InitProjekt", clsFunctions.getProjekt(PNR), clsFunctions.getProjektAustauschinfo(PNR))
        Rufe(c, "aktualisiereAufmassÜbersicht")
        Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "grid_Positionen")
        Dim r As Integer = g.FindRow(POS_ROHR, 1, 0, True, True, False)
        Assert.True(r > 0)
        Assert.Equal(18.5D, CDec(g.GetData(r, "Gebucht")))
        Assert.Equal(5D, CDec(g.GetData(r, "Bearbeitung")))
        Assert.Equal(0.5D, CDec(g.GetData(r, "Rest")))
    End Sub

    ' P3: the project's booked hours against its measured work: the hours the time cache brings down (time report
    ' by process, month checked on the server: 6 h + 4 h) and the measured time of the booked measurement
    ' (18.5 m x 0.3 h), with the rights the technician signs in with.
    <Fact>
    Public Sub P3_Projektstand_StundenGegenAufmass()
        Anmeldung(oSettings, "geheim1")
        Assert.True(ProjektHolen())
        Dim oMain = Hauptfenster()
        oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungVorgangsbezogen, "", PNR, 1, -1)
        Dim oZm As frmZeitmeldung = oMain.MdiChildren.OfType(Of frmZeitmeldung).Single
        Feld(Of NumericUpDown)(oZm, "num_Ueb_Jahr").Value = 2026
        Feld(Of ComboBox)(oZm, "cb_Ueb_Monat").SelectedIndex = 0
        Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_Ueb"), Feld(Of Control)(oZm, "but_Ueb_Aktionen"), "Ueb_AZt_Prüfen")
        oMain.Close()
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Projektstand")
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(Feld(Of Control)(f, "CtrlProjektBegleitkalkulationZeit1"), "grid_Zeilen")
            Dim Summe = Function(sSpalte As String) Enumerable.Range(1, g.Rows.Count - 1).Sum(Function(r) If(g.GetData(r, sSpalte) Is Nothing, 0, CDbl(g.GetData(r, sSpalte))))
            Assert.Equal((10.0, 5.55), (Math.Round(Summe("StdGesamt"), 2), Math.Round(Summe("hAufmass"), 2)))
        End Using
    End Sub

    ' P4: in the project file opened from the main window, the site stock's assistant assigns 30 m of the copper
    ' pipe to 01.0020 and then the heaters to 01.0010, each the position it proposes first (same article); after
    ' "Aktualisieren" the server's bookings stand each at its own position (under "LV Zuordnungen").
    <Fact>
    Public Sub P4_Baustellenlager_Buchungen_Positionen_zuordnen()
        Anmeldung(oSettings, "geheim1")
        Assert.True(ProjektHolen())
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            Dim f As frmProjektdetails = Projektakte(oMain)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Baustellenlager")
            Dim c = Feld(Of Control)(f, "Ctrl_Baustellenlager1")
            Dim Zuordnen = Sub(sArtNr As String, sPosNr As String, dTeilmenge As Decimal)
                               Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Materialverzeichnis")
                               g.Select(g.FindRow(sArtNr, 1, g.Cols("ArtNr").Index, True, True, False), 1)
                               BeiFenster(Of frmProjektBstLagerPosZuordnung)(Sub(d)
                                                                                 Dim gv = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_Vorschläge")
                                                                                 Assert.Equal((clsFunctions.getPosKey(PNR, sPosNr), True), (CStr(gv.GetData(gv.RowSel, "PosKey")), CInt(gv.GetData(gv.RowSel, "Treffer")) >= 100))
                                                                                 Feld(Of CheckBox)(d, "cb_OptionTeilmenge").Checked = dTeilmenge > 0
                                                                                 If dTeilmenge > 0 Then Feld(Of NumericUpDown)(d, "num_Menge").Value = dTeilmenge
                                                                                 Feld(Of Button)(d, "but_Zuordnen").PerformClick()
                                                                             End Sub)
                               Assert.True(Feld(Of LinkLabel)(c, "llbl_BstLagerPosZuordnungsAssistent").Enabled)
                               Rufe(c, "llbl_BstLagerPosZuordnungsAssistent_LinkClicked", Nothing, Nothing)
                           End Sub
            Zuordnen("CU-15", "01.0020", 30)
            Zuordnen("HK-22-600", "01.0010", 0)
            ' the project as "Aktualisieren" reloads it from the server: its site stock shows each booking at its position
            Rufe(f, "but_ProjektAktualisieren_Click", Nothing, EventArgs.Empty)
            Feld(Of TabControl)(c, "Tab_Bstlager").SelectedTab = Feld(Of TabPage)(c, "tabpage_leistungsverzeichnis")
            Feld(Of ComboBox)(c, "cb_Titel").SelectedIndex = 1 ' alle Positionen
            Dim gp = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Positionen")
            Assert.Equal({"01.0010 GHNDHK-22-600 6", "01.0020 GHNDCU-15 30"}, Enumerable.Range(1, gp.Rows.Count - 1).Where(Function(i) Convert.ToString(gp.GetData(i, "PosKey")).StartsWith("BU-")).Select(
                         Function(i) gp.GetData(i, "PosNr") & " " & gp.GetData(i, "Artikelnummer") & " " & gp.GetData(i, "Buchungsmenge")))
        Finally
            oMain.Close()
        End Try
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' A1: a line from a formula times multiplier, then edited, then deleted.
    <Fact>
    Public Sub A1_Zeile_erfassen_bearbeiten_loeschen()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Dim oHost As Form = Nothing
        Dim c As Object = Erfassung(oAufmass, oHost)
        Erfasse(c, POS_ROHR, "Wand: 2,5*3", 2D)
        Dim z = Assert.Single(Zeilen(oAufmass))
        Assert.Equal(15.0, z.Ergebnis)
        Assert.Equal("Wand:2,5*3", z.RechenAnsatz)

        Dim gz = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Zeilen")
        gz.Select(gz.FindRow(z.ID.ToString, 0, gz.Cols("ID").Index, True, True, False), 1)
        Rufe(c, "but_ZeileBearbeiten_Click", Nothing, EventArgs.Empty)
        Feld(Of TextBox)(c, "tb_Rechenansatz").Text = "4*3"
        Rufe(c, "but_Übernahme_Click", Nothing, EventArgs.Empty)
        z = Assert.Single(Zeilen(oAufmass))
        Assert.Equal(24.0, z.Ergebnis)

        gz.Select(gz.FindRow(z.ID.ToString, 0, gz.Cols("ID").Index, True, True, False), 1)
        Rufe(c, "but_ZeileLöschen_Click", Nothing, EventArgs.Empty)
        ' a deduction after a label: the preview shows what "Übernahme" stores (-(2+3))
        Feld(Of NumericUpDown)(c, "num_Multiplikator").Value = 1D
        Feld(Of TextBox)(c, "tb_Rechenansatz").Text = "Raum: ./.2+3"
        Assert.Equal("-5", Feld(Of TextBox)(c, "tb_Ergebnis").Text)
        oHost.Close()
        Assert.Empty(Zeilen(oAufmass))
    End Sub

    ' A1: with the multi-select toggle on, a click on a position adds it to the selection: two positions
    ' clicked are both selected.
    <Fact>
    Public Sub A1_Mehrfachauswahl_zweier_Positionen()
        Assert.True(ProjektHolen())
        Dim oHost As Form = Nothing
        Dim c As Object = Erfassung(NeuesAufmass(), oHost)
        Feld(Of Button)(c, "but_PositionMehrfachauswahl").PerformClick()
        Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Positionen")
        Dim lPos = {clsFunctions.getPosKey(PNR, "01.0010"), POS_ROHR}
        For Each sPos As String In lPos
            Dim rc As Rectangle = g.GetCellRect(g.FindRow(sPos, 1, g.Cols.IndexOf("PosKey"), True, True, False), g.Cols.IndexOf("PosText"))
            GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, rc.X + 5, rc.Y + 5, 0)})
        Next
        Assert.Equal(lPos, g.Rows.Selected.Cast(Of C1.Win.C1FlexGrid.Row).Select(Function(x) CStr(g.GetData(x.Index, "PosKey"))))
        oHost.Close()
    End Sub

    ' A2: an explanation added in its dialog is offered in the capture and stored with the line; the
    ' keypad with the formula editor writes the formula.
    <Fact>
    Public Sub A2_Erlaeuterung_und_Tastatur()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Using k As New frmAufmassErläuterungenKonfig With {.Erläuterungen = New List(Of cls_ProjektAufmassErläuterung), .iAufmassNr = 2, .sProjNr = PNR}
            Feld(Of TextBox)(k, "tb_Erlaeuterung").Text = "Bad OG"
            Rufe(k, "but_Aufnahme_Click", Nothing, EventArgs.Empty)
            ' as the capture's handler stores the dialog's list
            clsFunctions.setGrdFeld("AE-" & PNR, CStr(Rufe(New clsSettingsManager, "SerializeAufmassErlaeuterungen", k.Erläuterungen)))
        End Using
        Dim oHost As Form = Nothing
        Dim c As Object = Erfassung(oAufmass, oHost)
        Dim ge = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Erlaeuterungen")
        Dim iSpalte As Integer = -1
        For s As Integer = 0 To ge.Cols.Count - 1
            If CStr(ge.GetData(0, s)) = "Bad OG" Then iSpalte = s
        Next
        Assert.True(iSpalte > 1)
        ge.Select(0, iSpalte)

        Rufe(c, "but_Formel_Click", Nothing, EventArgs.Empty)
        Dim oTastatur As Form = Feld(Of Form)(c, "oEingabehilfe")
        For Each sTaste In {"but_2", "but_Komma", "but_5", "but_Enter", "but_3"}
            Rufe(oTastatur, sTaste & "_Click", Nothing, EventArgs.Empty)
        Next
        Dim sAnsatz As String = Feld(Of TextBox)(c, "tb_Rechenansatz").Text
        Assert.Equal("2,5*3", sAnsatz.Replace(" ", ""))
        Erfasse(c, POS_ROHR, sAnsatz, 1D)
        oHost.Close()
        Dim z = Assert.Single(Zeilen(oAufmass))
        Assert.Equal("Bad OG", z.Erlaeuterung)
        Assert.Equal(7.5, z.Ergebnis)
    End Sub

    ' A3: in the measurement window's CSV view the sheet goes to a folder chosen in its dialog; after a file
    ' with a row on a position the LV lacks, a file without the Rechenansatz column is refused, and the file
    ' button takes the corrected file, whose lines keep their line texts (a line with a multiplier passes the
    ' import's check of formula against result).
    <Fact>
    Public Sub A3_CSV_Export_und_Reimport()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Dim oHost As Form = Nothing
        Erfasse(Erfassung(oAufmass, oHost), POS_ROHR, "Wand: 4*3", 2D)
        oHost.Close()
        Dim sOrdner As String = IO.Path.Combine(IO.Path.GetTempPath(), "AufmassCSV_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sOrdner)
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmMontageAuftrag, "PROJDETAILS=TRUE|PROJNR=" & PNR & "|PROJAUFMASS=TRUE", "", oAufmass.ID, 4)
            Dim f = Assert.Single(oMain.MdiChildren.OfType(Of frmAuftragsbearbeitung))
            Feld(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1").SelectedTab = Feld(Of Janus.Windows.UI.Tab.UITabPage)(f, "UiTabPage8")
            Feld(Of Button)(f, "but_Aufmass_CSVImport").PerformClick()
            Dim ci = Feld(Of ctrlAufmassImport)(f, "myCtrlAufmassImport")
            Feld(Of TabControl)(ci, "tab_CSVFunktion").SelectedTab = Feld(Of TabPage)(ci, "tab_CSVExport")
            Dim fbd = Feld(Of FolderBrowserDialog)(ci, "fbd_CSVExport")
            fbd.SelectedPath = sOrdner
            TestDatenbanken.BeiFenster("DialogForm", Sub(d) Feld(Of Button)(fbd, "okButton").PerformClick())
            Feld(Of Button)(ci, "but_CSVExportPath").PerformClick()
            Feld(Of Button)(ci, "but_CSVExportStart").PerformClick()
            Dim sDatei As String = Assert.Single(IO.Directory.GetFiles(sOrdner, "*.csv"))
            Dim lZeilen = IO.File.ReadAllLines(sDatei).ToList()
            Dim sFelder() As String = lZeilen(1).Split(";"c)
            sFelder(8) = "Z1" : sFelder(9) = "Vorwand links"
            lZeilen(1) = String.Join(";", sFelder)
            IO.File.WriteAllLines(sDatei, lZeilen)
            sFelder(3) = "0099"
            IO.File.WriteAllLines(sDatei & ".fehler.csv", lZeilen.Concat({String.Join(";", sFelder)}))
            IO.File.WriteAllLines(sDatei & ".ohneansatz.csv", lZeilen.Select(Function(s) String.Join(";", s.Split(";"c).Where(Function(x, k) k <> 5))))

            Feld(Of TabControl)(ci, "tab_CSVFunktion").SelectedTab = Feld(Of TabPage)(ci, "tab_CSVImport")
            Dim ofd = Feld(Of OpenFileDialog)(ci, "ofd_CSVImport")
            For Each sImport In {sDatei & ".fehler.csv", sDatei & ".ohneansatz.csv", sDatei}
                TestDatenbanken.BeiFenster("DialogForm", Sub(d)
                                              Feld(Of ComboBox)(ofd, "fileNameComboBox").Text = sImport
                                              Feld(Of Button)(ofd, "openSaveButton").PerformClick()
                                          End Sub)
                Feld(Of Button)(ci, "but_CSVImportFile").PerformClick()
            Next
            Assert.Contains("existiert nicht im LV", Feld(Of TextBox)(ci, "tb_CSVImportValidierungsdetails").Text)
            Assert.Contains("keine Spalte für den Rechenansatz", Feld(Of TextBox)(ci, "tb_CSVImportValidierungsdetails").Text)
            Feld(Of Button)(ci, "but_CSVImportStart").PerformClick()
        Finally
            oMain.Close()
        End Try
        Dim l = Zeilen(oAufmass).OrderBy(Function(z) z.ZeileInt).ToList()
        Assert.Equal({"|", "Z1|Vorwand links"}, l.Select(Function(z) z.TextNr & "|" & z.Text))
        Assert.All(l, Sub(z) Assert.Equal(24.0, z.Ergebnis))
    End Sub

    ' A4: the table view and the room overview show the recorded lines and their explanations.
    <Fact>
    Public Sub A4_Tabelle_und_Raumuebersicht()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Dim oHost As Form = Nothing
        Erfasse(Erfassung(oAufmass, oHost), POS_ROHR, "1,5*2", 1D)
        oHost.Controls.Clear()
        Dim t As Control = CType(Activator.CreateInstance(oAsm.GetType("ALVEDOR.MOB.bribeLix.ctrlAufmassTabelle"), True), Control)
        Rufe(t, "InitConnector", oSettings, oCon)
        Rufe(t, "InitAufmass", oAufmass, 0)
        Rufe(t, "InitAufmassAktualisiereAnzeige")
        Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(t, "Grid_Aufmass")
        Assert.Equal(2, g.Rows.Count)
        Assert.Equal("01.0020", CStr(g.GetData(1, "Position")))
        Assert.Equal(3.0, CDbl(g.GetData(1, "Ergebnis")))

        Dim r As New ctrlAufmassRaumuebersicht
        oHost.Controls.Add(r)
        r.InitConnector(oSettings, oCon, CType(oHost, ALVEDOR.MOB.bnMOBForm.bnMOBForm))
        r.InitVorbereitungen(oAufmass, 0)
        Dim cb = Feld(Of ComboBox)(r, "cb_Erlaeuterung")
        Assert.Contains("Keller", cb.Items.Cast(Of Object).Select(Function(o) o.ToString))
        cb.SelectedIndex = 1
        Assert.True(Feld(Of Control)(r, "ctrl_LV").Enabled)
        oHost.Close()
    End Sub

    ' A5: a new measurement takes the next free number after the booked one and gets its header
    ' and first sheet.
    <Fact>
    Public Sub A5_Neues_Aufmass_fuer_Projekt()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Assert.Equal(2.0, oAufmass.PlanStunden)
        Assert.Equal(PNR, oAufmass.VorgangsNr)
        Dim lKopf = clsFunctions.getAuftragAufmasse(oAufmass.ID, 4, 0).oAufmasszeilen.FindAll(Function(z) z.HeaderMK = "H")
        Assert.Equal({0, 1}, lKopf.Select(Function(z) z.Blatt).OrderBy(Function(b) b).ToArray())
        ' the next one after it
        Assert.Equal(3.0, NeuesAufmass().PlanStunden)
    End Sub

    ' A5: "copy measurement" in the project file makes a new measurement through frmAufmassNeu with the
    ' marked one's lines and opens it in the order window; closing that returns to the project file's
    ' measurements.
    <Fact>
    Public Sub A5_Aufmass_kopieren_aus_der_Projektakte()
        Assert.True(ProjektHolen())
        Dim oQuelle As cls_Auftrag = NeuesAufmass()
        Dim oHost As Form = Nothing
        Erfasse(Erfassung(oQuelle, oHost), POS_ROHR, "Wand: 2*3", 2D)
        oHost.Close()
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
                f.Show()
                WarteAufZaehler(f)
                Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Aktionen")
                Feld(Of TabControl)(f, "TabControl_Aktionen").SelectedTab = Feld(Of TabPage)(f, "TabAktion_Aufmasse")
                Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_LokalAufmasse").Select(1, 1)
                BeiFenster(Of frmAufmassNeu)(Sub(d) Rufe(d, "but_Anlegen_Click", Nothing, EventArgs.Empty))
                Rufe(f, "ContMen_Aufmass_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Kopieren")))
            End Using
            Dim oKopie As cls_Auftrag = clsFunctions.getAuftrag(clsFunctions.getAuftragMaxID(4, 0), 4, 0)
            Assert.Equal(3.0, oKopie.PlanStunden)
            Dim z = Assert.Single(Zeilen(oKopie))
            Assert.Equal("Wand:2*3", z.RechenAnsatz)
            Assert.Equal(12.0, z.Ergebnis)
            Rufe(Assert.Single(oMain.MdiChildren.OfType(Of frmAuftragsbearbeitung)), "but_Schliessen_Click", Nothing, EventArgs.Empty)
            Dim oAkte = Assert.Single(oMain.MdiChildren.OfType(Of frmProjektdetails))
            Assert.Same(Feld(Of TabPage)(oAkte, "TabAktion_Aufmasse"), Feld(Of TabControl)(oAkte, "TabControl_Aktionen").SelectedTab)
        Finally
            oMain.Close()
        End Try
    End Sub

    ' P4: leftover material taken from the site stock's accumulated list gets the quantity typed into its row,
    ' stored for the project.
    <Fact>
    Public Sub P4_Baustellenlager_unverbautes_Material_mit_Menge()
        Assert.True(ProjektHolen())
        oSettings.ALVEDORUserRights &= "|LVBstLabRead=1"
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Baustellenlager")
            Dim c As Object = Feld(Of Object)(f, "Ctrl_Baustellenlager1")
            Feld(Of TabControl)(c, "Tab_Bstlager").SelectedTab = Feld(Of TabPage)(c, "tabpage_unverbaut")
            Feld(Of Button)(c, "but_UnverbautNeu").PerformClick()
            Dim gk = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_KumuliertesMaterial")
            gk.Select(gk.FindRow("CU-15", 1, gk.Cols("ArtNr").Index, True, True, False), 1)
            Feld(Of Button)(c, "but_InUnverbautUebernehmen").PerformClick()
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Unverbaut")
            Assert.True(g.StartEditing(1, g.Cols.IndexOf("Menge")))
            g.Editor.Text = (12.5).ToString(Globalization.CultureInfo.CurrentCulture)
            g.FinishEditing(False)
        End Using
        Assert.Contains("<dMengeUnverbaut>12.5</dMengeUnverbaut>", clsFunctions.getGrdFeld("UM-" & PNR).GrdInhalt)
    End Sub

    ' A5: an external line from the site stock's bill of quantities lands in the open measurement with
    ' a new explanation, which is kept for the project.
    <Fact>
    Public Sub A5_Externe_Zeile_aus_dem_Baustellenlager()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        oSettings.ALVEDORUserRights &= "|LVBstLabRead=1"
        Using f As New frmProjektdetails(oSettings, oCon, PNR, "")
            f.Show()
            WarteAufZaehler(f)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Baustellenlager")
            Dim c As Object = Feld(Of Object)(f, "Ctrl_Baustellenlager1")
            Feld(Of TabControl)(c, "Tab_Bstlager").SelectedTab = Feld(Of TabPage)(c, "tabpage_leistungsverzeichnis")
            Feld(Of ComboBox)(c, "cb_Titel").SelectedIndex = 1
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Positionen")
            g.Select(g.FindRow(POS_ROHR, 1, g.Cols("PosKey").Index, True, True, False), 1)
            BeiFenster(Of frmAufmassExternZeileEinfügen)(Sub(d)
                                                             Feld(Of RadioButton)(d, "rb_AktionErläuterung_neu").Checked = True
                                                             Feld(Of TextBox)(d, "tb_Erläuterung").Text = "Flur EG"
                                                             Feld(Of TextBox)(d, "tb_Rechenansatz").Text = "2,5*4"
                                                             Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                                         End Sub)
            Rufe(c, "but_PositionAufmessen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim z = Assert.Single(Zeilen(oAufmass))
        Assert.Equal(POS_ROHR, z.PosKey)
        Assert.Equal("Flur EG", z.Erlaeuterung)
        Assert.Equal(10.0, z.Ergebnis)
        Assert.Contains("Flur EG", clsFunctions.getGrdFeld("AE-" & PNR).GrdInhalt)
    End Sub

    ' A5: a line marked in the capture is duplicated through the options dialog into the same
    ' measurement; the copy gets the explanation given there, which the capture then offers.
    <Fact>
    Public Sub A5_Zeilen_duplizieren_mit_Erlaeuterung()
        Assert.True(ProjektHolen())
        Dim oAufmass As cls_Auftrag = NeuesAufmass()
        Dim oHost As Form = Nothing
        Dim c As Object = Erfassung(oAufmass, oHost)
        Erfasse(c, POS_ROHR, "2*3", 2D)
        Dim z = Assert.Single(Zeilen(oAufmass))
        Dim gz = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Zeilen")
        gz.Select(gz.FindRow(z.ID.ToString, 0, gz.Cols("ID").Index, True, True, False), 1)
        Dim sAnzeige As String = ""
        BeiFenster(Of frmAufmassZeilenDuplizierOptionen)(Sub(d)
                                                              sAnzeige = Feld(Of Label)(d, "lbl_AktionAnzahl").Text
                                                              Feld(Of RadioButton)(d, "rb_AktionErläuterung_neu").Checked = True
                                                              Feld(Of TextBox)(d, "tb_Erläuterung").Text = "Flur EG"
                                                              Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                                          End Sub)
        Rufe(c, "but_ZeileDuplizieren_Click", Nothing, EventArgs.Empty)
        Dim ge = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(c, "Grid_Erlaeuterungen")
        Assert.Contains("Flur EG", Enumerable.Range(0, ge.Cols.Count).Select(Function(s) CStr(ge.GetData(0, s))))
        oHost.Close()
        Assert.StartsWith("Es werden 1 ", sAnzeige)
        Dim l = Zeilen(oAufmass).OrderBy(Function(x) x.ZeileInt).ToList()
        Assert.Equal(2, l.Count)
        Assert.Equal({"", "Flur EG"}, l.Select(Function(x) x.Erlaeuterung).ToArray())
        Assert.All(l, Sub(x) Assert.Equal(12.0, x.Ergebnis))
        Assert.Equal(z.ZeileInt + 1, l(1).ZeileInt)
    End Sub

    ' P1: the project file opened through the main window lists, on its deliveries overview, the delivery
    ' notices the server holds for the project (seed: order B-3001, heaters and brackets for 01.0010).
    <Fact>
    Public Sub P1_Projektakte_Lieferuebersicht_vom_Server()
        Assert.True(ProjektHolen())
        Dim oMain As frmMainForm = Hauptfenster()
        Try
            Dim f As frmProjektdetails = Projektakte(oMain)
            Feld(Of TabControl)(f, "TabControl_Projektdetails").SelectedTab = Feld(Of TabPage)(f, "tab_Aktionen")
            Feld(Of TabControl)(f, "TabControl_Aktionen").SelectedTab = Feld(Of TabPage)(f, "TabAktion_Lieferbuchung")
            Feld(Of TabControl)(f, "TabControl_Lieferungen").SelectedTab = Feld(Of TabPage)(f, "tab_Lieferungen_Uebersicht")
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(Feld(Of Object)(f, "ctrlLieferavis"), "grid_Lieferungen")
            Assert.Equal(3, g.Rows.Count)
            Assert.Equal({"B-3001", "B-3001"}, {CStr(g.GetData(1, "BestellNr")), CStr(g.GetData(2, "BestellNr"))})
            Assert.Equal({"HK-22-600", "KONS-HK"}, {CStr(g.GetData(1, "ArtNr")), CStr(g.GetData(2, "ArtNr"))})
            Assert.Equal("01.0010", CStr(g.GetData(1, "Position")))
        Finally
            oMain.Close()
        End Try
    End Sub

    ' P: the picture of a project whose number holds a slash is stored in the data folder under the file-safe
    ' number, as the project's database is, and is found there again.
    <Fact>
    Public Sub Projektbild_NummerMitSchraegstrich()
        Dim sQuelle As String = clsFunctions.Path2App_Data & "Foto.png"
        Using b As New Bitmap(7, 5) : b.Save(sQuelle) : End Using
        Assert.True(clsFunctions.setProjektBild("2025/017", sQuelle))
        Assert.True(IO.File.Exists(clsFunctions.Path2App_Data & "2025-017.jpeg"))
        Assert.Equal(7, clsFunctions.getProjektBild("2025/017").Width)
    End Sub

End Class
