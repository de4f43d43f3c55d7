' Maintains a list of supplementary info entries, each an identifier, a text and a validity that
' covers either all measurements or only measurement number iAufmassNr. The public fields
' Zusatzinfos, iAufmassNr and sProjNr hold the state. The upper grid shows the list itself. The
' lower grid shows the project's other texts that the list does not yet contain. Entries are added
' from the text boxes or copied from rows selected in the lower grid, and removed via the upper
' grid's selected row. Each change rebuilds the upper grid first and then the lower one, because
' the lower grid is filtered against the list.
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

Public Class frmAufmassZustatzinfosKonfig
    ''' <summary>
    ''' Stays Nothing until the first entry is added; both add handlers create it on demand, and the
    ''' other members test for Nothing.
    ''' </summary>
    Public Zusatzinfos As List(Of cls_ProjektAufmassZusatzinfo) = Nothing
    ''' <summary>
    ''' Stored as AufmassNrGueltig when the "only this measurement" option is chosen; entries valid
    ''' for all measurements get -1 instead.
    ''' </summary>
    Public iAufmassNr As Integer = -1
    Public sProjNr As String = ""

    Friend Sub aktualisiereAnzeige()
        Grid_Zusatzinfos.Redraw = False
        clsFunctions.ClearGrid(Grid_Zusatzinfos)
        If Zusatzinfos IsNot Nothing Then
            ' Data is written to row i while Rows.Add appends, so this assumes ClearGrid leaves
            ' only row 0; the first entry then lands in row 1.
            Dim i As Integer = 1

            For Each ZI In Zusatzinfos
                Dim row As Row = Grid_Zusatzinfos.Rows.Add()
                ' Rows are made 1.7 times the default height, e.g. 34 pixels for a default of 20.
                row.Height = CInt(1.7 * Grid_Zusatzinfos.Rows.DefaultSize)

                Grid_Zusatzinfos.SetData(i, "Kennung", ZI.ZusatzinfoNummer, False)
                Grid_Zusatzinfos.SetData(i, "Zusatzinfo", ZI.Zusatzinfo, False)
                If Not ZI.AufmassNrSpezifisch Then
                    Grid_Zusatzinfos.SetData(i, "Gültig", "alle Aufmasse", False)
                Else
                    Grid_Zusatzinfos.SetData(i, "Gültig", "nur Aufmass-Nr. " & ZI.AufmassNrGueltig.ToString, False)
                End If
                i += 1
            Next
        End If
        ' Sorts by columns 0 through 1, that is by identifier and then by text, since column 0
        ' holds the identifier.
        Grid_Zusatzinfos.Sort(SortFlags.Ascending, 0, 1)
        Grid_Zusatzinfos.Redraw = True
    End Sub

    Friend Sub aktualisiereAnzeigeSonstige()
        ' sProjNr selects which project's texts are loaded.
        Dim zusatztexte As List(Of cls_ProjektAufmassZusatzinfo) = clsFunctions.getProjektAufmassZusatztexteDistinct(sProjNr)
        Grid_ZusatzinfosAndere.Redraw = False
        clsFunctions.ClearGrid(Grid_ZusatzinfosAndere)

        If zusatztexte IsNot Nothing Then
            Dim i As Integer = 1

            For Each ZI In zusatztexte
                ' Texts with an identifier are hidden when that identifier is already in the list,
                ' ignoring case, so an existing "a1" hides "A1". Texts without an identifier are
                ' matched on their text instead.
                If ZI.ZusatzinfoNummer <> "" Then
                    If Not existiertBereits(ZI.ZusatzinfoNummer) Then
                        Dim row As Row = Grid_ZusatzinfosAndere.Rows.Add()
                        row.Height = CInt(1.7 * Grid_ZusatzinfosAndere.Rows.DefaultSize)

                        Grid_ZusatzinfosAndere.SetData(i, "Kennung", ZI.ZusatzinfoNummer, False)
                        Grid_ZusatzinfosAndere.SetData(i, "Zusatzinfo", ZI.Zusatzinfo, False)
                        i += 1
                    End If
                Else
                    If Not existiertBereitsText(ZI.Zusatzinfo) Then
                        Dim row As Row = Grid_ZusatzinfosAndere.Rows.Add()
                        row.Height = CInt(1.7 * Grid_ZusatzinfosAndere.Rows.DefaultSize)

                        Grid_ZusatzinfosAndere.SetData(i, "Kennung", ZI.ZusatzinfoNummer, False)
                        Grid_ZusatzinfosAndere.SetData(i, "Zusatzinfo", ZI.Zusatzinfo, False)
                        i += 1
                    End If
                End If
            Next
        End If
        Grid_ZusatzinfosAndere.Sort(SortFlags.Ascending, 0, 1)
        Grid_ZusatzinfosAndere.Redraw = True
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        If Zusatzinfos IsNot Nothing Then
            Dim sortiertesDic As New SortedDictionary(Of String, cls_ProjektAufmassZusatzinfo)
            For Each ZI In Zusatzinfos
                ' SortedDictionary.Add throws if two entries share an identifier, so the list must
                ' hold unique identifiers here.
                sortiertesDic.Add(ZI.ZusatzinfoNummer, ZI)
            Next
            ' Clearing and refilling keeps the same list instance, so any holder of the reference
            ' sees the identifier-sorted order.
            Zusatzinfos.Clear()
            For Each ZI As cls_ProjektAufmassZusatzinfo In sortiertesDic.Values
                Zusatzinfos.Add(ZI)
            Next
        End If
        Me.Close()
    End Sub

    Private Sub but_Aufnahme_Click(sender As Object, e As EventArgs) Handles but_Aufnahme.Click
        ' Removes the characters : | ' \ % * and writes the result back to the box, e.g. "A:1*"
        ' becomes "A1". An input made only of these characters then fails the empty check.
        tb_Kennung.Text = tb_Kennung.Text.Replace(":", "").Replace("|", "").Replace("'", "").Replace("\", "").Replace("%", "").Replace("*", "")

        If tb_Kennung.Text = "" Then
            MessageBox.Show("Sie haben keine Kennung für die Zusatzinfo eingegeben. Diese muss eingegeben werden und darf nur zwischen 1 und 10 Zeichen lang sein.", "Kennung eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf tb_Zusatzinfo.Text = "" Then
            MessageBox.Show("Sie haben keine Zusatzinfo. Diese muss eingegeben werden und darf nur zwischen 1 und 200 Zeichen lang sein.", "Text eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf existiertBereits(tb_Kennung.Text) Then
            MessageBox.Show("Die eingegebene Kennung existiert bereits.", "Keine Doppelt-Nennung", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            If Zusatzinfos Is Nothing Then Zusatzinfos = New List(Of cls_ProjektAufmassZusatzinfo)
            Dim zusatzinfo As New cls_ProjektAufmassZusatzinfo
            zusatzinfo.ZusatzinfoNummer = tb_Kennung.Text
            zusatzinfo.Zusatzinfo = tb_Zusatzinfo.Text
            If rb_AlleAufmasse.Checked Then
                zusatzinfo.AufmassNrSpezifisch = False
                zusatzinfo.AufmassNrGueltig = -1
            Else
                zusatzinfo.AufmassNrSpezifisch = True
                zusatzinfo.AufmassNrGueltig = iAufmassNr
            End If
            Zusatzinfos.Add(zusatzinfo)
            ' The upper grid is rebuilt before the lower one; the new entry then also disappears
            ' from the lower grid.
            aktualisiereAnzeige()
            aktualisiereAnzeigeSonstige()
        End If
    End Sub

    Private Sub but_Entfernen_Click(sender As Object, e As EventArgs) Handles but_Entfernen.Click
        ' A RowSel of 0 is the header row and a negative value means nothing is selected; both
        ' cases do nothing.
        If Grid_Zusatzinfos.RowSel > 0 Then
            ' Removal is keyed by the identifier in column 0, not by row position, because the
            ' grid is sorted and its rows don't follow the list order.
            Dim sNummer As String = Grid_Zusatzinfos.GetData(Grid_Zusatzinfos.RowSel, 0).ToString

            If Zusatzinfos IsNot Nothing Then
                For Each ZI In Zusatzinfos
                    If ZI.ZusatzinfoNummer = sNummer Then
                        Zusatzinfos.Remove(ZI)
                        ' Leaving the loop right after Remove is required; continuing a For Each
                        ' over a modified list throws. Only the first match is removed.
                        Exit For
                    End If
                Next
                aktualisiereAnzeige()
                aktualisiereAnzeigeSonstige()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both the duplicate check when adding and the filter for the lower grid.
    ''' </summary>
    Private Function existiertBereits(sNeueNr As String) As Boolean
        Dim exists As Boolean = False
        If Zusatzinfos IsNot Nothing Then
            For Each ZI In Zusatzinfos
                If ZI.ZusatzinfoNummer.ToUpper = sNeueNr.ToUpper Then
                    exists = True
                    Exit For
                End If
            Next
        End If
        Return exists
    End Function

    ''' <summary>
    ''' Used only for lower-grid texts that have no identifier, matching on the whole text while
    ''' ignoring case.
    ''' </summary>
    Private Function existiertBereitsText(sNeuerText As String) As Boolean
        Dim exists As Boolean = False
        If Zusatzinfos IsNot Nothing Then
            For Each ZI In Zusatzinfos
                If ZI.Zusatzinfo.ToUpper = sNeuerText.ToUpper Then
                    exists = True
                    Exit For
                End If
            Next
        End If
        Return exists
    End Function

    Private Sub tb_Kennung_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Kennung.KeyDown
        ' Enter moves on to the text box once an identifier is present; otherwise it keeps the
        ' focus on the identifier box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            If tb_Kennung.Text = "" Then
                tb_Kennung.SelectAll()
                tb_Kennung.Focus()
            Else
                tb_Zusatzinfo.SelectAll()
                tb_Zusatzinfo.Focus()
            End If
        End If
    End Sub

    Private Sub tb_Zusatzinfo_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Zusatzinfo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter Then
            ' Reuses the add handler, which ignores its arguments. Focus returns to the identifier
            ' box even if validation rejected the entry.
            but_Aufnahme_Click(Nothing, Nothing)
            tb_Kennung.SelectAll()
            tb_Kennung.Focus()
        End If
    End Sub

    Private Sub but_AufnahmeAlle_Click(sender As Object, e As EventArgs) Handles but_AufnahmeAlle.Click
        ' A negative RowSel means no row is selected in the lower grid.
        If Grid_ZusatzinfosAndere.RowSel < 0 Then
            MessageBox.Show("Sie können eine oder mehrere Zusatztexte markieren - diese werden dann in die zur Verfügung stehenden Zusatztexte aufgenommen.",
                            "Keine Zeilen markiert",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)
        Else
            Dim leereNr As Boolean = False
            ' Every selected row is taken over, so several texts can be added at once. The
            ' validity comes from the current radio button choice.
            For i As Integer = 0 To Grid_ZusatzinfosAndere.Rows.Count - 1
                If Grid_ZusatzinfosAndere.Rows(i).Selected Then
                    Dim sNr As String = Grid_ZusatzinfosAndere.GetData(i, "Kennung").ToString
                    Dim sText As String = Grid_ZusatzinfosAndere.GetData(i, "Zusatzinfo").ToString
                    ' Rows without an identifier can't become entries, because the list is keyed
                    ' by identifier; they are only flagged.
                    If sNr <> "" Then
                        If Zusatzinfos Is Nothing Then Zusatzinfos = New List(Of cls_ProjektAufmassZusatzinfo)
                        Dim zusatzinfo As New cls_ProjektAufmassZusatzinfo
                        zusatzinfo.ZusatzinfoNummer = sNr
                        zusatzinfo.Zusatzinfo = sText
                        If rb_AlleAufmasse.Checked Then
                            zusatzinfo.AufmassNrSpezifisch = False
                            zusatzinfo.AufmassNrGueltig = -1
                        Else
                            zusatzinfo.AufmassNrSpezifisch = True
                            zusatzinfo.AufmassNrGueltig = iAufmassNr
                        End If
                        Zusatzinfos.Add(zusatzinfo)
                    Else
                        leereNr = True
                    End If
                End If
            Next
            ' A single notice is shown after the loop, however many rows had no identifier.
            If leereNr Then
                MessageBox.Show("Ihre Auswahl enthielt Zusatztexte ohne Nummern - diese können derzeit nicht übernommen werden. Die Zeilen mit gefüllten Nummern wurden übertragen.", "Leere Nummer enthalten", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            aktualisiereAnzeige()
            aktualisiereAnzeigeSonstige()
        End If
    End Sub
End Class
