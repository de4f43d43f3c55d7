' Dialog that searches maintenance installations (v2) through the online web service, lists the
' hits in a grid, shows details of the selected row and hands one chosen installation back through
' OnWartungsanlageUebernommen. A search runs through but_Suche_Click, which tests service access,
' maps the search-type combo to a SuchArtW2 value, stores the result array in
' objMobWartungsanlagen and rebuilds the grid with AktualisiereGrid; selection changes then read
' their details from that same array. Taking over a row reloads the full installation, loads its
' stored addresses online, writes it to the local database and only then closes the form and
' raises the event. The constructor can preset and lock the search text and type, and in that case
' starts the search itself.
Imports System.ComponentModel
Imports System.Threading
Imports ALVEDOR.MOB.bnMOBAdressOnline
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

Friend Class frmWartungV2Auswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Raised only after a row has been reloaded, its addresses fetched and the installation stored
    ''' locally; the args carry the number, the address text from tb_Adresse, the invoice address,
    ''' the department and the installation type.
    ''' </summary>
    Public Event OnWartungsanlageUebernommen(e As WartungsanlagenAuswahlOnlineEventArgs)

#Region " node: private declarations"
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector

    ''' <summary>
    ''' Address passed to the constructor; when it is not empty, every search goes to
    ''' GetW2AnlagenExakt on the installation address shortcut, whatever search type is selected.
    ''' </summary>
    Private sAnlagenAdresseAnlagentauschVorher As String = ""
    Private bAnlagenAdresseAnlagentauschSucheFix As Boolean = False
    ''' <summary>
    ''' Result of the last successful search, Nothing until one has run; grid rows, detail view and
    ''' address box all look up their installation in this array by AnlagenNr.
    ''' </summary>
    Private objMobWartungsanlagen() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage

    ''' <summary>
    ''' Receives AdrNrGes from the address dialog's OnAdresseUebernommen event through
    ''' AdressAuswahlOnline_AdresseUebernommen.
    ''' </summary>
    Private tempAdrNrGes As String = ""
    ''' <summary>
    ''' False while AktualisiereGrid rebuilds the rows, so that AfterSelChange fired by removing or
    ''' adding rows does not read half-filled rows.
    ''' </summary>
    Private GridComplete As Boolean = True
#End Region

#Region " node: constructor"
    ''' <summary>
    ''' Settings and connector are kept for every later service call; a non-empty
    ''' sAnlagenAdresseAktuell switches all searches to exact address matching,
    ''' bSuchEinschränkungFix locks text and type, and sSuchHilfeGruppenanlage presets a group
    ''' search.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, _
                   ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, _
                   Optional ByVal sAnlagenAdresseAktuell As String = "", _
                   Optional ByVal bSuchEinschränkungFix As Boolean = False, _
                   Optional ByVal sSuchHilfeGruppenanlage As String = "")

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Hinzufügungen nach dem InitializeComponent()-Aufruf.
        objSettings = myObjSettings
        objConnector = myObjConnector

        cb_SuchArt.SelectedIndex = 0 ' Voreinstellung:  Adresse im Anlagendatensatz
        ' The search type saved by but_Uebernahme_Click under "W2AnlagenRecherche" becomes the
        ' default; a non-numeric or out-of-range value throws in Parse or in SelectedIndex and is
        ' swallowed, leaving index 0.
        Dim sSuchart As String = ALVEDOR.MOB.melriTix.clsFunctions.getGrdFeld("W2AnlagenRecherche").GrdInhalt
        If sSuchart <> "" Then
            Try
                cb_SuchArt.SelectedIndex = Int32.Parse(sSuchart)
            Catch
            End Try
        End If
        ' The search parses SelectedItem of this combo as the maximum number of hits, so its items
        ' must stay numeric.
        cb_AnzTreffer.SelectedIndex = 1 ' Voreinstellung: 25 Treffer
        ' Setting this raises cb_Adressart_SelectedIndexChanged, which does nothing yet because
        ' objMobWartungsanlagen is still Nothing.
        cb_Adressart.SelectedIndex = 0 ' Voreinstellung:  Anlage

        Grid_Anlagenauswahl.Font = New Font(Grid_Anlagenauswahl.Font.FontFamily, objSettings.GridUebFontSize)

        sAnlagenAdresseAnlagentauschVorher = sAnlagenAdresseAktuell

        ' In locked mode a group name takes precedence over the address: index 15 maps to
        ' SuchArtW2.AnlagenGruppennummer and index 4 to AnlagenAdresseKuerzel in but_Suche_Click;
        ' text field and type combo are disabled and the search runs at once.
        If bSuchEinschränkungFix Then
            If sSuchHilfeGruppenanlage <> "" Then
                tb_Suche.Text = sSuchHilfeGruppenanlage
                cb_SuchArt.SelectedIndex = 15
                tb_Suche.ReadOnly = True
                cb_SuchArt.Enabled = False
                Me.Text = "Wartungsanlage (v2) online recherchieren (zu Gruppe '" & sSuchHilfeGruppenanlage & "')"
            Else
                tb_Suche.Text = sAnlagenAdresseAktuell
                cb_SuchArt.SelectedIndex = 4
                tb_Suche.ReadOnly = True
                cb_SuchArt.Enabled = False
                Me.Text = "Wartungsanlage (v2) online recherchieren (zu '" & sAnlagenAdresseAktuell & "')"
            End If
            but_Suche_Click(Nothing, Nothing)
        Else
            ' Without locking, only a group preset triggers an immediate search and the user can
            ' still edit text and type; an address alone only changes how later searches are sent.
            If sSuchHilfeGruppenanlage <> "" Then
                tb_Suche.Text = sSuchHilfeGruppenanlage
                cb_SuchArt.SelectedIndex = 15
                Me.Text = "Wartungsanlage (v2) online recherchieren (zu Gruppe '" & sSuchHilfeGruppenanlage & "')"

                but_Suche_Click(Nothing, Nothing)
            End If
        End If
        tb_Suche.Focus()
    End Sub
