' Handles the toolbar commands and grid events of the maintenance control's device-data
' (Gerätedaten) and measurement-data (Messdaten) tabs, plus two of its address link labels. New
' rows, edits, deletes and undo for the current Montageauftragsnummer are written through helper
' functions to the INSERT or UPDATE tables. After each write, the in-memory lists myWartungGeräte
' or myWartungMessdaten are reloaded and the tab is rebuilt, either by calling
' cb_Gerätedaten_Ebene_SelectedIndexChanged directly or through Aktualisiere_Tab_Messdaten(True).
' The grid's hidden Herkunft column picks the path for each row: "1" is an original plant row, "2"
' was added in an order, and "3" was changed in an order.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm

Partial Public Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Dispatches on the command key. Every branch reads the selected row's administrative columns
    ''' (idWartGeraete, Herkunft, Montageauftragsnummer), so those columns must be filled for each
    ''' row shown in the grid.
    ''' </summary>
    Private Sub Cont_Gerätedaten_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Gerätedaten.CommandClick
        Select Case e.Command.Key
            Case "Gerätedaten_NeueZeile"
                ' A new device row needs at least one device-data level; with none, only the
                ' warning below is shown and no row is added.
                If myWartungGeräteEbenen.Count > 0 Then
                    'mit "Add" einfügen wegen etwaiger vorhandener Zwischenrechenzeilen
                    Grid_Gerätedaten_Bestehende.Rows.Add()
                    ' AfterAddRow does not fire for a programmatic Rows.Add, so it is called here
                    ' with the new row's index. When AllowAddNew is on, the code treats the last
                    ' row as the grid's new-row template and targets the row before it. For
                    ' example, Count 6 gives row 4; without AllowAddNew it would be row 5.
                    If Grid_Gerätedaten_Bestehende.AllowAddNew Then
                        Grid_Gerätedaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Gerätedaten_Bestehende.Rows.Count - 2, 0))
                    Else
                        Grid_Gerätedaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Gerätedaten_Bestehende.Rows.Count - 1, 0))
                    End If
                Else
                    MessageBox.Show("Es existiert keine Gerätedaten-Ebene, daher kann auch keine neue Gerätedatenzeile angelegt werden. Erstellen Sie zuerst eine Gerätedaten-Ebene.", "Keine Gerätedaten-Ebene", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ' Deletion never removes the original plant row. It either writes a "|DELETE|" marker
            ' row or removes a row this order created, depending on Herkunft.
            Case "Gerätedaten_ZeileLoeschen" 'Datensätze unmittelbar löschen und verschieben in Tabelle INSERT
                ' RowSel 0 and negative values are rejected, so a real data row must be selected.
                If Grid_Gerätedaten_Bestehende.RowSel > 0 Then
                    'einen Typ der Ebene holen
                    Dim tmpEbenenID As Integer = 1
                    ' The level ID is the number before the first "|" in the combo text; an item
                    ' "3 | X" gives 3. If the text has no "|", nothing happens and no message is
                    ' shown.
                    Dim tmpEbene As String = cb_Gerätedaten_Ebene.SelectedItem.ToString
                    If tmpEbene.Contains("|") Then
                        Dim Abstaende As String() = tmpEbene.Split("|"c)
                        If Not Abstaende.Length < 1 Then
                            ' If the leading part is not an integer, the user gets the
                            ' invalid-level warning further down instead of a deletion.
                            If Integer.TryParse(Trim(Abstaende(0)), tmpEbenenID) Then
                                'Abfrage #1 - Die aktuell selektierte Zeile löschen ?
                                If Not Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "idWartGeraete") Is Nothing Then
                                    ' If idWartGeraete or Herkunft is empty, the command ends
                                    ' silently.
                                    If Not Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "Herkunft") Is Nothing Then
                                        Select Case Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "Herkunft").ToString
                                            ' Original plant row: the matching in-memory device
                                            ' with origin Bestand_Hauptsystem gets the "|DELETE|"
                                            ' marker and this order's number. It is then written
                                            ' as a new UPDATE-table row.
                                            Case "1" 'Aus Anlage. Löschen der Zeile erfolgt via "DELETE" in der Struktur
                                                Dim tmpID As Integer = -1
                                                If Integer.TryParse(CStr(Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "idWartGeraete")), tmpID) Then
                                                    Dim tmpGerät As cls_WartungGerät = myWartungGeräte_getGerätByIdAndHerkunft(tmpID, cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem)
                                                    If Not tmpGerät Is Nothing Then
                                                        tmpGerät.Geraetedaten = "|DELETE|"
                                                        tmpGerät.Montageauftragsnummer = Me.Montageauftragsnummer
                                                        Dim NewGerätID As Integer = -1
                                                        ' The insert reports the new row's ID through
                                                        ' NewGerätID. It counts as successful only when the
                                                        ' call returns True and the ID equals the device's
                                                        ' own ID.
                                                        If insertWartGeräteUPDATE(Me.myWartungsanlage.AnlagenNr, tmpGerät, NewGerätID, Me.objSettings.ALVEDORUserID) Then
                                                            If NewGerätID > -1 And NewGerätID = tmpGerät.ID Then
                                                                ' The list for the selected level is reloaded before
                                                                ' the combo handler is re-run with Nothing
                                                                ' arguments, so the tab is rebuilt from database
                                                                ' state.
                                                                myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                                cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                            Else
                                                                MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle DELETE-Satz #1)")
                                                                ' The list is reloaded on failure too, which
                                                                ' discards the "|DELETE|" marker already set on the
                                                                ' in-memory object before the command ends.
                                                                myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                                cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle DELETE-Satz #2)")
                                                            myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                            cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                            Exit Sub
                                                        End If
                                                    Else
                                                        MessageBox.Show("Die veränderte Datenzeile kann in den Gerätedaten nicht gefunden werden !")
                                                    End If
                                                End If
                                            ' A row added by an order may only be deleted by that
                                            ' same order; its INSERT row is then removed by ID.
                                            Case "2" 'in Tabelle "INSERT", neu hinzugefügt innerhalbr dieses Auftrags
                                                'Montageauftragsnummer geprüft
                                                If Not Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "Montageauftragsnummer").ToString = Montageauftragsnummer Then
                                                    MessageBox.Show("Es können nur Gerätedatenzeilen gelöscht werden, die im Rahmen dieses Auftrags hinzugefügt wurden. Hinweis: Sie erkennen diese an der blauen Schrift.", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                                Else
                                                    Dim tmpresult As Boolean
                                                    tmpresult = deleteWartGeräteINSERT(Integer.Parse(Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "idWartGeraete").ToString))
                                                    ' If the delete returns False, nothing is reloaded
                                                    ' and no message is shown.
                                                    If tmpresult Then
                                                        myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                        cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                    End If
                                                End If
                                            ' A row already changed in an order (origin
                                            ' UPDATE_MobMonteur) is turned into a delete by
                                            ' overwriting its existing UPDATE row with the
                                            ' "|DELETE|" marker. This uses updateWartGeräteUPDATE,
                                            ' unlike case "1", which inserts a new UPDATE row.
                                            Case "3" 'aus Umbauliste (Originalzeile aus Anlagendatensatz über tmpZwischenrechnung "zusammengefasste Zeile" in der GRID-Anzeige). Umbau in DELETE der Originaltabelle
                                                If Not Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "Montageauftragsnummer").ToString = Montageauftragsnummer Then
                                                    MessageBox.Show("Es können keine Gerätedatenzeilen gelöscht werden, die im Rahmen eines anderen Montageauftrages abgeändert wurden !", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                                Else
                                                    Dim tmpID As Integer = -1
                                                    If Integer.TryParse(CStr(Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, "idWartGeraete")), tmpID) Then
                                                        Dim tmpGerät As cls_WartungGerät = myWartungGeräte_getGerätByIdAndHerkunft(tmpID, cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur)
                                                        If Not tmpGerät Is Nothing Then
                                                            tmpGerät.Geraetedaten = "|DELETE|"
                                                            tmpGerät.Montageauftragsnummer = Me.Montageauftragsnummer
                                                            If updateWartGeräteUPDATE(Me.myWartungsanlage.AnlagenNr, tmpGerät, Me.objSettings.ALVEDORUserID) Then
                                                                myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                                cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                            Else
                                                                MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle DELETE-Satz)")
                                                                ' As in case "1", the list is reloaded on failure so
                                                                ' the mutated in-memory device is replaced.
                                                                myWartungGeräte = getWartGeräte(tmpEbenenID, AnlagenNr)
                                                                cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                                                                Exit Sub
                                                            End If
                                                        Else
                                                            MessageBox.Show("Die veränderte Datenzeile kann in den Gerätedaten nicht gefunden werden !")
                                                        End If
                                                    End If
                                                End If
                                            ' Any other Herkunft value is treated as not
                                            ' deletable.
                                            Case Else
                                                MessageBox.Show("Diese Zeile kann nicht aus den Gerätedaten gelöscht werden.", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                        End Select
                                    End If
                                End If
                            Else
                                MessageBox.Show("Bitte wählen Sie eine gültige Gerätedaten-Ebene aus.", "Keine Ebene ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Bitte wählen Sie eine zu löschende Zeile aus. Hinweis: Sie können nur Zeilen löschen, die aus der Original-Anlage stammen oder im Kontext dieses Montageauftrags hinzugefügt bzw. geändert wurden.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If

            ' Undo removes this order's UPDATE rows for the plant and level first. The INSERT rows
            ' are removed only after that succeeds.
            Case "Gerätedaten_Rueckgaengig"
                'Zeile rückgänig machen, löscht die INSERT-Zeile dieses Montageauftrags
                'ist die ausgewählte Gerätedatenebene und anderen Daten auf MDatenEbene gültig??
                Dim tmpEbenenID As Integer = 1
                Dim tmpEbene As String = cb_Gerätedaten_Ebene.SelectedItem.ToString
                If tmpEbene.Contains("|") Then
                    Dim Abstaende As String() = tmpEbene.Split("|"c)
                    If Not Abstaende.Length < 1 Then
                        If Integer.TryParse(Trim(Abstaende(0)), tmpEbenenID) Then
                            'löschen der Zeile in der "INSERT"-Tabelle
                            'Datenauswahl auch wieder auf die originalen Daten umstellen
                            If deleteWartGeräteUPDATE(Me.AnlagenNr, Montageauftragsnummer, tmpEbenenID) Then
                                ' An INSERT failure is reported, but the reload below still runs,
                                ' because the UPDATE rows are already gone.
                                If Not deleteWartGeräteINSERT(Me.AnlagenNr, Montageauftragsnummer, tmpEbenenID) Then
                                    MessageBox.Show("Das Rückgängig-machen der Änderungen (Tabelle INSERT) war nicht erfolgreich.", "Änderungen konnten nicht rückgängig gemacht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End If
                                myWartungGeräte = getWartGeräte(tmpEbenenID, Me.AnlagenNr)
                                cb_Gerätedaten_Ebene_SelectedIndexChanged(Nothing, Nothing)
                            Else
                                ' If the UPDATE delete fails, the INSERT rows are left untouched
                                ' and nothing is reloaded.
                                MessageBox.Show("Das Rückgängig-machen der Änderungen (Tabelle UPDATE) war nicht erfolgreich.", "Änderungen konnten nicht rückgängig gemacht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            End If
                        Else
                            MessageBox.Show("Bitte wählen Sie eine gültige Gerätedaten-Ebene aus.", "Keine Ebene ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        End If
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Creates a measurement row in the INSERT table for the grid row e.Row. It also runs when
    ''' called directly from the Messdaten_NeueZeile command. The first measurement level, Item(0),
    ''' defines the field layout, so at least one level must exist.
    ''' </summary>
    Private Sub Grid_Messdaten_Bestehende_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Messdaten_Bestehende.AfterAddRow
        Dim tmpMDEbene As cls_WartungMessdatenEbene = myWartungMessdatenEbenen.Item(0)
        Dim tmpMDaten As New cls_WartungMessdaten(cls_WartungMessdaten.eHerkunftstyp.INSERT_MobMonteur)
        tmpMDaten.AnlagenNr = myWartungsanlage.AnlagenNr
        tmpMDaten.Datum = Date.Today
        tmpMDaten.Montageauftragsnummer = Montageauftragsnummer

        ' One empty slot per level cell, placed at the cell's rank from
        ' getRangBySpaltenSortierindex. Each entry is appended with a trailing ";", so three cells
        ' give ";;;".
        Dim tmpMDatenFelder As String() = New String(tmpMDEbene.oZellen.Count - 1) {}
        For Each tmpZelle As cls_WartungEbeneHeaderZelle In tmpMDEbene.oZellen
            tmpMDatenFelder(tmpMDEbene.getRangBySpaltenSortierindex(tmpZelle.ZellenIndex)) = ""
        Next
        For Each tmpEintrag As String In tmpMDatenFelder
            tmpMDaten.Messdaten &= tmpEintrag & ";"
        Next


        'Neuen Dateneintrag in der INSERT-Tabelle hinzufügen
        tmpMDaten.MDatenKey = tmpMDEbene.getNextMDatenKeyByAnlagenNr(myWartungsanlage.AnlagenNr, myWartungMessdaten)
        tmpMDaten.AnlagenNr = myWartungsanlage.AnlagenNr
        ' The key comes from getNextMDatenKeyByAnlagenNr over myWartungMessdaten, which is why
        ' that list is reloaded after each successful insert. Without the reload, the next new row
        ' could be given the same key.
        If insertWartMessdatenINSERT(myWartungsanlage.AnlagenNr, tmpMDaten) Then
            'Datenzelle ergänzen
            Grid_Messdaten_Bestehende.SetData(e.Row, "MDatenKey", tmpMDaten.MDatenKey)
            Grid_Messdaten_Bestehende.SetData(e.Row, "AnlagenNr", tmpMDaten.AnlagenNr)
            Grid_Messdaten_Bestehende.SetData(e.Row, "Datum", tmpMDaten.Datum)
            Grid_Messdaten_Bestehende.SetData(e.Row, "Herkunft", 2) '2 = Neuhinzufügung im Rahmen des Montageauftrags
            Grid_Messdaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", tmpMDaten.Montageauftragsnummer)

            'Linie färben
            Grid_Messdaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
            ' Own rows get blue text and 1.3 times the default row height; a default of 20 gives
            ' 26.
            Grid_Messdaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)

            'myWartungMessdaten ergänzen um neue Zeile / bzw. kpl update
            myWartungMessdaten = getWartMessdaten(AnlagenNr)
        Else
            ' On a failed insert, the grid row is removed and the measurement tab is rebuilt, so
            ' the grid shows no row that has no record behind it.
            MessageBox.Show("Die Messdatenzeile konnte nicht in der DB hinzugefügt werden!")
            Grid_Messdaten_Bestehende.Rows.Remove(e.Row)
            Aktualisiere_Tab_Messdaten(True)
        End If
    End Sub


    ''' <summary>
    ''' Only rows added in an order (Herkunft "2") are written back. The record is the first entry
    ''' in myWartungMessdaten whose MDatenKey matches the row.
    ''' </summary>
    Private Sub Grid_Messdaten_Bestehende_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Messdaten_Bestehende.AfterEdit

        'bereits selbst hinzugefügte Werte ?
        If Grid_Messdaten_Bestehende.GetData(e.Row, "Herkunft").ToString = "2" Then
            Dim tmpMDEbene As cls_WartungMessdatenEbene = myWartungMessdatenEbenen.Item(0)
            Dim tmpMDaten As cls_WartungMessdaten = Nothing

            For Each zMD As cls_WartungMessdaten In myWartungMessdaten
                If zMD.MDatenKey = Grid_Messdaten_Bestehende.GetData(e.Row, "MDatenKey").ToString Then
                    tmpMDaten = zMD
                    Exit For
                End If
            Next

            If Not tmpMDaten Is Nothing Then
                ' The Messdaten string is rebuilt from the whole grid row. Grid column ix is
                ' assumed to match the ix-th cell of the level, and its value is stored in that
                ' cell's rank slot.
                Dim tmpMDatentemp As String() = New String(tmpMDEbene.oZellen.Count - 1) {}

                Dim ix As Integer = 0
                For Each tmpZelle As cls_WartungEbeneHeaderZelle In tmpMDEbene.oZellen
                    tmpMDatentemp(tmpMDEbene.getRangBySpaltenSortierindex(tmpZelle.ZellenIndex)) = CStr(Grid_Messdaten_Bestehende.GetData(e.Row, ix))
                    'Datum angepasst?
                    If tmpZelle.ZellenInhalt.ToUpper = "[MESSDATUM]" Then
                        If Not Date.TryParse(CStr(Grid_Messdaten_Bestehende.GetData(e.Row, ix)), tmpMDaten.Datum) Then
                            tmpMDaten.Datum = Date.Today
                            tmpMDatentemp(tmpMDEbene.getRangBySpaltenSortierindex(tmpZelle.ZellenIndex)) = Date.Today.ToString("dd.MM.yyyy")
                        End If
                    End If
                    ix += 1
                Next
                ' Reset first, because the loop below appends to the existing value.
                tmpMDaten.Messdaten = ""
                For Each tmpstr As String In tmpMDatentemp
                    tmpMDaten.Messdaten &= tmpstr & ";"
                Next

                ' On a successful update, the hidden columns and row style are written again and
                ' the list is reloaded, so it matches the database.
                If updateWartMessdatenINSERT(myWartungsanlage.AnlagenNr, tmpMDaten) Then
                    Grid_Messdaten_Bestehende.SetData(e.Row, "MDatenKey", tmpMDaten.MDatenKey)
                    Grid_Messdaten_Bestehende.SetData(e.Row, "AnlagenNr", tmpMDaten.AnlagenNr)
                    Grid_Messdaten_Bestehende.SetData(e.Row, "Datum", tmpMDaten.Datum)
                    Grid_Messdaten_Bestehende.SetData(e.Row, "Herkunft", 2) '2 = Neuhinzufügung im Rahmen des Montageauftrags
                    Grid_Messdaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", tmpMDaten.Montageauftragsnummer)

                    Grid_Messdaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
                    Grid_Messdaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Messdaten_Bestehende.Rows.DefaultSize)

                    myWartungMessdaten = getWartMessdaten(AnlagenNr)
                Else
                    MessageBox.Show("Die Messdatenzeile konnte in der Datenbank nicht geändert werden.")
                    ' On failure, the tab is rebuilt with Aktualisiere_Tab_Messdaten(True), and
                    ' the list is not reloaded.
                    Aktualisiere_Tab_Messdaten(True)
                End If
            Else
                MessageBox.Show("Die veränderte Datenzeile kann in den Messdaten nicht gefunden werden !")
            End If
        Else
            ' Rows from the plant or from changes in other orders are not written back.
            MessageBox.Show("Es können nur selbst hinzugefügte Zeilen verändert werden")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the device-data commands, but measurement rows have no level selection and only rows
    ''' added in an order can be removed.
    ''' </summary>
    Private Sub Cont_Messdaten_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Messdaten.CommandClick
        Select Case e.Command.Key
            Case "Messdaten_NeueZeile"
                If myWartungMessdatenEbenen.Count > 0 Then
                    'mit "Add" einfügen wegen etwaiger vorhandener Zwischenrechenzeilen
                    Grid_Messdaten_Bestehende.Rows.Add()
                    ' Same row-index choice as for device data: Count-2 when the new-row template
                    ' is present, otherwise Count-1.
                    If Grid_Messdaten_Bestehende.AllowAddNew Then
                        Grid_Messdaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Messdaten_Bestehende.Rows.Count - 2, 0))
                    Else
                        Grid_Messdaten_Bestehende_AfterAddRow(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Messdaten_Bestehende.Rows.Count - 1, 0))
                    End If
                Else
                    MessageBox.Show("Es existiert keine Messdaten-Ebene, daher kann auch keine neue Messdatenzeile angelegt werden. Erstellen Sie zuerst eine Messdaten-Ebene.", "Keine Messdaten-Ebene", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If

            Case "Messdaten_ZeileLoeschen"
                'Nur in eigener Montageauftragsnummer-Kapsel löschen, wird auch aus internen Strukten
                If Grid_Messdaten_Bestehende.RowSel > 0 Then
                    If Not Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "MDatenKey") Is Nothing Then
                        If Not Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "Herkunft") Is Nothing Then
                            If Not Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "Herkunft").ToString = "2" Then
                                MessageBox.Show("Es können nur selbst hinzugefügte Zeilen gelöscht werden. Hinweis: Sie erkennen diese an der blauen Schrift.", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Else
                                ' Herkunft "2" alone is not enough: the row's order number must
                                ' also equal the current Montageauftragsnummer.
                                If Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "Montageauftragsnummer").ToString = Montageauftragsnummer Then
                                    ' The row is deleted by its MDatenKey string; on False nothing
                                    ' is refreshed and no message is shown.
                                    If deleteWartMessdatenINSERT(Grid_Messdaten_Bestehende.GetData(Grid_Messdaten_Bestehende.RowSel, "MDatenKey").ToString) Then
                                        Aktualisiere_Tab_Messdaten(True)
                                    End If
                                Else
                                    MessageBox.Show("Es können nur Messdatenzeilen gelöscht werden, die im Rahmen dieses Auftrags hinzugefügt wurden. Hinweis: Sie erkennen diese an der blauen Schrift.", "Zeile kann nicht gelöscht werden", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End If
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Bitte wählen Sie eine zu löschende Zeile aus. Hinweis: Sie können nur Zeilen löschen, die von Ihnen selbst erstellt wurden (erkennbar an der blauen Schrift)", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If

            ' Undo removes, in one call, all INSERT measurement rows of this plant that belong to
            ' this order, and then rebuilds the tab.
            Case "Messdaten_Rueckgaengig"
                'Zeile rückgänig machen, löscht die INSERT-Zeile dieses Montageauftrags
                If deleteWartMessdatenINSERT(AnlagenNr, Montageauftragsnummer) Then
                    Aktualisiere_Tab_Messdaten(True)
                Else
                    MessageBox.Show("Die Änderungen an den Messdaten konnten nicht rückgängig gemacht werden.", "Rückgängig nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Requires both the plant and the address frame; otherwise the click does nothing.
    ''' </summary>
    Private Sub ll_AdrAnlage_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrAnlage.LinkClicked
        If Not myWartungsanlage Is Nothing Then
            If Not myCtrlAdressframe Is Nothing Then
                ' All seven address links are reset to blue before the clicked one turns green, so
                ' exactly one link is marked as active.
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ll_AdrAnlage.ForeColor = Color.Green

                ' The plant's address value (AnlagenAdr) is passed to the address frame.
                myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.AnlagenAdr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the plant link, but shows the invoice address.
    ''' </summary>
    Private Sub ll_AdrRechnung_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ll_AdrRechnung.LinkClicked
        If Not myWartungsanlage Is Nothing Then
            If Not myCtrlAdressframe Is Nothing Then
                ll_AdrAnlage.ForeColor = Color.Blue
                ll_AdrRechnung.ForeColor = Color.Blue
                ll_AdrEigentuemer.ForeColor = Color.Blue
                ll_AdrMieter.ForeColor = Color.Blue
                ll_AdrHausverwaltung.ForeColor = Color.Blue
                ll_AdrHausmeister.ForeColor = Color.Blue
                ll_AdrPächter.ForeColor = Color.Blue
                ' Green is set after the blanket reset to blue; reversing the order would leave no
                ' link marked.
                ll_AdrRechnung.ForeColor = Color.Green

                ' The frame receives RechnungsAdr instead of AnlagenAdr.
                myCtrlAdressframe.SetAdrKrzl(myWartungsanlage.RechnungsAdr)
            End If
        End If
    End Sub

End Class
