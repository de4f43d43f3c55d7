Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix
Imports System.Reflection

' Start and sign-in (S1/S2), order overview (O), material requests (B1) and time
' reports (Z), through the program's own windows on fresh local databases and the server stand-in
' (seed: monteur1/geheim1 = PersonalNr 101 with MA-1001 and MA-1002). Message boxes are closed by
' TestDatenbanken's watcher (a question counts as "No" unless JaAntworten asks for "Yes").
<Collection("Datenbanken")>
Public Class AuftraegeZeitBMTests
    Implements IClassFixture(Of ServerFixture)

    Private ReadOnly oServer As ServerFixture

    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        oServer.NeuerSpeicher()
        NeueDatenbanken()
    End Sub

    Private Shared ReadOnly oAsm As Assembly = GetType(frmMainForm).Assembly

    ''' <summary>Ruft eine (private) Methode eines Fensters auf, wie sein Ereignis es täte.</summary>
    Private Shared Sub Rufe(ByVal o As Object, ByVal sMethode As String, ParamArray args() As Object)
        o.GetType().GetMethod(sMethode, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Sub

    ''' <summary>Meldet sBenutzer über frmLogin an (wie Sub Main) und gibt die geholten Einstellungen zurück.</summary>
    Private Function Anmelden(ByVal sPasswort As String, ByRef oLogin As Form, Optional ByVal sBenutzer As String = "monteur1") As clsSettings
        oLogin = Anmeldung(oServer.Einstellungen(sBenutzer, ""), sPasswort)
        Return Feld(Of clsSettings)(oLogin, "objSettings")
    End Function

    Private Function Angemeldet(Optional ByVal sBenutzer As String = "monteur1", Optional ByVal sPasswort As String = "geheim1") As clsSettings
        Dim oLogin As Form = Nothing
        Dim oSettings As clsSettings = Anmelden(sPasswort, oLogin, sBenutzer)
        Assert.True(Feld(Of Boolean)(oLogin, "bLoginOK"))
        ' Rückfragen (Termin anpassen) stellt der Test nicht
        oSettings.AllgTerminDurchAZtAktionAnpassen = 0
        Return oSettings
    End Function

    ' S2: a good password signs in and stores the master data; a wrong one is refused and the field cleared.
    <Fact>
    Public Sub Anmeldung_speichertGrunddaten_falschesPasswortWirdAbgewiesen()
        Dim oLogin As Form = Nothing
        Dim oSettings As clsSettings = Anmelden("geheim1", oLogin)
        Assert.True(Feld(Of Boolean)(oLogin, "bLoginOK"))
        Assert.Equal(101, oSettings.ALVEDORMonteurPersonalNr)
        Assert.NotEmpty(clsFunctions.getLohnarten())
        Assert.Equal("Normalstunden", clsFunctions.getLohnarten().First(Function(l) l.LohnartID = 1).Beschriftung)

        Anmelden("falsch", oLogin)
        Assert.False(Feld(Of Boolean)(oLogin, "bLoginOK"))
        Assert.Equal("", Feld(Of TextBox)(oLogin, "tb_Passwort").Text)
    End Sub

    ' S1/S4: the settings the sign-in fetched are saved to Einstellungen.xml and read back the same.
    <Fact>
    Public Sub Einstellungen_werdenGespeichertUndGeladen()
        Dim oSettings As clsSettings = Angemeldet()
        oSettings.Zeit1Bezeichnung = "Fahrt-Test"
        Dim oManager As New clsSettingsManager
        Assert.True(oManager.SaveSettings(oSettings))
        Dim oGeladen As clsSettings = oManager.LoadSettings()
        Assert.Equal("Fahrt-Test", oGeladen.Zeit1Bezeichnung)
        Assert.Equal(oSettings.MobServiceURI, oGeladen.MobServiceURI)
        Assert.Equal(101, oGeladen.ALVEDORMonteurPersonalNr)
    End Sub

    ' S1/S3: the main window opens the asked window as an MDI child, once per key.
    <Fact>
    Public Sub OpenMdiForm_oeffnetDasFenster()
        Dim oSettings As clsSettings = Angemeldet()
        Using oMain As New frmMainForm
            oMain.Init(oSettings, New clsConnector(oSettings))
            oMain.Show()
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich, "", "", -1, -1)
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich, "", "", -1, -1)
            Assert.Single(oMain.MdiChildren.OfType(Of frmZeitmeldung))
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsübersicht, "", "", -1, -1)
            Assert.Single(oMain.MdiChildren.OfType(Of frmAuftragsuebersicht))
            oMain.Close()
        End Using
    End Sub

    ''' <summary>Holt die Aufträge des Monteurs wie der Abgleich des Hauptfensters (Teil 004).</summary>
    Private Sub AuftraegeHolen(ByVal oSettings As clsSettings, ByVal oForm As ALVEDOR.MOB.bnMOBForm.bnMOBForm)
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Assert.True(oJou.init(oSettings, New clsConnector(oSettings)))
        oJou.initForm(oForm)
        Assert.True(oJou.doNurAuftragsDownload(True, 0))
    End Sub

    ' S1/S6: Sub Main shows the splash while it starts, closes it and shows the sign-in; cancelling ends the program.
    <Fact>
    Public Sub Programmstart_SplashDannAnmeldung()
        Dim Splash = Function() Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "frmSplashScreen")
        Dim bAnmeldung As Boolean
        BeiFenster("frmLogin", Sub(f) bAnmeldung = True)
        oAsm.GetType("ALVEDOR.MOB.bribeLix.modMain").GetMethod("Main").Invoke(Nothing, Nothing)
        Assert.True(bAnmeldung)
        ' der Splash schließt sich in seinem eigenen Thread
        Dim dtEnde As DateTime = DateTime.Now.AddSeconds(5)
        While Splash() AndAlso DateTime.Now < dtEnde
            Threading.Thread.Sleep(50)
        End While
        Assert.False(Splash())
    End Sub

    ' S1/PI1: after the first sign-in on a new settings file (no user yet) the main window's connector holds the
    ' signed-in user, so "Meine aktiven Pinnwände" shows the seeded board.
    <Fact>
    Public Sub Programmstart_ErsteAnmeldung_zeigtPinnwand()
        Dim oManager As New clsSettingsManager
        oManager.SaveSettings(oServer.Einstellungen("", ""))
        Dim iPinnwaende As Integer = -1
        BeiFenster("frmLogin", Sub(f)
                                   NeueDatenbanken() ' Sub Main zeigt auf das App_Data der Testausgabe; die Anmeldung schreibt in eine frische Kopie
                                   Feld(Of TextBox)(f, "tb_Benutzername").Text = "monteur1"
                                   Feld(Of TextBox)(f, "tb_Passwort").Text = "geheim1"
                                   Rufe(f, "but_OK_Click", Nothing, EventArgs.Empty)
                               End Sub)
        BeiFenster("frmMainForm", Sub(f)
                                      Feld(Of clsConnector)(f, "objConnector").objServiceBuBo.Url = oServer.BaseUrl & "BuBoService.asmx"
                                      CType(f, frmMainForm).OpenMdiForm(clsFunctions.bribeLixForms.frmPinÜbersicht, "", "", -1, -1)
                                      iPinnwaende = Feld(Of FlowLayoutPanel)(f.MdiChildren.OfType(Of frmPinÜbersicht).Single, "pan_AktivePinnwände").Controls.Count
                                  End Sub)
        oAsm.GetType("ALVEDOR.MOB.bribeLix.modMain").GetMethod("Main").Invoke(Nothing, Nothing)
        IO.File.Delete(AppDomain.CurrentDomain.BaseDirectory & "Einstellungen.xml")
        Assert.Equal(1, iPinnwaende)
    End Sub

    ' S5: the dashboard shows a head-office message until it is confirmed in the version window, which shows
    ' the version the server offers and hands the download of a released version and a change history to the
    ' system browser.
    <Fact>
    Public Sub Dashboard_NachrichtDerZentrale_bisZurBestaetigung()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        clsFunctions.setGrdFeld("AccBenachrichtigung", "Bitte Lager prüfen")
        clsFunctions.setGrdFeld("AccBenachrichtigungB", Date.Now.AddDays(1).ToString)
        clsFunctions.setGrdFeld("AccOffVersOverride", "2099.1.0.0")
        clsFunctions.setGrdFeld("AccOffVersOverrideDL", oServer.BaseUrl & "download/bribeLix.exe")
        Dim sProtokoll As String = Nothing
        Dim PfadZurueck = Systembrowser(sProtokoll)
        Using oDash As New frmUebersicht(oSettings, New clsConnector(oSettings))
            oDash.Show()
            Dim oHinweis = Feld(Of Label)(oDash, "lbl_Versionskontrolle")
            Rufe(oDash, "aktualisiereVersionskontrolle")
            Assert.Equal("Nachricht von Zentrale: Bitte Lager prüfen", oHinweis.Text)
            Dim sServerVersion As String = Nothing
            BeiFenster("frmVersionskontrolle", Sub(f)
                                                     sServerVersion = Feld(Of TextBox)(f, "tb_VersionServer").Text
                                                     Rufe(f, "but_NachrichtBestätigen_Click", Nothing, EventArgs.Empty)
                                                     Rufe(f, "but_Download_Click", Nothing, EventArgs.Empty)
                                                     Rufe(f, "llbl_SP18_LinkClicked", Nothing, Nothing)
                                                 End Sub)
            Rufe(oDash, "lbl_Versionskontrolle_Click", Nothing, EventArgs.Empty)
            PfadZurueck()
            Assert.Equal("1.0.0", sServerVersion)
            ' zwei Browser-Aufrufe laufen nebeneinander: ihre Reihenfolge im Protokoll ist offen
            Assert.Equal({oServer.BaseUrl & "download/bribeLix.exe", "https://www.service-portal.example/MobilerMonteur/Aenderungshistorie_SP18.pdf"}, Adressen(sProtokoll, 2).OrderBy(Function(s) s, StringComparer.Ordinal))
            Rufe(oDash, "aktualisiereVersionskontrolle")
            Assert.DoesNotContain("Nachricht", oHinweis.Text)
            Dim oAnzeige = Feld(Of ComponentModel.BackgroundWorker)(oDash, "bgw_frmUebersicht_AktAnzeige")
            While oAnzeige.IsBusy
                Application.DoEvents()
            End While
        End Using
    End Sub

    ' Maximised windows closed in the main window (Einstellungen over the order overview): the window below
    ' comes back to the front maximised, and after the last one the docked dashboard comes back to its place
    ' and rests (Mono brought the dashboard to the front and maximised it; maximised and docked it was resized
    ' without end, the main window answered no more).
    <Fact>
    Public Sub Hauptfenster_antwortet_nachdem_maximierte_Fenster_schliessen()
        Using oMain As frmMainForm = Hauptfenster(Angemeldet())
            Dim oUeb = Feld(Of Form)(oMain, "frmUeb")
            Dim iGroessen As Integer = 0
            AddHandler oUeb.Resize, Sub()
                                        iGroessen += 1
                                        If iGroessen > 50 Then oUeb.Dock = DockStyle.None ' sonst hinge der Test
                                    End Sub
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsübersicht, "", "", -1, -1)
            Dim oAuftraege = oMain.MdiChildren.OfType(Of frmAuftragsuebersicht).Single
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmEinstellungen, "", "", -1, -1)
            Dim oEinstellungen = oMain.MdiChildren.OfType(Of frmEinstellungen).Single
            oEinstellungen.WindowState = FormWindowState.Maximized
            Rufe(oEinstellungen, "but_Abbrechen_Click", Nothing, EventArgs.Empty)
            Assert.Same(oAuftraege, oMain.ActiveMdiChild)
            Assert.Equal(FormWindowState.Maximized, oAuftraege.WindowState)
            iGroessen = 0
            Rufe(oAuftraege, "but_Schliessen_Click", Nothing, EventArgs.Empty)
            Dim dtEnde = Date.Now.AddSeconds(2)
            While Date.Now < dtEnde
                Application.DoEvents()
            End While
            Assert.Equal(FormWindowState.Normal, oUeb.WindowState)
            Assert.InRange(iGroessen, 0, 10)
            oMain.Close()
        End Using
    End Sub

    ' O1/O3: the overview lists the downloaded orders, filters them, shows the details and runs the work timer.
    <Fact>
    Public Sub Auftragsuebersicht_listetFiltertUndStartetArbeit()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
            oUeb.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Dim Nummern = Function() Enumerable.Range(1, oGrid.Rows.Count - 1).Select(Function(r) CStr(oGrid.GetData(r, "Auftragsnummer"))).ToList
            Assert.Equal({"MA-1001", "MA-1002"}, Nummern().OrderBy(Function(s) s))
            Assert.Equal("MA-1001", Feld(Of TextBox)(oUeb, "tb_Montageauftragsnummer").Text)
            Assert.Equal("Müller Haustechnik GmbH", Feld(Of TextBox)(oUeb, "tb_Name").Text)

            ' Suchtext filtert die Liste
            Feld(Of TextBox)(oUeb, "tb_Anzeigefilter").Text = "Schmidt"
            Rufe(oUeb, "AktualisiereLokaleAufträge")
            Assert.Equal({"MA-1002"}, Nummern())

            ' Arbeit beginnen und beenden: Status 100, dann 300, mit Arbeitszeit des Monteurs
            Rufe(oUeb, "but_ArbeitBeginnen_Click", Nothing, EventArgs.Empty)
            Dim iID As Integer = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
            Assert.Equal(100, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
            Assert.False(Feld(Of Control)(oUeb, "but_ArbeitBeginnen").Enabled)
            Rufe(oUeb, "but_ArbeitBeenden_Click", Nothing, EventArgs.Empty)
            Assert.Equal(300, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
            Assert.Single(clsFunctions.getAuftragAZten(iID, 0, 0), Function(a) a.PersonalNr = 101)
        End Using
    End Sub

    ' O3: the custom timer 1 starts only from a state it may start from and logs with the timer's name.
    <Fact>
    Public Sub Auftragsuebersicht_Zeit1_Start()
        Dim oSettings As clsSettings = Angemeldet()
        oSettings.Zeit1Aktiv = 1
        oSettings.Zeit1Bezeichnung = "Fahrt"
        oSettings.Zeit1Start = "Start"
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
            oUeb.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Dim iID As Integer = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
            Rufe(oUeb, "but_AktionInd1Start_Click", Nothing, EventArgs.Empty)
            Assert.Equal(101, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
            Assert.Contains(clsFunctions.getAuftragLog(iID, 0, 0), Function(l) l.LogEintrag = "Fahrt Start")
            ' läuft schon: ein zweiter Start schreibt nichts
            Dim iLogs As Integer = clsFunctions.getAuftragLog(iID, 0, 0).Count
            Rufe(oUeb, "but_AktionInd1Start_Click", Nothing, EventArgs.Empty)
            Assert.Equal(iLogs, clsFunctions.getAuftragLog(iID, 0, 0).Count)
        End Using
    End Sub

    ' O6: an order worked on and closed in the overview goes back to the server with the overview's sync
    ' (status 500 there, with its work time) and leaves the device.
    <Fact>
    Public Sub Abgleich_uebertraegtAbgeschlossenenAuftrag()
        Dim oSettings As clsSettings = Angemeldet()
        Dim iMontJournID As Integer
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            oUeb.Show()
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Dim iID As Integer = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
            iMontJournID = clsFunctions.getAuftrag(iID, 0, 0).MontJournID
            Rufe(oUeb, "but_ArbeitBeginnen_Click", Nothing, EventArgs.Empty)
            Rufe(oUeb, "but_ArbeitBeenden_Click", Nothing, EventArgs.Empty)
            JaAntworten = 1
            Rufe(oUeb, "but_AuftragAbschliessen_Click", Nothing, EventArgs.Empty)
            Assert.Equal(400, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            Assert.Null(clsFunctions.getAuftrag(iID, 0, 0))
        End Using
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
        Dim c = Assert.Single(oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, iMontJournID).MobAuftragContainerItemsContainer)
        Assert.Equal(500, c.myAuftrag.MOBStatus)
        Assert.Single(c.ArbeitszeitenItemsContainer)
    End Sub

    ' O3: a maintenance order parked in the overview is locked (410) and stays on the device; the next sync's
    ' status step reports it to the server as parked, as the question said. A project order can't be parked.
    <Fact>
    Public Sub Auftragsuebersicht_ParkenMeldetWartungsauftragAlsGeparkt()
        Dim oSettings As clsSettings = Angemeldet()
        Dim iMontJournID As Integer
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            oUeb.Show()
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Dim oParken = Feld(Of Control)(oUeb, "but_AuftragParken")
            Dim Zeile = Function(sNr As String) Enumerable.Range(1, oGrid.Rows.Count - 1).First(Function(r) CStr(oGrid.GetData(r, "Auftragsnummer")) = sNr)
            oGrid.Select(Zeile("MA-1002"), 1)
            Assert.False(oParken.Enabled)
            oGrid.Select(Zeile("MA-1001"), 1)
            Assert.True(oParken.Enabled)
            Dim iID As Integer = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
            iMontJournID = clsFunctions.getAuftrag(iID, 0, 0).MontJournID
            JaAntworten = 1
            Rufe(oUeb, "but_AuftragParken_Click", Nothing, EventArgs.Empty)
            Assert.Contains(Meldungen, Function(m) m.Contains("beim nächsten Datenabgleich dem Hauptsystem als geparkt gemeldet"))
            Assert.False(oParken.Enabled)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            Assert.Equal(410, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
        End Using
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
        Dim c = Assert.Single(oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, iMontJournID).MobAuftragContainerItemsContainer)
        Assert.Equal(410, c.myAuftrag.MOBStatus)
    End Sub

    ' O6: a manual order goes to the server with the overview's sync and keeps the appointment made for it: the
    ' same appointment id on the device and in the server's order, and no error box.
    <Fact>
    Public Sub Abgleich_NeuerAuftragBehaeltSeinenTermin()
        Dim oSettings As clsSettings = Angemeldet()
        Using oNeu As New frmAuftragNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Heizung prüfen"
            Feld(Of TextBox)(oNeu, "tb_Name").Text = "Neukunde"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim iID As Integer = clsFunctions.getAuftragMaxID(0, 0)
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            oUeb.Show()
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iID, 0, 0)
        Assert.True(oAuftrag.TerminId > 0)
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
        Assert.Equal(oAuftrag.TerminId, oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, oAuftrag.MontJournID).MobAuftragContainerItemsContainer.Single.myAuftrag.TerminId)
    End Sub

    ' O5: a manual order takes its address from the server's address search and its plant from the server's
    ' plant search (which brings the plant's address along), with the address's main contacts; O1: the overview shows
    ' that address; O6: the sync brings the order to the server with them.
    <Fact>
    Public Sub NeuerAuftrag_mitAdresseUndAnlageVomServer()
        Dim oSettings As clsSettings = Angemeldet()
        Dim Kontakte = Function(f As Form) {"lbl_Kontakt1", "tb_Kontakt1", "lbl_Kontakt3", "tb_Kontakt3"}.Select(Function(c) Feld(Of Control)(f, c).Text).ToArray()
        Dim sAuswahlKontakte As String() = Nothing
        Using oNeu As New frmAuftragNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            BeiFenster("frmAdressAuswahl", Sub(f)
                                                 Feld(Of TextBox)(f, "tb_Suche").Text = "Müller"
                                                 Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                                                 Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Adressauswahl").Select(1, 1)
                                                 sAuswahlKontakte = Kontakte(f)
                                                 Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                                             End Sub)
            Rufe(oNeu, "but_AdressRecherche_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Müller Haustechnik GmbH", Feld(Of TextBox)(oNeu, "tb_Name").Text)
            ' the address's main contacts (phone, e-mail) with their captions, in the search's detail view and in the order
            Dim sKontakte = {"Zentrale", "0123 45678", "E-Mail", "info@mueller-haustechnik.example"}
            Assert.Equal(sKontakte, sAuswahlKontakte)
            Assert.Equal(sKontakte, Kontakte(oNeu))
            Assert.Equal(("12345", "Musterstadt"), (Feld(Of TextBox)(oNeu, "tb_PLZ").Text, Feld(Of TextBox)(oNeu, "tb_Ort").Text))
            BeiFenster("frmWartungV2Auswahl", Sub(f)
                                                    Feld(Of TextBox)(f, "tb_Suche").Text = "W2-2002"
                                                    Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
                                                    Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Anlagenauswahl").Select(1, 1)
                                                    Rufe(f, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                                                End Sub)
            Rufe(oNeu, "but_WartungRecherche_Click", Nothing, EventArgs.Empty)
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Wärmepumpe prüfen"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(clsFunctions.getAuftragMaxID(0, 0), 0, 0)
        Assert.Equal("Wärmepumpe prüfen", oAuftrag.Betreff)
        Assert.Equal("W2-2002", oAuftrag.WAnlagenNr)
        Assert.Equal("K10002", oAuftrag.AdrNrGes)
        Assert.Equal("Schmidt", clsFunctions.getAdresse("K10002").Name)
        ' O1: the overview shows the address of the order that holds only its address number, in the list and on its tab (with its main contacts)
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            oUeb.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Assert.Equal({"Schmidt Anna", "Gartenweg 7", "12347 Musterstadt"}, {"Name", "Strasse", "Ort"}.Select(Function(c) CStr(oGrid.GetData(1, c))))
            Assert.Equal({"Schmidt", "Musterstadt", "", "0171 1234567", ""}, {"tb_Name", "tb_Ort", "tb_Kontakt1", "tb_Kontakt2", "tb_Kontakt3"}.Select(Function(c) Feld(Of TextBox)(oUeb, c).Text))
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        ' O6: after the sync the server's order carries the address's main contact (K10002: the mobile in slot 2)
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
        Dim oServerAuftrag = oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, clsFunctions.getAuftrag(oAuftrag.ID, 0, 0).MontJournID).MobAuftragContainerItemsContainer.Single.myAuftrag
        Assert.Equal(("Schmidt", "0171 1234567"), (oServerAuftrag.Name, oServerAuftrag.Kontakt2))
    End Sub

    ' O7: the remark edited in the overview (three times) reaches the server without empty lines; a delegated order
    ' goes to the other technician, listed with "nur Mobile Monteure" ticked (his device is on the server).
    <Fact>
    Public Sub Auftrag_BemerkungUndDelegieren()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            oUeb.Show()
            AuftraegeHolen(oSettings, oUeb)
            Rufe(oUeb, "AktualisiereLokaleAufträge")
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
            Dim iID As Integer = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
            Dim iMontJournID As Integer = clsFunctions.getAuftrag(iID, 0, 0).MontJournID

            For Each sNotiz In {"Kunde nicht da", "Termin neu", "Teil bestellt"}
                BeiFenster("frmAuftragBemerkungEditieren", Sub(f)
                                                                 Feld(Of RadioButton)(f, "rb_BemerkungAdd").Checked = True
                                                                 Feld(Of TextBox)(f, "tb_BemerkungAdd02").Text = sNotiz
                                                                 Rufe(f, "but_Delegieren_Click", Nothing, EventArgs.Empty)
                                                             End Sub)
                Rufe(oUeb, "but_BemerkungSpeichern_Click", Nothing, EventArgs.Empty)
            Next
            Dim sLokal As String = clsFunctions.getAuftrag(iID, 0, 0).Bemerkung
            Assert.Contains("MM: Kunde nicht da", sLokal)
            Assert.DoesNotContain(vbCr & vbCr, sLokal)
            Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
            Dim sServer As String = oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, iMontJournID).MobAuftragContainerItemsContainer.Single.myAuftrag.Bemerkung
            Assert.Equal(4, sServer.Split({vbCrLf, vbLf}, StringSplitOptions.None).Length)
            Assert.Contains("MM: Kunde nicht da", sServer)

            BeiFenster("frmAuftragDelegieren", Sub(f)
                                                     Assert.True(Feld(Of CheckBox)(f, "cb_NurMM").Checked) ' nur Mobile Monteure: 102 hat ein Gerät
                                                     Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_AusgewählterMonteur")
                                                     g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, "PersonalNr")) = "102"), 0)
                                                     Rufe(f, "but_Delegieren_Click", Nothing, EventArgs.Empty)
                                                 End Sub)
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oUeb, "ContMen_Abgleich"), Feld(Of Control)(oUeb, "but_Datenabgleich"), "Abgleich_Delegieren")
            Assert.Null(clsFunctions.getAuftrag(iID, 0, 0))
            Dim oCon2 As clsConnector = oServer.Connector("monteur2", "geheim2")
            Assert.Contains(oCon2.objService.GetNewAuftragNext(oCon2.objAuth, oStatus, 102).MobAuftragContainerItemsContainer, Function(c) c.myAuftrag.MontJournID = iMontJournID)
        End Using
    End Sub

    ' O8: the overview's map button geocodes the order's address on the server's map service and opens the map
    ' window (its WebBrowser shows nothing under Mono).
    <Fact>
    Public Sub Auftrag_AdresseInKarte()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oBrowserAsm = Reflection.Assembly.Load(oAsm.GetReferencedAssemblies().First(Function(n) n.Name = "ALVEDORMOBbnMOBBrowser"))
        Dim oKarteEinst = CType(oBrowserAsm.GetType("ALVEDOR.MOB.bnMOBBrowser.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        oKarteEinst("bnMOBBrowser_de_alvedor_online_webservice_GeoCode") = oServer.BaseUrl & "GeoCode.asmx"
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
            oUeb.Show()
            Dim sKarte As String = Nothing
            BeiFenster("frmBrowser", Sub(f) sKarte = f.Text)
            Rufe(oUeb, "but_AdresseKarte_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Karte: Müller Haustechnik GmbH", sKarte)
        End Using
    End Sub

    ' Z1: a technician enters, copies and deletes time records for a day, moves between dates, prints the day and
    ' sends it: the server has the hours, the local records are cleared.
    <Fact>
    Public Sub Zeitmeldung_erfassenKopierenLoeschenDrucken()
        Dim oSettings As clsSettings = Angemeldet()
        Using oZm As New frmZeitmeldung(oSettings, New clsConnector(oSettings), eAufrufart.Personenbezogen)
            oZm.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Dim dtTag = Feld(Of DateTimePicker)(oZm, "dt_ErfassungTag")
            Dim Erfasst = Function() clsFunctions.getZeitErfassungen(101, dtTag.Value.Date, dtTag.Value.Date)
            ' Zeilen mit Erfassung (ohne die Vorlagezeile von AllowAddNew)
            Dim Zeilen = Function() Enumerable.Range(oGrid.Rows.Fixed, oGrid.Rows.Count - oGrid.Rows.Fixed).Count(Function(r) oGrid.GetData(r, "ID") IsNot Nothing)

            Rufe(oZm, "Cont_Neu_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")))
            Assert.Single(Erfasst())
            ' die neue Zeile steht im Editor der Stunden: der Nutzer tippt 2,5 und bestätigt
            oGrid.Editor.Text = (2.5).ToString(Globalization.CultureInfo.CurrentCulture)
            oGrid.FinishEditing(False)
            Assert.Equal(2.5, Erfasst().Single.StdBzwAnzahl)

            Rufe(oZm, "Cont_Bearb_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")))
            Assert.Equal({2.5, 2.5}, Erfasst().Select(Function(z) z.StdBzwAnzahl))
            Assert.Equal(2, Zeilen())

            ' anderer Tag: leer; zurück: die beiden Zeilen
            Rufe(oZm, "but_Erf_DatumWeiter_Click", Nothing, EventArgs.Empty)
            Assert.Equal(0, Zeilen())
            Rufe(oZm, "but_Erf_DatumZurück_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, Zeilen())

            oGrid.Select(oGrid.Rows.Fixed, 1)
            Rufe(oZm, "Cont_Bearb_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")))
            Assert.Single(Erfasst())

            Dim sPdf As String = CStr(oZm.GetType().GetMethod("DruckeZeitraum", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oZm, {dtTag.Value.Date, dtTag.Value.Date, "Tag"}))
            Assert.True(IO.File.Exists(sPdf))

            JaAntworten = 1
            Rufe(oZm, "Cont_Aktionen_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Akt_AZt_Versenden")))
            Assert.Empty(Erfasst())
            Assert.Equal(0, Zeilen())
            Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
            Dim oAuftraege() As de.velvoro.mob.MobZeitCache = Nothing, oZeiten() As de.velvoro.mob.MobZeitCache = Nothing
            Assert.True(oCon.objService.GetZeitCachePerson(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, 101, dtTag.Value.Date, dtTag.Value.Date, False, oAuftraege, oZeiten))
            Assert.Equal(2.5D, If(oAuftraege, {}).Concat(If(oZeiten, {})).Sum(Function(z) z.StdBzwAnzahl))
        End Using
    End Sub

    ' Z2: a Regie order number typed into a time record is fetched from the server into the local data.
    <Fact>
    Public Sub Zeitmeldung_RegieauftragVomServer()
        Dim oSettings As clsSettings = Angemeldet()
        Using oZm As New frmZeitmeldung(oSettings, New clsConnector(oSettings), eAufrufart.Personenbezogen)
            oZm.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Dim dtTag As Date = Feld(Of DateTimePicker)(oZm, "dt_ErfassungTag").Value.Date
            Rufe(oZm, "Cont_Neu_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")))
            oGrid.FinishEditing(False)
            Assert.Equal("", clsFunctions.getRegieauftrag("R-2025-010").ProjNr)
            For Each sSpalte As String In {"VorgangsArt", "VorgangsNr"}
                oGrid.Select(oGrid.Rows.Fixed, oGrid.Cols.IndexOf(sSpalte))
                oGrid.StartEditing(oGrid.Rows.Fixed, oGrid.Cols.IndexOf(sSpalte))
                oGrid.Editor.Text = If(sSpalte = "VorgangsArt", "Regie", "R-2025-010")
                oGrid.FinishEditing(False)
            Next
            Assert.Equal("Reparatur Wasserhahn Whg 3", clsFunctions.getRegieauftrag("R-2025-010").ProjBezeichnung)
            Dim oZeit As cls_ZeitErfassung = clsFunctions.getZeitErfassungen(101, dtTag, dtTag).Single
            Assert.Equal(0, oZeit.VorgangsArt)
            Assert.Equal("R-2025-010", oZeit.VorgangsNr)
        End Using
    End Sub

    ' Z1/Z2/P5: a project or Regie number the server does not know, typed into a time record, gives only the
    ' program's own message that it could not be validated, and the number is cleared.
    <Fact>
    Public Sub Zeitmeldung_UnbekannteVorgangsnummer_nurEigeneMeldung()
        Dim oSettings As clsSettings = Angemeldet()
        Using oZm As New frmZeitmeldung(oSettings, New clsConnector(oSettings), eAufrufart.Personenbezogen)
            oZm.Show()
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Rufe(oZm, "Cont_Neu_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")))
            oGrid.FinishEditing(False)
            For Each t In {("Projekt", "P-9999"), ("Regie", "R-9999")}
                For Each sSpalte As String In {"VorgangsArt", "VorgangsNr"}
                    oGrid.StartEditing(oGrid.Rows.Fixed, oGrid.Cols.IndexOf(sSpalte))
                    oGrid.Editor.Text = If(sSpalte = "VorgangsArt", t.Item1, t.Item2)
                    oGrid.FinishEditing(False)
                Next
                Assert.Equal("", CStr(oGrid.GetData(oGrid.Rows.Fixed, "VorgangsNr")))
            Next
        End Using
        Assert.Equal(2, Meldungen.Count)
        Assert.All(Meldungen, Sub(m) Assert.StartsWith("Die eingegebene Vorgangs-Nummer konnte nicht validiert werden.", m))
    End Sub

    ' Z1: clearing the plant number of a Projekt row, in the time grid and in the Belege grid, keeps the row's
    ' validated project number and shows no warning.
    <Fact>
    Public Sub Zeitmeldung_AnlageGeleert_behaeltProjektNr()
        Dim oSettings As clsSettings = Angemeldet()
        Using oZm As New frmZeitmeldung(oSettings, New clsConnector(oSettings), eAufrufart.Personenbezogen)
            oZm.Show()
            For Each t In {("Grid_Arbeitszeit", "Cont_Neu_AZt_CommandClick", "Neu_AZt_Manuell"), ("Grid_ArbeitszeitBelege", "Cont_Neu_AZtBelege_CommandClick", "Neu_AZt_ManuellBelege")}
                Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, t.Item1)
                Rufe(oZm, t.Item2, Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand(t.Item3)))
                oGrid.FinishEditing(False)
                Dim r As Integer = oGrid.Rows.Fixed
                For Each z In {("VorgangsArt", "Projekt"), ("VorgangsNr", "P-2025-001"), ("WAnlagenNr", "")}
                    oGrid.StartEditing(r, oGrid.Cols.IndexOf(z.Item1))
                    oGrid.Editor.Text = z.Item2
                    oGrid.FinishEditing(False)
                Next
                Assert.Equal("P-2025-001", CStr(oGrid.GetData(r, "VorgangsNr")))
                Assert.Equal("P-2025-001", clsFunctions.getZeitErfassung(CInt(oGrid.GetData(r, "ID"))).VorgangsNr)
            Next
        End Using
        Assert.Empty(Meldungen)
    End Sub

    ' Z1: on a row of Art "Projekt" the "…" beside the Vorgang cell's editor opens the recent projects; the one
    ' picked there lands in the row and in the local record.
    <Fact>
    Public Sub Zeitmeldung_LetzteProjekte_ueberZellknopf()
        Dim oSettings As clsSettings = Angemeldet()
        clsFunctions.setGrdFeld("ZMPersProj", "P-2025-002|Sanierung|k.A.#P-2025-001|Neubau EFH Schmidt - Heizung|k.A.")
        Using oZm As New frmZeitmeldung(oSettings, New clsConnector(oSettings), eAufrufart.Personenbezogen)
            oZm.Show()
            Feld(Of Janus.Windows.UI.Tab.UITab)(oZm, "UiTab1").SelectedIndex = 1
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Dim dtTag As Date = Feld(Of DateTimePicker)(oZm, "dt_ErfassungTag").Value.Date
            Dim r As Integer = oGrid.Rows.Fixed
            Rufe(oZm, "Cont_Neu_AZt_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")))
            oGrid.FinishEditing(False)
            oGrid.StartEditing(r, oGrid.Cols.IndexOf("VorgangsArt"))
            oGrid.Editor.Text = "Projekt"
            oGrid.FinishEditing(False)
            oGrid.StartEditing(r, oGrid.Cols.IndexOf("VorgangsNr"))
            BeiFenster("frmZeitmeldungLetzteProjekte", Sub(d)
                                                             Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_Projekte").Select(2, 0)
                                                             Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                                                         End Sub)
            ' the user presses the "…" (mouse down and up on the button)
            Dim oKnopf As Button = oGrid.Controls.OfType(Of Button).Single(Function(b) b.Visible)
            Dim oWndProc = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
            For Each iMsg As Integer In {&H201, &H202}
                oWndProc.Invoke(oKnopf, {Message.Create(oKnopf.Handle, iMsg, New IntPtr(If(iMsg = &H201, 1, 0)), New IntPtr(&H50005))})
            Next
            Application.DoEvents()
            Assert.Equal("P-2025-001", CStr(oGrid.GetData(r, "VorgangsNr")))
            Assert.Equal("P-2025-001", clsFunctions.getZeitErfassungen(101, dtTag, dtTag).Single.VorgangsNr)
        End Using
    End Sub

    ' Z1: the month overview sums the day's hours of the person.
    <Fact>
    Public Sub Zeitmeldung_Uebersicht_summiertMonat()
        Dim oSettings As clsSettings = Angemeldet()
        Dim dHeute As Date = Date.Today
        clsFunctions.insertZeitErfassung(New cls_ZeitErfassung With {.Datum = dHeute, .PersonalNr = 101, .Name = "Test", .StdBzwAnzahl = 3, .Von = dHeute.AddHours(7), .Bis = dHeute.AddHours(10), .Lohnart = 1, .VorgangsArt = 3})
        clsFunctions.insertZeitErfassung(New cls_ZeitErfassung With {.Datum = dHeute, .PersonalNr = 102, .Name = "Andere", .StdBzwAnzahl = 5, .Von = dHeute.AddHours(7), .Bis = dHeute.AddHours(12), .Lohnart = 1, .VorgangsArt = 3})
        Dim oUeb As New ctrlZeitmeldungUebersicht
        oUeb.AktualisiereAnzeige(eAufrufart.Personenbezogen, 101, -1, "", dHeute.Year, dHeute.Month)
        Assert.Equal(3.0, oUeb.SummeStunden)
        Assert.Equal(Date.DaysInMonth(dHeute.Year, dHeute.Month), Feld(Of DataGridView)(oUeb, "Grid_Uebersicht").Rows.Count)
    End Sub

    ' Z1: from the main window, the week and month print write that week's / month's records (own and from the main
    ' system's time cache, not the others) into the PDF.
    <Fact>
    Public Sub Zeitmeldung_DruckWocheUndMonat()
        Dim oSettings As clsSettings = Angemeldet()
        For Each t In {(12, 8, 2.0), (12, 2, 3.0), (11, 30, 4.0)}
            Dim d As New Date(2026, t.Item1, t.Item2)
            clsFunctions.insertZeitErfassung(New cls_ZeitErfassung With {.Datum = d, .PersonalNr = 101, .Name = "Test", .StdBzwAnzahl = t.Item3, .Von = d.AddHours(7), .Bis = d.AddHours(9), .Lohnart = 1, .VorgangsArt = 3})
        Next
        ' eine Zeit vom Hauptsystem (Zeitcache, wie die Prüfung sie ablegt)
        clsFunctions.insertZeitCache(New cls_ZeitCache With {.Datum = New Date(2026, 12, 10), .PersonalNr = 101, .Name = "Test", .StdBzwAnzahl = 1.5, .LohnArt = 1, .VorgangsArt = 3}, "T")
        Using oMain As New frmMainForm
            oMain.Init(oSettings, New clsConnector(oSettings))
            oMain.Show()
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Feld(Of DateTimePicker)(oZm, "dt_DruckTag").Value = New Date(2026, 12, 9)
            Dim Pdf = Function(sArt As String) As String
                          Dim dtVor As DateTime = DateTime.Now.AddSeconds(-1)
                          Rufe(oZm, "but_Drucken" & sArt & "_Click", Nothing, EventArgs.Empty)
                          Dim oDatei = New IO.DirectoryInfo(IO.Path.GetTempPath()).GetFiles("ZM_" & sArt & "_101_*.pdf").Where(Function(f) f.LastWriteTime >= dtVor).OrderBy(Function(f) f.LastWriteTime).Last()
                          Return Text.Encoding.GetEncoding(1252).GetString(IO.File.ReadAllBytes(oDatei.FullName))
                      End Function
            Dim sWoche As String = Pdf("Woche")
            Assert.Contains("Zeile.Datum: 08.12.2026", sWoche)
            Assert.Contains("Zeile.Datum: 10.12.2026", sWoche)
            Assert.DoesNotContain("02.12.2026", sWoche)
            Assert.Contains("Zeitmeldung.SummeStunden: 3.5", sWoche.Replace(",", "."))
            Dim sMonat As String = Pdf("Monat")
            Assert.Contains("Zeile.Datum: 02.12.2026", sMonat)
            Assert.Contains("Zeile.Datum: 08.12.2026", sMonat)
            Assert.DoesNotContain("30.11.2026", sMonat)
            Assert.Contains("Zeitmeldung.SummeStunden: 6.5", sMonat.Replace(",", "."))
            oMain.Close()
        End Using
    End Sub

    ''' <summary>Das Fenster "Zeitmeldung persönlich", wie das Hauptfenster es öffnet.</summary>
    Private Shared Function ZeitmeldungPersoenlich(ByVal oMain As frmMainForm) As frmZeitmeldung
        oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmZeitmeldungPersoenlich, "", "", -1, -1)
        Return oMain.MdiChildren.OfType(Of frmZeitmeldung).Single
    End Function

    ' Z1: from the main window a technician enters leave hours and overtime for today; sending stays off until the
    ' day's check succeeded (another day is unchecked), then the server holds the hours. The time accounts start
    ' from the server's year values (seed: 101 in 2026, leave 3 + 30, flexitime 12.5) and list their bookings.
    <Fact>
    Public Sub Zeitmeldung_PruefenVersendenUndZeitkonten()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oMain As frmMainForm = Hauptfenster(oSettings)
        Try
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            For Each t In {(3.0, "7"), (2.5, "2")}
                Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Neu_AZt"), oZm, "Neu_AZt_Manuell")
                Dim r As Integer = oGrid.Row
                oGrid.Editor.Text = t.Item1.ToString(Globalization.CultureInfo.CurrentCulture)
                oGrid.FinishEditing(False)
                oGrid.Select(r, oGrid.Cols.IndexOf("Lohnart"))
                oGrid.StartEditing(r, oGrid.Cols.IndexOf("Lohnart"))
                Dim cbLohnart = CType(oGrid.Editor, ComboBox)
                cbLohnart.SelectedItem = cbLohnart.Items.Cast(Of String).First(Function(i) i.StartsWith(t.Item2 & vbTab))
                oGrid.FinishEditing(False)
            Next
            Assert.Equal({7, 2}, clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today).Select(Function(z) z.Lohnart))
            Assert.False(Menueeintrag(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "Akt_AZt_Versenden").Enabled)
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "AKt_AZt_Prüfen")
            Assert.True(Menueeintrag(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "Akt_AZt_Erfassen").Enabled)
            Rufe(oZm, "but_Erf_DatumWeiter_Click", Nothing, EventArgs.Empty)
            Assert.False(Menueeintrag(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "Akt_AZt_Versenden").Enabled)
            Rufe(oZm, "but_Erf_DatumZurück_Click", Nothing, EventArgs.Empty)
            JaAntworten = 1
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "Akt_AZt_Versenden")
            Assert.Empty(clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today))
            Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
            Dim oAuftraege() As de.velvoro.mob.MobZeitCache = Nothing, oZeiten() As de.velvoro.mob.MobZeitCache = Nothing
            Assert.True(oCon.objService.GetZeitCachePerson(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, 101, Date.Today, Date.Today, False, oAuftraege, oZeiten))
            Assert.Equal(5.5D, If(oAuftraege, {}).Concat(If(oZeiten, {})).Sum(Function(z) z.StdBzwAnzahl))

            ' die Jahreswerte führt die Zentrale für das laufende Jahr
            oServer.Aendere("UPDATE PersonalJahreswerte SET Jahreszahl=@p0 WHERE PersonalNummer=101", Date.Today.Year)
            Feld(Of Janus.Windows.UI.Tab.UITab)(oZm, "UiTab1").SelectedTab = Feld(Of Janus.Windows.UI.Tab.UITabPage)(oZm, "UiTabPage5")
            Feld(Of Button)(oZm, "but_Sonstiges_Aktualisieren").PerformClick()
            Assert.Equal((3 + 30 - 3).ToString("0.00"), Feld(Of TextBox)(oZm, "tb_Sonst_Urlaub").Text)
            Assert.Equal((12.5 + 2.5).ToString("0.00"), Feld(Of TextBox)(oZm, "tb_Sonst_Gleitzeit").Text)
            Dim oDetails = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Sonst_Details")
            For Each t In {("but_Sonstiges_DetailsUrlaub", 3.0), ("but_Sonstiges_DetailsGleitzeit", 2.5)}
                Feld(Of Button)(oZm, t.Item1).PerformClick()
                Assert.True(oDetails.Visible)
                Assert.Equal(2, oDetails.Rows.Count)
                Assert.Equal(t.Item2, CDbl(oDetails.GetData(1, "Anzahl")))
            Next
        Finally
            oMain.Close()
        End Try
    End Sub

    ' Z1: the times of day of two rows sent to the server come back in the day's check; a new row goes on from there,
    ' also after the day is loaded again.
    <Fact>
    Public Sub Zeitmeldung_UhrzeitenKommenAusDerPruefungZurueck()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oMain As frmMainForm = Hauptfenster(oSettings)
        Try
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Dim oAktionen = Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt")
            For Each t In {({7, 0}, {11, 30}), ({12, 0}, {15, 15})}
                Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Neu_AZt"), oZm, "Neu_AZt_Manuell")
                oGrid.FinishEditing(False)
                AuftragsbearbeitungTests.Eingabe(oGrid, oGrid.Row, "Von", Date.Today.AddHours(t.Item1(0)).AddMinutes(t.Item1(1)))
                AuftragsbearbeitungTests.Eingabe(oGrid, oGrid.Row, "Bis", Date.Today.AddHours(t.Item2(0)).AddMinutes(t.Item2(1)))
            Next
            Menuepunkt(oAktionen, oZm, "AKt_AZt_Prüfen")
            JaAntworten = 1
            Menuepunkt(oAktionen, oZm, "Akt_AZt_Versenden")
            Menuepunkt(oAktionen, oZm, "AKt_AZt_Prüfen")
            Assert.Empty(clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today))
            Assert.Equal({"07:00-11:30", "12:00-15:15"}, Enumerable.Range(oGrid.Rows.Fixed, oGrid.Rows.Count - oGrid.Rows.Fixed).Where(Function(r) oGrid.GetData(r, "Von") IsNot Nothing).
                         Select(Function(r) CDate(oGrid.GetData(r, "Von")).ToString("HH:mm") & "-" & CDate(oGrid.GetData(r, "Bis")).ToString("HH:mm")))
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Neu_AZt"), oZm, "Neu_AZt_Manuell")
            Assert.Equal(Date.Today.AddHours(15.25), clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today).Single.Von)
            ' after a day back and forth the rows stand in the order of their start, so the next row starts at 16:45
            oGrid.FinishEditing(False)
            AuftragsbearbeitungTests.Eingabe(oGrid, oGrid.Row, "Bis", Date.Today.AddHours(16.75))
            Rufe(oZm, "but_Erf_DatumZurück_Click", Nothing, EventArgs.Empty)
            Rufe(oZm, "but_Erf_DatumWeiter_Click", Nothing, EventArgs.Empty)
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Neu_AZt"), oZm, "Neu_AZt_Manuell")
            Assert.Equal({15.25, 16.75}, clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today).Select(Function(z) (z.Von - Date.Today).TotalHours).OrderBy(Function(h) h))
        Finally
            oMain.Close()
        End Try
    End Sub

    ' Z1: MA-1001's timer row, synced with the order kept on the device, comes back in the day's check
    ' as a time from head office; Erfassung Zeiten, Übersicht and the day's print list it once (not also from the
    ' order). A further row of the order recorded on the device after the check is listed at once, and after the
    ' next sync and check each row stands once.
    <Fact>
    Public Sub Zeitmeldung_AuftragszeitNachAbgleichUndPruefung_einmal()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oMain As frmMainForm = Hauptfenster(oSettings)
        Try
            Dim iID As Integer
            Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
                oUeb.Show()
                Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
                Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oUeb, "Grid_LokalAufträge")
                iID = CInt(oGrid.GetData(oGrid.RowSel, "ID"))
                Rufe(oUeb, "but_ArbeitBeginnen_Click", Nothing, EventArgs.Empty)
                Rufe(oUeb, "but_ArbeitBeenden_Click", Nothing, EventArgs.Empty)
                ' die Zeit lief eine halbe Stunde
                Dim oAZt As cls_Arbeitszeit = clsFunctions.getAuftragAZten(iID, 0, 0).Single
                oAZt.StdBzwAnzahl = 0.5D
                Assert.True(clsFunctions.updateAuftragAZt(oAZt, 0, 0))
                Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
                Assert.Equal(300, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
            End Using
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Dim oZGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Dim oTab = Feld(Of Janus.Windows.UI.Tab.UITab)(oZm, "UiTab1")
            Dim Pruefe = Sub(sHerkunft() As String, dSumme As Double)
                             oTab.SelectedTab = Feld(Of Janus.Windows.UI.Tab.UITabPage)(oZm, "UiTabPage2")
                             Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Aktionen_AZt"), oZm, "AKt_AZt_Prüfen")
                             Assert.Equal(sHerkunft, Enumerable.Range(oZGrid.Rows.Fixed, oZGrid.Rows.Count - oZGrid.Rows.Fixed).Where(Function(r) oZGrid.GetData(r, "ID") IsNot Nothing).Select(Function(r) CStr(oZGrid.GetData(r, "Herkunft"))).OrderBy(Function(h) h))
                             Dim sSumme As String = dSumme.ToString("0.00") & " Std."
                             Assert.Equal(sSumme, Feld(Of Label)(oZm, "lbl_ErfassungSummeAzt").Text)
                             For Each t In {("UiTabPage3", "lbl_DruckVorschauSummeAzt"), ("UiTabPage1", "lbl_UebersichtSummeAZt")}
                                 oTab.SelectedTab = Feld(Of Janus.Windows.UI.Tab.UITabPage)(oZm, t.Item1)
                                 Assert.Equal(sSumme, Feld(Of Label)(oZm, t.Item2).Text)
                             Next
                         End Sub
            Pruefe({"1"}, 0.5)
            Assert.True(clsFunctions.insertAuftragAZt(New cls_Arbeitszeit With {.fk_MontAuftragID = iID, .Datum = Date.Today, .PersonalNr = 101, .Name = "Test", .StdBzwAnzahl = 1, .Lohnart = 1,
                                                                                 .AutoLogDatumVon = Date.Today.AddHours(5), .AutoLogDatumBis = Date.Today.AddHours(6)}, 0, 0))
            Pruefe({"1", "2"}, 1.5)
            Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
                Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
            End Using
            Pruefe({"1", "1"}, 1.5)
        Finally
            oMain.Close()
        End Try
    End Sub

    ' Z1: a receipt row made on the receipts tab for the day shown there is stored under that day, not under the
    ' hours tab's day, and is listed again when the tab comes back to it.
    <Fact>
    Public Sub Zeitmeldung_NeueBelegzeile_amTagDerBelege()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oMain As frmMainForm = Hauptfenster(oSettings)
        Try
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Dim dGestern As Date = Date.Today.AddDays(-1)
            Rufe(oZm, "but_Erf_DatumZurückBelege_Click", Nothing, EventArgs.Empty)
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oZm, "Cont_Neu_AZtBelege"), oZm, "Neu_AZt_ManuellBelege")
            Assert.Single(clsFunctions.getZeitErfassungen(101, dGestern, dGestern))
            Assert.Empty(clsFunctions.getZeitErfassungen(101, Date.Today, Date.Today))
            Rufe(oZm, "but_Erf_DatumWeiterBelege_Click", Nothing, EventArgs.Empty)
            Rufe(oZm, "but_Erf_DatumZurückBelege_Click", Nothing, EventArgs.Empty)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_ArbeitszeitBelege")
            Assert.Equal(1, Enumerable.Range(oGrid.Rows.Fixed, oGrid.Rows.Count - oGrid.Rows.Fixed).Count(Function(r) oGrid.GetData(r, "ID") IsNot Nothing))
        Finally
            oMain.Close()
        End Try
    End Sub

    ' Z1: before any sync, a device order's timer row and a work time of an Aufmass on the device for
    ' today are each listed once in the day's grid, and the Übersicht and the print preview sum both.
    <Fact>
    Public Sub Zeitmeldung_AuftragsUndAufmasszeitDesGeraetsEinmal()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
            oUeb.Show()
            Rufe(oUeb, "but_ArbeitBeginnen_Click", Nothing, EventArgs.Empty)
            Rufe(oUeb, "but_ArbeitBeenden_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.True(clsFunctions.insertAuftrag(New cls_Auftrag With {.Montageauftragsnummer = "AM-49", .MontageauftragsART = 4, .VorgangsArt = 1, .VorgangsNr = "P-2025-001"}, 0))
        Assert.True(clsFunctions.insertAuftragAZt(New cls_Arbeitszeit With {.fk_MontAuftragID = clsFunctions.getAuftragMaxID(4, 0), .Datum = Date.Today, .PersonalNr = 101, .Name = "Test", .StdBzwAnzahl = 1.5, .Lohnart = 1}, 4, 0))
        Dim sSumme As String = (1.5 + clsFunctions.getAuftragAZten(101, Date.Today, Date.Today, 0, 0).Single.StdBzwAnzahl).ToString("0.00") & " Std."
        Dim oMain As frmMainForm = Hauptfenster(oSettings)
        Try
            Dim oZm As frmZeitmeldung = ZeitmeldungPersoenlich(oMain)
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oZm, "Grid_Arbeitszeit")
            Assert.Equal({"Projekt P-2025-001", "Wartung WA-5001"}, Enumerable.Range(oGrid.Rows.Fixed, oGrid.Rows.Count - oGrid.Rows.Fixed).Where(Function(r) CStr(oGrid.GetData(r, "Herkunft")) = "2").
                         Select(Function(r) oGrid.GetData(r, "VorgangsArt") & " " & oGrid.GetData(r, "VorgangsNr")).OrderBy(Function(s) s))
            Assert.Equal(sSumme, Feld(Of Label)(oZm, "lbl_UebersichtSummeAZt").Text)
            Assert.Equal(sSumme, Feld(Of Label)(oZm, "lbl_DruckVorschauSummeAzt").Text)
        Finally
            oMain.Close()
        End Try
    End Sub

    ' B1: a request made in frmBMNeu (without subject it is refused) is edited in frmBMbearbeitung
    ' as the main window opens it, takes a manual material line, is closed and goes to the server with a sync.
    <Fact>
    Public Sub Bedarfsmeldung_AnlegenUndMaterialErfassen()
        Dim oSettings As clsSettings = Angemeldet()
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
            Assert.Equal(-1, clsFunctions.getBedarfsMeldungMAXID())
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Material Test"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim iID As Integer = clsFunctions.getBedarfsMeldungMAXID()
        Dim oBM As cls_BedarfsMeldung = clsFunctions.getBedarfsMeldung(iID)
        Assert.Equal("Material Test", oBM.Text)
        Assert.StartsWith("~", oBM.Nummer)
        Using oBearb As New frmBMbearbeitung(oSettings, New clsConnector(oSettings), iID, "", True)
            oBearb.Show()
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")))
            Assert.Single(clsFunctions.getBedarfsPositionen(iID))
            JaAntworten = 1
            Rufe(oBearb, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
            Assert.Equal(400, clsFunctions.getBedarfsMeldung(iID).MOBStatus)
        End Using
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        ' der Abgleich ersetzt die lokale Meldung durch die des Servers
        Dim oGesendet As cls_BedarfsMeldung = Assert.Single(clsFunctions.getBedarfsMeldungen("> 0", "= 500"))
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oAufServer = Assert.Single(oCon.objService.GetBedarfsmeldungenCheck2(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, {oGesendet.ID_Hauptsystem}).BedarfsmeldungenItemsContainer)
        Assert.Equal(oBM.Nummer, oAufServer.myBM.Nummer)
        Assert.Single(oAufServer.PositionenItemsContainer)
    End Sub

    ''' <summary>Lädt den ersten Katalog des Servers (Katalogspflege) und baut seinen Suchindex auf.</summary>
    Private Shared Sub KatalogMitSuchindex(ByVal oSettings As clsSettings)
        oSettings.KatUebertragungManuell = True
        clsFunctions.Path2App_Index = clsFunctions.Path2App_Data & "App_Index" & IO.Path.DirectorySeparatorChar
        Using oPflege As New frmKatalogspflege(oSettings, New clsConnector(oSettings))
            oPflege.Show()
            Rufe(oPflege, "but_KatAktualisieren_Click", Nothing, EventArgs.Empty)
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oPflege, "Grid_OnlineKataloge")
            g.SetData(1, "Auswahl", True)
            Rufe(oPflege, "but_UebertrageKataloge_Click", Nothing, EventArgs.Empty)
        End Using
        Using oIndex As New frmArtikelsucheAufbau(oSettings, New clsConnector(oSettings), True)
            oIndex.Show()
            Feld(Of CheckBox)(oIndex, "cb_AlleKatalog").Checked = True
            Rufe(oIndex, "but_Aufbau_Click", Nothing, EventArgs.Empty)
        End Using
    End Sub

    ' B1: the supplier of a catalogue article (L20001 for GHND) stays with the request through the sync: the
    ' server keeps it, and the local rows that the sync takes back from the server hold it too.
    <Fact>
    Public Sub Bedarfsmeldung_LieferantBleibtBeimAbgleich()
        Dim oSettings As clsSettings = Angemeldet()
        KatalogMitSuchindex(oSettings)
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Kupferrohr"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim iID As Integer = clsFunctions.getBedarfsMeldungMAXID()
        Using oBearb As New frmBMbearbeitung(oSettings, New clsConnector(oSettings), iID, "", True)
            oBearb.Show()
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")))
            Using oKatalog As ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl = Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl).Single
                Feld(Of TextBox)(oKatalog, "tb_Suche").Text = "kupfer"
                Rufe(oKatalog, "but_Suche_Click", Nothing, EventArgs.Empty)
                Rufe(oKatalog, "but_Übernahme_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal("L20001", Assert.Single(clsFunctions.getBedarfsPositionen(iID)).Lieferant)
            JaAntworten = 1
            Rufe(oBearb, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        End Using
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        Dim oGesendet As cls_BedarfsMeldung = Assert.Single(clsFunctions.getBedarfsMeldungen("> 0", "= 500"))
        Assert.Equal("L20001", Assert.Single(clsFunctions.getBedarfsPositionen(oGesendet.ID)).Lieferant)
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oAufServer = Assert.Single(oCon.objService.GetBedarfsmeldungenCheck2(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, {oGesendet.ID_Hauptsystem}).BedarfsmeldungenItemsContainer)
        Assert.Equal("L20001", Assert.Single(oAufServer.PositionenItemsContainer).Lieferant)
    End Sub

    ' B1: a direct-delivery request made from order MA-1002 keeps its delivery address (K10002), clerk (BU) and the
    ' project's builder as commission address through the sync: the server keeps them, and the local copy that the
    ' sync takes back from the server too.
    <Fact>
    Public Sub Bedarfsmeldung_LieferadresseUndSachbearbeiterBleibenBeimAbgleich()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
        End Using
        Dim oProjekt As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
        oProjekt.init(oSettings, New clsConnector(oSettings))
        Assert.True(oProjekt.loadProjektOnline("P-2025-001", True, New ALVEDOR.MOB.bnMOBForm.bnMOBForm))
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            BeiFenster("frmAuftragsauswahl", Sub(f)
                                                 Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_LokalAufträge")
                                                 g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, "AuftrNr")) = "MA-1002"), 1)
                                                 Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                             End Sub)
            Rufe(oNeu, "but_AusMontauftrag_Click", Nothing, EventArgs.Empty)
            Feld(Of CheckBox)(oNeu, "cb_Direktlieferung").Checked = True
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim iID As Integer = clsFunctions.getBedarfsMeldungMAXID()
        Assert.Equal(("K10002", "BU"), (clsFunctions.getBedarfsMeldung(iID).LieferAdresse, clsFunctions.getBedarfsMeldung(iID).Sachbearbeiter))
        Using oBearb As New frmBMbearbeitung(oSettings, New clsConnector(oSettings), iID, "", True)
            oBearb.Show()
            JaAntworten = 1
            Rufe(oBearb, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        End Using
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            Rufe(oUeb, "but_Datenabgleich_Click", Nothing, EventArgs.Empty)
        End Using
        Dim oGesendet As cls_BedarfsMeldung = Assert.Single(clsFunctions.getBedarfsMeldungen("> 0", "= 500"))
        Assert.Equal(("K10002", "BU", "K10002"), (oGesendet.LieferAdresse, oGesendet.Sachbearbeiter, oGesendet.KommissionsAdresse))
        Dim oCon As clsConnector = oServer.Connector("monteur1", "geheim1")
        Dim oAufServer = Assert.Single(oCon.objService.GetBedarfsmeldungenCheck2(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, {oGesendet.ID_Hauptsystem}).BedarfsmeldungenItemsContainer)
        Assert.Equal(("K10002", "BU", "K10002"), (oAufServer.myBM.LieferAdresse, oAufServer.myBM.Sachbearbeiter, oAufServer.myBM.KommissionsAdresse))
    End Sub

    ' B1/E2: the project LV's article positions carry their material per unit of the position: 2 x 01.0010 (heater)
    ' give 2 heaters and 4 brackets, 4 x 01.0020 give 4 m copper pipe.
    <Fact>
    Public Sub Bedarfsmeldung_MaterialJeEinheitDerLVPosition()
        Dim oSettings As clsSettings = Angemeldet()
        Dim oProjekt As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
        oProjekt.init(oSettings, New clsConnector(oSettings))
        Assert.True(oProjekt.loadProjektOnlineExtended("P-2025-001", False, New ALVEDOR.MOB.bnMOBForm.bnMOBForm))
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            Feld(Of ComboBox)(oNeu, "cb_Vorgang").SelectedIndex = 0
            Feld(Of TextBox)(oNeu, "tb_VorgangsNr").Text = "P-2025-001"
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Heizflächen"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim iID As Integer = clsFunctions.getBedarfsMeldungMAXID()
        Using oBearb As New frmBMbearbeitung(oSettings, New clsConnector(oSettings), iID, "", True)
            oBearb.Show()
            BeiFenster("frmProjektLVPositionsauswahl", Sub(f)
                                                           Dim oLV As Object = Feld(Of Object)(f, "Ctrl_Leistungsverzeichnis1")
                                                           Feld(Of ComboBox)(oLV, "cb_Titel").SelectedIndex = 1
                                                           Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oLV, "Grid_Positionen")
                                                           For Each t In {("01.0010", "2"), ("01.0020", "4")}
                                                               g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, "PosKey")) = clsFunctions.getPosKey("P-2025-001", t.Item1)), 1)
                                                               Feld(Of TextBox)(f, "num_Menge").Text = t.Item2
                                                               Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                                           Next
                                                       End Sub)
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")))
        End Using
        Assert.Equal({"HK-22-600 2", "KONS-HK 4", "CU-15 4"}, clsFunctions.getBedarfsPositionen(iID).Select(Function(p) p.ArtNr & " " & p.Bedarf))
    End Sub

    ''' <summary>Das Hauptfenster, wie Sub Main es zeigt (Standardinstanz, die auch die Fenster über OpenMdiForm aufrufen).</summary>
    Private Shared Function Hauptfenster(ByVal oSettings As clsSettings) As frmMainForm
        Dim oForms As Object = oAsm.GetType("ALVEDOR.MOB.bribeLix.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim oMain = CType(oForms.GetType().GetProperty("frmMainForm").GetValue(oForms), frmMainForm)
        oMain.Init(oSettings, New clsConnector(oSettings))
        oMain.Show()
        Return oMain
    End Function

    ' B1: frmBMNeu copies subject and process from an earlier request (frmBMAuswahl) and from an order
    ' (frmAuftragsauswahl); the request made from the order is linked to it and, opened from the main window's
    ' overview, takes material from that order and from the project's LV (project fetched from the server).
    <Fact>
    Public Sub Bedarfsmeldung_KopieUndMaterialAusAuftragUndLV()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
        End Using
        Dim oProjekt As New ALVEDOR.MOB.bnMOBProjektOnline.clsProjektOnline
        oProjekt.init(oSettings, New clsConnector(oSettings))
        Assert.True(oProjekt.loadProjektOnline("P-2025-001", True, New ALVEDOR.MOB.bnMOBForm.bnMOBForm) AndAlso oProjekt.loadProjektOnlineExtended("P-2025-001", False, New ALVEDOR.MOB.bnMOBForm.bnMOBForm))
        Dim Waehle = Sub(f As Object, sGrid As String, sSpalte As String, sWert As String)
                         Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, sGrid)
                         g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, sSpalte)) = sWert), 1)
                     End Sub
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            Feld(Of ComboBox)(oNeu, "cb_Vorgang").SelectedIndex = 1
            Feld(Of TextBox)(oNeu, "tb_VorgangsNr").Text = "R-2025-010"
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Wasserhahn"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Using oNeu As New frmBMNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            BeiFenster("frmBMAuswahl", Sub(f)
                                           Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_LokalBM").Select(1, 1)
                                           Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                       End Sub)
            Rufe(oNeu, "but_KopieBM_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Wasserhahn", Feld(Of TextBox)(oNeu, "tb_Betreff").Text)
            Assert.Equal(("Regie", "R-2025-010"), (CStr(Feld(Of ComboBox)(oNeu, "cb_Vorgang").SelectedItem), Feld(Of TextBox)(oNeu, "tb_VorgangsNr").Text))
            BeiFenster("frmAuftragsauswahl", Sub(f)
                                                 Waehle(f, "Grid_LokalAufträge", "AuftrNr", "MA-1002")
                                                 Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                             End Sub)
            Rufe(oNeu, "but_AusMontauftrag_Click", Nothing, EventArgs.Empty)
            Assert.Equal("zu MA # MA-1002", Feld(Of TextBox)(oNeu, "tb_Betreff").Text)
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim oBM As cls_BedarfsMeldung = clsFunctions.getBedarfsMeldung(clsFunctions.getBedarfsMeldungMAXID())
        Assert.Equal(("P-2025-001", 1), (oBM.VorgangsNr, oBM.VorgangsArt))
        Assert.Equal("MA-1002", clsFunctions.getBedarfsmeldungZuordnungFuerBedarfsmeldung(oBM.Nummer))

        ' die Übersicht des Hauptfensters (frmBMAuswahl) öffnet die gewählte Meldung zur Bearbeitung
        Using oMain As frmMainForm = Hauptfenster(oSettings)
            BeiFenster("frmBMAuswahl", Sub(f)
                                           Waehle(f, "Grid_LokalBM", "ID", CStr(oBM.ID))
                                           Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                       End Sub)
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.Bedarfsmeldungen, "", "", -1, -1)
            Dim oBearb As frmBMbearbeitung = oMain.MdiChildren.OfType(Of frmBMbearbeitung).Single
            BeiFenster("frmAuftragsPositionsauswahl", Sub(f)
                                                          Waehle(f, "Grid_Material", "ID", "MA-1002-1")
                                                          Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                                      End Sub)
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusAuftrag")))
            BeiFenster("frmProjektLVPositionsauswahl", Sub(f)
                                                           Dim oLV As Object = Feld(Of Object)(f, "Ctrl_Leistungsverzeichnis1")
                                                           Feld(Of ComboBox)(oLV, "cb_Titel").SelectedIndex = 1
                                                           Waehle(oLV, "Grid_Positionen", "PosKey", clsFunctions.getPosKey("P-2025-001", "01.0010"))
                                                           Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                                       End Sub)
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")))
            oMain.Close()
        End Using
        Dim lPos = clsFunctions.getBedarfsPositionen(oBM.ID)
        Assert.Equal({"GHNDHK-22-600", "GHNDHK-22-600", "GHNDKONS-HK"}, lPos.Select(Function(p) p.Katalog & p.ArtNr))
        Assert.Equal({3.0, 6.0, 12.0}, lPos.Select(Function(p) p.Bedarf))
        Assert.Equal(clsFunctions.getPosKey("P-2025-001", "01.0010"), lPos(1).LVPos)
    End Sub

    ' B1: a request made from the main window's entry opens for editing; material from the catalogue (downloaded
    ' from the server, search index built) is edited in the grid and deleted; a closed request is locked and,
    ' reopened, editable again.
    <Fact>
    Public Sub Bedarfsmeldung_KatalogBearbeitenLoeschenWiedereroeffnen()
        Dim oSettings As clsSettings = Angemeldet()
        KatalogMitSuchindex(oSettings)
        ' der Menüeintrag "Neue Bedarfsmeldung" des Hauptfensters
        Using oMain As frmMainForm = Hauptfenster(oSettings)
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmBMNeu, "AUFTRBEARB=TRUE", "", -1, -1)
            Dim oNeu As frmBMNeu = oMain.MdiChildren.OfType(Of frmBMNeu).Single
            Feld(Of ComboBox)(oNeu, "cb_Vorgang").SelectedIndex = 3
            Feld(Of TextBox)(oNeu, "tb_Betreff").Text = "Lager auffüllen"
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
            Dim iID As Integer = clsFunctions.getBedarfsMeldungMAXID()
            Dim oBearb As frmBMbearbeitung = oMain.MdiChildren.OfType(Of frmBMbearbeitung).Single
            Dim oGrid = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(oBearb, "Grid_Material")
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")))
            Using oKatalog As ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl = Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl).Single
                Feld(Of TextBox)(oKatalog, "tb_Suche").Text = "kupfer"
                Rufe(oKatalog, "but_Suche_Click", Nothing, EventArgs.Empty)
                Feld(Of NumericUpDown)(oKatalog, "num_Menge").Value = 5
                Rufe(oKatalog, "but_Übernahme_Click", Nothing, EventArgs.Empty)
            End Using
            Dim oPos As cls_BedarfsPosition = Assert.Single(clsFunctions.getBedarfsPositionen(iID))
            Assert.Equal(("GHND", "CU-15", 5.0), (oPos.Katalog, oPos.ArtNr, oPos.Bedarf))
            ' der Nutzer ändert die Menge in der Zeile
            oGrid.StartEditing(1, oGrid.Cols.IndexOf("Bedarf"))
            oGrid.Editor.Text = "12"
            oGrid.FinishEditing(False)
            Assert.Equal(12.0, clsFunctions.getBedarfsPosition(oPos.ID).Bedarf)
            Rufe(oBearb, "Cont_Neu_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")))
            oGrid.FinishEditing(False)
            oGrid.Select(1, 1)
            Rufe(oBearb, "Cont_Bearb_Mat_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Löschen")))
            Assert.Equal({"MAN."}, clsFunctions.getBedarfsPositionen(iID).Select(Function(p) p.Katalog))

            JaAntworten = 2
            Rufe(oBearb, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
            Assert.Equal(400, clsFunctions.getBedarfsMeldung(iID).MOBStatus)
            Assert.False(Feld(Of Control)(oBearb, "but_Mat_Neu").Enabled)
            Rufe(oBearb, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
            Assert.Equal(0, clsFunctions.getBedarfsMeldung(iID).MOBStatus)
            Assert.True(Feld(Of Control)(oBearb, "but_Mat_Neu").Enabled)
            oMain.Close()
        End Using
    End Sub

    ' O5: a manual order copied from a downloaded order (frmAuftragsauswahl) takes its address and process;
    ' a text block downloaded from the server is appended to the remark (014).
    <Fact>
    Public Sub NeuerAuftrag_KopieAusAuftragMitTextbaustein()
        Dim oSettings As clsSettings = Angemeldet()
        Using oUeb As New frmAuftragsuebersicht(oSettings, New clsConnector(oSettings), -1)
            AuftraegeHolen(oSettings, oUeb)
        End Using
        Using oPflege As New frmTextbausteinpflege(oSettings, New clsConnector(oSettings))
            oPflege.Show()
            Rufe(oPflege, "but_UebertrageTextbausteine_Click", Nothing, EventArgs.Empty)
        End Using
        Using oNeu As New frmAuftragNeu(oSettings, New clsConnector(oSettings), "")
            oNeu.Show()
            BeiFenster("frmAuftragsauswahl", Sub(f)
                                                 Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_LokalAufträge")
                                                 g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, "AuftrNr")) = "MA-1001"), 1)
                                                 Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                             End Sub)
            Rufe(oNeu, "but_Kopie_Click", Nothing, EventArgs.Empty)
            Rufe(oNeu, "tb_Bemerkungen_Enter", Nothing, EventArgs.Empty)
            BeiFenster("frmTextbausteine", Sub(f)
                                               Dim tv = Feld(Of TreeView)(f, "tv_Struktur")
                                               tv.SelectedNode = tv.Nodes.Find("TX:TB-0002", True).Single()
                                               Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                                           End Sub)
            Rufe(oNeu, "but_Textbaustein_Click", Nothing, EventArgs.Empty)
            Rufe(oNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        End Using
        Dim oQuelle As cls_Auftrag = clsFunctions.getAuftrag("MA-1001", 0, 0)
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(clsFunctions.getAuftragMaxID(0, 0), 0, 0)
        Assert.StartsWith("Kopie von Auftrag # MA-1001", oAuftrag.Betreff)
        Assert.EndsWith("Wartung durchgeführt, Anlage ohne Befund.", oAuftrag.Bemerkung)
        Assert.Equal(("K10001", oQuelle.VorgangsArt, oQuelle.VorgangsNr), (oAuftrag.AdrNrGes, oAuftrag.VorgangsArt, oAuftrag.VorgangsNr))
    End Sub

    ' O7: relinking an order's V2 plant (to another plant at its address) in the order window pushes the changed
    ' header to the server (UpdateMontageauftragKopfdatenV2: edited by the technician).
    <Fact>
    Public Sub Auftrag_AnlagentauschSchicktKopfdaten()
        Dim oSettings As clsSettings = Angemeldet("monteur2", "geheim2")
        Dim oCon As New clsConnector(oSettings)
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Assert.True(oJou.init(oSettings, oCon))
        oJou.initForm(New ALVEDOR.MOB.bnMOBForm.bnMOBForm)
        Assert.True(oJou.doNurAuftragsDownload(True, 0))
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag("MA-1003", 0, 0)
        Dim oWartung As New ALVEDOR.MOB.bnMOBWartungOnline.clsWartungOnline
        oWartung.init(oSettings, oCon)
        Assert.True(oWartung.W2AnlageNachladenEinzeln(oAuftrag.WAnlagenNr, New ALVEDOR.MOB.bnMOBForm.bnMOBForm, oAuftrag.Anlagenart))
        Using f As New frmAuftragsbearbeitung(oSettings, oCon, oAuftrag.ID, "", -1, 0)
            f.Show()
            Dim oTab = Feld(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1")
            oTab.SelectedTab = oTab.TabPages("TabPage_WartungV2")
            Application.DoEvents()
            BeiFenster("frmWartungV2Auswahl", Sub(d)
                                                  ' die Suche ist auf die Adresse des Auftrags beschränkt
                                                  Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_Anlagenauswahl")
                                                  g.Select(Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g.GetData(r, "AnlagenNr")) = "W2-2003"), 1)
                                                  Rufe(d, "but_Uebernahme_Click", Nothing, EventArgs.Empty)
                                              End Sub)
            Dim oKarte = Feld(Of Control)(f, "myCtrlWartungV2")
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(oKarte, "Cont_Anlagedaten"), Feld(Of Control)(oKarte, "but_Aktionen"), "Anlagedaten_Anlagentausch")
        End Using
        Assert.Equal("W2-2003", clsFunctions.getAuftrag(oAuftrag.ID, 0, 0).WAnlagenNr)
        Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
        Dim oAufServer = oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, oAuftrag.MontJournID).MobAuftragContainerItemsContainer.Single.myAuftrag
        Assert.Equal(("W2-2003", "EB"), (oAufServer.WAnlagenNr, oAufServer.EditUser))
    End Sub

    ' Z: the entry helper with the company wage-type split cuts a period that crosses the boundary of two
    ' adjacent splits into two entries, each with its own split's wage type and hours on the work day.
    <Fact>
    Public Sub Erfassungshilfe_LohnartensplitTeiltArbeitszeit()
        Dim oSettings As New clsSettings
        oSettings.LohnartensplitSettings.LohnartenSplits.Add(New Klassen_Objekte.LohnartenSplit With {.Von = #1/1/2000 6:00:00 AM#, .Bis = #1/1/2000 6:00:00 PM#, .WochentagLohnart = "1"})
        oSettings.LohnartensplitSettings.LohnartenSplits.Add(New Klassen_Objekte.LohnartenSplit With {.Von = #1/1/2000 6:00:00 PM#, .Bis = #1/1/2000 10:00:00 PM#, .WochentagLohnart = "2"})
        Dim oArgs As New _40_Zeitmeldungen.Erfassungshilfe.ArbeitszeitenArgs With {.ArbeitszeitVon = #3/2/2026 4:00:00 PM#, .ArbeitszeitBis = #3/2/2026 8:00:00 PM#, .LohnartenSplitFirmeneinstellungAktiv = True}
        oArgs.Monteure.Add(New cls_Monteur With {.PersonalNr = 101, .Name = "Test"})
        Dim oZeiten = New _40_Zeitmeldungen.Erfassungshilfe.Manager.ArbeitszeitManager(New cls_Auftrag, oSettings).GetArbeitszeiten(oArgs)
        Assert.Equal({(#3/2/2026 4:00:00 PM#, #3/2/2026 6:00:00 PM#, 2D, 1), (#3/2/2026 6:00:00 PM#, #3/2/2026 8:00:00 PM#, 2D, 2)},
                     oZeiten.Select(Function(a) (a.Von, a.Bis, a.StdBzwAnzahl, a.Lohnart)).ToArray())
    End Sub

    ' Z: a period outside every wage-type split stays in the entry helper's list.
    <Fact>
    Public Sub Erfassungshilfe_ArbeitszeitAusserhalbDerSplitsBleibt()
        Dim oSettings As New clsSettings
        oSettings.LohnartensplitSettings.LohnartenSplits.Add(New Klassen_Objekte.LohnartenSplit With {.Von = #1/1/2000 6:00:00 PM#, .Bis = #1/1/2000 10:00:00 PM#, .WochentagLohnart = "2"})
        Dim oArgs As New _40_Zeitmeldungen.Erfassungshilfe.ArbeitszeitenArgs With {.ArbeitszeitVon = #3/2/2026 8:00:00 AM#, .ArbeitszeitBis = #3/2/2026 4:00:00 PM#, .LohnartenSplitFirmeneinstellungAktiv = True}
        oArgs.Monteure.Add(New cls_Monteur With {.PersonalNr = 101, .Name = "Test"})
        Dim oZeit = Assert.Single(New _40_Zeitmeldungen.Erfassungshilfe.Manager.ArbeitszeitManager(New cls_Auftrag, oSettings).GetArbeitszeiten(oArgs))
        Assert.Equal((#3/2/2026 8:00:00 AM#, #3/2/2026 4:00:00 PM#, 8D), (oZeit.Von, oZeit.Bis, oZeit.StdBzwAnzahl))
    End Sub

    ' Z: over several days (Friday to Sunday) each day's entry has its own date and the wage type of its own day type.
    <Fact>
    Public Sub Erfassungshilfe_MehrereTage_LohnartJeTag()
        Dim oSettings As New clsSettings
        oSettings.LohnartensplitSettings.LohnartenSplits.Add(New Klassen_Objekte.LohnartenSplit With {.Von = #3/6/2026 8:00:00 AM#, .Bis = #3/6/2026 4:00:00 PM#, .WochentagLohnart = "1", .SamstagLohnart = "2", .SonnFeiertagLohnart = "3"})
        Dim oArgs As New _40_Zeitmeldungen.Erfassungshilfe.ArbeitszeitenArgs With {.ArbeitszeitVon = #3/6/2026 8:00:00 AM#, .ArbeitszeitBis = #3/8/2026 4:00:00 PM#}
        oArgs.Monteure.Add(New cls_Monteur With {.PersonalNr = 101, .Name = "Test"})
        Dim oZeiten = New _40_Zeitmeldungen.Erfassungshilfe.Manager.ArbeitszeitManager(New cls_Auftrag, oSettings).GetArbeitszeiten(oArgs)
        Assert.Equal({(#3/6/2026#, 1), (#3/7/2026#, 2), (#3/8/2026#, 3)}, oZeiten.Select(Function(a) (a.Datum, a.Lohnart)).ToArray())
    End Sub

    ' S1: the program's splash closes also when the close comes right after the show, before its window exists
    ' (a race, so tried a few times).
    <Fact>
    Public Sub Splash_SchliesstGleichNachDemZeigen()
        For i As Integer = 1 To 5
            Dim oSplash As New ALVEDOR.MOB.bnMOBSplash.clsBnMOBSplash
            oSplash.ShowSplashScreen("Test")
            oSplash.CloseSplashScreen()
            Threading.Thread.Sleep(1500)
            Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "frmSplashScreen"))
        Next
    End Sub

End Class
