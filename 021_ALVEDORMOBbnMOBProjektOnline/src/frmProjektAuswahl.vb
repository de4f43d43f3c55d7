' Finds projects through a web service and hands one chosen project back to the caller, either by
' a free-text search or by a supplied list of project numbers. Both search paths first test the
' connection, then fill the shared array objMobProjekte, which aktualisiereGrid copies into the
' grid. The takeover step looks up the selected row's project number in that same array. It then
' loads the project's distinct addresses, stores the project locally, closes the form and raises
' OnProjektUebernommen. The search-type index is written under "ProjektRecherche" on takeover and
' read back by the constructor.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions

Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports ALVEDOR.MOB.bnMOBAdressOnline

Friend Class frmProjektAuswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Definition des 'OnProjektUebernommen' Events.
    ''' Wird ausgelöst, wenn das 'ausgewählte' Projekt vom User übernommen wurde.
    ''' </summary>
    ''' <param name="e">Über 'e' kommt die Information welches Projekt übernommen wurde via ProjNr</param>
    Public Event OnProjektUebernommen(ByVal e As ProjektAuswahlOnlineEventArgs)

    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Holds the result of the most recent service call. It is reset to Nothing before each call
    ''' and read afterwards by aktualisiereGrid and ProjektUebernehmenEinzeln, so grid rows and this
    ''' array must stay in step.
    ''' </summary>
    Private objMobProjekte As de.velvoro.mob.MobProjekt() = Nothing

    ''' <summary>
    ''' False while aktualisiereGrid rebuilds the rows, so selection-change handling skips the
    ''' detail update until every row is filled. VB is case-insensitive, so gridComplete elsewhere
    ''' is this field.
    ''' </summary>
    Private GridComplete As Boolean = True


    ''' <summary>
    ''' Konstruktor der Klasse frmProjektAuswahl.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector)
        MyBase.New()

        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

        ' Index 0 is the fallback. A stored value then overrides it, e.g. "3" selects the fourth
        ' search type.
        cb_SuchArt.SelectedIndex = 0
        Dim lTmpString As String = bnMOBBasis.clsFunctions.getGrdFeld("ProjektRecherche").GrdInhalt
        If lTmpString <> "" Then
            Try
                ' A non-numeric or out-of-range stored value throws here and is swallowed, leaving
                ' index 0.
                cb_SuchArt.SelectedIndex = Integer.Parse(lTmpString)

            Catch ex As Exception
            End Try
        End If

        ' The selected item's text is later parsed as the maximum hit count, so every entry in
        ' this list must be numeric.
        cb_AnzTreffer.SelectedIndex = 1
        ' Index 2 maps to AuftragVergeben in but_Suche_Click. With fewer than three entries, index
        ' 0 (AlleStati) is used instead.
        If cb_SuchStatus.Items.Count >= 3 Then
            cb_SuchStatus.SelectedIndex = 2
        Else
            cb_SuchStatus.SelectedIndex = 0
        End If

        ' Keeps the grid's font family and takes only the size from the settings.
        Grid_Projektauswahl.Font = New System.Drawing.Font(Grid_Projektauswahl.Font.FontFamily, objSettings.GridUebFontSize)

        tb_Suche.Focus()

    End Sub


    Private Sub frmProjektAuswahl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pairs with FormToRegistry in FormClosing, which uses the same key "bnMOBProjektOnline".
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bnMOBProjektOnline", True)
        tb_Suche.Focus()
    End Sub

    Private Sub frmProjektAuswahl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bnMOBProjektOnline", True)
    End Sub

    ''' <summary>
    ''' Fixed-list mode: disables the free-text search and loads exactly the projects whose numbers
    ''' are passed in. If the access test fails, the method returns with search still disabled and
    ''' the grid unchanged.
    ''' </summary>
    Friend Sub setVorauswahl(ByVal lVorauswahlliste() As String)
        tb_Suche.Text = ""
        tb_Suche.Enabled = False

        but_Suche.Enabled = False
        Me.Text = "Auswahl an freigegebenen Projekten"

        Me.Cursor = Cursors.WaitCursor
        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = enuStatusProgress.klVollbalken
        ' Lets the cursor and status bar repaint before the synchronous access test blocks the UI
        ' thread.
        Application.DoEvents()

        Dim lFehler As String = ""
        If Not objConnector.testZugriff(lFehler) Then
            Me.Cursor = Cursors.Arrow
            Me.bnStatusProgress = enuStatusProgress.klKeinStatus
            Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & lFehler, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' The service reports failures through this object. Its Message is shown only when the
        ' call returns False.
        Dim objState As New MobStateInfo
        objState.Message = ""
        objState.state = True

        Me.bnStatusProgressText = "Suche nach vorgegebenen Projekten"
        Application.DoEvents()

        Try
            objMobProjekte = Nothing
            ' There are three exits: True fills the grid, False shows objState.Message, and an
            ' exception shows ex.Message. Each one resets the cursor and status bar.
            If objConnector.objService.GetProjekteListe(objConnector.objAuth, objState, lVorauswahlliste, objMobProjekte) Then
                Me.bnStatusProgressText = "Aktualisiere Anzeige"
                Application.DoEvents()

                aktualisiereGrid()

                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.klKeinStatus
                Application.DoEvents()

            Else
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.klKeinStatus
                Application.DoEvents()
                MessageBox.Show("Fehlber beim Suchen nach vorgegebenen Projekten: " & objState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Me.bnStatusProgress = enuStatusProgress.klKeinStatus
            Application.DoEvents()
            MessageBox.Show("Fehler beim Suchen nach vorgegebenen Projekten: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    ''' <summary>
    ''' Row 0 is the header, so data rows start at 1 and lGridRowIndex follows the row just added.
    ''' For example, three projects fill rows 1 to 3. Passwort is copied into the grid because
    ''' ProjektUebernehmenEinzeln checks it there.
    ''' </summary>
    Private Sub aktualisiereGrid()
        gridComplete = False

        If objMobProjekte IsNot Nothing Then
            ClearGrid(Grid_Projektauswahl)

            Dim lGridRowIndex As Integer = 1
            For Each objProjekt As de.velvoro.mob.MobProjekt In objMobProjekte
                Dim r As C1.Win.C1FlexGrid.Row = Grid_Projektauswahl.Rows.Add
                r.Height = 1.8 * Grid_Projektauswahl.Rows.DefaultSize

                Grid_Projektauswahl.SetData(lGridRowIndex, "ProjNr", objProjekt.ProjNr, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "ProjBezeichnung", objProjekt.ProjBezeichnung, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "ProjAdr", objProjekt.ProjAdr, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "RechAdr", objProjekt.RechAdr, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "AbtNr", objProjekt.AbtNr, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "Kategorie", objProjekt.Kategorie, False)
                Grid_Projektauswahl.SetData(lGridRowIndex, "Passwort", objProjekt.Passwort, False)

                lGridRowIndex = lGridRowIndex + 1
            Next
        Else
            ' No result array, so only the header row is kept.
            Grid_Projektauswahl.Rows.Count = 1
        End If

        ' Auto-sizing runs only when the setting is exactly 1.
        If objSettings.GridUebAutoSizeCol = 1 Then
            Grid_Projektauswahl.AutoSizeCols()
        End If

        If objSettings.GridUebAutoSizeRow = 1 Then
            Grid_Projektauswahl.AutoSizeRows()
        End If

        gridComplete = True
        ' Called directly so the detail area reflects the current selection once the rows are
        ' complete.
        Grid_Projektauswahl_AfterSelChange(Nothing, Nothing)
    End Sub


    Private Sub ClearDetailanzeige()

    End Sub

    Private Sub AktualisiereDetailanzeige(sProjNr As String)

    End Sub


    Private Sub Grid_Projektauswahl_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Projektauswahl.AfterSelChange


        ClearDetailanzeige()

        ' Detail data is read only after aktualisiereGrid has finished, using the ProjNr column of
        ' the selected row.
        If gridComplete And Grid_Projektauswahl.RowSel >= 0 Then
            AktualisiereDetailanzeige(Grid_Projektauswahl.GetData(Grid_Projektauswahl.RowSel, "ProjNr").ToString)
        End If


    End Sub

    Private Sub Grid_Projektauswahl_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Projektauswahl.DoubleClick

        ' RowSel 0 is the header row and a negative value means no selection; neither can be taken
        ' over.
        If Grid_Projektauswahl.RowSel <= 0 Then Return

        but_Uebernahme_Click(Nothing, Nothing)

    End Sub

    Private Sub but_Uebernahme_Click(sender As Object, e As EventArgs) Handles but_Uebernahme.Click
        ' The search type is saved before the takeover checks, so it is stored even when the
        ' takeover is refused later.
        bnMOBBasis.clsFunctions.setGrdFeld("ProjektRecherche", cb_SuchArt.SelectedIndex.ToString)

        ProjektUebernehmenEinzeln()

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub but_Suche_Click(sender As Object, e As EventArgs) Handles but_Suche.Click
        ' Needed because the Enter key in tb_Suche calls this method directly, bypassing the
        ' disabled button in fixed-list mode.
        If Not but_Suche.Enabled Then Return

        ' An empty term is rejected before any connection attempt.
        If tb_Suche.Text = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein", "Suchbegriff ungültig", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.bnStatusProgressText = "Verbindungsaufbau"
        Me.bnStatusProgress = enuStatusProgress.klVollbalken
        Application.DoEvents()


        Dim lFehler As String = ""
        If Not objConnector.testZugriff(lFehler) Then
            Me.Cursor = Cursors.Arrow
            Me.bnStatusProgress = enuStatusProgress.klKeinStatus
            Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & lFehler, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End If


        Dim objState As New MobStateInfo
        objState.Message = ""
        objState.state = True

        Me.bnStatusProgressText = "Suche nach Projekten"
        Application.DoEvents()

        Try
            Dim lSuchArt As SuchArtProjekt = Nothing
            ' The combo index must match this order. An index outside 0 to 7 leaves the enum's
            ' default value.
            Select Case cb_SuchArt.SelectedIndex
                Case 0 : lSuchArt = SuchArtProjekt.AlleFelder
                Case 1 : lSuchArt = SuchArtProjekt.AlleAdrFelder
                Case 2 : lSuchArt = SuchArtProjekt.ProjektNr
                Case 3 : lSuchArt = SuchArtProjekt.PBez
                Case 4 : lSuchArt = SuchArtProjekt.Abtr
                Case 5 : lSuchArt = SuchArtProjekt.Kategorie
                Case 6 : lSuchArt = SuchArtProjekt.ProjektAdr
                Case 7 : lSuchArt = SuchArtProjekt.RechnungsAdr
            End Select

            Dim lProjektstatus As Projektstatus = Nothing
            ' Same index-to-enum mapping for the status filter. An index outside 0 to 3 leaves the
            ' default.
            Select Case cb_SuchStatus.SelectedIndex
                Case 0 : lProjektstatus = Projektstatus.AlleStati
                Case 1 : lProjektstatus = Projektstatus.AuftragUnvergeben
                Case 2 : lProjektstatus = Projektstatus.AuftragVergeben
                Case 3 : lProjektstatus = Projektstatus.AuftragVerrechnet
            End Select


            objMobProjekte = Nothing
            ' The hit limit comes from the selected item's text, e.g. an item reading 50 requests
            ' at most 50 projects. A non-numeric item throws and ends in the Catch below.
            If objConnector.objService.GetProjekte(objConnector.objAuth, objState, Integer.Parse(cb_AnzTreffer.SelectedItem.ToString), tb_Suche.Text, lSuchArt, lProjektstatus, objMobProjekte) Then
                Me.bnStatusProgressText = "Aktualisiere Anzeige"
                Application.DoEvents()

                aktualisiereGrid()

                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.klKeinStatus
                Application.DoEvents()

            Else
                Me.Cursor = Cursors.Arrow
                Me.bnStatusProgress = enuStatusProgress.klKeinStatus
                Application.DoEvents()
                MessageBox.Show("Fehlber beim Suchen nach Projekten: " & objState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Me.bnStatusProgress = enuStatusProgress.klKeinStatus
            Application.DoEvents()
            MessageBox.Show("Fehler beim Suchen nach Projekten: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try


    End Sub


    Private Sub tb_Suche_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Suche.KeyDown
        ' Lets Enter in the search box run the same search as the button.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            but_Suche_Click(Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Takes over the selected project: refuses password-protected rows, finds the full project
    ''' object, loads its addresses and saves it locally. Only then does it close the form and raise
    ''' the event. Any early exit leaves the form open and raises nothing.
    ''' </summary>
    Private Sub ProjektUebernehmenEinzeln()

        If Grid_Projektauswahl.RowSel < 1 Then
            Exit Sub
        End If

        ' Checked for Nothing first because ToString on a missing cell value would throw.
        If Grid_Projektauswahl.GetData(Grid_Projektauswahl.RowSel, "Passwort") IsNot Nothing Then
            If Grid_Projektauswahl.GetData(Grid_Projektauswahl.RowSel, "Passwort").ToString <> "" Then
                MessageBox.Show("Dieses Projekt ist passwortgeschützt. Eine Übernahme ist daher nicht möglich." & vbNewLine & "Bitte wenden Sie sich an den zuständigen Sachbearbeiter um den Passwortschutz aufheben zu lassen.", "Projekt passwortgeschützt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        ' The grid holds only some fields, so the full object, including ArchAdr and BauHrAdr, is
        ' looked up by ProjNr. The first match wins.
        Dim lProjNr As String = Grid_Projektauswahl.GetData(Grid_Projektauswahl.RowSel, "ProjNr").ToString

        Dim lMobProjekt As de.velvoro.mob.MobProjekt = Nothing
        If objMobProjekte Is Nothing Then
            Exit Sub
        End If

        For Each objProjekt As de.velvoro.mob.MobProjekt In objMobProjekte
            If objProjekt.ProjNr = lProjNr Then
                lMobProjekt = objProjekt
                Exit For
            End If
        Next

        If lMobProjekt Is Nothing Then Exit Sub


        ' Collects the distinct, non-empty address numbers from the four address fields. For
        ' example, ProjAdr "100", RechAdr "100", ArchAdr "" and BauHrAdr "200" give "100" and
        ' "200".
        Dim lAdressenliste As New List(Of String)
        If lMobProjekt.ProjAdr <> "" Then
            If Not lAdressenliste.Contains(lMobProjekt.ProjAdr) Then lAdressenliste.Add(lMobProjekt.ProjAdr)
        End If

        If lMobProjekt.RechAdr <> "" Then
            If Not lAdressenliste.Contains(lMobProjekt.RechAdr) Then lAdressenliste.Add(lMobProjekt.RechAdr)
        End If

        If lMobProjekt.ArchAdr <> "" Then
            If Not lAdressenliste.Contains(lMobProjekt.ArchAdr) Then lAdressenliste.Add(lMobProjekt.ArchAdr)
        End If

        If lMobProjekt.BauHrAdr <> "" Then
            If Not lAdressenliste.Contains(lMobProjekt.BauHrAdr) Then lAdressenliste.Add(lMobProjekt.BauHrAdr)
        End If

        ' The loader gets the same settings and connector as this form and must be initialised
        ' before loading.
        Dim objAdressOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline()
        objAdressOnline.init(objSettings, objConnector)

        For Each sKdnr As String In lAdressenliste
            ' Each distinct address is loaded once, in the order collected, with this form passed
            ' as the third argument.
            objAdressOnline.loadAdresseOnline(sKdnr, False, Me)
        Next

        ' The web-service object is converted to the local project type before saving. If saving
        ' fails, the method stops before closing the form or raising the event.
        Dim lProjekt As bnMOBBasis.cls_Projekt = bnMOBBasis.clsFunctions.CastMOBProjekt(lMobProjekt)
        If Not bnMOBBasis.clsFunctions.insertProjekt(lProjekt) Then
            MessageBox.Show("Das Projekt konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Projektübernahme ist möglich, aber die Detailinformationen zum Projekt können nicht angezeigt werden.", "Fehler beim speichern des Projektes", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Me.bnStatusProgress = enuStatusProgress.klKeinStatus
        Application.DoEvents()
        ' The form is closed (hidden, so that its ShowDialog returns) before the event. Handlers
        ' get only the project number and must not rely on this form's controls.
        Me.Close()
        Application.DoEvents()

        ' Subscribers receive only the project number. Everything else about the project was
        ' stored locally by insertProjekt above.
        RaiseEvent OnProjektUebernommen(New ProjektAuswahlOnlineEventArgs(lMobProjekt.ProjNr))

    End Sub
End Class
