' Drives the device data tab and the tab switching of the maintenance control, and opens links
' from the plant remarks and the ten BF fields. A tab change sets the tab icon and the actions
' menu, then refreshes that page. On the device data page, Aktualisiere_Tab_Gerätedaten fills the
' level combo, and selecting a level rebuilds the grid from that level's header cells and device
' rows. A row added in the grid is written to the database at once as an insert for the current
' order. myWartungGeräteEbenen, myWartungGeräte, AnlagenNr and Montageauftragsnummer are shared
' across these steps.
Imports System.Media.SystemSounds
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applies the user's device data right before loading anything. The checks add up: right 2
    ''' only loses delete, right 1 also loses adding, and right 0 also hides the grid and leaves.
    ''' When VorherNeuLaden is True, the levels are fetched again and the combo is emptied so it is
    ''' filled anew below.
    ''' </summary>
    Private Sub Aktualisiere_Tab_Gerätedaten(VorherNeuLaden As Boolean)
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 3 Then
            Cont_Gerätedaten.Commands("Gerätedaten_ZeileLoeschen").Enabled = Janus.Windows.UI.InheritableBoolean.False
        End If
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 2 Then
            Grid_Gerätedaten_Bestehende.AllowAddNew = False
            Cont_Gerätedaten.Commands("Gerätedaten_NeueZeile").Enabled = Janus.Windows.UI.InheritableBoolean.False
        End If
        If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 1 Then
            Grid_Gerätedaten_Bestehende.Visible = False
            MessageBox.Show("Sie besitzen keine Leserechte für Gerätedaten.", "Nicht genügend Rechte", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If VorherNeuLaden Then
            myWartungGeräteEbenen = clsFunctions.getWartGeräteEbenen(AnlagenNr)
            cb_Gerätedaten_Ebene.Items.Clear()
        End If

        ' Loads the levels on first use even without a forced reload, so the loop below never
        ' works on a missing list.
        If myWartungGeräteEbenen Is Nothing Then
            myWartungGeräteEbenen = clsFunctions.getWartGeräteEbenen(AnlagenNr)
        End If
        ' The combo is filled only while it is empty, so ordinary tab switches keep the user's
        ' chosen level. Each entry is "Ebene | EbeneBeschr", for example "2 | Heizkreis". The
        ' handlers below parse the number before the bar. Setting index 0 fires
        ' SelectedIndexChanged, which builds the grid. With no levels the combo stays empty and no
        ' grid is built.
        If cb_Gerätedaten_Ebene.Items.Count = 0 Then
            For Each oGeraeteEbene As cls_WartungGeräteEbene In myWartungGeräteEbenen
                cb_Gerätedaten_Ebene.Items.Add(oGeraeteEbene.Ebene.ToString & " | " & oGeraeteEbene.EbeneBeschr)
            Next
            If cb_Gerätedaten_Ebene.Items.Count > 0 Then cb_Gerätedaten_Ebene.SelectedIndex = 0
        End If
    End Sub

    Private Sub Tab_Wartung_SelectedTabChanged(sender As Object, e As Janus.Windows.UI.Tab.TabEventArgs) Handles Tab_Wartung.SelectedTabChanged
        ' Nothing is done when there is no previous page, so the first selection during setup
        ' causes no refresh.
        If e.PreviousPage Is Nothing Then
        Else
            ' Each branch sets the tab icon, enables the actions button only for pages with a
            ' context menu (plant, measurement and device data), and refreshes the page without a
            ' forced reload.
            Select Case Tab_Wartung.SelectedTab.Name
                Case "TabPage_Anlagendaten"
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
        End If
    End Sub

    Private Sub but_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Aktualisieren.Click
        ' Spaces are removed first, so a plant number made only of blanks counts as empty.
        If AnlagenNr.Replace(" ", "") = "" Then
            MessageBox.Show("Es ist keine gültige Wartungs-Anlagennummer hinterlegt.", "Leere Anlagennr.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The default button is No, so pressing Enter does not start the online fetch.
        If MessageBox.Show("Das Aktualisieren der Anlagendaten (Anlagennr.: " & AnlagenNr & ") benötigt eine Verbindung zum Hauptsystem (i.d.R. über Ihre Internetverbindung). Wollen Sie die Aktualisierung nun abrufen ?", "Verbindung benötigt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim oq As New clsWartungOnline
            ' The reload runs only if both the connection setup and the single-plant fetch report
            ' True; otherwise the control keeps its current data.
            If oq.init(objSettings, objConnector) = True Then
                If oq.WartungsanlageNachladenEinzeln(AnlagenNr, Me.ParentForm) = True Then
                    '2015 10 02
                    'Notwendig, da die frischen Internetdaten nicht mehr ins Control hineingeladen werden ==> if you want to have them, you need to leave this control and enter it once again
                    ctrlWartungOffline_Load(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub Cont_Anlagedaten_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Anlagedaten.CommandClick
        ' Before the linked plant can change, this counts the pending measurement inserts, device
        ' inserts and device updates for this plant and order. If any exist, the change is refused
        ' with a message listing the three counts. Only when all are zero is the swap event raised
        ' for the host to handle.
        Select Case e.Command.Key
            Case "Anlagedaten_Anlagentausch"
                Dim MessdatenINSERTsOnly As Integer = clsFunctions.getWartMessdatenINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim GeräteINSERTsOnly As Integer = clsFunctions.getWartGeräteINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim GeräteUPDATEsOnly As Integer = clsFunctions.getWartGeräteUPDATEsOnly(AnlagenNr, Montageauftragsnummer).Count

                If (MessdatenINSERTsOnly + GeräteINSERTsOnly + GeräteUPDATEsOnly) > 0 Then
                    Dim strMsg As String = "Achtung, Sie möchten die verknüpfte Wartungsanlage zu diesem Auftrag ändern, haben im Rahmen dieses Auftrags aber " & vbNewLine & vbNewLine
                    strMsg &= MessdatenINSERTsOnly.ToString & " neue Messdatenzeilen hinzugefügt, " & vbNewLine
                    strMsg &= GeräteINSERTsOnly.ToString & " neue Gerätedatenzeilen hinzugefügt und " & vbNewLine
                    strMsg &= GeräteUPDATEsOnly.ToString & " bestehende Gerätedatenzeilen verändert. " & vbNewLine

                    strMsg &= vbNewLine & "Diese Änderungen würden verloren gehen, daher ist ein Abändern der verknüpften Anlage erst möglich, wenn Sie die o.g. Änderungen rückgängig gemacht haben (dazu am Schnellsten auf die Seite wechseln und unter 'Aktionen' sämtliche Änderungen rückgängig machen)."

                    MessageBox.Show(strMsg)
                Else
                    RaiseEvent Anlagedaten_TauschAnlagenverknuepfung(Me, New EventArgs)
                End If
        End Select
    End Sub

    Private Sub llbl_AnlagenbemerkungLinks_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_AnlagenbemerkungLinks.LinkClicked
        Try
            ' The link's data is handed to the shell as is, so the system's default application
            ' for that target opens it. Any failure is shown as a warning instead of being thrown.
            System.Diagnostics.Process.Start(e.Link.LinkData.ToString)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Aufruf der Standard-Anwendung für den Link." & vbNewLine & vbNewLine & ex.Message, "Fehler beim Link-Aufruf", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The field's text is passed to the shell unchanged as the target to open; a failure is shown
    ''' as a warning, as for the remark links.
    ''' </summary>
    Private Sub BF_LinkAufrufen(ByVal sZiel As String)
        Try
            System.Diagnostics.Process.Start(sZiel)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Aufruf der Standard-Anwendung für den Link." & vbNewLine & vbNewLine & ex.Message, "Fehler beim Link-Aufruf", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the ten BF link labels opens the current text of its paired text box, tb_BF1 to
    ''' tb_BF10.
    ''' </summary>
    Private Sub lbl_BF1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF1.LinkClicked
        BF_LinkAufrufen(tb_BF1.Text)
    End Sub

    Private Sub lbl_BF2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF2.LinkClicked
        BF_LinkAufrufen(tb_BF2.Text)
    End Sub

    Private Sub lbl_BF3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF3.LinkClicked
        BF_LinkAufrufen(tb_BF3.Text)
    End Sub

    Private Sub lbl_BF4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF4.LinkClicked
        BF_LinkAufrufen(tb_BF4.Text)
    End Sub

    Private Sub lbl_BF5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF5.LinkClicked
        BF_LinkAufrufen(tb_BF5.Text)
    End Sub

    Private Sub lbl_BF6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF6.LinkClicked
        BF_LinkAufrufen(tb_BF6.Text)
    End Sub

    Private Sub lbl_BF7_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF7.LinkClicked
        BF_LinkAufrufen(tb_BF7.Text)
    End Sub

    Private Sub lbl_BF8_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF8.LinkClicked
        BF_LinkAufrufen(tb_BF8.Text)
    End Sub

    Private Sub lbl_BF9_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF9.LinkClicked
        BF_LinkAufrufen(tb_BF9.Text)
    End Sub

    Private Sub lbl_BF10_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_BF10.LinkClicked
        BF_LinkAufrufen(tb_BF10.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the device grid for the chosen level. An entry such as "3 | Pumpen" gives level 3.
    ''' An entry without a bar, or with a number that does not parse, leaves the grid unchanged.
    ''' iEbene starts at 1, but that value is never used, because a failed parse exits.
    ''' </summary>
    Private Sub cb_Gerätedaten_Ebene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Gerätedaten_Ebene.SelectedIndexChanged
        Dim iEbene As Integer = 1
        Dim i As Integer
        Dim j As Integer

        Dim sItem As String = cb_Gerätedaten_Ebene.SelectedItem.ToString
        If Not sItem.Contains("|") Then Exit Sub

        Dim sSplit As String() = sItem.Split("|")
        If sSplit.Length >= 1 Then
            If Integer.TryParse(Trim(sSplit(0)), iEbene) Then
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' The devices are fetched before the grid is cleared. If the fetch gives Nothing, the grid
        ' is left empty, with no rows and no columns.
        myWartungGeräte = clsFunctions.getWartGeräte(iEbene, AnlagenNr)

        ' Rows and columns are removed from the last index down, so each removal leaves the
        ' indices still to be removed valid.
        For i = Grid_Gerätedaten_Bestehende.Rows.Count - 1 To 0 Step -1
            Grid_Gerätedaten_Bestehende.Rows.Remove(i)
        Next
        For j = Grid_Gerätedaten_Bestehende.Cols.Count - 1 To 0 Step -1
            Grid_Gerätedaten_Bestehende.Cols.Remove(j)
        Next

        If myWartungGeräte Is Nothing Then Exit Sub

        Dim ClsEbenekopien As New cls_WartungGeräteEbene

        ' Finds the header definition for the chosen level and shows its description. If no level
        ' matches, ClsEbenekopien stays a fresh object and the description box keeps its old text.
        For Each oGeraeteEbene As cls_WartungGeräteEbene In myWartungGeräteEbenen
            If oGeraeteEbene.Ebene = iEbene Then
                ClsEbenekopien = oGeraeteEbene

                tb_Gerätedaten_EbeneBeschr.Text = oGeraeteEbene.EbeneBeschr
                Exit For
            End If
        Next

        ' Row 0 is added first and fixed as the caption row, so data rows start at index 1.
        Dim xRow As Row = Grid_Gerätedaten_Bestehende.Rows.Add
        Grid_Gerätedaten_Bestehende.Rows.Fixed = 1 'make it possible to sort the whole DB by a click on the column caption

        j = 0
        ' One visible column is added per header cell, named by its cell index and captioned by
        ' its content. The column named "[Gerät drucken]" is typed Boolean so its cells show as
        ' checkboxes.
        For Each MesspunktSpalten As cls_WartungEbeneHeaderZelle In ClsEbenekopien.oZellen
            Dim xCol As Column = Grid_Gerätedaten_Bestehende.Cols.Add

            xCol.Name = MesspunktSpalten.ZellenIndex.ToString
            xCol.Caption = MesspunktSpalten.ZellenInhalt

            If xCol.Caption = "[Gerät drucken]" Then
                xCol.DataType = GetType(Boolean)
            End If

            j += 1
        Next

        ' These five hidden bookkeeping columns come after all header columns. This lets the data
        ' cells below be written by position from column 0 without colliding with them.
        Dim colidWartGeraete As Column = Grid_Gerätedaten_Bestehende.Cols.Add
        colidWartGeraete.Name = "idWartGeraete"
        colidWartGeraete.Caption = "idWartGeraete"
        colidWartGeraete.Visible = False
        Dim colAnlagenNr As Column = Grid_Gerätedaten_Bestehende.Cols.Add
        colAnlagenNr.Name = "AnlagenNr"
        colAnlagenNr.Caption = "AnlagenNr"
        colAnlagenNr.Visible = False
        Dim colHerkunft As Column = Grid_Gerätedaten_Bestehende.Cols.Add
        colHerkunft.Name = "Herkunft"
        colHerkunft.Caption = "Herkunft"
        colHerkunft.Visible = False
        Dim colUpdateID As Column = Grid_Gerätedaten_Bestehende.Cols.Add
        colUpdateID.Name = "UpdateID"
        colUpdateID.Caption = "UpdateID"
        colUpdateID.Visible = False

        Dim colMontageauftragsnummer As Column = Grid_Gerätedaten_Bestehende.Cols.Add
        colMontageauftragsnummer.Name = "Montageauftragsnummer"
        colMontageauftragsnummer.Caption = "Montageauftragsnummer"
        colMontageauftragsnummer.Visible = False

        'loop fuer zeilen
        i = 1
        ' i starts at 1 because row 0 is the fixed caption row.
        For Each oGer As cls_WartungGerät In myWartungGeräte
            Dim xRowDat As Row = Grid_Gerätedaten_Bestehende.Rows.Add

            xRowDat.Height = 1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize
            'header = zellen in zeile übertragen
            Select Case oGer.Herkunftstyp
                Case cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem
                    If objSettings.GetRight(clsSettings.BenutzerRecht.WartungOnline_Geraetedaten) < 2 Then
                        xRowDat.AllowEditing = False
                    Else
                        xRowDat.AllowEditing = True
                    End If
                Case cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur
                    If oGer.Montageauftragsnummer = Montageauftragsnummer Then
                        xRowDat.AllowEditing = True
                        xRowDat.StyleNew.ForeColor = Color.Blue
                    Else
                        xRowDat.AllowEditing = False
                        xRowDat.StyleNew.ForeColor = Color.DarkGreen
                    End If
                Case cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur
                    If oGer.Montageauftragsnummer = Montageauftragsnummer Then
                        xRowDat.AllowEditing = True
                        xRowDat.StyleNew.ForeColor = Color.DarkRed
                    Else
                        xRowDat.AllowEditing = False
                        xRowDat.StyleNew.ForeColor = Color.Brown
                    End If
            End Select

            j = 0
            ' The device's cells, as given for this level's headers, go into columns 0, 1, 2 and
            ' so on in order. Passing True lets the grid convert each value to its column's data
            ' type, such as Boolean for the print column.
            For Each MesspunktZellen As cls_WartungGerätZelle In oGer.oZellen(ClsEbenekopien)
                Grid_Gerätedaten_Bestehende.SetData(i, j, MesspunktZellen.ZellenInhalt, True)

                j += 1
            Next

            Grid_Gerätedaten_Bestehende.SetData(i, "idWartGeraete", oGer.idWartGeraete, False)
            Grid_Gerätedaten_Bestehende.SetData(i, "AnlagenNr", oGer.AnlagenNr, False)
            ' Herkunft stores the origin as a number: 1 for main system, 2 for fitter insert, 3
            ' for fitter update. A new row in AfterAddRow is marked 2 to match.
            If oGer.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem Then
                Grid_Gerätedaten_Bestehende.SetData(i, "Herkunft", 1, False)
            ElseIf oGer.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur Then
                Grid_Gerätedaten_Bestehende.SetData(i, "Herkunft", 2, False)
            ElseIf oGer.Herkunftstyp = cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur Then
                Grid_Gerätedaten_Bestehende.SetData(i, "Herkunft", 3, False)
            End If

            Grid_Gerätedaten_Bestehende.SetData(i, "UpdateID", oGer.ID, False)
            Grid_Gerätedaten_Bestehende.SetData(i, "Montageauftragsnummer", oGer.Montageauftragsnummer, False)

            i += 1
        Next

        Grid_Gerätedaten_Bestehende.AutoSizeCols()
    End Sub

    ''' <summary>
    ''' Runs when the user adds a row through the grid. The level is parsed from the combo as in the
    ''' level handler. If the level entry cannot be resolved, or the database insert fails, the row
    ''' is removed and the tab is fully reloaded. On success the row is kept and linked to its new
    ''' database record.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_AfterAddRow(sender As Object, e As RowColEventArgs) Handles Grid_Gerätedaten_Bestehende.AfterAddRow
        Dim iEbene As Integer = 1

        Dim sItem As String = cb_Gerätedaten_Ebene.SelectedItem.ToString
        If sItem.Contains("|") Then
            Dim sSplit As String() = sItem.Split("|")
            If sSplit.Length >= 1 Then
                If Integer.TryParse(Trim(sSplit(0)), iEbene) Then
                    Dim oEbene As cls_WartungGeräteEbene = myWartungGeräteEbenen_getEbeneNr(iEbene)
                    ' A level number of -1 from the lookup is taken as "level not found".
                    If oEbene.Ebene > -1 Then
                        Dim oNeuesGeraet As New cls_WartungGerät(cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur)
                        oNeuesGeraet.AnlagenNr = myWartungsanlage.AnlagenNr
                        oNeuesGeraet.Ebene = iEbene
                        ' The new device is an insert for the current order, placed after the
                        ' existing ones by the next sort index.
                        oNeuesGeraet.SortIndex = myWartungGeräte_getNextSortIndex()
                        oNeuesGeraet.Montageauftragsnummer = Montageauftragsnummer

                        ' Builds an empty record with one slot per header cell, placed by each
                        ' cell's rank. For three header cells, Geraetedaten ends up as ";;;", one
                        ' empty value and separator per cell.
                        Dim sZellen(oEbene.oZellen.Count - 1) As String
                        For Each oHeaderZelle As cls_WartungEbeneHeaderZelle In oEbene.oZellen
                            sZellen(oEbene.getRangBySpaltenSortierindex(oHeaderZelle.ZellenIndex)) = ""
                        Next
                        For Each sZelle As String In sZellen
                            oNeuesGeraet.Geraetedaten &= sZelle & ";"
                        Next

                        Dim idNeu As Integer = -1
                        ' idNeu is filled by the insert call, and the hidden columns are set only
                        ' after the database has accepted the row. This links later edits in this
                        ' grid row to the stored record.
                        If clsFunctions.insertWartGeräteINSERT(myWartungsanlage.AnlagenNr, oNeuesGeraet, idNeu) Then
                            oNeuesGeraet.idWartGeraete = idNeu
                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "idWartGeraete", oNeuesGeraet.idWartGeraete, False)
                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "AnlagenNr", oNeuesGeraet.AnlagenNr, False)
                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Herkunft", 2, False)
                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", oNeuesGeraet.Montageauftragsnummer, False)
                            Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
                            Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = 1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize

                            ' The device list is fetched again, so it includes the new record and
                            ' matches the database.
                            myWartungGeräte = clsFunctions.getWartGeräte(iEbene, AnlagenNr)
                        Else
                            MessageBox.Show("Die Gerätedatenzeile konnte nicht in der DB hinzugefügt werden!")
                            Grid_Gerätedaten_Bestehende.Rows.Remove(e.Row)
                            ' The forced reload empties and refills the level combo and selects
                            ' its first entry, so the grid is rebuilt for the first level, not
                            ' necessarily the one the user was on.
                            Aktualisiere_Tab_Gerätedaten(True)
                        End If
                    Else
                        Grid_Gerätedaten_Bestehende.Rows.Remove(e.Row)
                        Aktualisiere_Tab_Gerätedaten(True)
                    End If
                Else
                    Grid_Gerätedaten_Bestehende.Rows.Remove(e.Row)
                    Aktualisiere_Tab_Gerätedaten(True)
                End If
            End If
        End If
    End Sub
End Class
