Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Catalogue article picker: searches the catalogues' search index, lists the articles found and
''' hands the chosen ones with their quantity to the caller (ArtikelAuswahlRückgabe). The window
''' stays open for further choices; the stock of the chosen articles can be asked for.
''' </summary>
Public Class frmArtAuswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Settings and connector from the caller; the form only passes them on to the stock query
    ''' dialog and the IDS dialog it opens.
    ''' </summary>
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    ''' <summary>
    ''' When True, the window layout is neither restored on load nor saved on closing.
    ''' </summary>
    Private MDIAufruf As Boolean = False
    ''' <summary>
    ''' Created on the first search that has a search term, then reused for every later search.
    ''' </summary>
    Private myLucene As clsLucene

    ''' <summary>
    ''' Name under which clsRegistry saves and restores this window's layout.
    ''' </summary>
    Private Const RegValueApp = "bnMOBArtAuswahl_frmArtAuswahl"

    Friend WithEvents tb_Suche As New TextBox
    Friend WithEvents cb_Katalog As New ComboBox
    Friend WithEvents chk_Kurztext As New CheckBox
    Friend WithEvents but_Suche As New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Artikel As New DataGridView
    Friend WithEvents num_Menge As New NumericUpDown
    Friend WithEvents but_Übernahme As New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Lagerbestand As New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_IDS As New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Schliessen As New ALVEDOR.MOB.bnMOBButtons.bnMOBButton

    ''' <summary>
    ''' Raised on each accepted choice while the form stays open, so the caller may receive it many
    ''' times; e carries one entry per chosen article.
    ''' </summary>
    Public Event ArtikelAuswahlRückgabe(sender As Object, e As ArtAuswahlEventArgs)

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, Optional ByVal bMDIAufruf As Boolean = False)
        objSettings = myObjSettings
        objConnector = myObjConnector
        MDIAufruf = bMDIAufruf
        Me.Text = "Artikelauswahl"
        Me.ClientSize = New Size(760, 480)

        Dim oben As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .WrapContents = False}
        tb_Suche.Width = 260
        cb_Katalog.DropDownStyle = ComboBoxStyle.DropDownList
        cb_Katalog.Width = 200
        chk_Kurztext.Text = "Kurztext" : chk_Kurztext.Checked = True : chk_Kurztext.AutoSize = True
        but_Suche.Text = "Suchen"
        ' Starts disabled; cb_Katalog_SelectedIndexChanged sets it from the selected catalogue's
        ' OCI flag.
        but_IDS.Text = "Großhändler (IDS)" : but_IDS.Width = 140 : but_IDS.Enabled = False
        oben.Controls.AddRange(New Control() {tb_Suche, cb_Katalog, chk_Kurztext, but_Suche, but_IDS})

        Dim unten As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        but_Schliessen.Text = "Schließen" : but_Schliessen.Width = 110
        but_Übernahme.Text = "Übernehmen" : but_Übernahme.Width = 110
        but_Lagerbestand.Text = "Lagerbestand" : but_Lagerbestand.Width = 110
        ' Minimum stays at the NumericUpDown default of 0, so quantities run from 0 to 999999 in
        ' steps of two decimals, starting at 1.
        num_Menge.DecimalPlaces = 2 : num_Menge.Maximum = 999999 : num_Menge.Value = 1
        ' With RightToLeft flow, the first control sits at the right edge: Schließen rightmost,
        ' then Übernehmen, the quantity field with its label, and Lagerbestand leftmost.
        unten.Controls.AddRange(New Control() {but_Schliessen, but_Übernahme, num_Menge, New Label With {.Text = "Menge", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, but_Lagerbestand})

        Grid_Artikel.Dock = DockStyle.Fill
        Grid_Artikel.ReadOnly = True
        Grid_Artikel.AllowUserToAddRows = False
        Grid_Artikel.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Grid_Artikel.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Grid_Artikel.Columns.Add("Bereich", "Katalog")
        Grid_Artikel.Columns.Add("Artikelnummer", "Artikelnummer")
        Grid_Artikel.Columns.Add("Kurztext", "Kurztext")
        Grid_Artikel.Columns.Add("ME", "ME")
        Grid_Artikel.Columns("Kurztext").FillWeight = 300

        ' The grid is added before the panels so that, under WinForms docking order, the Fill grid
        ' takes only the space left between the top and bottom panels.
        Me.Controls.Add(Grid_Artikel)
        Me.Controls.Add(oben)
        Me.Controls.Add(unten)
        ' Enter in the search box starts a search.
        Me.AcceptButton = but_Suche

        ' Each item pairs a catalogue key with its display text; the key "*ALL" is passed to the
        ' search as the area for all catalogues.
        cb_Katalog.Items.Add(New KeyValuePair(Of String, String)("*ALL", "Alle Kataloge"))
        For Each oKat As cls_Katalog In clsFunctions.getKataloge()
            cb_Katalog.Items.Add(New KeyValuePair(Of String, String)(oKat.KatZ, oKat.KatZ & " - " & oKat.KatB))
        Next
        cb_Katalog.DisplayMember = "Value"
        ' Selecting the first item raises SelectedIndexChanged, so the IDS button's state is first
        ' set from the "*ALL" entry.
        cb_Katalog.SelectedIndex = 0
    End Sub

    Private Sub frmArtAuswahl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only a stand-alone window restores its saved layout.
        If Not MDIAufruf Then clsRegistry.FormFromRegistry(Me, RegValueApp, True)
    End Sub

    Private Sub frmArtAuswahl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not MDIAufruf Then clsRegistry.FormToRegistry(Me, RegValueApp, True)
    End Sub

    ''' <summary>Searches the index and lists the articles it finds, each loaded from its catalogue.</summary>
    Private Sub but_Suche_Click(sender As Object, e As EventArgs) Handles but_Suche.Click
        ' A blank term returns at once and leaves the previous hits in the grid.
        If tb_Suche.Text.Trim = "" Then Exit Sub
        If myLucene Is Nothing Then myLucene = New clsLucene(clsFunctions.Path2App_Index)
        Dim sMeldung As String = ""
        ' check returns False with a message in sMeldung; the search stops before the grid is
        ' cleared.
        If Not myLucene.check(sMeldung) Then
            MessageBox.Show(sMeldung, "Suchindex", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Grid_Artikel.Rows.Clear()
        Dim sBereich As String = CType(cb_Katalog.SelectedItem, KeyValuePair(Of String, String)).Key
        ' The results group the found keys by catalogue area; each key is resolved to a full
        ' article below.
        Dim ergebnis As clsLuceneSearchResults = myLucene.searchQuick(tb_Suche.Text, sBereich, chk_Kurztext.Checked, False)
        For Each paar In ergebnis.DicBereichSchluessel
            For Each sSchluessel As String In paar.Value
                ' Der Schlüssel ist das Katalogkürzel, gefolgt von der Artikelnummer.
                Dim sArtNr As String = If(sSchluessel.StartsWith(paar.Key), sSchluessel.Substring(paar.Key.Length), sSchluessel)
                Dim oArtikel As cls_Artikel = clsFunctions.getArtikel(sArtNr, paar.Key)
                ' An article with an empty Schluessel was not found in its catalogue and gets no
                ' row, so the hit count can be lower than the index's.
                If oArtikel.Schluessel = "" Then Continue For
                ' Trim drops the joining space when Kurztext2 is empty.
                Dim i As Integer = Grid_Artikel.Rows.Add(oArtikel.Bereich, oArtikel.Artikelnummer, (oArtikel.Kurztext1 & " " & oArtikel.Kurztext2).Trim, oArtikel.Mengeneinheit)
                ' getAuswahl reads the article back from this Tag.
                Grid_Artikel.Rows(i).Tag = oArtikel
            Next
        Next
        Me.Cursor = Cursors.Default
        ' Counts only the rows actually added.
        Me.Text = "Artikelauswahl - " & Grid_Artikel.Rows.Count & " Treffer"
    End Sub

    ''' <summary>
    ''' Builds one entry per selected grid row, all with the same quantity; with no selection the
    ''' list is empty, which both callers check.
    ''' </summary>
    Private Function getAuswahl() As ArtAuswahlEventArgs
        Dim e As New ArtAuswahlEventArgs
        ' die getippte Menge zuerst übernehmen: unter Mono liest Value die erste Eingabe nach einer Übernahme nicht
        Dim dMenge As Decimal
        ' Out-of-range text is clamped: "1234567" gives 999999 and "-3" gives the minimum 0;
        ' unparsable text leaves Value unchanged.
        If Decimal.TryParse(num_Menge.Text, dMenge) Then num_Menge.Value = Math.Min(Math.Max(dMenge, num_Menge.Minimum), num_Menge.Maximum)
        For Each r As DataGridViewRow In Grid_Artikel.SelectedRows
            Dim oAuswahl As New cls_ArtikelAuswahl
            oAuswahl.Artikel = CType(r.Tag, cls_Artikel)
            oAuswahl.Menge = num_Menge.Value
            e.ArtikelAuswahl.Add(oAuswahl)
        Next
        Return e
    End Function

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        Dim auswahl As ArtAuswahlEventArgs = getAuswahl()
        ' Nothing is raised when no row is selected.
        If auswahl.ArtikelAuswahl.Count > 0 Then RaiseEvent ArtikelAuswahlRückgabe(Me, auswahl)
    End Sub

    Private Sub Grid_Artikel_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid_Artikel.CellDoubleClick
        ' RowIndex -1 is the header row, which is ignored.
        If e.RowIndex >= 0 AndAlso but_Übernahme.Enabled Then but_Übernahme_Click(Nothing, Nothing)
    End Sub

    Private Sub but_Lagerbestand_Click(sender As Object, e As EventArgs) Handles but_Lagerbestand.Click
        Dim auswahl As ArtAuswahlEventArgs = getAuswahl()
        If auswahl.ArtikelAuswahl.Count = 0 Then Exit Sub
        ' Modal dialog, disposed when it closes.
        Using frm As New frmArtLagerbestandsabfrage(objSettings, objConnector, auswahl)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Der gewählte Katalog ist ein Großhändler mit IDS-Anbindung (OCI).</summary>
    Private Sub cb_Katalog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Katalog.SelectedIndexChanged
        ' The "*ALL" entry is looked up like any catalogue key.
        but_IDS.Enabled = clsFunctions.getKatalog(CType(cb_Katalog.SelectedItem, KeyValuePair(Of String, String)).Key).OCI
    End Sub

    ''' <summary>
    ''' Warenkorb vom Großhändler des gewählten Katalogs (IDS; der Suchbegriff wird zur Artikelsuche im Shop):
    ''' die empfangenen Positionen gehen wie eine Auswahl an den Aufrufer.
    ''' </summary>
    Private Sub but_IDS_Click(sender As Object, e As EventArgs) Handles but_IDS.Click
        ' Val takes the leading number of OCIKennung, so "123abc" gives 123 and an empty string
        ' gives 0.
        Dim oKatalog As cls_Katalog = clsFunctions.getKatalog(CType(cb_Katalog.SelectedItem, KeyValuePair(Of String, String)).Key)
        Dim oArgument As New wsanwenderindividuelleauskuenfte.GetIndividuelleAuskunft With {
            .UnternehmensID = CInt(Val(oKatalog.OCIKennung)), .Prozesscode = "WKE", .Version = "2.0", .Schnittstellenversion = "2.0"}
        ' The dialog gets the search term for the shop's article search and, once closed, exposes
        ' the received basket in oArtikelliste.
        Using frm As New frmIDSAufruf(objSettings, objConnector, oKatalog)
            frm.init(New wsanwenderindividuelleauskuenfte.AnwenderIndividuelleAuskuenfte, oArgument, tb_Suche.Text.Trim)
            frm.ShowDialog(Me)
            If frm.oArtikelliste IsNot Nothing AndAlso frm.oArtikelliste.Count > 0 Then
                Dim auswahl As New ArtAuswahlEventArgs
                ' These entries carry their own quantities; num_Menge and the grid selection play
                ' no part here.
                auswahl.ArtikelAuswahl.AddRange(frm.oArtikelliste)
                RaiseEvent ArtikelAuswahlRückgabe(Me, auswahl)
            End If
        End Using
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        ' Closing raises FormClosing, which saves the layout unless the form was opened as an MDI
        ' child.
        Me.Close()
    End Sub

End Class
