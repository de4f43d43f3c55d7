' Saves inline edits of existing device rows in the device-data grid back to the database. After
' an edit, the row's idWartGeraete and the level picked in cb_Gerätedaten_Ebene are used to find
' the level definition and the source device in myWartungGeräte. The grid values are copied into
' that device, and the row's Herkunft value decides which store receives the change. On success
' the row is re-marked and the in-memory device list is reloaded. A double-click on an info-text
' cell opens a text dialog and then sends the result through the same after-edit handler, so both
' editing paths share one save routine.
Imports ALVEDOR.MOB.melriTix.clsGlobalConst
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Partial Public Class ctrlWartungOffline
    Inherits UserControl

#Region "Declarations"


#End Region

    ''' <summary>
    ''' Runs on inline edits and is also called directly by BeforeDoubleClick with sender Nothing,
    ''' so only e.Row may be relied on here.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Gerätedaten_Bestehende.AfterEdit
        Dim lRowGer As Integer = -1
        ' lRowGer stays -1 when the id text is not an integer, so rows with a non-numeric, zero or
        ' negative id are ignored without a message.
        Integer.TryParse(Grid_Gerätedaten_Bestehende.GetData(e.Row, "idWartGeraete").ToString, lRowGer)
        If lRowGer > 0 Then
            'Bereich des Geräts ermitteln
            Dim lEBN As Integer = 1
            ' The level number is the trimmed text before the first pipe, e.g. "2 | X" gives lEBN
            ' = 2. Items without a pipe or with a non-numeric prefix end the handler with nothing
            ' saved.
            Dim lStrEbene As String = cb_Gerätedaten_Ebene.SelectedItem.ToString()
            If lStrEbene.Contains("|") Then
                Dim tmpARR() As String = lStrEbene.Split("|"c)
                If tmpARR.Length >= 1 Then
                    If Integer.TryParse(Trim(tmpARR(0)), lEBN) Then
                        Dim tmpGE As cls_WartungGeräteEbene = myWartungGeräteEbenen_getEbeneNr(lEBN)
                        ' Only levels with Ebene of zero or more are processed; otherwise the edit
                        ' is silently dropped.
                        If tmpGE.Ebene > -1 Then
                            ' Herkunft picks the branch. With 1, a new UPDATE-table entry is
                            ' created for a main-system device. With 2, the device's INSERT record
                            ' is rewritten. With 3, its existing UPDATE record is rewritten. Any
                            ' other value is refused.
                            If Grid_Gerätedaten_Bestehende.GetData(e.Row, "Herkunft").ToString = "1" Then
                                'Ausgangs-Gerät suchen
                                Dim mySrcGerät As cls_WartungGerät = myWartungGeräte_getGerätByIdAndHerkunft(lRowGer, cls_WartungGerät.eHerkunftstyp.Bestand_Hauptsystem)
                                If Not mySrcGerät Is Nothing Then
                                    Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(tmpGE, mySrcGerät, e.Row)
                                    ' Only this branch stamps the current Montageauftragsnummer
                                    ' before saving, so the new UPDATE entry carries it. The other
                                    ' branches keep the device's existing number.
                                    mySrcGerät.Montageauftragsnummer = Montageauftragsnummer
                                    Dim lRowUPD As Integer = -1
                                    ' The grid is rewritten only when the call returns True and
                                    ' lRowUPD is non-negative and equal to mySrcGerät.ID. Any
                                    ' other outcome is treated as a failure.
                                    If clsFunctions.insertWartGeräteUPDATE(myWartungsanlage.AnlagenNr, mySrcGerät, lRowUPD, objSettings.ALVEDORUserID) Then
                                        If lRowUPD > -1 And lRowUPD = mySrcGerät.ID Then
                                            ' AnlagenNr.idWartGeraete,AnlagenNr,Herkunft,UpdateID,Mon.Auftrags.Nr.
                                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "idWartGeraete", mySrcGerät.idWartGeraete)
                                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "AnlagenNr", mySrcGerät.AnlagenNr)
                                            ' The row switches to Herkunft 3 and gets an UpdateID,
                                            ' so its next edit takes the "3" branch instead of
                                            ' creating another UPDATE entry.
                                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Herkunft", 3)
                                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "UpdateID", mySrcGerät.ID)
                                            Grid_Gerätedaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", mySrcGerät.Montageauftragsnummer)
                                            Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.DarkRed
                                            ' The row height becomes 1.3 times the default, e.g. a
                                            ' default of 20 gives 26.
                                            Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = 1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize
                                            ' Reloading keeps later lookups by id and Herkunft in
                                            ' line with the record just written.
                                            myWartungGeräte = clsFunctions.getWartGeräte(lEBN, AnlagenNr)
                                        Else
                                            MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle #1)")
                                            ' On failure the tab is refreshed and the handler
                                            ' exits, so no row styling or list reload happens.
                                            Aktualisiere_Tab_Gerätedaten(True)
                                            Exit Sub
                                        End If
                                    Else
                                        MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle #2)")
                                        Aktualisiere_Tab_Gerätedaten(True)
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show("Die veränderte Datenzeile kann in den Gerätedaten nicht gefunden werden !")
                                End If
                            ElseIf Grid_Gerätedaten_Bestehende.GetData(e.Row, "Herkunft").ToString = "2" Then
                                ' Looks the device up as an INSERT_MobMonteur entry to match
                                ' Herkunft 2.
                                Dim mySrcGerät As cls_WartungGerät = myWartungGeräte_getGerätByIdAndHerkunft(lRowGer, cls_WartungGerät.eHerkunftstyp.INSERT_MobMonteur)
                                If Not mySrcGerät Is Nothing Then
                                    Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(tmpGE, mySrcGerät, e.Row)
                                    If clsFunctions.updateWartGeräteINSERT(myWartungsanlage.AnlagenNr, mySrcGerät) Then
                                        'AnlagenNr.idWartGeraete,AnlagenNr,Herkunft,Mon.Auftrags.Nr.
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "idWartGeraete", mySrcGerät.idWartGeraete)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "AnlagenNr", mySrcGerät.AnlagenNr)
                                        ' Herkunft stays 2, because the row remains an inserted
                                        ' device after its INSERT record is updated. Blue marks
                                        ' such rows, while DarkRed marks UPDATE rows.
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "Herkunft", 2)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", mySrcGerät.Montageauftragsnummer)
                                        Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.Blue
                                        Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = 1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize
                                        myWartungGeräte = clsFunctions.getWartGeräte(lEBN, AnlagenNr)
                                    Else
                                        MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (INSERT-Tabelle)")
                                        Aktualisiere_Tab_Gerätedaten(True)
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show("Die veränderte Datenzeile kann in den Gerätedaten nicht gefunden werden !")
                                End If
                            ElseIf Grid_Gerätedaten_Bestehende.GetData(e.Row, "Herkunft").ToString = "3" Then
                                'Update-Quelle suchen
                                Dim mySrcGerät As cls_WartungGerät = myWartungGeräte_getGerätByIdAndHerkunft(lRowGer, cls_WartungGerät.eHerkunftstyp.UPDATE_MobMonteur)
                                If Not mySrcGerät Is Nothing Then
                                    Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(tmpGE, mySrcGerät, e.Row)
                                    ' Rewrites the existing UPDATE record under the current user
                                    ' ID. Unlike the Herkunft 1 path, no id is returned or
                                    ' compared.
                                    If clsFunctions.updateWartGeräteUPDATE(myWartungsanlage.AnlagenNr, mySrcGerät, objSettings.ALVEDORUserID) Then
                                        ' AnlagenNr.idWartGeraete,AnlagenNr,Herkunft,UpdateID,Mon.Auftrags.Nr.
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "idWartGeraete", mySrcGerät.idWartGeraete)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "AnlagenNr", mySrcGerät.AnlagenNr)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "Herkunft", 3)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "UpdateID", mySrcGerät.ID)
                                        Grid_Gerätedaten_Bestehende.SetData(e.Row, "Montageauftragsnummer", mySrcGerät.Montageauftragsnummer)
                                        Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.DarkRed
                                        Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = 1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize
                                        myWartungGeräte = clsFunctions.getWartGeräte(lEBN, AnlagenNr)
                                    Else
                                        MessageBox.Show("Die Gerätedatenzeile konnte in der Datenbank nicht geändert werden. (UPDATE-Tabelle)")
                                        Aktualisiere_Tab_Gerätedaten(True)
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show("Die veränderte Datenzeile kann in den Gerätedaten nicht gefunden werden !")
                                End If
                            Else
                                ' Reached for any Herkunft other than 1, 2 or 3, including an
                                ' empty cell.
                                MessageBox.Show("Diese Zeile kann nicht verändert werden.")
                            End If
                        End If
                        tmpGE = Nothing
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies one grid row into updGerät and rebuilds its semicolon-separated Geraetedaten string
    ''' in the level's column ranking.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(ByRef myGE As cls_WartungGeräteEbene, ByRef updGerät As cls_WartungGerät, iRow As Integer)
        ' The array has one slot per header cell of the level.
        Dim myColsData(myGE.oZellen.Count - 1) As String
        Dim iLoopC As Integer = 0
        For Each itm As cls_WartungEbeneHeaderZelle In myGE.oZellen
            ' Grid column iLoopC is paired with the header cells in oZellen order. The slot comes
            ' from getRangBySpaltenSortierindex, so the stored order can differ from the display
            ' order: if the first cell's rank is 1, column 0 lands in slot 1.
            myColsData(myGE.getRangBySpaltenSortierindex(itm.ZellenIndex)) = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC)
            ' Placeholder text is compared in upper case, and the first matching case sets a
            ' device property. Cells with other placeholders only go into myColsData.
            Select Case True
                Case itm.ZellenInhalt.ToUpper = "[BAUTEIL]"
                    ' An empty cell yields "" instead of Nothing, so the properties never stay
                    ' Nothing after this call.
                    updGerät.Bauteil = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.Bauteil Is Nothing Then updGerät.Bauteil = ""
                Case itm.ZellenInhalt.ToUpper = "[HERSTELLER/FABRIKAT]"
                    updGerät.Hersteller = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.Hersteller Is Nothing Then updGerät.Hersteller = ""
                Case itm.ZellenInhalt.ToUpper = "[TYPE]"
                    updGerät.Type = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.Type Is Nothing Then updGerät.Type = ""
                Case itm.ZellenInhalt.ToUpper = "[SERIENNR.]"
                    updGerät.SerienNr = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.SerienNr Is Nothing Then updGerät.SerienNr = ""
                Case itm.ZellenInhalt.ToUpper = "[BAUJAHR]"
                    updGerät.Baujahr = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.Baujahr Is Nothing Then updGerät.Baujahr = ""
                Case itm.ZellenInhalt.ToUpper = "[TEXTBAUSTEIN]"
                    updGerät.TextNr = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.TextNr Is Nothing Then updGerät.TextNr = ""
                Case itm.ZellenInhalt.ToUpper = "[ARTIKELNUMMER]"
                    updGerät.ArtikelNummer = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.ArtikelNummer Is Nothing Then updGerät.ArtikelNummer = ""
                Case itm.ZellenInhalt.ToUpper = "[INFOTEXT]"
                    updGerät.InfoText = Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC) : If updGerät.InfoText Is Nothing Then updGerät.InfoText = ""
                Case itm.ZellenInhalt.ToUpper = "[GERÄT DRUCKEN]"
                    ' Boolean.TryParse accepts only "True" or "False" in any case. Any other
                    ' value, such as "1" or an empty cell, sets GeraetDrucken to True and stores
                    ' "1" in that slot.
                    If Not Boolean.TryParse(Grid_Gerätedaten_Bestehende.GetData(iRow, iLoopC), updGerät.GeraetDrucken) Then
                        updGerät.GeraetDrucken = True
                        myColsData(myGE.getRangBySpaltenSortierindex(itm.ZellenIndex)) = "1"
                    End If
            End Select
            iLoopC += 1
        Next
        ' The string is cleared first because the loop appends. Each slot, even an empty one, is
        ' followed by a semicolon: slots "A", "", "C" give "A;;C;".
        updGerät.Geraetedaten = ""
        For Each itm As String In myColsData : updGerät.Geraetedaten &= itm & ";" : Next
    End Sub

    ''' <summary>
    ''' Row 0 holds the cell placeholders. A left double-click on a "[INFOTEXT]" column opens a
    ''' larger text dialog for that cell instead of editing it in place.
    ''' </summary>
    Private Sub Grid_Gerätedaten_Bestehende_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles Grid_Gerätedaten_Bestehende.BeforeDoubleClick
        If e.Button = MouseButtons.Left Then
            If Grid_Gerätedaten_Bestehende.Rows.Count > 0 Then
                If Not Grid_Gerätedaten_Bestehende.GetData(0, Grid_Gerätedaten_Bestehende.ColSel) Is Nothing Then
                    If Grid_Gerätedaten_Bestehende.GetData(0, Grid_Gerätedaten_Bestehende.ColSel).ToString.ToUpper = "[INFOTEXT]" Then
                        ' If the cell is Nothing, no dialog opens and e.Cancel stays False, so the
                        ' grid's default double-click handling proceeds.
                        If Not Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, Grid_Gerätedaten_Bestehende.ColSel) Is Nothing Then
                            Dim frmCTB As New frmCellTextbearbeitung(objSettings, objConnector, Grid_Gerätedaten_Bestehende.GetData(Grid_Gerätedaten_Bestehende.RowSel, Grid_Gerätedaten_Bestehende.ColSel).ToString)
                            ' The dialog takes the control's size to leave room for long info
                            ' texts.
                            frmCTB.Size = Me.Size
                            frmCTB.ShowDialog()
                            If frmCTB.myTextWurdeÜbernommen Then
                                Grid_Gerätedaten_Bestehende.SetData(Grid_Gerätedaten_Bestehende.RowSel, Grid_Gerätedaten_Bestehende.ColSel, frmCTB.myTextNew)
                                ' The after-edit handler is invoked directly with the selected
                                ' cell, so the dialog's text is saved through the same Herkunft
                                ' logic as an inline edit.
                                Grid_Gerätedaten_Bestehende_AfterEdit(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Gerätedaten_Bestehende.RowSel, Grid_Gerätedaten_Bestehende.ColSel))
                            End If
                            frmCTB.Dispose() : frmCTB = Nothing
                            ' The grid's own double-click handling is cancelled even when the
                            ' dialog was closed without taking over the text.
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
