' Runs the work-time tab of the order form. Command-bar clicks copy, duplicate or delete entries,
' open the per-position dialog, or start, pause and end work. The two time pickers write into the
' selected grid row. A two-stage overlap check marks rows whose intervals collide. Every change
' goes through the data helpers (getAuftragAZt, insertAuftragAZt, deleteAuftragAZt, getAuftrag)
' and is followed by AktualisiereAZt, so the grid shows the stored state.
' checkAZtÜberschneidungInGrid compares grid rows with each other. For rows of the user held in
' the settings, it also asks checkAZtÜberschneidungInAnderenUndHistory, which loads that person's
' same-day entries once per day into myAZtCache and passes them to checkAZtÜberschneidung. While
' LAAuswahlNurEingerStd is Nothing, no overlap is reported at all.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe
Imports C1.Win.C1FlexGrid
Imports Janus.Windows.UI.CommandBars

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Picker for the start time of the selected row; its change event writes into the ZeitVon
    ''' column.
    ''' </summary>
    Friend WithEvents time_VON As TimePicker

    ''' <summary>
    ''' Re-entrancy guard shared by both picker handlers; while True, picker changes raised during a
    ''' programmatic write and the following AfterEdit run are ignored.
    ''' </summary>
    Dim bTabZeitenTimepickerExtAkt As Boolean

    Private Sub Cont_Bearb_AZt_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Bearb_AZt.CommandClick
        Select Case e.Command.Key
            ' Copy loads the stored entry behind the selected row, clears its identity and autolog
            ' links and inserts it as a new entry of the open order. The grid is then reloaded and
            ' the old row index is selected again, by index rather than by entry.
            Case "Bea_AZt_Kopieren"
                ' Row 0 is treated as the header row here and in the overlap scan, so only rows
                ' from 1 on count as a selection.
                If Grid_Arbeitszeit.RowSel > 0 Then
                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID") IsNot Nothing Then
                        Dim iGridRowToSelect As Integer = Grid_Arbeitszeit.RowSel
                        Dim iGridMontageauftragsArt As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "MontageauftragsArt").ToString) 'Nur Positions-ausgewählter Positions-Arbeitszeiten anzeigen 
                        Dim iGridHistory As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "History").ToString) 'Nur Positions-ausgewählter Positions-Arbeitszeiten anzeigen 

                        Dim oAZt As cls_Arbeitszeit = getAuftragAZt(Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID").ToString), iGridMontageauftragsArt, iGridHistory)

                        If objSettings.ArbZtErfassungNurHeute = 1 Then
                            ' Under the today-only setting, a copy of an older entry is moved to
                            ' today instead of being refused; a future date is kept as it is.
                            If oAZt.Datum < Date.Today Then
                                MessageBox.Show("Das Kopieren einer Arbeitszeit kopiert i.d.R. auch das Tagesdatum. Da bei Ihnen im Hauptsystem allerdings eine Einschränkung zur Erfassung/Bearbeitung von Arbeitszeiten ausschliesslich für den aktuellen Tag gesetzt ist, wird die kopierte Arbeitszeit auf den heutigen Tag gesetzt.", "Erfassung/Änderung nur für aktuellen Tag ermöglicht", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                oAZt.Datum = Date.Today
                            End If
                        End If

                        ' ID -1 and AutoLog IDs of -1 make the copy a manually entered entry, so
                        ' the delete rule on AutoLogIDVon > 0 does not block removing it later.
                        oAZt.ID = -1
                        oAZt.AutoLogIDBis = -1
                        oAZt.AutoLogIDVon = -1
                        oAZt.Createuser = objSettings.ALVEDORUserID
                        oAZt.Createdate = Date.Now
                        ' The copy is always attached to the open order and saved under its kind
                        ' and history flag, even when the source row came from another kind or
                        ' history state.
                        oAZt.fk_MontAuftragID = myAuftrag.ID

                        If insertAuftragAZt(oAZt, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                            AktualisiereAZt()
                        End If

                        Grid_Arbeitszeit.Select(iGridRowToSelect, -1)
                    Else
                        MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If

            Case "Bea_AZt_Duplizieren"
                ' Duplicating needs more than two grid rows in total before the dialog may open.
                If Grid_Arbeitszeit.Rows.Count > 2 Then
                    Using myFrmArbZtDuplizieren As New frmArbZtDuplizieren(objSettings, objConnector, myAuftrag.ID, myAuftrag.Montageauftragsnummer, myAuftrag, myAuftrag.MontageauftragsART, iHistoryDaten)
                        myFrmArbZtDuplizieren.ShowDialog()
                        ' The grid is reloaded only when the dialog reports that it actually
                        ' duplicated entries.
                        If myFrmArbZtDuplizieren.bDuplizierenDurchgeführt Then
                            AktualisiereAZt()
                        End If
                    End Using
                Else
                    MessageBox.Show("Duplizieren kann nur durchgeführt werden, wenn zuvor Zeilen erfasst wurden.", "Keine Zeile erfasst", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ' Delete refuses, in this order, autologged entries, past-day entries under the
            ' today-only setting, and rows of another order kind or history state; only an entry
            ' of the open order's own kind and history reaches deleteAuftragAZt.
            Case "Bea_AZt_Löschen"
                If Grid_Arbeitszeit.RowSel > 0 Then
                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID") IsNot Nothing Then
                        Dim iGridMontageauftragsArt As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "MontageauftragsArt").ToString) 'Nur Positions-ausgewählter Positions-Arbeitszeiten anzeigen 
                        Dim iGridHistory As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "History").ToString) 'Nur Positions-ausgewählter Positions-Arbeitszeiten anzeigen 

                        Dim oAZt As cls_Arbeitszeit = getAuftragAZt(Integer.Parse(Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "ID").ToString), iGridMontageauftragsArt, iGridHistory)

                        If oAZt.AutoLogIDVon > 0 Then 'Cach-Arbeitszeiten können nicht gelöscht werden
                            MessageBox.Show("Eine automatisch anhand von Arbeitszeit-Aktionen generierte Zeile kann nicht gelöscht werden.", "Autom. generierte Zeile", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub

                        End If

                        If objSettings.ArbZtErfassungNurHeute = 1 Then
                            If oAZt.Datum < Date.Today Then
                                MessageBox.Show("Das Löschen von Arbeitszeiten vergangener Tage ist Ihnen aufgrund einer gesetzten Einschränkung im Hauptsystem nicht gestattet.", "Erfassung/Änderung nur für aktuellen Tag ermöglicht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If

                        'Bei Positionsbezogenen Laufzetel sollen Arbeitszeiten, nur Informativ (bei Aufruf Montageaufträge) angezeigt , nicht gelöscht werden können
                        If iGridMontageauftragsArt <> myAuftrag.MontageauftragsART Or iGridHistory <> iHistoryDaten Then 'Nur dieser Positions-Arbeitszeiten löschbar
                            MessageBox.Show("Dies, nur informativ eingeblendeten Zeiten, können nicht gelöscht werden.", "Informativ eingeblendete Zeile", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' The open order's kind and history flag are passed; the check above has
                        ' made them equal to the row's values.
                        If deleteAuftragAZt(oAZt.ID, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                            AktualisiereAZt()
                        End If
                    Else
                        MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
                ' Updates the selection-dependent controls after a delete or a missing selection;
                ' the early Exit Sub paths above return before this call.
                Grid_Arbeitszeit_SelChange(Nothing, Nothing)

            Case "Bea_AZt_InPosition"
                openAZtInPositionen()

        End Select
    End Sub
    Private Sub Cont_AZt_Aktionen_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_AZt_Aktionen.CommandClick
        Select Case e.Command.Key

            Case "AZt_Aktion_ArbBeginnen"
                AZt_Beginnen()

            Case "AZt_Aktion_ArbPausieren"
                AZt_Pausieren()

            Case "AZt_Aktion_ArbBeenden"
                AZt_Beenden()

        End Select

        ' After every click, even on a key not handled above, the order is reloaded before both
        ' refreshes, so they run with myAuftrag holding the stored state after the action.
        myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten) '£470

        AktualisiereAZt()
        AktualisiereAZtAktionen()

    End Sub
    ''' <summary>
    ''' Each call shows a fresh modal position dialog and reloads the grid once it closes. An
    ''' instance left from an earlier call is disposed first; the last one stays in the field until
    ''' the next call.
    ''' </summary>
    Private Sub openAZtInPositionen()
        If myFrmArbZtInPosition Is Nothing Then
            myFrmArbZtInPosition = New frmArbZtInPosition(objSettings, objConnector, myAuftrag.ID, myAuftrag.Montageauftragsnummer, myAuftrag, myAuftrag.MontageauftragsART, iHistoryDaten)
            myFrmArbZtInPosition.ShowDialog()
            AktualisiereAZt()
        Else
            myFrmArbZtInPosition.Dispose()
            myFrmArbZtInPosition = Nothing

            myFrmArbZtInPosition = New frmArbZtInPosition(objSettings, objConnector, myAuftrag.ID, myAuftrag.Montageauftragsnummer, myAuftrag, myAuftrag.MontageauftragsART, iHistoryDaten)
            myFrmArbZtInPosition.ShowDialog()
            AktualisiereAZt()
        End If
    End Sub
    ''' <summary>
    ''' Returns the pause in hours as the span from AutoLogDatumVon to AutoLogDatumBis minus the
    ''' booked hours StdBzwAnzahl; the result is 0 when the entry is Nothing or the end is not after
    ''' the start.
    ''' </summary>
    Private Function getAZtPauseFromAZt(ByRef objAZt As cls_Arbeitszeit) As Decimal
        getAZtPauseFromAZt = 0

        If objAZt IsNot Nothing Then
            Dim dVon As Date = Date.Today
            Dim dBis As Date = Date.Today

            dVon = objAZt.AutoLogDatumVon
            dBis = objAZt.AutoLogDatumBis

            If dBis <= dVon Then
                GoTo lblExit
            End If

            ' On the same day the result is rounded to two decimals via N2 and kept only from one
            ' minute of difference. Example: 08:00 to 12:30 is 270 minutes; 4 booked hours take
            ' 240, and the 30 left give 0.50. Under one minute, negative included, the result
            ' stays 0.
            If dBis.Date = dVon.Date Then
                Dim VonBis As TimeSpan = dBis - dVon
                Dim dblDiff As Double = VonBis.TotalMinutes - CDec(objAZt.StdBzwAnzahl * 60)
                If dblDiff >= 1 Then
                    getAZtPauseFromAZt = CDec(Decimal.Parse(dblDiff / 60).ToString("N2"))
                End If
            Else
                ' Across days the whole minute span is used, with no rounding and no lower limit,
                ' so the result can be negative. Example: 22:00 to 06:30 is 510 minutes (8.5 h),
                ' and minus 8 booked hours gives 0.5. 22:00 to 05:00 with 8 booked hours gives -1.
                Dim iDiff As Object = DateDiff(DateInterval.Minute, dVon, dBis)
                getAZtPauseFromAZt = Decimal.Parse((iDiff / 60)) - objAZt.StdBzwAnzahl
            End If

        End If
lblExit:
    End Function

    ''' <summary>
    ''' Acts only once the grid is fully loaded and outside a running update. The day of the
    ''' selected ZeitVon cell is kept; hour and minute come from the picker, and seconds become 0.
    ''' Example: a cell at 07:15:30 and a picker at 09:40 give 09:40:00 on the same day.
    ''' </summary>
    Private Sub time_VON_TimePickerChanged(sender As Object, e As TimePickerChangedEventArgs) Handles time_VON.TimePickerChanged
        If GridComplete = True And bTabZeitenTimepickerExtAkt = False Then
            bTabZeitenTimepickerExtAkt = True

            Dim idx As Integer = Grid_Arbeitszeit.Cols.IndexOf("ZeitVon")
            Grid_Arbeitszeit.Col = idx

            Dim dDAtum As Date = Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, idx)
            dDAtum = New Date(dDAtum.Year, dDAtum.Month, dDAtum.Day, time_VON.GetTime.Stunden, time_VON.GetTime.Minuten, 0)
            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, idx, dDAtum)

            ' AfterEdit is called directly, while the guard is still set, so the programmatic
            ' write gets the same follow-up handling as a typed edit.
            Grid_Arbeitszeit_AfterEdit(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Arbeitszeit.RowSel, idx))
            ' The guard is cleared before SelChange, so picker changes raised from there are no
            ' longer suppressed.
            bTabZeitenTimepickerExtAkt = False
            Grid_Arbeitszeit_SelChange(Me, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as time_VON_TimePickerChanged, applied to the ZeitBis column and the end-time
    ''' picker.
    ''' </summary>
    Private Sub time_BIS_TimePickerChanged(sender As Object, e As TimePickerChangedEventArgs) Handles time_BIS.TimePickerChanged
        If GridComplete = True And bTabZeitenTimepickerExtAkt = False Then
            bTabZeitenTimepickerExtAkt = True

            Dim idx As Integer = Grid_Arbeitszeit.Cols.IndexOf("ZeitBis")
            Grid_Arbeitszeit.Col = idx

            Dim dDAtum As Date = Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, idx)
            dDAtum = New Date(dDAtum.Year, dDAtum.Month, dDAtum.Day, time_BIS.GetTime.Stunden, time_BIS.GetTime.Minuten, 0)
            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, idx, dDAtum)

            Grid_Arbeitszeit_AfterEdit(Me, New C1.Win.C1FlexGrid.RowColEventArgs(Grid_Arbeitszeit.RowSel, idx))
            bTabZeitenTimepickerExtAkt = False
            Grid_Arbeitszeit_SelChange(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Wage types (Lohnart) that take part in overlap checks; while Nothing, checkAZtÜberschneidung
    ''' returns False and the grid scan marks no row.
    ''' </summary>
    Private LAAuswahlNurEingerStd As List(Of Integer)
    ''' <summary>
    ''' Reports whether oAZt overlaps a list entry that belongs to another order and has a different
    ''' ID, a listed wage type, the same personnel number and an equal Datum. On a hit it stores
    ''' that entry's ID in iIDAZtMatch; otherwise it leaves iIDAZtMatch unchanged.
    ''' </summary>
    Private Function checkAZtÜberschneidung(ByRef oAZt As cls_Arbeitszeit, ByRef oAZtenAktuellerAuftrag As List(Of cls_Arbeitszeit), ByRef iIDAZtMatch As Integer) As Boolean
        checkAZtÜberschneidung = False

        If LAAuswahlNurEingerStd Is Nothing Then
            GoTo lblExit
        End If

        ' The tested entry is checked when its wage type is listed or is -1; list entries are
        ' compared only when their own wage type is listed.
        If LAAuswahlNurEingerStd.Contains(oAZt.Lohnart) Or oAZt.Lohnart = -1 Then ' Wenn es nicht um eine zu prüfende Lohnart geht prüfung nicht nötig aufrufen (Spesen/eigene E-Mails ...) -1 Wird ignoriert (Pause) und ist nicht dabei
            For Each azt As cls_Arbeitszeit In oAZtenAktuellerAuftrag
                ' Entries of the same order are skipped, so overlaps within one order are never
                ' found here; checkAZtÜberschneidungInGrid covers those.
                If oAZt.fk_MontAuftragID <> azt.fk_MontAuftragID Then
                    If oAZt.ID <> azt.ID Then
                        If LAAuswahlNurEingerStd.Contains(azt.Lohnart) Then
                            If oAZt.PersonalNr = azt.PersonalNr Then
                                If oAZt.Datum = azt.Datum Then
                                    ' Half-open intervals: 08:00–10:00 against 10:00–11:00 gives
                                    ' 10:00 > 10:00 False, so there is no overlap. Against
                                    ' 09:30–11:00 both tests hold, so it counts.
                                    If oAZt.AutoLogDatumBis > azt.AutoLogDatumVon And oAZt.AutoLogDatumVon < azt.AutoLogDatumBis Then   'simple Überschneidung 
                                        checkAZtÜberschneidung = True
                                        iIDAZtMatch = azt.ID
                                        Exit For
                                    End If
                                Else
                                    ' Stops at the first same-person entry with a listed wage type
                                    ' dated after oAZt, which relies on the list being in
                                    ' ascending date order.
                                    If oAZt.Datum < azt.Datum Then
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

lblExit:
    End Function

    ''' <summary>
    ''' Rescans all grid rows and marks overlaps in the AutoLog column. style_gelb marks an overlap
    ''' between two grid rows; style_gelb2 marks an overlap with the user's entries of other orders
    ''' and replaces style_gelb on that row. The label is hidden first and shown only if some row
    ''' overlapped, which is also the return value.
    ''' </summary>
    Private Function checkAZtÜberschneidungInGrid() As Boolean
        Dim bÜberschneidung As Boolean = False
        lbl_AZt_Überschneidung.Visible = False

        Dim colIDXAuto As Integer = Grid_Arbeitszeit.Cols.IndexOf("AutoLog")

        ' Rows from 1 on are scanned; a row with an empty wage type is skipped without touching
        ' its style.
        For Gridrowidx As Integer = 1 To Grid_Arbeitszeit.Rows.Count - 1
            If Grid_Arbeitszeit.GetData(Gridrowidx, "Lohnart") Is Nothing Then
                Continue For
            End If
            Dim iIDAZT As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "ID").ToString)
            Dim iVerarbMerker As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "VerarbMerker").ToString)

            ' Each row's mark is reset when its own turn comes, before the filters, so a row
            ' skipped below ends the pass unmarked. A partner mark set on it by an earlier row is
            ' also reset here and comes back only if this row finds an overlap itself.
            Grid_Arbeitszeit.SetCellStyle(Gridrowidx, colIDXAuto, "")

            If LAAuswahlNurEingerStd Is Nothing Then
                Continue For
            End If
            ' Only rows with VerarbMerker 0, 4, 5, 6 or 7 take part, both as the tested row and as
            ' a partner.
            If iVerarbMerker <> 0 And iVerarbMerker <> 4 And iVerarbMerker <> 5 And iVerarbMerker <> 6 And iVerarbMerker <> 7 Then Continue For

            Dim iPerson As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "PersonalNr").ToString)
            Dim dtDatumAZt As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "Datum").ToString)
            Dim dVon As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "ZeitVon").ToString)
            Dim dBis As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx, "ZeitBis").ToString)

            ' If the AutoLog cell still carries either yellow style at this point, the comparison
            ' with other grid rows is skipped for this row.
            Dim oCSt As C1.Win.C1FlexGrid.CellStyle = Grid_Arbeitszeit.GetCellStyle(Gridrowidx, colIDXAuto)
            Dim bGelb As Boolean = False
            If oCSt IsNot Nothing Then
                If oCSt.Name = "style_gelb" Or oCSt.Name = "style_gelb2" Then
                    bGelb = True
                End If
            End If

            If bGelb = False Then
                ' Unlike checkAZtÜberschneidung, this comparison does not filter by the listed
                ' wage types. It covers every other row of the same person with an allowed
                ' VerarbMerker and compares dates by day only.
                For Gridrowidx2 As Integer = 1 To Grid_Arbeitszeit.Rows.Count - 1
                    If Gridrowidx = Gridrowidx2 Then
                        Continue For
                    End If
                    If Grid_Arbeitszeit.GetData(Gridrowidx2, "Lohnart") Is Nothing Then
                        Continue For
                    End If
                    Dim iIDAZT2 As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "ID").ToString)
                    Dim iVerarbMerker2 As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "VerarbMerker").ToString)

                    If iVerarbMerker2 = 0 Or iVerarbMerker2 = 4 Or iVerarbMerker2 = 5 Or iVerarbMerker2 = 6 Or iVerarbMerker2 = 7 Then
                    Else
                        Continue For
                    End If

                    Dim iPerson2 As Integer = Integer.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "PersonalNr").ToString)
                    If iPerson <> iPerson2 Then Continue For 'Überschneidung nur für selbe Person prüfen

                    Dim dtDatumAZt2 As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "Datum").ToString)

                    If dtDatumAZt.Date = dtDatumAZt2.Date Then
                        Dim dVon2 As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "ZeitVon").ToString)
                        Dim dBis2 As Date = Date.Parse(Grid_Arbeitszeit.GetData(Gridrowidx2, "ZeitBis").ToString)
                        ' Same half-open test as checkAZtÜberschneidung. Both rows are marked, a
                        ' style_gelb2 on the other row is kept, and the search for this row ends at
                        ' the first overlap.
                        If dBis > dVon2 And dVon < dBis2 Then

                            bÜberschneidung = True
                            'simple Überschneidung 
                            Grid_Arbeitszeit.SetCellStyle(Gridrowidx, colIDXAuto, "style_gelb")
                            Dim oCSt2 As C1.Win.C1FlexGrid.CellStyle = Grid_Arbeitszeit.GetCellStyle(Gridrowidx2, colIDXAuto)
                            If oCSt2 Is Nothing OrElse oCSt2.Name <> "style_gelb2" Then
                                Grid_Arbeitszeit.SetCellStyle(Gridrowidx2, colIDXAuto, "style_gelb")
                            End If
                            Exit For

                        End If
                    Else
                        ' Ends the search at the first same-person row dated later, which relies
                        ' on the grid rows being sorted by date.
                        If dtDatumAZt.Date < dtDatumAZt2.Date Then
                            Exit For
                        End If
                    End If
                Next
            End If

            'checking in Cache/Historie only if same employee as user does
            If iPerson = objSettings.ALVEDORMonteurPersonalNr Then
                ' The temporary entry carries the open order's ID, so checkAZtÜberschneidung skips
                ' entries of this order and compares only against other orders.
                Dim oAZt As New cls_Arbeitszeit
                oAZt.ID = iIDAZT
                oAZt.fk_MontAuftragID = myAuftrag.ID
                oAZt.PersonalNr = iPerson
                oAZt.Datum = dtDatumAZt
                oAZt.AutoLogDatumVon = dVon
                oAZt.AutoLogDatumBis = dBis
                If checkAZtÜberschneidungInAnderenUndHistory(Gridrowidx, oAZt) = True Then
                    bÜberschneidung = True
                    ' style_gelb2 overwrites a style_gelb set above, and the partner marking in
                    ' the loop above never replaces a style_gelb2 on another row.
                    Grid_Arbeitszeit.SetCellStyle(Gridrowidx, colIDXAuto, "style_gelb2")
                End If
            End If
        Next

        If bÜberschneidung = True Then lbl_AZt_Überschneidung.Visible = True

        Return bÜberschneidung
    End Function

    ''' <summary>
    ''' Per-day cache, keyed by day, of the user's entries read by
    ''' checkAZtÜberschneidungInAnderenUndHistory.
    ''' </summary>
    Dim myAZtCache As SortedDictionary(Of Date, List(Of cls_Arbeitszeit))
    ''' <summary>
    ''' Checks one grid entry against the user's other entries of the same day. The first request
    ''' for a day loads them with six getAuftragAZten calls over the argument pairs (0,0), (0,1),
    ''' (3,0), (3,1), (4,0) and (4,1) and caches the combined list. Later rows of that day reuse the
    ''' list without reading again.
    ''' </summary>
    Private Function checkAZtÜberschneidungInAnderenUndHistory(iGridIndex As Integer, oAZt As cls_Arbeitszeit) As Boolean
        checkAZtÜberschneidungInAnderenUndHistory = False

        If myAZtCache Is Nothing Then myAZtCache = New SortedDictionary(Of Date, List(Of cls_Arbeitszeit))

        If myAZtCache IsNot Nothing Then
            If myAZtCache.ContainsKey(oAZt.Datum.Date) Then
                'Prüfung bereits durchgeführt, NICHTS TUN 

            Else
                Dim myAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 0, 0)  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 
                myAZten.AddRange(getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 0, 1))  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 
                myAZten.AddRange(getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 3, 0))  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 
                myAZten.AddRange(getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 3, 1))  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 
                myAZten.AddRange(getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 4, 0))  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 
                myAZten.AddRange(getAuftragAZten(objSettings.ALVEDORMonteurPersonalNr, oAZt.Datum.Date, oAZt.Datum.Date, 4, 1))  'liest auch Arbeitszeiten, die nicht erst bei der Positionsfreigabe generiert worden sind 

                ' A day whose six reads return no entries is still cached, as an empty list, so it
                ' is not read again and the check below returns False.
                myAZtCache.Add(oAZt.Datum.Date, myAZten)
            End If

            Dim myAZten2 As List(Of cls_Arbeitszeit) = myAZtCache.Item(oAZt.Datum.Date)
            If myAZten2 IsNot Nothing Then
                If myAZten2.Count > 0 Then
                    Dim myMatchAZtID As Integer = -1
                    ' The matching entry's ID is discarded; only the yes/no result reaches the
                    ' grid scan.
                    checkAZtÜberschneidungInAnderenUndHistory = checkAZtÜberschneidung(oAZt, myAZten2, myMatchAZtID)
                End If
            End If
        End If

    End Function

End Class
