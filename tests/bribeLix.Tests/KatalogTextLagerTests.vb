Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix
Imports System.Reflection
Imports C1.Win.C1FlexGrid

' Catalogue maintenance (K1), search index (K2), wholesaler basket and stock levels (K4),
' text blocks (K5), stocktaking (L2), web portal (M2) and the web-service test window (M3), through the windows
' as frmMainForm.OpenMdiForm and its menu make them, on fresh local databases and the server stand-in (seed:
' catalogues GHND with 3 articles, wholesaler login KD-4711/shop1, and EIGN with 2 flat rates and 2 wage articles; stock CU-15: 320 in the main
' warehouse).
<Collection("Datenbanken")>
Public Class KatalogTextLagerTests
    Implements IClassFixture(Of ServerFixture)

    Private ReadOnly oServer As ServerFixture

    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        oServer.NeuerSpeicher()
        NeueDatenbanken()
        clsFunctions.Path2App_Index = clsFunctions.Path2App_Data & "App_Index" & IO.Path.DirectorySeparatorChar
    End Sub

    Private Shared Sub Rufe(ByVal o As Object, ByVal sMethode As String)
        o.GetType().GetMethod(sMethode, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, {Nothing, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Function Spalte(ByVal g As C1FlexGrid, ByVal sSpalte As String) As List(Of String)
        Dim l As New List(Of String)
        For i As Integer = g.Rows.Fixed To g.Rows.Count - 1
            l.Add(CStr(g.GetData(i, sSpalte)))
        Next
        Return l
    End Function

    Private oSettings As clsSettings
    Private oConnector As clsConnector

    ''' <summary>Einstellungen und Verbindung des angemeldeten Monteurs (wie das Hauptfenster sie hält).</summary>
    Private Sub Anmelden(Optional ByVal sRechte As String = "")
        oSettings = oServer.Einstellungen("monteur1", "geheim1")
        oSettings.ALVEDORUserID = "MM" : oSettings.ALVEDORMonteurPersonalNr = 101 : oSettings.ALVEDORFirmenID = "FIRMA1"
        oSettings.ALVEDORUserRights = sRechte
        oSettings.KatUebertragungManuell = True
        oConnector = oServer.Connector("monteur1", "geheim1")
    End Sub

    ''' <summary>Zeigt ein Fenster, wie OpenMdiForm es erzeugt.</summary>
    Private Shared Function Zeige(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Die Webdienst-Adressen aus den Anwendungseinstellungen eines Teils (127.0.0.1:8095) zeigen für die Dauer des Tests auf den Server.</summary>
    Private Function AdressenUmleiten(ByVal oTeil As Assembly, ByVal sNamespace As String) As Action
        Dim oMy = CType(oTeil.GetType(sNamespace & ".My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        Dim lAlt As New Dictionary(Of String, Object)
        For Each p As Configuration.SettingsProperty In oMy.Properties
            lAlt(p.Name) = oMy(p.Name)
            If TypeOf oMy(p.Name) Is String Then oMy(p.Name) = CStr(oMy(p.Name)).Replace("http://127.0.0.1:8095/", oServer.BaseUrl)
        Next
        Return Sub()
                   For Each kv In lAlt
                       oMy(kv.Key) = kv.Value
                   Next
               End Sub
    End Function

    ''' <summary>Katalogspflege: die Kataloge des Servers auflisten und alle (ohne Suchindex) herunterladen.</summary>
    Private Function KatalogeLaden() As frmKatalogspflege
        Dim f = Zeige(New frmKatalogspflege(oSettings, oConnector))
        Rufe(f, "but_KatAktualisieren_Click")
        Dim g = Feld(Of C1FlexGrid)(f, "Grid_OnlineKataloge")
        For i As Integer = 1 To g.Rows.Count - 1
            g.SetData(i, "Auswahl", True)
        Next
        Rufe(f, "but_UebertrageKataloge_Click")
        Return f
    End Function

    ''' <summary>Ruft einen Dialog auf und bedient ihn, sobald er offen ist; nach 30 s wird er geschlossen, damit nichts hängt.</summary>
    Private Shared Sub MitDialog(Of T As Form)(ByVal aufruf As Action, ByVal bedienen As Action(Of T))
        Dim iTicks As Integer = 0
        Dim bBedient As Boolean = False
        Using oTimer As New Timer With {.Interval = 100}
            AddHandler oTimer.Tick, Sub()
                                        iTicks += 1
                                        Dim d = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                        If d Is Nothing OrElse Not d.Visible Then Return
                                        If Not bBedient Then
                                            bBedient = True
                                            bedienen(d)
                                        ElseIf iTicks > 300 Then
                                            d.Close()
                                        End If
                                    End Sub
            oTimer.Start()
            aufruf()
            oTimer.Stop()
        End Using
        Assert.True(bBedient, GetType(T).Name & " wurde nicht geöffnet. " & String.Join("|", Meldungen))
    End Sub

    ' K1: list the server's catalogues, download them over the web service and the LAN data service, with
    ' their directory; stock locations and references; delete a catalogue with its files.
    <Fact>
    Public Sub Katalogspflege_Laden_Struktur_Lager_und_Loeschen()
        Anmelden()
        Using f = KatalogeLaden()
            Assert.Equal({"GHND", "EIGN"}, Spalte(Feld(Of C1FlexGrid)(f, "Grid_OnlineKataloge"), "KatZ"))
            Assert.Equal({"EIGN", "GHND"}, clsFunctions.getKataloge().Select(Function(k) k.KatZ))
            Dim oArtikel = clsFunctions.getArtikel("CU-15", "GHND")
            Assert.Equal(("GHNDCU-15", "m", 6.2), (oArtikel.Schluessel, oArtikel.Mengeneinheit, oArtikel.NettoPreis))
            Rufe(f, "but_UebertrageStruktur_Click")
            Assert.Equal({"Heizung"}, clsFunctions.getKatalog("GHND").ArtVzRootItems.Select(Function(v) v.Bezeichnung))

            ' noch einmal nur GHND über den LAN-Datendienst
            Dim g = Feld(Of C1FlexGrid)(f, "Grid_OnlineKataloge")
            For i As Integer = 1 To g.Rows.Count - 1
                g.SetData(i, "Auswahl", CStr(g.GetData(i, "KatZ")) = "GHND")
            Next
            Feld(Of RadioButton)(f, "rb_UebertragungLAN").Checked = True
            Rufe(f, "but_UebertrageKataloge_Click")
            Rufe(f, "but_UebertrageStruktur_Click")
            Assert.Equal({"Heizung"}, clsFunctions.getKatalog("GHND").ArtVzRootItems.Select(Function(v) v.Bezeichnung))
            Rufe(f, "but_KatLokalAktualisieren_Click")
            Dim gLokal = Feld(Of C1FlexGrid)(f, "Grid_LokalKataloge")
            Assert.Equal({"4", "3"}, Spalte(gLokal, "AnzArt"))

            Rufe(f, "but_UebertrageLager_Click")
            Assert.Equal({"3", "6"}, Spalte(Feld(Of C1FlexGrid)(f, "Grid_LokalSonst"), "AnzArt"))
            Assert.Equal("GHNDCU-15", clsFunctions.getReferenzFuerArtikel("GHNDCU-15").Nummer)

            gLokal.SetData(Spalte(gLokal, "KatZ").IndexOf("EIGN") + 1, "Auswahl", True)
            JaAntworten = 1
            Rufe(f, "but_LokaleKatLoeschen_Click")
            Assert.Equal({"GHND"}, Spalte(gLokal, "KatZ"))
            Assert.False(IO.File.Exists(clsFunctions.Path2App_Data & "ARTMOBEIGNA.mdb"))
            Assert.Empty(IO.Directory.GetFiles(clsFunctions.Path2App_Data, "*.konv"))
        End Using
    End Sub

    ' K2: build the search index of the local catalogues and search it in the article catalogue window.
    <Fact>
    Public Sub Suchindex_Aufbauen_und_Suchen()
        Anmelden()
        KatalogeLaden().Dispose()
        Using a = Zeige(New frmArtikelsucheAufbau(oSettings, oConnector, True))
            Feld(Of CheckBox)(a, "cb_AlleKatalog").Checked = True
            Rufe(a, "but_Aufbau_Click")
            Assert.DoesNotContain("", Spalte(Feld(Of C1FlexGrid)(a, "Grid_LokalKataloge"), "LetzterAufbau"))
        End Using
        Using f = Zeige(New ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl(oSettings, oConnector, True))
            Dim Treffer = Function(sBegriff As String)
                              Feld(Of TextBox)(f, "tb_Suche").Text = sBegriff
                              Rufe(f, "but_Suche_Click")
                              Return Feld(Of DataGridView)(f, "Grid_Artikel").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "/" & r.Cells(1).Value).ToList()
                          End Function
            Assert.Equal({"GHND/CU-15"}, Treffer("kupfer"))
            Assert.Equal({"GHND/HK-22-600", "GHND/KONS-HK"}, Treffer("Heizkörper").OrderBy(Function(s) s))
            Assert.Equal({"EIGN/PA-ANFAHRT"}, Treffer("pa-anf"))
            ' ohne Kurztext: jedes Wort trifft EAN, Matchcode oder Herstellernummer
            Feld(Of CheckBox)(f, "chk_Kurztext").Checked = False
            Assert.Equal({"GHND/CU-15"}, Treffer("4000 400000000002"))
        End Using
    End Sub

    ' K4: the wholesaler's shop page (IDS) opens in the system browser; a basket from the shop comes back as a
    ' choice of articles; the stock of a catalogue article is asked for on the server and named by the locations
    ' of the stock download (twice).
    <Fact>
    Public Sub Grosshaendler_Warenkorb_und_Lagerbestand()
        Dim zurueck = AdressenUmleiten(GetType(ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl).Assembly, "ALVEDOR.MOB.bnMOBArtAuswahl")
        Dim sProtokoll As String = Nothing
        Dim PfadZurueck = Systembrowser(sProtokoll)
        Try
            Anmelden()
            Using k = KatalogeLaden()
                Rufe(k, "but_UebertrageLager_Click")
                Rufe(k, "but_UebertrageLager_Click")
            End Using
            Using f = Zeige(New ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl(oSettings, oConnector, True))
                Dim cb = Feld(Of ComboBox)(f, "cb_Katalog")
                cb.SelectedIndex = cb.Items.Cast(Of KeyValuePair(Of String, String)).ToList.FindIndex(Function(kv) kv.Key = "GHND")
                Feld(Of TextBox)(f, "tb_Suche").Text = "Kupfer"
                Dim lAuswahl As List(Of cls_ArtikelAuswahl) = Nothing
                Dim sAdressen As String() = Nothing, sCountdown As String = Nothing
                AddHandler f.ArtikelAuswahlRückgabe, Sub(o, e) lAuswahl = e.ArtikelAuswahl
                MitDialog(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmIDSAufruf)(
                    Sub() Rufe(f, "but_IDS_Click"),
                    Sub(d)
                        Feld(Of TextBox)(d, "tb_Kundennummer").Text = "KD-4711"
                        Feld(Of TextBox)(d, "tb_Passwort").Text = "shop1"
                        Rufe(d, "but_Start_Click")
                        sCountdown = Feld(Of Label)(d, "lbl_PollingTimer").Text
                        ' der Browser bekommt die geschriebene Seite; der Nutzer bestellt dort 3 m Kupferrohr
                        sAdressen = Adressen(sProtokoll, 1)
                        Dim sSeite = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetTempPath, "idshtml.htm"))
                        Dim Wert = Function(sMuster As String) Text.RegularExpressions.Regex.Match(sSeite, sMuster).Groups(1).Value
                        Using wc As New Net.WebClient
                            wc.UploadValues(Wert("action=""([^""]+)"""), New Specialized.NameValueCollection From {
                                {"RequestId", Wert("name=""RequestId"" value=""(\d+)""")}, {"RequestPassword", Wert("name=""RequestPassword"" value=""([^""]+)""")}, {"m_CU-15", "3"}})
                        End Using
                    End Sub)
                Assert.Equal({IO.Path.Combine(IO.Path.GetTempPath, "idshtml.htm")}, sAdressen)
                ' der Server fragt alle 10000 ms ab
                Assert.Equal("10 Sekunden", sCountdown)
                Dim oPos = Assert.Single(lAuswahl)
                Assert.Equal(("GHNDCU-15", 3D, "m"), (oPos.Artikel.Schluessel, CDec(oPos.Menge), oPos.Artikel.Mengeneinheit))

                Dim dMenge As Object = Nothing
                Dim lOrte As List(Of String) = Nothing
                Dim oAuswahl As New ALVEDOR.MOB.bnMOBArtAuswahl.ArtAuswahlEventArgs
                oAuswahl.ArtikelAuswahl.Add(New cls_ArtikelAuswahl With {.Artikel = clsFunctions.getArtikel("CU-15", "GHND"), .Menge = 1})
                MitDialog(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtLagerbestandsabfrage)(
                    Sub()
                        Using d As New ALVEDOR.MOB.bnMOBArtAuswahl.frmArtLagerbestandsabfrage(oSettings, oConnector, oAuswahl)
                            d.ShowDialog(f)
                        End Using
                    End Sub,
                    Sub(d)
                        ' das Fenster fragt den Server nach dem Anzeigen ab (Timer)
                        Dim g = Feld(Of C1FlexGrid)(d, "Grid_Artikel")
                        Dim dtEnde = Date.Now.AddSeconds(15)
                        While g.Rows.Count < 2 AndAlso Date.Now < dtEnde
                            Threading.Thread.Sleep(50)
                            Application.DoEvents()
                        End While
                        dMenge = g.GetData(1, "Lagermenge")
                        lOrte = Spalte(Feld(Of C1FlexGrid)(d, "Grid_Lagerorte"), "Lagerort")
                        d.Close()
                    End Sub)
                Assert.Equal(340.0, CDbl(dMenge))
                Assert.Equal({"\Hauptlager\", "\Fahrzeug MM\"}, lOrte)
            End Using
        Finally
            zurueck()
            PfadZurueck()
        End Try
    End Sub

    ' K5: text blocks downloaded from the server; one inserted into a text. With the web service out of reach
    ' the local texts stay, and the LAN data service alone brings them.
    <Fact>
    Public Sub Textbausteine_Laden_und_in_Text_Einfuegen()
        Anmelden()
        Using f = Zeige(New frmTextbausteinpflege(oSettings, oConnector))
            Rufe(f, "but_UebertrageTextbausteine_Click")
            Dim sUrl As String = oConnector.objService.Url
            oConnector.objService.Url = "http://127.0.0.1:1/MobService2.asmx"
            Rufe(f, "but_UebertrageTextbausteine_Click")
            Assert.NotEmpty(clsFunctions.getTextbausteine)
            clsFunctions.deleteTextbausteine()
            Feld(Of RadioButton)(f, "rb_UebertragungLAN").Checked = True
            Rufe(f, "but_UebertrageTextbausteine_Click")
            oConnector.objService.Url = sUrl
        End Using
        Assert.Equal("Wartung durchgeführt, Anlage ohne Befund.", clsFunctions.getTextbaustein("TB-0002").TextInhalt)

        Using t = Zeige(New frmTextbearbeitung(oSettings, oConnector, "Befund: "))
            Rufe(t, "but_Textbaustein_Click")
            Dim tb = Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBTextbausteine.frmTextbausteine).Single()
            Dim tv = Feld(Of TreeView)(tb, "tv_Struktur")
            tv.SelectedNode = tv.Nodes.Find("TX:TB-0002", True).Single()
            Rufe(tb, "but_Übernahme_Click")
            tb.Close()
            Rufe(t, "but_Übernahme_Click")
            Assert.True(t.myPosWurdeÜbernommen)
            Assert.Equal("Befund: Wartung durchgeführt, Anlage ohne Befund.", t.myPosText)
        End Using
    End Sub

    ' L2: the stock entry offers stocktaking; a warehouse's articles are loaded, one is counted and sent,
    ' and the server's stock follows the count.
    <Fact>
    Public Sub Inventur_Laden_Zaehlen_Senden()
        Anmelden("bn_MOB_LagerOnline_Eigen=2|bn_MOB_LagerOnline_Andere=2")
        Dim eWahl As frmLagerAuswahlFunktion.Lageranwendung
        MitDialog(Of frmLagerAuswahlFunktion)(
            Sub()
                Using oAuswahl As New frmLagerAuswahlFunktion
                    oAuswahl.ShowDialog()
                    eWahl = oAuswahl.myAuswahl
                End Using
            End Sub,
            Sub(d) Rufe(d, "but_LagerInventur_Click"))
        Assert.Equal(frmLagerAuswahlFunktion.Lageranwendung.Inventur, eWahl)
        Using f = Zeige(New frmLagerInventur(oSettings, oConnector, True))
            Dim cb = Feld(Of ComboBox)(f, "cb_Hauptlager")
            cb.SelectedItem = "Hauptlager"
            Dim tv = Feld(Of TreeView)(f, "tv_Struktur")
            tv.Nodes.Find("LAG:1", True).Single().Checked = True
            Rufe(f, "but_Weiter_Click")
            Dim g = Feld(Of C1FlexGrid)(f, "Grid_Inventur")
            Assert.Equal({"CU-15", "DICHT-SET", "HK-22-600", "KART-35"}, Spalte(g, "Lagernummer"))
            ' "Inventur neu" lies right of the grid's width: scrolled to, the count is typed in and stays in view
            Dim c As Integer = g.Cols.IndexOf("Inventur")
            g.ShowCell(1, c)
            g.StartEditing(1, c)
            g.Editor.Text = "17"
            g.FinishEditing(False)
            Assert.True(g.GetCellRect(1, c).Right <= g.ClientSize.Width, "Inventur neu liegt außerhalb")
            JaAntworten = 2
            Rufe(f, "but_WKSenden_Click")
            Assert.Contains(Meldungen, Function(s) s.StartsWith("Der Versand des Warenkorbes für die 'INVENTUR' war erfolgreich."))
        End Using
        Dim st As New de.velvoro.mob.MobStateInfo With {.state = True}
        Dim oBestand = oConnector.objService.GetLagerbestandinformationen(oConnector.objAuth, st, {"@@@@CU-15"}).Single().LagerArtikelBeständeItems
        Assert.Equal(17.0, CDbl(oBestand.Single(Function(b) b.LagerortID = 1).LagerBestand))
    End Sub

    ' M2: the portal entry signs in to the web app and hands its address to the system browser (xdg-open).
    <Fact>
    Public Sub Portal_gibt_Adresse_an_den_Systembrowser()
        Anmelden()
        Dim sProtokoll As String = Nothing
        Dim PfadZurueck = Systembrowser(sProtokoll)
        Try
            Dim oBrowser As New ALVEDOR.MOB.bnMOBBrowser.clsBrowser
            oBrowser.init(oSettings, oConnector)
            Assert.True(oBrowser.openAndNavigateModal(ALVEDOR.MOB.bnMOBBrowser.clsBrowser.elogintarget.Terminverwaltung_Benutzerkalender_04, ""))
            oBrowser.Dispose()
            Assert.Equal({oServer.BaseUrl & "relay/MOB/pwa/bnapp/#/home/benutzerkalender/desktop"}, Adressen(sProtokoll, 1))
        Finally
            PfadZurueck()
        End Try
    End Sub

    ' M3: the web-service test window calls the server with the login typed in.
    <Fact>
    Public Sub Webservice_Testfenster()
        Dim zurueck = AdressenUmleiten(GetType(clsSettings).Assembly, "ALVEDOR.MOB.melriTix")
        Try
            Anmelden()
            Using f = Zeige(New frmTest(oSettings))
                Feld(Of TextBox)(f, "tb_user").Text = "monteur1"
                Feld(Of TextBox)(f, "tb_pw").Text = "geheim1"
                Rufe(f, "but_Zugriffstest_Click")
                Assert.NotEqual("", Feld(Of Label)(f, "lbl_Zugriffstest").Text)
                Rufe(f, "but_LadeArtikelkataloge_Click")
                Assert.Equal({"GHND Großhandel Nord", "EIGN Eigene Artikel"}, Feld(Of ComboBox)(f, "cb_Kataloge").Items.Cast(Of String))
                Rufe(f, "but_AnzArtikel_Click")
                Assert.Equal("3", Feld(Of Label)(f, "lbl_AnzArtikel").Text)
                Feld(Of TextBox)(f, "tb_pw").Text = "falsch"
                Rufe(f, "but_Zugriffstest_Click")
                Assert.Equal("", Feld(Of Label)(f, "lbl_Zugriffstest").Text)
            End Using
        Finally
            zurueck()
        End Try
    End Sub

    ' K4: an entry of the choice without an article is left out of the stock query; the articles of the choice
    ' still get their stock.
    <Fact>
    Public Sub Lagerbestand_Auswahl_mit_Eintrag_ohne_Artikel()
        Anmelden()
        Dim oAuswahl As New ALVEDOR.MOB.bnMOBArtAuswahl.ArtAuswahlEventArgs
        oAuswahl.ArtikelAuswahl.Add(New cls_ArtikelAuswahl)
        oAuswahl.ArtikelAuswahl.Add(New cls_ArtikelAuswahl With {.Artikel = New cls_Artikel With {.Bereich = "GHND", .Artikelnummer = "CU-15", .Schluessel = "GHNDCU-15"}, .Menge = 1})
        Dim dMenge As Object = Nothing
        MitDialog(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtLagerbestandsabfrage)(
            Sub()
                Using d As New ALVEDOR.MOB.bnMOBArtAuswahl.frmArtLagerbestandsabfrage(oSettings, oConnector, oAuswahl)
                    d.ShowDialog()
                End Using
            End Sub,
            Sub(d)
                Dim g = Feld(Of C1FlexGrid)(d, "Grid_Artikel")
                Dim dtEnde = Date.Now.AddSeconds(15)
                While g.Rows.Count < 2 AndAlso Meldungen.IsEmpty AndAlso Date.Now < dtEnde
                    Threading.Thread.Sleep(50)
                    Application.DoEvents()
                End While
                If g.Rows.Count > 1 Then dMenge = g.GetData(1, "Lagermenge")
                d.Close()
            End Sub)
        Assert.Equal(340.0, CDbl(dMenge))
    End Sub

End Class
