' Drives the order overview's display filter, the saving and restoring of window and filter
' settings, grid selection handling and the form's buttons, including the manual data sync. The
' current filter lives in Anzeigefilter, which the context-menu handler, Load, Shown and
' FormClosing all read or write. iHistoryDaten is set to 1 for the archived filter and later
' passed to getAuftrag when a row is selected. Load applies a one-time filter from the registry
' before falling back to the remembered one, and FormClosing writes the remembered one back. After
' a filter change or a sync, the selected order ID goes into iIDAuftragMarkierung before
' AktualisiereLokaleAufträge rebuilds the grid.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsRegistry

Partial Public Class frmAuftragsuebersicht
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Fenster und Gridvariablen"
#End Region

#Region "Filtervariablen"
#End Region

#Region "Registry Variable"
#End Region

#Region "Steuervariable"
#End Region
    ''' <summary>
    ''' Each menu key sets the filter enum, the button caption and the button colour, then reloads
    ''' the grid. The key is upper-cased first, so the Case labels must stay upper case. An unknown
    ''' key changes no filter but still triggers the reload below.
    ''' </summary>
    Private Sub ContMen_Filter_CommandClick(ByVal sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles ContMen_Filter.CommandClick

        'Parameter anpassen
        Select Case e.Command.Key.ToUpper
            Case "FILTER_ALLE"
                Anzeigefilter = eAnzeigeFilter.Filter_Alle
                but_Anzeigefilter.Text = "Alle anzeigen"

                ' Assigning Nothing to a Color structure yields Color.Empty, so the button falls
                ' back to its normal colour; only the "all" filter looks unhighlighted.
                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Nothing
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Nothing

                ' The history database chooser only makes sense for archived orders, so every
                ' non-archive filter hides it.
                setHistoryDBsVisible(False)

            Case "FILTER_TERMINIERT"
                Anzeigefilter = eAnzeigeFilter.Filter_Terminiert
                but_Anzeigefilter.Text = "Alle mit Termin"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_UNTERMINIERT"
                Anzeigefilter = eAnzeigeFilter.Filter_Unterminiert
                but_Anzeigefilter.Text = "Alle o. Termin"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_VERGANGENHEIT"
                Anzeigefilter = eAnzeigeFilter.Filter_Vergangenheit
                but_Anzeigefilter.Text = "Vergangenheit"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_HEUTE"
                Anzeigefilter = eAnzeigeFilter.Filter_Heute
                but_Anzeigefilter.Text = "Heute"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_MORGEN"
                Anzeigefilter = eAnzeigeFilter.Filter_Morgen
                but_Anzeigefilter.Text = "Morgen"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_DIESEWOCHE"
                Anzeigefilter = eAnzeigeFilter.Filter_DieseWoche
                but_Anzeigefilter.Text = "Diese Woche"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_NAECHSTEWOCHE"
                Anzeigefilter = eAnzeigeFilter.Filter_NaechsteWoche
                but_Anzeigefilter.Text = "Nä. Woche"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_NICHTBEGONNEN"
                Anzeigefilter = eAnzeigeFilter.Filter_NichtBegonnen
                but_Anzeigefilter.Text = "N. begonnen"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

                setHistoryDBsVisible(False)

            Case "FILTER_ARCHIVIERT"
                Anzeigefilter = eAnzeigeFilter.Filter_Archiviert
                but_Anzeigefilter.Text = "Archiviert"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.LightYellow
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.LightYellow

                ' A value of 1 makes the later getAuftrag calls in AfterSelChange read orders from
                ' the history data instead of the live data.
                iHistoryDaten = 1

                ' With archiving switched off (0), the user is only informed and no history
                ' databases are offered, but the archive filter itself stays active.
                If objSettings.AllgArchivierenFunktion = 0 Then
                    'Grundsätlich nur möglich wenn die Archivierung aktiv ist. Macht nur Sinn, bei aktivierter Archivierung Daten rückzuübertragen
                    MessageBox.Show("Bitte beachten Sie: die Archivierung von Aufträgen ist bei Ihnen derzeit nicht aktiviert. " &
                                        "Somit kann es sein, dass keine archivierten Aufträge zur Verfügung stehen. Nur bei aktivier Archivierungs-Option (im Hauptsystem einstellbar) werden rückübertragene Aufträge lokal archiviert.",
                                    "Archivierung nicht aktiv", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    Dim objHistoryDbManager As New bnMOBBasis.Klassen.HistoryDbManager
                    ' The chooser is shown only when at least one history database exists; with
                    ' zero it stays as it was.
                    If objHistoryDbManager.countHistoryDatabases > 0 Then
                        setHistoryDBsVisible(True)
                    End If
                End If

        End Select

        ' Row 0 of the grid is the header, so only RowSel > 0 is a real order row; otherwise 0 is
        ' kept. Integer.Parse throws if the "ID" cell is not numeric text.
        Dim iAuftrNrSel As Integer = 0
        If Grid_LokalAufträge.RowSel > 0 Then
            iAuftrNrSel = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
        End If

        ' The selected ID is stored before the reload so the refreshed grid can mark the same
        ' order again.
        iIDAuftragMarkierung = iAuftrNrSel

        AktualisiereLokaleAufträge()

    End Sub

    Private Sub frmAuftragsuebersicht_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The wait cursor covers the registry reads and the first grid load; it is reset only at
        ' the end of this handler.
        Me.Cursor = Cursors.WaitCursor
        ' Restores the form's stored window settings under the same key that FormClosing writes
        ' to.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmAuftragsuebersicht", False)

        '--
        'Checken ob für das Einmalige Neuanzeigen der Auftragsübersicht ein Anzeigefiler gesetzt wurde
        '--
        Dim sFilter As String = ""
        clsRegistry.ValueFromRegistry(sFilter, RegValueApp, RegValueKeyAUEFilterEinstellungEinmalig)
        ' The one-time value is cleared right after reading, so it affects only this opening of
        ' the form.
        If sFilter <> "" Then clsRegistry.ValueToRegistry("", RegValueApp, RegValueKeyAUEFilterEinstellungEinmalig)

        '--
        'Anzeigefiltereinstellung aus der Registry laden wenn in der Konfiguration gewünscht
        '--
        If sFilter = "" AndAlso objSettings.AUEFilterMerken Then clsRegistry.ValueFromRegistry(sFilter, RegValueApp, RegValueKeyAUEFilterEinstellung)


        ' Registry strings are mapped back to the enum. Any string without a matching Case,
        ' including an empty one, ends in Case Else and shows all orders.
        Select Case sFilter
            Case "Filter_Alle"
                Anzeigefilter = eAnzeigeFilter.Filter_Alle
                but_Anzeigefilter.Text = "Alle anzeigen"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Nothing
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Nothing

            Case "Filter_Terminiert"
                Anzeigefilter = eAnzeigeFilter.Filter_Terminiert
                but_Anzeigefilter.Text = "Alle mit Termin"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

            Case "Filter_Unterminiert"
                Anzeigefilter = eAnzeigeFilter.Filter_Unterminiert
                but_Anzeigefilter.Text = "Alle o. Termin"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

            Case "Filter_Heute"
                Anzeigefilter = eAnzeigeFilter.Filter_Heute
                but_Anzeigefilter.Text = "Heute"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

            Case "Filter_Morgen"
                Anzeigefilter = eAnzeigeFilter.Filter_Morgen
                but_Anzeigefilter.Text = "Morgen"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

            Case "Filter_DieseWoche"
                Anzeigefilter = eAnzeigeFilter.Filter_DieseWoche
                but_Anzeigefilter.Text = "Diese Woche"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin

            Case "Filter_NaechsteWoche"
                Anzeigefilter = eAnzeigeFilter.Filter_NaechsteWoche
                but_Anzeigefilter.Text = "Nächste Woche"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.Moccasin
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.Moccasin


            Case "Filter_Archiviert"
                Anzeigefilter = eAnzeigeFilter.Filter_Archiviert
                but_Anzeigefilter.Text = "Archiviert"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Color.LightYellow
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Color.LightYellow

                ' The history chooser is not shown here; Shown handles that for the archive filter
                ' once the form is visible.
                iHistoryDaten = 1

            Case Else
                Anzeigefilter = eAnzeigeFilter.Filter_Alle
                but_Anzeigefilter.Text = "Alle anzeigen"

                but_Anzeigefilter.StateStyles.FormatStyle.BackColor = Nothing
                but_Anzeigefilter.StateStyles.SelectedFormatStyle.BackColor = Nothing

        End Select

        ' The grid is filled only after the filter is set, so the first load already uses the
        ' restored filter.
        AktualisiereLokaleAufträge()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Window settings are always saved; the filter only when AUEFilterMerken is set.
    ''' </summary>
    Private Sub frmAuftragsuebersicht_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmAuftragsuebersicht", False)

        If objSettings.AUEFilterMerken Then

            Dim sActFilter As String = ""

            ' Only the listed filters get a name. For any other value sActFilter stays empty, so
            ' an empty string is stored and the next Load falls to Case Else (show all).
            Select Case Anzeigefilter
                Case eAnzeigeFilter.Filter_Alle
                    sActFilter = "Filter_Alle"
                Case eAnzeigeFilter.Filter_Terminiert
                    sActFilter = "Filter_Terminiert"
                Case eAnzeigeFilter.Filter_Unterminiert
                    sActFilter = "Filter_Unterminiert"
                Case eAnzeigeFilter.Filter_Heute
                    sActFilter = "Filter_Heute"
                Case eAnzeigeFilter.Filter_Morgen
                    sActFilter = "Filter_Morgen"
                Case eAnzeigeFilter.Filter_DieseWoche
                    sActFilter = "Filter_DieseWoche"
                Case eAnzeigeFilter.Filter_NaechsteWoche
                    sActFilter = "Filter_NaechsteWoche"
            End Select
            clsRegistry.ValueToRegistry(sActFilter, RegValueApp, RegValueKeyAUEFilterEinstellung)

        End If

    End Sub

    ''' <summary>
    ''' For the archive filter restored in Load, the history database chooser is displayed after the
    ''' form has appeared, and again only if history databases exist.
    ''' </summary>
    Private Sub frmAuftragsuebersicht_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Select Case Anzeigefilter
            Case eAnzeigeFilter.Filter_Archiviert
                'Archivierte Auftraege haben Vorgabe: es werden immer alle archivierte Auftraege angezeigt
                'Den Filter wählt man nur um die jeweilige DB in der Historie auszuwählen
                Dim objHistoryDbManager As New bnMOBBasis.Klassen.HistoryDbManager
                If objHistoryDbManager.countHistoryDatabases > 0 Then
                    setHistoryDBsVisible(True)
                End If
        End Select

    End Sub

    Private Sub Grid_LokalAufträge_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_LokalAufträge.AfterSelChange
        ' Selection changes are handled only while GridComplete is True. The details pane is
        ' cleared when the header row is selected.
        If GridComplete Then
            If Grid_LokalAufträge.RowSel > 0 Then
                Dim iAuftrNrSel As Integer = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)

                'Auftrag wird im Arbeitsspeicher geholt
                Dim objAuftrag As cls_Auftrag = getAuftrag(iAuftrNrSel, iMontageauftragsART, iHistoryDaten)

                ' Clearing first ensures the pane is empty rather than stale when getAuftrag
                ' returns Nothing for the selected ID.
                ClearDetailanzeige()
                If Not (objAuftrag Is Nothing) Then AktualisiereDetailanzeige(objAuftrag)
            Else
                ClearDetailanzeige()
            End If
        End If

    End Sub
    Private Sub Grid_LokalAufträge_DoubleClick(sender As Object, e As EventArgs) Handles Grid_LokalAufträge.DoubleClick
        ' A double click reuses the edit command by building a synthetic command event with the
        ' "AUFTRAG_BEARBEITEN" key and a Nothing sender.
        ContMen_Auftrag_CommandClick(Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("AUFTRAG_BEARBEITEN")))
    End Sub
    Private Sub Grid_LokalAufträge_AfterSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid_LokalAufträge.AfterSort
        ' The last sort column and direction are kept in form fields so they can be reused outside
        ' this event.
        iSortColLast = e.Col
        eSortOrder = e.Order
    End Sub
    Private Sub Grid_LokalAufträge_AfterDragColumn(sender As Object, e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid_LokalAufträge.AfterDragColumn
        ' Dragging a column shifts column indices, so the stored sort column is invalidated with
        ' -1.
        iSortColLast = -1
    End Sub

#Region "Buttons im Formular"
    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        ' The grid field "LastHistoryAufDB" is emptied before closing. Close runs FormClosing, and
        ' the settings are saved before Dispose.
        clsFunctions.setGrdFeld("LastHistoryAufDB", "")

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub but_Datenabgleich_Click(sender As Object, e As EventArgs) Handles but_Datenabgleich.Click

        Dim bIstAbgleichImGangImHintergrund As Boolean = False
        ' Asks the host whether the background auto-sync is busy; the flag is filled by reference
        ' and stays False if nothing sets it.
        On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bIstAbgleichImGangImHintergrund)

        If bIstAbgleichImGangImHintergrund = True Then
            '--> Derzeit wird der Datenabgleick im Hintergrund erledigt, wird daher nicht erneut gestartet
            MessageBox.Show("Ein Datenabgleich läuft aktuell bereits im Hintergrund. Daher kann derzeit kein weiterer Datenabgleich ausgelöst werden." & vbNewLine & vbNewLine &
                           "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist.",
                           "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else

            '--
            'Auslöser fürt autmatische Auftragsaktualisierung
            '--
            On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

            '--
            'Aktivierungszeitpunkt für WW merken
            '--
            Dim iFunct_AllgWWv2WurdeAktiviert As Integer = objSettings.AllgWWv2WurdeAktiviert

            '--
            'Aufträge abgleichen
            '--
            Dim objJou As New bnMOBMontJournOnline.clsMontJournOnline
            ' The sync runs only if init succeeds with the current settings and connector;
            ' otherwise it is skipped silently and the grid is still reloaded below.
            If objJou.init(objSettings, objConnector) Then
                objJou.initForm(Me)
                objJou.doAuftragsabgleich(False, 0)
            End If

            ' Only when the flag was 0 before the sync is the "WWv2Aktiviert" grid field checked;
            ' any non-empty content marks the activation with the current time.
            If iFunct_AllgWWv2WurdeAktiviert = 0 Then
                '--
                'Nachsehen welches Aktivierungszeitpunkt jetzt bei WW gefunden wurde
                '--
                Dim objGrd As cls_GrdFeld = getGrdFeld("WWv2Aktiviert")
                If Not (objGrd Is Nothing) Then
                    If objGrd.GrdInhalt <> "" Then
                        objSettings.AllgWWv2WurdeAktiviert = 1
                        objSettings.AllgWWv2WurdeAktiviertAm = Date.Now
                        objSettings.AllgWWv2WurdeAktiviertDurch = "clsMontJourn.insertW2Anlage"
                    End If
                End If

                If objSettings.AllgWWv2WurdeAktiviert = 1 Then
                    ' Any exception while saving is swallowed, so the in-memory settings can stay
                    ' changed without being persisted.
                    Try
                        Dim objSettingsManager As New clsSettingsManager()
                        objSettingsManager.SaveSettings(objSettings)
                    Catch
                    End Try
                End If

            End If

            ' The sync object is released; the grid reload below keeps the current selection
            ' marked the same way the filter menu does.
            objJou = Nothing

            Dim iAuftrNrSel As Integer = 0
            If Grid_LokalAufträge.RowSel > 0 Then
                iAuftrNrSel = Integer.Parse(Grid_LokalAufträge.GetData(Grid_LokalAufträge.RowSel, "ID").ToString)
            End If

            iIDAuftragMarkierung = iAuftrNrSel

            AktualisiereLokaleAufträge()

        End If

    End Sub

    Private Sub but_Öffnen_Click(sender As Object, e As EventArgs) Handles but_Öffnen.Click
        ' The open button takes the same path as a grid double click, so editing behaviour lives
        ' only in ContMen_Auftrag_CommandClick.
        ContMen_Auftrag_CommandClick(Nothing, New Janus.Windows.UI.CommandBars.CommandEventArgs(New Janus.Windows.UI.CommandBars.UICommand("AUFTRAG_BEARBEITEN")))
    End Sub

#End Region

End Class
