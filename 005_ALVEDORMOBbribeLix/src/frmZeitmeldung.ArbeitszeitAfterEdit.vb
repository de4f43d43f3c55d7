' Handles each finished cell edit in the Grid_Arbeitszeit time-entry grid of frmZeitmeldung. It
' first adjusts the cells of the edited row that depend on the changed one, then copies the whole
' row into its cls_ZeitErfassung record and saves it through clsFunctions.updateZeitErfassung. The
' edited column decides which adjustment runs: PersonalNr from the name, Lohnart normalising,
' Von/Bis/Arbeitszeit/Pause arithmetic, or a lookup of VorgangsNr and WAnlagenNr, first in local
' data and then through the online loader classes. The shared GridComplete flag is False for the
' whole run. IsDirty is set at the end, after the sum label and the grid sizes are refreshed.
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Partial Public Class frmZeitmeldung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Runs after the user leaves an edited cell. Each branch compares Grid_Arbeitszeit.Col, the
    ''' grid's current column, with one column index, so one edit normally triggers one adjustment
    ''' block, and the write-back after those blocks runs on every pass. Most cells are read and
    ''' written through e.Row, but the Bemerkungen updates in the lookup branches address
    ''' Grid_Arbeitszeit.RowSel, the selected row.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_AfterEdit(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.AfterEdit
        If GridComplete Then
            ' GridComplete works as a re-entry guard. While it is False, any further call of this
            ' handler does nothing, and it is set back to True only as the very last step. Any
            ' early exit added between here and that reset must also restore the flag, or every
            ' later edit in the grid would be skipped.
            GridComplete = False
            ' ''Aktualisierung der PersNr nach Eintrag des Monteursnamens:
            Dim iColName As Integer = Grid_Arbeitszeit.Cols.IndexOf("Name")
            Dim iColPersNr As Integer = Grid_Arbeitszeit.Cols.IndexOf("PersonalNr")
            Dim iColLohnart As Integer = Grid_Arbeitszeit.Cols.IndexOf("Lohnart")
            Dim iColKA As Integer = Grid_Arbeitszeit.Cols.IndexOf("KA")
            Dim iColVon As Integer = Grid_Arbeitszeit.Cols.IndexOf("Von")
            Dim iColBis As Integer = Grid_Arbeitszeit.Cols.IndexOf("Bis")
            Dim iColArbStd As Integer = Grid_Arbeitszeit.Cols.IndexOf("Arbeitszeit")
            Dim iColPause As Integer = Grid_Arbeitszeit.Cols.IndexOf("Pause")
            Dim iColVorgangsArt As Integer = Grid_Arbeitszeit.Cols.IndexOf("VorgangsArt")
            Dim iColVorgangsNr As Integer = Grid_Arbeitszeit.Cols.IndexOf("VorgangsNr")
            Dim iColWAnlagenNr As Integer = Grid_Arbeitszeit.Cols.IndexOf("WAnlagenNr")
            Dim iColBemerkung As Integer = Grid_Arbeitszeit.Cols.IndexOf("Bemerkungen")
            ' Name edit. The record that clsFunctions.getMonteur returns for the entered name
            ' supplies PersonalNr, and that number is written into the row so the write-back below
            ' stores both together. A name cell that is Nothing leaves the previous PersonalNr in
            ' place.
            If Grid_Arbeitszeit.Col = iColName And Not Grid_Arbeitszeit.GetData(e.Row, "Name") Is Nothing Then
                Dim PersNr As Integer = clsFunctions.getMonteur(Grid_Arbeitszeit.GetData(e.Row, "Name").ToString).PersonalNr
                Grid_Arbeitszeit.SetData(e.Row, "PersonalNr", PersNr, False)
            End If
            ' Lohnart edit. The cell text may hold a code followed by a tab and further text, and
            ' only the part before the first tab counts. Example: "120<Tab>text" gives LArt "120",
            ' and a plain " 120 " is trimmed to "120".
            If Grid_Arbeitszeit.Col = iColLohnart And Not Grid_Arbeitszeit.GetData(e.Row, "Lohnart") Is Nothing Then
                Dim LArt As String = ""
                If Not Grid_Arbeitszeit.GetData(e.Row, "Lohnart") Is Nothing Then
                    Dim LAtemp As String = Grid_Arbeitszeit.GetData(e.Row, "Lohnart").ToString
                    If LAtemp.Contains(vbTab) Then
                        LArt = LAtemp.Split(vbTab)(0)
                        LArt = LArt.Trim
                    Else
                        LArt = LAtemp.Trim
                    End If
                End If

                ' An empty code skips the check against LAAuswahlTemp, and LArt stays "" for the
                ' calls to getLohnartBezeichnung and getLohnartVerarbMerker below.
                If LArt <> "" Then
                    Try
                        ' A code that is not numeric or not in LAAuswahlTemp is replaced by the
                        ' first entry of that list. Any exception here, such as an empty list, is
                        ' swallowed and LArt stays as entered.
                        Dim iLArt As Integer
                        ' Example: with LAAuswahlTemp holding 100 and 120, an entry of "120" is
                        ' kept. An entry of "999" or "abc" sets both the cell and LArt to "100",
                        ' so the description and the check below use the replacement.
                        If Not Integer.TryParse(LArt, iLArt) OrElse Not LAAuswahlTemp.Contains(iLArt) Then
                            Grid_Arbeitszeit.SetData(e.Row, "Lohnart", LAAuswahlTemp(0).ToString)
                            LArt = LAAuswahlTemp(0).ToString
                        End If
                    Catch
                    End Try
                End If

                ' LohnartBez is refreshed from the final code, so it matches the code left in the
                ' Lohnart cell, including any replacement made just above.
                Grid_Arbeitszeit.SetData(e.Row, "LohnartBez", getLohnartBezeichnung(LArt), False)
                ' ''Wenn eine Lohnart eingetragen wird, die sowohl Zeit- als auch Betrags-relevant ist,
                ' ''wird VON/BIS um eine Stunde vorbelegt:
                If _LohnartenBetrag.Contains(getLohnartVerarbMerker(LArt)) Then
                    ' This runs when the value getLohnartVerarbMerker returns for the code is in
                    ' _LohnartenBetrag. Von takes the whole value of dt_ErfassungTag, including
                    ' its time part, Bis is set one hour later and Arbeitszeit is set to 1.
                    ' Example: a picker value of 07:30 gives Von 07:30, Bis 08:30 and 1 hour. An
                    ' existing Pause stays in its cell and is not subtracted here.
                    Grid_Arbeitszeit.SetData(e.Row, "Von", dt_ErfassungTag.Value, False)
                    Grid_Arbeitszeit.SetData(e.Row, "Bis", dt_ErfassungTag.Value.AddHours(1), False)
                    Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", 1, False)
                End If
            End If
            ' Arbeitszeit edit. Bis is derived as Von plus the worked hours plus the pause. Von
            ' falls back to today at 00:00 only when its cell is Nothing. If the cell holds text
            ' that DateTime.TryParse cannot read, TryParse sets datVon to DateTime.MinValue.
            ' Unreadable hours or pause become 0 in the same way, because Decimal.TryParse writes
            ' 0 on failure.
            If Grid_Arbeitszeit.Col = iColArbStd Then
                Dim datVon As DateTime = DateTime.Today
                Dim dateBis As DateTime = DateTime.Today
                If Not Grid_Arbeitszeit.GetData(e.Row, "Von") Is Nothing Then
                    DateTime.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Von").ToString, datVon)
                End If
                Dim dblArbeitszeit As Decimal = 0.0
                If Not Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit") Is Nothing Then
                    Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit").ToString, dblArbeitszeit)
                    ' Negative hours are written back into the cell as 0. A negative pause,
                    ' further down, is only treated as 0 for the calculation and stays as it is in
                    ' its cell.
                    If dblArbeitszeit < 0 Then
                        dblArbeitszeit = 0
                        Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", 0, False)
                    End If
                End If
                Dim dblPause As Decimal = 0.0
                If Not Grid_Arbeitszeit.GetData(e.Row, "Pause") Is Nothing Then
                    Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Pause").ToString, dblPause)
                    If dblPause < 0 Then
                        dblPause = 0
                    End If
                End If
                ' Example: Von 08:00, Arbeitszeit 7.5 and Pause 0.5 give Bis 16:00 on the same
                ' day. In that case only Bis is written, and the entered hours stay as typed.
                dateBis = datVon.AddHours(Convert.ToDouble(dblArbeitszeit + dblPause))
                ' When the sum reaches past Von's day, Bis is capped at the midnight after Von and
                ' the hours are cut to what fits. Example: Von 20:00, Arbeitszeit 5 and Pause 0.5
                ' would end at 01:30. Instead Bis becomes 00:00 of the next day, the span is 4
                ' hours and Arbeitszeit is rewritten as 3.50. A sum that ends exactly at midnight
                ' also takes this path, because its date differs from Von's date.
                If dateBis.Date = datVon.Date Then
                    Grid_Arbeitszeit.SetData(e.Row, "Bis", dateBis, False)
                Else
                    'wg. Sommer-/Winterzeitumstellung sicherer so:
                    Dim tsDauer As TimeSpan
                    dateBis = New DateTime(datVon.AddDays(1).Year, datVon.AddDays(1).Month, datVon.AddDays(1).Day, 0, 0, 0)
                    tsDauer = dateBis - datVon

                    Grid_Arbeitszeit.SetData(e.Row, "Bis", dateBis, False)
                    ' Rounding to two places works by formatting with "N2" and reading the text
                    ' back with Decimal.Parse. Both use the current culture, so the separators
                    ' match. Example: 4 hours 20 minutes is 4.333… hours and becomes 4.33.
                    Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", Decimal.Parse((tsDauer.TotalMinutes / 60 - Convert.ToDouble(dblPause)).ToString("N2")), False)
                End If
            End If

            ' Pause edit. Arbeitszeit is recomputed from the Von–Bis span minus the pause, with a
            ' floor of 0, and Bis is left unchanged. Both Von and Bis must be filled, or nothing
            ' happens. Their text must also be readable by DateTime.Parse, which throws on
            ' anything else.
            If Grid_Arbeitszeit.Col = iColPause Then
                Dim datVon As DateTime = DateTime.Today
                Dim datBis As DateTime = DateTime.Today
                Dim dblPause As Decimal
                If Not Grid_Arbeitszeit.GetData(e.Row, iColVon) Is Nothing Then
                    datVon = DateTime.Parse(Grid_Arbeitszeit.GetData(e.Row, iColVon).ToString)
                    If Not Grid_Arbeitszeit.GetData(e.Row, iColBis) Is Nothing Then
                        datBis = DateTime.Parse(Grid_Arbeitszeit.GetData(e.Row, iColBis).ToString)
                        dblPause = 0.0
                        If Not Grid_Arbeitszeit.GetData(e.Row, "Pause") Is Nothing Then
                            Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Pause").ToString, dblPause)
                            If dblPause < 0.0 Then
                                dblPause = 0.0
                                ' Here a negative pause is corrected in the cell itself. The
                                ' Arbeitszeit and Von/Bis branches only ignore it for their
                                ' calculation.
                                Grid_Arbeitszeit.SetData(e.Row, "Pause", 0, False)
                            End If
                        End If

                        Dim decArbeitszeit As Decimal = 0
                        If Not Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit") Is Nothing Then
                            Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit").ToString, decArbeitszeit)
                            If decArbeitszeit < 0.0 Then
                                decArbeitszeit = 0.0
                            End If
                        End If

                        Dim tsDauer As TimeSpan = datBis - datVon
                        ' Example: Von 08:00, Bis 16:30 and Pause 0.75 give 8.50 − 0.75 = 7.75
                        ' hours. A pause of 9 would give a negative value, which is stored as 0.
                        decArbeitszeit = Decimal.Parse((tsDauer.TotalMinutes / 60.0).ToString("N2"))
                        'das wäre aber nur rein zeitlich... die Pause ist davon noch abzuziehen:
                        decArbeitszeit -= dblPause
                        If decArbeitszeit <= Decimal.Zero Then
                            decArbeitszeit = Decimal.Zero
                        End If
                        Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", decArbeitszeit, False)
                    End If
                End If
            End If

            ' Von or Bis edit. The pair is first adjusted for the midnight case and for day
            ' changes, and then Arbeitszeit is recomputed from the span minus the pause. As in the
            ' Pause branch, both cells must be filled and readable by DateTime.Parse, or nothing
            ' happens.
            If Grid_Arbeitszeit.Col = iColVon Or Grid_Arbeitszeit.Col = iColBis Then
                Dim datVon As DateTime = DateTime.Today
                Dim datBis As DateTime = DateTime.Today
                If Not Grid_Arbeitszeit.GetData(e.Row, iColVon) Is Nothing Then
                    datVon = DateTime.Parse(Grid_Arbeitszeit.GetData(e.Row, iColVon).ToString)
                    If Not Grid_Arbeitszeit.GetData(e.Row, iColBis) Is Nothing Then
                        datBis = DateTime.Parse(Grid_Arbeitszeit.GetData(e.Row, iColBis).ToString)
                        'Mitternacht-Sonderfall berücksichtigen: statt 30.04- in das 01.05. Datum eintragen:
                        If datBis.Hour = 0 And _
                            datBis.Minute = 0 And _
                            datBis.Second = 0 And _
                            datBis.Year = datVon.Year And _
                            datBis.Month = datVon.Month And _
                            datBis.Day = datVon.Day Then
                            ' Example: with Von 30.04 22:00, a Bis entered as 30.04 00:00 becomes
                            ' 01.05 00:00. Because that is now a later date, a Bis edit then
                            ' reaches the capping branch below, which keeps 00:00 and gives 2.00
                            ' hours minus the pause.
                            datBis = datBis.AddDays(1)
                            Grid_Arbeitszeit.SetData(e.Row, iColBis, datBis, False)
                            'Der folgende IF-Zweig dient der Eingabeerleichterung: wenn über die Tastatur mit Up/DownKey einfach der Tag verändert wird, 
                            'wird automatisch der Monat ergänzt:
                        ElseIf Not datBis.Day = datVon.Day And Grid_Arbeitszeit.Col = iColBis Then
                            ' This runs when Bis is edited to a day other than Von's day. VB's And
                            ' binds tighter than Or, so the test reads: the Bis hour is not 0, or
                            ' the Bis minute is not 0 while Bis is on the day after Von. When the
                            ' test holds, Bis moves back one day. Example: Von 01.05 08:00 and Bis
                            ' 02.05 17:00 give Bis 01.05 17:00, which is 9.00 hours minus the
                            ' pause. Bis 04.05 17:00 only moves to 03.05 17:00, and the branch
                            ' below then caps it at 02.05 00:00.
                            If datBis.Hour <> 0 Or datBis.Minute <> 0 And datBis.Date = datVon.Date.AddDays(1) Then
                                datBis = datBis.AddDays(-1)
                                Grid_Arbeitszeit.SetData(e.Row, iColBis, datBis, False)
                            End If
                        End If
                        Dim dblPause As Decimal = 0.0
                        If Not Grid_Arbeitszeit.GetData(e.Row, "Pause") Is Nothing Then
                            Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Pause").ToString, dblPause)
                            If dblPause < 0 Then
                                dblPause = 0
                            End If
                        End If

                        ' A Bis before Von is replaced by Von, and both Arbeitszeit and Pause are
                        ' set to 0. Example: Von 01.05 08:00 with Bis 30.04 17:00 ends as an empty
                        ' span. The same happens when the step above has moved Bis back to before
                        ' Von.
                        If datBis < datVon Then
                            Grid_Arbeitszeit.SetData(e.Row, iColBis, datVon, False)
                            Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", 0, False)
                            Grid_Arbeitszeit.SetData(e.Row, "Pause", 0, False)
                        ElseIf datBis.Date = datVon.Date Then 'am selben Tag: eine Arbeitszeit berechnen, von einer evtl. eingetragenen Pause abziehen:

                            ' For a span on a single day the result is the hours minus the pause.
                            ' If the pause is longer than the span, the pause is dropped instead
                            ' of the hours being floored. Example: 08:00–09:00 with Pause 1.5
                            ' stores Pause 0 and Arbeitszeit 1.00.
                            Dim tsDauer As TimeSpan = datBis - datVon
                            Dim decArbeitszeit As Decimal = Decimal.Parse((tsDauer.TotalMinutes / 60.0).ToString("N2"))
                            decArbeitszeit = decArbeitszeit - dblPause
                            If decArbeitszeit < 0 Then
                                dblPause = 0
                                Grid_Arbeitszeit.SetData(e.Row, "Pause", 0, False)
                                decArbeitszeit = Decimal.Parse((tsDauer.TotalMinutes / 60.0).ToString("N2"))
                            End If
                            Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", decArbeitszeit, False)

                        ElseIf Grid_Arbeitszeit.Col = iColBis Then 'colBis
                            'Immer eigene Arbeitszeit über 2 Tage verhindern: Bis-Zeit immer mindestens einen Tag später:
                            datBis = New DateTime(datVon.AddDays(1).Year, datVon.AddDays(1).Month, datVon.AddDays(1).Day, 0, 0, 0)
                            ' Bis was edited to a later day than Von, so it is capped at midnight
                            ' after Von's day. Example: Von 22:00 and Bis next day 03:00 gives Bis
                            ' 00:00 and 2.00 hours minus the pause. A result below zero is stored
                            ' as 0.
                            Dim tsDauer As TimeSpan = datBis - datVon
                            Grid_Arbeitszeit.SetData(e.Row, "Bis", datBis, False)
                            Dim decArbeitszeit As Decimal = Decimal.Parse((tsDauer.TotalMinutes / 60.0).ToString("N2"))
                            decArbeitszeit = decArbeitszeit - dblPause
                            If decArbeitszeit < Decimal.Zero Then
                                decArbeitszeit = Decimal.Zero
                            End If
                            Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", decArbeitszeit, False)

                        ElseIf Grid_Arbeitszeit.Col = iColVon Then 'colVon
                            'Immer eigene Arbeitszeit über 2 Tage verhindern: Von-Zeit immer mindestens einen Tag früher:
                            datVon = New DateTime(datBis.AddDays(-1).Year, datBis.AddDays(-1).Month, datBis.AddDays(-1).Day, 0, 0, 0)
                            ' This runs when Von is edited to a day other than Bis's day and Bis
                            ' is still later. Von is replaced by midnight at the start of the day
                            ' before Bis's date, and the span is measured from there. Example: Von
                            ' 01.05 22:00 with Bis 02.05 03:00 gives Von 01.05 00:00 and 27.00
                            ' hours minus the pause. The difference is written without a floor at
                            ' zero.
                            Dim tsDauer As TimeSpan = datBis - datVon
                            Grid_Arbeitszeit.SetData(e.Row, "Von", datVon, False)
                            Dim decArbeitszeit As Decimal = Decimal.Parse((tsDauer.TotalMinutes / 60.0).ToString("N2"))
                            decArbeitszeit = decArbeitszeit - dblPause
                            Grid_Arbeitszeit.SetData(e.Row, "Arbeitszeit", decArbeitszeit, False)
                        End If
                    End If
                End If
            End If
            ' A change of VorgangsArt empties VorgangsNr and WAnlagenNr when a VorgangsNr is
            ' present. A remark that begins with "- " is removed as well, while any other remark
            ' text stays.
            If Grid_Arbeitszeit.Col = iColVorgangsArt Then
                If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsArt) Is Nothing Then
                    If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr) Is Nothing Then
                        Grid_Arbeitszeit.SetData(e.Row, iColVorgangsNr, "", False)
                        Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, "", False)
                        If Not Grid_Arbeitszeit.GetData(e.Row, iColBemerkung) Is Nothing Then
                            If Grid_Arbeitszeit.GetData(e.Row, iColBemerkung).ToString.StartsWith("- ") Then
                                Grid_Arbeitszeit.SetData(e.Row, iColBemerkung, "", False)
                            End If
                        End If

                    End If
                End If
            End If
            ' ''Hier findet die Online-Validierung der Vorgangsnummer statt
            If Grid_Arbeitszeit.Col = iColVorgangsNr Then
                ' VorgangsNr edit. A non-empty number is looked up for the row's VorgangsArt,
                ' first in local data through clsFunctions and, if it is missing there, through
                ' the matching online loader. An emptied cell skips all of this, so clearing a
                ' number does not trigger the warning below.
                If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr) Is Nothing Then

                    If Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString <> "" Then
                        Dim VorgangGefunden As Boolean = False

                        ' Convert.ToString turns an empty VorgangsArt cell into "", which matches
                        ' no case. VorgangGefunden is set only inside the REGIE, PROJEKT and
                        ' WARTUNG branches.
                        Select Case Convert.ToString(Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt")).ToUpper
                            Case "REGIE"
                                ' ''Zuerst lokale Überprüfung der Existenz:
                                Dim RegieNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                Dim Regie As cls_Regieauftrag = clsFunctions.getRegieauftrag(RegieNr)

                                Dim RegieGefunden As Boolean = False
                                If Not Regie Is Nothing Then
                                    ' A lookup result counts only when its ProjNr equals the
                                    ' entered number, ignoring case. A record returned for some
                                    ' other number is therefore not accepted. Example: "r-100"
                                    ' matches a record with ProjNr "R-100".
                                    If RegieNr.ToUpper = Regie.ProjNr.ToUpper Then
                                        RegieGefunden = True
                                    End If
                                End If
                                If Not RegieGefunden Then
                                    ' ''Diese Regie ist nicht in der lokalen DB: an dieser Stelle nicht in die lokale DB laden!
                                    Dim lRegieOnline As New bnMOBRegieOnline.clsRegieOnline
                                    ' The online loader is used only if init succeeds with
                                    ' objSettings and objConnector. Even after a successful load,
                                    ' the number counts only if getRegieauftrag then returns a
                                    ' matching record. A failed init or load leaves RegieGefunden
                                    ' False.
                                    If lRegieOnline.init(objSettings, objConnector) Then
                                        If lRegieOnline.loadRegieauftragOnline(RegieNr, False, Me) Then
                                            Regie = clsFunctions.getRegieauftrag(RegieNr)
                                            If Not Regie Is Nothing Then
                                                If RegieNr.ToUpper = Regie.ProjNr.ToUpper Then
                                                    RegieGefunden = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' A found number fills Bemerkungen of the selected row when that
                                ' cell is Nothing, empty or starts with "-". Text starting with
                                ' "-" is therefore replaced by the new automatic remark, while
                                ' other typed text is kept.
                                If RegieGefunden Then
                                    VorgangGefunden = True
                                    ' ''Bemerkung eintragen, falls diese bis jetzt leer ist:
                                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(RegieNr), False)
                                    Else
                                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                            Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(RegieNr), False)
                                        End If
                                    End If
                                End If

                            Case "PROJEKT"
                                ' ''Dasselbe nun mit dem Projekt:
                                ' ''Zuerst lokale Überprüfung der Existenz:
                                Dim ProjektNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                ' Same pattern as REGIE: a local lookup, then loadProjektOnline,
                                ' then a second local lookup. A match again compares ProjNr,
                                ' ignoring case.
                                Dim Projekt As cls_Projekt = clsFunctions.getProjekt(ProjektNr)

                                Dim ProjektGefunden As Boolean = False
                                If Not Projekt Is Nothing Then
                                    If ProjektNr.ToUpper = Projekt.ProjNr.ToUpper Then
                                        ProjektGefunden = True
                                    End If
                                End If
                                If Not ProjektGefunden Then
                                    ' ''Dieses Projekt ist nicht in der lokalen DB: an dieser Stelle nicht in die lokale DB laden!
                                    Dim lProjekt As New bnMOBProjektOnline.clsProjektOnline
                                    If lProjekt.init(objSettings, objConnector) Then
                                        If lProjekt.loadProjektOnline(ProjektNr, False, Me) Then
                                            Projekt = clsFunctions.getProjekt(ProjektNr)
                                            If Not Projekt Is Nothing Then
                                                If ProjektNr.ToUpper = Projekt.ProjNr.ToUpper Then
                                                    ProjektGefunden = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                If ProjektGefunden Then
                                    ' Before the remark is set,
                                    ' On_ProjektUebernommenGrid_FillProjektCache is called with
                                    ' the found number. The REGIE and WARTUNG branches have no
                                    ' such step.
                                    VorgangGefunden = True
                                    ' ''Ggf. Projekt in die DT[Cache] eintragen:
                                    On_ProjektUebernommenGrid_FillProjektCache(ProjektNr)

                                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(ProjektNr), False)
                                    Else
                                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                            Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_ProjektUebernommenGrid_GetAutoBemerkung(ProjektNr), False)
                                        End If
                                    End If
                                End If
                            Case "WARTUNG"
                                ' ''Jetzt Validierung der Wartung:
                                If Not bWv2Aktiv Then
                                    ' ''Zuerst lokale Überprüfung der Existenz:
                                    Dim WartAuftragsNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                    ' bWv2Aktiv decides what a WARTUNG number is checked against.
                                    ' Without it, the number must be a cls_WartungAuftrag matched
                                    ' by AuftragsNr. With it, the Else branch checks it as a
                                    ' cls_Regieauftrag matched by ProjNr, whose AnlagenNummer then
                                    ' takes the place of the order's AnlagenNr.
                                    Dim WartAuftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(WartAuftragsNr)

                                    Dim WartAuftragGefunden As Boolean = False
                                    If Not WartAuftrag Is Nothing Then
                                        If WartAuftragsNr.ToUpper = WartAuftrag.AuftragsNr.ToUpper Then
                                            WartAuftragGefunden = True
                                        End If
                                    End If
                                    If Not WartAuftragGefunden Then
                                        Dim lWartunga As New bnMOBWartungOnline.clsWartungOnline
                                        If lWartunga.init(objSettings, objConnector) Then
                                            If lWartunga.WartungsauftragNachladenEinzeln(WartAuftragsNr, False, Me) Then
                                                WartAuftrag = clsFunctions.getWartAuftrag(WartAuftragsNr)
                                                If Not WartAuftrag Is Nothing Then
                                                    If WartAuftragsNr.ToUpper = WartAuftrag.AuftragsNr.ToUpper Then
                                                        WartAuftragGefunden = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' A found order decides the plant. An empty WAnlagenNr cell
                                    ' takes the order's AnlagenNr, and a different value is
                                    ' overwritten after an information message. The comparison
                                    ' ignores case, so "a1" against "A1" shows no message, and the
                                    ' cell keeps its own spelling.
                                    If WartAuftragGefunden Then
                                        VorgangGefunden = True

                                        ' ''Ggf. Anlage aus dem Auftrag übernehmen:
                                        If (Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr) Is Nothing) OrElse (Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString = "") Then
                                            Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, WartAuftrag.AnlagenNr, False)
                                        ElseIf Not Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString.ToUpper = WartAuftrag.AnlagenNr.ToUpper Then
                                            MessageBox.Show("Das Feld Wartungs-Anlagennummer enthält bereits eine Angabe ('" & _
                                                            Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString & _
                                                            "'), die aber nicht mit der Anlagennummer des eingetragenen Auftrages ('" & _
                                                            WartAuftrag.AnlagenNr & _
                                                            "') übereinstimmt. Um konsistente Eingaben zu gewährleisten wird die bisher eingetragene Anlagennummer nun überschrieben.",
                                                            "Anlagen-Nummer überschreiben", _
                                                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, WartAuftrag.AnlagenNr, False)
                                        End If
                                        ' ''Bemerkung eintragen, falls diese bis jetzt leer ist:
                                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_WAuftragUebernommenGrid_GetAutoBemerkung(WartAuftrag.AuftragsNr, WartAuftrag.AnlagenNr), False)
                                        Else
                                            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                                Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                                Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_WAuftragUebernommenGrid_GetAutoBemerkung(WartAuftrag.AuftragsNr, WartAuftrag.AnlagenNr), False)
                                            End If
                                        End If
                                    End If
                                Else
                                    ' ''Gerade für WV2 muss noch eine weitere Besonderheit berücksichtigt werden:
                                    ' ''Da hier auch Regieaufträge (und ggf. sonstige weitere) als Wartungsvorgänge getrackt werden sollen,
                                    ' ''muss die Regie-Logik hier ggf. noch durchlaufen werden!

                                    ' ''Zuerst lokale Überprüfung der Existenz:
                                    Dim RegieNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                    Dim Regie As cls_Regieauftrag = clsFunctions.getRegieauftrag(RegieNr)

                                    Dim RegieGefunden As Boolean = False
                                    If Not Regie Is Nothing Then
                                        If RegieNr.ToUpper = Regie.ProjNr.ToUpper Then
                                            RegieGefunden = True
                                        End If
                                    End If
                                    If Not RegieGefunden Then
                                        ' ''Diese Regie ist nicht in der lokalen DB: an dieser Stelle nicht in die lokale DB laden!
                                        Dim lRegieOnline As New bnMOBRegieOnline.clsRegieOnline
                                        If lRegieOnline.init(objSettings, objConnector) Then
                                            If lRegieOnline.loadRegieauftragOnline(RegieNr, False, Me) Then
                                                Regie = clsFunctions.getRegieauftrag(RegieNr)
                                                If Not Regie Is Nothing Then
                                                    If RegieNr.ToUpper = Regie.ProjNr.ToUpper Then
                                                        RegieGefunden = True
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' The same plant rule as in the branch above applies, with
                                    ' Regie.AnlagenNummer as the plant of the found number and
                                    ' On_RegieUebernommenGrid_GetAutoBemerkung for the remark.
                                    If RegieGefunden Then
                                        VorgangGefunden = True
                                        ' ''Ggf. Anlage aus dem Auftrag übernehmen:
                                        If (Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr) Is Nothing) OrElse (Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString = "") Then
                                            Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, Regie.AnlagenNummer, False)
                                        ElseIf Not Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString.ToUpper = Regie.AnlagenNummer.ToUpper Then
                                            MessageBox.Show("Das Feld Wartungs-Anlagennummer enthält bereits eine Angabe ('" & _
                                                            Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString & _
                                                            "'), die aber nicht mit der Anlagennummer des eingetragenen Auftrages ('" & _
                                                            Regie.AnlagenNummer & _
                                                            "') übereinstimmt. Um konsistente Eingaben zu gewährleisten wird die bisher eingetragene Anlagennummer nun überschrieben.",
                                                            "Anlagen-Nummer überschreiben", _
                                                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                            Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, Regie.AnlagenNummer, False)
                                        End If

                                        ' ''Bemerkung eintragen, falls diese bis jetzt leer ist:
                                        If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                            Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(RegieNr), False)
                                        Else
                                            If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                                Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                                Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_RegieUebernommenGrid_GetAutoBemerkung(RegieNr), False)
                                            End If
                                        End If
                                    End If
                                End If

                            Case "SONSTIGES"
                                ' ''Für sonstige ist keine weitere Überprüfung der Vorgangs-Nummer notwendig

                        End Select

                        ' On failure the row loses its VorgangsNr, its WAnlagenNr and any remark
                        ' starting with "- ". The write-back below then stores these cleared
                        ' values and not the number that could not be checked.
                        If Not VorgangGefunden Then
                            MessageBox.Show("Die eingegebene Vorgangs-Nummer konnte nicht validiert werden. Bitte verwenden Sie ggf. die Vorgangs-Suche (Onlinezugriff) um die korrekte Vorgangsnummer zu erhalten.",
                                            "Validierung gescheitert",
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Grid_Arbeitszeit.SetData(e.Row, iColVorgangsNr, "", False)
                            Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, "", False)
                            If Not Grid_Arbeitszeit.GetData(e.Row, iColBemerkung) Is Nothing Then
                                If Grid_Arbeitszeit.GetData(e.Row, iColBemerkung).ToString.StartsWith("- ") Then
                                    Grid_Arbeitszeit.SetData(e.Row, iColBemerkung, "", False)
                                End If
                            End If

                        End If
                    End If

                End If
            End If
            ' ''Hier findet die Online-Validierung der Anlagennummer statt
            If Grid_Arbeitszeit.Col = iColWAnlagenNr Then
                ' WAnlagenNr edit. A non-empty number is looked up as a cls_Wartungsanlage or,
                ' when bWv2Aktiv is set, as a cls_W2Anlage, using the same local-then-online
                ' pattern as VorgangsNr. An emptied cell goes to the clearing branch further down.
                ' AnlagenNrGefunden decides whether the single failure message at the end of this
                ' block is shown.
                If Not Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr) Is Nothing Then
                    Dim AnlagenNrGefunden As Boolean = False
                    Dim strInputAnlagenNr As String = Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString
                    If Not Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString = "" Then
                        If Not bWv2Aktiv Then
                            ' ''Zuerst lokale Überprüfung der Existenz:
                            Dim WartAnlage As cls_Wartungsanlage = clsFunctions.getWartungsanlage(strInputAnlagenNr)

                            Dim WartAnlageGefunden As Boolean = False
                            If Not WartAnlage Is Nothing Then
                                If strInputAnlagenNr.ToUpper = WartAnlage.AnlagenNr.ToUpper Then
                                    WartAnlageGefunden = True
                                End If
                            End If
                            If Not WartAnlageGefunden Then
                                ' ''Diese Anlage ist nicht in der lokalen DB: an dieser Stelle nachladen, ohne sie noch lokal zu sichern!
                                Dim lWartungsanlage As New bnMOBWartungOnline.clsWartungOnline
                                ' As with the orders, a successful WartungsanlageNachladenEinzeln
                                ' only counts if getWartungsanlage then returns a record with the
                                ' same AnlagenNr, ignoring case.
                                If lWartungsanlage.init(objSettings, objConnector) Then
                                    If lWartungsanlage.WartungsanlageNachladenEinzeln(strInputAnlagenNr, Me) Then
                                        WartAnlage = clsFunctions.getWartungsanlage(strInputAnlagenNr)
                                        If Not WartAnlage Is Nothing Then
                                            If strInputAnlagenNr.ToUpper = WartAnlage.AnlagenNr.ToUpper Then
                                                WartAnlageGefunden = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If WartAnlageGefunden Then
                                AnlagenNrGefunden = True
                                ' ''Falls hier ein Wartungsauftrag eingetragen ist: prüfen, ob er zur Anlage passt, falls nein: entfernen:
                                If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr) Is Nothing Then
                                    If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString = "" Then
                                        Dim tmpAuftragsNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                        Dim tmpAuftrag As cls_WartungAuftrag = clsFunctions.getWartAuftrag(tmpAuftragsNr)

                                        If Not tmpAuftrag Is Nothing Then
                                            If tmpAuftragsNr.ToUpper = tmpAuftrag.AuftragsNr.ToUpper Then
                                                If tmpAuftrag.AnlagenNr.ToUpper = strInputAnlagenNr.ToUpper Then
                                                    ' ''passt alles, dann lassen wir den Auftrag stehen...
                                                Else
                                                    MessageBox.Show("Die bereits eingetragene Wartungsauftragsnummer '" & _
                                                        Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString & _
                                                        "' passt nun nicht mehr zur neu eingetragenen Wartungsanlagennummer '" & _
                                                        strInputAnlagenNr & _
                                                        "'. Die Auftragsnummer wird daher entfernt",
                                                        "Validierung nicht erfolgreich",
                                                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                    Grid_Arbeitszeit.SetData(e.Row, "VorgangsNr", "", False)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' ''Bemerkung eintragen, falls diese bis jetzt leer ist:
                                If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                    Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(WartAnlage.AnlagenNr), False)
                                Else
                                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                        Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(WartAnlage.AnlagenNr), False)
                                    End If
                                End If
                            End If
                        Else
                            ' ''Gerade für WV2 muss noch eine weitere Besonderheit berücksichtigt werden:
                            ' ''Da hier auch Regieaufträge (und ggf. sonstige weitere) als Wartungsvorgänge getrackt werden sollen,
                            ' ''muss die Regie-Logik hier ggf. noch durchlaufen werden!

                            ' ''Hier findet die Online-Validierung der Anlagennummer statt, für WV2: das führt auch include nicht zugeteilter durch:
                            Dim W2Anlage As cls_W2Anlage = clsFunctions.getW2Anlage(strInputAnlagenNr, -1)

                            ' The value -1 is passed unchanged to both getW2Anlage and
                            ' W2AnlageNachladenEinzeln. A match again compares AnlagenNr, ignoring
                            ' case.
                            Dim W2AnlageGefunden As Boolean = False
                            If Not W2Anlage Is Nothing Then
                                If strInputAnlagenNr.ToUpper = W2Anlage.AnlagenNr.ToUpper Then
                                    W2AnlageGefunden = True
                                End If
                            End If
                            If Not W2AnlageGefunden Then
                                ' ''Diese Anlage ist nicht in der lokalen DB: an dieser Stelle nachladen, ohne sie noch lokal zu sichern!
                                Dim lW2Anlage As New bnMOBWartungOnline.clsWartungOnline
                                If lW2Anlage.init(objSettings, objConnector) Then
                                    If lW2Anlage.W2AnlageNachladenEinzeln(strInputAnlagenNr, Me, -1) Then
                                        W2Anlage = clsFunctions.getW2Anlage(strInputAnlagenNr, -1)
                                        If Not W2Anlage Is Nothing Then
                                            If strInputAnlagenNr.ToUpper = W2Anlage.AnlagenNr.ToUpper Then
                                                W2AnlageGefunden = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            If W2AnlageGefunden Then
                                AnlagenNrGefunden = True
                                ' ''Falls hier ein Wartungsauftrag (ggf. den Regieauftrag aus der vorangegangenen Regie-Logik) eingetragen ist: prüfen, ob er zur Anlage passt, bzw. korrigieren:
                                If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr) Is Nothing Then
                                    If Not Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString = "" Then
                                        Dim tmpAuftragsNr As String = Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString
                                        ' In WV2 mode the existing number is checked as a
                                        ' Regieauftrag and compared by ProjNr, while the plant
                                        ' comes from AnlagenNummer.
                                        Dim tmpAuftrag As cls_Regieauftrag = clsFunctions.getRegieauftrag(tmpAuftragsNr)
                                        ' The existing number is removed, with a message, only
                                        ' when getRegieauftrag finds it locally and its
                                        ' AnlagenNummer differs from the entered plant. No online
                                        ' loading is tried for this check.
                                        If Not tmpAuftrag Is Nothing Then
                                            If tmpAuftragsNr.ToUpper = tmpAuftrag.ProjNr.ToUpper Then
                                                If tmpAuftrag.AnlagenNummer.ToUpper = strInputAnlagenNr.ToUpper Then
                                                    ' ''passt alles, dann lassen wir den Auftrag stehen...
                                                Else
                                                    MessageBox.Show("Die bereits eingetragene Wartungsauftragsnummer '" & _
                                                        Grid_Arbeitszeit.GetData(e.Row, iColVorgangsNr).ToString & _
                                                        "' passt nun nicht mehr zur neu eingetragenen Wartungsanlagennummer '" & _
                                                        strInputAnlagenNr & _
                                                        "'. Die Auftragsnummer wird daher entfernt",
                                                        "Validierung nicht erfolgreich",
                                                        MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                    Grid_Arbeitszeit.SetData(e.Row, "VorgangsNr", "", False)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' ''Bemerkung eintragen, falls diese bis jetzt leer ist:
                                If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen") Is Nothing Then
                                    Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(W2Anlage.AnlagenNr), False)
                                Else
                                    If Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString = "" Or _
                                        Grid_Arbeitszeit.GetData(Grid_Arbeitszeit.RowSel, "Bemerkungen").ToString.StartsWith("-") Then
                                        Grid_Arbeitszeit.SetData(Grid_Arbeitszeit.RowSel, "Bemerkungen", On_AnlageUebernommenGrid_GetAutoBemerkung(W2Anlage.AnlagenNr), False)
                                    End If
                                End If
                            End If
                        End If
                    Else 'Anlagennummer gelöscht: ggf. Vorgangsnummer löschen:
                        ' If a WARTUNG row's plant number is cleared, the order number and any "-
                        ' " remark are cleared as well. A cleared plant number counts as valid on
                        ' every row, so no warning is shown.
                        If Grid_Arbeitszeit.GetData(e.Row, iColWAnlagenNr).ToString = "" Then
                            If Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt").ToString.ToUpper = "WARTUNG" And Not Grid_Arbeitszeit.GetData(e.Row, "VorgangsNr") Is Nothing Then
                                Grid_Arbeitszeit.SetData(e.Row, "VorgangsNr", "", False)
                                If Not Grid_Arbeitszeit.GetData(e.Row, iColBemerkung) Is Nothing Then
                                    If Grid_Arbeitszeit.GetData(e.Row, iColBemerkung).ToString.StartsWith("- ") Then
                                        Grid_Arbeitszeit.SetData(e.Row, iColBemerkung, "", False)
                                    End If
                                End If
                            End If
                            AnlagenNrGefunden = True
                        End If
                    End If
                    ' This is reached only when an entered plant number could not be
                    ' validated.
                    If Not AnlagenNrGefunden Then
                        MessageBox.Show("Die eingegebene Anlagen-Nummer konnte nicht validiert werden. Bitte verwenden Sie ggf. die Anlagen-Suche (Onlinezugriff) um die korrekte Anlagennummer zu erhalten.",
                                        "Validierung gescheitert",
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        ' When the plant cannot be confirmed, VorgangsNr is cleared together with
                        ' it, so the row does not keep an order for an unconfirmed plant.
                        Grid_Arbeitszeit.SetData(e.Row, iColVorgangsNr, "", False)
                        Grid_Arbeitszeit.SetData(e.Row, iColWAnlagenNr, "", False)
                        If Not Grid_Arbeitszeit.GetData(e.Row, iColBemerkung) Is Nothing Then
                            If Grid_Arbeitszeit.GetData(e.Row, iColBemerkung).ToString.StartsWith("- ") Then
                                Grid_Arbeitszeit.SetData(e.Row, iColBemerkung, "", False)
                            End If
                        End If
                    End If

                End If
            End If

            ' Write-back. The row's ID cell must hold an integer, because Integer.Parse throws
            ' otherwise. An ID above 0 on the returned record leads to its fields being
            ' overwritten from the row's cells and then saved.
            If Not Grid_Arbeitszeit.GetData(e.Row, "ID") Is Nothing Then
                Dim ZeitErfassung As cls_ZeitErfassung = clsFunctions.getZeitErfassung(Integer.Parse(Grid_Arbeitszeit.GetData(e.Row, "ID").ToString))
                If ZeitErfassung.ID > 0 Then
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Datum") Is Nothing Then
                        ' A cell is copied only when it is not Nothing, so an empty cell keeps the
                        ' loaded value. A filled cell that TryParse cannot read does not keep it,
                        ' because the out argument is set to the type's default. That is
                        ' DateTime.MinValue for Datum, Von and Bis, and 0 for PersonalNr and
                        ' StdBzwAnzahl.
                        DateTime.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Datum").ToString, ZeitErfassung.Datum)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "PersonalNr") Is Nothing Then
                        Integer.TryParse(Grid_Arbeitszeit.GetData(e.Row, "PersonalNr").ToString, ZeitErfassung.PersonalNr)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Name") Is Nothing Then
                        ZeitErfassung.Name = Grid_Arbeitszeit.GetData(e.Row, "Name").ToString
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Von") Is Nothing Then
                        DateTime.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Von").ToString, ZeitErfassung.Von)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Bis") Is Nothing Then
                        DateTime.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Bis").ToString, ZeitErfassung.Bis)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit") Is Nothing Then

                        ' StdBzwAnzahl receives the hours as they stand after the adjustments
                        ' above, including any rounding or capping done in this same call.
                        Decimal.TryParse(Grid_Arbeitszeit.GetData(e.Row, "Arbeitszeit").ToString, ZeitErfassung.StdBzwAnzahl) 'Aktualisieren der Arbeitszeit
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Lohnart") Is Nothing Then
                        Dim LAtemp As String = Grid_Arbeitszeit.GetData(e.Row, "Lohnart").ToString
                        Dim LArt As String = ""
                        If LAtemp.Contains(vbTab) Then
                            LArt = LAtemp.Split(vbTab)(0).Trim
                        Else
                            LArt = LAtemp.Trim
                        End If
                        ' The Lohnart cell is split at the first tab and trimmed as in the Lohnart
                        ' branch, so "120<Tab>text" stores 120. Text that is not an integer stores
                        ' 0.
                        Integer.TryParse(LArt, ZeitErfassung.Lohnart)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "Bemerkungen") Is Nothing Then
                        ZeitErfassung.Bemerkung = Grid_Arbeitszeit.GetData(e.Row, "Bemerkungen").ToString
                        ' Before saving, Bemerkung is cut to 253 characters, and VorgangsNr and
                        ' WAnlagenNr are cut to 60 below. Example: a 300-character remark keeps
                        ' its first 253 characters in the record, while the grid cell still shows
                        ' the full text.
                        If ZeitErfassung.Bemerkung.Length > 253 Then
                            ZeitErfassung.Bemerkung = ZeitErfassung.Bemerkung.Substring(0, 253)
                        End If
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "KA") Is Nothing Then
                        ' KA uses Integer.TryParse, like the calls around it. Non-numeric text stores 0.
                        Integer.TryParse(Grid_Arbeitszeit.GetData(e.Row, "KA").ToString, ZeitErfassung.KoArt)
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt") Is Nothing Then
                        ' The VorgangsArt text is mapped, ignoring case, to REGIE 0, PROJEKT 1,
                        ' WARTUNG 2 and SONSTIGES 3. Any other text leaves the loaded value
                        ' unchanged.
                        Select Case Grid_Arbeitszeit.GetData(e.Row, "VorgangsArt").ToString.ToUpper
                            Case "REGIE"
                                ZeitErfassung.VorgangsArt = 0
                            Case "PROJEKT"
                                ZeitErfassung.VorgangsArt = 1
                            Case "WARTUNG"
                                ZeitErfassung.VorgangsArt = 2
                            Case "SONSTIGES"
                                ZeitErfassung.VorgangsArt = 3
                        End Select
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "VorgangsNr") Is Nothing Then
                        ZeitErfassung.VorgangsNr = Grid_Arbeitszeit.GetData(e.Row, "VorgangsNr").ToString
                        If ZeitErfassung.VorgangsNr.Length > 60 Then
                            ZeitErfassung.VorgangsNr = ZeitErfassung.VorgangsNr.Substring(0, 60)
                        End If
                    End If
                    If Not Grid_Arbeitszeit.GetData(e.Row, "WAnlagenNr") Is Nothing Then
                        ZeitErfassung.WAnlagenNr = Grid_Arbeitszeit.GetData(e.Row, "WAnlagenNr")
                        If ZeitErfassung.WAnlagenNr.Length > 60 Then
                            ZeitErfassung.WAnlagenNr = ZeitErfassung.WAnlagenNr.Substring(0, 60)
                        End If
                    End If
                    ' EditUser and EditDate are stamped on every save attempt, with EditDate taken
                    ' from the local clock.
                    ZeitErfassung.EditUser = objSettings.ALVEDORUserID
                    ZeitErfassung.EditDate = Date.Now

                    ' If updateZeitErfassung returns False, only a message is shown. The grid
                    ' keeps the edited values, and IsDirty is still set below.
                    If Not clsFunctions.updateZeitErfassung(ZeitErfassung) Then
                        MessageBox.Show("Die Zeile konnte in der Datenbank nicht aktualisiert werden. Bitte prüfen Sie die Eingaben.", "Update-Fehler", _
                                                                        MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)

                    End If
                Else
                    ' An ID of 0 or less leaves the record unsaved, while the steps after this
                    ' branch still run.
                    MessageBox.Show("Der Arbeitszeit-Datensatz konnte nicht aktualisiert werden (ID <= 0)")
                End If

            Else
                ' A row whose ID cell is Nothing cannot be saved. The sum label, the autosizing
                ' and IsDirty below are still handled.
                MessageBox.Show("Der Arbeitszeit-Datensatz konnte nicht aktualisiert werden (ID nicht gefunden)")
            End If
            ' aktLblSumme is called after the write-back on every handled edit, whether or not the
            ' save succeeded.
            aktLblSumme()

            'bei AutoSizeCol kann es mehrere hundert ms dauern, bis das Grid da fertig ist. Wenn vorher in diesem Nebenthread schon weiter die Formularfelder geändert werden, wird es noch nachzeichnen.
            If objSettings.GridErfAutoSizeCol = 1 And Grid_Arbeitszeit.Rows.Count > 1 Then
                ' Column autosizing runs only when GridErfAutoSizeCol is 1 and the grid has more
                ' than one row. Row autosizing below checks only GridErfAutoSizeRow.
                Grid_Arbeitszeit.AutoSizeCols(15)
            End If
            If objSettings.GridErfAutoSizeRow = 1 Then
                Grid_Arbeitszeit.AutoSizeRows()
            End If


            ' IsDirty is set for every handled edit, even when nothing changed or the save failed.
            ' Resetting GridComplete must stay the last step, so that the guard covers all the
            ' SetData calls and message boxes above.
            IsDirty = True
            GridComplete = True
        End If

    End Sub

End Class
