Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

''' <summary>
''' Tab switching, refresh, measurement, interval and device tabs of the V2 plant card, and the
''' field edits for call name and assignment infos. Changes are stored in the INSERT/UPDATE tables
''' of the local maintenance database and go to the head office with the order's sync.
''' </summary>
Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

#Region "Tabs und Aktualisieren"

    ''' <summary>
    ''' Each page change sets the panel icon and the action button's menu, then refreshes that page
    ''' with False, so cached lists are reused and loaded only while still Nothing. A page name with
    ''' no Case here leaves icon, button and content unchanged.
    ''' </summary>
    Private Sub Tab_Wartung_SelectedTabChanged(sender As Object, e As Janus.Windows.UI.Tab.TabEventArgs) Handles Tab_Wartung.SelectedTabChanged
        ' Wie in der V1-Anlagenkarte: die erste Auswahl (ohne vorherige Seite) wird übergangen.
        If e.PreviousPage Is Nothing Then Exit Sub

        Select Case Tab_Wartung.SelectedTab.Name
            ' Plant data and location share one refresh and the plant context menu. These two,
            ' measurements and devices are the only pages where the action button stays enabled.
            Case "TabPage_Anlagedaten", "TabPage_Standort"
                pb_PanelTab.Image = My.Resources.home
                but_Aktionen.Enabled = True
                but_Aktionen.DropDownContextMenu = Cont_Anlagedaten

                Aktualisiere_Tab_Anlage(False)
            Case "TabPage_Zusatzinfos"
                pb_PanelTab.Image = My.Resources.note_pinned
                but_Aktionen.Enabled = False
                but_Aktionen.DropDownContextMenu = Nothing

                Aktualisiere_Tab_Zusatzinfos(False)
            Case "TabPage_Adressen"
                pb_PanelTab.Image = My.Resources.id_card
                but_Aktionen.Enabled = False
                but_Aktionen.DropDownContextMenu = Nothing

                Aktualisiere_Tab_Adressen(False)
            Case "TabPage_Auftragshistorie"
                pb_PanelTab.Image = My.Resources.document_time
                but_Aktionen.Enabled = False
                but_Aktionen.DropDownContextMenu = Nothing

                Aktualisiere_Tab_Auftragshistorie(False)
            Case "TabPage_Intervalle"
                pb_PanelTab.Image = My.Resources.document_time
                but_Aktionen.Enabled = False
                but_Aktionen.DropDownContextMenu = Nothing

                ' The interval page filters to the order's own interval only when the assignment
                ' box is both visible and ticked. A hidden box counts as unticked even if its
                ' Checked state is still True.
                Aktualisiere_Tab_Intervalle(False, cb_IntervallZuordnung.Visible And cb_IntervallZuordnung.Checked)
            Case "TabPage_Anlagenbuch"
                pb_PanelTab.Image = My.Resources.note_pinned
                but_Aktionen.Enabled = False
                but_Aktionen.DropDownContextMenu = Nothing

                Aktualisiere_Tab_Anlagenbuch(False)
            Case "TabPage_Messdaten"
                pb_PanelTab.Image = My.Resources.oszillograph
                but_Aktionen.Enabled = True
                but_Aktionen.DropDownContextMenu = Cont_Messdaten

                Aktualisiere_Tab_Messdaten(False)
            Case "TabPage_Geraetedaten"
                pb_PanelTab.Image = My.Resources.nut_and_bolt
                but_Aktionen.Enabled = True
                but_Aktionen.DropDownContextMenu = Cont_Gerätedaten

                Aktualisiere_Tab_Gerätedaten(False)
        End Select
    End Sub

    ''' <summary>
    ''' Reloads this one plant from the main system and then rebuilds the whole control. A blank
    ''' plant number stops here, before any connection is tried.
    ''' </summary>
    Private Sub but_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Aktualisieren.Click
        ' Removing spaces makes a number of only blanks, such as "   ", count as empty.
        If AnlagenNr.Replace(" ", "") = "" Then
            MessageBox.Show("Es ist keine gültige Wartungs-Anlagennummer hinterlegt.", "Leere Anlagennr.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The default button is No (Button2), so pressing Enter does not start a connection the
        ' user has not confirmed.
        If MessageBox.Show("Das Aktualisieren der Anlagendaten (Anlagennr.: " & AnlagenNr & ") benötigt eine Verbindung zum Hauptsystem (i.d.R. über Ihre Internetverbindung). Wollen Sie die Aktualisierung nun abrufen ?", "Verbindung benötigt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim oq As New clsWartungOnline
            ' The caches are reset only when both init and the single-plant reload succeed; on any
            ' failure the cached lists stay as they were and nothing is redrawn.
            If oq.init(objSettings, objConnector) = True Then
                If oq.W2AnlageNachladenEinzeln(AnlagenNr, Me.ParentForm, AnlagenArt) = True Then
                    ' Zwischengespeicherte Listen verwerfen, damit jede Seite die frischen Daten liest.
                    myWartungsanlage = Nothing
                    myWartungVerträge = Nothing
                    myWartungAdresszuordnungen = Nothing
                    myWartungAufträge = Nothing
                    myWartungLogbuch = Nothing
                    myWartungIntervalle = Nothing
                    myWartungMessdaten = Nothing
                    myWartungMessdatenArten = Nothing
                    myWartungGeräteEbenen = Nothing
                    ' The level picker is emptied because the device page fills it only while it
                    ' is empty; otherwise it would keep listing the old levels.
                    cb_Gerätedaten_Ebene.Items.Clear()
                    AdressZusatzGridComplete = False
                    ' The control's load handler is called directly with Nothing arguments, so the
                    ' pages are built again from the emptied caches.
                    ctrlWartungOffline_Load(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

#End Region

#Region "Tab Messdaten"

    ''' <summary>
    ''' Fills the measurement grid: stored rows of the main system in black, rows added under this
    ''' order in blue (editable), rows of other orders in dark green. Column names are the field
    ''' names of cls_W2Messdaten; WMGuid and WMMontageauftragsnummer carry the INSERT key.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Messdaten(ByVal VorherNeuLaden As Boolean)
        ' Rights for measurements: 2 or more may add rows, 1 may only read, and below 1 the grid
        ' is hidden and the method stops. The write check runs first, so add-new is already off
        ' when the read check exits.
        Dim bSchreiben As Boolean = objSettings.GetRight(clsSettings.BenutzerRecht.Wartungen_Messdaten) >= 2
        If Not bSchreiben Then
            Grid_Messdaten_Bestehende.AllowAddNew = False
            Cont_Messdaten.Commands("Messdaten_NeueZeile").Enabled = Janus.Windows.UI.InheritableBoolean.False
        End If
        If objSettings.GetRight(clsSettings.BenutzerRecht.Wartungen_Messdaten) < 1 Then
            Grid_Messdaten_Bestehende.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für Messdaten.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Either list is fetched again when a reload is requested or when it was never loaded;
        ' otherwise the list cached by an earlier call is drawn.
        If VorherNeuLaden Or myWartungMessdaten Is Nothing Then myWartungMessdaten = getW2Messdaten(AnlagenNr)
        If VorherNeuLaden Or myWartungMessdatenArten Is Nothing Then myWartungMessdatenArten = getW2MessdatenArten()

        ' Vorlagen: "Id | Art". Sie dienen zum Anlegen der ersten Zeile, danach gibt die Art der
        ' vorhandenen Zeilen die Spalten vor.
        cb_Messdaten_Vorlagen.Items.Clear()
        ' Each template entry reads "Id | Art"; for example, type 4 named "Druck" gives "4 |
        ' Druck".
        If myWartungMessdatenArten IsNot Nothing Then
            For Each oArt As cls_W2MessdatenArten In myWartungMessdatenArten
                cb_Messdaten_Vorlagen.Items.Add(oArt.Id.ToString & " | " & oArt.Art)
            Next
        End If
        ' The template picker appears only for writers, only when templates exist, and only when
        ' the plant has no measurement rows yet. The Count test sits behind AndAlso, so a Nothing
        ' list is never read and simply keeps the picker hidden.
        Dim bVorlagen As Boolean = bSchreiben And cb_Messdaten_Vorlagen.Items.Count > 0 And myWartungMessdaten IsNot Nothing AndAlso myWartungMessdaten.Count = 0
        cb_Messdaten_Vorlagen.Visible = bVorlagen
        but_Messdaten_Vorlagen.Visible = bVorlagen
        ' Preselecting the first entry means a template is always chosen while the picker is
        ' visible.
        If bVorlagen Then cb_Messdaten_Vorlagen.SelectedIndex = 0

        Grid_Messdaten_Bestehende.Redraw = False
        ' Rows are removed from the bottom up, so the indexes still to remove do not shift. The
        ' loop stops at 1 and keeps the header row 0.
        For i As Integer = Grid_Messdaten_Bestehende.Rows.Count - 1 To 1 Step -1
            Grid_Messdaten_Bestehende.Rows.Remove(i)
        Next

        If myWartungMessdaten IsNot Nothing Then
            ' j is the grid row of the current item. It starts at 1 because row 0 is the header,
            ' and it matches the row just added because the grid was emptied down to the header.
            Dim j As Integer = 1
            For Each oMD As cls_W2Messdaten In myWartungMessdaten
                Dim aktRow As Row = Grid_Messdaten_Bestehende.Rows.Add()
                ' Rows are drawn 30% taller than the default; a default height of 20 gives
                ' CInt(26.0) = 26.
                aktRow.Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)
                SetzeZeileAusObjekt(Grid_Messdaten_Bestehende, j, oMD)
                ' The hidden key columns take the record's INSERT Guid and order number; the
                ' delete and edit paths read a row's origin from them.
                Grid_Messdaten_Bestehende.SetData(j, "WMGuid", oMD._INSERTGuid, False)
                Grid_Messdaten_Bestehende.SetData(j, "WMMontageauftragsnummer", oMD._INSERTMontageauftragsnummer, False)

                ' Only rows this mechanic added under the current order can be edited, and only
                ' with write rights. Rows from other orders are dark green and rows from the main
                ' system keep the default colour; both stay read-only.
                If oMD.Herkunftstyp = cls_W2Messdaten.eHerkunftstyp.INSERT_MobMonteur Then
                    If oMD._INSERTMontageauftragsnummer = Montageauftragsnummer Then
                        aktRow.AllowEditing = bSchreiben
                        aktRow.StyleNew.ForeColor = Color.Blue
                    Else
                        aktRow.AllowEditing = False
                        aktRow.StyleNew.ForeColor = Color.DarkGreen
                    End If
                Else
                    aktRow.AllowEditing = False
                End If
                j += 1
            Next
        End If

        ' Column setup and auto-sizing run after all rows are in, while Redraw is still off, so
        ' the grid paints only once.
        Aktualisiere_Tab_MessdatenGridspalten()
        Grid_Messdaten_Bestehende.AutoSizeCols()
        Grid_Messdaten_Bestehende.Redraw = True
    End Sub

    ''' <summary>
    ''' A row added in the grid (or by the new-row command) is stored at once as an INSERT of this
    ''' order, with the measurement type of the grid. If storing fails the row is removed again.
    ''' </summary>
    Private Sub Grid_Messdaten_Bestehende_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Messdaten_Bestehende.AfterAddRow
        ' The cache is filled first, so a grid that was never drawn through the refresh still has
        ' a list here.
        If myWartungMessdaten Is Nothing Then myWartungMessdaten = getW2Messdaten(AnlagenNr)

        ' Every added row becomes its own INSERT record, with a new Guid as key and the current
        ' order number; that order number is what later makes the row blue and editable. Datum is
        ' today's date without time, while ErfasstDatum keeps the exact time.
        Dim neueMessdaten As New cls_W2Messdaten(cls_W2Messdaten.eHerkunftstyp.INSERT_MobMonteur)
        neueMessdaten._INSERTGuid = System.Guid.NewGuid.ToString
        neueMessdaten._INSERTMontageauftragsnummer = Montageauftragsnummer
        neueMessdaten.fkAnlagenNr = AnlagenNr
        ' With no current measurement type (oArtMessung Nothing) the record is stored without an
        ' Art.
        If oArtMessung IsNot Nothing Then neueMessdaten.Art = oArtMessung.Art
        neueMessdaten.Datum = Date.Today
        neueMessdaten.Benutzer = objSettings.ALVEDORMonteurBenutzerKrzl
        neueMessdaten.ErfasstUser = objSettings.ALVEDORMonteurBenutzerKrzl
        neueMessdaten.ErfasstDatum = Date.Now

        ' On success the row is filled from the stored object, so it shows the defaults set above,
        ' and the cache is read again so it contains the new record.
        If clsFunctions.insertW2MessdatenINSERT(AnlagenNr, neueMessdaten) Then
            SetzeZeileAusObjekt(Grid_Messdaten_Bestehende, e.Row, neueMessdaten)
            Grid_Messdaten_Bestehende.SetData(e.Row, "WMGuid", neueMessdaten._INSERTGuid, False)
            Grid_Messdaten_Bestehende.SetData(e.Row, "WMMontageauftragsnummer", neueMessdaten._INSERTMontageauftragsnummer, False)
            Grid_Messdaten_Bestehende.Rows(e.Row).AllowEditing = True
            Grid_Messdaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
            Grid_Messdaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)
            myWartungMessdaten = getW2Messdaten(AnlagenNr)
        Else
            MessageBox.Show("Die Messdatenzeile konnte nicht in der DB hinzugefügt werden!")
            Grid_Messdaten_Bestehende.Rows.Remove(e.Row)
            Aktualisiere_Tab_Messdaten(True)
        End If
    End Sub

#End Region

#Region "Tab Intervalle"

    ''' <summary>
    ''' Lists the plant's maintenance intervals. With bNurZugeordnete only the interval this order
    ''' belongs to (Herkunftsart 1, HerkunftId) is shown; that interval is highlighted in any case.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Intervalle(ByVal VorherNeuLaden As Boolean, ByVal bNurZugeordnete As Boolean)
        ' Intervals are cached like the other lists. The level and group lookups are built on
        ' first use because the Ebene and Gruppe columns need them.
        If VorherNeuLaden Or myWartungIntervalle Is Nothing Then myWartungIntervalle = getW2Intervalle(AnlagenNr)
        If myWartungGeräteEbenenDic Is Nothing Then LadeGeräteEbenenUndGruppen()

        ' iZugeordnet stays -1 unless the order came from an interval (Herkunftsart 1) with a
        ' positive id; for example, HerkunftId 17 makes interval 17 the assigned one.
        Dim iZugeordnet As Integer = -1
        If myWartungsauftrag IsNot Nothing Then
            If myWartungsauftrag.Herkunftsart = 1 And myWartungsauftrag.HerkunftId > 0 Then iZugeordnet = myWartungsauftrag.HerkunftId
        End If

        ' The completeness flag is False for the whole rebuild and is set True only after all rows
        ' are drawn, just before the selection handler runs.
        IntervalleGridComplete = False
        Grid_Intervalle.Redraw = False
        For i As Integer = Grid_Intervalle.Rows.Count - 1 To 1 Step -1
            Grid_Intervalle.Rows.Remove(i)
        Next

        If myWartungIntervalle IsNot Nothing Then
            Dim j As Integer = 1
            For Each oInt As cls_W2Intervall In myWartungIntervalle
                ' With the filter on, every interval except the assigned one is skipped. If
                ' nothing is assigned (iZugeordnet -1), the filter has no effect and all intervals
                ' are listed.
                If bNurZugeordnete And iZugeordnet > 0 And oInt.Id <> iZugeordnet Then Continue For

                Dim aktRow As Row = Grid_Intervalle.Rows.Add()
                aktRow.Height = CInt(1.3 * Grid_Intervalle.Rows.DefaultSize)
                SetzeZeileAusObjekt(Grid_Intervalle, j, oInt)
                ' Level and group columns show names taken from the lookup dictionaries instead of
                ' the raw ids.
                Grid_Intervalle.SetData(j, "Ebene", getmyWartungGeräteEbenenDic(oInt.fkEbeneId), False)
                Grid_Intervalle.SetData(j, "Gruppe", getmyWartungGeräteGruppenDic(oInt.fkGruppeId), False)
                ' The assigned interval is highlighted whether or not the filter is on.
                If oInt.Id = iZugeordnet Then aktRow.StyleNew.BackColor = Color.LightYellow
                j += 1
            Next
        End If

        Grid_Intervalle.AutoSizeCols()
        Grid_Intervalle.Redraw = True
        IntervalleGridComplete = True
        ' The selection handler is called by hand, so it runs once for the rebuilt grid even if
        ' the rebuild raised no selection change.
        Grid_Intervalle_AfterSelChange(Nothing, Nothing)
    End Sub

#End Region

#Region "Tab Gerätedaten"

    ''' <summary>
    ''' Loads levels and groups of the plant and their id-to-name lookups.
    ''' </summary>
    Private Sub LadeGeräteEbenenUndGruppen()
        ' A Nothing result is replaced by an empty list, so the picker and the lookups below can
        ' loop over it without checks.
        myWartungGeräteEbenen = getW2GeräteEbenen(AnlagenNr)
        myWartungGeräteGruppen = getW2GeräteGruppen(AnlagenNr)
        If myWartungGeräteEbenen Is Nothing Then myWartungGeräteEbenen = New List(Of cls_W2GeraeteEbene)
        If myWartungGeräteGruppen Is Nothing Then myWartungGeräteGruppen = New List(Of cls_W2GeraeteGruppe)

        ' Both lookups are built anew on each call. For a duplicate id the first name wins and
        ' later ones are skipped, instead of Add throwing.
        myWartungGeräteEbenenDic = New Dictionary(Of Integer, String)
        For Each ge As cls_W2GeraeteEbene In myWartungGeräteEbenen
            If Not myWartungGeräteEbenenDic.ContainsKey(ge.Id) Then myWartungGeräteEbenenDic.Add(ge.Id, ge.Bezeichnung)
        Next
        myWartungGeräteGruppenDic = New Dictionary(Of Integer, String)
        For Each gg As cls_W2GeraeteGruppe In myWartungGeräteGruppen
            If Not myWartungGeräteGruppenDic.ContainsKey(gg.Id) Then myWartungGeräteGruppenDic.Add(gg.Id, gg.Bezeichnung)
        Next
    End Sub

    ''' <summary>
    ''' Rights as in the V1 card: below 3 no deleting, below 2 no adding, below 1 no reading. The
    ''' level list starts with "*" (all levels); selecting it loads the grid.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Gerätedaten(ByVal VorherNeuLaden As Boolean)
        ' Each threshold only switches features off: right 2 loses only deleting, right 1 loses
        ' deleting and adding, and right 0 loses all of that and then hides the grid.
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 3 Then
            Cont_Gerätedaten.Commands("Gerätedaten_ZeileLoeschen").Enabled = Janus.Windows.UI.InheritableBoolean.False
        End If
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 2 Then
            Grid_Gerätedaten_Bestehende.AllowAddNew = False
            Cont_Gerätedaten.Commands("Gerätedaten_NeueZeile").Enabled = Janus.Windows.UI.InheritableBoolean.False
            but_AddEbene.Enabled = False
        End If
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 1 Then
            Grid_Gerätedaten_Bestehende.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für Gerätedaten.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Reloading levels and groups also empties the level picker, so it is rebuilt below from
        ' the fresh list.
        If VorherNeuLaden Or myWartungGeräteEbenen Is Nothing Or myWartungGeräteGruppen Is Nothing Then
            LadeGeräteEbenenUndGruppen()
            cb_Gerätedaten_Ebene.Items.Clear()
        End If

        ' The picker is filled only while empty, so switching tabs keeps the level the user chose.
        ' The "*" entry at index 0 stands for all levels.
        If cb_Gerätedaten_Ebene.Items.Count = 0 Then
            cb_Gerätedaten_Ebene.Items.Add("* | Alle Geräte aller Ebenen")
            For Each ge As cls_W2GeraeteEbene In myWartungGeräteEbenen
                cb_Gerätedaten_Ebene.Items.Add(ge.Id.ToString & " | " & ge.Bezeichnung)
            Next
            ' Raises SelectedIndexChanged, which loads the devices and draws the grid.
            cb_Gerätedaten_Ebene.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Draws myWartungGeräte into the grid. With VorherNeuLaden the devices of the selected level
    ''' and group are read again first. Colours and editing follow the origin of each row: master
    ''' data black, changes (UPDATE) dark red / brown, new devices (INSERT) blue / dark green, the
    ''' second colour for rows of other orders, which stay read-only.
    ''' </summary>
    Private Sub aktualisiereGerätedatenGrid(ByVal VorherNeuLaden As Boolean)
        ' Only with a reload are the devices of the current picker choices fetched, with -1 for a
        ' missing level or group; level 3 and no group gives getW2Geräte(AnlagenNr, 3, -1).
        ' Without a reload the cached myWartungGeräte is drawn as it is.
        If VorherNeuLaden Then
            Dim selGE As cls_W2GeraeteEbene = getGeräteEbeneSelected()
            Dim selGG As cls_W2GeraeteGruppe = getGeräteGruppeSelected()
            myWartungGeräte = getW2Geräte(AnlagenNr, If(selGE Is Nothing, -1, selGE.Id), If(selGG Is Nothing, -1, selGG.Id))
        End If

        ' Write rights (2 or more) decide below which rows can be edited.
        Dim bSchreiben As Boolean = objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) >= 2

        ' Benutzerfelder der Geräte: Beschriftung und Sichtbarkeit aus den WW2-Einstellungen.
        For iFeld As Integer = 1 To 50
            ' Each of the 50 user field columns starts hidden. Only a setting with the same Index
            ' gives it a caption and shows it when Aktiv is set, and the first matching setting
            ' wins; fields without a setting stay hidden.
            Dim colB As Column = Grid_Gerätedaten_Bestehende.Cols("Benutzer" & iFeld.ToString)
            colB.Visible = False
            If oWW2Settings IsNot Nothing AndAlso oWW2Settings.BenutzerfeldEinstellungenGeraete IsNot Nothing Then
                For Each myF As DtoBenutzerfeldEinstellung In oWW2Settings.BenutzerfeldEinstellungenGeraete
                    If myF.Index = iFeld Then
                        colB.Caption = myF.Bezeichnung
                        colB.Visible = myF.Aktiv
                        Exit For
                    End If
                Next
            End If
        Next

        ' The interval filter needs the box visible and ticked and the interval device list
        ' present. With that list Nothing, all devices are shown.
        Dim bNurIntervallGeräte As Boolean = cb_GerätedatenZuordnung.Visible And cb_GerätedatenZuordnung.Checked And myWartungsintervallGeraeteInts IsNot Nothing

        Grid_Gerätedaten_Bestehende.Redraw = False
        For i As Integer = Grid_Gerätedaten_Bestehende.Rows.Count - 1 To 1 Step -1
            Grid_Gerätedaten_Bestehende.Rows.Remove(i)
        Next

        If myWartungGeräte IsNot Nothing Then
            Dim j As Integer = 1
            For Each oGer As cls_W2Geraet In myWartungGeräte
                ' Devices whose GeraeteId is not in the interval's list are skipped, so j counts
                ' only rows actually added.
                If bNurIntervallGeräte AndAlso Not myWartungsintervallGeraeteInts.Contains(oGer.GeraeteId) Then Continue For

                Dim xRow As Row = Grid_Gerätedaten_Bestehende.Rows.Add()
                xRow.Height = CInt(1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize)
                SetzeZeileAusObjekt(Grid_Gerätedaten_Bestehende, j, oGer)
                Grid_Gerätedaten_Bestehende.SetData(j, "Ebene", getmyWartungGeräteEbenenDic(oGer.fkEbeneId), False)
                Grid_Gerätedaten_Bestehende.SetData(j, "Gruppe", getmyWartungGeräteGruppenDic(oGer.fkGruppeId), False)
                Grid_Gerätedaten_Bestehende.SetData(j, "WGGuid", oGer._INSERTGuid, False)
                Grid_Gerätedaten_Bestehende.SetData(j, "WGMontageauftragsnummer", oGer._INSERTMontageauftragsnummer, False)

                ' A row counts as this order's when its stored order number equals the current
                ' one. For example, an INSERT row of another order gets DarkGreen and stays
                ' read-only even for writers.
                Dim bEigenerAuftrag As Boolean = (oGer._INSERTMontageauftragsnummer = Montageauftragsnummer)
                Select Case oGer.Herkunftstyp
                    Case cls_W2Geraet.eHerkunftstyp.INSERT_MobMonteur
                        xRow.AllowEditing = bSchreiben And bEigenerAuftrag
                        xRow.StyleNew.ForeColor = If(bEigenerAuftrag, Color.Blue, Color.DarkGreen)
                    Case cls_W2Geraet.eHerkunftstyp.UPDATE_MobMonteur
                        xRow.AllowEditing = bSchreiben And bEigenerAuftrag
                        xRow.StyleNew.ForeColor = If(bEigenerAuftrag, Color.DarkRed, Color.Brown)
                    ' Master-data rows keep the default colour and are editable with write rights
                    ' alone.
                    Case Else
                        xRow.AllowEditing = bSchreiben
                End Select
                j += 1
            Next
        End If

        Grid_Gerätedaten_Bestehende.AutoSizeCols()
        Grid_Gerätedaten_Bestehende.Redraw = True
    End Sub

    ''' <summary>
    ''' Group filter inside the chosen level; "*" shows all groups of the level. While the level
    ''' change refills this list (GeräteGridComplete False) nothing is loaded here.
    ''' </summary>
    Private Sub cb_Gerätedaten_Gruppe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Gerätedaten_Gruppe.SelectedIndexChanged
        If Not GeräteGridComplete Then Exit Sub
        If cb_Gerätedaten_Gruppe.SelectedItem Is Nothing Then Exit Sub

        ' Entries look like "Id | Name": "5 | Pumpen" gives group 5 and the text "Pumpen", and "*
        ' | ..." gives group -1. Text without "|", or with a non-numeric id, is ignored.
        Dim sText As String = cb_Gerätedaten_Gruppe.SelectedItem.ToString
        If Not sText.Contains("|") Then Exit Sub
        Dim arrText() As String = sText.Split("|"c)
        Dim iGruppe As Integer = -1
        If Trim(arrText(0)) <> "*" Then
            If Not Integer.TryParse(Trim(arrText(0)), iGruppe) Then Exit Sub
        End If
        ' Split cuts at every "|", so a group name that itself contains "|" is shown only up to
        ' that bar.
        tb_Gerätedaten_GruppeBeschr.Text = Trim(arrText(1))

        ' The level comes from the current level picker. The devices just read are drawn without a
        ' second reload.
        Dim selGE As cls_W2GeraeteEbene = getGeräteEbeneSelected()
        myWartungGeräte = getW2Geräte(AnlagenNr, If(selGE Is Nothing, -1, selGE.Id), iGruppe)
        aktualisiereGerätedatenGrid(False)
    End Sub

    Private Sub cb_GerätedatenZuordnung_CheckedChanged(sender As Object, e As EventArgs) Handles cb_GerätedatenZuordnung.CheckedChanged
        ' Die CheckBox ist nur bei einem Auftrag zu einem Wartungsintervall zu sehen.
        If cb_GerätedatenZuordnung.Visible Then aktualisiereGerätedatenGrid(False)
    End Sub

    ''' <summary>
    ''' A new device row is stored at once as an INSERT of this order in the selected level and
    ''' group. A level must be chosen; otherwise the row is removed again.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Gerätedaten_Bestehende.AfterAddRow
        ' The level is checked before anything is written, so no record exists for a row without a
        ' level. A missing group is allowed and stored as -1.
        Dim selGE As cls_W2GeraeteEbene = getGeräteEbeneSelected()
        If selGE Is Nothing Then
            MessageBox.Show("Bitte wählen Sie zuerst die Ebene aus, in der das Gerät angelegt werden soll.", "Keine Ebene gewählt", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Grid_Gerätedaten_Bestehende.Rows.Remove(e.Row)
            Exit Sub
        End If
        Dim selGG As cls_W2GeraeteGruppe = getGeräteGruppeSelected()

        Dim neuesGerät As New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.INSERT_MobMonteur)
        neuesGerät._INSERTGuid = System.Guid.NewGuid.ToString
        neuesGerät._INSERTMontageauftragsnummer = Montageauftragsnummer
        ' GeraeteId -1 marks a device that exists only as an INSERT. The delete command uses this
        ' value to choose between the INSERT and the UPDATE table.
        neuesGerät.GeraeteId = -1
        neuesGerät.fkEbeneId = selGE.Id
        neuesGerät.fkGruppeId = If(selGG Is Nothing, -1, selGG.Id)
        neuesGerät.ErfasstUser = objSettings.ALVEDORMonteurBenutzerKrzl
        neuesGerät.ErfasstDatum = Date.Now
        neuesGerät.GeaendertUser = objSettings.ALVEDORMonteurBenutzerKrzl
        neuesGerät.GeaendertDatum = Date.Now

        ' On success the row is filled from the stored object, and the cache is read again for the
        ' selected level and the new device's group, which is -1 when no group is chosen.
        If clsFunctions.insertW2GeräteINSERT(AnlagenNr, neuesGerät) Then
            SetzeZeileAusObjekt(Grid_Gerätedaten_Bestehende, e.Row, neuesGerät)
            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Ebene", getmyWartungGeräteEbenenDic(neuesGerät.fkEbeneId), False)
            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Gruppe", getmyWartungGeräteGruppenDic(neuesGerät.fkGruppeId), False)
            Grid_Gerätedaten_Bestehende.SetData(e.Row, "WGGuid", neuesGerät._INSERTGuid, False)
            Grid_Gerätedaten_Bestehende.SetData(e.Row, "WGMontageauftragsnummer", neuesGerät._INSERTMontageauftragsnummer, False)
            Grid_Gerätedaten_Bestehende.Rows(e.Row).AllowEditing = True
            Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
            Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize)
            myWartungGeräte = getW2Geräte(AnlagenNr, selGE.Id, neuesGerät.fkGruppeId)
        Else
            ' On failure the grid row is removed and the devices are read and drawn again, so no
            ' unsaved row stays visible.
            MessageBox.Show("Die Gerätedatenzeile konnte nicht in der DB hinzugefügt werden!")
            Grid_Gerätedaten_Bestehende.Rows.Remove(e.Row)
            aktualisiereGerätedatenGrid(True)
        End If
    End Sub

    ''' <summary>
    ''' The long text column "Info" opens the larger text editor (with text blocks); the result is
    ''' saved like a cell edit.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles Grid_Gerätedaten_Bestehende.BeforeDoubleClick
        ' Only a left double click on the Info cell of an editable data row opens the editor; iRow
        ' < 1 excludes the header row.
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim iRow As Integer = Grid_Gerätedaten_Bestehende.RowSel
        Dim iCol As Integer = Grid_Gerätedaten_Bestehende.ColSel
        If iRow < 1 Or iCol < 0 Then Exit Sub
        If Grid_Gerätedaten_Bestehende.Cols(iCol).Name <> "Info" Then Exit Sub
        If Not Grid_Gerätedaten_Bestehende.Rows(iRow).AllowEditing Then Exit Sub

        Dim sText As String = ""
        ' An empty cell (Nothing) opens the editor with empty text.
        If Grid_Gerätedaten_Bestehende.GetData(iRow, iCol) IsNot Nothing Then sText = Grid_Gerätedaten_Bestehende.GetData(iRow, iCol).ToString
        Dim frmCTB As New frmCellTextbearbeitung(objSettings, objConnector, sText)
        frmCTB.Size = Me.Size
        frmCTB.ShowDialog()
        If frmCTB.myTextWurdeÜbernommen Then
            Grid_Gerätedaten_Bestehende.SetData(iRow, iCol, frmCTB.myTextNew)
            ' The edit handler is called directly, so the dialog text is saved the same way as a
            ' typed cell edit.
            Grid_Gerätedaten_Bestehende_AfterEdit(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(iRow, iCol))
        End If
        frmCTB.Dispose() : frmCTB = Nothing
        ' Cancelling keeps the grid's own in-cell editor from opening on this double click,
        ' whether or not the dialog text was taken.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' New row, delete row (only rows of this order: an INSERT is removed, a change is taken
    ''' back) and undo all device changes of this order (devices, changes, new groups and levels).
    ''' </summary>
    Private Sub Cont_Gerätedaten_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Gerätedaten.CommandClick
        Select Case e.Command.Key
            Case "Gerätedaten_NeueZeile"
                ' Adding a row from code goes through the same INSERT handler as a row added in
                ' the grid.
                Grid_Gerätedaten_Bestehende.Rows.Add()
                ' Mit AllowAddNew steht die leere Neuzeile unten, die angelegte Zeile ist die vorletzte.
                If Grid_Gerätedaten_Bestehende.AllowAddNew Then
                    ' Example: with the header, three devices, the added row and the blank add-new
                    ' row, Count is 6, so Count - 2 = 4 is the added row.
                    Grid_Gerätedaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Gerätedaten_Bestehende.Rows.Count - 2, 0))
                Else
                    Grid_Gerätedaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Gerätedaten_Bestehende.Rows.Count - 1, 0))
                End If

            Case "Gerätedaten_ZeileLoeschen"
                ' Guid, order number and GeraeteId come from the hidden columns of the selected
                ' row. With no data row selected they stay "", "" and -1, which the next check
                ' refuses.
                Dim iRow As Integer = Grid_Gerätedaten_Bestehende.RowSel
                Dim sGuid As String = ""
                Dim sMontage As String = ""
                Dim iGeraeteId As Integer = -1
                If iRow > 0 Then
                    If Grid_Gerätedaten_Bestehende.GetData(iRow, "WGGuid") IsNot Nothing Then sGuid = Grid_Gerätedaten_Bestehende.GetData(iRow, "WGGuid").ToString
                    If Grid_Gerätedaten_Bestehende.GetData(iRow, "WGMontageauftragsnummer") IsNot Nothing Then sMontage = Grid_Gerätedaten_Bestehende.GetData(iRow, "WGMontageauftragsnummer").ToString
                    If Grid_Gerätedaten_Bestehende.GetData(iRow, "GeraeteId") IsNot Nothing Then Integer.TryParse(Grid_Gerätedaten_Bestehende.GetData(iRow, "GeraeteId").ToString, iGeraeteId)
                End If
                ' Only rows with a Guid and the current order number can be deleted; an empty Guid
                ' or another order's number shows the warning instead.
                If sGuid = "" Or sMontage <> Montageauftragsnummer Then
                    MessageBox.Show("Bitte wählen Sie eine Zeile aus, die im Rahmen dieses Auftrags hinzugefügt (blaue Schrift) oder verändert (rote Schrift) wurde.", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                Dim bOk As Boolean
                ' GeraeteId -1 means a new device, so its INSERT record is removed. Any other id
                ' means a change to an existing device, so only its UPDATE record goes and the
                ' stored values come back.
                If iGeraeteId = -1 Then
                    bOk = deleteW2GeräteINSERT(sGuid)
                Else
                    bOk = deleteW2GeräteUPDATE(sGuid)
                End If
                ' After a successful delete the devices of the current selection are read again
                ' and redrawn.
                If bOk Then aktualisiereGerätedatenGrid(True)

            Case "Gerätedaten_Rueckgaengig"
                ' Each delete runs even after an earlier one failed, and each result is And-ed
                ' into bOk, so one failure is still reported. Devices and changes are removed
                ' before the new groups and levels they can point to.
                Dim bOk As Boolean = deleteW2GeräteINSERT(AnlagenNr, Montageauftragsnummer, -1, -1)
                bOk = deleteW2GeräteUPDATE(AnlagenNr, Montageauftragsnummer, -1, -1) And bOk
                bOk = deleteW2GeräteGruppeINSERT(AnlagenNr, Montageauftragsnummer) And bOk
                bOk = deleteW2GeräteEbeneINSERT(AnlagenNr, Montageauftragsnummer) And bOk
                If Not bOk Then
                    MessageBox.Show("Die Änderungen an den Gerätedaten konnten nicht vollständig rückgängig gemacht werden.", "Rückgängig nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
                ' The full reload with True rebuilds the level picker as well, so levels this
                ' order added disappear from it.
                Aktualisiere_Tab_Gerätedaten(True)
        End Select
    End Sub

    ''' <summary>
    ''' Adds a new device level (INSERT of this order) with the name the user enters.
    ''' </summary>
    Private Sub but_AddEbene_Click(sender As Object, e As EventArgs) Handles but_AddEbene.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Ebene hinzufügen"
            f.lbl_Eingabetext.Text = "Bezeichnung der neuen Ebene:"
            f.tb_Eingabetext.Text = ""
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            ' A cancelled dialog or a blank name stores nothing, and the name is saved trimmed.
            If f.bEditÜbernommen And f.tb_Eingabetext.Text.Trim <> "" Then
                Dim neueEbene As New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.INSERT_MobMonteur)
                neueEbene._INSERTGuid = System.Guid.NewGuid.ToString
                neueEbene._INSERTMontageauftragsnummer = Montageauftragsnummer
                ' The new level's id comes from the INSERT id sequence, so it can be picked and
                ' used for new devices before the order syncs.
                neueEbene.Id = getW2GeräteEbenenINSERTNextID()
                neueEbene.fkAnlagenNr = AnlagenNr
                neueEbene.Bezeichnung = f.tb_Eingabetext.Text.Trim
                If insertW2GeräteEbeneINSERT(AnlagenNr, neueEbene) Then
                    ' The refresh rebuilds the picker. The search then matches the prefix "Id |",
                    ' so id 1 does not match "12 | ..." and only the new level is selected, which
                    ' loads its devices.
                    Aktualisiere_Tab_Gerätedaten(True)
                    ' Die neue Ebene gleich auswählen, damit Geräte darin angelegt werden können.
                    For i As Integer = 0 To cb_Gerätedaten_Ebene.Items.Count - 1
                        If cb_Gerätedaten_Ebene.Items(i).ToString.StartsWith(neueEbene.Id.ToString & " |") Then
                            cb_Gerätedaten_Ebene.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If
        End Using
    End Sub

