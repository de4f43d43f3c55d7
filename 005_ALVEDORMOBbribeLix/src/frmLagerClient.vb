' Lets a user search stock articles through a web service, see per-location stock for the selected
' article, and collect quantities into a basket that is sent to the main system. Loading fills the
' warehouse combos, an ID-to-path dictionary and a list of top-level warehouses from one location
' fetch, and search and stock display both depend on these. A search can be limited to one
' top-level warehouse plus all its nested sub-locations, and that ID list is built once and
' cached. Each basket change re-runs validateWK, which checks selections and user rights before
' sending is allowed. Sending turns the basket rows into issue, return, transfer or inventory
' records, serializes them to XML and hands them to the service in a buffer object.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Public Class frmLagerClient

    ''' <summary>
    ''' Supplies the numeric right levels checked in Load, validateWK and but_WKSenden_Click, plus
    ''' the user ID written into every booking record and the buffer.
    ''' </summary>
    Private objSettings As clsSettings
    ''' <summary>
    ''' Every web call goes through objConnector.objService with objConnector.objAuth; both
    ''' references are handed in by the constructor.
    ''' </summary>
    Private objConnector As clsConnector

    ''' <summary>
    ''' Result of the latest text search, replaced on each successful search and read only by
    ''' aktualisiereGrid to rebuild Grid_Artikel.
    ''' </summary>
    Private lLagerArtikelQualifikation As de.velvoro.mob.cls_LagerArtikelQualifikation()
    ''' <summary>
    ''' Every location returned at load time; addLagerortEinschränkung walks its Besitzer links to
    ''' find the sub-locations of a warehouse.
    ''' </summary>
    Private lLagerOrte As de.velvoro.mob.cls_Lagerorte()
    ''' <summary>
    ''' Maps each location ID to its full path text; the stock grid shows the path instead of the
    ''' raw ID, and the per-warehouse subtotal matches on it.
    ''' </summary>
    Private lLagerOrteDic As Generic.SortedDictionary(Of Integer, String)

    ''' <summary>
    ''' Holds only the locations whose Besitzer is -1; these are the names offered in the three
    ''' warehouse combos and searched by name in but_Suche_Click.
    ''' </summary>
    Private _lLagerOrteHauptläger As List(Of de.velvoro.mob.cls_Lagerorte)
    ''' <summary>
    ''' Cache from a top-level warehouse ID to that ID plus every descendant ID; an entry is built
    ''' on the first restricted search for a warehouse and reused for the form's lifetime.
    ''' </summary>
    Private _lLagerOrteHauptlagerUnterorte As Generic.Dictionary(Of Integer, Generic.List(Of Integer))

    ''' <summary>
    ''' Declared WithEvents so the helper form's butClicked event reaches
    ''' TabletEingabehilfe_KeyPressed; it stays Nothing until the helper button is first pressed.
    ''' </summary>
    Private WithEvents oEingabehilfe As frmAufmassTabletEingabehilfe = Nothing
    Private bEingabehilfeAutoClosed As Boolean = False

    ''' <summary>
    ''' Stays False while Grid_Artikel is being cleared and refilled, so that selection events
    ''' raised during the rebuild skip the stock lookup in Grid_Artikel_AfterSelChange.
    ''' </summary>
    Private GridArtikelComplete As Boolean = False

