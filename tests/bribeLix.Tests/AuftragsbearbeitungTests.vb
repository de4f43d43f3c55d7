Imports System.IO
Imports System.Reflection
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix
Imports C1.Win.C1FlexGrid
Imports Janus.Windows.UI.CommandBars

' E - editing one order: frmAuftragsbearbeitung as frmMainForm.OpenMdiForm opens it (order ID,
' MontageauftragsART, history flag), on a fresh copy of App_Data. Menu commands are raised through
' the menus' own CommandClick event, grid edits through the grid's editor; dialogs that the window
' opens modally are answered by a timer on the window's thread.
<Collection("Datenbanken")>
Public Class AuftragsbearbeitungTests
    Implements IDisposable, IClassFixture(Of ServerFixture)

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly sPfad As String = NeueDatenbanken()
    Private ReadOnly objSettings As clsSettings
    Private ReadOnly objConnector As clsConnector
    Private ReadOnly lFenster As New List(Of Form)
    Private ReadOnly lDialoge As New List(Of String)
    Private WithEvents tmrDialog As New Timer With {.Interval = 20}
    ''' <summary>What to do with the next modal dialog (other than a message box); without one it is closed.</summary>
    Private DialogAktion As Action(Of Form)

    ' the technician signed in on the server stand-in (seed: catalogues, project P-2025-001), as the main window holds him
    Public Sub New(oServer As ServerFixture)
        oServer.NeuerSpeicher()
        objSettings = oServer.Einstellungen("monteur1", "geheim1")
        objSettings.ALVEDORUserID = "MM" : objSettings.ALVEDORMonteurPersonalNr = 101 : objSettings.ALVEDORMonteurName = "Mustermann, Max"
        objConnector = oServer.Connector("monteur1", "geheim1")
        ' the code writes its prints and temp files to %temp%
        Environment.SetEnvironmentVariable("temp", Path.GetTempPath())
        Dim oLA As New cls_Lohnart With {.LohnartID = 1, .Beschriftung = "Normalstunden", .VerarbMerker = 0}
        clsFunctions.insertLohnart(oLA)
        tmrDialog.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrDialog.Stop()
        For Each f In lFenster
            If Not f.IsDisposed Then f.Dispose()
        Next
    End Sub

    Private Sub tmrDialog_Tick(sender As Object, e As EventArgs) Handles tmrDialog.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse f.GetType().Name = "MessageBoxForm" OrElse f.Tag IsNot Nothing Then Continue For
            f.Tag = "erledigt"
            lDialoge.Add(f.GetType().Name)
            Dim a = DialogAktion
            DialogAktion = Nothing
            If a IsNot Nothing Then a(f)
            If Not f.IsDisposed AndAlso f.Visible Then f.Close()
        Next
    End Sub

    Private Shared Sub Pumpe(Optional ms As Integer = 100)
        Dim t As Date = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While Date.Now < t
    End Sub

    Private Shared Sub Rufe(o As Object, sName As String, ParamArray a() As Object)
        o.GetType().GetMethod(sName, BF).Invoke(o, a)
    End Sub

    ''' <summary>Raises the menu's CommandClick for the command key, as a click on its entry does.</summary>
    Private Shared Sub Befehl(f As Form, sMenue As String, sKey As String)
        Dim oMenue As UIContextMenu = Feld(Of UIContextMenu)(f, sMenue)
        Dim d = CType(GetType(UIContextMenu).GetField("CommandClickEvent", BF).GetValue(oMenue), [Delegate])
        Assert.NotNull(d)
        d.DynamicInvoke(oMenue, New CommandEventArgs(New UICommand(sKey)))
        Pumpe()
    End Sub

    Private Shared Sub Reiter(f As Form, sKey As String)
        Dim oTab As Janus.Windows.UI.Tab.UITab = Feld(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1")
        For i As Integer = 0 To oTab.TabPages.Count - 1
            If oTab.TabPages.Item(i).Key = sKey Then oTab.SelectedIndex = i
        Next
        Pumpe()
    End Sub

    ''' <summary>Enters oWert in the cell's editor and ends the edit, as the user does.</summary>
    Friend Shared Sub Eingabe(g As C1FlexGrid, iRow As Integer, sSpalte As String, oWert As Object)
        g.Select(iRow, g.Cols(sSpalte).Index)
        Assert.True(g.StartEditing(iRow, g.Cols(sSpalte).Index))
        If TypeOf g.Editor Is DateTimePicker Then
            CType(g.Editor, DateTimePicker).Value = CDate(oWert)
        Else
            g.Editor.Text = Convert.ToString(oWert)
        End If
        g.FinishEditing(False)
        Pumpe()
    End Sub

    Private Function NeuerAuftrag(sNr As String, Optional iART As Integer = 0, Optional iMOBStatus As Integer = 0, Optional sVorgangsNr As String = "") As Integer
        Assert.True(clsFunctions.insertAuftrag(New cls_Auftrag With {.Montageauftragsnummer = sNr, .Betreff = "Heizung warten", .AdrNrGes = "K10001",
            .Termin = Date.Today.AddHours(8), .TerminBis = Date.Today.AddHours(10), .MontageauftragsART = iART, .VorgangsArt = If(sVorgangsNr = "", 0, 1),
            .VorgangsNr = sVorgangsNr, .MOBStatus = iMOBStatus, .Wiedervorlage = Date.Today}, 0))
        Return clsFunctions.getAuftragMaxID(iART, 0)
    End Function

    ''' <summary>The order window as OpenMdiForm makes it (iID2 -1: Montageauftrag), shown.</summary>
    Private Function Oeffnen(iID As Integer, Optional iART As Integer = -1) As frmAuftragsbearbeitung
        Dim f As New frmAuftragsbearbeitung(objSettings, objConnector, iID, "AUFTRUEB=TRUE", iART, 0)
        lFenster.Add(f)
        f.Show()
        Pumpe(300)
        Return f
    End Function

    ' E1: the order opens, every tab shows, the order number is in the QR code.
    <Fact>
    Public Sub Auftrag_OeffnenReiterUndQRCode()
        Dim f = Oeffnen(NeuerAuftrag("MA-E1"))
        Dim oTab As Janus.Windows.UI.Tab.UITab = Feld(Of Janus.Windows.UI.Tab.UITab)(f, "UiTab1")
        Dim lReiter As New List(Of String)
        For i As Integer = 0 To oTab.TabPages.Count - 1
            oTab.SelectedIndex = i
            Pumpe()
            lReiter.Add(oTab.SelectedTab.Key)
        Next
        Assert.Equal({"TabPage_Kopfdaten", "TabPage_Materialverbrauch", "TabPage_Sonstiges", "TabPage_Arbeitszeit", "TabPage_Abschluss"}, lReiter)
        Dim oQR As PictureBox = Feld(Of PictureBox)(f, "QRCode_Montageauftragsnummer")
        Assert.StartsWith("MA-E1||Heizung warten", oQR.Text)
        Assert.Equal(oQR.Text, New ZXing.BarcodeReader().Decode(CType(oQR.Image, Drawing.Bitmap)).Text)
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' E2: manual and text positions are added, a position moves down, a text position is edited in its dialog.
    <Fact>
    Public Sub Positionen_AnlegenVerschiebenTextBearbeiten()
        Dim f = Oeffnen(NeuerAuftrag("MA-E2"))
        Reiter(f, "TabPage_Materialverbrauch")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")

        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Manuell")
        g.Editor.Text = "2" : g.FinishEditing(False) : Pumpe()
        ' the new text position opens its text dialog; the text is taken over there
        DialogAktion = Sub(d)
                           Feld(Of RichTextBox)(d, "RTF_Box").Text = "Hinweis an den Kunden"
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Text")
        Pumpe(300)

        Dim lPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen("MA-E2", 0, 0).oPositionen
        Assert.Equal({"P", "B"}, lPos.Select(Function(p) p.PosSaKZ))
        Assert.Equal(2D, lPos(0).PosMenge)
        Assert.Equal("Hinweis an den Kunden", lPos(1).PosLText)

        g.Select(1, g.Cols("Menge").Index)
        Befehl(f, "Cont_Bearb_Mat", "Bea_Mat_Down")
        lPos = clsFunctions.getAuftragPositionen("MA-E2", 0, 0).oPositionen.OrderBy(Function(p) p.PosNr).ToList
        Assert.Equal({"B", "P"}, lPos.Select(Function(p) p.PosSaKZ))
        Assert.Equal("B", Convert.ToString(g.GetData(1, "PosSaKZ")))
        Assert.Contains("frmPosTextbearbeitung", lDialoge)
    End Sub

    ' E2: text as a quantity is refused, in a new manual line and in an existing one; the window goes on.
    <Fact>
    Public Sub Positionen_TextAlsMengeAbgewiesen()
        Dim f = Oeffnen(NeuerAuftrag("MA-E2M"))
        Reiter(f, "TabPage_Materialverbrauch")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Manuell")
        g.Editor.Text = "abc" : g.FinishEditing(False) : Pumpe()
        Eingabe(g, 1, "Menge", "2")
        Eingabe(g, 1, "Menge", "abc")
        Assert.Equal(2D, g.GetData(1, "Menge"))
        Assert.Equal(2D, Assert.Single(clsFunctions.getAuftragPositionen("MA-E2M", 0, 0).oPositionen).PosMenge)
    End Sub

    ''' <summary>The catalogues downloaded as Katalogspflege does it (all of them, with their search index).</summary>
    Private Sub KatalogeHolen()
        clsFunctions.Path2App_Index = sPfad & "App_Index" & Path.DirectorySeparatorChar
        objSettings.ALVEDORFirmenID = "FIRMA1"
        Using k As New frmKatalogspflege(objSettings, objConnector)
            k.Show()
            Rufe(k, "but_KatAktualisieren_Click", Nothing, EventArgs.Empty)
            Dim gk As C1FlexGrid = Feld(Of C1FlexGrid)(k, "Grid_OnlineKataloge")
            For i As Integer = 1 To gk.Rows.Count - 1
                gk.SetData(i, "Auswahl", True)
            Next
            Rufe(k, "but_UebertrageKataloge_Click", Nothing, EventArgs.Empty)
        End Using
    End Sub

    ' E2: a flat-rate article of the list the server's settings give at sign-in (an article of its catalogues)
    ' and a position of another order become positions of the order.
    <Fact>
    Public Sub Positionen_PauschalartikelUndAusAnderemAuftrag()
        Anmeldung(objSettings, "geheim1")
        KatalogeHolen()
        Dim iQuelle = NeuerAuftrag("MA-E2Q")
        Assert.True(clsFunctions.insertAuftragPosition(New cls_Position(cls_Position.enPosArt.Material) With {.PosProj = "MA-E2Q", .PosNr = "001",
            .PosKey = clsFunctions.getPosKey("MA-E2Q", "001"), .PosSaKZ = "P", .PosSaSZ = "N", .PosMenge = 4, .PosText1 = "Kupferrohr 15 mm"}, 0, 0))
        Dim f = Oeffnen(NeuerAuftrag("MA-E2P"))
        Reiter(f, "TabPage_Materialverbrauch")

        DialogAktion = Sub(d)
                           Dim ga As C1FlexGrid = Feld(Of C1FlexGrid)(d, "Grid_Artikel")
                           ga.SetData(1, "OK", True)
                           ga.SetData(1, "Menge", 2)
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Menuepunkt(Feld(Of UIContextMenu)(f, "Cont_Neu_Mat"), f, "Neu_Mat_Pauschal")
        Pumpe(300)
        ' the other order is chosen on the order tab, its position taken over on the positions tab
        DialogAktion = Sub(d)
                           Feld(Of TabControl)(d, "TabControl1").SelectedIndex = 1
                           Dim gl As C1FlexGrid = Feld(Of C1FlexGrid)(d, "Grid_LokalAufträge")
                           gl.Select(Enumerable.Range(1, gl.Rows.Count - 1).First(Function(r) CInt(gl.GetData(r, "ID")) = iQuelle), 1)
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                           Feld(Of C1FlexGrid)(d, "Grid_Material").Rows(1).Selected = True
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Kopie")
        Pumpe(300)

        Dim lPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen("MA-E2P", 0, 0).oPositionen
        Assert.Equal({"Anfahrtspauschale|2", "Kupferrohr 15 mm|4"}, lPos.Select(Function(p) p.PosText1 & "|" & p.PosMenge.ToString("0.##")))
        Assert.Equal({"frmPauschalartikelInPosition", "frmAuftragsPositionsauswahl"}, lDialoge)
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' E2: the catalogues are downloaded with their search index; the order's catalogue picker finds an article and
    ' hands it over twice, each time with the quantity typed into its field before "Übernehmen".
    <Fact>
    Public Sub Positionen_AusKatalog()
        KatalogeHolen()
        Dim f = Oeffnen(NeuerAuftrag("MA-E2K"))
        Reiter(f, "TabPage_Materialverbrauch")
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_AusKatalog")
        Dim a = Assert.Single(Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBArtAuswahl.frmArtAuswahl))
        lFenster.Add(a)
        Feld(Of TextBox)(a, "tb_Suche").Text = "kupfer"
        Rufe(a, "but_Suche_Click", Nothing, EventArgs.Empty)
        Feld(Of DataGridView)(a, "Grid_Artikel").Rows(0).Selected = True
        Dim oMenge As NumericUpDown = Feld(Of NumericUpDown)(a, "num_Menge")
        Dim oUebernahme As Button = Feld(Of Button)(a, "but_Übernahme")
        For Each sMenge In {"5", "7"}
            oMenge.Focus()
            oMenge.Controls.OfType(Of TextBox).Single.Text = sMenge
            oUebernahme.Focus()
            oUebernahme.PerformClick()
            Pumpe()
        Next
        Dim lPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen("MA-E2K", 0, 0).oPositionen
        Assert.Equal({"GHNDCU-15|5", "GHNDCU-15|7"}, lPos.Select(Function(p) p.PosArtNr & "|" & p.PosMenge.ToString("0.##")))
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' E2: the order's project is fetched from the server and a position of its LV taken over; it shows the LV's
    ' catalogue and article number, and a material request raised from the order takes it with that catalogue's
    ' supplier (B1).
    <Fact>
    Public Sub Positionen_AusProjektLV()
        KatalogeHolen()
        Dim f = ImHauptfenster(NeuerAuftrag("MA-E2L", sVorgangsNr:="P-2025-001"))
        Reiter(f, "TabPage_Materialverbrauch")
        JaAntworten = 1
        DialogAktion = Sub(d)
                           Dim gl As C1FlexGrid = Feld(Of C1FlexGrid)(Feld(Of Control)(d, "Ctrl_Leistungsverzeichnis1"), "Grid_Positionen")
                           Feld(Of ComboBox)(Feld(Of Control)(d, "Ctrl_Leistungsverzeichnis1"), "cb_Titel").SelectedIndex = 1 ' "Alle Positionen"
                           gl.Select(Enumerable.Range(1, gl.Rows.Count - 1).First(Function(r) Convert.ToString(gl.GetData(r, "PosKey")) = clsFunctions.getPosKey("P-2025-001", "01.0020")), 1)
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_AusLV")
        Pumpe(300)
        Dim oPos As cls_Position = Assert.Single(clsFunctions.getAuftragPositionen("MA-E2L", 0, 0).oPositionen)
        Assert.Equal(("Kupferrohr 15 mm", 24D), (oPos.PosText1, oPos.PosMenge))
        Assert.Equal({"frmProjektLVPositionsauswahl"}, lDialoge)
        Assert.Single(Meldungen)
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")
        Assert.Equal(("GHND", "CU-15"), (CStr(g.GetData(1, "Katalog")), CStr(g.GetData(1, "Artikelnummer"))))

        Reiter(f, "TabPage_Sonstiges")
        Rufe(f, "but_Sonstiges_Arbeiten_Click", Nothing, EventArgs.Empty)
        JaAntworten = 1
        Rufe(Feld(Of Control)(f, "myAuftragAusgefuehrteArbeiten"), "but_Bedarfsmeldung_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Dim oBM As frmBMbearbeitung = Assert.Single(f.MdiParent.MdiChildren.OfType(Of frmBMbearbeitung))
        DialogAktion = Sub(d)
                           Feld(Of C1FlexGrid)(d, "Grid_Material").Rows(1).Selected = True
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(oBM, "Cont_Neu_Mat", "Neu_Mat_AusAuftrag")
        Dim oBP As cls_BedarfsPosition = Assert.Single(clsFunctions.getBedarfsPositionen(Feld(Of cls_BedarfsMeldung)(oBM, "myBM").ID))
        Assert.Equal(("GHND", "CU-15", "L20001"), (oBP.Katalog, oBP.ArtNr, oBP.Lieferant))
    End Sub

    ' E3: goods withdrawn from the project's site store become a position through frmBstLagerInPosition;
    ' a later change of its quantity is booked to a stock source (frmPosLagerMengenänderung, then Gemischt).
    <Fact>
    Public Sub Lagerware_AusBaustellenlagerWirdPosition()
        objSettings.AllgLagerbuchungAktiv = 1
        File.Copy(sPfad & "PROJEKT_VORLAGE.mdx", sPfad & "P-E3.mdb")
        Assert.True(clsFunctions.insertProjektBstLagerBelegBuchungen("P-E3", New List(Of cls_ProjektBstLagerBelegBuchung) From {
            New cls_ProjektBstLagerBelegBuchung With {.ID = 7, .ProjNr = "P-E3", .BelegNr = "LS-900", .Katalog = "GH", .ArtNr = "CU-15", .Kurztext1 = "Kupferrohr 15 mm",
                .MengenEinh = "m", .Menge = 50, .DatumErfasst = Date.Today}}))
        Dim f = Oeffnen(NeuerAuftrag("MA-E3", sVorgangsNr:="P-E3"))
        Reiter(f, "TabPage_Materialverbrauch")

        DialogAktion = Sub(d)
                           Dim gb As C1FlexGrid = Feld(Of C1FlexGrid)(d, "Grid_Buchungen")
                           Assert.Equal(2, gb.Rows.Count)
                           ' ticked and its quantity changed in the grid as the user does
                           Assert.True(gb.StartEditing(1, gb.Cols("Auswahl").Index))
                           Eingabe(gb, 1, "Menge", 12.5)
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Bearb_Mat", "Bea_Mat_Lagerabgleich")
        Pumpe(300)

        Dim oPos As cls_Position = Assert.Single(clsFunctions.getAuftragPositionen("MA-E3", 0, 0).oPositionen)
        Assert.Equal(12.5D, oPos.PosMenge)
        Assert.Equal("Kupferrohr 15 mm", oPos.PosText1)
        Assert.Contains("frmBstLagerInPosition", lDialoge)

        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")
        DialogAktion = Sub(d)
                           Feld(Of RadioButton)(d, "rb_30_KFZ").Checked = True
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Eingabe(g, 1, "Menge", 15)
        DialogAktion = Sub(d)
                           Feld(Of RadioButton)(d, "rb_40_Hauptlager").Checked = True
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Eingabe(g, 1, "Menge", 16)
        Assert.Equal({"frmPosLagerMengenänderung", "frmPosLagerMengenänderungGemischt"}, lDialoge.Skip(1))
        Assert.Equal({"10|12.5", "30|2.5", "40|1"}, clsFunctions.getAuftragPositionLagerinfos(oPos.PosKey, 0, 0).Select(Function(l) l.BuchungsArt & "|" & l.BuchungsMenge.ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' E3: "Entnommene Lagerware abgleichen" in an order of a project not loaded yet offers to load the project
    ' (answered OK) and then lists its site-stock bookings from the server.
    <Fact>
    Public Sub Lagerware_ProjektWirdErstGeladen()
        Dim f = ImHauptfenster(NeuerAuftrag("MA-E3P", sVorgangsNr:="P-2025-001"))
        Reiter(f, "TabPage_Materialverbrauch")
        JaAntworten = 1
        Dim lBuchungen As New List(Of String)
        DialogAktion = Sub(d)
                           Dim gb As C1FlexGrid = Feld(Of C1FlexGrid)(d, "Grid_Buchungen")
                           lBuchungen.AddRange(Enumerable.Range(1, gb.Rows.Count - 1).Select(Function(r) CStr(gb.GetData(r, "BelegNr") & " " & gb.GetData(r, "ArtNr"))))
                       End Sub
        Befehl(f, "Cont_Bearb_Mat", "Bea_Mat_Lagerabgleich")
        Pumpe(300)
        Assert.StartsWith("Bis dato wurde das Projekt 'P-2025-001' noch nicht geladen", Assert.Single(Meldungen))
        Assert.Equal({"LS-900 HK-22-600", "LS-900 CU-15"}, lBuchungen)
    End Sub

    ' E4: work times are added by the menu, edited in the grid (hours move the end), overlaps are marked,
    ' and a past day is refused when only today may be entered.
    <Fact>
    Public Sub Arbeitszeiten_NeuBearbeitenUeberschneidung()
        objSettings.ArbZtCheckUeberschneidungen = 1
        objSettings.ArbZtErfassungNurHeute = 1
        Dim iID = NeuerAuftrag("MA-E4")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Arbeitszeit")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Arbeitszeit")

        Befehl(f, "Cont_Neu_AZt", "Neu_AZt_Manuell")
        Befehl(f, "Cont_Neu_AZt", "Neu_AZt_Manuell")
        Assert.Equal(2, clsFunctions.getAuftragAZten(iID, 0, 0).Count)

        Dim iErste As Integer = Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) g.GetData(r, "ID") IsNot Nothing)
        Dim iZweite As Integer = Enumerable.Range(iErste + 1, g.Rows.Count - iErste - 1).First(Function(r) g.GetData(r, "ID") IsNot Nothing)
        Dim iAZt1 As Integer = CInt(g.GetData(iErste, "ID"))
        Eingabe(g, iErste, "ZeitVon", Date.Today.AddHours(8))
        Eingabe(g, iErste, "Arbeitszeit", 2.5D)
        Dim oAZt As cls_Arbeitszeit = clsFunctions.getAuftragAZt(iAZt1, 0, 0)
        Assert.Equal(2.5D, oAZt.StdBzwAnzahl)
        Assert.Equal(Date.Today.AddHours(10.5), oAZt.AutoLogDatumBis)

        Eingabe(g, iZweite, "ZeitVon", Date.Today.AddHours(9))
        Assert.True(Feld(Of Label)(f, "lbl_AZt_Überschneidung").Visible)

        Dim iRowAZt1 As Integer = Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) Equals(g.GetData(r, "ID"), iAZt1))
        Eingabe(g, iRowAZt1, "Datum", Date.Today.AddDays(-1))
        Assert.Equal(Date.Today, clsFunctions.getAuftragAZt(iAZt1, 0, 0).Datum.Date)
        Assert.Contains(Meldungen, Function(m) m.Contains("vergangener Tage"))
    End Sub

    ' E4/E12: with the settings the server gives at sign-in, two work times entered by hand in MA-1002 count as work time:
    ' they go into positions as work time (the technician's wage article), each rounded up to the quarter hour
    ' (1.1 h), and the order closes without asking for a work time; synced, they reach the server with the default cost type 0.
    <Fact>
    Public Sub Arbeitszeiten_ManuellInPositionenUndAbschluss()
        Anmeldung(objSettings, "geheim1")
        KatalogeHolen()
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Assert.True(oJou.init(objSettings, objConnector))
        oJou.initForm(New ALVEDOR.MOB.bnMOBForm.bnMOBForm())
        Assert.True(oJou.doNurAuftragsDownload(True, 0))
        Dim iID = clsFunctions.getAuftrag("MA-1002", 0, 0).ID
        Assert.True(clsFunctions.updateAuftragSonstiges(iID, 1, "", "Heizung gewartet", 0, 0, 0, ""))
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Arbeitszeit")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Arbeitszeit")
        Befehl(f, "Cont_Neu_AZt", "Neu_AZt_Manuell")
        Befehl(f, "Cont_Neu_AZt", "Neu_AZt_Manuell")
        For Each r In Enumerable.Range(1, g.Rows.Count - 1).Where(Function(i) g.GetData(i, "ID") IsNot Nothing).ToList()
            Eingabe(g, r, "Arbeitszeit", 1.1D)
        Next
        DialogAktion = Sub(d) Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
        Befehl(f, "Cont_Bearb_AZt", "Bea_AZt_InPosition")
        Assert.Equal({"Flachheizkörper Typ 22|3", "Arbeitszeit Mustermann, Max|1.25", "Arbeitszeit Mustermann, Max|1.25"},
                     clsFunctions.getAuftragPositionen("MA-1002", 0, 0).oPositionen.Select(Function(p) p.PosText1 & "|" & p.PosMenge.ToString(Globalization.CultureInfo.InvariantCulture)))

        Reiter(f, "TabPage_Abschluss")
        JaAntworten = 1
        Rufe(f, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Assert.Equal(400, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
        Assert.DoesNotContain(Meldungen, Function(m) m.Contains("keine Arbeitszeit"))
        Assert.True(oJou.doNurAuftragsUpload(True, 0))
        Dim c = objConnector.objService.GetAuftragByMontJournID(objConnector.objAuth, New de.velvoro.mob.MobStateInfo With {.Message = "", .state = True}, 1002).MobAuftragContainerItemsContainer.Single()
        Assert.Equal({0, 0}, c.ArbeitszeitenItemsContainer.Select(Function(z) z.KoArt))
    End Sub

    ' E5: the work done and the done flag written on the "Sonstiges" tab are stored with the order.
    <Fact>
    Public Sub AusgefuehrteArbeiten_WerdenGespeichert()
        Dim iID = NeuerAuftrag("MA-E5")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Sonstiges")
        Rufe(f, "but_Sonstiges_Arbeiten_Click", Nothing, EventArgs.Empty)
        Dim c As Control = Feld(Of Control)(f, "myAuftragAusgefuehrteArbeiten")
        Feld(Of TextBox)(c, "tb_Sonst_AusgefArbeit").Text = "Brenner gereinigt, Abgas gemessen"
        Feld(Of RadioButton)(c, "rb_Sonst_ErledigtJa").Checked = True
        Reiter(f, "TabPage_Abschluss")
        Rufe(c, "ctrlAuftragAusgefuehrteArbeiten_Leave", Nothing, EventArgs.Empty)
        Dim oAuftrag As cls_Auftrag = clsFunctions.getAuftrag(iID, 0, 0)
        Assert.Equal(1, oAuftrag.AuftrErledigt)
        Assert.Equal("Brenner gereinigt, Abgas gemessen", oAuftrag.AuftrAusgefArb)
    End Sub

    ' E12: an order whose "work done" answer is missing is not closed.
    <Fact>
    Public Sub Abschliessen_OhneErledigtAngabeAbgelehnt()
        objSettings.AllgArbeitErledigtPflichtfeld = 1
        Dim iID = NeuerAuftrag("MA-E12")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Abschluss")
        Rufe(f, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Assert.Contains(Meldungen, Function(m) m.Contains("Pflichtangabe"))
        Assert.Equal(0, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
    End Sub

    ' E13: the work report prints to PDF and is archived as the order's item; the print menu prints the
    ' material slip; closing a finished order without a report prints and archives it silently.
    <Fact>
    Public Sub Druck_BerichtArchiviertMaterialscheinUndStillBeimSchliessen()
        Assert.True(clsFunctions.insertBase64Item(New cls_Base64Item With {.Art = 102, .ItemBeschreibung = "Montagebericht",
            .ItemBase64 = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("[Project]")), .ItemDateiname = "Montage-Bericht0.rap", .ItemEndung = "rap", .CreateDate = Date.Now}))
        Dim iID = NeuerAuftrag("MA-E13")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Abschluss")
        Rufe(f, "but_Abschluss_Drucken_Click", Nothing, EventArgs.Empty)
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
        Dim oPdf As cls_Base64Item = Assert.Single(clsFunctions.getAuftragBase64Item(iID, 6, 0, 0))
        Assert.Contains("MA-E13", Text.Encoding.Default.GetString(Convert.FromBase64String(oPdf.ItemBase64)))

        Dim dVor As Date = Date.Now.AddSeconds(-1)
        Befehl(f, "Cont_Abschluss_Druck", "Abschluss_Druck_Materialschein")
        Assert.Contains(Directory.GetFiles(Path.GetTempPath(), "MA-E13_*_MAT.pdf"), Function(s) File.GetLastWriteTime(s) >= dVor)

        objSettings.AutoDruckAuchOhneKdUnterschrift = 1
        Dim iID2 = NeuerAuftrag("MA-E13B", iMOBStatus:=400)
        Dim f2 = Oeffnen(iID2)
        f2.Close()
        Pumpe()
        Assert.Single(clsFunctions.getAuftragBase64Item(iID2, 6, 0, 0))
    End Sub

    ' E13: the print menu prints an extra document and the tabular Aufmass of the order's project from their
    ' templates and archives both; it opens the e-mail preparation.
    <Fact>
    Public Sub Druck_MenueZusatzdokumentAufmassMail()
        For Each iArt In {102, 110}
            Assert.True(clsFunctions.insertBase64Item(New cls_Base64Item With {.Art = iArt, .ItemBeschreibung = "Formular " & iArt,
                .ItemBase64 = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("[Project]")), .ItemDateiname = "F" & iArt & ".lst", .ItemEndung = "lst", .CreateDate = Date.Now}))
        Next
        Assert.True(clsFunctions.insertProjekt(New cls_Projekt With {.ProjNr = "P-E13", .ProjBezeichnung = "Neubau", .ProjAdr = "K10002"}))
        Dim iID = NeuerAuftrag("MA-E13M", sVorgangsNr:="P-E13")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Abschluss")
        ' closed without Übernehmen: nothing is printed
        Befehl(f, "Cont_Abschluss_Druck", "Abschluss_Druck_Zusatzdokument")
        Assert.Equal({"frmDruckZusatzdokument"}, lDialoge)
        lDialoge.Clear()
        DialogAktion = Sub(d)
                           Feld(Of C1FlexGrid)(d, "Grid_Formularauswahl").Select(1, 1)
                           Feld(Of CheckBox)(d, "cb_DruckPDFAnhangArchivieren").Checked = True
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Abschluss_Druck", "Abschluss_Druck_Zusatzdokument")
        DialogAktion = Sub(d)
                           Feld(Of CheckBox)(d, "cb_DruckPDFAnhangArchivieren").Checked = True
                           Rufe(d, "but_Drucken_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Abschluss_Druck", "Abschluss_Druck_AufmassTabellarisch")
        Befehl(f, "Cont_Abschluss_Druck", "Abschluss_Mail")
        Assert.Equal({"frmDruckZusatzdokument", "frmDruckZusatzdokumenteUeberwachenUndArchivieren", "frmAufmassDruckTabellarisch",
                      "frmDruckZusatzdokumenteUeberwachenUndArchivieren", "frmMailvorbereitung"}, lDialoge)
        Assert.Equal(2, clsFunctions.getAuftragBase64Item(iID, 5, 0, 0).Count)
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' E14: the long text of a position shows read-only in the text dialog.
    <Fact>
    Public Sub Langtext_WirdImTextfensterGezeigt()
        Dim iID = NeuerAuftrag("MA-E14")
        Assert.True(clsFunctions.insertAuftragPosition(New cls_Position(cls_Position.enPosArt.Material) With {.PosProj = "MA-E14", .PosNr = "001",
            .PosKey = clsFunctions.getPosKey("MA-E14", "001"), .PosSaKZ = "P", .PosMenge = 1, .PosText1 = "Ventil", .PosLText = "Thermostatventil, DN 15, voreinstellbar"}, 0, 0))
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Materialverbrauch")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")
        g.Select(1, g.Cols("Menge").Index)
        Dim sText As String = Nothing
        DialogAktion = Sub(d) sText = AlleTexte(d)
        Rufe(f, "llbl_LTAnzeige_LinkClicked", Nothing, Nothing)
        Assert.Contains("Thermostatventil, DN 15, voreinstellbar", sText)
    End Sub

    Private Shared Function AlleTexte(c As Control) As String
        Dim s As String = ""
        For Each x As Control In c.Controls
            s &= x.Text & vbLf & AlleTexte(x)
        Next
        Return s
    End Function

    ' E15: a new daily report of a project opens as an order of type 3 and prints as daily report.
    <Fact>
    Public Sub Tagesbericht_NeuAnlegenOeffnen()
        Dim fNeu As New frmBerichtNeu(objSettings, objConnector, "PROJEKTDETAILS=TRUE", New cls_Projekt With {.ProjNr = "P-E15", .ProjAdr = "K10002"})
        lFenster.Add(fNeu)
        fNeu.Show()
        Feld(Of TextBox)(fNeu, "tb_VorgangsNr").Text = "P-E15"
        Rufe(fNeu, "but_Anlegen_Click", Nothing, EventArgs.Empty)
        Dim iID As Integer = clsFunctions.getAuftragMaxID(3, 0)
        Dim oBericht As cls_Auftrag = clsFunctions.getAuftrag(iID, 3, 0)
        Assert.Equal("P-E15", oBericht.VorgangsNr)
        Dim f = Oeffnen(iID, 3)
        Assert.Equal("Tagesbericht " & Date.Today.ToString("dd.MM.yyyy") & " - Projekt: P-E15", f.Text)
    End Sub

    ' E10: only Regie report R-12 is entered in the daily report, so the times of order R-1 are marked as not
    ' selected and stay out of the printed report.
    <Fact>
    Public Sub Tagesbericht_RegieberichtNurMitEigenerNummer()
        Assert.True(clsFunctions.insertMonteur(New cls_Monteur With {.PersonalNr = 102, .Name = "Beispiel, Eva", .PersArtikelNr = ""}))
        Assert.True(clsFunctions.insertBase64Item(New cls_Base64Item With {.Art = 105, .ItemBeschreibung = "Tagesbericht",
            .ItemBase64 = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("[Project]")), .ItemDateiname = "Tagesbericht0.rap", .ItemEndung = "rap", .CreateDate = Date.Now}))
        For Each sNr In {"R-1", "R-12"}
            Assert.True(clsFunctions.insertAuftragAZt(New cls_Arbeitszeit With {.fk_MontAuftragID = NeuerAuftrag(sNr, sVorgangsNr:="P-E10"), .Datum = Date.Today,
                .PersonalNr = 102, .Name = "Beispiel, Eva", .Lohnart = 1, .StdBzwAnzahl = 2, .AutoLogDatumVon = Date.Today.AddHours(8), .AutoLogDatumBis = Date.Today.AddHours(10)}, 0, 0))
        Next
        Dim iID = NeuerAuftrag("TB-E10", iART:=3, sVorgangsNr:="P-E10")
        Dim f = Oeffnen(iID, 3)
        Reiter(f, "TabPage_Bericht")
        Dim tb As TextBox = Feld(Of TextBox)(f, "tb_Bericht_Regiearbeiten")
        tb.Text = "- Regiebericht Nr. R-12 vom " & Date.Today.ToString("dd.MM.yyyy")
        Rufe(f, "tb_Bericht_x_Leave", tb, EventArgs.Empty)
        Reiter(f, "TabPage_Arbeitszeit")
        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Arbeitszeit")
        Dim lBem = Enumerable.Range(1, g.Rows.Count - 1).Select(Function(r) Convert.ToString(g.GetData(r, "Bemerkung"))).ToList()
        Assert.Contains(lBem, Function(b) b.Contains("Montageauftrag R-1 ") AndAlso b.Contains("nicht als Regiebericht ausgewählt"))
        Assert.DoesNotContain(lBem, Function(b) b.Contains("Montageauftrag R-12 ") AndAlso b.Contains("nicht als Regiebericht ausgewählt"))

        Reiter(f, "TabPage_Abschluss")
        Rufe(f, "but_Abschluss_Drucken_Click", Nothing, EventArgs.Empty)
        Dim sPdf As String = Text.Encoding.Default.GetString(Convert.FromBase64String(Assert.Single(clsFunctions.getAuftragBase64Item(iID, 7, 3, 0)).ItemBase64))
        Assert.Contains("\(R-12\)", sPdf)
        Assert.DoesNotContain("\(R-1\)", sPdf)
    End Sub

    ''' <summary>The order window as the program opens it: frmMainForm.OpenMdiForm on the main window's default instance.</summary>
    Private Function ImHauptfenster(iID As Integer) As frmAuftragsbearbeitung
        Dim oForms As Object = GetType(frmMainForm).Assembly.GetType("ALVEDOR.MOB.bribeLix.My.MyProject").GetProperty("Forms", BF Or BindingFlags.Static).GetValue(Nothing)
        Dim oMain = CType(oForms.GetType().GetProperty("frmMainForm").GetValue(oForms), frmMainForm)
        oMain.Init(objSettings, objConnector)
        oMain.Show()
        lFenster.Add(oMain)
        oMain.OpenMdiForm(clsFunctions.bribeLixForms.frmAuftragsbearbeitung, "AUFTRUEB=TRUE", "", iID, -1)
        Pumpe(300)
        Return oMain.MdiChildren.OfType(Of frmAuftragsbearbeitung).Single
    End Function

    ''' <summary>Answers a dialog that opens while another dialog is being answered (the dialog timer does not tick inside its own tick).</summary>
    Private Sub Geschachtelt(aDialog As Action(Of Form), aAusloeser As Action)
        DialogAktion = aDialog
        Using t As New Timer With {.Interval = 20}
            AddHandler t.Tick, Sub() tmrDialog_Tick(Nothing, EventArgs.Empty)
            t.Start()
            aAusloeser()
        End Using
    End Sub

    ' E5: from the order opened in the main window, the "work done" panel's button raises a material request:
    ' it is stored locally, linked to the order and opened for editing in the main window; its link raises another.
    <Fact>
    Public Sub AusgefuehrteArbeiten_BedarfsmeldungAusAuftrag()
        Dim iID = NeuerAuftrag("MA-E5B")
        Dim f = ImHauptfenster(iID)
        Reiter(f, "TabPage_Sonstiges")
        Rufe(f, "but_Sonstiges_Arbeiten_Click", Nothing, EventArgs.Empty)
        Dim c As Control = Feld(Of Control)(f, "myAuftragAusgefuehrteArbeiten")
        JaAntworten = 1
        Rufe(c, "but_Bedarfsmeldung_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Dim oBM As cls_BedarfsMeldung = clsFunctions.getBedarfsMeldung(clsFunctions.getBedarfsMeldungMAXID())
        Assert.Equal("zu MA # MA-E5B", oBM.Text)
        Assert.Equal("MA-E5B", clsFunctions.getBedarfsmeldungZuordnungFuerBedarfsmeldung(oBM.Nummer))
        Assert.Equal(oBM.Nummer, Feld(Of cls_BedarfsMeldung)(Assert.Single(f.MdiParent.MdiChildren.OfType(Of frmBMbearbeitung)), "myBM").Nummer)
        ' the panel's link raises another one, opened in a window of its own, and then counts both
        JaAntworten = 1
        Rufe(c, "lbl_Materialbedarf_LinkClicked", Nothing, Nothing)
        Pumpe(300)
        Dim oFenster = Application.OpenForms.OfType(Of frmBMbearbeitung).Where(Function(x) x.MdiParent Is Nothing).Single
        lFenster.Add(oFenster)
        Assert.Equal(clsFunctions.getBedarfsMeldungMAXID(), Feld(Of cls_BedarfsMeldung)(oFenster, "myBM").ID)
        Assert.StartsWith("2 Bedarfsmeldung(en)", Feld(Of LinkLabel)(c, "lbl_Materialbedarf").Text)
    End Sub

    ' E4: the work timer is started, paused and ended; the time is duplicated to a colleague and both
    ' times become positions of the order.
    <Fact>
    Public Sub Arbeitszeiten_TimerDuplizierenInPositionen()
        Assert.True(clsFunctions.insertMonteur(New cls_Monteur With {.PersonalNr = 102, .Name = "Beispiel, Eva", .PersArtikelNr = ""}))
        Dim iID = NeuerAuftrag("MA-E4D")
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Arbeitszeit")
        Dim lStatus As New List(Of Integer)
        For Each sKey In {"AZt_Aktion_ArbBeginnen", "AZt_Aktion_ArbPausieren", "AZt_Aktion_ArbBeginnen", "AZt_Aktion_ArbBeenden"}
            Befehl(f, "Cont_AZt_Aktionen", sKey)
            lStatus.Add(clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
        Next
        Assert.Equal({100, 200, 100, 300}, lStatus)
        Dim iEigene As Integer = clsFunctions.getAuftragAZten(iID, 0, 0).Count
        Assert.True(iEigene > 0)

        DialogAktion = Sub(d)
                           Dim gm As C1FlexGrid = Feld(Of C1FlexGrid)(d, "Grid_VerfügbareMonteure")
                           gm.SetData(Enumerable.Range(1, gm.Rows.Count - 1).First(Function(r) CInt(gm.GetData(r, "PersonalNr")) = 102), "Auswahl", True)
                           Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Bearb_AZt", "Bea_AZt_Duplizieren")
        Dim lAZt As List(Of cls_Arbeitszeit) = clsFunctions.getAuftragAZten(iID, 0, 0)
        Assert.Equal(iEigene, lAZt.Where(Function(a) a.PersonalNr = 102).Count)

        DialogAktion = Sub(d) Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty)
        Befehl(f, "Cont_Bearb_AZt", "Bea_AZt_InPosition")
        Dim lPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen("MA-E4D", 0, 0).oPositionen
        Assert.Equal(2 * iEigene, lPos.Count)
        Assert.Contains(lPos, Function(p) p.PosText1 = "Arbeitszeit Beispiel, Eva")
        Assert.Equal({"frmArbZtDuplizieren", "frmArbZtInPosition"}, lDialoge)
    End Sub

    ' E2: placeholders ask for their value (frmPosPlatzhalter) in a flat-rate article's text and in a text block
    ' taken into a text line (frmPosTextbearbeitung, number helper); a position is deleted.
    <Fact>
    Public Sub Positionen_PlatzhalterUndLoeschen()
        Using k As New frmTextbausteinpflege(objSettings, objConnector)
            k.Show()
            Rufe(k, "but_UebertrageTextbausteine_Click", Nothing, EventArgs.Empty)
        End Using
        objSettings.PSCPauschalartikelliste.lPauschalartikel.Add(New clsMOBPauschalartikel With {.iArt = 0, .sBezeichnung = "Kabel",
            .sManArtikelKurztext1 = "Kabel {[5;Meter]} m verlegt", .sManArtikelEinheit = "Stk"})
        Dim f = Oeffnen(NeuerAuftrag("MA-E2X"))
        Reiter(f, "TabPage_Materialverbrauch")
        DialogAktion = Sub(d)
                           Feld(Of C1FlexGrid)(d, "Grid_Artikel").SetData(1, "OK", True)
                           Geschachtelt(Sub(p) Feld(Of TextBox)(p, "tb_Platzhalter").Text = "12",
                                        Sub() Rufe(d, "but_Übernehmen_Click", Nothing, EventArgs.Empty))
                       End Sub
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Pauschal")
        DialogAktion = Sub(d)
                           Rufe(d, "but_Textbaustein_Click", Nothing, EventArgs.Empty)
                           Dim tb = Application.OpenForms.OfType(Of ALVEDOR.MOB.bnMOBTextbausteine.frmTextbausteine).Single()
                           Dim tv = Feld(Of TreeView)(tb, "tv_Struktur")
                           tv.SelectedNode = tv.Nodes.Find("TX:TB-0004", True).Single()
                           Geschachtelt(Sub(p) Feld(Of Object)(p, "NumericEditBox1").Value = 7,
                                        Sub() Rufe(tb, "but_Übernahme_Click", Nothing, EventArgs.Empty))
                           tb.Close()
                           Rufe(d, "but_Übernahme_Click", Nothing, EventArgs.Empty)
                       End Sub
        Befehl(f, "Cont_Neu_Mat", "Neu_Mat_Text")
        Pumpe(300)
        Dim lPos As List(Of cls_Position) = clsFunctions.getAuftragPositionen("MA-E2X", 0, 0).oPositionen
        Assert.Equal({"Kabel 12 m verlegt", "Leitung 7 m verlegt."}, {lPos(0).PosText1, lPos(1).PosLText})

        Dim g As C1FlexGrid = Feld(Of C1FlexGrid)(f, "Grid_Material")
        g.Select(1, g.Cols("Menge").Index)
        JaAntworten = 1
        Befehl(f, "Cont_Bearb_Mat", "Bea_Mat_Löschen")
        Assert.Equal("B", Assert.Single(clsFunctions.getAuftragPositionen("MA-E2X", 0, 0).oPositionen).PosSaKZ)
        Assert.Equal({"frmPauschalartikelInPosition", "frmPosPlatzhalter", "frmPosTextbearbeitung", "frmPosPlatzhalter"}, lDialoge)
    End Sub

    ' E12: an order with its "work done" answer and its mandatory flat-rate article (a short ERP number) is
    ' closed (positions locked) and reopened.
    <Fact>
    Public Sub Abschliessen_UndWiedereroeffnen()
        objSettings.AllgArbeitErledigtPflichtfeld = 1
        objSettings.PSCPauschalartikelliste.lPauschalartikel.Add(New clsMOBPauschalartikel With {.iAktionBeiFehlen = 2, .sArtikelnr = "AB12", .sBezeichnung = "Anfahrt"})
        Dim iID = NeuerAuftrag("MA-E12B")
        Assert.True(clsFunctions.updateAuftragSonstiges(iID, 1, "", "Heizung gewartet", 0, 0, 0, ""))
        Assert.True(clsFunctions.insertAuftragPosition(New cls_Position(cls_Position.enPosArt.Material) With {.PosProj = "MA-E12B", .PosNr = "001",
            .PosKey = clsFunctions.getPosKey("MA-E12B", "001"), .PosSaKZ = "P", .PosMenge = 1, .PosArtNr = "AB12", .PosText1 = "Anfahrt"}, 0, 0))
        Dim f = Oeffnen(iID)
        Reiter(f, "TabPage_Abschluss")
        JaAntworten = 1
        Rufe(f, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Assert.Equal(400, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
        Assert.False(Feld(Of Control)(f, "but_Mat_Neu").Enabled)

        JaAntworten = 1
        Rufe(f, "but_Abschluss_Abschliessen_Click", Nothing, EventArgs.Empty)
        Pumpe(300)
        Assert.Equal(300, clsFunctions.getAuftrag(iID, 0, 0).MOBStatus)
        Assert.True(Feld(Of Control)(f, "but_Mat_Neu").Enabled)
    End Sub

    ' E14: the address's order history opens from the header, and the long appointment text opens read-only
    ' in the text window over the order (opened in the main window).
    <Fact>
    Public Sub Historie_UndTermintext()
        Dim oAdr As New cls_Adresse With {.AdrNrGes = "K10001", .Name = "Muster"}
        oAdr.MontJournHistoryItemsContainer = {New cls_Auftrag With {.Montageauftragsnummer = "MA-ALT", .AdrNrGes = "K10001", .Betreff = "Brenner getauscht",
            .Termin = Date.Today.AddDays(-40), .AuftrAusgefArb = "Brenner ersetzt"}}
        Assert.True(clsFunctions.insertAdresse(oAdr))
        Dim sText As String = "Kunde ist erst ab 9 Uhr da. " & New String("x"c, 100)
        Assert.True(clsFunctions.insertTermin(New cls_Termin With {.TerminID = 77, .TerminVon = Date.Today.AddHours(9), .TerminBis = Date.Today.AddHours(11), .Beschreibung = sText,
            .TerminPersItemContainer = New cls_TerminPers() {}}))
        Dim iID = NeuerAuftrag("MA-E14T")
        Assert.True(clsFunctions.updateAuftragTerminVerknuepfung(iID, 77, 0, 0))
        Dim f = ImHauptfenster(iID)
        Assert.StartsWith("1 Einsatz an diesem Ort in den letzten 2 Monaten", Feld(Of LinkLabel)(f, "llbl_AdressMontJournHistory").Text)

        Dim sHistorie As String = Nothing, sTermin As String = Nothing
        DialogAktion = Sub(d) sHistorie = AlleTexte(d)
        Rufe(f, "llbl_AdressMontJournHistory_LinkClicked", Nothing, Nothing)
        DialogAktion = Sub(d) sTermin = AlleTexte(d)
        Rufe(f, "lbl_TermintextHeader_LinkClicked", Nothing, Nothing)
        Assert.Contains("Brenner ersetzt", sHistorie)
        Assert.Contains(sText, sTermin)
        Assert.Equal({"frmAuftragsHistorie", "frmTextbearbeitung"}, lDialoge)
        Assert.True(Meldungen.IsEmpty, String.Join(vbLf, Meldungen))
    End Sub

    ' Upload with a printed report required: an order closed without one stays on the device, and the sync
    ' reports that not all orders went back, also when a later order was transferred.
    <Fact>
    Public Sub Upload_OhneBerichtZurueckgehalten_MeldetNichtAlle()
        objSettings.AutoDruckAuchOhneKdUnterschrift = 1
        Dim iOhne = NeuerAuftrag("MA-U1", iMOBStatus:=400)
        Dim iMit = NeuerAuftrag("MA-U2", iMOBStatus:=400)
        Assert.True(clsFunctions.insertAuftragBase64Item(New cls_Base64Item With {.fk_MontAuftragID = iMit, .Art = 6, .ItemBeschreibung = "Arbeitsbericht",
            .ItemBase64 = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("%PDF")), .ItemDateiname = "MA-U2.pdf", .ItemEndung = "pdf", .CreateDate = Date.Now}, 0, 0))
        Dim oJou As New ALVEDOR.MOB.bnMOBMontJournOnline.clsMontJournOnline
        Assert.True(oJou.init(objSettings, objConnector))
        oJou.initForm(New ALVEDOR.MOB.bnMOBForm.bnMOBForm())
        Dim lFehler As New List(Of String)
        AddHandler oJou.OnMontJournAbgleichSilentError, Sub(b, s, l) lFehler.Add(s)
        Assert.True(oJou.doNurAuftragsUpload(True, 0))
        Assert.Equal({"MA-U1"}, clsFunctions.getAuftraege(0, 400).Select(Function(a) a.Montageauftragsnummer))
        Assert.Contains("Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden.", lFehler)
    End Sub

End Class