#End Region

#Region "Feldänderungen Anlagedaten"

    ''' <summary>
    ''' The new call name is stored as one plant UPDATE of this order, with -1 as its third
    ''' parameter because the call name has no "Bei" value.
    ''' </summary>
    Private Sub but_EditAnlagenRufname_Click(sender As Object, e As EventArgs) Handles but_EditAnlagenRufname.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Rufname ändern"
            f.lbl_Eingabetext.Text = "Rufname der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenRufname.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                SpeichereAnlagenUpdate(bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Rufname, "Rufname", f.tb_Eingabetext.Text, -1)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The text box allows several lines with both scrollbars and sets no length limit here. The
    ''' change is saved with the "Bei" value currently shown.
    ''' </summary>
    Private Sub but_EditEinsatzinfos_Click(sender As Object, e As EventArgs) Handles but_EditEinsatzinfos.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Einsatzinfos ändern"
            f.lbl_Eingabetext.Text = gb_Einsatzinfos.Text
            f.tb_Eingabetext.Text = tb_Einsatzinfos.Text
            f.tb_Eingabetext.Multiline = True
            f.tb_Eingabetext.ScrollBars = ScrollBars.Both
            f.ShowDialog()

            If f.bEditÜbernommen Then
                SpeichereAnlagenUpdate(bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Einsatzinfos, "NaechsterEinsatzInfos", f.tb_Eingabetext.Text, getEinsatzinfosBei())
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The extra articles are picked from the catalogue (frmW2EditField in article mode) and
    ''' stored as "BereichArtikelnummer;..." text.
    ''' </summary>
    Private Sub but_EditEinsatzinfosArtikel_Click(sender As Object, e As EventArgs) Handles but_EditEinsatzinfosArtikel.Click
        ' bArtikelaufrufmodus switches the dialog to picking from the article catalogue. The
        ' result is saved with the current "Bei" value like the assignment infos.
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Zusatzartikel ändern"
            f.lbl_Eingabetext.Text = "Zusatzartikel (Bereich und Artikelnummer, durch ';' getrennt):"
            f.tb_Eingabetext.Text = tb_EinsatzinfosArtikel.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.bArtikelaufrufmodus = True
            f.ShowDialog()

            If f.bEditÜbernommen Then
                SpeichereAnlagenUpdate(bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.EinsatzinfosArtikel, "Zusatzartikel", f.tb_Eingabetext.Text, getEinsatzinfosBei())
            End If
        End Using
    End Sub

    ''' <summary>
    ''' "Bei" of the assignment infos as shown (-1 = next visit of any kind, 0 or more = next
    ''' maintenance); -1 when the box holds no number.
    ''' </summary>
    Private Function getEinsatzinfosBei() As Integer
        ' "3" gives 3, while "" or "abc" gives -1. TryParse sets iBei to 0 on failure, which is
        ' why the value is set back to -1.
        Dim iBei As Integer = -1
        If Not Integer.TryParse(tb_EinsatzinfosBei.Text, iBei) Then iBei = -1
        Return iBei
    End Function

    ''' <summary>
    ''' Records one changed plant field for this order, replacing an earlier change of the same
    ''' field, in the same way as the other field buttons of the card.
    ''' </summary>
    Private Sub SpeichereAnlagenUpdate(ByVal iFieldId As Integer, ByVal sFieldName As String, ByVal sFieldVal As String, ByVal iFieldParam3 As Integer)
        ' Each change gets a new Guid, the current time and the mechanic's short name.
        Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
        objUpdate.GUID = System.Guid.NewGuid.ToString
        objUpdate.AnlagenNr = AnlagenNr
        objUpdate.Montageauftragsnummer = Montageauftragsnummer
        objUpdate.GeaendertAm = System.DateTime.Now
        objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
        objUpdate.FieldId = iFieldId
        objUpdate.FieldName = sFieldName
        objUpdate.FieldVal = sFieldVal
        objUpdate.FieldParam3 = iFieldParam3

        ' Deleting first and then inserting keeps at most one record per field and order, so the
        ' last edit of a field wins.
        deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
        insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

        ' The list of pending plant changes is redrawn so the new value shows at once.
        Aktualisiere_Tab_AnlageUPDATEs()
    End Sub

#End Region

#Region "Hilfsfunktionen Grid"

    ''' <summary>
    ''' Writes the public fields of oDaten into the grid row, each into the column of the same name
    ''' (case-insensitive). Columns without a matching field are left as they are.
    ''' </summary>
    Private Sub SetzeZeileAusObjekt(ByVal grid As C1FlexGrid, ByVal iRow As Integer, ByVal oDaten As Object)
        ' oDaten must not be Nothing, because its runtime type is read first and each column is
        ' matched against it.
        Dim t As Type = oDaten.GetType
        For Each col As Column In grid.Cols
            ' Columns without a name are skipped, because they cannot match any field.
            If col.Name = "" Then Continue For
            ' Only public instance fields count, not properties. IgnoreCase lets a column named
            ' "geraeteid" still match the field GeraeteId.
            Dim fi As Reflection.FieldInfo = t.GetField(col.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
            ' False writes the value as it is, without converting it to the column's data type,
            ' the same as the other SetData calls here.
            If fi IsNot Nothing Then grid.SetData(iRow, col.Index, fi.GetValue(oDaten), False)
        Next
    End Sub

#End Region

End Class
