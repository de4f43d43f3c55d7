Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Dialog that edits the caller's list of Aufmass explanations (Erläuterungen, e.g. rooms) in
''' place, like frmAufmassZustatzinfosKonfig does for the extra texts. The other grid offers the
''' explanations already used in the project's measurements. sProjNr and iAufmassNr must be set
''' before the refresh methods are called.
''' </summary>
Public Class frmAufmassErläuterungenKonfig
    Inherits Form

    ''' <summary>
    ''' The caller's list, edited in place: entries are added to and removed from this same object.
    ''' If it starts as Nothing, Aufnehmen creates a new list, and the caller can reach that list
    ''' only through this field.
    ''' </summary>
    Public Erläuterungen As List(Of cls_ProjektAufmassErläuterung) = Nothing
    ''' <summary>
    ''' Becomes AufmassNrGueltig of each entry added while "nur für dieses Aufmass" is checked. The
    ''' default -1 equals the value stored for entries valid for all measurements.
    ''' </summary>
    Public iAufmassNr As Integer = -1
    ''' <summary>
    ''' Passed to getProjektAufmassErlaeuterungenDistinct to fill the right-hand grid. It must be
    ''' set before aktualisiereAnzeigeSonstige runs.
    ''' </summary>
    Public sProjNr As String = ""

    Friend Grid_Erlaeuterungen As C1FlexGrid
    Friend Grid_ErlaeuterungenAndere As C1FlexGrid
    Friend tb_Erlaeuterung As TextBox
    Friend rb_AlleAufmasse As RadioButton
    Friend rb_DiesesAufmass As RadioButton
    Friend WithEvents but_Aufnahme As Button
    Friend WithEvents but_Entfernen As Button
    Friend WithEvents but_AufnahmeAlle As Button
    Friend WithEvents but_Schliessen As Button

    Public Sub New()
        Text = "Erläuterungen für das Aufmass"
        Size = New Size(860, 560)
        StartPosition = FormStartPosition.CenterParent
        Grid_Erlaeuterungen = NeuesGrid({"Erläuterung", "Gültig"})
        Grid_Erlaeuterungen.SetBounds(8, 8, 410, 380)
        Grid_ErlaeuterungenAndere = NeuesGrid({"Erläuterung"})
        Grid_ErlaeuterungenAndere.SetBounds(430, 8, 405, 380)
        ' ListBox mode lets several rows be marked at once. but_AufnahmeAlle_Click reads them
        ' through Rows(r).Selected.
        Grid_ErlaeuterungenAndere.SelectionMode = SelectionModeEnum.ListBox
        ' MaxLength 200 is the upper bound named in the empty-input message. Filtering in
        ' but_Aufnahme_Click can only shorten the text.
        tb_Erlaeuterung = New TextBox With {.Location = New Point(8, 400), .Width = 410, .MaxLength = 200}
        rb_AlleAufmasse = New RadioButton With {.Text = "für alle Aufmasse", .Location = New Point(8, 428), .Width = 150, .Checked = True}
        rb_DiesesAufmass = New RadioButton With {.Text = "nur für dieses Aufmass", .Location = New Point(170, 428), .Width = 200}
        but_Aufnahme = New Button With {.Text = "Aufnehmen", .Location = New Point(8, 460), .Width = 120}
        but_Entfernen = New Button With {.Text = "Entfernen", .Location = New Point(140, 460), .Width = 120}
        but_AufnahmeAlle = New Button With {.Text = "Markierte übernehmen", .Location = New Point(430, 400), .Width = 200}
        but_Schliessen = New Button With {.Text = "Schließen", .Location = New Point(715, 480), .Width = 120}
        Controls.AddRange(New Control() {Grid_Erlaeuterungen, Grid_ErlaeuterungenAndere, tb_Erlaeuterung, rb_AlleAufmasse, rb_DiesesAufmass,
                                         but_Aufnahme, but_Entfernen, but_AufnahmeAlle, but_Schliessen})
        ' Enter in the text box triggers Aufnehmen.
        AcceptButton = but_Aufnahme
    End Sub

    ''' <summary>
    ''' Builds a read-only grid with one column per given name. Row 0 holds the captions, so data
    ''' rows start at index 1 in every loop and RowSel check of this form.
    ''' </summary>
    Private Shared Function NeuesGrid(ByVal sSpalten() As String) As C1FlexGrid
        Dim g As New C1FlexGrid With {.AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        g.Cols.Count = sSpalten.Length
        ' No row-header column, so column 0 is the first named column, which Sort(…, 0) sorts by.
        g.Cols.Fixed = 0
        g.Rows.Count = 1
        For i As Integer = 0 To sSpalten.Length - 1
            g.Cols(i).Name = sSpalten(i)
            g.SetData(0, i, sSpalten(i))
        Next
        Return g
    End Function

    Friend Sub aktualisiereAnzeige()
        Grid_Erlaeuterungen.Redraw = False
        ' Dropping to one row keeps the caption row and discards all data rows, so each refresh
        ' rebuilds the grid from the list.
        Grid_Erlaeuterungen.Rows.Count = 1
        If Erläuterungen IsNot Nothing Then
            For Each E In Erläuterungen
                Dim r As Integer = Grid_Erlaeuterungen.Rows.Add().Index
                Grid_Erlaeuterungen.SetData(r, "Erläuterung", E.Erlaeuterung)
                ' A specific entry with AufmassNrGueltig 3 shows "nur Aufmass-Nr. 3".
                Grid_Erlaeuterungen.SetData(r, "Gültig", If(E.AufmassNrSpezifisch, "nur Aufmass-Nr. " & E.AufmassNrGueltig.ToString, "alle Aufmasse"))
            Next
        End If
        ' After sorting, grid order no longer matches list order, so but_Entfernen_Click finds
        ' entries by text, not by row index.
        Grid_Erlaeuterungen.Sort(SortFlags.Ascending, 0)
        Grid_Erlaeuterungen.AutoSizeCols()
        Grid_Erlaeuterungen.Redraw = True
    End Sub

    ''' <summary>Lists the project's explanations in use that are not yet in the list.</summary>
    Friend Sub aktualisiereAnzeigeSonstige()
        Grid_ErlaeuterungenAndere.Redraw = False
        Grid_ErlaeuterungenAndere.Rows.Count = 1
        ' Empty texts and texts already in the list are skipped, so the grid offers only
        ' additions.
        For Each sErl As String In clsFunctions.getProjektAufmassErlaeuterungenDistinct(sProjNr)
            If sErl = "" OrElse existiertBereits(sErl) Then Continue For
            Dim r As Integer = Grid_ErlaeuterungenAndere.Rows.Add().Index
            Grid_ErlaeuterungenAndere.SetData(r, "Erläuterung", sErl)
        Next
        Grid_ErlaeuterungenAndere.Sort(SortFlags.Ascending, 0)
        Grid_ErlaeuterungenAndere.Redraw = True
    End Sub

    ''' <summary>
    ''' Compares upper-cased texts, so "Küche" and "KÜCHE" count as the same. With no list nothing
    ''' exists yet.
    ''' </summary>
    Private Function existiertBereits(ByVal sText As String) As Boolean
        If Erläuterungen Is Nothing Then Return False
        Return Erläuterungen.Exists(Function(x) x.Erlaeuterung.ToUpper = sText.ToUpper)
    End Function

    ''' <summary>
    ''' Appends one entry without a duplicate check; callers check first. Validity comes from the
    ''' radio buttons at the time of the call. The caller refreshes the grids.
    ''' </summary>
    Private Sub Aufnehmen(ByVal sText As String)
        If Erläuterungen Is Nothing Then Erläuterungen = New List(Of cls_ProjektAufmassErläuterung)
        Dim E As New cls_ProjektAufmassErläuterung With {.Erlaeuterung = sText}
        If rb_AlleAufmasse.Checked Then
            E.AufmassNrSpezifisch = False
            E.AufmassNrGueltig = -1
        Else
            E.AufmassNrSpezifisch = True
            E.AufmassNrGueltig = iAufmassNr
        End If
        Erläuterungen.Add(E)
    End Sub

    Private Sub but_Aufnahme_Click(sender As Object, e As EventArgs) Handles but_Aufnahme.Click
        ' The same characters as for the extra-text codes are left out, as they separate values
        ' in the stored and exported data.
        Dim sText As String = tb_Erlaeuterung.Text.Replace("|", "").Replace("'", "").Replace("\", "").Replace("%", "").Replace("*", "").Trim
        ' A text made only of removed characters or spaces becomes empty here and gets the
        ' empty-input message.
        If sText = "" Then
            MessageBox.Show("Sie haben keine Erläuterung eingegeben. Diese darf zwischen 1 und 200 Zeichen lang sein.", "Erläuterung eingeben", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf existiertBereits(sText) Then
            MessageBox.Show("Die eingegebene Erläuterung existiert bereits.", "Keine Doppelt-Nennung", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Aufnehmen(sText)
            ' The box is cleared only on success, so rejected input stays editable.
            tb_Erlaeuterung.Text = ""
            aktualisiereAnzeige()
            ' The right grid is refreshed too, so the newly added text drops out of the offers.
            aktualisiereAnzeigeSonstige()
        End If
        tb_Erlaeuterung.Focus()
    End Sub

    Private Sub but_Entfernen_Click(sender As Object, e As EventArgs) Handles but_Entfernen.Click
        ' RowSel below 1 means no data row is selected.
        If Grid_Erlaeuterungen.RowSel < 1 OrElse Erläuterungen Is Nothing Then Exit Sub
        Dim sText As String = CStr(Grid_Erlaeuterungen.GetData(Grid_Erlaeuterungen.RowSel, "Erläuterung"))
        ' Exact, case-sensitive match, unlike existiertBereits. Every entry with this text is
        ' removed, whatever its validity.
        Erläuterungen.RemoveAll(Function(x) x.Erlaeuterung = sText)
        aktualisiereAnzeige()
        ' A removed text reappears on the right if the project still uses it.
        aktualisiereAnzeigeSonstige()
    End Sub

    Private Sub but_AufnahmeAlle_Click(sender As Object, e As EventArgs) Handles but_AufnahmeAlle.Click
        Dim iAnz As Integer = 0
        ' Starts at 1 to skip the caption row. Each marked row is added with the validity
        ' currently chosen by the radio buttons.
        For r As Integer = 1 To Grid_ErlaeuterungenAndere.Rows.Count - 1
            If Grid_ErlaeuterungenAndere.Rows(r).Selected Then
                Aufnehmen(CStr(Grid_ErlaeuterungenAndere.GetData(r, "Erläuterung")))
                iAnz += 1
            End If
        Next
        ' With nothing marked the list is unchanged, so the refresh is skipped.
        If iAnz = 0 Then
            MessageBox.Show("Sie können eine oder mehrere Erläuterungen markieren - diese werden dann in die zur Verfügung stehenden Erläuterungen aufgenommen.", "Keine Zeilen markiert", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        aktualisiereAnzeige()
        aktualisiereAnzeigeSonstige()
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        ' The list keeps its entries in alphabetical order (cls_ProjektAufmassErläuterung compares
        ' the text, ignoring case).
        If Erläuterungen IsNot Nothing Then Erläuterungen.Sort()
        Close()
    End Sub

End Class