#End Region

#Region " node: form events"
    Private Sub frmWartungAuswahl_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Uses the same key as FormToRegistry in FormClosing; both calls must keep it identical.
        clsRegistry.FormFromRegistry(Me, "bnMOBWartungOnline", True)
    End Sub

    Private Sub frmWartungAuswahl_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bnMOBWartungOnline", True)
    End Sub
#End Region

#Region " node: private functions"
    ''' <summary>
    ''' Rebuilds the grid from objMobWartungsanlagen, one row per installation in array order
    ''' starting at row 1, then refreshes the detail view; if the array is Nothing the existing rows
    ''' stay and only sizing and redraw run.
    ''' </summary>
    Private Sub AktualisiereGrid()

        GridComplete = False

        If objMobWartungsanlagen IsNot Nothing Then
            ' Redraw stays off for the whole rebuild and is switched on again after the optional
            ' auto-sizing.
            Grid_Anlagenauswahl.Redraw = False

            Dim kRow As Integer
            ' Removes from the bottom up so the indexes of rows still to be removed don't shift;
            ' row 0 is never removed.
            For kRow = Grid_Anlagenauswahl.Rows.Count - 1 To 1 Step -1
                Grid_Anlagenauswahl.Rows.Remove(kRow)
            Next

            Dim iRow As Integer = 1
            For Each anlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage In objMobWartungsanlagen

                Dim r As C1.Win.C1FlexGrid.Row = Grid_Anlagenauswahl.Rows.Add()
                ' Rows get 1.8 times the default height, e.g. a default of 20 gives 36;
                ' AutoSizeRows below overrides this when GridUebAutoSizeRow is 1.
                r.Height = 1.8 * Grid_Anlagenauswahl.Rows.DefaultSize

                Grid_Anlagenauswahl.SetData(iRow, "AnlagenNr", anlage.AnlagenNr, False)
                Grid_Anlagenauswahl.SetData(iRow, "Bezeichnung", anlage.Bezeichnung, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrAnlage", anlage.AdresseAnlage, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrRechnung", anlage.AdresseRechnung, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrEigentuemer", anlage.AdresseEigentuemer, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrMieter", anlage.AdresseMieter, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrHausverwalter", anlage.AdresseHausverwalter, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrHausmeister", anlage.AdresseHausmeister, False)
                Grid_Anlagenauswahl.SetData(iRow, "AdrPaechter", anlage.AdressePaechter, False)
                Grid_Anlagenauswahl.SetData(iRow, "Selekt", anlage.Selekt, False)
                Grid_Anlagenauswahl.SetData(iRow, "Abteilung", anlage.Abteilungsnummer.ToString, False)
                Grid_Anlagenauswahl.SetData(iRow, "Monteur", anlage.Monteur, False)
                Grid_Anlagenauswahl.SetData(iRow, "Brennstoffart", anlage.Brennstoffart, False)
                Grid_Anlagenauswahl.SetData(iRow, "AnlagenArt", anlage._AnlagenArt, False)
                Grid_Anlagenauswahl.SetData(iRow, "Gruppe", anlage.fkGruppenanlage, False)
                ' The contract column is always filled with False here.
                Grid_Anlagenauswahl.SetData(iRow, "Vertrag", False, False)

                iRow += 1
            Next
        End If

        If objSettings.GridUebAutoSizeCol = 1 Then Grid_Anlagenauswahl.AutoSizeCols()
        If objSettings.GridUebAutoSizeRow = 1 Then Grid_Anlagenauswahl.AutoSizeRows()

        Grid_Anlagenauswahl.Redraw = True

        GridComplete = True
        ' Called directly because the selection may not change during the rebuild, yet the detail
        ' view must follow the new rows.
        Grid_Anlagenauswahl_AfterSelChange(Nothing, Nothing)
    End Sub

    Private Sub ClearDetailanzeige()
        tb_AnlagenNr.Text = ""
        tb_Priorität.Text = ""
        tb_Monteur.Text = ""
        tb_Selekt.Text = ""
        tb_Art.Text = ""
        tb_Abteilung.Text = ""
        tb_AnlagenOrt.Text = ""
        tb_Bemerkungen.Text = ""
        tb_Adresse.Text = ""
    End Sub

    ''' <summary>
    ''' Takes the first installation in the last search result whose AnlagenNr matches; if none
    ''' matches, the fresh empty MobW2Anlage is shown instead. The address box follows cb_Adressart,
    ''' indexes 0 to 7, and this mapping must stay in step with cb_Adressart_SelectedIndexChanged.
    ''' </summary>
    Private Sub AktualisiereDetailanzeige(ByVal sAnlagenNr As String)
        Dim objMobWartungsanlagenDetail As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage
        For Each anlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage In objMobWartungsanlagen
            If anlage.AnlagenNr = sAnlagenNr Then
                objMobWartungsanlagenDetail = anlage
                Exit For
            End If
        Next

        tb_AnlagenNr.Text = objMobWartungsanlagenDetail.AnlagenNr
        tb_Priorität.Text = objMobWartungsanlagenDetail.fkAntrittsprioritaetKennziffer.ToString
        tb_Monteur.Text = objMobWartungsanlagenDetail.Monteur
        tb_Selekt.Text = objMobWartungsanlagenDetail.Selekt
        tb_Art.Text = objMobWartungsanlagenDetail.Brennstoffart
        tb_Abteilung.Text = objMobWartungsanlagenDetail.Abteilungsnummer.ToString
        tb_AnlagenOrt.Text = objMobWartungsanlagenDetail.AnlagenOrt
        tb_Bemerkungen.Text = objMobWartungsanlagenDetail.Bemerkung
        Select Case cb_Adressart.SelectedIndex
            Case 0 ' Anlagenadr.
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseAnlage
            Case 1 ' Rechnungsadr.
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseRechnung
            Case 2 ' Eigentümeradr.
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseEigentuemer
            Case 3 ' Mieteradr.
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseMieter
            Case 4 ' Hausverwalter
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseHausverwalter
            Case 5 ' Hausmeister
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseHausmeister
            Case 6 ' Pächter
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdressePaechter
            Case 7 ' Leistungsempfänger
                tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseLeistungsempfaenger
        End Select
    End Sub
