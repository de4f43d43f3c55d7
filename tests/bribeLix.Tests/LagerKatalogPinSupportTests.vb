Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix
Imports System.Reflection

' Stock client (L1), devices (L3), catalogue sets (K3), pinboards (PI1) and the
' support tools (M1), through the windows that the main window opens, on fresh local databases and the
' server stand-in (seed: monteur1/geheim1 = PersonalNr 101, KZ MM). Message boxes are closed by
' TestDatenbanken's watcher.
<Collection("Datenbanken")>
Public Class LagerKatalogPinSupportTests
    Implements IClassFixture(Of ServerFixture)

    ''' <summary>
    ''' The shared server fixture: one server process serves the whole class, and its store is reset
    ''' before every test by the constructor below.
    ''' </summary>
    Private ReadOnly oServer As ServerFixture

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so this runs before every test: each test starts
    ''' from the seeded server store and fresh local databases, and earlier tests' bookings or
    ''' subscriptions cannot leak in.
    ''' </summary>
    Public Sub New(ByVal oServer As ServerFixture)
        Me.oServer = oServer
        ' Deleting the store file only takes effect on the server's next request, which recreates
        ' it from schema.sql and seed.sql.
        oServer.NeuerSpeicher()
        NeueDatenbanken()
    End Sub

    ''' <summary>
    ''' Calls a handler by name through reflection, because the forms' event handlers are usually
    ''' non-public. A missing name makes GetMethod return Nothing and the Invoke fails. Exceptions
    ''' thrown inside the handler arrive wrapped in a TargetInvocationException. DoEvents then runs
    ''' the messages the handler queued, such as layout or BeginInvoke calls, before the test
    ''' asserts.
    ''' </summary>
    Private Shared Sub Rufe(ByVal o As Object, ByVal sMethode As String, ParamArray args() As Object)
        o.GetType().GetMethod(sMethode, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Settings for monteur1 with the identity fields filled in directly, with no login window. The
    ''' values match the seed: KZ MM, PersonalNr 101, groups 1 and 2 separated by a pipe.
    ''' </summary>
    Private Function Einstellungen() As clsSettings
        Dim o = oServer.Einstellungen("monteur1", "geheim1")
        o.ALVEDORUserID = "MM"
        o.ALVEDORMonteurPersonalNr = 101
        o.ALVEDORFirmenID = "FIRMA1"
        o.ALVEDORUserMemberIn = "1|2"
        Return o
    End Function

    ''' <summary>
    ''' Reads one column of the data rows, skipping the fixed header rows. List index i is grid row
    ''' i + Rows.Fixed. With one fixed row, the list's first entry is grid row 1, which is why the
    ''' tests select IndexOf(...) + 1. A grid with no data rows gives an empty list.
    ''' </summary>
    Private Shared Function Zeilen(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ByVal sSpalte As String) As List(Of String)
        Dim l As New List(Of String)
        For i As Integer = g.Rows.Fixed To g.Rows.Count - 1
            l.Add(CStr(g.GetData(i, sSpalte)))
        Next
        Return l
    End Function

    ' PI1: my boards as tiles; a tile shows its board; subscribers are added and removed on the server.
    <Fact>
    Public Sub Pinnwaende_Kachel_Tafel_und_Abonnenten()
        Dim oSettings = Einstellungen()
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        Using f As New frmPinÜbersicht(oSettings, oCon)
            f.Show()
            Application.DoEvents()
            Dim pan = Feld(Of FlowLayoutPanel)(f, "pan_AktivePinnwände")
            ' The seed gives this user exactly one active board. Single fails on zero or several
            ' tiles, and IsType fails if the panel holds some other control.
            Dim oKachel = Assert.IsType(Of ctrl_PinAktiveWand)(Assert.Single(pan.Controls.Cast(Of Control)))
            ' A click on the tile's label with no sender loads that board into the overview's
            ' Ctrl_Pinnwand.
            Rufe(oKachel, "Label1_Click", Nothing, EventArgs.Empty)
            Dim oTafel = Feld(Of ctrl_Pinnwand)(f, "Ctrl_Pinnwand1")
            Assert.Contains("Allgemeine Infos", Feld(Of Label)(oTafel, "lbl_Kopf").Text)
            ' The board object shown in the tafel. Its ID is checked against the server after the
            ' subscriber dialog closes.
            Dim oBuBo = Feld(Of de.velvoro.bubo.BuBo)(oTafel, "myBuBo")

            ' The dialog gets the same board object, so the subscribers it adds and removes belong
            ' to that board.
            Using d As New frmPinAktiveUser(oSettings, oCon, oBuBo)
                d.Show()
                Application.DoEvents()
                Dim gAktiv = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_DerzeitAktiveUser")
                Dim gFrei = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_VerfügbareUser")
                Assert.Equal({"MM"}, Zeilen(gAktiv, "KZ"))
                ' If EB were missing, IndexOf would return -1 and the selection would land on
                ' header row 0, so the add would not pick EB.
                gFrei.Select(Zeilen(gFrei, "KZ").IndexOf("EB") + 1, 0)
                Rufe(d, "but_AddUserActive_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"MM", "EB"}, Zeilen(gAktiv, "KZ"))
                Assert.DoesNotContain("EB", Zeilen(gFrei, "KZ"))
                ' After the add, MM is in grid row 1 and EB in grid row 2, so this selects EB
                ' again for removal.
                gAktiv.Select(2, 0)
                Rufe(d, "but_RemoveUserActive_Click", Nothing, EventArgs.Empty)
                Assert.Equal({"MM"}, Zeilen(gAktiv, "KZ"))
            End Using
            Dim st As New de.velvoro.bubo.MobStateInfo With {.state = True}
            ' Asks the server itself: after one add and one remove, the board's subscription list
            ' must hold exactly one entry, not just the dialog's grid.
            Assert.Single(oCon.objServiceBuBo.getBuboUserAbosByBuBo(oCon.objAuthBuBo, st, oBuBo.ID))
        End Using
    End Sub

    ' L3: the device window lists the devices issued to the technician, with their inspection dates.
    <Fact>
    Public Sub Geraeteverwaltung_zeigt_eigene_Geraete()
        Using f As New frmGumv(Einstellungen(), oServer.Connector("monteur1", "geheim1"), True)
            f.Show()
            Application.DoEvents()
            Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Geräte")
            ' The seed issues exactly one device to monteur1.
            Assert.Equal({"G-001"}, Zeilen(g, "Geraetenummer"))
            ' Contains rather than Equal, since the inspection grid may list more than one row per
            ' device.
            Assert.Contains("G-001", Zeilen(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Prüfungen"), "Geraetenummer"))
        End Using
    End Sub

    ' L1: an article search lists the stock articles, and the first hit (the grid's cursor) shows its stock per location.
    <Fact>
    Public Sub Lagerclient_Suche_und_Bestand_je_Lagerort()
        Using f As New frmLagerClient(Einstellungen(), oServer.Connector("monteur1", "geheim1"))
            f.Show()
            Application.DoEvents()
            Feld(Of TextBox)(f, "tb_Suche").Text = "Kupfer"
            Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
            Dim gArtikel = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Artikel")
            ' Only CU-15 matches the search text "Kupfer" in the seed.
            Assert.Equal({"CU-15"}, Zeilen(gArtikel, "Lagernummer"))
            Dim gBestand = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_OrtBestand")
            ' Rows.Count includes the fixed header row, so more than one means at least one
            ' location row.
            Assert.True(gBestand.Rows.Count > 1)
            Assert.StartsWith("Lagerbestand gesamt: ", Feld(Of Label)(f, "lbl_BestandGesamt").Text)
            ' Together with StartsWith, this requires a real non-zero total for the selected
            ' article.
            Assert.NotEqual("Lagerbestand gesamt: 0", Feld(Of Label)(f, "lbl_BestandGesamt").Text)
        End Using
    End Sub

    ' L1 from the main window's menu under the maximised settings window: the stock client opens maximised, and
    ' its basket (hidden until a booking is begun) shows at the right edge, not at its unmaximised place under the
    ' article list.
    <Fact>
    Public Sub Lagerclient_maximiert_zeigt_Warenkorb_am_rechten_Rand()
        ' The login gets settings with an empty password and the typed "geheim1". The settings it
        ' leaves in objSettings are the ones the main window is started with.
        Dim oSettings = Feld(Of clsSettings)(Anmeldung(oServer.Einstellungen("monteur1", ""), "geheim1"), "objSettings")
        Using oMain As New frmMainForm
            oMain.Init(oSettings, New clsConnector(oSettings))
            oMain.Show()
            ' The settings window is maximised before the stock client opens. In a WinForms MDI
            ' parent, a new child opens maximised while the active child is maximised, so the
            ' stock client starts maximised too.
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmEinstellungen, "", "", -1, -1)
            oMain.ActiveMdiChild.WindowState = FormWindowState.Maximized
            oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmLagerMaterialausgabe, "", "", -1, -1)
            Dim f = oMain.MdiChildren.OfType(Of frmLagerClient).Single
            Assert.Equal(FormWindowState.Maximized, f.WindowState)
            ' Choosing the "MaterialAusgabe" command of the basket menu, as shown from but_Neu,
            ' begins a booking and shows the basket.
            Menuepunkt(Feld(Of Janus.Windows.UI.CommandBars.UIContextMenu)(f, "con_WKNeu"), Feld(Of Control)(f, "but_Neu"), "MaterialAusgabe")
            Dim pan = Feld(Of Panel)(f, "pan_Warenkorb")
            Assert.True(pan.Visible)
            ' The panel's left edge must lie between the article grid's right edge and the last
            ' position where the whole panel still fits. For example, with the grid ending at 600,
            ' a client width of 1000 and a panel 300 wide, Left must lie between 600 and 700.
            ' Placed under the list, Left would be left of the grid's right edge.
            Assert.InRange(pan.Left, Feld(Of Control)(f, "Grid_Artikel").Right, f.ClientSize.Width - pan.Width)
            ' Closes the main window and its MDI children before Using disposes it.
            oMain.Close()
        End Using
    End Sub

    ' K3: a catalogue set is packed into a zip with its info note and restored from it.
    <Fact>
    Public Sub Katalogsatz_Export_und_Import()
        Dim oSettings = Einstellungen()
        ' The user name is written into the zip's info note, which the assertion below reads back.
        oSettings.ALVEDORUserName = "Max Mustermann"
        Dim m As New ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein.KatalogswizardManager(oSettings)
        Dim sZip As String = clsFunctions.Path2App_Data & "export.zip"
        ' Points the index folder into the fresh data folder and creates it before the export
        ' runs.
        clsFunctions.Path2App_Index = clsFunctions.Path2App_Data & "App_Index" & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(clsFunctions.Path2App_Index)
        m.CreateZipFile(m.GetExportdateien(), sZip)
        Assert.Contains("Exportuser: Max Mustermann", m.GetImportInfo(sZip))
        Assert.Contains("bnMOBLager.mdb", m.GetImportdateien(sZip).Select(Function(x) x.Name))
        Dim sLager As String = clsFunctions.Path2App_Data & "bnMOBLager.mdb"
        ' Only the file length is compared after the import. Deleting the file first shows that it
        ' came back from the zip and was not simply left in place.
        Dim iLaenge As Long = New IO.FileInfo(sLager).Length
        IO.File.Delete(sLager)
        m.ImportDateien(sZip)
        Assert.Equal(iLaenge, New IO.FileInfo(sLager).Length)
    End Sub

    ' M1: the tools stay locked until the support password; compacting backs the database up first.
    <Fact>
    Public Sub Support_Kennwort_und_Komprimieren()
        Using f As New frmSupport(Einstellungen(), oServer.Connector("monteur1", "geheim1"))
            f.Show()
            Application.DoEvents()
            Dim tc = Feld(Of TabControl)(f, "TabControl1")
            ' A setting of Text is checked straight away, with no button. The three-character
            ' prefix "830" must leave the tabs locked, and only the full "8300" unlocks them.
            Feld(Of TextBox)(f, "tb_SupportKennwort").Text = "830"
            Assert.False(tc.Enabled)
            Feld(Of TextBox)(f, "tb_SupportKennwort").Text = "8300"
            Assert.True(tc.Enabled)
            ' Tab 1 holds the database maintenance list.
            tc.SelectedIndex = 1
            Application.DoEvents()
            Dim clb = Feld(Of CheckedListBox)(f, "clb_DBPflege")
            clb.SetItemChecked(clb.Items.IndexOf("bnMOBLager.mdb"), True)
            Rufe(f, "but_DBPflegeStart_Click", Nothing, EventArgs.Empty)
            Dim sLog = Feld(Of TextBox)(f, "tb_DBPflegeLog").Text
            ' On failure, the message shows the log and the collected message texts.
            Assert.True(sLog.Contains("Komprimieren beendet / bnMOBLager.mdb"), sLog & String.Join("|", Meldungen))
            ' Exactly one backup of the ticked database must be written before compacting. The
            ' file must still exist afterwards.
            Assert.Single(IO.Directory.GetFiles(clsFunctions.Path2App_Data & "_backup", "bnMOBLager.mdb.*.bak"))
            Assert.True(IO.File.Exists(clsFunctions.Path2App_Data & "bnMOBLager.mdb"))
        End Using
    End Sub

    ' L1: the other baskets of the stock client (return to an order, transfer to a vehicle, count) are filled,
    ' sent to the booking processor, and the server's stock follows each (seed: CU-15 320 in the main warehouse).
    <Fact>
    Public Sub Lagerclient_Rueckgabe_Umbuchung_Inventur_senden()
        Dim oSettings = Einstellungen()
        ' Pipe-separated rights at level 2 for the booking and for each basket type used below.
        oSettings.ALVEDORUserRights = "AufmassLagerBuchung=2|AufmassLagerEntnahmeBearbeiten=2|AufmassLagerUmbuchungBearbeiten=2|AufmassLagerInventurBearbeiten=2"
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        ' Reads the server's stock of CU-15 at one location ID. Single fails if the article or the
        ' location comes back zero times or more than once.
        Dim Bestand = Function(iOrt As Integer) CDbl(oCon.objService.GetLagerbestandinformationen(oCon.objAuth, New de.velvoro.mob.MobStateInfo With {.state = True},
                                                   {"@@@@CU-15"}).Single().LagerArtikelBeständeItems.Single(Function(b) b.LagerortID = iOrt).LagerBestand)
        Using f As New frmLagerClient(oSettings, oCon)
            f.Show()
            Application.DoEvents()
            Feld(Of TextBox)(f, "tb_Suche").Text = "Kupfer"
            Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
            ' Selects the first data row, CU-15, so each basket takes this article.
            Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Artikel").Select(1, 0)
            ' One basket round: open the basket type through its menu command, set the locations,
            ' order number and quantity, take the article over, send, and require a success
            ' message. Draining Meldungen at the end keeps the next round's check from matching an
            ' earlier success.
            Dim Senden = Sub(sBefehl As String, sMenge As String, sLager2 As String)
                             Rufe(f, "con_WKNeu_CommandClick", Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(Feld(Of Janus.Windows.UI.CommandBars.UICommand)(f, sBefehl)))
                             Feld(Of ComboBox)(f, "cb_WKLager1").SelectedItem = "Hauptlager"
                             If sLager2 <> "" Then Feld(Of ComboBox)(f, "cb_WKLager2").SelectedItem = sLager2
                             Feld(Of TextBox)(f, "tb_WKVorgangsNummer").Text = "P-2025-001"
                             Feld(Of TextBox)(f, "tb_Rechenansatz").Text = sMenge
                             Rufe(f, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                             Assert.True(Feld(Of Control)(f, "but_WKSenden").Enabled, sBefehl)
                             JaAntworten = 2
                             Rufe(f, "but_WKSenden_Click", Nothing, EventArgs.Empty)
                             Assert.True(Meldungen.Any(Function(s) s.Contains("war erfolgreich")), String.Join("|", Meldungen))
                             While Meldungen.TryDequeue(Nothing)
                             End While
                         End Sub
            ' Return of 5 to the main warehouse: 320 + 5 = 325 at location 1.
            Senden("MaterialRuecknahme1", "5", "")
            Assert.Equal(325.0, Bestand(1))
            ' Transfer of 25 to the vehicle: 325 - 25 = 300 in the main warehouse. The vehicle
            ' reaching 45 means it held 20 before.
            Senden("LagerUmbuchung1", "25", "Fahrzeug MM")
            Assert.Equal(300.0, Bestand(1))
            Assert.Equal(45.0, Bestand(2))
            ' A count sets the stock to the counted value, from 300 to 310, rather than adding to
            ' it.
            Senden("InventurBuchung1", "310", "")
            Assert.Equal(310.0, Bestand(1))
        End Using
    End Sub

    ' L3: monteur2 finds monteur1's drill in the device search, opens it and takes it over; the server books it
    ' to him, and his device window lists it. (The watcher closes the OK-only success box, which Mono counts as
    ' Cancel, so the test closes the two dialogs itself.)
    <Fact>
    Public Sub Geraet_suchen_und_uebernehmen()
        Dim oSettings = oServer.Einstellungen("monteur2", "geheim2")
        ' monteur2's identity in the seed is KZ EB, PersonalNr 102, group 1.
        oSettings.ALVEDORUserID = "EB" : oSettings.ALVEDORMonteurPersonalNr = 102 : oSettings.ALVEDORUserMemberIn = "1"
        oSettings.ALVEDORUserRights = "GUMV_ALLG_SCHREIBEN=2|GUMV_GERAETE_BESITZ_UMBUCHEN_VON_SCHREIBEN=2"
        Dim bFrei As Boolean = False, bGesendet As Boolean = False, iTicks As Integer = 0
        ' The WinForms timer keeps ticking inside the modal loops of the dialogs that the search
        ' opens, so its handler drives them.
        Using f As New frmGumv(oSettings, oServer.Connector("monteur2", "geheim2"), True), oTimer As New Timer With {.Interval = 100}
            f.Show()
            Application.DoEvents()
            ' Before the takeover, monteur2 holds only G-003.
            Assert.Equal({"G-003"}, Zeilen(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Geräte"), "Geraetenummer"))
            ' A small state machine run every 100 ms. The first case searches in the search dialog
            ' once, with Tag marking it as done. The second case sends from the device window
            ' once. The third case closes both windows on success or after 300 ticks, about 30
            ' seconds. BeginInvoke lets each modal window open after the tick returns, instead of
            ' nesting inside it.
            AddHandler oTimer.Tick,
                Sub()
                    iTicks += 1
                    Dim g = Application.OpenForms.OfType(Of frmGumvGerät).FirstOrDefault(Function(x) x.Visible)
                    Dim d = Application.OpenForms.OfType(Of frmGumvSuche).FirstOrDefault(Function(x) x.Visible)
                    If iTicks > 300 OrElse Meldungen.Any(Function(s) s.Contains("war erfolgreich")) Then
                        g?.Close() : d?.Close()
                    ElseIf g IsNot Nothing AndAlso Not bGesendet Then
                        bGesendet = True
                        ' Records whether sending was allowed with these rights, before the click.
                        bFrei = Feld(Of Control)(g, "but_ÜbernahmeSenden").Enabled
                        JaAntworten = 1
                        g.BeginInvoke(Sub() Rufe(g, "but_ÜbernahmeSenden_Click", Nothing, EventArgs.Empty))
                    ElseIf d IsNot Nothing AndAlso g Is Nothing AndAlso d.Tag Is Nothing Then
                        d.Tag = "gesucht"
                        Feld(Of TextBox)(d, "tb_Suche").Text = "Bohrhammer"
                        Rufe(d, "but_Suchen_Click", Nothing, EventArgs.Empty)
                        Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_Treffer").Select(1, 0)
                        d.BeginInvoke(Sub() Rufe(d, "but_Details_Click", Nothing, EventArgs.Empty))
                    End If
                End Sub
            oTimer.Start()
            ' The call only returns after the tick handler has closed the dialogs it opened. The
            ' timer is then stopped.
            Rufe(f, "but_Suche_Click", Nothing, EventArgs.Empty)
            oTimer.Stop()
        End Using
        ' Checked after the Using, so a failed assertion cannot leave the dialogs or the timer
        ' running.
        Assert.True(bFrei, String.Join("|", Meldungen))
        Assert.Contains(Meldungen, Function(s) s.StartsWith("Der Versand des Befehls für die 'Geräte-Übergabe' war erfolgreich."))
        Using f As New frmGumv(oSettings, oServer.Connector("monteur2", "geheim2"), True)
            f.Show()
            Application.DoEvents()
            ' A new window, loaded fresh from the server, shows the drill now booked to monteur2
            ' next to his own device.
            Assert.Equal({"G-001", "G-003"}, Zeilen(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Geräte"), "Geraetenummer"))
        End Using
    End Sub

    ''' <summary>Öffnet frmSupport wie der Nutzer: Hauptfenster, Menü Extras -> Support, Kennwort eintippen.</summary>
    Private Function SupportAusHauptfenster(ByVal oMain As frmMainForm) As frmSupport
        ' angemeldet wie in Sub Main (frmLogin holt die Stammdaten, u. a. die Monteure)
        Dim oSettings As clsSettings = oServer.Einstellungen("monteur1", "")
        ' frmLogin is reached through Assembly.GetType and Activator rather than by its type name.
        Dim oLogin = CType(Activator.CreateInstance(GetType(frmMainForm).Assembly.GetType("ALVEDOR.MOB.bribeLix.frmLogin"), oSettings, New clsConnector(oSettings)), Form)
        Feld(Of TextBox)(oLogin, "tb_Benutzername").Text = "monteur1"
        Feld(Of TextBox)(oLogin, "tb_Passwort").Text = "geheim1"
        Rufe(oLogin, "but_OK_Click", Nothing, EventArgs.Empty)
        ' The settings the login filled in, including the master data it fetched, replace the bare
        ' ones.
        oSettings = Feld(Of clsSettings)(oLogin, "objSettings")
        oMain.Init(oSettings, New clsConnector(oSettings))
        oMain.Show()
        Application.DoEvents()
        Dim oExtras = Feld(Of MenuStrip)(oMain, "MenuStrip1").Items.OfType(Of ToolStripMenuItem).First(Function(m) m.Text = "Extras")
        oExtras.DropDownItems.OfType(Of ToolStripItem).First(Function(m) m.Text = "Support").PerformClick()
        ' Single fails if the menu opened no support window or more than one.
        Dim f = oMain.MdiChildren.OfType(Of frmSupport).Single()
        ' Typed one character at a time, so the password check sees each step as a user's typing
        ' would, and unlocks only with the last character.
        For Each c As Char In "8300"
            Feld(Of TextBox)(f, "tb_SupportKennwort").AppendText(c)
        Next
        Return f
    End Function

    ' M1: from the main window, backup by full sync brings the orders; an archived order is restored from the
    ' history database; delegate all hands every order back to the server.
    <Fact>
    Public Sub Support_Backup_Restore_Delegieren()
        Using oMain As New frmMainForm
            Dim f = SupportAusHauptfenster(oMain)
            Dim tc = Feld(Of TabControl)(f, "TabControl1")
            ' Tab 3 is the order backup.
            tc.SelectedIndex = 3
            Rufe(f, "but_MABackup_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Backup der Aufträge erfolgreich durchgeführt", Feld(Of TextBox)(f, "tb_MABackupResult").Text)
            ' a second backup sends the orders on the device as they are now
            Dim oAuftrag = clsFunctions.getAuftrag("MA-1001", -1, 0)
            ' A local change to the subject, so the next backup can be traced on the server.
            Assert.True(clsFunctions.updateAuftragDetails(oAuftrag.ID, oAuftrag.AuftrGeber, "", "Heizungswartung (Gerät)", oAuftrag.MontageauftragsART, 0))
            Rufe(f, "but_MABackup_Click", Nothing, EventArgs.Empty)
            Dim oStatus As New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}
            Dim oCon = oServer.Connector("monteur1", "geheim1")
            ' The server now has the changed subject, so the backup sent the order as it stands on
            ' the device.
            Assert.Equal("Heizungswartung (Gerät)", oCon.objService.GetAuftragByMontJournID(oCon.objAuth, oStatus, 1001).MobAuftragContainerItemsContainer.Single.myAuftrag.Betreff)
            ' the log folder the tools tab hands on holds the sync's log; the temp folder exists
            tc.SelectedIndex = 4
            ' The log folder shown on tab 4 must already hold the data exchange log written by the
            ' backups.
            Assert.NotEmpty(IO.Directory.GetFiles(Feld(Of TextBox)(f, "tb_SystemordnerLOGS").Text, "LogDatenaustausch-*"))
            Assert.True(IO.Directory.Exists(Feld(Of TextBox)(f, "tb_SystemordnerTEMP").Text))
            ' Copied to the history database and then deleted locally, so the restore below can
            ' only take it from history.
            Assert.True(clsFunctions.copyAuftragToHistory(oAuftrag.ID, oAuftrag.MontageauftragsART))
            Assert.True(clsFunctions.deleteAuftrag(oAuftrag.ID, oAuftrag.MontageauftragsART, 0))

            tc.SelectedIndex = 2
            Feld(Of TextBox)(f, "tb_MARestoreNummer").Text = "MA-1001"
            Rufe(f, "but_MARestore_Prüfen_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("Auftrag gefunden: MA-1001", Feld(Of TextBox)(f, "tb_MARestoreBezeichnung").Text)
            Rufe(f, "but_MARestore_Start_Click", Nothing, EventArgs.Empty)
            ' The restored order keeps the subject changed above.
            Assert.Equal("Heizungswartung (Gerät)", clsFunctions.getAuftrag("MA-1001", -1, 0).Betreff)

            tc.SelectedIndex = 7
            Dim bAuswahl As Boolean
            ' Runs when the window named frmAuftragDelegieren appears. cb_NurMM is unticked so
            ' other technicians are listed, and 102, monteur2, is picked. bAuswahl proves the
            ' callback ran.
            BeiFenster("frmAuftragDelegieren", Sub(d)
                                                   bAuswahl = True
                                                   Feld(Of CheckBox)(d, "cb_NurMM").Checked = False
                                                   Dim g = Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid_AusgewählterMonteur")
                                                   g.Select(Zeilen(g, "PersonalNr").IndexOf("102") + 1, 0)
                                                   Rufe(d, "but_Delegieren_Click", Nothing, EventArgs.Empty)
                                               End Sub)
            Rufe(f, "but_MAUmzug_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Delegieren der Aufträge erfolgreich durchgeführt", Feld(Of TextBox)(f, "tb_MAUmzugResult").Text)
            Assert.True(bAuswahl)
            ' After delegating, no order is left locally.
            Assert.Empty(clsFunctions.getAuftraege(0, 0, -1, "", 0))
            oMain.Close()
        End Using
    End Sub

    ' M1: swapping a history database archives it and puts the blank template in its place; the database
    ' test sets up and checks the local databases.
    <Fact>
    Public Sub Support_HistoryTausch_und_Datenbanktest()
        Using oMain As New frmMainForm
            Dim f = SupportAusHauptfenster(oMain)
            Dim tc = Feld(Of TabControl)(f, "TabControl1")
            ' Inserts an order with last argument 1, the same value that getAuftrag is given below
            ' to look it up again.
            Assert.True(clsFunctions.insertAuftrag(New cls_Auftrag With {.Montageauftragsnummer = "MA-4711", .MontageauftragsART = 0}, 1))
            tc.SelectedIndex = 5
            Dim clb = Feld(Of CheckedListBox)(f, "clbHistoryDatabases")
            clb.SetItemChecked(clb.Items.IndexOf("bnMOBAuftraegeHistory.mdb"), True)
            Rufe(f, "btnHistoryDBsTauschen_Click", Nothing, EventArgs.Empty)
            ' The swapped database is archived exactly once under _history, with a suffix added to
            ' its name.
            Assert.Single(IO.Directory.GetFiles(clsFunctions.Path2App_Data & "_history", "bnMOBAuftraegeHistory.mdb_*"))
            ' The blank template now in its place no longer holds the inserted order.
            Assert.Null(clsFunctions.getAuftrag("MA-4711", -1, 1))

            tc.SelectedIndex = 6
            Rufe(f, "but_DBEinrichtenTesten_Click", Nothing, EventArgs.Empty)
            ' The database test reports its result as a message, so that message is checked.
            Assert.Contains("Datenbank Ergänzung durchgelaufen. Erfolg: True", Meldungen)
            oMain.Close()
        End Using
    End Sub

    ' L3: a device number that the server sends twice ends in the load's error box; the window still opens, and
    ' ticking the groups afterwards refreshes the (empty) device list without a crash.
    <Fact>
    Public Sub Geraeteverwaltung_doppelte_Geraetenummer()
        Dim oCon = oServer.Connector("monteur1", "geheim1")
        ' The first request makes the server recreate its store after NeuerSpeicher, so the file
        ' exists before it is edited below.
        Assert.True(oCon.testZugriff(""))
        ' SQLite's CREATE TABLE AS does not copy key constraints, so the copy can take a second
        ' G-001 row before it replaces the original table.
        oServer.Aendere("CREATE TABLE G2 AS SELECT * FROM GumvGeraete; INSERT INTO G2 SELECT * FROM GumvGeraete WHERE Geraetenummer='G-001'; " &
                        "DROP TABLE GumvGeraete; ALTER TABLE G2 RENAME TO GumvGeraete")
        Using f As New frmGumv(Einstellungen(), oCon, True)
            f.Show()
            Application.DoEvents()
            Assert.Contains(Meldungen, Function(s) s.StartsWith("Fehler beim Online-Zugriff auf die Gerätedaten"))
            ' Ticking the groups with no event arguments reloads the device list after the failed
            ' load. It must come back empty and not throw.
            Rufe(f, "llbl_Gruppenauswahl_LinkClicked", Nothing, Nothing)
            Assert.Empty(Zeilen(Feld(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid_Geräte"), "Geraetenummer"))
        End Using
    End Sub

End Class
