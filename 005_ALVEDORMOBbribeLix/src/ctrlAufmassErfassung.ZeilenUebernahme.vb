' Handles the buttons that add, edit, delete and copy measurement lines of the current measurement
' `oAufmass`. The caption of `gb_Erfassung` selects the mode: "Erfassung" inserts new lines and
' "Bearbeiten" updates the line being edited. New lines come either from the formula in
' `tb_Rechenansatz` or from the offered quantity of the selected positions. Every write goes
' through `clsFunctions` with the constant 4 and `iHistory`. `AktualisiereAnzeige_Aufmasszeilen`
' runs afterwards to redraw the line grids.
Imports ALVEDOR.MOB.melriTix

Partial Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"
#End Region

    ''' <summary>
    ''' Splits the input at its first colon into a label and a formula, e.g. " Wand: 2,5*3". The
    ''' stored text becomes "Wand:2,5*3". The parsed expression is "2.5*3" = 7.5, which is then
    ''' multiplied by `num_Multiplikator`. Any parse error shows a message, selects the input and
    ''' stops before anything is written.
    ''' </summary>
    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click
        Dim sRechenansatzFormel As String = tb_Rechenansatz.Text
        Dim sRechenansatzText As String = tb_Rechenansatz.Text
        Dim sRechenansatzSpezifikation As String = ""
        Dim sRechenansatzFormatiert As String = ""
        If sRechenansatzFormel.StartsWith(" ") Then sRechenansatzFormel = sRechenansatzFormel.TrimStart(" "c)
        If sRechenansatzFormel.Contains(":") Then
            sRechenansatzSpezifikation = sRechenansatzFormel.Substring(0, sRechenansatzFormel.IndexOf(":"))
            sRechenansatzFormatiert = sRechenansatzFormel.Remove(0, sRechenansatzFormel.IndexOf(":") + 1)
            sRechenansatzText = sRechenansatzFormel.Remove(0, sRechenansatzFormel.IndexOf(":") + 1)
        Else
            sRechenansatzFormatiert = sRechenansatzFormel
        End If
        If sRechenansatzFormatiert.StartsWith(" ") Then sRechenansatzFormatiert = sRechenansatzFormatiert.TrimStart(" "c)
        ' The stored formula is rebuilt without the spaces around the colon. The colon is only
        ' added back when a label existed.
        sRechenansatzFormel = sRechenansatzSpezifikation
        If sRechenansatzFormel <> "" Then sRechenansatzFormel = sRechenansatzFormel & ":"
        sRechenansatzFormel = sRechenansatzFormel & sRechenansatzFormatiert
        Dim dErgebnis As Double = 0.0
        Try
            Dim FormulaParser As New MathParser.FormulaParser
            ' The parser is given decimal points, so German decimal commas are turned into dots
            ' first.
            Dim sTemp1 As String = sRechenansatzText.Replace(",", ".")
            If sTemp1.StartsWith(" ") Then sTemp1 = sTemp1.TrimStart(" "c)
            ' A leading "./." negates the whole expression, e.g. "./. 2.5*3" becomes "-(  2.5*3
            ' )".
            If sTemp1.StartsWith("./.") Then
                sTemp1 = sTemp1.Remove(sTemp1.IndexOf("./."), 3)
                sTemp1 = "-( " & sTemp1 & " )"
            End If
            ' Only the part after a further colon reaches the parser.
            If sTemp1.Contains(":") Then
                sTemp1 = sTemp1.Remove(0, sTemp1.IndexOf(":") + 1)
            End If
            ' A result whose text contains "n", such as NaN, is rejected through the catch block
            ' below.
            If FormulaParser.Parse(sTemp1, 1.0).ToString().ToLower().Contains("n") Then
                Throw New Exception("Division durch 0")
            End If
            dErgebnis = CDbl((FormulaParser.Parse(sTemp1, 1.0) * System.Convert.ToDouble(num_Multiplikator.Value)).ToString)
            ' The stored formula gets commas back for its decimals, while "./." is kept intact.
            sRechenansatzFormel = ReplaceDotsInRechenansatz(sRechenansatzFormel)
        Catch ex As Exception
            MessageBox.Show("Der eingegebene Rechenansatz ist nicht korrekt")
            tb_Rechenansatz.Focus()
            tb_Rechenansatz.SelectAll()
            Exit Sub
        End Try
        ' In "Erfassung" mode one new line is inserted for each selected position row.
        If gb_Erfassung.Text = "Erfassung" Then
            Dim rowCollection As C1.Win.C1FlexGrid.RowColCollection = Grid_Positionen.Rows.Selected
            If Not rowCollection Is Nothing AndAlso rowCollection.Count > 0 Then
                For Each iRow As C1.Win.C1FlexGrid.Row In rowCollection
                    Dim sPosKey As String = Grid_Positionen.GetData(iRow.Index, "PosKey").ToString
                    Dim sPosSaKz As String = Grid_Positionen.GetData(iRow.Index, "PosSaKZ").ToString
                    Dim sPosUNr As String = Grid_Positionen.GetData(iRow.Index, "PosUNr").ToString
                    ' Only rows marked "P" with an empty sub-position number get a line; all other
                    ' selected rows are skipped.
                    If sPosSaKz = "P" And sPosUNr = "" Then
                        Dim oPos As cls_Position = Nothing
                        Dim sKey As String = sPosKey
                        Dim sPosSpezifikationKey As String = ""
                        ' When the title combo shows `_xxZusatzpositionen`, the position is loaded
                        ' through `clsFunctions` instead of from the in-memory `oPositionen`.
                        If cb_Titel.SelectedItem <> _xxZusatzpositionen Then
                            oPos = oPositionen.getPositionByKey(sKey)
                            sPosSpezifikationKey = oPos.PosKey
                        Else
                            oPos = clsFunctions.getAuftragPosition(sKey, 4, iHistory)
                            sPosSpezifikationKey = oPos.PosKey
                        End If
                        Dim newiID As Integer = 1
                        ' The line number is queried again for every row, after the previous
                        ' insert. If the sheet's maximum is 7, the first row gets 8 and the next
                        ' row gets 9. Sheet 1 and sub-sheet 0 are fixed here.
                        newiID = clsFunctions.getAuftragAufmassMAXZeilenNr(oAufmass.ID, CInt(oAufmass.PlanStunden), 1, 0, 4, iHistory)
                        Dim oAufmasszeile As cls_ProjektAufmass = New cls_ProjektAufmass
                        oAufmasszeile.ZeileInt = newiID + 1
                        oAufmasszeile.Zeile = oAufmasszeile.ZeileInt.ToString
                        oAufmasszeile.fk_MontAuftragID = oAufmass.ID
                        oAufmasszeile.AufmassKey = clsFunctions.getAuftragAufmassKey(oAufmass.VorgangsNr, CInt(oAufmass.PlanStunden), 1, 0, oAufmasszeile.ZeileInt)
                        oAufmasszeile.ProjektNr = oAufmass.VorgangsNr
                        oAufmasszeile.Nummer = CInt(oAufmass.PlanStunden)
                        oAufmasszeile.Blatt = 1
                        oAufmasszeile.ZwBlatt = 0
                        oAufmasszeile.Formel = ""
                        oAufmasszeile.Menge = System.Convert.ToDouble(num_Multiplikator.Value)
                        oAufmasszeile.RechenAnsatz = sRechenansatzFormel
                        oAufmasszeile.Ergebnis = dErgebnis
                        oAufmasszeile.ErstDatum = Date.Now
                        ' Amount is result times unit price, e.g. 7.5 × 12 = 90.
                        oAufmasszeile.Summe = oAufmasszeile.Ergebnis * CDbl(oPos.PosEP)
                        oAufmasszeile.PosKey = sPosSpezifikationKey
                        oAufmasszeile.HeaderMK = "A"
                        ' The display reads "Titel.PosNr", or just the position number when the
                        ' title is empty.
                        If oPos.PosTitel <> "" Then oAufmasszeile.PosAnzeige = oPos.PosTitel & "."
                        oAufmasszeile.PosAnzeige &= oPos.PosNr
                        oAufmasszeile.Titel = oPos.PosTitel
                        oAufmasszeile.Position = oPos.PosNr
                        oAufmasszeile.UPosition = oPos.PosUNr
                        ' In horizontal layout the explanation is the header cell (row 0) of the
                        ' selected column. In vertical layout it is column 0 of the selected row.
                        ' A selection index of 1 or less leaves it empty.
                        If Not bErläuterungenVertikal Then
                            If Grid_Erlaeuterungen.ColSel > 1 Then
                                oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(0, Grid_Erlaeuterungen.ColSel).ToString
                            Else
                                oAufmasszeile.Erlaeuterung = ""
                            End If
                        ElseIf bErläuterungenVertikal Then
                            If Grid_Erlaeuterungen.RowSel > 1 Then
                                oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(Grid_Erlaeuterungen.RowSel, 0).ToString
                            Else
                                oAufmasszeile.Erlaeuterung = ""
                            End If
                        End If
                        ' Runs on the completed line, before the creator is set and the line is
                        ' inserted.
                        doZusatzinfoGenerator(oAufmasszeile)
                        oAufmasszeile.BearbeiterErst = objSettings.ALVEDORUserID
                        clsFunctions.insertAuftragAufmass(oAufmass.ID, oAufmasszeile, 4, iHistory)
                    End If
                Next
            End If
            ' Redraws once after the loop, even if no selected row qualified.
            AktualisiereAnzeige_Aufmasszeilen(Nothing)
        ElseIf gb_Erfassung.Text = "Bearbeiten" Then
            ' In "Bearbeiten" mode the line ID is read from the selected row of the active tab. If
            ' that read throws, `iLastZeilenIdBearbeitung` is used instead. A tab index other than
            ' 0 or 1 leaves -1.
            Dim iRowID As Integer = -1
            Try
                Select Case TabControl_ZeilenGrids.SelectedIndex
                    Case 0
                        iRowID = Integer.Parse(Grid_Zeilen.GetData(Grid_Zeilen.RowSel, "ID").ToString)
                    Case 1
                        iRowID = Integer.Parse(Grid_ZeilenErl.GetData(Grid_ZeilenErl.RowSel, "ID").ToString)
                End Select
            Catch
                iRowID = iLastZeilenIdBearbeitung
            End Try

            Dim oAufmasszeile As cls_ProjektAufmass = clsFunctions.getAuftragAufmassZeileByID(iRowID, 4, iHistory)
            If Not oAufmasszeile Is Nothing Then
                ' The update only proceeds when the loaded line really carries the requested ID.
                If oAufmasszeile.ID = iRowID Then
                    Dim oPos As cls_Position = Nothing
                    Dim sKey As String = oAufmasszeile.PosKey
                    Dim sPosSpezifikationKey As String = ""
                    If cb_Titel.SelectedItem <> _xxZusatzpositionen Then
                        oPos = oPositionen.getPositionByKey(sKey)
                        sPosSpezifikationKey = oPos.PosKey
                    Else
                        oPos = clsFunctions.getAuftragPosition(sKey, 4, iHistory)
                        sPosSpezifikationKey = oPos.PosKey
                    End If
                    ' Unlike the insert path, the raw text of `tb_Rechenansatz` and the number in
                    ' `tb_Ergebnis` are stored here. The parse above only decides whether the
                    ' update may proceed.
                    oAufmasszeile.Formel = ""
                    oAufmasszeile.Menge = System.Convert.ToDouble(num_Multiplikator.Value)
                    oAufmasszeile.RechenAnsatz = tb_Rechenansatz.Text
                    oAufmasszeile.Ergebnis = Double.Parse(tb_Ergebnis.Text)
                    oAufmasszeile.Summe = oAufmasszeile.Ergebnis * CDbl(oPos.PosEP)
                    If Not bErläuterungenVertikal Then
                        If Grid_Erlaeuterungen.ColSel > 1 Then
                            oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(0, Grid_Erlaeuterungen.ColSel).ToString
                        Else
                            oAufmasszeile.Erlaeuterung = ""
                        End If
                    ElseIf bErläuterungenVertikal Then
                        If Grid_Erlaeuterungen.RowSel > 1 Then
                            oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(Grid_Erlaeuterungen.RowSel, 0).ToString
                        Else
                            oAufmasszeile.Erlaeuterung = ""
                        End If
                    End If
                    doZusatzinfoGenerator(oAufmasszeile)
                    oAufmasszeile.BearbeiterAend = objSettings.ALVEDORUserID
                    oAufmasszeile.AendDatum = Date.Now
                    ' Only a successful update leaves edit mode: the caption is restored, the
                    ' grids and title combo are re-enabled, the hint is cleared and the button is
                    ' disabled. On failure the control stays in "Bearbeiten".
                    If clsFunctions.updateAuftragAufmass(oAufmasszeile.ID, oAufmasszeile, 4, iHistory) Then
                        gb_Erfassung.Text = "Erfassung"
                        cb_Titel.Enabled = True
                        Grid_Positionen.Enabled = True
                        Grid_Zeilen.Enabled = True
                        Grid_ZeilenErl.Enabled = True
                        TabControl_ZeilenGrids.Enabled = True
                        lbl_Hinweis.ForeColor = Color.Black
                        lbl_Hinweis.Text = ""
                        but_Übernahme.Enabled = False
                        ' Rerunning the position selection handler refreshes the dependent display
                        ' for the current selection.
                        Grid_Positionen_SelChange(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts one line per qualifying selected position with its offered quantity as both formula
    ''' text and result. The multiplier is only recorded in `Menge`.
    ''' </summary>
    Private Sub but_ÜbernahmeAngebotsmengen_Click(sender As Object, e As EventArgs) Handles but_ÜbernahmeAngebotsmengen.Click
        ' Allowed only while the formula box is empty and the control is in "Erfassung" mode;
        ' otherwise a warning is shown and nothing is written.
        If tb_Rechenansatz.Text <> "" Then
            MessageBox.Show("Leider nur ohne Eingabe eines Rechenansatzes möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If gb_Erfassung.Text <> "Erfassung" Then
            MessageBox.Show("Leider nur im Erfassungsmodus möglich.", "Nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim rowCollection As C1.Win.C1FlexGrid.RowColCollection = Grid_Positionen.Rows.Selected
        If Not rowCollection Is Nothing AndAlso rowCollection.Count > 0 Then
            For Each iRow As C1.Win.C1FlexGrid.Row In rowCollection
                Dim sPosKey As String = Grid_Positionen.GetData(iRow.Index, "PosKey").ToString
                Dim sPosSaKz As String = Grid_Positionen.GetData(iRow.Index, "PosSaKZ").ToString
                Dim sPosUNr As String = Grid_Positionen.GetData(iRow.Index, "PosUNr").ToString
                ' The same row filter as in `but_Übernahme_Click` applies: "P" rows without a
                ' sub-position number.
                If sPosSaKz = "P" And sPosUNr = "" Then
                    Dim oPos As cls_Position = Nothing
                    Dim sKey As String = sPosKey
                    Dim sPosSpezifikationKey As String = ""
                    If cb_Titel.SelectedItem <> _xxZusatzpositionen Then
                        oPos = oPositionen.getPositionByKey(sKey)
                        sPosSpezifikationKey = oPos.PosKey
                    Else
                        oPos = clsFunctions.getAuftragPosition(sKey, 4, iHistory)
                        sPosSpezifikationKey = oPos.PosKey
                    End If
                    Dim newiID As Integer = 1
                    ' Numbering works as in `but_Übernahme_Click`: max plus one per row, on sheet
                    ' 1, sub-sheet 0.
                    newiID = clsFunctions.getAuftragAufmassMAXZeilenNr(oAufmass.ID, CInt(oAufmass.PlanStunden), 1, 0, 4, iHistory)
                    Dim oAufmasszeile As cls_ProjektAufmass = New cls_ProjektAufmass
                    oAufmasszeile.ZeileInt = newiID + 1
                    oAufmasszeile.Zeile = oAufmasszeile.ZeileInt.ToString
                    oAufmasszeile.fk_MontAuftragID = oAufmass.ID
                    oAufmasszeile.AufmassKey = clsFunctions.getAuftragAufmassKey(oAufmass.VorgangsNr, CInt(oAufmass.PlanStunden), 1, 0, oAufmasszeile.ZeileInt)
                    oAufmasszeile.ProjektNr = oAufmass.VorgangsNr
                    oAufmasszeile.Nummer = CInt(oAufmass.PlanStunden)
                    oAufmasszeile.Blatt = 1
                    oAufmasszeile.ZwBlatt = 0
                    oAufmasszeile.Formel = ""
                    oAufmasszeile.Menge = System.Convert.ToDouble(num_Multiplikator.Value)
                    oAufmasszeile.RechenAnsatz = oPos.PosMenge.ToString
                    ' With a quantity of 40 and a unit price of 3.5, the line gets result 40 and
                    ' amount 140.
                    oAufmasszeile.Ergebnis = CDbl(oPos.PosMenge)
                    oAufmasszeile.ErstDatum = Date.Now
                    oAufmasszeile.Summe = oAufmasszeile.Ergebnis * CDbl(oPos.PosEP)
                    oAufmasszeile.PosKey = sPosSpezifikationKey
                    oAufmasszeile.HeaderMK = "A"
                    If oPos.PosTitel <> "" Then oAufmasszeile.PosAnzeige = oPos.PosTitel & "."
                    oAufmasszeile.PosAnzeige &= oPos.PosNr
                    oAufmasszeile.Titel = oPos.PosTitel
                    oAufmasszeile.Position = oPos.PosNr
                    oAufmasszeile.UPosition = oPos.PosUNr
                    ' The explanation is chosen from `Grid_Erlaeuterungen` by the same layout
                    ' rules as for formula lines.
                    If Not bErläuterungenVertikal Then
                        If Grid_Erlaeuterungen.ColSel > 1 Then
                            oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(0, Grid_Erlaeuterungen.ColSel).ToString
                        Else
                            oAufmasszeile.Erlaeuterung = ""
                        End If
                    ElseIf bErläuterungenVertikal Then
                        If Grid_Erlaeuterungen.RowSel > 1 Then
                            oAufmasszeile.Erlaeuterung = Grid_Erlaeuterungen.GetData(Grid_Erlaeuterungen.RowSel, 0).ToString
                        Else
                            oAufmasszeile.Erlaeuterung = ""
                        End If
                    End If

                    doZusatzinfoGenerator(oAufmasszeile)
                    oAufmasszeile.BearbeiterErst = objSettings.ALVEDORUserID
                    clsFunctions.insertAuftragAufmass(oAufmass.ID, oAufmasszeile, 4, iHistory)
                End If
            Next
        End If
        ' Redraws even when no row was inserted.
        AktualisiereAnzeige_Aufmasszeilen(Nothing)
    End Sub

    ''' <summary>
    ''' Deletes the single line at the cursor row of the active tab. Nothing happens when no row is
    ''' selected.
    ''' </summary>
    Private Sub but_ZeileLöschen_Click(sender As Object, e As EventArgs) Handles but_ZeileLöschen.Click
        Select Case TabControl_ZeilenGrids.SelectedIndex
            Case 0
                If Grid_Zeilen.Rows.Count > 0 Then
                    If Grid_Zeilen.RowSel < 0 Then
                    Else
                        Dim iRowID As Integer = Integer.Parse(Grid_Zeilen.GetData(Grid_Zeilen.RowSel, "ID").ToString)
                        ' The grid is redrawn only when the delete reports success.
                        If clsFunctions.deleteAuftragAufmass(iRowID, 4, iHistory) Then
                            AktualisiereAnzeige_Aufmasszeilen(Nothing)
                        End If
                    End If
                End If

            Case 1
                If Grid_ZeilenErl.Rows.Count > 0 Then
                    If Grid_ZeilenErl.RowSel < 0 Then
                    Else
                        Dim iRowID As Integer = Integer.Parse(Grid_ZeilenErl.GetData(Grid_ZeilenErl.RowSel, "ID").ToString)
                        If clsFunctions.deleteAuftragAufmass(iRowID, 4, iHistory) Then
                            AktualisiereAnzeige_Aufmasszeilen(Nothing)
                        End If
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Copies the selected lines of the active tab into this measurement with the explanation chosen
    ''' in the options dialog. Rows of other measurements and sums (ID -1) are left out.
    ''' </summary>
    Private Sub but_ZeileDuplizieren_Click(sender As Object, e As EventArgs) Handles but_ZeileDuplizieren.Click
        ' Tab 1 holds the explanation-grouped grid; any other tab index uses `Grid_Zeilen`.
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = If(TabControl_ZeilenGrids.SelectedIndex = 1, Grid_ZeilenErl, Grid_Zeilen)
        Dim lZeilenIDs As New List(Of Integer)
        For Each iRow As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
            If grid.GetData(iRow.Index, "ID") IsNot Nothing AndAlso CInt(grid.GetData(iRow.Index, "ID")) >= 0 Then lZeilenIDs.Add(CInt(grid.GetData(iRow.Index, "ID")))
        Next
        ' Without any copyable line the dialog is not opened.
        If lZeilenIDs.Count = 0 Then Exit Sub
        ' The dialog receives the measurement, the current explanation list and the number of
        ' lines to copy.
        Using frm As New frmAufmassZeilenDuplizierOptionen(oAufmass, Me.lErläuterungen, lZeilenIDs.Count)
            frm.ShowDialog()
            ' A new explanation was added to this list and saved by the dialog.
            If frm.bNeueErläuterungHinzugefügt Then InitialisiereAnzeige_Erläuterungen()
            ' Lines are copied only when the dialog reports a confirmed choice.
            If frm.bAuswahlUndUebernahme Then
                For Each iZeileId As Integer In lZeilenIDs
                    Dim oAufmasszeile As cls_ProjektAufmass = clsFunctions.getAuftragAufmassZeileByID(iZeileId, 4, iHistory)
                    ' Each copy keeps its source sheet and sub-sheet and is appended after that
                    ' sheet's current maximum line number. The key is rebuilt from that new
                    ' number.
                    oAufmasszeile.ZeileInt = clsFunctions.getAuftragAufmassMAXZeilenNr(oAufmass.ID, CInt(oAufmass.PlanStunden), oAufmasszeile.Blatt, oAufmasszeile.ZwBlatt, 4, iHistory) + 1
                    oAufmasszeile.Zeile = oAufmasszeile.ZeileInt.ToString
                    oAufmasszeile.AufmassKey = clsFunctions.getAuftragAufmassKey(oAufmass.VorgangsNr, CInt(oAufmass.PlanStunden), oAufmasszeile.Blatt, oAufmasszeile.ZwBlatt, oAufmasszeile.ZeileInt)
                    ' Every copy receives the single explanation chosen in the dialog, replacing
                    ' its own.
                    oAufmasszeile.Erlaeuterung = frm.sAuswahlErläuterung
                    oAufmasszeile.ErstDatum = Date.Now
                    oAufmasszeile.BearbeiterErst = objSettings.ALVEDORUserID
                    clsFunctions.insertAuftragAufmass(oAufmass.ID, oAufmasszeile, 4, iHistory)
                Next
                ' One redraw after all copies are inserted.
                AktualisiereAnzeige_Aufmasszeilen(Nothing)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Turns decimal dots into commas but protects the "./." negation marker by swapping it out
    ''' temporarily. For example "./. 1.5" becomes "@/@ 1.5", then "@/@ 1,5", then "./. 1,5".
    ''' </summary>
    Private Function ReplaceDotsInRechenansatz(rechenansatz As String) As String
        rechenansatz = rechenansatz.Replace("./.", "@/@")
        rechenansatz = rechenansatz.Replace(".", ",")
        rechenansatz = rechenansatz.Replace("@/@", "./.")
        Return rechenansatz
    End Function

End Class
