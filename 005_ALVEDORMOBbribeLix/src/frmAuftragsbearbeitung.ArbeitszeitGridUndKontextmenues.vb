Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports Janus.Windows.UI.CommandBars
Imports evrilix.ListLabel25
Imports System.IO

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

#Region "Arbeitszeiten"

    ''' <summary>
    ''' Tätigkeiten mit dem ersten Tab-Aufruf Arbeitszeit: Auswahllisten der Lohnarten und Monteure,
    ''' die Lohnarten der Überschneidungsprüfung (nur zeitbezogene, VerarbMerker 0).
    ''' </summary>
    Private Sub initialisiereArbeitszeitTabEinmalig()
        ' The three collections are created anew on each call, so a second call starts from empty
        ' lists. LAAuswahlTemp keeps the selectable wage-type IDs in load order. LAAuswahlDict
        ' maps the same IDs to their objects for lookups in Grid_Arbeitszeit_FillRow.
        ' LAAuswahlNurEingerStd collects only the IDs whose VerarbMerker is 0.
        LAAuswahlTemp = New List(Of Integer)
        LAAuswahlDict = New Dictionary(Of Integer, cls_Lohnart)
        LAAuswahlNurEingerStd = New List(Of Integer)

        ' Each selectable wage type adds one "|ID<Tab>Beschriftung" entry, so wage types 10 and 20
        ' give "|10<Tab>label|20<Tab>label". The Lohnart cell itself holds only the ID, which is
        ' why AfterEdit and SetupEditor split at the tab.
        Dim sLohnartListe As String = ""
        For Each oLohnart As cls_Lohnart In clsFunctions.getLohnarten()
            ' Inactive wage types never enter any of the three lists, so they can't be chosen for
            ' new or edited rows.
            If oLohnart.Inaktiv Then Continue For
            ' ArbZtenInAuswahl schränkt die wählbaren Lohnarten ein, wenn im Hauptsystem gesetzt
            If objSettings.ArbZtAuswahlErlauben = 1 AndAlso objSettings.ArbZtenInAuswahl IsNot Nothing AndAlso objSettings.ArbZtenInAuswahl.Length > 0 Then
                If Array.IndexOf(objSettings.ArbZtenInAuswahl, oLohnart.LohnartID) < 0 Then Continue For
            End If
            ' On a duplicate ID the first occurrence is kept; without this check Dictionary.Add
            ' would throw on the second one.
            If LAAuswahlDict.ContainsKey(oLohnart.LohnartID) Then Continue For
            LAAuswahlTemp.Add(oLohnart.LohnartID)
            LAAuswahlDict.Add(oLohnart.LohnartID, oLohnart)
            If oLohnart.VerarbMerker = 0 Then LAAuswahlNurEingerStd.Add(oLohnart.LohnartID)
            sLohnartListe &= "|" & oLohnart.LohnartID.ToString & vbTab & oLohnart.Beschriftung
        Next
        ' If no wage type passed the filters, the column keeps whatever ComboList it had before.
        If sLohnartListe <> "" Then Grid_Arbeitszeit.Cols("Lohnart").ComboList = sLohnartListe

        Dim sMonteurListe As String = ""
        ' The list holds names only; the "Name" case in AfterEdit finds the PersonalNr again
        ' through getMonteur with the chosen name.
        For Each oMonteur As cls_Monteur In clsFunctions.getMonteure()
            sMonteurListe &= "|" & oMonteur.Name
        Next
        If sMonteurListe <> "" Then Grid_Arbeitszeit.Cols("Name").ComboList = sMonteurListe

        ' The flag is set only after both lists are built, and AZt_NeueZeileAnlegen checks it so
        ' the lists aren't rebuilt on every new row.
        bTabZeitenInitialisiert = True
    End Sub

    Private Sub Grid_Arbeitszeit_FillRow(ByVal RowIndex As Integer, ByVal myAZt As cls_Arbeitszeit, ByVal iMontageauftragsART As Integer, ByVal iHistory As Integer)
        ' "MontageauftragsArt" and "History" are written into every row because AfterEdit,
        ' SelChange and AZt_LetzteZeileWaehlen compare them with the current order type and
        ' history state to decide whether a row belongs to this order and may be changed.
        Grid_Arbeitszeit.SetData(RowIndex, "ID", myAZt.ID, False)
        Grid_Arbeitszeit.SetData(RowIndex, "MontageauftragsArt", iMontageauftragsART, False)
        Grid_Arbeitszeit.SetData(RowIndex, "History", iHistory, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Datum", myAZt.Datum.Date, False)
        Grid_Arbeitszeit.SetData(RowIndex, "PersonalNr", myAZt.PersonalNr, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Name", myAZt.Name, False)
        Grid_Arbeitszeit.SetData(RowIndex, "ZeitVon", myAZt.AutoLogDatumVon, False)
        Grid_Arbeitszeit.SetData(RowIndex, "ZeitBis", myAZt.AutoLogDatumBis, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Arbeitszeit", myAZt.StdBzwAnzahl, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Pause", getAZtPauseFromAZt(myAZt), False)
        ' The ID is stored as text so it can be compared as a string with the part before the tab
        ' of each ComboList item in SetupEditor.
        Grid_Arbeitszeit.SetData(RowIndex, "Lohnart", myAZt.Lohnart.ToString, False)

        Dim oLohnart As cls_Lohnart = Nothing
        ' The cached selection is tried first. A wage type outside the selection, for example one
        ' filtered out by ArbZtenInAuswahl or inactive, is fetched on its own, so older rows still
        ' show their label.
        If LAAuswahlDict IsNot Nothing AndAlso LAAuswahlDict.ContainsKey(myAZt.Lohnart) Then
            oLohnart = LAAuswahlDict(myAZt.Lohnart)
        Else
            oLohnart = clsFunctions.getLohnart(myAZt.Lohnart)
        End If
        If oLohnart IsNot Nothing Then
            Grid_Arbeitszeit.SetData(RowIndex, "LohnartBez", oLohnart.Beschriftung, False)
            Grid_Arbeitszeit.SetData(RowIndex, "VerarbMerker", oLohnart.VerarbMerker, False)
        Else
            ' If no wage type is found, the label stays empty and VerarbMerker is set to -1 to
            ' mark that case.
            Grid_Arbeitszeit.SetData(RowIndex, "LohnartBez", "", False)
            Grid_Arbeitszeit.SetData(RowIndex, "VerarbMerker", -1, False)
        End If
        Grid_Arbeitszeit.SetData(RowIndex, "KA", myAZt.KoArt, False)
        Grid_Arbeitszeit.SetData(RowIndex, "Bemerkung", myAZt.Bemerkung, False)
        ' durch Arbeitszeit-Aktionen (Beginnen/Pausieren/Beenden) erzeugte Zeilen
        Grid_Arbeitszeit.SetData(RowIndex, "AutoLog", myAZt.AutoLogIDVon > 0, False)
    End Sub

    ''' <summary>
    ''' Legt eine neue Arbeitszeit des angemeldeten Monteurs für heute an (Beginn jetzt, 1 Std.,
    ''' Standard-Lohnart) und speichert sie im Auftrag; Rückgabe ist die gespeicherte Zeile.
    ''' </summary>
    Private Function AZt_NeueZeileAnlegen() As cls_Arbeitszeit
        ' A status of 400 or more is treated as closed, as the message says. Returning Nothing
        ' tells both callers to skip the refresh and the selection.
        If myAuftrag.MOBStatus >= 400 Then
            MessageBox.Show("Der Auftrag ist abgeschlossen - es können keine Arbeitszeiten mehr erfasst werden.", "Auftrag abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Nothing
        End If
        ' The tab may not have been opened yet, and LAAuswahlTemp must be filled before it is used
        ' below to check the default wage type.
        If Not bTabZeitenInitialisiert Then initialisiereArbeitszeitTabEinmalig()

        Dim dJetzt As Date = Date.Now
        Dim oAZt As New cls_Arbeitszeit
        oAZt.fk_MontAuftragID = myAuftrag.ID
        oAZt.Datum = Date.Today
        oAZt.PersonalNr = objSettings.ALVEDORMonteurPersonalNr
        oAZt.Name = objSettings.ALVEDORMonteurName
        ' Seconds are dropped so the start falls on a whole minute; 14:37:52 becomes 14:37:00.
        oAZt.AutoLogDatumVon = New Date(dJetzt.Year, dJetzt.Month, dJetzt.Day, dJetzt.Hour, dJetzt.Minute, 0)
        oAZt.AutoLogDatumBis = oAZt.AutoLogDatumVon.AddHours(1)
        ' Starting at 23:30 would end at 00:30 on the next day. The end is cut to next-day 00:00,
        ' so the row covers 0.5 hours and stays on one day.
        If oAZt.AutoLogDatumBis.Date <> oAZt.AutoLogDatumVon.Date Then oAZt.AutoLogDatumBis = oAZt.AutoLogDatumVon.Date.AddDays(1)
        ' The hours follow the span: normally 1, less when the span was cut at midnight.
        oAZt.StdBzwAnzahl = CDec((oAZt.AutoLogDatumBis - oAZt.AutoLogDatumVon).TotalHours)
        Dim oLohnart As cls_Lohnart = clsFunctions.getLohnartDefault(objSettings, Nothing, False)
        If oLohnart IsNot Nothing Then oAZt.Lohnart = oLohnart.LohnartID
        ' If the default wage type isn't selectable, or none was found, the first selectable ID is
        ' used instead. When there is no selection list, the default stays.
        If LAAuswahlTemp IsNot Nothing AndAlso LAAuswahlTemp.Count > 0 AndAlso Not LAAuswahlTemp.Contains(oAZt.Lohnart) Then oAZt.Lohnart = LAAuswahlTemp(0)
        oAZt.KoArt = objSettings.ArbZtKoArtDefault
        oAZt.KoArtX = objSettings.ArbZtKoArtDefault
        oAZt.erfasstTyp = 0
        oAZt.Createuser = objSettings.ALVEDORUserID
        oAZt.Createdate = dJetzt

        ' If the insert fails, Nothing is returned, so no refresh or selection follows.
        If Not clsFunctions.insertAuftragAZt(oAZt, myAuftrag.MontageauftragsART, iHistoryDaten) Then Return Nothing
        Return oAZt
    End Function

    ''' <summary>
    ''' Selects the grid row of the newest stored time of this order (the highest ID), after the
    ''' grid was filled again.
    ''' </summary>
    Private Sub AZt_LetzteZeileWaehlen()
        ' The loop starts at row 1, so row 0 (the header) is skipped. Rows without an ID and rows
        ' of other order types are ignored, and the newest time is taken to be the one with the
        ' highest ID.
        Dim iRowMax As Integer = -1
        Dim iIDMax As Integer = -1
        For r As Integer = 1 To Grid_Arbeitszeit.Rows.Count - 1
            Dim oID As Object = Grid_Arbeitszeit.GetData(r, "ID")
            If oID Is Nothing Then Continue For
            If CInt(Grid_Arbeitszeit.GetData(r, "MontageauftragsArt")) <> myAuftrag.MontageauftragsART Then Continue For
            If CInt(oID) > iIDMax Then iIDMax = CInt(oID) : iRowMax = r
        Next
        ' If no row matches, nothing is selected. SelChange is called directly so the time pickers
        ' and the command states match the new selection.
        If iRowMax > 0 Then
            Grid_Arbeitszeit.Select(iRowMax, Grid_Arbeitszeit.Cols.IndexOf("ZeitVon"))
            Grid_Arbeitszeit_SelChange(Me, Nothing)
        End If
    End Sub

    Private Sub Cont_Neu_AZt_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Neu_AZt.CommandClick
        ' Only the "Neu_AZt_Manuell" key is handled here; any other command of this bar does
        ' nothing.
        Select Case e.Command.Key
            Case "Neu_AZt_Manuell"
                If AZt_NeueZeileAnlegen() IsNot Nothing Then
                    ' The grid is refilled first because AZt_LetzteZeileWaehlen looks for the new
                    ' ID among the grid rows.
                    AktualisiereAZt()
                    AZt_LetzteZeileWaehlen()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A row added through the grid's new-row line becomes a stored time the same way as the
    ''' "manuelle Zeile" command.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_AfterAddRow(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.AfterAddRow
        ' While GridComplete is False the grid is being filled or updated by code. A row added
        ' then must not create a stored time.
        If Not GridComplete Then Exit Sub
        ' If creation fails (closed order or failed insert), the empty row the grid just added is
        ' removed again so no unsaved line stays visible.
        If AZt_NeueZeileAnlegen() Is Nothing Then
            If e.Row > 0 And e.Row < Grid_Arbeitszeit.Rows.Count Then Grid_Arbeitszeit.Rows.Remove(e.Row)
            Exit Sub
        End If
        AktualisiereAZt()
        AZt_LetzteZeileWaehlen()
    End Sub

    ''' <summary>
    ''' Writes an edited cell back into the stored time: Datum, Von/Bis (hours follow, less the
    ''' pause), Arbeitszeit (Bis follows), Pause, Lohnart (code before the tab), Name (PersonalNr
    ''' follows) and Bemerkung.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_AfterEdit(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.AfterEdit
        ' These guards ignore edits during code-driven updates, edits outside the data rows, and
        ' rows without a stored ID.
        If Not GridComplete Then Exit Sub
        If e.Row < 1 Or e.Row >= Grid_Arbeitszeit.Rows.Count Then Exit Sub
        If Grid_Arbeitszeit.GetData(e.Row, "ID") Is Nothing Then Exit Sub

        Dim iGridArt As Integer = CInt(Grid_Arbeitszeit.GetData(e.Row, "MontageauftragsArt"))
        Dim iGridHistory As Integer = CInt(Grid_Arbeitszeit.GetData(e.Row, "History"))
        ' Rows of another order type or history state are shown in the grid but are never written
        ' back by this handler.
        If iGridArt <> myAuftrag.MontageauftragsART Or iGridHistory <> iHistoryDaten Then Exit Sub

        ' The time is loaded fresh by its ID, so the edit is applied to the stored values, not to
        ' whatever the other cells of the row show.
        Dim oAZt As cls_Arbeitszeit = getAuftragAZt(CInt(Grid_Arbeitszeit.GetData(e.Row, "ID")), myAuftrag.MontageauftragsART, iHistoryDaten)
        If oAZt Is Nothing Then Exit Sub

        ' GridComplete stays False until the end of the handler, so grid events raised during the
        ' refill and the overlap check return at their guards. No path leaves before it is set
        ' back to True.
        GridComplete = False
        Dim sSpalte As String = Grid_Arbeitszeit.Cols(e.Col).Name
        Dim oWert As Object = Grid_Arbeitszeit.GetData(e.Row, e.Col)
        ' The pause is read before any change. The Von/Bis and Arbeitszeit cases use it to convert
        ' between the clock span and the hours.
        Dim dPause As Decimal = getAZtPauseFromAZt(oAZt)
        Dim bOK As Boolean = True

        Select Case sSpalte
            Case "Datum"
                Dim dNeu As Date
                If oWert IsNot Nothing AndAlso Date.TryParse(oWert.ToString, dNeu) Then
                    ' The past-day block applies only when the setting is 1 and the order type is
                    ' 0. Today and later dates always pass.
                    If objSettings.ArbZtErfassungNurHeute = 1 And myAuftrag.MontageauftragsART = 0 And dNeu.Date < Date.Today Then
                        MessageBox.Show("Die Erfassung von Arbeitszeiten vergangener Tage ist Ihnen aufgrund einer gesetzten Einschränkung im Hauptsystem nicht gestattet.", "Erfassung/Änderung nur für aktuellen Tag ermöglicht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bOK = False
                    Else
                        ' Moving the date two days ahead shifts Von and Bis by the same two days,
                        ' so 08:00–12:00 keeps its clock times and its hours.
                        Dim tsVerschiebung As TimeSpan = dNeu.Date - oAZt.Datum.Date
                        oAZt.Datum = dNeu.Date
                        oAZt.AutoLogDatumVon = oAZt.AutoLogDatumVon.Add(tsVerschiebung)
                        oAZt.AutoLogDatumBis = oAZt.AutoLogDatumBis.Add(tsVerschiebung)
                    End If
                Else
                    ' An unreadable date changes nothing, and the FillRow call below puts the
                    ' stored date back into the cell.
                    bOK = False
                End If

            Case "ZeitVon", "ZeitBis"
                Dim dZeit As Date
                If oWert IsNot Nothing AndAlso Date.TryParse(oWert.ToString, dZeit) Then
                    ' nur die Uhrzeit zählt, das Datum kommt aus der Arbeitszeit
                    Dim dNeu As Date = oAZt.Datum.Date.Add(dZeit.TimeOfDay)
                    If sSpalte = "ZeitVon" Then oAZt.AutoLogDatumVon = dNeu Else oAZt.AutoLogDatumBis = dNeu
                    ' Bis 00:00 am selben Tag ist das Ende dieses Tages
                    If oAZt.AutoLogDatumBis = oAZt.Datum.Date Then oAZt.AutoLogDatumBis = oAZt.Datum.Date.AddDays(1)
                    ' An end before the start is set equal to the start. The span is then zero and
                    ' the hours become 0, because Math.Max below keeps them from going negative.
                    If oAZt.AutoLogDatumBis < oAZt.AutoLogDatumVon Then oAZt.AutoLogDatumBis = oAZt.AutoLogDatumVon
                    ' The span is rounded to two decimals before the pause is taken off. For
                    ' example, 08:00–12:30 with a 0.5 pause gives 4.5 − 0.5 = 4.0 hours.
                    Dim dStd As Decimal = CDec(Math.Round((oAZt.AutoLogDatumBis - oAZt.AutoLogDatumVon).TotalHours, 2)) - dPause
                    oAZt.StdBzwAnzahl = Math.Max(0D, dStd)
                Else
                    bOK = False
                End If

            Case "Arbeitszeit"
                Dim dStd As Decimal
                If oWert IsNot Nothing AndAlso Decimal.TryParse(oWert.ToString, dStd) Then
                    If dStd < 0 Then dStd = 0
                    ' The end is Von plus the hours plus the pause; 08:00 with 4 hours and a 0.5
                    ' pause gives 12:30.
                    Dim dBis As Date = oAZt.AutoLogDatumVon.AddHours(CDbl(dStd + dPause))
                    ' höchstens bis Mitternacht, die Stunden folgen dann der gekürzten Spanne
                    If dBis > oAZt.AutoLogDatumVon.Date.AddDays(1) Then
                        dBis = oAZt.AutoLogDatumVon.Date.AddDays(1)
                        dStd = Math.Max(0D, CDec(Math.Round((dBis - oAZt.AutoLogDatumVon).TotalHours, 2)) - dPause)
                    End If
                    oAZt.StdBzwAnzahl = dStd
                    oAZt.AutoLogDatumBis = dBis
                Else
                    bOK = False
                End If

            Case "Pause"
                Dim dNeuePause As Decimal
                If oWert IsNot Nothing AndAlso Decimal.TryParse(oWert.ToString, dNeuePause) Then
                    If dNeuePause < 0 Then dNeuePause = 0
                    ' Von and Bis stay as they are; only the hours change. For example,
                    ' 08:00–12:30 with a new pause of 1 gives 3.5 hours, and a pause longer than
                    ' the span gives 0.
                    Dim dStd As Decimal = CDec(Math.Round((oAZt.AutoLogDatumBis - oAZt.AutoLogDatumVon).TotalHours, 2)) - dNeuePause
                    oAZt.StdBzwAnzahl = Math.Max(0D, dStd)
                Else
                    bOK = False
                End If

            Case "Lohnart"
                Dim sLohnart As String = If(oWert Is Nothing, "", oWert.ToString)
                ' The combo value can arrive as "ID<Tab>label", so only the part before the first
                ' tab is parsed; "12<Tab>label" gives 12.
                If sLohnart.Contains(vbTab) Then sLohnart = sLohnart.Split(CChar(vbTab))(0)
                Dim iLohnart As Integer
                ' A parsed ID is accepted only if it is in the selection list, or if no selection
                ' list exists.
                If Integer.TryParse(sLohnart.Trim, iLohnart) AndAlso (LAAuswahlTemp Is Nothing OrElse LAAuswahlTemp.Count = 0 OrElse LAAuswahlTemp.Contains(iLohnart)) Then
                    oAZt.Lohnart = iLohnart
                Else
                    bOK = False
                End If

            Case "Name"
                Dim oMonteur As cls_Monteur = Nothing
                ' The monteur is looked up by the shown name. A name with no match, or one whose
                ' PersonalNr is 0 or less, is refused.
                If oWert IsNot Nothing AndAlso oWert.ToString <> "" Then oMonteur = clsFunctions.getMonteur(oWert.ToString)
                If oMonteur IsNot Nothing AndAlso oMonteur.PersonalNr > 0 Then
                    oAZt.Name = oMonteur.Name
                    oAZt.PersonalNr = oMonteur.PersonalNr
                Else
                    bOK = False
                End If

            Case "Bemerkung"
                ' Any text is accepted here; its length is limited only by the editor's MaxLength
                ' of 250 set in SetupEditor.
                oAZt.Bemerkung = If(oWert Is Nothing, "", oWert.ToString)

            Case Else
                ' No other column is written back; the FillRow call below restores the stored
                ' value in such cells.
                bOK = False
        End Select

        If bOK Then
            ' Edit user and date are set only when a value was accepted. The result of the update
            ' then decides whether the overlap check runs.
            oAZt.Edituser = objSettings.ALVEDORUserID
            oAZt.Editdate = Date.Now
            bOK = clsFunctions.updateAuftragAZt(oAZt, myAuftrag.MontageauftragsART, iHistoryDaten)
        End If

        ' the row always shows what is stored - a refused value is reset
        Grid_Arbeitszeit_FillRow(e.Row, oAZt, myAuftrag.MontageauftragsART, iHistoryDaten)
        ' The overlap check runs only after a successful store and only when the setting is 1,
        ' with myAZtCache set to Nothing beforehand.
        If bOK AndAlso objSettings.ArbZtCheckUeberschneidungen = 1 Then
            myAZtCache = Nothing
            checkAZtÜberschneidungInGrid()
        End If
        GridComplete = True
    End Sub

    ''' <summary>
    ''' The time pickers show Von/Bis of the selected row; the edit commands follow the row (an
    ''' action-generated or an informative row can't be deleted).
    ''' </summary>
    Private Sub Grid_Arbeitszeit_SelChange(sender As Object, e As EventArgs) Handles Grid_Arbeitszeit.SelChange
        If Not GridComplete Then Exit Sub
        Dim r As Integer = Grid_Arbeitszeit.RowSel
        ' A row counts only if it lies inside the data rows and carries a stored ID.
        Dim bZeile As Boolean = r > 0 AndAlso r < Grid_Arbeitszeit.Rows.Count AndAlso Grid_Arbeitszeit.GetData(r, "ID") IsNot Nothing

        Dim bEigene As Boolean = False
        If bZeile Then
            ' A row of the current order type and history state is the only kind that may be
            ' deleted or edited through the time pickers.
            bEigene = CInt(Grid_Arbeitszeit.GetData(r, "MontageauftragsArt")) = myAuftrag.MontageauftragsART And CInt(Grid_Arbeitszeit.GetData(r, "History")) = iHistoryDaten
            ' GridComplete is switched off while the pickers are set, so handlers that check it
            ' return early during this update.
            GridComplete = False
            Dim oVon As Object = Grid_Arbeitszeit.GetData(r, "ZeitVon")
            Dim oBis As Object = Grid_Arbeitszeit.GetData(r, "ZeitBis")
            ' A picker is set only when its cell holds a Date; any other value leaves the picker's
            ' previous time.
            If TypeOf oVon Is Date Then time_VON.SetTime(CDate(oVon).Hour, CDate(oVon).Minute)
            If TypeOf oBis Is Date Then time_BIS.SetTime(CDate(oBis).Hour, CDate(oBis).Minute)
            GridComplete = True
        End If

        Dim bAuto As Boolean = bZeile AndAlso CBool(Grid_Arbeitszeit.GetData(r, "AutoLog"))
        ' Delete needs an own row that was not made by the start/pause/stop actions. Copy is
        ' offered for any data row, including rows of other order types.
        Cont_Bearb_AZt.Commands("Bea_AZt_Löschen").Enabled = If(bEigene And Not bAuto, Janus.Windows.UI.InheritableBoolean.True, Janus.Windows.UI.InheritableBoolean.False)
        Cont_Bearb_AZt.Commands("Bea_AZt_Kopieren").Enabled = If(bZeile, Janus.Windows.UI.InheritableBoolean.True, Janus.Windows.UI.InheritableBoolean.False)
        ' The pickers are enabled only for own rows whose grid row allows editing.
        time_VON.Enabled = bEigene And Grid_Arbeitszeit.Rows(r).AllowEditing
        time_BIS.Enabled = time_VON.Enabled
    End Sub

    ''' <summary>
    ''' Prepares the cell editor: the remark takes at most 250 characters over several lines, the
    ''' Lohnart and Name lists open wide enough for their texts.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_SetupEditor(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.SetupEditor
        Dim sSpalte As String = Grid_Arbeitszeit.Cols(e.Col).Name
        If TypeOf Grid_Arbeitszeit.Editor Is TextBox Then
            Dim tb As TextBox = CType(Grid_Arbeitszeit.Editor, TextBox)
            If sSpalte = "Bemerkung" Then
                tb.MaxLength = 250
                tb.Multiline = True
            ElseIf sSpalte = "Arbeitszeit" Or sSpalte = "Pause" Then
                ' Six characters are enough for values such as "12,50" in the hour and pause
                ' cells.
                tb.MaxLength = 6
            End If
        ElseIf TypeOf Grid_Arbeitszeit.Editor Is ComboBox Then
            Dim cb As ComboBox = CType(Grid_Arbeitszeit.Editor, ComboBox)
            If sSpalte = "Lohnart" Or sSpalte = "Name" Then
                ' DropDownList stops free typing, so AfterEdit receives only list entries for
                ' these two columns.
                cb.DropDownStyle = ComboBoxStyle.DropDownList
                ' The list opens at least 300 pixels wide, or as wide as the cell if that is
                ' wider.
                cb.DropDownWidth = Math.Max(cb.Width, 300)
                ' die Lohnart steht als "Nummer<Tab>Bezeichnung" in der Liste
                If sSpalte = "Lohnart" And Grid_Arbeitszeit.GetData(e.Row, "Lohnart") IsNot Nothing Then
                    Dim sCode As String = Grid_Arbeitszeit.GetData(e.Row, "Lohnart").ToString
                    For Each oItem As Object In cb.Items
                        If oItem.ToString.Split(CChar(vbTab))(0) = sCode Then cb.SelectedItem = oItem : Exit For
                    Next
                End If
            End If
        End If
    End Sub

#End Region

#Region "Material"

    ''' <summary>
    ''' Edit menu of the positions: edit (text/checklist in frmPosTextbearbeitung, else the quantity
    ''' cell), delete, set all quantities to 0, move up/down within the title, stock infos, and take
    ''' over goods withdrawn from the site store (frmBstLagerInPosition).
    ''' </summary>
    Private Sub Cont_Bearb_Mat_CommandClick(ByVal sender As Object, ByVal e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Bearb_Mat.CommandClick
        Dim r As Integer = Grid_Material.RowSel
        ' bZeile is True only for a data row with an ID; commands that need a position jump to
        ' lblKeineZeile without one.
        Dim bZeile As Boolean = r > 0 AndAlso r < Grid_Material.Rows.Count AndAlso Grid_Material.GetData(r, "ID") IsNot Nothing

        ' On a closed order only the stock info, which changes nothing, is still allowed.
        If myAuftrag.MOBStatus >= 400 And e.Command.Key <> "Bea_Mat_Lagerinfos" Then
            MessageBox.Show("Der Auftrag ist abgeschlossen - Positionen können nicht mehr bearbeitet werden.", "Auftrag abgeschlossen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Select Case e.Command.Key
            Case "Bea_Mat_Bearbeiten"
                If Not bZeile Then GoTo lblKeineZeile
                Dim oPos As cls_Position = getAuftragPosition(Grid_Material.GetData(r, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
                If oPos Is Nothing Then Exit Sub
                ' A checklist is a "P" position whose article number, from the fifth character on,
                ' starts with CHECK in any case; "AB12Checkliste" qualifies. The length check
                ' keeps Substring from failing on numbers of four characters or fewer.
                Dim bCheckliste As Boolean = oPos.PosSaKZ = "P" AndAlso oPos.PosArtNr IsNot Nothing AndAlso oPos.PosArtNr.Length > 4 AndAlso oPos.PosArtNr.Substring(4).ToUpper.StartsWith("CHECK")
                ' Text positions ("B") and checklists open the text dialog; every other position
                ' starts editing its quantity cell instead.
                If oPos.PosSaKZ = "B" Or bCheckliste Then
                    Using frm As New frmPosTextbearbeitung(objSettings, objConnector, oPos)
                        ' ShowDialog is called only if the form was not disposed during
                        ' construction.
                        If Not frm.IsDisposed Then frm.ShowDialog()
                        If frm.myPosWurdeÜbernommen Then
                            ' The RTF text is taken when the dialog reports RTF; otherwise the
                            ' plain text is used.
                            Dim sText As String = If(frm.myPosIsRTF, frm.myPosRTFText, frm.myPosText)
                            ' Text positions are updated through upd_PosTextposition with the
                            ' user. Checklists get the long text and change user/date set on the
                            ' object, and in both cases the grid row is then redrawn from oPos.
                            If oPos.PosSaKZ = "B" Then
                                oPos.upd_PosTextposition(sText, objSettings.ALVEDORUserID)
                            Else
                                oPos.PosLText = sText
                                oPos.PosVonAend = objSettings.ALVEDORUserID
                                oPos.PosDatAend = Date.Now
                            End If
                            Verarbeitung_UpdateRow(r, oPos)
                        End If
                    End Using
                Else
                    Grid_Material.Select(r, Grid_Material.Cols.IndexOf("Menge"))
                    Grid_Material.StartEditing(r, Grid_Material.Cols.IndexOf("Menge"))
                End If

            Case "Bea_Mat_Löschen"
                If Not bZeile Then GoTo lblKeineZeile
                ' The key is read before the question, because the refresh afterwards changes the
                ' grid rows.
                Dim sPosKey As String = Grid_Material.GetData(r, "ID").ToString
                If MessageBox.Show("Wollen Sie die Position " & CStr(Grid_Material.GetData(r, "Pos")) & " wirklich löschen?", "Position löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    If deleteAuftragPosition(sPosKey, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                        ' Stock infos are removed only after the position itself was deleted; the
                        ' reload from the data comes before the grid is rebuilt.
                        deleteAuftragPositionLagerinfos(sPosKey, myAuftrag.MontageauftragsART, iHistoryDaten)
                        AktualisiereMaterialposFromDB()
                        AktualisiereMaterialposGrid()
                    End If
                End If

            Case "Bea_Mat_NullSetzen"
                If MessageBox.Show("Sollen die Mengen aller Positionen auf 0 gesetzt werden?", "Alle Massen auf 0 setzen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ' Every row is checked, so no selection is needed. Only "P" rows with a
                    ' quantity other than 0 are changed; titles and text rows stay as they are.
                    For iRow As Integer = 1 To Grid_Material.Rows.Count - 1
                        If Grid_Material.GetData(iRow, "ID") Is Nothing Then Continue For
                        If CStr(Grid_Material.GetData(iRow, "PosSaKZ")) <> "P" Then Continue For
                        Dim oPos As cls_Position = getAuftragPosition(Grid_Material.GetData(iRow, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
                        If oPos Is Nothing OrElse oPos.PosMenge = 0 Then Continue For
                        oPos.upd_PosMenge(0, objSettings.ALVEDORUserID)
                        Verarbeitung_UpdateRow(iRow, oPos)
                    Next
                End If

            Case "Bea_Mat_Up", "Bea_Mat_Down"
                If Not bZeile Then GoTo lblKeineZeile
                ' Up compares with the row above (−1) and down with the row below (+1). The
                ' neighbour must be a data row inside the grid, otherwise nothing happens.
                Dim iRichtung As Integer = If(e.Command.Key = "Bea_Mat_Up", -1, 1)
                Dim r2 As Integer = r + iRichtung
                If r2 < 1 Or r2 >= Grid_Material.Rows.Count OrElse Grid_Material.GetData(r2, "ID") Is Nothing Then Exit Sub
                Dim oPos1 As cls_Position = getAuftragPosition(Grid_Material.GetData(r, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
                Dim oPos2 As cls_Position = getAuftragPosition(Grid_Material.GetData(r2, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
                If oPos1 Is Nothing Or oPos2 Is Nothing Then Exit Sub
                ' Titelzeilen und Positionen anderer Titel bleiben an ihrem Platz
                If oPos1.PosSaKZ = "T" Or oPos2.PosSaKZ = "T" Or oPos1.PosTitel <> oPos2.PosTitel Then Exit Sub
                ' Stock infos are swapped only when the positions were swapped successfully.
                If changeAuftragPositionen(oPos1, oPos2, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                    changeAuftragPositionenLagerinfos(oPos1, oPos2, myAuftrag.MontageauftragsART, iHistoryDaten)
                    AktualisiereMaterialposFromDB()
                    AktualisiereMaterialposGrid()
                    ' The selection moves to r2, where the moved position is expected after the
                    ' grid is rebuilt.
                    If r2 < Grid_Material.Rows.Count Then Grid_Material.Select(r2, Grid_Material.Cols.IndexOf("Artikeltext"))
                End If

            Case "Bea_Mat_Lagerinfos"
                If Not bZeile Then GoTo lblKeineZeile
                Dim lLager As List(Of cls_PositionLager) = getAuftragPositionLagerinfos(Grid_Material.GetData(r, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
                Dim sInfo As String = ""
                If lLager IsNot Nothing Then
                    For Each oLager As cls_PositionLager In lLager
                        Dim sArt As String = "KFZ"
                        ' Booking kinds 10, 20 and 40 have their own names; every other value is
                        ' shown as "KFZ".
                        Select Case oLager.BuchungsArt
                            Case 10 : sArt = "Baustellenlager"
                            Case 20 : sArt = "Extern"
                            Case 40 : sArt = "Hauptlager"
                        End Select
                        ' Each booking gives one line "amount unit aus source", for example "5 m
                        ' aus Hauptlager (Beleg …)", with its remark indented on the next line.
                        sInfo &= oLager.BuchungsMenge.ToString & " " & CStr(Grid_Material.GetData(r, "Einheit")) & " aus " & sArt
                        If oLager.BstLagerProjektBeleg <> "" Then sInfo &= " (Beleg " & oLager.BstLagerProjektBeleg & ")"
                        If oLager.Bemerkung <> "" Then sInfo &= vbNewLine & "    " & oLager.Bemerkung
                        sInfo &= vbNewLine
                    Next
                End If
                ' A list that is Nothing or empty leads to the fixed "no bookings" message.
                If sInfo = "" Then sInfo = "Zu dieser Position sind keine Lagerbuchungen erfasst."
                MessageBox.Show(sInfo, "Lagerinfos Position " & CStr(Grid_Material.GetData(r, "Pos")), MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case "Bea_Mat_Lagerabgleich"
                ' The site store belongs to a project, so an order without a VorgangsNr stops
                ' here.
                If myAuftrag.VorgangsNr = "" Then
                    MessageBox.Show("Der Auftrag gehört zu keinem Projekt - ein Baustellenlager gibt es daher nicht.", "Kein Projekt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' New positions must go under a specific title, so the current title must not have
                ' subtitles.
                If myPositionen.bTitelHasSubtitel(myPosTitelAktuell) = True Then
                    MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                ' Prüfung, ob das Projekt bereits geladen ist (wie bei der Übernahme aus dem Projekt-LV) ...
                If getProjektCheckFileExists(myAuftrag.VorgangsNr) = False Then        ' der Checkfile existiert NICHT
                    If MessageBox.Show("Bis dato wurde das Projekt '" & myAuftrag.VorgangsNr & "' noch nicht geladen. Es wird nun versucht das Projekt initial über Ihre Online-Verbindung nachzuladen.",
                                   "Projekt noch nicht geladen", MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    Dim objProjektOnline As New bnMOBProjektOnline.clsProjektOnline
                    ' AndAlso means the load is tried only if init succeeded. DisposeItems is
                    ' called whether the load worked or not.
                    Dim bGeladen As Boolean = objProjektOnline.init(objSettings, objConnector) AndAlso objProjektOnline.loadProjektOnlineExtended(myAuftrag.VorgangsNr, False, Me, "*")
                    objProjektOnline.DisposeItems()
                    If bGeladen = False Then
                        MessageBox.Show("Leider war das Laden des Projektes nicht möglich - damit ist auch kein Zugriff auf das Baustellenlager möglich.", "Laden nicht möglich", System.Windows.Forms.MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If
                ' The dialog is held in the field only while it is open, then disposed and the
                ' field cleared.
                myFrmBstLagerInPosition = New frmBstLagerInPosition(objSettings, objConnector, myAuftrag, myPosTitelAktuell)
                myFrmBstLagerInPosition.ShowDialog()
                myFrmBstLagerInPosition.Dispose()
                myFrmBstLagerInPosition = Nothing
        End Select
        ' This Exit Sub keeps every normal path from running into the label below.
        Exit Sub

lblKeineZeile:
        MessageBox.Show("Bitte markieren Sie eine Position.", "Keine Position", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Shows the long text of the selected position in the text dialog (read only).
    ''' </summary>
    Private Sub llbl_LTAnzeige_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_LTAnzeige.LinkClicked
        Dim r As Integer = Grid_Material.RowSel
        ' Clicks are ignored unless a data row with an ID is selected.
        If r < 1 Or r >= Grid_Material.Rows.Count Then Exit Sub
        If Grid_Material.GetData(r, "ID") Is Nothing Then Exit Sub
        ' die Zelle "PosLT" zeigt nur "vorh.", der Langtext steht in der Position
        Dim oPos As cls_Position = getAuftragPosition(Grid_Material.GetData(r, "ID").ToString, myAuftrag.MontageauftragsART, iHistoryDaten)
        ' Nothing opens when the position can't be loaded or has no long text.
        If oPos Is Nothing OrElse String.IsNullOrEmpty(oPos.PosLText) Then Exit Sub

        Using frm As New frmTextbearbeitung(objSettings, objConnector, oPos.PosLText)
            frm.Text = "Langtext Position " & CStr(Grid_Material.GetData(r, "Pos"))
            frm.setReadOnly()
            frm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "Druck"

    Private Sub Cont_Abschluss_Druck_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Abschluss_Druck.CommandClick
        ' The zoom commands pass a step of +2 or −2 to tbAbschlussTextZoom.
        Select Case e.Command.Key
            Case "Abschluss_Druck_Materialschein"
                but_Abschluss_DruckMaterialschein()
            Case "Abschluss_Druck_Zusatzdokument"
                but_Abschluss_DruckZusatzdokument()
            Case "Abschluss_Druck_AufmassTabellarisch"
                but_Abschluss_DruckAufmassTabellarisch()
            Case "Abschluss_Mail"
                but_Abschluss_MailVersand()
            Case "Abschluss_TextSizePlus"
                tbAbschlussTextZoom(2)
            Case "Abschluss_TextSizeMinus"
                tbAbschlussTextZoom(-2)
        End Select
    End Sub

    ''' <summary>
    ''' Loads the addresses the print variables show: the order's address and, for a project, the
    ''' project's site (delivery), client and architect addresses.
    ''' </summary>
    Private Sub aktualisiereDruckAdressen()
        ' All four addresses are reset first, so a previous order's address can't remain when a
        ' number is empty or the project is missing.
        myAdrAuftrag = Nothing
        myAdrVorgangLiefer = Nothing
        myAdrVorgangBauherr = Nothing
        myAdrVorgangArchitekt = Nothing

        ' Each address is loaded only when its number is not empty; an empty one stays Nothing.
        If myAuftrag.AdrNrGes <> "" Then myAdrAuftrag = getAdresse(myAuftrag.AdrNrGes)

        If myAuftrag.VorgangsNr <> "" Then
            Dim oProjekt As cls_Projekt = getProjekt(myAuftrag.VorgangsNr)
            If oProjekt IsNot Nothing Then
                If oProjekt.ProjAdr <> "" Then myAdrVorgangLiefer = getAdresse(oProjekt.ProjAdr)
                If oProjekt.BauHrAdr <> "" Then myAdrVorgangBauherr = getAdresse(oProjekt.BauHrAdr)
                If oProjekt.ArchAdr <> "" Then myAdrVorgangArchitekt = getAdresse(oProjekt.ArchAdr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The work report print of the "Drucken" button without any dialog: the form of the order type
    ''' (102/105/108) is exported as PDF to the temp folder and archived as the order's Base64 item
    ''' (6/7/8, older ones of that kind replaced). Used when a finished order is closed.
    ''' </summary>
    Private Sub nurDruckUndArchivierenSilent()
        Try
            ' Order and positions are loaded again so the print shows the stored state, not the
            ' form's state.
            myAuftrag = getAuftrag(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)
            myPositionen = getAuftragPositionen(myAuftrag.Montageauftragsnummer, myAuftrag.MontageauftragsART, iHistoryDaten)
            aktualisiereDruckAdressen()

            Dim iFormular As Integer = 102
            Dim PdfArt As Integer = 6
            Dim sLogText As String = "Gedruckter Montagebericht"
            Dim sDatei As String = myAuftrag.Montageauftragsnummer
            ' Type 0 keeps the defaults (form 102, kind 6, Montagebericht). Any type other than 0,
            ' 3 or 4 prints nothing.
            Select Case myAuftrag.MontageauftragsART
                Case 0
                Case 3
                    iFormular = 105 : PdfArt = 7 : sLogText = "Gedruckter Tagesbericht"
                    ' A daily report of project P1 gets "TB_P1_" plus its Wiedervorlage day in
                    ' yy-MM-dd format as the base name.
                    sDatei = "TB_" & myAuftrag.VorgangsNr & "_" & myAuftrag.Wiedervorlage.ToString("yy-MM-dd")
                Case 4
                    iFormular = 108 : PdfArt = 8 : sLogText = "Gedrucktes Aufmass"
                    sDatei = "AU_" & myAuftrag.VorgangsNr & "_" & myAuftrag.Montageauftragsnummer
                Case Else
                    Exit Sub
            End Select
            ' The 12-digit timestamp makes names differ from second to second, so earlier exports
            ' in the temp folder are not overwritten.
            sDatei &= "_" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
            ' Each of these characters is replaced with "-" in the whole name; an order number
            ' "A/12" becomes "A-12".
            For Each c As Char In "\/*!#%&<>?:|"""
                sDatei = sDatei.Replace(c, "-"c)
            Next

            Dim sFormularScriptName As String = ""
            ' GetFormularPfad also fills sFormularScriptName. An empty path means no form was
            ' found, and nothing is printed.
            Dim sReportPfad As String = _formularManager.GetFormularPfad(iFormular, False, sFormularScriptName)
            If sReportPfad = "" Then Exit Sub
            bDruckSeparatorAktiv = sFormularScriptName.Contains("(|)")
            ' The data for daily reports and measurement prints is loaded before Print, so it is
            ' in place when the report runs.
            If myAuftrag.MontageauftragsART = 3 Then InitTagesbericht()
            If myAuftrag.MontageauftragsART = 4 Then
                myAufmasszeilen = getAuftragAufmassZeilen(myAuftrag.ID, CInt(myAuftrag.PlanStunden), -1, -1, 4, iHistoryDaten)
                myLVPos = getProjektPositionen(myAuftrag.VorgangsNr, -1)
            End If

            ' %temp% is expanded to the current user's temp folder, which becomes both the export
            ' path and the place checked afterwards.
            Dim sTempPfad As String = System.Environment.ExpandEnvironmentVariables("%temp%")
            ' The options are cleared so none from an earlier print carry over into this export.
            ll_DruckAuftrag.ExportOptions.Clear()
            ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")
            ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportFile, sDatei)
            ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportPath, sTempPfad)
            ' Quiet export with ShowResult 0 writes the PDF without dialogs and doesn't open it
            ' afterwards.
            ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportQuiet, "1")
            ll_DruckAuftrag.ExportOptions.Add(LlExportOption.ExportShowResult, "0")
            ll_DruckAuftrag.Print(0, LlProject.List, sReportPfad, False, LlPrintMode.Export, LlBoxType.StandardWait, Me.Handle, "Druck Montageauftrag", False, "")

            ' If the export produced no file, nothing is deleted or archived, and the earlier
            ' archived print of this kind remains.
            Dim fiAuftrag As New FileInfo(sTempPfad & "\" & sDatei)
            If Not fiAuftrag.Exists Then Exit Sub
            deleteAuftragBase64Items(myAuftrag.ID, PdfArt, myAuftrag.MontageauftragsART, iHistoryDaten)
            insertAuftragBase64ItemAddToAttachments(fiAuftrag, myAuftrag.ID, sLogText & " " & myAuftrag.Montageauftragsnummer, PdfArt, objSettings.ALVEDORUserID, myAuftrag.MontageauftragsART, iHistoryDaten)
            ' The log entry records the order's status at the time of printing.
            insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.BerichtszettelGedruckt, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten)
            ' Both flags are reset only after the print was archived and logged.
            bAbschlussInDieserAktion = False
            bKundenunterschriftAenderungNachDruck = False
        Catch
            ' silent: closing the order is never held up by the print
        End Try
    End Sub

#End Region

End Class
