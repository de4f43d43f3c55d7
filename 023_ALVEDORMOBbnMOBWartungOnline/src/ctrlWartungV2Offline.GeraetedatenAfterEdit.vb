' Handles edits in the grid of existing device data. It finds the in-memory device record that
' matches the edited row by device id, insert guid and Montageauftragsnummer, and refuses edits
' already claimed by another Montageauftragsnummer. It then applies the cell value to the record
' and saves it through clsFunctions. The row's id and guid decide how it is saved: a first insert,
' an update, or an insert from an existing row. On success it writes the change stamps back into
' the row and reloads myWartungGeräte for the selected level and group.
Imports ALVEDOR.MOB.melriTix

Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    Private Sub Grid_Gerätedaten_Bestehende_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Gerätedaten_Bestehende.AfterEdit

        ' When no level is selected, a placeholder with Id -1 is used, so the reload calls at the
        ' end still receive ids.
        Dim selGE As cls_W2GeraeteEbene = getGeräteEbeneSelected()
        If selGE Is Nothing Then
            selGE = New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.Bestand_Hauptsystem)
            selGE.Id = -1
        End If

        ' The placeholder group takes the level's id, which is -1 unless a level was selected.
        Dim selGG As cls_W2GeraeteGruppe = getGeräteGruppeSelected()
        If selGG Is Nothing Then
            selGG = New cls_W2GeraeteGruppe(cls_W2GeraeteGruppe.eHerkunftstyp.Bestand_Hauptsystem)
            selGG.Id = -1
            selGG.fkEbeneId = selGE.Id
        End If

        ' The defaults -1 and "" stand for empty cells, and their combination chooses the branch
        ' below. For example, GeraeteId 17 with an empty WGGuid leads to the first-insert branch.
        Dim geräteId As Integer = -1 : Dim wartungGeGuid As String = "" : Dim wartungMontageAufNr As String = ""

        If Grid_Gerätedaten_Bestehende.GetData(e.Row, "GeraeteId") IsNot Nothing Then geräteId = Integer.Parse(Grid_Gerätedaten_Bestehende.GetData(e.Row, "GeraeteId").ToString())
        If Grid_Gerätedaten_Bestehende.GetData(e.Row, "WGGuid") IsNot Nothing Then wartungGeGuid = Grid_Gerätedaten_Bestehende.GetData(e.Row, "WGGuid").ToString()
        If Grid_Gerätedaten_Bestehende.GetData(e.Row, "WGMontageauftragsnummer") IsNot Nothing Then wartungMontageAufNr = Grid_Gerätedaten_Bestehende.GetData(e.Row, "WGMontageauftragsnummer").ToString()

        Dim gWartung As cls_W2Geraet = Nothing
        If myWartungGeräte IsNot Nothing Then
            For Each wartungGe As cls_W2Geraet In myWartungGeräte
                ' All three keys must match, so a record that has not been changed yet only
                ' matches a row whose guid and order cells are also empty.
                If wartungGe.GeraeteId = geräteId And wartungGe._INSERTGuid = wartungGeGuid And wartungGe._INSERTMontageauftragsnummer = wartungMontageAufNr Then
                    gWartung = wartungGe : Exit For
                End If
            Next
        End If

        If gWartung Is Nothing Then
            MessageBox.Show("Die Gerätedatenzeile kann nicht verändert werden, der zugehörige Datensatz konnte nicht übernommen werden.", "Keine Änderung möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' An empty number means no order has claimed the record yet, so any order may change it.
        If gWartung._INSERTMontageauftragsnummer <> "" Then
            If gWartung._INSERTMontageauftragsnummer <> Me.Montageauftragsnummer Then
                MessageBox.Show("Diese Gerätedatenzeile wurde bereits verändert, aber im Kontext eines anderen Montageauftrags. Eine weitere Änderung ist nur aus dem selben Montageauftrag heraus möglich.", "Keine Änderung möglich", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        End If

        ' The edited value is applied to the record before the stamps are set and before it is
        ' saved.
        Call Grid_Gerätedaten_Bestehende_AfterEdit_setGerät(gWartung, e.Row, e.Col)

        gWartung.GeaendertDatum = Date.Now
        gWartung.GeaendertUser = Me.objSettings.ALVEDORMonteurBenutzerKrzl

        ' The row has a device id but no guid, so this is its first change. It gets a fresh guid
        ' and the current order's number.
        If (geräteId > -1 And wartungGeGuid = "") Then
            ' INSERT neu
            gWartung._INSERTGuid = Guid.NewGuid().ToString()
            gWartung._INSERTMontageauftragsnummer = Me.Montageauftragsnummer

            If clsFunctions.insertW2GeräteUPDATE(Me.AnlagenNr, gWartung) Then
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertDatum", gWartung.GeaendertDatum, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertUser", gWartung.GeaendertUser, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "WGGuid", gWartung._INSERTGuid, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "WGMontageauftragsnummer", gWartung._INSERTMontageauftragsnummer, False)
                Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.DarkRed
                ' Changed rows get dark red text and 1.3 times the default height; a default of 20
                ' gives 26.
                Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize)

                ' Reloading replaces the list, so a later edit of this row finds the record under
                ' its new guid.
                myWartungGeräte = clsFunctions.getW2Geräte(Me.AnlagenNr, selGE.Id, selGG.Id)
            Else
                ' If the insert fails, the previous keys are restored so the record still matches
                ' the unchanged row cells.
                gWartung._INSERTGuid = wartungGeGuid
                gWartung._INSERTMontageauftragsnummer = wartungMontageAufNr
            End If

        ElseIf geräteId > -1 And wartungGeGuid <> "" Then
            ' UPDATE vorhandene
            gWartung._INSERTMontageauftragsnummer = Me.Montageauftragsnummer

            ' The guid already exists, so it is kept; only the order number is set to the current
            ' order before the update.
            If clsFunctions.updateW2GeräteUPDATE(Me.AnlagenNr, gWartung) Then
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertDatum", gWartung.GeaendertDatum, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertUser", gWartung.GeaendertUser, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "WGMontageauftragsnummer", gWartung._INSERTMontageauftragsnummer, False)
                Grid_Gerätedaten_Bestehende.Rows(e.Row).StyleNew.ForeColor = Color.DarkRed
                Grid_Gerätedaten_Bestehende.Rows(e.Row).Height = CInt(1.3 * Grid_Gerätedaten_Bestehende.Rows.DefaultSize)

                myWartungGeräte = clsFunctions.getW2Geräte(Me.AnlagenNr, selGE.Id, selGG.Id)
            End If
        ElseIf geräteId = -1 And wartungGeGuid <> "" Then
            ' INSERT neu von bestehender Zeile
            If clsFunctions.updateW2GeräteINSERT(Me.AnlagenNr, gWartung) Then
                ' Here the guid and order cells are already filled, so only the change stamps are
                ' written back.
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertDatum", gWartung.GeaendertDatum, False)
                Grid_Gerätedaten_Bestehende.SetData(e.Row, "GeaendertUser", gWartung.GeaendertUser, False)

                myWartungGeräte = clsFunctions.getW2Geräte(Me.AnlagenNr, selGE.Id, selGG.Id)
            End If
        Else
            ' This is reached only when the row has neither a device id nor a guid.
            MessageBox.Show("Diese Zeile kann nicht verändert werden [Fallunterscheidung ohne Treffer]")
        End If

    End Sub

End Class
