' Fills two C1FlexGrid tables with the measurement rows of the positions to show: Grid_Zeilen gets
' every row, and Grid_ZeilenErl gets only rows whose Erläuterung matches the one selected in
' Grid_Erlaeuterungen. Position keys come from the optional argument plus every selected group row
' in Grid_Positionen. Rows of the Aufmass being edited come first, followed by yellow sections for
' other Aufmasse in Bearbeitung, for transferred but unbooked ones and for booked ones. Each
' section gets a header row whose total is written in after its rows are counted. When exactly one
' key is shown, green total rows and the tab captions report the current sum and the overall sum.
' Only rows of the current Aufmass keep their real ID and AufmassKey; every added row, header or
' total has ID -1, which tells the two kinds apart.
Option Explicit On
Option Strict On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports C1.Win.C1FlexGrid

Partial Friend Class ctrlAufmassErfassung
    Inherits UserControl


    ''' <summary>
    ''' Rebuilds both grids from scratch on every call, reading shared state such as oAufmass,
    ''' oProjekt, iHistory, bErläuterungenVertikal and the three member lists lAufmasseBearbeitung,
    ''' lAufmasseUebertragen and lAufmasseGebucht. Keys found in the Grid_Positionen selection are
    ''' appended to lPosKeys itself, so a list passed by the caller grows by those keys. A key that
    ''' appears both in the argument and in the selection is added twice, which makes the count 2
    ''' and suppresses the single-position totals further down.
    ''' </summary>
    Public Sub AktualisiereAnzeige_Aufmasszeilen(Optional ByVal lPosKeys As List(Of String) = Nothing)


        ' Füllt die Grids mit den Aufmasszeilen der selektierten Positionen.
        ' Im rechten Grid werden nur Zeilen angezeigt, die die selektierte Erläuterung beinhalten.

        Dim iSelRow As Integer = -1
        Dim iSelCol As Integer = -1
        Dim sErlaeuterung As String
        Dim s_ID_Selected As String
        Dim sRechenAnsatz As String
        Dim dGruppenMenge_Soll As Double

        ' Die selektierte Erläuterung ermitteln
        If Not bErläuterungenVertikal Then
            ' Horizontal layout: the Erläuterungen are column headers, so the name is read from
            ' fixed row 0 of the selected column. Column indexes 0 and 1 are treated as "nothing
            ' selected".
            If Grid_Erlaeuterungen.ColSel > 1 Then
                sErlaeuterung = Grid_Erlaeuterungen.GetData(0, Grid_Erlaeuterungen.ColSel).ToString
            Else
                ' An empty filter is not a wildcard. It matches only rows whose Erläuterung is
                ' empty, and the tab caption then reads "ohne Erläuterung".
                sErlaeuterung = ""
            End If
        ElseIf bErläuterungenVertikal Then
            ' Vertical layout: the Erläuterungen run down column 0, so the selected row index is
            ' used instead, and rows 0 and 1 again mean no selection.
            If Grid_Erlaeuterungen.RowSel > 1 Then
                sErlaeuterung = Grid_Erlaeuterungen.GetData(Grid_Erlaeuterungen.RowSel, 0).ToString
            Else
                sErlaeuterung = ""
            End If
        End If

        ' Lets callers omit the argument. After this line lPosKeys is never Nothing, so the Count
        ' checks below are always valid.
        If lPosKeys Is Nothing Then lPosKeys = New List(Of String)


        ' Falls es sich um eine Gruppenposition handelt, ist die Gruppenmenge selektiert

        ' Finde die Gruppenmenge
        dGruppenMenge_Soll = 0
        ' Collects keys from the position grid's multi-selection. Only the row index of each
        ' selected row is used; the cells are read by column name.
        Dim lSelRows As RowColCollection = Grid_Positionen.Rows.Selected
        If Not lSelRows Is Nothing Then
            If lSelRows.Count > 0 Then
                For Each actRow As Row In lSelRows
                    Dim sPosKey As String = Grid_Positionen.GetData(actRow.Index, "PosKey").ToString
                    Dim sPosSaKZ As String = Grid_Positionen.GetData(actRow.Index, "PosSaKZ").ToString
                    Dim sPosUNr As String = Grid_Positionen.GetData(actRow.Index, "PosUNr").ToString
                    ' Starts as a boxed Integer 0, so a missing or empty PosMenge converts to 0.0
                    ' through CType below. A filled cell replaces it with a boxed Double.
                    Dim iPosMenge As Object = 0
                    If Not Grid_Positionen.GetData(actRow.Index, "PosMenge") Is Nothing Then
                        If Grid_Positionen.GetData(actRow.Index, "PosMenge").ToString <> "" Then
                            ' Double.Parse uses the current culture, so a cell text such as "12,5"
                            ' is read as 12.5 only under a culture with a decimal comma. Text that
                            ' cannot be parsed throws here.
                            iPosMenge = Double.Parse(Grid_Positionen.GetData(actRow.Index, "PosMenge").ToString)
                        End If
                    End If
                    ' Only rows whose PosSaKZ is "P" and whose PosUNr is empty contribute. Their
                    ' PosMenge becomes the target amount, and with several such rows the last one
                    ' in selection order wins.
                    If sPosSaKZ = "P" Then
                        If sPosUNr = "" Then
                            lPosKeys.Add(sPosKey)
                            dGruppenMenge_Soll = CType(iPosMenge, Double)
                        End If
                    End If

                Next
            End If
        End If

        ' With no key at all, only Grid_Zeilen is emptied and selection-free. Grid_ZeilenErl and
        ' the tab captions keep whatever the previous call put there.
        If lPosKeys.Count = 0 Then
            Grid_Zeilen.Redraw = False
            Grid_Zeilen.RowSel = -1
            Grid_Zeilen.Rows.Count = 0
            Grid_Zeilen.Redraw = True
        Else

            Dim lCurAufmass As List(Of cls_ProjektAufmass)
            Dim lAufmassBearb As List(Of cls_ProjektAufmass)
            Dim lAufmassUeber As List(Of cls_ProjektAufmass)
            Dim lAufmassGebucht As List(Of cls_ProjektAufmass)

            ' Die aktuellen Aufmasszeilen müssen auf jeden Fall neu geholt werden, weil sich viele PRojektPos-Daten als Aufmass ändern können
            lCurAufmass = getAuftragAufmassZeilenByPosNr(oAufmass.ID, CInt(oAufmass.PlanStunden), -1, -1, lPosKeys, 4, iHistory)
            ' Each extra list starts empty and is queried only when the matching member list has
            ' entries. When it is not queried, its whole section is skipped below, because the
            ' loops then run over an empty list.
            lAufmassBearb = New List(Of cls_ProjektAufmass)
            ' Bearbeitung and Uebertragen use the same cross-Aufmass query with identical
            ' arguments except the last one, 0 here and 1 for the transferred rows.
            If Me.lAufmasseBearbeitung.Count > 0 Then lAufmassBearb = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKeys, 4, 0)
            lAufmassUeber = New List(Of cls_ProjektAufmass)
            If Me.lAufmasseUebertragen.Count > 0 Then lAufmassUeber = getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKeys, 4, 1)
            lAufmassGebucht = New List(Of cls_ProjektAufmass)
            ' Booked rows are looked up by project number and the position keys, not by the
            ' current Aufmass ID.
            If Me.lAufmasseGebucht.Count > 0 Then lAufmassGebucht = getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPosKeys)

            ' Dann beide Grids  füllen
            Grid_Zeilen.Redraw = False
            Grid_ZeilenErl.Redraw = False
            ' Setting Rows.Count to 0 removes every row, fixed ones included. Each Rows.Add
            ' therefore returns the row whose index equals the running counter, and every SetData
            ' call below addresses rows by that counter. Adding a fixed row to these grids would
            ' shift every write by one.
            Grid_Zeilen.Rows.Count = 0
            Grid_ZeilenErl.Rows.Count = 0

            ' The _Alle sums cover the left grid and the _Erl sums cover only rows matching the
            ' filter. Each _Vormals sum is the overall total across all sections, and the Bearb,
            ' Ubertr and Gebucht sums feed their own section headers.
            Dim dSummeGesamt_Alle As Double = 0
            Dim dSummeGesamt_Alle_Vormals As Double = 0
            Dim dSummeBearb_Alle As Double = 0
            Dim dSummeUbertr_Alle As Double = 0
            Dim dSummeGebucht_Alle As Double = 0
            Dim dSummeGesamt_Erl As Double = 0
            Dim dSummeGesamt_Erl_Vormals As Double = 0
            Dim dSummeBearb_Erl As Double = 0
            Dim dSummeUbertr_Erl As Double = 0
            Dim dSummeGebucht_Erl As Double = 0

            ' Row counters for the two grids. The VormalsIndex values keep the index of the last
            ' current-Aufmass row so the view can later scroll to just below it.
            Dim iAnzRows_Alle As Integer = 0
            Dim iAnzRows_Erl As Integer = 0
            Dim iAnzRows_Alle_VormalsIndex As Integer = 0
            Dim iAnzRows_Erl_VormalsIndex As Integer = 0

            ' Bestehende Aufmasszeilen und separate Summenzeile
            For Each oPosAufmass In lCurAufmass
                ' Current-Aufmass rows are drawn at 1.5 times the default height. All other rows
                ' use 1.1, which sets them apart visually.
                Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                actRow_Alle.Height = CInt(1.5 * Grid_Zeilen.Rows.DefaultSize)
                ' Only this loop writes a real ID and AufmassKey into a row. Other code can
                ' therefore treat any row with ID -1 as a read-only display line.
                Grid_Zeilen.SetData(iAnzRows_Alle, "ID", oPosAufmass.ID, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", oPosAufmass.AufmassKey, False)
                Dim sBlatty As String = CStr(oPosAufmass.Blatt)
                ' Sheet number display: Blatt 3 with ZwBlatt 2 becomes "3.2". A ZwBlatt of 0 or
                ' less shows just "3".
                If oPosAufmass.ZwBlatt > 0 Then sBlatty = sBlatty & "." & oPosAufmass.ZwBlatt.ToString
                Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", sBlatty, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", oPosAufmass.Zeile, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                Dim sErlaeuterung_Alle As String = oPosAufmass.Erlaeuterung
                Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", sErlaeuterung_Alle, False)
                ' A multiplier of exactly 1 is left blank. Any other value, for example 2.5, is
                ' shown as "2.5 x" in the current culture's number format.
                If oPosAufmass.Menge = 1 Then
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                Else
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", oPosAufmass.Menge.ToString & " x", False)
                End If
                Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", oPosAufmass.Ergebnis, False)
                Dim sZusatzText As String = ""
                ' The additional text is shown as "TextNr: Text" and only when a TextNr exists.
                ' Otherwise the cell gets an empty string.
                If oPosAufmass.TextNr <> "" Then sZusatzText = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zusatztext", sZusatzText, False)
                dSummeGesamt_Alle += oPosAufmass.Ergebnis
                ' Set on every iteration, so after the loop it holds the index of the last current
                ' row. With no current rows it stays 0.
                iAnzRows_Alle_VormalsIndex = iAnzRows_Alle
                iAnzRows_Alle += 1
                ' Wenn diese Erläuterung aktuell angezeigt ist, wird sie in die rechte Liste übertragen:
                If sErlaeuterung.ToUpper = oPosAufmass.Erlaeuterung.ToUpper() Then
                    ' The comparison above upper-cases both sides, so "Wand" and "WAND" match. The
                    ' mirrored row in the right grid is formatted identically but uses its own
                    ' counter, because its row indexes differ from the left grid's.
                    Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                    actRow_Erl.Height = CInt(1.5 * Grid_ZeilenErl.Rows.DefaultSize)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", oPosAufmass.ID, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", oPosAufmass.AufmassKey, False)
                    Dim sBlatty_Erl As String = CStr(oPosAufmass.Blatt)
                    If oPosAufmass.ZwBlatt > 0 Then sBlatty_Erl = sBlatty_Erl & "." & oPosAufmass.ZwBlatt.ToString
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", sBlatty_Erl, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", oPosAufmass.Zeile, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                    Dim sErlaeuterung_Erl As String = oPosAufmass.Erlaeuterung
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", sErlaeuterung_Erl, False)
                    If oPosAufmass.Menge = 1 Then
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                    Else
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", oPosAufmass.Menge.ToString & " x", False)
                    End If
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", oPosAufmass.Ergebnis, False)
                    Dim sZusatzText_Erl As String = ""
                    If oPosAufmass.TextNr <> "" Then sZusatzText_Erl = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zusatztext", sZusatzText_Erl, False)
                    ' Sum of the current rows that pass the filter. It becomes the first number in
                    ' the right tab caption.
                    dSummeGesamt_Erl += oPosAufmass.Ergebnis
                    iAnzRows_Erl_VormalsIndex = iAnzRows_Erl
                    iAnzRows_Erl += 1
                End If
            Next       ' Bestehende Aufmasszeilen
            ' DArauf folgt eine Summenzeile
            If lPosKeys.Count = 1 Then
                ' The "current Aufmass" total is only meaningful for one position. With several
                ' keys the results would add up different units, so no total row is written.
                Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                actRow_Alle.StyleNew.BackColor = Color.LightGreen
                ' Total rows get ID -1 and empty key fields like the other display-only rows, so
                ' they cannot be mistaken for editable measurement rows.
                Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", "Summe aktuelles Aufmass:", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", dSummeGesamt_Alle, False)
                iAnzRows_Alle += 1

                Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                actRow_Erl.StyleNew.BackColor = Color.LightGreen
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", "Summe aktuelles Aufmass:", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", dSummeGesamt_Erl, False)
                iAnzRows_Erl += 1

            End If

            ' The overall total starts from the current sum unless iHistory is 1. Example: current
            ' 10, Bearbeitung 5, booked 3 gives 18 normally, but only 8 when iHistory is 1.
            If Not Me.iHistory = 1 Then
                dSummeGesamt_Alle_Vormals = dSummeGesamt_Alle
                dSummeGesamt_Erl_Vormals = dSummeGesamt_Erl
            End If


            ' Summen übergreifend für alle Aufmasse auf einer Position:
            Dim iIndexSummeBearbAlle As Integer = -1
            Dim iIndexSummeBearbErl As Integer = -1
            ' The section depends on the member list having entries. Its header depends on the
            ' fetched rows, and its rows depend on passing the Nummer filter.
            If Me.lAufmasseBearbeitung.Count > 0 Then

                ' Aufmasse in Bearbeitung (nur eigene werden angezeigt)
                If lAufmassBearb.Count > 0 Then

                    ' Weitere Aufmasse in Bearbeitung:
                    ' ==============================

                    Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                    ' The header row is created with an empty Ergebnis, and its index is
                    ' remembered. The section total is only known after the loop and is written
                    ' into this row afterwards.
                    actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                    actRow_Alle.StyleNew.BackColor = Color.LightYellow
                    Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", "Weitere Aufmasse in Bearbeitung:", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", "", False)
                    iIndexSummeBearbAlle = actRow_Alle.Index
                    iAnzRows_Alle += 1
                    ' The right grid receives the same header even when none of the section's rows
                    ' match the filter. In that case its total ends as 0.
                    Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                    actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                    actRow_Erl.StyleNew.BackColor = Color.LightYellow
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", "Weitere Aufmasse in Bearbeitung:", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", "", False)
                    iIndexSummeBearbErl = actRow_Erl.Index
                    iAnzRows_Erl += 1
                End If

                ' Die Aufmasse selbst:
                ' ===================

                For Each oPosAufmass In lAufmassBearb

                    ' Die Positionen, deren Aufmasszeilen aktuell bearbeitet werden, nicht noch einmal anzeigen
                    If oPosAufmass.Nummer = oAufmass.PlanStunden Then Continue For

                    ' Rows reaching this point have a Nummer different from oAufmass.PlanStunden,
                    ' the same value that selected the current rows. The Aufmass under edit is
                    ' therefore not listed a second time, and its values are not added into the
                    ' section total.
                    Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                    actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                    actRow_Alle.StyleNew.BackColor = Color.LightYellow
                    Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                    Dim sBlatty As String = CStr(oPosAufmass.Blatt)
                    If oPosAufmass.ZwBlatt > 0 Then sBlatty = sBlatty & "." & oPosAufmass.ZwBlatt.ToString
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", sBlatty, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", oPosAufmass.Zeile, False)
                    ' Identifies the source Aufmass and its sheet, for example Nummer 12 on Blatt
                    ' 3 shows as "(12 / 3)". Current rows leave this column as a single space.
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                    Dim sErlaeuterung_Alle As String = oPosAufmass.Erlaeuterung
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", sErlaeuterung_Alle, False)
                    If oPosAufmass.Menge = 1 Then
                        Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                    Else
                        Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", oPosAufmass.Menge.ToString & " x", False)
                    End If
                    Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", oPosAufmass.Ergebnis, False)
                    Dim sZusatzText As String = ""
                    If oPosAufmass.TextNr <> "" Then sZusatzText = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zusatztext", sZusatzText, False)
                    ' Each row counts twice: once toward the overall total shown in "Summe aller
                    ' Aufmasse" and once toward this section's header total.
                    dSummeGesamt_Alle_Vormals += oPosAufmass.Ergebnis
                    dSummeBearb_Alle += oPosAufmass.Ergebnis
                    iAnzRows_Alle += 1
                    ' Wenn diese Erläuterung aktuell angezeigt ist, wird sie in die rechte Liste übertragen:
                    If oPosAufmass.Erlaeuterung.ToUpper = sErlaeuterung.ToUpper Then
                        Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                        actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                        actRow_Erl.StyleNew.BackColor = Color.LightYellow
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                        Dim sBlatty_Erl As String = CStr(oPosAufmass.Blatt)
                        If oPosAufmass.ZwBlatt > 0 Then sBlatty_Erl = sBlatty_Erl & "." & oPosAufmass.ZwBlatt.ToString
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", sBlatty_Erl, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", oPosAufmass.Zeile, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                        Dim sErlaeuterung_Erl As String = oPosAufmass.Erlaeuterung
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", sErlaeuterung_Erl, False)
                        If oPosAufmass.Menge = 1 Then
                            Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                        Else
                            Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", oPosAufmass.Menge.ToString & " x", False)
                        End If
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", oPosAufmass.Ergebnis, False)
                        Dim sZusatzText_Erl As String = ""
                        If oPosAufmass.TextNr <> "" Then sZusatzText_Erl = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zusatztext", sZusatzText_Erl, False)
                        dSummeGesamt_Erl_Vormals += oPosAufmass.Ergebnis
                        dSummeBearb_Erl += oPosAufmass.Ergebnis
                        iAnzRows_Erl += 1

                    End If

                Next
                ' Writes the accumulated section total into the header row remembered above. The
                ' check on -1 covers the case where no header was created because the fetched list
                ' was empty.
                If iIndexSummeBearbAlle >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_Zeilen.SetData(iIndexSummeBearbAlle, "Ergebnis", dSummeBearb_Alle, False)
                End If
                If iIndexSummeBearbErl >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_ZeilenErl.SetData(iIndexSummeBearbErl, "Ergebnis", dSummeBearb_Erl, False)
                End If

            End If

            Dim iIndexSummeUebertrAlle As Integer = -1
            Dim iIndexSummeUebertrErl As Integer = -1
            ' Transferred section, built with the same header, row and total pattern as the
            ' Bearbeitung section.
            If Me.lAufmasseUebertragen.Count > 0 Then

                If lAufmassUeber.Count > 0 Then

                    ' Header for transferred, unbooked Aufmasse. Its index is kept so the total
                    ' can be filled in once the loop has skipped the booked entries.
                    Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                    actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                    actRow_Alle.StyleNew.BackColor = Color.LightYellow
                    Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", "Übertragene, nicht verbuchte Aufmasse:", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", "", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", "", False)
                    iIndexSummeUebertrAlle = actRow_Alle.Index
                    iAnzRows_Alle += 1
                    Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                    actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                    actRow_Erl.StyleNew.BackColor = Color.LightYellow
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", "Übertragene, nicht verbuchte Aufmasse:", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", "", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", "", False)
                    iIndexSummeUebertrErl = actRow_Erl.Index
                    iAnzRows_Erl += 1
                End If

                ' The skip below tests the member list Me.lAufmasseGebucht against each row's
                ' Nummer, not the local lAufmassGebucht of booked rows fetched above. The two
                ' names differ by one letter.
                For Each oPosAufmass In lAufmassUeber

                    ' Bereits gebuchte Aufmasse nicht noch einmal anzeigen!
                    If lAufmasseGebucht.Contains(oPosAufmass.Nummer) Then
                        Continue For
                    End If

                    ' Row layout matches the Bearbeitung section: yellow, 1.1 times the default
                    ' height, ID -1 and the "(Nummer / Blatt)" reference.
                    Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                    actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                    actRow_Alle.StyleNew.BackColor = Color.LightYellow
                    Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                    Dim sBlatty As String = CStr(oPosAufmass.Blatt)
                    If oPosAufmass.ZwBlatt > 0 Then sBlatty = sBlatty & "." & oPosAufmass.ZwBlatt.ToString
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", sBlatty, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", oPosAufmass.Zeile, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                    Dim sErlaeuterung_Alle As String = oPosAufmass.Erlaeuterung
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", sErlaeuterung_Alle, False)
                    If oPosAufmass.Menge = 1 Then
                        Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                    Else
                        Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", oPosAufmass.Menge.ToString & " x", False)
                    End If
                    Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", oPosAufmass.Ergebnis, False)
                    Dim sZusatzText As String = ""
                    If oPosAufmass.TextNr <> "" Then sZusatzText = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Zusatztext", sZusatzText, False)
                    ' Skipped entries add nothing, so both the overall total and the header total
                    ' reflect only the rows actually shown.
                    dSummeGesamt_Alle_Vormals += oPosAufmass.Ergebnis
                    dSummeUbertr_Alle += oPosAufmass.Ergebnis
                    iAnzRows_Alle += 1
                    ' Wenn diese Erläuterung aktuell angezeigt ist, wird sie in die rechte Liste übertragen:
                    If oPosAufmass.Erlaeuterung.ToUpper = sErlaeuterung.ToUpper Then
                        Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                        actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                        actRow_Erl.StyleNew.BackColor = Color.LightYellow
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                        Dim sBlatty_Erl As String = CStr(oPosAufmass.Blatt)
                        If oPosAufmass.ZwBlatt > 0 Then sBlatty_Erl = sBlatty_Erl & "." & oPosAufmass.ZwBlatt.ToString
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", sBlatty_Erl, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", oPosAufmass.Zeile, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                        Dim sErlaeuterung_Erl As String = oPosAufmass.Erlaeuterung
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", sErlaeuterung_Erl, False)
                        If oPosAufmass.Menge = 1 Then
                            Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                        Else
                            Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", oPosAufmass.Menge.ToString & " x", False)
                        End If
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", oPosAufmass.Ergebnis, False)
                        Dim sZusatzText_Erl As String = ""
                        If oPosAufmass.TextNr <> "" Then sZusatzText_Erl = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zusatztext", sZusatzText_Erl, False)
                        dSummeGesamt_Erl_Vormals += oPosAufmass.Ergebnis
                        dSummeUbertr_Erl += oPosAufmass.Ergebnis
                        iAnzRows_Erl += 1
                    End If
                Next
                ' Fills in the transferred-section header totals after all rows are counted. The
                ' -1 check guards the case where no header exists.
                If iIndexSummeUebertrAlle >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_Zeilen.SetData(iIndexSummeUebertrAlle, "Ergebnis", dSummeUbertr_Alle, False)
                End If
                If iIndexSummeUebertrErl >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_ZeilenErl.SetData(iIndexSummeUebertrErl, "Ergebnis", dSummeUbertr_Erl, False)
                End If
            End If

            ' Header indexes for the booked section. They stay -1 when no booked rows were
            ' fetched, which also disables the total updates inside the loop below.
            Dim iIndexSummeGebuchtAlle As Integer = -1
            Dim iIndexSummeGebuchtErl As Integer = -1

            ' The header depends only on the local fetched list, which is non-empty only when
            ' Me.lAufmasseGebucht had entries.
            If lAufmassGebucht.Count > 0 Then

                ' Frühere, gebuchte Aufmasse:
                ' ==============================
                Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                actRow_Alle.StyleNew.BackColor = Color.LightYellow
                Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", "Frühere, gebuchte Aufmasse:", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", "", False)
                iIndexSummeGebuchtAlle = actRow_Alle.Index
                iAnzRows_Alle += 1

                Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                actRow_Erl.StyleNew.BackColor = Color.LightYellow
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", "Frühere, gebuchte Aufmasse:", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", "", False)
                iIndexSummeGebuchtErl = actRow_Erl.Index
                iAnzRows_Erl += 1
            End If

            ' Loops over the fetched booked rows. This list was left empty unless the member list
            ' had entries, so the loop then does nothing.
            For Each oPosAufmass In lAufmassGebucht

                Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                actRow_Alle.StyleNew.BackColor = Color.LightYellow
                Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                Dim sBlatty As String = CStr(oPosAufmass.Blatt)
                If oPosAufmass.ZwBlatt > 0 Then sBlatty = sBlatty & "." & oPosAufmass.ZwBlatt.ToString
                Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", sBlatty, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", oPosAufmass.Zeile, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                Dim sErlaeuterung_Alle As String = oPosAufmass.Erlaeuterung
                Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", sErlaeuterung_Alle, False)
                If oPosAufmass.Menge = 1 Then
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                Else
                    Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", oPosAufmass.Menge.ToString & " x", False)
                End If
                Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", oPosAufmass.Ergebnis, False)
                Dim sZusatzText As String = ""
                If oPosAufmass.TextNr <> "" Then sZusatzText = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zusatztext", sZusatzText, False)
                ' Booked rows go into the overall total and the booked-section total. The same is
                ' done for the filtered sums when the Erläuterung matches.
                dSummeGesamt_Alle_Vormals += oPosAufmass.Ergebnis
                dSummeGebucht_Alle += oPosAufmass.Ergebnis
                iAnzRows_Alle += 1
                ' Wenn diese Erläuterung aktuell angezeigt ist, wird sie in die rechte Liste übertragen:
                If oPosAufmass.Erlaeuterung.ToUpper = sErlaeuterung.ToUpper Then
                    Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                    actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                    actRow_Erl.StyleNew.BackColor = Color.LightYellow
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                    Dim sBlatty_Erl As String = CStr(oPosAufmass.Blatt)
                    If oPosAufmass.ZwBlatt > 0 Then sBlatty_Erl = sBlatty_Erl & "." & oPosAufmass.ZwBlatt.ToString
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", sBlatty_Erl, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", oPosAufmass.Zeile, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", "(" & oPosAufmass.Nummer.ToString & " / " & oPosAufmass.Blatt.ToString & ")", False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", oPosAufmass.PosAnzeige, False)
                    Dim sErlaeuterung_Erl As String = oPosAufmass.Erlaeuterung
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", sErlaeuterung_Erl, False)
                    If oPosAufmass.Menge = 1 Then
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                    Else
                        Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", oPosAufmass.Menge.ToString & " x", False)
                    End If
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", oPosAufmass.RechenAnsatz, False)
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", oPosAufmass.Ergebnis, False)
                    Dim sZusatzText_Erl As String = ""
                    If oPosAufmass.TextNr <> "" Then sZusatzText_Erl = oPosAufmass.TextNr & ": " & oPosAufmass.Text
                    Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zusatztext", sZusatzText_Erl, False)
                    dSummeGesamt_Erl_Vormals += oPosAufmass.Ergebnis
                    dSummeGebucht_Erl += oPosAufmass.Ergebnis
                    iAnzRows_Erl += 1
                End If

                ' Unlike the other sections, the header totals are rewritten after every row.
                ' After the last iteration they hold the full section sum, for example 3 then 7
                ' for rows of 3 and 4.
                If iIndexSummeGebuchtAlle >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_Zeilen.SetData(iIndexSummeGebuchtAlle, "Ergebnis", dSummeGebucht_Alle, False)
                End If
                If iIndexSummeGebuchtErl >= 0 Then
                    ' Die zuletzt angelegte Zeile nachtragen
                    Grid_ZeilenErl.SetData(iIndexSummeGebuchtErl, "Ergebnis", dSummeGebucht_Erl, False)
                End If
            Next

            ' The overall total row appears only for a single position, for the same reason as the
            ' current-Aufmass total.
            If lPosKeys.Count = 1 Then
                ' DArauf folgt eine Summenzeile
                Dim actRow_Alle As C1.Win.C1FlexGrid.Row = Grid_Zeilen.Rows.Add
                actRow_Alle.Height = CInt(1.1 * Grid_Zeilen.Rows.DefaultSize)
                actRow_Alle.StyleNew.BackColor = Color.LightGreen
                Grid_Zeilen.SetData(iAnzRows_Alle, "ID", -1, False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassKey", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Blatt", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Zeile", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "AufmassNr", " ", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "PosAnzeige", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Erlaeuterung", "Summe aller Aufmasse:", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Menge", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "RechenAnsatz", "", False)
                Grid_Zeilen.SetData(iAnzRows_Alle, "Ergebnis", dSummeGesamt_Alle_Vormals, False)
                ' Compares the overall total with the target amount taken from the selected group
                ' row. Example: target 100 and total 120 turn the row pink. When no PosMenge was
                ' found the target is 0, so any positive total is flagged.
                If dSummeGesamt_Alle_Vormals > dGruppenMenge_Soll Then
                    ' Wenn die Summe der Aufmasse die Grundmenge der Position überschreitet, die Zeile einfärben:
                    actRow_Alle.StyleNew.BackColor = Color.Pink
                End If
                iAnzRows_Alle += 1

                ' The right grid's overall total shows only rows matching the filter. It stays
                ' light green, because the target check applies only to the left grid.
                Dim actRow_Erl As C1.Win.C1FlexGrid.Row = Grid_ZeilenErl.Rows.Add
                actRow_Erl.Height = CInt(1.1 * Grid_ZeilenErl.Rows.DefaultSize)
                actRow_Erl.StyleNew.BackColor = Color.LightGreen
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "ID", -1, False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassKey", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Blatt", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Zeile", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "AufmassNr", " ", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "PosAnzeige", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Erlaeuterung", "Summe aller Aufmasse:", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Menge", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "RechenAnsatz", "", False)
                Grid_ZeilenErl.SetData(iAnzRows_Erl, "Ergebnis", dSummeGesamt_Erl_Vormals, False)
                iAnzRows_Erl += 1

            End If


            If lPosKeys.Count = 1 Then
                ' Caption shows the current sum and the overall total, for example "Alle: 10 /
                ' 18". With several positions both numbers are replaced by "-/-".
                Tab_GridAlle.Text = "Alle: " & dSummeGesamt_Alle.ToString & " / " & dSummeGesamt_Alle_Vormals.ToString
            Else
                Tab_GridAlle.Text = "Alle: -/-"
            End If
            ' The right tab names the active filter. An empty filter is labelled "ohne
            ' Erläuterung", and the same single-position rule decides whether sums or "-/-" are
            ' shown.
            If sErlaeuterung = "" Then
                If lPosKeys.Count = 1 Then
                    Tab_GridErl.Text = "Nur 'ohne Erläuterung': " & dSummeGesamt_Erl.ToString & " / " & dSummeGesamt_Erl_Vormals.ToString
                Else
                    Tab_GridErl.Text = "Nur 'ohne Erläuterung': -/-"
                End If
            Else
                If lPosKeys.Count = 1 Then
                    Tab_GridErl.Text = "Nur '" & sErlaeuterung & "': " & dSummeGesamt_Erl.ToString & " / " & dSummeGesamt_Erl_Vormals.ToString
                Else
                    Tab_GridErl.Text = "Nur '" & sErlaeuterung & "': -/-"
                End If
            End If


            ' Column widths are fitted only after all rows and texts are written, so they match
            ' the final contents.
            Grid_Zeilen.AutoSizeCols()
            Grid_ZeilenErl.AutoSizeCols()
            ' The delete button is switched off because the selection is cleared next, and no row
            ' is selected afterwards.
            but_ZeileLöschen.Enabled = False

            ' Select(-1, -1) clears any selection left in either grid from before the rebuild.
            Grid_Zeilen.Select(-1, -1)
            Grid_ZeilenErl.Select(-1, -1)

            ' und den letzten Eintrag anzeigen
            Try
                ' Scrolls to the row after the last current-Aufmass row, usually the green
                ' "current" total. The Try block ignores any failure, for example when that row
                ' does not exist, so the Redraw lines below still run.
                Grid_Zeilen.ShowCell(iAnzRows_Alle_VormalsIndex + 1, 0)
                Grid_ZeilenErl.ShowCell(iAnzRows_Erl_VormalsIndex + 1, 0)

            Catch ex As Exception

            End Try

            ' Drawing was switched off for both grids before they were filled. It is turned back
            ' on here so the grids repaint once, with their final contents.
            Grid_Zeilen.Redraw = True
            Grid_ZeilenErl.Redraw = True

        End If


    End Sub
End Class