#End Region

#Region " node: grid events"
    ''' <summary>
    ''' Clears the details first, so a selection made during the rebuild leaves empty fields until
    ''' the detail lookup runs.
    ''' </summary>
    Private Sub Grid_Anlagenauswahl_AfterSelChange(sender As System.Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Anlagenauswahl.AfterSelChange
        ClearDetailanzeige()

        If GridComplete And Grid_Anlagenauswahl.RowSel >= 0 Then AktualisiereDetailanzeige(Grid_Anlagenauswahl.GetData(Grid_Anlagenauswahl.RowSel, "AnlagenNr").ToString)
    End Sub

    ''' <summary>
    ''' Double-click takes over the row without saving the search type, unlike the Übernahme button.
    ''' </summary>
    Private Sub Grid_Anlagenauswahl_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid_Anlagenauswahl.DoubleClick
        WartungsanlageUebernehmenEinzeln()
    End Sub

#End Region

#Region " node: button events"
    Private Sub but_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abbrechen.Click
        ' Disposing right after closing means this instance can't be shown again.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub but_Uebernahme_Click(sender As System.Object, e As System.EventArgs) Handles but_Uebernahme.Click
        ' Saves the current search type index, which the constructor reads back as the next
        ' default.
        Dim bSave As Boolean = ALVEDOR.MOB.melriTix.clsFunctions.setGrdFeld("W2AnlagenRecherche", cb_SuchArt.SelectedIndex.ToString)
        WartungsanlageUebernehmenEinzeln()
    End Sub

    Private Sub but_Suche_Click(sender As System.Object, e As System.EventArgs) Handles but_Suche.Click
        ' An empty search text never reaches the service.
        If tb_Suche.Text = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein", "Suchbegriff ungültig", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Me.Cursor = Cursors.WaitCursor
            bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Life
            ' DoEvents lets the wait cursor and status text appear before the blocking service
            ' calls below.
            Application.DoEvents()

            Dim sError As String = ""
            ' On failed access the cursor and status are reset before the message, and the grid
            ' keeps its previous content.
            If Not objConnector.testZugriff(sError) Then
                Me.Cursor = Cursors.Arrow
                bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
                Application.DoEvents()
                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sError,
                                "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else
                ' Passed to the service with state True and an empty message.
                Dim objMobStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
                objMobStateInfo.Message = ""
                objMobStateInfo.state = True

                bnStatusProgressText = "Suche nach Wartungsanlagen"
                Application.DoEvents()

                Try
                    Dim sucharten As ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArtW2
                    ' Maps combo index to search type; the order of the cb_SuchArt items must
                    ' match these cases, and the constructor's presets 4 and 15 rely on them.
                    Select Case cb_SuchArt.SelectedIndex
                        Case 0 ' Adresse im Anlagendatensatz
                            sucharten = SuchArtW2.Alle
                        Case 1 ' allen Felder
                            sucharten = SuchArtW2.AdressenUndAuftrag
                        Case 2 ' Anlagen-Nummer
                            sucharten = SuchArtW2.AnlagenNummer
                        Case 3 ' Anlagen-Bezeichnung
                            sucharten = SuchArtW2.AnlagenBezeichnung
                        Case 4 ' Anlagen-Adresskrzl.
                            sucharten = SuchArtW2.AnlagenAdresseKuerzel
                        Case 5 ' Rechnungs-Adresskrzl.
                            sucharten = SuchArtW2.RechnungAdresseKuerzel
                        Case 6 ' Eigentümer-Adresskrzl.
                            sucharten = SuchArtW2.EigentuemerAdresseKuerzel
                        Case 7 ' Mieter-Adresskrzl.
                            sucharten = SuchArtW2.MieterAdresseKuerzel
                        Case 8 ' Hausverw.-Adresskrzl.
                            sucharten = SuchArtW2.HausverwalterAdresseKuerzel
                        Case 9 ' Hausmeister-Adresskrzl.
                            sucharten = SuchArtW2.HausmeisterAdresseKuerzel
                        Case 10 ' Pächter-Adresskrzl.
                            sucharten = SuchArtW2.PaechterAdresseKuerzel
                        Case 11 ' Leistungsempfänger-Adresskrzl.
                            sucharten = SuchArtW2.LeistungsempfaengerAdresseKuerzel
                        Case 12 ' Anlagen-Selekt
                            sucharten = SuchArtW2.AnlagenSelekt
                        Case 13 ' Anlagen-Monteur
                            sucharten = SuchArtW2.AnlagenMonteur
                        Case 14 ' Art
                            sucharten = SuchArtW2.Art
                        Case 15 ' Gruppenanlagen-nummer
                            sucharten = SuchArtW2.AnlagenGruppennummer
                    End Select

                    ' Example: opened with address "X", a search with type "Anlagen-Nummer"
                    ' selected still calls GetW2AnlagenExakt with SuchArtW2.AnlagenAdresseKuerzel.
                    If sAnlagenAdresseAnlagentauschVorher = "" Then
                        objMobWartungsanlagen = objConnector.objService.GetW2Anlagen(objConnector.objAuth,
                                                                                     objMobStateInfo,
                                                                                     Int32.Parse(cb_AnzTreffer.SelectedItem.ToString),
                                                                                     tb_Suche.Text,
                                                                                     sucharten,
                                                                                     False)
                    Else
                        objMobWartungsanlagen = objConnector.objService.GetW2AnlagenExakt(objConnector.objAuth,
                                                                                     objMobStateInfo,
                                                                                     Int32.Parse(cb_AnzTreffer.SelectedItem.ToString),
                                                                                     tb_Suche.Text,
                                                                                     SuchArtW2.AnlagenAdresseKuerzel,
                                                                                     False)
                    End If

                    bnStatusProgressText = "Aktualisiere Anzeige"
                    Application.DoEvents()
                    AktualisiereGrid()

                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
                    Application.DoEvents()

                Catch out As Exception
                    ' If the service throws, objMobWartungsanlagen keeps the previous result and
                    ' the grid is not rebuilt.
                    Me.Cursor = Cursors.Arrow
                    bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
                    Application.DoEvents()
                    MessageBox.Show("Fehler beim Suchen nach Wartungsanlagen: " & out.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If
    End Sub

#End Region

#Region " node: textbox events"
    Private Sub tb_Suche_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tb_Suche.KeyDown
        ' Enter in the search box starts the same search as the button.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            but_Suche_Click(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region " node: combobox events"
    Private Sub cb_Adressart_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb_Adressart.SelectedIndexChanged
        ' Re-reads the selected installation from the last result and changes only the address box
        ' to the type just chosen; the other detail fields stay as they are.
        If Grid_Anlagenauswahl.RowSel <> -1 And Not objMobWartungsanlagen Is Nothing Then
            Dim objMobWartungsanlagenDetail As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage
            For Each anlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage In objMobWartungsanlagen
                If anlage.AnlagenNr = Grid_Anlagenauswahl.GetData(Grid_Anlagenauswahl.RowSel, "AnlagenNr") Then
                    objMobWartungsanlagenDetail = anlage
                    Exit For
                End If
            Next

            Select Case cb_Adressart.SelectedIndex
                Case 0 ' Anlagenadr.
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseAnlage
                Case 1 ' Rechnungsadr.
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseRechnung
                Case 2 ' Eigentümeradr.
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseEigentuemer
                Case 3 ' Mieteradr.
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseMieter
                Case 4 ' Hausverwalter
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseHausverwalter
                Case 5 ' Hausmeister
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseHausmeister
                Case 6 ' Pächter
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdressePaechter
                Case 7 ' Leistungsempfänger
                    tb_Adresse.Text = objMobWartungsanlagenDetail.AdresseLeistungsempfaenger
            End Select

        End If
    End Sub
#End Region

#Region " node: adresse auswahl"
    ''' <summary>
    ''' Attached only for the final address load in WartungsanlageUebernehmenEinzeln, so only that
    ''' load sets tempAdrNrGes.
    ''' </summary>
    Private Sub AdressAuswahlOnline_AdresseUebernommen(e As AdressAuswahlOnlineEventArgs)
        ' Aufgabe:  Übernimmt die Adressauswahl aus der SearchForm
        tempAdrNrGes = e.AdrNrGes
    End Sub
#End Region

#Region " node: Wartungsanlage nachladen / einzeln übernehmen"
    ''' <summary>
    ''' Fetches the complete installation by number and type with GetW2Anlage. Returns Nothing only
    ''' when the access test fails; if the service call throws, the message is shown and the empty
    ''' object created at the start is returned.
    ''' </summary>
    Private Function WartungsanlageNachladen(ByVal sAnlagenNr As String, iAnlagenArt As Integer) As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage
        Dim objMobWartungsanlagenDetail As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage

        Me.Cursor = Cursors.WaitCursor
        bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Life
        Application.DoEvents()

        Dim sError As String = ""
        If Not objConnector.testZugriff(sError) Then
            Me.Cursor = Cursors.Arrow
            bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
            Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sError,
                            "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If

        Dim objMobStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objMobStateInfo.Message = ""
        objMobStateInfo.state = True
        bnStatusProgressText = "Laden der Wartungsanlage '" & sAnlagenNr & "'"
        Application.DoEvents()

        Try
            ' Timeout erhöhen, da Laden Wartungsanlage seeehr sehr lange dauert
            objConnector.objService.Timeout = 60000
            objMobWartungsanlagenDetail = objConnector.objService.GetW2Anlage(objConnector.objAuth, objMobStateInfo, sAnlagenNr, True, iAnlagenArt)
            Me.Cursor = Cursors.Arrow
            bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
            Application.DoEvents()
        Catch out As Exception
            Me.Cursor = Cursors.Arrow
            bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.None
            Application.DoEvents()
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage: " & out.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

        Return objMobWartungsanlagenDetail
    End Function

    Private Sub WartungsanlageUebernehmenEinzeln()
        ' RowSel below 1 means no row or the header row 0, so nothing is taken over.
        If Grid_Anlagenauswahl.RowSel < 1 Then Exit Sub

        Dim sAnlagenNr As String = Grid_Anlagenauswahl.GetData(Grid_Anlagenauswahl.RowSel, "AnlagenNr").ToString
        Dim objMobWartungsanlagenDetail As MobW2Anlage = WartungsanlageNachladen(sAnlagenNr, 2)
        ' Nothing means the access test failed and WartungsanlageNachladen has already shown the
        ' message; the form stays open.
        If objMobWartungsanlagenDetail Is Nothing Then Exit Sub

        ' Lade die hinterlegten Adressen online nach 
        Dim clsAdressOnline As New clsAdressOnline
        ' Every non-empty address shortcut of the reloaded installation is loaded online in turn,
        ' the invoice and recipient addresses included.
        clsAdressOnline.init(objSettings, objConnector)

        If objMobWartungsanlagenDetail.AdresseAnlage <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseAnlage, True, Me)
        If objMobWartungsanlagenDetail.AdresseEigentuemer <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseEigentuemer, True, Me)
        If objMobWartungsanlagenDetail.AdresseMieter <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseMieter, True, Me)
        If objMobWartungsanlagenDetail.AdresseHausverwalter <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseHausverwalter, True, Me)
        If objMobWartungsanlagenDetail.AdresseHausmeister <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseHausmeister, True, Me)
        If objMobWartungsanlagenDetail.AdressePaechter <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdressePaechter, True, Me)
        If objMobWartungsanlagenDetail.AdresseRechnung <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseRechnung, True, Me)
        ' Und die Leistungsempfänger-Adr.
        If objMobWartungsanlagenDetail.AdresseLeistungsempfaenger <> "" Then clsAdressOnline.loadAdresseOnline(objMobWartungsanlagenDetail.AdresseLeistungsempfaenger, True, Me)

        ' The handler is attached only after the loads above, so only the load of the address
        ' shown in tb_Adresse, which follows cb_Adressart, reports back into tempAdrNrGes, and
        ' only when address takeover is checked.
        If cb_Adressübernahme.Checked And tb_Adresse.Text <> "" Then
            AddHandler clsAdressOnline.OnAdresseUebernommen, AddressOf AdressAuswahlOnline_AdresseUebernommen

            If clsAdressOnline.loadAdresseOnline(tb_Adresse.Text, True, Me) Then
                ' Adresse geladen
            End If
        End If

        ' Anlage in lok. DB schreiben... und schliesen sub.
        Dim objAnlage As cls_W2Anlage = ALVEDOR.MOB.melriTix.clsFunctions.CastMOBWartungsanlage(objMobWartungsanlagenDetail)
        ' Local saving comes before closing: on failure the method returns, the form stays open
        ' and no event is raised.
        If ALVEDOR.MOB.melriTix.clsFunctions.insertW2Anlage(objAnlage) = False Then
            MessageBox.Show("Die Wartungsanlage konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Wartungsanlage ist möglich, aber die Detailinformationen zur Anlage können nicht angezeigt werden.", "Fehler beim speichern der Wartungsanlage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The event follows the close; listeners receive the address shown in tb_Adresse rather
        ' than an address field of the reloaded installation.
        Me.Close()
        RaiseEvent OnWartungsanlageUebernommen(New WartungsanlagenAuswahlOnlineEventArgs(objMobWartungsanlagenDetail.AnlagenNr,
                                                                                          tb_Adresse.Text,
                                                                                          objMobWartungsanlagenDetail.AdresseRechnung,
                                                                                          objMobWartungsanlagenDetail.Abteilungsnummer,
                                                                                          objMobWartungsanlagenDetail._AnlagenArt))
    End Sub
#End Region

End Class