#Region "Form allgemein: New-Sub, Form_Load, Offen- und Closing-Events, Dispose "

    ''' <summary>
    ''' Only stores the shared settings and connector; no web call happens until Load runs
    ''' loadLagerorte.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    Private Sub frmLagerClient_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the saved form layout under the same key that FormClosing writes back.
        Call clsRegistry.FormFromRegistry(Me, "bribeLix_frmLagerclient", True)

        ' Index 0 is set before loadLagerorte appends any location, so each combo needs an item
        ' from the designer at this point or the assignment throws. Index 0 counts as "nothing
        ' chosen" in validateWK, and for cb_WKTyp it means no booking type.
        cb_LagerauswahlSuche.SelectedIndex = 0
        cb_WKTyp.SelectedIndex = 0
        cb_WKLager1.SelectedIndex = 0
        cb_WKLager2.SelectedIndex = 0

        ' Lets the form paint before the slow connection test and location fetch in loadLagerorte
        ' block the UI thread.
        Application.DoEvents()
        Me.Refresh()
        Application.DoEvents()

        ' Lagerrechte prüfen: wenn gar keine Lagerrechte, dann Schalter ausblenden
        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeiten) < 2 And objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeitenAndFremd) < 2 Then
            ' This branch runs only when both the own-branch and the foreign-branch level are
            ' below 2, so either right at level 2 or above is enough to keep the menu command.
            MaterialAusgabe.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
            MaterialRuecknahme.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        End If
        ' Lagerrechte prüfen: wenn gar keine Lagerrechte, dann Schalter ausblenden
        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerUmbuchungBearbeiten) < 2 And objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerUmbuchungBearbeitenAndFremd) < 2 Then
            LagerUmbuchung.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        End If
        ' Lagerrechte prüfen: wenn gar keine Lagerrechte, dann Schalter ausblenden
        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerInventurBearbeiten) < 2 And objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerInventurBearbeitenAndFremd) < 2 Then
            InventurBuchung.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        End If


        ' Lagerorte laden
        loadLagerorte()

        ' suchfeld-Focus setzen
        tb_Suche.Focus()
    End Sub

    Private Sub frmLagerClient_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closes and disposes the helper form so it does not stay open after this form; the field
        ' is cleared so a later reopen starts fresh.
        If (Not oEingabehilfe Is Nothing) Then
            If oEingabehilfe.Visible Then
                oEingabehilfe.Close()
            End If

            oEingabehilfe.Dispose()
            oEingabehilfe = Nothing
        End If

        ' Saves the layout after the helper is gone, to the key read in Load.
        Call clsRegistry.FormToRegistry(Me, "bribeLix_frmLagerclient", True)
    End Sub

#End Region

#Region "Formularoutput: aktualisiereGrid und clearDetails"

    ''' <summary>
    ''' Rebuilds the article grid from lLagerArtikelQualifikation, with row 0 as the header and hits
    ''' from row 1 on. It then updates the hit labels and runs the stock lookup for the current
    ''' selection. When there is exactly one hit, focus moves to the quantity box.
    ''' </summary>
    Private Sub aktualisiereGrid()
        ''''''''''''''''''''''''''''''''''''''''''''
        '{ Artikel-Grid füllen  

        GridArtikelComplete = False

        ' vorhandene Einträge entfernen
        If Grid_Artikel.Rows.Count > 1 Then
            ' Clears only when data rows exist; afterwards only the header row is expected, which
            ' the row counter below relies on.
            clsFunctions.ClearGrid(Grid_Artikel)
        End If
        Grid_Artikel.Redraw = False

        ' Tracks the grid row just added, starting at 1 because row 0 is the header; it stays in
        ' step with Rows.Add only if the grid holds nothing but the header.
        Dim iIndex As Integer = 1

        If Not lLagerArtikelQualifikation Is Nothing Then
            For Each objItem In lLagerArtikelQualifikation
                Dim row As C1.Win.C1FlexGrid.Row
                ' Redraw is off while rows are added, so the grid repaints once at the end.
                row = Grid_Artikel.Rows.Add

                ' Zeilenhöhe unabhängig von der Anzahl der Zeilen anpassen
                row.Height = CInt(2.05 * Grid_Artikel.Rows.DefaultSize)

                ' Row height is about twice the default because the article text below spans two
                ' lines.
                Grid_Artikel.SetData(iIndex, "Lagernummer", objItem.LagerNr, False)
                ' Both short texts go into one cell separated by a line break; an empty second
                ' text still leaves the break in place.
                Grid_Artikel.SetData(iIndex, "Artikeltext", objItem.Kurztext1 & vbNewLine & objItem.Kurztext2, False)
                Grid_Artikel.SetData(iIndex, "Einheit", objItem.MengenEH, False)

                iIndex += 1
            Next
        End If
        Grid_Artikel.Redraw = True

        ' Set only after all rows are filled, so the explicit AfterSelChange call below is the one
        ' that loads stock details.
        GridArtikelComplete = True

        '}
        ''''''''''''''''''''''''''''''''''''''''''''

        If Grid_Artikel.Rows.Count = 1 Then
            ' Rows.Count 1 means only the header is left, so no hits; every stock-related label is
            ' hidden as well.
            lbl_AnzSuchtreffer.Visible = False
            lbl_BestandGesamt.Visible = False
            lbl_BestandLagerauswahl.Visible = False
            lbl_Einheit.Visible = False
        Else
            ' The header row is not counted: 4 grid rows give "3 Suchtreffer".
            lbl_AnzSuchtreffer.Text = CStr(Grid_Artikel.Rows.Count - 1) & " Suchtreffer"
            lbl_AnzSuchtreffer.Visible = True
        End If

        If Grid_Artikel.Rows.Count > 1 Then
            ' Called directly because events raised during the rebuild were ignored while
            ' GridArtikelComplete was False; it loads stock for whichever row is now selected.
            Call Grid_Artikel_AfterSelChange(Nothing, Nothing)
        End If

        ' wenn es nur einen Treffer gibt, kann in die Menge-Texteingabe gesprungen werden (Focus kontrollieren, damit man nicht unnötig die Menge neu tippen muss)
        If Grid_Artikel.Rows.Count = 2 Then
            ' Rows.Count 2 is the header plus a single hit, so the user can type the quantity at
            ' once; existing text is selected so it gets overwritten.
            tb_Rechenansatz.Focus()

            If tb_Rechenansatz.Text <> "" Then
                tb_Rechenansatz.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties only the stock-per-location grid; the total and subtotal labels keep their last text
    ''' until the next lookup sets or hides them.
    ''' </summary>
    Private Sub clearDetails()
        ''''''''''''''''''''''''''''
        ' vorhandene Einträge entfernen
        If Grid_OrtBestand.Rows.Count > 1 Then
            clsFunctions.ClearGrid(Grid_OrtBestand)
        End If

    End Sub

    ''' <summary>
    ''' Resets the basket inputs to index 0 or empty and unlocks them. Each change raises its
    ''' handler, which re-runs validateWK. Hiding the basket panel is left to the callers.
    ''' </summary>
    Private Sub clearWarenkorb()
        cb_WKTyp.SelectedIndex = 0
        cb_WKTyp.Enabled = True

        cb_WKLager1.SelectedIndex = 0
        cb_WKLager1.Enabled = True

        cb_WKLager2.SelectedIndex = 0
        cb_WKLager2.Enabled = True

        tb_WKVorgangsNummer.Text = ""
        tb_WKVorgangsNummer.Enabled = True

        ' Removes every booking row from the basket grid.
        Call clsFunctions.ClearGrid(grid_WKBuchungen)

    End Sub

#End Region

#Region "Lagerorte und LagerAuswahl/Bestände"

    ''' <summary>
    ''' Depth-first walk that appends, under the key iLOIDHauptlager, every location whose Besitzer
    ''' is iLOID, then descends into it. For example, with main warehouse 10, location 11 owned by
    ''' 10 and location 12 owned by 11, the list becomes 10, 11, 12. The dictionary entry for
    ''' iLOIDHauptlager must already exist, and lLagerOrte must be set.
    ''' </summary>
    Private Sub addLagerortEinschränkung(iLOID As Integer, iLOIDHauptlager As Integer)
        For Each oLO As de.velvoro.mob.cls_Lagerorte In lLagerOrte
            If oLO.Besitzer = iLOID Then
                _lLagerOrteHauptlagerUnterorte(iLOIDHauptlager).Add(oLO.ID)
                ' The top-level ID is passed down unchanged so that descendants at any depth land
                ' in the same list.
                addLagerortEinschränkung(oLO.ID, iLOIDHauptlager)
            End If
        Next
    End Sub


#End Region

#Region "Suche und Übernahme / Warenkorb (Lagerdetails , -Aktion und -Korb)"

    Private Sub but_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Schliessen.Click
        ' Closing here raises FormClosing, which disposes the helper form and saves the layout.
        Me.Close()

    End Sub

    Private Sub but_Suche_Click(sender As Object, e As EventArgs) Handles but_Suche.Click
        ' An empty search term is rejected before any web call; text made only of spaces still
        ' goes to the service.
        If tb_Suche.Text = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein", "Fehlende Angabe", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The state object is passed into the service call, preset to success.
        Dim objState As New MobStateInfo
        objState.state = True

        Try
            ' Nothing means the search has no location filter.
            Dim iLagerortIDs As Integer() = Nothing

            ' A selection starting with "*" stands for all warehouses and keeps the filter off;
            ' SelectedItem must not be Nothing here.
            If cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                iLagerortIDs = Nothing
            Else
                ' Hauptlager-Unterorte ermitteln (oder erstellen)
                Dim oHauptlager As de.velvoro.mob.cls_Lagerorte = Nothing
                ' Looks up the top-level location whose name equals the combo text exactly; the
                ' first match wins.
                If Not _lLagerOrteHauptläger Is Nothing Then
                    For Each oLO As de.velvoro.mob.cls_Lagerorte In _lLagerOrteHauptläger
                        If oLO.Lagername = cb_LagerauswahlSuche.SelectedItem.ToString Then
                            oHauptlager = oLO
                            Exit For
                        End If
                    Next
                End If


                ' When no top-level location has that name, iLagerortIDs stays Nothing and the
                ' search runs without a filter.
                If Not oHauptlager Is Nothing Then
                    ' prüfen, ob die Unterorte schon existieren
                    If _lLagerOrteHauptlagerUnterorte Is Nothing Then _lLagerOrteHauptlagerUnterorte = New Generic.Dictionary(Of Integer, Generic.List(Of Integer))
                    If _lLagerOrteHauptlagerUnterorte.ContainsKey(oHauptlager.ID) Then
                        ' A cached list is reused, so locations added to lLagerOrte later are not
                        ' picked up for this warehouse.
                        iLagerortIDs = _lLagerOrteHauptlagerUnterorte(oHauptlager.ID).ToArray
                    Else
                        ' Unterorte erstellen und an Ladeergebnis-Funktion weiterreichen
                        _lLagerOrteHauptlagerUnterorte.Add(oHauptlager.ID, New Generic.List(Of Integer))
                        _lLagerOrteHauptlagerUnterorte(oHauptlager.ID).Add(oHauptlager.ID)
                        addLagerortEinschränkung(oHauptlager.ID, oHauptlager.ID)
                        iLagerortIDs = _lLagerOrteHauptlagerUnterorte(oHauptlager.ID).ToArray
                    End If
                End If
            End If


            ' Sends the search text and the optional ID filter to the service. On success the
            ' previous result is replaced and the grid is rebuilt. If the call throws, the old
            ' result and the old grid stay as they were.
            lLagerArtikelQualifikation = objConnector.objService.GetLagerartikelByTextsuche(objConnector.objAuth, objState, tb_Suche.Text, 99, iLagerortIDs)
            aktualisiereGrid()

        Catch ex As Exception
            MessageBox.Show("Fehler beim Online-Zugriff auf die Lagerdaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the selected article with the typed quantity as a new basket row and opens the basket
    ''' the first time. It needs a parsable quantity and a selected article row with a non-empty
    ''' number.
    ''' </summary>
    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        Dim dMenge As Decimal = 0
        ' Decimal.TryParse uses the current culture, so whether "2,5" or "2.5" is accepted depends
        ' on the system settings; an expression such as "2*3" is rejected.
        If Not Decimal.TryParse(tb_Rechenansatz.Text, dMenge) Then
            MessageBox.Show("Die eingegebene Menge ist nicht korrekt bzw. nicht als Zahl zu interpretieren", "Menge nicht korrekt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim sBuchungsnummer As String = ""
        Dim sBuchungsText As String = ""

        ' RowSel 0 is the header row and -1 means nothing is selected; both count as no article.
        If Grid_Artikel.RowSel <= 0 Then
            MessageBox.Show("Es wurde kein Lagerartikel ausgewählt.", "Lagerartikel nicht korrekt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' GetData returns Object, and the assignment converts it to String implicitly.
            sBuchungsnummer = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Lagernummer")
            sBuchungsText = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Artikeltext")

            If sBuchungsnummer = "" Then
                MessageBox.Show("Es wurde kein Lagerartikel ausgewählt.", "Lagerartikel nicht korrekt", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' Warenkorb anzeigen und mit Defaultwert füllen (nur beim ersten Mal !)
        If Not pan_Warenkorb.Visible Then
            ' Only the first add opens the panel. The warehouse then defaults to the search filter
            ' unless that filter is "*". Setting SelectedItem raises
            ' cb_WKLager1_SelectedIndexChanged and so runs validateWK.
            pan_Warenkorb.Visible = True
            If Not cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                cb_WKLager1.SelectedItem = cb_LagerauswahlSuche.SelectedItem.ToString
            End If
            but_WKVerwerfen.Enabled = True
        End If

        grid_WKBuchungen.Redraw = False

        ' Korb-Grid füllen (als Liste von Buchungsmengen)
        Dim objRow As C1.Win.C1FlexGrid.Row
        ' Each press adds a new row, so taking the same article twice gives two separate rows
        ' instead of a summed quantity.
        objRow = grid_WKBuchungen.Rows.Add

        ' neue Zeile initialisieren
        objRow.Height = CInt(2 * grid_WKBuchungen.Rows.DefaultSize)
        ' The new row is the last one, since Rows.Add appends.
        Dim irow As Integer = grid_WKBuchungen.Rows.Count - 1
        ' The quantity is stored as a Decimal; but_WKSenden_Click reads it back through ToString
        ' and Decimal.Parse.
        grid_WKBuchungen.SetData(irow, "Menge", dMenge, False)
        ' Display text only: unit, article number, a line break and the article text, e.g. unit
        ' "Stk" and number "4711" give "Stk 4711" on the first line.
        grid_WKBuchungen.SetData(irow, "Lagernummer", lbl_Einheit.Text & " " & sBuchungsnummer & vbNewLine & sBuchungsText, False)
        ' The bare article number is kept in its own column because the display column also holds
        ' the unit and the text; sending reads only this column.
        grid_WKBuchungen.SetData(irow, "LagernummerOnly", sBuchungsnummer, False)


        grid_WKBuchungen.Redraw = True

        ' neu angefügte Zeile selektieren (dadurch wird dann auch gleich der Korb validiert)
        Try
            ' Selecting the row raises grid_WKBuchungen_AfterSelChange, which runs validateWK; any
            ' exception from Select or ShowCell is swallowed, so the row stays added anyway.
            grid_WKBuchungen.Select(irow, 0)
            grid_WKBuchungen.ShowCell(irow, 0)

        Catch
        End Try

        ' A basket row now exists, so deleting becomes possible.
        but_ZeileLöschen.Enabled = True

    End Sub

    Private Sub but_ZeileLöschen_Click(sender As Object, e As EventArgs) Handles but_ZeileLöschen.Click
        ' The header row (0) or no selection (-1) cannot be removed.
        If grid_WKBuchungen.RowSel <= 0 Then Exit Sub

        grid_WKBuchungen.Rows.Remove(grid_WKBuchungen.Rows(grid_WKBuchungen.RowSel))

        ' Only the header row is left, so the delete button is switched off until the next add.
        If grid_WKBuchungen.Rows.Count <= 1 Then
            but_ZeileLöschen.Enabled = False
        End If

    End Sub

    Private Sub but_WKVerwerfen_Click(sender As Object, e As EventArgs) Handles but_WKVerwerfen.Click
        ' No is the default button, and only Yes resets the basket, hides the panel and disables
        ' this button; con_WKNeu_CommandClick relies on that button state to detect a refusal.
        If MessageBox.Show("Wollen Sie den aktuellen Warenkorb wirklich verwerfen ?", "Warenkorb verwerfen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Call clearWarenkorb()
            pan_Warenkorb.Visible = False
            but_WKVerwerfen.Enabled = False
        End If
    End Sub

    Private Sub llbl_WKVorgangAusMA_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_WKVorgangAusMA.LinkClicked

        ' Opens the order selection as a modal dialog, passing -1 and an empty string as its
        ' arguments, and afterwards reads its public result fields.
        Dim fAuftragsAuswahl As New frmAuftragsauswahl(objSettings, objConnector, -1, "")
        fAuftragsAuswahl.ShowDialog()


        If fAuftragsAuswahl.myAuftragWurdeÜbernommen Then
            If Not fAuftragsAuswahl.myObjAuftrag Is Nothing Then
                ' Setting the text raises tb_WKVorgangsNummer_TextChanged and so re-runs
                ' validateWK.
                tb_WKVorgangsNummer.Text = fAuftragsAuswahl.myObjAuftrag.VorgangsNr
                ' An empty number means the chosen order has no Vorgang; the field is left empty,
                ' which keeps types 1 and 2 invalid in validateWK.
                If tb_WKVorgangsNummer.Text = "" Then
                    MessageBox.Show("Der ausgewählte Montageauftrag ist (noch) keinem Vorgang zugeordnet. Daher kann er nicht für die Vorgangs-Auswahl verwendet werden. Bitte wählen Sie ggf. einen anderen Auftrag oder tragen Sie manuell die Vorgangsnummer ein.", "Montageauftrag ohne Vorgang", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

        ' The order reference is cleared and the dialog disposed on every path, including when
        ' nothing was taken.
        fAuftragsAuswahl.myObjAuftrag = Nothing
        fAuftragsAuswahl.Dispose()
        fAuftragsAuswahl = Nothing
    End Sub

#End Region

#Region "Tablet-Eingabehilfe"

    ''' <summary>
    ''' Toggles the helper form: it is created when none exists, created again when the old one is
    ''' no longer visible (after Close the field still holds that closed instance), and closed when
    ''' it is showing.
    ''' </summary>
    Private Sub but_Eingabehilfe_Click(sender As Object, e As EventArgs) Handles but_Eingabehilfe.Click
        If oEingabehilfe Is Nothing Then
            oEingabehilfe = New frmAufmassTabletEingabehilfe()
            oEingabehilfeSetSettings(oEingabehilfe)

            oEingabehilfe.Show()
        Else
            If Not oEingabehilfe.Visible Then
                oEingabehilfe = New frmAufmassTabletEingabehilfe()
                oEingabehilfeSetSettings(oEingabehilfe)

                oEingabehilfe.Show()

                ' Moves focus to the quantity box and selects its text so the helper's keys
                ' replace the old quantity.
                tb_Rechenansatz.Focus()
                tb_Rechenansatz.SelectAll()
            Else
                oEingabehilfe.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the helper's operator and annotation buttons and keeps only the digit keys plus the
    ''' Plus button, which is shown with the caption "Su.".
    ''' </summary>
    Private Sub oEingabehilfeSetSettings(ByRef myEingabehilfe As frmAufmassTabletEingabehilfe)
        myEingabehilfe.but_ZuAb1.Visible = False
        myEingabehilfe.but_ZuAuf1.Visible = False
        myEingabehilfe.but_ZuAufA.Visible = False
        myEingabehilfe.lbl_Zusatz.Visible = False
        myEingabehilfe.but_ErlLinks1.Visible = False
        myEingabehilfe.but_ErlLinksA.Visible = False
        myEingabehilfe.but_ErlRechts1.Visible = False
        myEingabehilfe.lbl_Erlaeuterung.Visible = False
        myEingabehilfe.but_Geteilt.Visible = False
        myEingabehilfe.but_KlAuf.Visible = False
        myEingabehilfe.but_KlZu.Visible = False
        myEingabehilfe.but_Mal.Visible = False
        myEingabehilfe.but_Minus.Visible = False
        myEingabehilfe.but_Plus.Visible = True
        myEingabehilfe.but_Plus.Text = "Su."
    End Sub

    ''' <summary>
    ''' Turns helper keys into text in the quantity box. Each character case first deletes the
    ''' current selection and then appends at the end of the text, not at the caret. For example,
    ''' "12,5" fully selected plus key D3 gives "3". Every Text change raises
    ''' tb_Rechenansatz_TextChanged, which decides whether Übernahme is enabled.
    ''' </summary>
    Private Sub TabletEingabehilfe_KeyPressed(e As Keys) Handles oEingabehilfe.butClicked
        Select Case e
            Case Keys.D0
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "0"
            Case Keys.D1
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "1"
            Case Keys.D2
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "2"
            Case Keys.D3
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "3"
            Case Keys.D4
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "4"
            Case Keys.D5
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "5"
            Case Keys.D6
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "6"
            Case Keys.D7
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "7"
            Case Keys.D8
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "8"
            Case Keys.D9
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "9"
            ' Separator and Decimal both insert a comma, so the helper always writes the comma as
            ' decimal mark no matter what the culture is.
            Case Keys.Separator
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += ","
            Case Keys.Subtract
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "-"
            Case Keys.Multiply
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "*"
            Case Keys.Divide
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "/"
            Case Keys.Decimal
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += ","
            Case Keys.OemOpenBrackets
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += "("
            Case Keys.OemCloseBrackets
                If tb_Rechenansatz.SelectedText.Length > 0 Then
                    tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                End If
                tb_Rechenansatz.Text += ")"
            ' Delete works as backspace here: with no selection the last character goes, e.g.
            ' "125" becomes "12"; with a selection only the selected part goes; text of one
            ' character or less becomes empty.
            Case Keys.Delete
                'Backspace
                If tb_Rechenansatz.Text.Length > 1 Then
                    If tb_Rechenansatz.SelectionLength = 0 Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Substring(0, tb_Rechenansatz.Text.Length - 1)
                    Else
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                Else
                    tb_Rechenansatz.Text = ""
                End If
            ' Any other key, such as Enter, the arrows, Escape or Add, is sent on as a synthesized
            ' KeyDown with a Nothing sender, so it adds to the basket, moves the article selection
            ' or returns to the search box.
            Case Else
                ' alles andere per TextBox-KeyDown-Eventhandler behandeln
                Call tb_Rechenansatz_KeyDown(Nothing, New KeyEventArgs(e))
        End Select
    End Sub

#End Region

#Region "Client: Öffnen, Ausführen, Versenden"

    ''' <summary>
    ''' Builds booking records from the basket, serializes them, wraps them in a buffer and sends
    ''' them after the user confirms. Only after success can the user choose whether the basket is
    ''' reset.
    ''' </summary>
    Private Sub but_WKSenden_Click(sender As Object, e As EventArgs) Handles but_WKSenden.Click
        ' Requires only level 1 of the booking right; the finer per-type rights have already been
        ' applied by validateWK, which enables this button.
        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerBuchung) < 1 Then
            MessageBox.Show("Sie haben derzeit leider nicht das erforderliche Recht um Lager-Buchungen abzusenden. Hierzu wäre mindestens das ONLINE-Recht: 'Aufruf des Lager-Client: Lesen' nötig.", "Fehlendes Recht", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Buchungen bauen
        Dim objBuchungen As New Buchungen
        ' Issue (1) and return (2) share one record type bound to a Vorgang; each basket row gives
        ' one record, and type 0 never reaches here because validateWK keeps sending disabled.
        If cb_WKTyp.SelectedIndex = 1 Or cb_WKTyp.SelectedIndex = 2 Then
            Dim lBuchungen As New List(Of BuchungHauptlagerAufVorgangType)
            ' Starts at 1 to skip the header row.
            For irow As Integer = 1 To grid_WKBuchungen.Rows.Count - 1
                Dim objBuchung As New BuchungHauptlagerAufVorgangType
                ' The document number is always sent empty.
                objBuchung.BelegNr = ""
                objBuchung.BenutzerKuerzel = objSettings.ALVEDORUserID
                objBuchung.Lager = cb_WKLager1.SelectedItem.ToString
                objBuchung.VorgangsNr = tb_WKVorgangsNummer.Text

                Dim sBuchungsnummer As String = ""
                ' Reads the bare article number from the hidden column; a missing cell gives an
                ' empty number.
                If Not grid_WKBuchungen.GetData(irow, "LagernummerOnly") Is Nothing Then sBuchungsnummer = grid_WKBuchungen.GetData(irow, "LagernummerOnly").ToString
                objBuchung.BuchungsNr = sBuchungsnummer

                Dim dMenge As Decimal = 0
                ' Round-trips the stored Decimal through its current-culture string, so a cell
                ' without a value becomes 0.
                If Not grid_WKBuchungen.GetData(irow, "Menge") Is Nothing Then dMenge = Decimal.Parse(grid_WKBuchungen.GetData(irow, "Menge").ToString)
                ' A return books the negated quantity: a basket row of 5 becomes -5, while an
                ' issue keeps 5.
                If cb_WKTyp.SelectedIndex = 1 Then
                    objBuchung.Buchungsmenge = dMenge
                ElseIf cb_WKTyp.SelectedIndex = 2 Then
                    objBuchung.Buchungsmenge = -dMenge
                End If

                lBuchungen.Add(objBuchung)
            Next

            objBuchungen.Items = lBuchungen.ToArray
        ElseIf cb_WKTyp.SelectedIndex = 3 Then
            ' A transfer moves each quantity unchanged from the first to the second warehouse;
            ' validateWK has already made sure the two differ.
            Dim lBuchungen As New List(Of UmBuchungHauptlagerNebenlagerType)
            For irow As Integer = 1 To grid_WKBuchungen.Rows.Count - 1
                Dim objBuchung As New UmBuchungHauptlagerNebenlagerType
                objBuchung.BenutzerKuerzel = objSettings.ALVEDORUserID
                objBuchung.VonLager = cb_WKLager1.SelectedItem.ToString
                objBuchung.AufLager = cb_WKLager2.SelectedItem.ToString

                Dim sBuchungsnummer As String = ""
                If Not grid_WKBuchungen.GetData(irow, "LagernummerOnly") Is Nothing Then sBuchungsnummer = grid_WKBuchungen.GetData(irow, "LagernummerOnly").ToString
                objBuchung.BuchungsNr = sBuchungsnummer

                Dim dMenge As Decimal = 0
                If Not grid_WKBuchungen.GetData(irow, "Menge") Is Nothing Then dMenge = Decimal.Parse(grid_WKBuchungen.GetData(irow, "Menge").ToString)
                objBuchung.Buchungsmenge = dMenge

                lBuchungen.Add(objBuchung)
            Next

            objBuchungen.Items = lBuchungen.ToArray
        ElseIf cb_WKTyp.SelectedIndex = 4 Then
            ' An inventory record carries only the first warehouse and the counted quantity.
            Dim lBuchungen As New List(Of InventurType)
            For irow As Integer = 1 To grid_WKBuchungen.Rows.Count - 1
                Dim objBuchung As New InventurType
                objBuchung.BenutzerKuerzel = objSettings.ALVEDORUserID
                objBuchung.Lager = cb_WKLager1.SelectedItem.ToString

                Dim sBuchungsnummer As String = ""
                If Not grid_WKBuchungen.GetData(irow, "LagernummerOnly") Is Nothing Then sBuchungsnummer = grid_WKBuchungen.GetData(irow, "LagernummerOnly").ToString
                objBuchung.BuchungsNr = sBuchungsnummer

                Dim dMenge As Decimal = 0
                If Not grid_WKBuchungen.GetData(irow, "Menge") Is Nothing Then dMenge = Decimal.Parse(grid_WKBuchungen.GetData(irow, "Menge").ToString)
                objBuchung.Buchungsmenge = dMenge

                lBuchungen.Add(objBuchung)
            Next

            objBuchungen.Items = lBuchungen.ToArray
        End If

        ' schließlich für den Warenkorbtransport serialisieren
        Dim myBuchungenXML As String = ""
        Try
            ' The serializer is built for the runtime type of the container, so the element names
            ' come from that class and its item types.
            Dim serializer As New Xml.Serialization.XmlSerializer(objBuchungen.GetType)

            Dim stream1 As New IO.MemoryStream
            ' Writes into an in-memory stream, whose position is at the end once the write has
            ' finished.
            serializer.Serialize(stream1, objBuchungen)
            Dim sr As New IO.StreamReader(stream1, System.Text.Encoding.UTF8)
            ' Rewinds before reading; without this ReadToEnd would start at the end and return an
            ' empty string.
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            myBuchungenXML = sr.ReadToEnd
            ' Replaces the exact declaration without encoding with one naming ISO-8859-1; a
            ' declaration written in any other form is left as it is.
            myBuchungenXML = myBuchungenXML.Replace("<?xml version=""1.0""?>", "<?xml version=""1.0"" encoding=""ISO-8859-1""?>")

        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
            Exit Sub
        End Try

        ' noch die beiden NS-Überreste entfernen
        myBuchungenXML = myBuchungenXML.Replace(" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns=""http://www.alvedor-info.de""", "")
        ' Together with the Replace above, strips the schema-instance, schema and default
        ' namespace attributes from the root and the empty default namespace from nested elements,
        ' so the XML carries plain element names; each Replace only removes its exact attribute
        ' text.
        myBuchungenXML = myBuchungenXML.Replace(" xmlns=""""", "")


        ' Puffer bauen
        Dim objBuchungspuffer As New cls_BuchungsAutomatXML
        ' The buffer records creation time, creator, origin code 1 and the prepared XML.
        objBuchungspuffer.BAErstelltAm = DateTime.Now
        objBuchungspuffer.BAErstelltVon = objSettings.ALVEDORUserID
        objBuchungspuffer.BAHerkunft = 1
        objBuchungspuffer.BAXML = myBuchungenXML


        ' Confirmation comes after the XML has been built; Cancel leaves without any web call and
        ' keeps the basket unchanged.
        If MessageBox.Show("Der Warenkorb wird nun an das Hauptsystem übertragen und dort vom Buchungsautomaten verarbeitet. Wollen Sie den Warenkorb nun versenden ?", "Warenkorb versenden", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' The service reports success or failure through this state object rather than only
        ' through exceptions; a thrown exception gives a message and keeps the basket.
        Dim objState As New MobStateInfo
        objState.state = True

        Try
            objConnector.objService.ReturnBuchungsautomatXML(objConnector.objAuth, objState, objBuchungspuffer)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Online-Zugriff: " & ex.Message)
            Exit Sub
        End Try

        ' On success the ID read from the buffer object is shown. OK resets the basket, while
        ' Cancel keeps it so the user can reuse it.
        If objState.state Then
            If MessageBox.Show("Der Versand des Warenkorbes für die '" & cb_WKTyp.SelectedItem.ToString & "' war erfolgreich." _
                                & vbNewLine & "Er wurde mit der ID '" & objBuchungspuffer.ID.ToString & "' im Hauptsystem für die Weiterverarbeitung platziert." & vbNewLine _
                                & vbNewLine & "Die Erfassung wird nun zurückgesetzt. (wenn nicht gewünscht, 'abbrechen' klicken)",
                               "Versand erfolgreich", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                ' aktuellen Warenkorb  verwerfen
                Call clearWarenkorb()
                pan_Warenkorb.Visible = False
                but_WKVerwerfen.Enabled = False
            End If
        Else
            ' On failure the service message is shown and the basket stays as it is.
            MessageBox.Show("Der Versand des Warenkorbes war nicht erfolgreich." & vbNewLine & vbNewLine & "Systemmeldung: " & objState.Message, "Versand nicht erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Starts a new basket of the type chosen in the menu. If a discardable basket is open, the
    ''' user is first asked to drop it, and a refusal cancels the command. The type combo is then
    ''' locked to that type.
    ''' </summary>
    Private Sub con_WKNeu_CommandClick(ByVal sender As System.Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles con_WKNeu.CommandClick
        ' Neue Warenkorb: Menüfunktion aufrufen
        If pan_Warenkorb.Visible Then
            If but_WKVerwerfen.Enabled Then
                ' but_WKVerwerfen_Click disables the button only when Yes is chosen, so if it is
                ' still enabled afterwards the user kept the basket and the command stops.
                Call but_WKVerwerfen_Click(Nothing, Nothing)
                If but_WKVerwerfen.Enabled Then
                    Exit Sub
                End If
            End If
        End If

        ' Warenkorb initialisieren
        Select Case e.Command.Key
            Case "MaterialAusgabe"
                ' Neue Buchung: Ausgabe
                ' Warenkorb anzeigen und mit Defaultwert füllen (nur beim ersten Mal !)
                If Not pan_Warenkorb.Visible Then
                    pan_Warenkorb.Visible = True
                    ' Setting the type raises cb_WKTyp_SelectedIndexChanged, which shows or hides
                    ' the second warehouse and the Vorgang group. Locking the combo keeps the
                    ' basket on the type chosen from the menu.
                    cb_WKTyp.SelectedIndex = 1
                    cb_WKTyp.Enabled = False
                    ' The first warehouse defaults to the current search filter unless the filter
                    ' is the "*" entry.
                    If Not cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                        cb_WKLager1.SelectedItem = cb_LagerauswahlSuche.SelectedItem.ToString
                    End If
                    but_WKVerwerfen.Enabled = True
                End If
            Case "MaterialRuecknahme"
                ' Neue Buchung: Rücknahme
                ' Warenkorb anzeigen und mit Defaultwert füllen (nur beim ersten Mal !)
                If Not pan_Warenkorb.Visible Then
                    pan_Warenkorb.Visible = True
                    ' Type 2 is return; the rest matches the issue case, and the whole block is
                    ' skipped while the panel is still visible.
                    cb_WKTyp.SelectedIndex = 2
                    cb_WKTyp.Enabled = False
                    If Not cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                        cb_WKLager1.SelectedItem = cb_LagerauswahlSuche.SelectedItem.ToString
                    End If
                    but_WKVerwerfen.Enabled = True
                End If
            Case "LagerUmbuchung"
                ' Neue Buchung: Umbuchung
                ' Warenkorb anzeigen und mit Defaultwert füllen (nur beim ersten Mal !)
                If Not pan_Warenkorb.Visible Then
                    pan_Warenkorb.Visible = True
                    ' Type 3 is transfer, which makes the second warehouse visible through the
                    ' type-change handler.
                    cb_WKTyp.SelectedIndex = 3
                    cb_WKTyp.Enabled = False
                    If Not cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                        cb_WKLager1.SelectedItem = cb_LagerauswahlSuche.SelectedItem.ToString
                    End If
                    but_WKVerwerfen.Enabled = True
                End If
            Case "InventurBuchung"
                ' Neue Buchung: Inventur
                ' Warenkorb anzeigen und mit Defaultwert füllen (nur beim ersten Mal !)
                If Not pan_Warenkorb.Visible Then
                    pan_Warenkorb.Visible = True
                    ' Type 4 is inventory, which hides both the second warehouse and the Vorgang
                    ' group.
                    cb_WKTyp.SelectedIndex = 4
                    cb_WKTyp.Enabled = False
                    If Not cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then
                        cb_WKLager1.SelectedItem = cb_LagerauswahlSuche.SelectedItem.ToString
                    End If
                    but_WKVerwerfen.Enabled = True
                End If
        End Select
    End Sub

#End Region

#Region "Int: Kopplung der 3 Bereiche untereinander und mit Standard-Eingabehilfe"

    ''' <summary>
    ''' Enter starts the search. Up, PageUp and PageDown move the article selection while focus
    ''' stays in the search box, and Down moves it and then puts focus into the grid.
    ''' </summary>
    Private Sub tb_Suche_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Suche.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Call but_Suche_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Up Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                If Grid_Artikel.RowSel > 1 Then
                    If Not Grid_Artikel.Rows.Count < Grid_Artikel.RowSel - 1 Then

                        ' Each Select raises Grid_Artikel_AfterSelChange, so every arrow step
                        ' triggers a fresh stock lookup for the new row.
                        Grid_Artikel.Select(Grid_Artikel.RowSel - 1, 0)
                        Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.Down Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                If Grid_Artikel.RowSel >= 1 Then
                    If Grid_Artikel.Rows.Count > Grid_Artikel.RowSel + 1 Then

                        Grid_Artikel.Select(Grid_Artikel.RowSel + 1, 0)
                        Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)
                    End If
                End If
            End If
            ' Focus moves to the grid even when the selection was already on the last row.
            Grid_Artikel.Focus()
        ElseIf e.KeyCode = Keys.PageUp Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                ' PageUp jumps to the first data row and PageDown to the last, e.g. 6 grid rows
                ' give row 5.
                Dim irow As Integer = 1
                If Not Grid_Artikel.Rows.Count < irow Then

                    Grid_Artikel.Select(irow, 0)
                    Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)
                End If
            End If
        ElseIf e.KeyCode = Keys.PageDown Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                Dim irow As Integer = Grid_Artikel.Rows.Count - 1
                If Not Grid_Artikel.Rows.Count < irow Then

                    Grid_Artikel.Select(irow, 0)
                    Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On each selection change, once the grid is complete, shows the unit and asks the service for
    ''' the article's stock per location. It fills the stock grid and computes a total plus a
    ''' subtotal for the selected search warehouse. The header row or no selection hides the actions
    ''' and clears the stock grid.
    ''' </summary>
    Private Sub Grid_Artikel_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Artikel.AfterSelChange
        ' Ignored while aktualisiereGrid is still refilling the grid.
        If GridArtikelComplete Then
            If Grid_Artikel.RowSel > 0 Then
                Dim sEinheit As String = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Einheit")
                lbl_Einheit.Text = sEinheit
                lbl_Einheit.Visible = True

                Dim sLagernummer As String = Grid_Artikel.GetData(Grid_Artikel.RowSel, "Lagernummer")
                If sLagernummer <> "" Then
                    Dim objState As New MobStateInfo
                    objState.state = True

                    Dim lLagernummern As New List(Of String)
                    ' The article number is sent with the fixed prefix as written here, inside a
                    ' single-element array; only the first returned entry is used.
                    lLagernummern.Add("@@@@" & sLagernummer)
                    Dim oA() As MOBLagerbestandsinfo = Nothing
                    Try
                        ' When the call throws, a message is shown, oA stays Nothing and only the
                        ' grid clearing and showing of the actions tab below still happen.
                        oA = objConnector.objService.GetLagerbestandinformationen(objConnector.objAuth, objState, lLagernummern.ToArray)
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Online-Zugriff auf die Lagerdaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                    ' mögliche Suchfelder löschen
                    Call clearDetails()

                    ' die Details-Tabs mit dem Ergebnis zeigen (falls vorhanden)
                    If Not oA Is Nothing Then
                        If oA.Length > 0 Then
                            If Not oA(0).LagerArtikelBeständeItems Is Nothing Then
                                Grid_OrtBestand.Redraw = False
                                Dim dGesamtBestand As Decimal = 0
                                Dim dGesamtBestandAktuellesLager As Decimal = 0
                                Dim bSumAktuellerLagerfilter As Boolean = True
                                ' Wrapping the name in backslashes means only paths under that
                                ' exact warehouse count. For example, with "Nord" selected a path
                                ' "\NORD\Regal 3" counts (the match ignores case), while
                                ' "\Nordost\Regal 1" does not.
                                Dim sKollisionsvermeidung As String = "\" & cb_LagerauswahlSuche.SelectedItem.ToString & "\"
                                ' With the "*" entry there is no single warehouse, so no subtotal
                                ' is computed and its label is hidden.
                                If cb_LagerauswahlSuche.SelectedItem.ToString.StartsWith("*") Then bSumAktuellerLagerfilter = False
                                Dim iIndex As Integer = 1
                                For Each objItem In oA(0).LagerArtikelBeständeItems
                                    Dim row As C1.Win.C1FlexGrid.Row
                                    ' Rows are added after clearDetails, so iIndex 1 matches the
                                    ' first new row.
                                    row = Grid_OrtBestand.Rows.Add

                                    ' Zeilenhöhe unabhängig von der Anzahl der Zeilen anpassen
                                    row.Height = CInt(1.2 * Grid_OrtBestand.Rows.DefaultSize)

                                    ' Unknown IDs show as their number; sOrt stays empty only if
                                    ' the dictionary was never created.
                                    Dim sOrt As String = ""
                                    If Not lLagerOrteDic Is Nothing Then
                                        If lLagerOrteDic.ContainsKey(objItem.LagerortID) Then
                                            sOrt = lLagerOrteDic(objItem.LagerortID)
                                        Else
                                            sOrt = objItem.LagerortID.ToString
                                        End If
                                    End If

                                    Grid_OrtBestand.SetData(iIndex, "Lagerort", sOrt, False)
                                    Grid_OrtBestand.SetData(iIndex, "Bestand", objItem.LagerBestand, False)

                                    ' The total sums every returned location, whatever filter is
                                    ' selected.
                                    dGesamtBestand += objItem.LagerBestand
                                    If bSumAktuellerLagerfilter Then
                                        If sOrt.ToUpper.StartsWith(sKollisionsvermeidung.ToUpper) Then
                                            dGesamtBestandAktuellesLager += objItem.LagerBestand
                                        End If
                                    End If
                                    ' Every stock row repeats the unit shown for the selected
                                    ' article.
                                    Grid_OrtBestand.SetData(iIndex, "Einheit", lbl_Einheit.Text, False)

                                    iIndex += 1
                                Next
                                Grid_OrtBestand.Redraw = True

                                ' BestandLabels setzen
                                lbl_BestandGesamt.Text = "Lagerbestand gesamt: " & dGesamtBestand.ToString
                                lbl_BestandGesamt.Visible = True
                                If bSumAktuellerLagerfilter Then
                                    lbl_BestandLagerauswahl.Text = "nur " & cb_LagerauswahlSuche.SelectedItem.ToString & ": " & dGesamtBestandAktuellesLager.ToString
                                    lbl_BestandLagerauswahl.Visible = True
                                Else
                                    lbl_BestandLagerauswahl.Visible = False
                                End If
                            End If
                        End If
                    End If

                    ' The actions tab is shown for any article with a non-empty number, even if
                    ' the stock lookup failed or returned nothing.
                    Tab_Aktionen.Visible = True
                End If

            Else
                ' RowSel 0 or -1 means the header or nothing is selected.
                Tab_Aktionen.Visible = False

                ' mögliche Suchfelder löschen
                Call clearDetails()
            End If
        End If
    End Sub

    Private Sub Grid_Artikel_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_Artikel.KeyDown
        ' Enter in the article grid only moves to the quantity box and selects its text; it does
        ' not start a new search.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' wenn im Menge-Feld: Keine Onlinesuche auslösen!
            If tb_Rechenansatz.Visible Then
                tb_Rechenansatz.Focus()

                If tb_Rechenansatz.Text <> "" Then
                    tb_Rechenansatz.SelectAll()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Übernahme is enabled only when the whole text parses as a Decimal in the current culture,
    ''' e.g. "12,5" under a comma culture; an empty text or "2*3" keeps it disabled.
    ''' </summary>
    Private Sub tb_Rechenansatz_TextChanged(sender As Object, e As EventArgs) Handles tb_Rechenansatz.TextChanged
        Dim dMenge As Decimal = 0
        If Not Decimal.TryParse(tb_Rechenansatz.Text, dMenge) Then
            ' Rechenansatz ist gar keine Menge: Übernahme-Button deaktivieren
            but_Übernahme.Enabled = False
        Else
            but_Übernahme.Enabled = True
        End If
    End Sub

    Private Sub tb_Rechenansatz_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Rechenansatz.KeyDown
        ' Enter adds to the basket only when the text has content besides spaces and Übernahme is
        ' enabled; focus then returns here with the text selected so the next quantity overwrites
        ' it.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.[Return] Then
            If tb_Rechenansatz.Text.Replace(" ", "").Length > 0 Then
                If but_Übernahme.Enabled Then
                    Call but_Übernahme_Click(Nothing, Nothing)
                    tb_Rechenansatz.Focus()
                    tb_Rechenansatz.SelectAll()
                End If
            End If
        ElseIf e.KeyCode = Keys.Up Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                ' Up moves to the previous article, selecting row 1 at most, and re-selects the
                ' quantity text so it can be retyped.
                If Grid_Artikel.RowSel > 1 Then
                    If Not Grid_Artikel.Rows.Count < Grid_Artikel.RowSel - 1 Then

                        Grid_Artikel.Select(Grid_Artikel.RowSel - 1, 0)
                        Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)

                        If tb_Rechenansatz.Text <> "" Then
                            tb_Rechenansatz.SelectAll()
                        End If
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.Down Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                If Grid_Artikel.RowSel >= 1 Then
                    If Grid_Artikel.Rows.Count > Grid_Artikel.RowSel + 1 Then

                        Grid_Artikel.Select(Grid_Artikel.RowSel + 1, 0)
                        Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)

                        If tb_Rechenansatz.Text <> "" Then
                            tb_Rechenansatz.SelectAll()
                            ' The key is marked handled only when there is text to select;
                            ' otherwise the text box still processes it.
                            e.Handled = True
                        End If
                    End If
                End If
            End If

        ElseIf e.KeyCode = Keys.PageUp Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                ' PageUp and PageDown jump to the first and last article, like in the search box,
                ' but keep focus here.
                Dim irow As Integer = 1
                If Not Grid_Artikel.Rows.Count < irow Then

                    Grid_Artikel.Select(irow, 0)
                    Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)

                    If tb_Rechenansatz.Text <> "" Then
                        tb_Rechenansatz.SelectAll()
                        e.Handled = True
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.PageDown Then
            ' falls Suchfocus: mit Pfeiltasten Suchtrafferliste ansteuern
            If Grid_Artikel.Rows.Count > 1 Then
                Dim irow As Integer = Grid_Artikel.Rows.Count - 1
                If Not Grid_Artikel.Rows.Count < irow Then

                    Grid_Artikel.Select(irow, 0)
                    Grid_Artikel.ShowCell(Grid_Artikel.RowSel, 0)

                    If tb_Rechenansatz.Text <> "" Then
                        tb_Rechenansatz.SelectAll()
                        e.Handled = True
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Add Then
            ' fokus auf Suchbegriff
            tb_Suche.Focus()
            ' Escape or Add returns to the search box and selects its text so a new term replaces
            ' it.
            If tb_Suche.Text <> "" Then
                tb_Suche.SelectAll()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the second warehouse only for transfer (3) and the Vorgang group only for issue,
    ''' return and index 0, which all fall into the Else branch; each change ends in validateWK.
    ''' </summary>
    Private Sub cb_WKTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_WKTyp.SelectedIndexChanged
        If cb_WKTyp.SelectedIndex = 3 Then
            ' Lagerumbuchung: Zusatz: Lager2
            ' (Validierung des Tabs am Ende der Funktion)
            cb_WKLager2.Visible = True
            cb_WKLager2.Enabled = True
            ' kein Vorgang
            gb_WKVorgang.Enabled = False
            gb_WKVorgang.Visible = False
        ElseIf cb_WKTyp.SelectedIndex = 4 Then
            ' Inventurbuchung:
            ' Zusatz: kein Lager2
            ' (Validierung des Tabs am Ende der Funktion)
            cb_WKLager2.Visible = False
            cb_WKLager2.Enabled = False
            ' kein Vorgang
            gb_WKVorgang.Enabled = False
            gb_WKVorgang.Visible = False
        Else
            ' Ausgabe und Rücknahme: kein Zusatz: Lager2
            ' (Validierung des Tabs am Ende der Funktion)
            cb_WKLager2.Visible = False
            cb_WKLager2.Enabled = False
            ' Vorgang
            gb_WKVorgang.Enabled = True
            gb_WKVorgang.Visible = True
        End If


        ' Korb erst nach Ausfüllen aller Felder zulassen
        Call validateWK()
    End Sub

    ''' <summary>
    ''' Every basket input change, including row selection, re-runs validateWK so the send button
    ''' always matches the current state.
    ''' </summary>
    Private Sub cb_WKLager1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_WKLager1.SelectedIndexChanged
        ' Korb erst nach Ausfüllen aller Felder zulassen
        Call validateWK()
    End Sub

    Private Sub cb_WKLager2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_WKLager2.SelectedIndexChanged
        ' Korb erst nach Ausfüllen aller Felder zulassen
        Call validateWK()
    End Sub

    Private Sub tb_WKVorgangsNummer_TextChanged(sender As Object, e As EventArgs) Handles tb_WKVorgangsNummer.TextChanged
        ' Korb erst nach Ausfüllen aller Felder zulassen
        Call validateWK()
    End Sub

    ''' <summary>
    ''' Also raised when but_Übernahme_Click selects a newly added row, which is how an added row
    ''' gets validated.
    ''' </summary>
    Private Sub grid_WKBuchungen_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grid_WKBuchungen.AfterSelChange
        ' Korb erst nach Ausfüllen aller Felder zulassen
        Call validateWK()
    End Sub

#End Region

#Region "Form-Control-Funktionen (Grid, Validierung)"

    ''' <summary>
    ''' Starts from OK and clears it on any failing check. Result: yellow label with send disabled,
    ''' or green label with send enabled. Index 0 of a warehouse combo counts as not chosen, and an
    ''' empty basket (header only) is never valid.
    ''' </summary>
    Private Sub validateWK()
        Dim bOK As Boolean = True

        ' Validierung L1
        If cb_WKLager1.SelectedIndex < 1 Then bOK = False

        ' Filiale dieser L1 kann auch Lager-Umbuchungen:L1->L2, L2 (und damit umgekehrt)
        Dim bCanUmbuchungenOhneL2 As Boolean = False
        ' bCanUmbuchungenOhneL2 becomes True when either chosen warehouse is the user's own. That
        ' means ALVEDORMonteurMobMonteurLager starts with its name followed by ' |', compared
        ' case-insensitively: 'Nord' matches a setting 'NORD | ...'.
        If Not cb_WKLager1.SelectedIndex < 0 Then
            If objSettings.ALVEDORMonteurMobMonteurLager.ToUpper.StartsWith(cb_WKLager1.SelectedItem.ToString.ToUpper & " |") Then
                bCanUmbuchungenOhneL2 = True
            End If
        End If
        If Not cb_WKLager2.SelectedIndex < 0 Then
            If objSettings.ALVEDORMonteurMobMonteurLager.ToUpper.StartsWith(cb_WKLager2.SelectedItem.ToString.ToUpper & " |") Then
                bCanUmbuchungenOhneL2 = True
            End If
        End If

        ' Validierung: Vorgang oder Lager2 (Rechteprüfung)
        Select Case cb_WKTyp.SelectedIndex
            ' Index 0 is the "no type" entry.
            Case 0
                ' kein Typ ausgewählt -> OK = false
                bOK = False
            ' Issue needs a Vorgang number. Own right level 2 or above passes. Below that, the
            ' chosen warehouse must be the user's own and the foreign right must be at least 2.
            ' Example: own 1, foreign 2, first warehouse the user's own gives OK; the same levels
            ' with another warehouse give not OK.
            Case 1
                ' Ausgabe: braucht Vorgang
                If tb_WKVorgangsNummer.Text = "" Then bOK = False
                ' Rechteprüfung: bei keinem Recht auf eigene Filiale ist OK=False
                If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeiten) < 2 Then
                    ' wenn er aber in seiner Filiale eine Umbuchung machen kann, dann egal
                    If bCanUmbuchungenOhneL2 Then
                        ' aber Recht auf andere Filialen, dann darf ers erst recht
                        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeitenAndFremd) < 2 Then
                            ' ansonsten -> false
                            bOK = False
                        End If
                    Else
                        bOK = False
                    End If
                End If
            ' Return follows the same Vorgang rule and the same right checks as issue.
            Case 2
                ' Rücknahme: braucht Vorgang
                If tb_WKVorgangsNummer.Text = "" Then bOK = False
                ' Rechteprüfung: bei keinem Recht auf eigene Filiale ist OK=False
                If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeiten) < 2 Then
                    ' wenn er aber in seiner Filiale eine Umbuchung machen kann, dann egal
                    If bCanUmbuchungenOhneL2 Then
                        ' aber Recht auf andere Filialen, dann darf ers erst recht
                        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerEntnahmeBearbeitenAndFremd) < 2 Then
                            ' ansonsten -> false
                            bOK = False
                        End If
                    Else
                        bOK = False
                    End If
                End If
            ' Transfer needs a chosen second warehouse different from the first; both combos are
            ' filled in the same order, so the same index means the same name. The rights follow
            ' the issue pattern with the transfer rights.
            Case 3
                ' Umbuchung: Lager2
                If cb_WKLager2.SelectedIndex < 1 Then bOK = False
                ' und kein identisches Lager1/2
                If cb_WKLager2.SelectedIndex = cb_WKLager1.SelectedIndex Then bOK = False
                ' Rechteprüfung: bei keinem Recht auf eigene Filiale ist OK=False
                If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerUmbuchungBearbeiten) < 2 Then
                    ' wenn er aber in seiner Filiale eine Umbuchung machen kann, dann egal
                    If bCanUmbuchungenOhneL2 Then
                        ' aber Recht auf andere Filialen, dann darf ers erst recht
                        If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerUmbuchungBearbeitenAndFremd) < 2 Then
                            ' ansonsten -> false
                            bOK = False
                        End If
                    Else
                        bOK = False
                    End If
                End If
            ' Inventory on the user's own warehouse requires the foreign inventory right at 2 or
            ' above; any other warehouse requires the own inventory right at 2 or above. The first
            ' warehouse must have a selection here.
            Case 4
                If objSettings.ALVEDORMonteurMobMonteurLager.ToUpper.StartsWith(cb_WKLager1.SelectedItem.ToString.ToUpper & " |") Then
                    If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerInventurBearbeitenAndFremd) < 2 Then
                        bOK = False
                    End If
                Else
                    If objSettings.GetRight(clsSettings.BenutzerRecht.AufmassLagerInventurBearbeiten) < 2 Then
                        bOK = False
                    End If
                End If
                ' kein Vorgang
            Case Else
        End Select

        ' Validierung Korbinhalt: muss mindestens eine Zeile enthalten
        If grid_WKBuchungen.Rows.Count <= 1 Then bOK = False

        ' The label colour mirrors the send button so the basket state is visible without trying
        ' to send.
        If bOK = False Then
            lbl_AktuellerWarenkorb.BackColor = Color.LightYellow
            but_WKSenden.Enabled = False
        Else
            lbl_AktuellerWarenkorb.BackColor = Color.LightGreen
            but_WKSenden.Enabled = True
        End If
    End Sub

#End Region

#Region "Lagerort-Ini"

    ''' <summary>
    ''' Called once from Load. It resets the top-level list and the path dictionary, tests the
    ''' connection, fetches all locations and fills the combos and the dictionary. The progress
    ''' display is hidden on every exit path.
    ''' </summary>
    Private Sub loadLagerorte()
        Dim objState As New MobStateInfo
        objState.state = True

        _lLagerOrteHauptläger = New List(Of de.velvoro.mob.cls_Lagerorte)
        lLagerOrteDic = New Generic.SortedDictionary(Of Integer, String)

        ' Status text and progress mode are set before the slow calls, and DoEvents lets the
        ' change paint.
        bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        bnStatusProgress = enuStatusProgress.Undefined
        Application.DoEvents()

        ' einen Verbindungsaufbau simulieren (erst einmal ohne Zugriff)
        Dim StrFehler As String = ""
        ' testZugriff returns False and fills StrFehler when the service cannot be reached; the
        ' form then closes itself before any location is loaded.
        If Not objConnector.testZugriff(StrFehler) Then
            ' kein Zugriff möglich
            Me.Cursor = Cursors.Arrow
            bnStatusProgress = enuStatusProgress.HideProgress
            Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." _
                            & vbNewLine & vbNewLine & StrFehler, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Closing from inside Load still runs FormClosing, which saves the layout.
            Me.Close()
            Exit Sub
        End If

        Try
            ' Form vorbereiten und Prozessmeldungen anzeigen
            bnStatusProgressText = "Initialisiere Lagerdaten"
            Application.DoEvents()

            ' ALLE Lagerorte holen: filtern wir nachher hierunter
            lLagerOrte = objConnector.objService.GetLagerOrte(objConnector.objAuth, objState, 999)

            If Not lLagerOrte Is Nothing Then

                For Each oLO As de.velvoro.mob.cls_Lagerorte In lLagerOrte
                    ' Besitzer -1 marks a top-level warehouse, which goes into all three combos
                    ' after their designer items and into the top-level list.
                    If oLO.Besitzer = -1 Then
                        cb_LagerauswahlSuche.Items.Add(oLO.Lagername)
                        cb_WKLager1.Items.Add(oLO.Lagername)
                        cb_WKLager2.Items.Add(oLO.Lagername)
                        _lLagerOrteHauptläger.Add(oLO)
                    End If

                    ' Every location, nested or not, gets a path entry; a duplicate ID makes Add
                    ' throw, and the Catch then stops filling at that point.
                    lLagerOrteDic.Add(oLO.ID, oLO.PfadKomplett)
                Next

            End If

            Me.Cursor = Cursors.Arrow
            bnStatusProgress = enuStatusProgress.HideProgress
            Application.DoEvents()
        Catch ex As Exception
            ' On failure the combos keep whatever was added before the exception, and the form
            ' stays open.
            Me.Cursor = Cursors.Arrow
            bnStatusProgress = enuStatusProgress.HideProgress
            Application.DoEvents()
            MessageBox.Show("Fehler beim Online-Zugriff auf die Lagerdaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

End Class
