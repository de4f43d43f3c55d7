' Adds time bookings to the Belege grid and shows them there. When a row is added and GridComplete
' is true, a new time-entry record is built with default values, inserted, read back as the entry
' with the highest ID, and written into that row. Three FillRowBelege overloads write a record
' into a grid row. Which overload runs decides the Herkunft tag ("0", "1" or "2"). Each overload
' also decides whether amounts show as "fix" or as a computed Summe, and turns the numeric
' Vorgangsart into a label.
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix.LanguageSupport
Imports ALVEDOR.MOB.melriTix.clsDataTyp
Imports ALVEDOR.MOB.melriTix.ALVEDORApp.frmIconMenu

Partial Public Class frmZeitmeldung
    Inherits bnMOBForm.bnMOBForm

#Region "Grid Arbeitszeit belegt"

    Private Sub Grid_ArbeitszeitBelege_AfterAddRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_ArbeitszeitBelege.AfterAddRow
        ' Added rows are only turned into stored records while GridComplete is true. Otherwise the
        ' new row stays empty and nothing is inserted.
        If (GridComplete) Then
            Grid_Arbeitszeit_Verarbeitung_NewRowBelege(e.Row)
            Try
                ' Scrolls so the last row is visible at column 0. Any exception is swallowed so
                ' that a failed scroll cannot undo or block the added row.
                Grid_ArbeitszeitBelege.ShowCell(Grid_ArbeitszeitBelege.Rows.Count - 1, 0)
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates and stores a record only for a row whose ID cell is still empty, so a row that
    ''' already carries an ID is left as it is. IsDirty is set to True whether or not a record was
    ''' created.
    ''' </summary>
    Private Function Grid_Arbeitszeit_Verarbeitung_NewRowBelege(ByVal NewRowIndex As Integer) As Boolean
        Dim myZtAZMS As bnMOBBasis.cls_ZeitErfassung
        With Grid_ArbeitszeitBelege
            If (Grid_ArbeitszeitBelege.GetData(NewRowIndex, "ID") Is Nothing) Then
                'einfügen
                .Rows(NewRowIndex).Height = CInt(1.3 * .Rows.DefaultSize)
                myZtAZMS = New bnMOBBasis.cls_ZeitErfassung
                myZtAZMS.Datum = dt_ErfassungTagBelege.Value
                myZtAZMS.PersonalNr = objSettings.ALVEDORMonteurPersonalNr
                myZtAZMS.Name = objSettings.ALVEDORMonteurName
                ' Von and Bis are both set to the selected day, so the new entry starts with no
                ' time span, and StdBzwAnzahl defaults to 1.0.
                myZtAZMS.Von = dt_ErfassungTagBelege.Value
                myZtAZMS.Bis = dt_ErfassungTagBelege.Value
                myZtAZMS.StdBzwAnzahl = 1.0
                myZtAZMS.ErmBetrag = 0D
                myZtAZMS.Lohnart = bnMOBBasis.clsFunctions.getLohnartDefault(objSettings, objSettings.ZMLAInAuswahl, True).LohnartID
                myZtAZMS.KoArt = objSettings.ArbZtKoArtDefault
                myZtAZMS.Bemerkung = ""
                ' VorgangsArt 3 is shown as "Sonstiges" by FillRowBelege. It stays 3 with
                ' ErfassungArt 0 unless the call is Vorgangsbezogen.
                myZtAZMS.VorgangsArt = 3
                myZtAZMS.VorgangsNr = ""
                myZtAZMS.ErfassungArt = 0
                myZtAZMS.CreateUser = objSettings.ALVEDORUserID
                myZtAZMS.CreateDate = Date.Now
                ' For a Vorgangsbezogen call, the entry takes the form's Vorgangsart and
                ' Vorgangsnummer and is marked with ErfassungArt 1.
                If _Aufruf = eAufrufart.Vorgangsbezogen Then
                    myZtAZMS.ErfassungArt = 1
                    myZtAZMS.VorgangsArt = _iVorgangsArt
                    myZtAZMS.VorgangsNr = _sVorgangsNr
                End If
                If (bnMOBBasis.clsFunctions.insertZeitErfassung(myZtAZMS) = True) Then
                    Try
                        ' The stored entry is read back as the one with the highest ID, so that
                        ' the grid row receives the ID assigned on insert. If this read throws,
                        ' myZtAZMS still holds the locally built object.
                        myZtAZMS = bnMOBBasis.clsFunctions.getZeitErfassungMAXID()
                    Catch ex As Exception
                    End Try
                    ' The row is filled only when the object at hand has an ID above zero.
                    ' Otherwise the row keeps its empty ID cell.
                    If myZtAZMS.ID > 0 Then
                        Grid_Arbeitszeit_FillRowBelege(NewRowIndex, myZtAZMS)
                    End If
                End If
            End If
        End With
        IsDirty = True
    End Function

    ''' <summary>
    ''' Fills a row from a cls_ZeitErfassung and tags it with Herkunft "0". The other overloads use
    ''' "1" for cache entries and "2" for Arbeitszeit entries.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRowBelege(ByVal RowIndex As Integer, ByVal myAZt As bnMOBBasis.cls_ZeitErfassung)
        With Grid_ArbeitszeitBelege
            .SetData(RowIndex, "ID", myAZt.ID, False)
            .SetData(RowIndex, "Herkunft", "0")
            .SetData(RowIndex, "Datum", myAZt.Datum, False)
            .SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
            .SetData(RowIndex, "Name", myAZt.Name, False)
            .SetData(RowIndex, "Anzahl", myAZt.StdBzwAnzahl, False)
            'Ermitteln, ob die Lohnart von _Verarbeitung = "2" Abwesenheiten ist
            'Spalte ErmBetrag in Abwesend auf "fix" setzen und Spalte Summe auf "fix"
            If (getLohnartVerarbMerker(myAZt.Lohnart.ToString) = "2") Then
                .SetData(RowIndex, "ErmBetrag", "fix", False)
                .SetData(RowIndex, "Summe", "fix", False)
            Else
                .SetData(RowIndex, "ErmBetrag", myAZt.ErmBetrag, False)
                ' Summe is ErmBetrag times StdBzwAnzahl. For example, 12.5 × 2.0 gives 25.
                .SetData(RowIndex, "Summe", CDbl(myAZt.ErmBetrag) * (myAZt.StdBzwAnzahl), False)
            End If
            .SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
            ' Lohnart, VorgangsArt, VorgangsNr and WAnlagenNr are set with coerce True, so
            ' C1FlexGrid converts them to the column's data type. The other cells are stored as
            ' given.
            .SetData(RowIndex, "Lohnart", myAZt.Lohnart.ToString, True)
            .SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.Lohnart.ToString), False)
            .SetData(RowIndex, "KA", myAZt.KoArt, False)
            'Vorgangsart
            Dim VAZeitMa As String
            ' Starting with "Sonstiges" means any VorgangsArt other than 0, 1 or 2 is shown as
            ' "Sonstiges".
            VAZeitMa = "Sonstiges"
            If (myAZt.VorgangsArt = 0) Then
                VAZeitMa = "Regie"
            ElseIf (myAZt.VorgangsArt = 1) Then
                VAZeitMa = "Projekt"
            ElseIf (myAZt.VorgangsArt = 2) Then
                VAZeitMa = "Wartung"
            ElseIf (myAZt.VorgangsArt = 3) Then
                VAZeitMa = "Sonstiges"
            End If
            .SetData(RowIndex, "VorgangsArt", VAZeitMa, True)
            .SetData(RowIndex, "VorgangsNr", myAZt.VorgangsNr, True)
            .SetData(RowIndex, "WAnlagenNr", myAZt.WAnlagenNr, True)
        End With
    End Sub

    ''' <summary>
    ''' Fills a row from a cache entry with Herkunft "1". The amount and label rules are the same as
    ''' for cls_ZeitErfassung, except that code 9 is also mapped to "Sonstiges" explicitly.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRowBelege(ByVal RowIndex As Integer, ByVal myAZt As bnMOBBasis.cls_ZeitCache)
        With Grid_ArbeitszeitBelege
            .SetData(RowIndex, "ID", myAZt.ID, False)
            .SetData(RowIndex, "Herkunft", "1")
            .SetData(RowIndex, "Datum", myAZt.Datum, False)
            .SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
            .SetData(RowIndex, "Name", myAZt.Name, False)
            .SetData(RowIndex, "Anzahl", myAZt.StdBzwAnzahl, False)
            'Ermitteln, ob die Lohnart von _Verarbeitung = "2" Abwesenheiten ist
            'Spalte ErmBetrag in Abwesend auf "fix" setzen und Spalte Summe auf "fix"
            If (getLohnartVerarbMerker(myAZt.LohnArt.ToString) = "2") Then
                .SetData(RowIndex, "ErmBetrag", "fix", False)
                .SetData(RowIndex, "Summe", "fix", False)
            Else
                .SetData(RowIndex, "ErmBetrag", myAZt.ErmBetrag, False)
                .SetData(RowIndex, "Summe", CDbl(myAZt.ErmBetrag) * (myAZt.StdBzwAnzahl), False)
            End If
            .SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
            .SetData(RowIndex, "Lohnart", myAZt.LohnArt.ToString, True)
            .SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.LohnArt.ToString), False)
            .SetData(RowIndex, "KA", myAZt.KoArt, False)
            'Vorgangsart
            Dim VAZeitMa As String
            VAZeitMa = "Sonstiges"
            If (myAZt.VorgangsArt = 0) Then
                VAZeitMa = "Regie"
            ElseIf (myAZt.VorgangsArt = 1) Then
                VAZeitMa = "Projekt"
            ElseIf (myAZt.VorgangsArt = 2) Then
                VAZeitMa = "Wartung"
            ElseIf (myAZt.VorgangsArt = 3) Then
                VAZeitMa = "Sonstiges"
            ElseIf (myAZt.VorgangsArt = 9) Then
                VAZeitMa = "Sonstiges"
            End If
            .SetData(RowIndex, "VorgangsArt", VAZeitMa, True)
            .SetData(RowIndex, "VorgangsNr", myAZt.VorgangsNr, True)
            .SetData(RowIndex, "WAnlagenNr", myAZt.WAnlagenNr, True)
        End With
    End Sub

    ''' <summary>
    ''' Fills a row from a cls_Arbeitszeit with Herkunft "2". Vorgangsart, Vorgangsnummer and
    ''' Anlagennummer come from its temp fields instead of the stored ones.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRowBelege(ByVal RowIndex As Integer, ByVal myAZt As bnMOBBasis.cls_Arbeitszeit)
        With Grid_ArbeitszeitBelege
            .SetData(RowIndex, "ID", myAZt.ID, False)
            .SetData(RowIndex, "Herkunft", "2")
            .SetData(RowIndex, "Datum", myAZt.Datum, False)
            .SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
            .SetData(RowIndex, "Name", myAZt.Name, False)
            .SetData(RowIndex, "Anzahl", myAZt.StdBzwAnzahl, False)
            'Ermitteln, ob die Lohnart von _Verarbeitung = "2" Abwesenheiten ist
            'Spalte ErmBetrag in Abwesend auf "fix" setzen und Spalte Summe auf "fix"
            If (getLohnartVerarbMerker(myAZt.Lohnart.ToString) = "2") Then
                .SetData(RowIndex, "ErmBetrag", "fix", False)
                .SetData(RowIndex, "Summe", "fix", False)
            Else
                .SetData(RowIndex, "ErmBetrag", myAZt.ErmBetrag, False)
                ' Unlike the other two overloads, ErmBetrag is multiplied without a CDbl
                ' conversion.
                .SetData(RowIndex, "Summe", myAZt.ErmBetrag * (myAZt.StdBzwAnzahl), False)
            End If
            .SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung, False)
            .SetData(RowIndex, "Lohnart", myAZt.Lohnart.ToString, True)
            .SetData(RowIndex, "LohnartBez", getLohnartBezeichnung(myAZt.Lohnart.ToString), False)
            .SetData(RowIndex, "KA", myAZt.KoArt, False)
            'Vorgangsart
            Dim VAZeitMa As String
            VAZeitMa = "Sonstiges"
            If (myAZt.tempVorgangsArt = 0) Then
                VAZeitMa = "Regie"
            ElseIf (myAZt.tempVorgangsArt = 1) Then
                VAZeitMa = "Projekt"
            ElseIf (myAZt.tempVorgangsArt = 2) Then
                VAZeitMa = "Wartung"
            ElseIf (myAZt.tempVorgangsArt = 3) Then
                VAZeitMa = "Sonstiges"
            End If
            .SetData(RowIndex, "VorgangsArt", VAZeitMa, True)
            .SetData(RowIndex, "VorgangsNr", myAZt.tempVorgangsNr, True)
            .SetData(RowIndex, "WAnlagenNr", myAZt.tempWAnlagenNr, True)
            ' The AutoLog cell is set to True only when AutoLogIDVon is above zero. Otherwise the
            ' cell is not written.
            If (myAZt.AutoLogIDVon > 0) Then
                .SetData(RowIndex, "AutoLog", True, False)
            End If
        End With
    End Sub
#End Region

End Class
