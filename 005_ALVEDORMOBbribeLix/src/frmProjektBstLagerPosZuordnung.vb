Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Zuordnungsassistent: eine Baustellenlager-Buchung wird einer LV-Position zugewiesen. Die
''' automatische Analyse schlägt Positionen vor (gleiche Artikelnummer, sonst gemeinsame Wörter im
''' Kurztext); wahlweise nur eine Teilmenge (num_Menge) und/oder weitere Buchungen desselben Artikels
''' (Mehrfachzuweisung). Nach "Zuordnen" sind bPosSelected und PosSelected gesetzt.
''' </summary>
Public Class frmProjektBstLagerPosZuordnung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Lets the user assign a construction-site stock booking to an LV position. The constructor
    ''' leaves both grids with only their header rows, so SetLabels and DoAnalyseAutomatic must be
    ''' called before the form is shown. SetLabels shows the booking and lists other unassigned
    ''' bookings of the same article. DoAnalyseAutomatic scores the positions and lists them.
    ''' Zuordnen uses the selected row's hidden PosKey to find the position, maps the selected rows
    ''' of Grid_Weitere back to bookings in lBuchungen, and closes the form.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oBuchung As cls_ProjektBstLagerBuchungUndBeleg
    Private oProjekt As cls_Projekt
    Private lBuchungen As List(Of cls_ProjektBstLagerBuchungUndBeleg)
    Private oPositionen As cls_Positionen

    ''' <summary>
    ''' Stays False unless Zuordnen finds the chosen position; Abbrechen and Esc leave it False.
    ''' </summary>
    Public bPosSelected As Boolean = False
    Public PosSelected As cls_Position = Nothing
    ''' <summary>
    ''' Stays Nothing until Zuordnen resolves a position; after that it is a list that is empty
    ''' unless the multiple-assignment option was checked and rows were selected.
    ''' </summary>
    Public oBuchungenWeitereSelected As List(Of cls_ProjektBstLagerBuchungUndBeleg) = Nothing

    Friend lbl_Buchung As Label
    Friend Grid_Vorschläge As C1FlexGrid
    Friend WithEvents cb_OptionTeilmenge As CheckBox
    Friend num_Menge As NumericUpDown
    Friend WithEvents cb_OptionMehrfachzuweisung As CheckBox
    Friend Grid_Weitere As C1FlexGrid
    Friend WithEvents but_Zuordnen As Button
    Friend WithEvents but_Abbrechen As Button

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal objBuchung As cls_ProjektBstLagerBuchungUndBeleg,
                   ByVal objProjekt As cls_Projekt, ByVal objBuchungen As List(Of cls_ProjektBstLagerBuchungUndBeleg), ByVal objPositionen As cls_Positionen)
        MyBase.New()
        objSettings = myObjSettings
        objConnector = myObjConnector
        oBuchung = objBuchung
        oProjekt = objProjekt
        lBuchungen = objBuchungen
        oPositionen = objPositionen

        Text = "Buchung einer LV-Position zuordnen"
        Size = New Size(900, 640)
        StartPosition = FormStartPosition.CenterParent
        lbl_Buchung = New Label With {.Dock = DockStyle.Top, .Height = 56}
        ' SetData and GetData look columns up by these names, so renaming one here breaks each
        ' access by that name.
        Grid_Vorschläge = NeuesGrid({"PosKey", "Treffer", "Position", "Kurztext", "Menge", "Einheit", "ArtNr"})
        Grid_Vorschläge.Dock = DockStyle.Fill
        Dim pnlOptionen As New Panel With {.Dock = DockStyle.Bottom, .Height = 190}
        cb_OptionTeilmenge = New CheckBox With {.Text = "Nur Teilmenge zuweisen:", .Location = New Point(8, 8), .Width = 190}
        ' Starts disabled and only cb_OptionTeilmenge enables it; SetLabels replaces the maximum
        ' with the booking's quantity.
        num_Menge = New NumericUpDown With {.Location = New Point(200, 6), .Width = 110, .DecimalPlaces = 3, .Maximum = 1000000000, .Enabled = False}
        cb_OptionMehrfachzuweisung = New CheckBox With {.Text = "Weitere Buchungen desselben Artikels mit zuweisen", .Location = New Point(340, 8), .Width = 380}
        Grid_Weitere = NeuesGrid({"ID", "Datum", "BelegNr", "Menge", "Einheit", "Kurztext"})
        Grid_Weitere.SetBounds(8, 36, 870, 100)
        ' ListBox mode lets several rows be marked at once; Zuordnen walks every row and takes
        ' each marked one.
        Grid_Weitere.SelectionMode = SelectionModeEnum.ListBox
        Grid_Weitere.Enabled = False
        but_Zuordnen = New Button With {.Text = "Zuordnen", .Width = 130, .Location = New Point(600, 148)}
        but_Abbrechen = New Button With {.Text = "Abbrechen", .Width = 130, .Location = New Point(740, 148)}
        pnlOptionen.Controls.AddRange(New Control() {cb_OptionTeilmenge, num_Menge, cb_OptionMehrfachzuweisung, Grid_Weitere, but_Zuordnen, but_Abbrechen})
        ' The Fill grid is added first so it is docked last and only takes the space left between
        ' the top label and the bottom panel.
        Controls.Add(Grid_Vorschläge)
        Controls.Add(lbl_Buchung)
        Controls.Add(pnlOptionen)
        CancelButton = but_Abbrechen
    End Sub

    ''' <summary>
    ''' Builds a read-only grid whose row 0 is the header with the column names and which has no
    ''' fixed columns; data rows start at 1, which is why callers loop from row 1 and treat RowSel
    ''' below 1 as no choice.
    ''' </summary>
    Private Shared Function NeuesGrid(ByVal sSpalten() As String) As C1FlexGrid
        Dim g As New C1FlexGrid With {.AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        g.Cols.Count = sSpalten.Length
        g.Cols.Fixed = 0
        g.Rows.Count = 1
        For i As Integer = 0 To sSpalten.Length - 1
            g.Cols(i).Name = sSpalten(i)
            g.SetData(0, i, sSpalten(i))
        Next
        If g.Cols.Contains("PosKey") Then g.Cols("PosKey").Visible = False
        Return g
    End Function

    ''' <summary>Zeigt die Daten der Buchung und bietet die weiteren Buchungen desselben Artikels an.</summary>
    Public Sub SetLabels()
        Dim b As cls_ProjektBstLagerBelegBuchung = oBuchung.oBuchung
        lbl_Buchung.Text = "Beleg " & b.BelegNr & If(oBuchung.oBeleg IsNot Nothing, " (" & oBuchung.oBeleg.BelegBez & ")", "") & "   Artikel " & b.Katalog & " " & b.ArtNr & vbNewLine &
                           b.Kurztext1 & "   Menge: " & b.Menge.ToString("#,##0.###") & " " & b.MengenEinh &
                           If(b.PosKey <> "", vbNewLine & "bisher zugeordnet: " & b.Titel & "." & b.PosNr, "")
        ' Quantities can be negative, so the absolute value is used, with 0.001 as the floor; e.g.
        ' Menge -2.5 gives a maximum and preset of 2.5, and Menge 0 gives 0.001.
        num_Menge.Maximum = CDec(Math.Max(Math.Abs(b.Menge), 0.001))
        num_Menge.Value = num_Menge.Maximum

        ' Dropping back to the header row keeps repeated calls from piling up rows.
        Grid_Weitere.Rows.Count = 1
        If lBuchungen IsNot Nothing Then
            For Each w As cls_ProjektBstLagerBuchungUndBeleg In lBuchungen
                Dim wb As cls_ProjektBstLagerBelegBuchung = w.oBuchung
                ' Only other bookings with the same catalogue and article number that have no
                ' position yet qualify; a booking without an article number never does.
                If wb.ID = b.ID OrElse wb.ArtNr = "" OrElse wb.ArtNr <> b.ArtNr OrElse wb.Katalog <> b.Katalog OrElse wb.PosKey <> "" Then Continue For
                Dim r As Integer = Grid_Weitere.Rows.Add().Index
                Grid_Weitere.SetData(r, "ID", wb.ID)
                ' A date not after 1 Jan 2002 counts as unset and leaves the cell empty.
                If wb.DatumErfasst > New Date(2002, 1, 1) Then Grid_Weitere.SetData(r, "Datum", wb.DatumErfasst.ToString("dd.MM.yyyy"))
                Grid_Weitere.SetData(r, "BelegNr", wb.BelegNr)
                Grid_Weitere.SetData(r, "Menge", wb.Menge)
                Grid_Weitere.SetData(r, "Einheit", wb.MengenEinh)
                Grid_Weitere.SetData(r, "Kurztext", wb.Kurztext1)
            Next
        End If
        ' With no qualifying booking the multiple-assignment option cannot be switched on.
        cb_OptionMehrfachzuweisung.Enabled = Grid_Weitere.Rows.Count > 1
    End Sub

    ''' <summary>
    ''' Uppercases the text, splits it at spaces and punctuation and keeps each distinct word of
    ''' three or more characters; e.g. "Rohr DN 100, verzinkt" gives ROHR, 100 and VERZINKT, while
    ''' DN is dropped.
    ''' </summary>
    Private Shared Function Wörter(ByVal s As String) As HashSet(Of String)
        Dim h As New HashSet(Of String)
        For Each w As String In s.ToUpper.Split(New Char() {" "c, ","c, "."c, "/"c, "-"c, "("c, ")"c, ";"c, ":"c}, StringSplitOptions.RemoveEmptyEntries)
            If w.Length >= 3 Then h.Add(w)
        Next
        Return h
    End Function

    ''' <summary>
    ''' Bewertet alle aufmessbaren Positionen: gleiche Artikelnummer 100 Punkte, dazu 10 je gemeinsames
    ''' Wort im Kurztext; zeigt die Positionen mit Punkten zuerst und markiert den besten Vorschlag.
    ''' Gibt die Zahl der Vorschläge mit Punkten zurück.
    ''' </summary>
    Public Function DoAnalyseAutomatic() As Integer
        Dim b As cls_ProjektBstLagerBelegBuchung = oBuchung.oBuchung
        Dim hBuchung As HashSet(Of String) = Wörter(b.Kurztext1 & " " & b.Kurztext2)
        Dim lBewertet As New List(Of KeyValuePair(Of Integer, cls_Position))
        For Each p As cls_Position In oPositionen.oPositionen
            ' Positions marked T, B or Z are neither scored nor listed.
            If p.PosSaKZ = "T" OrElse p.PosSaKZ = "B" OrElse p.PosSaKZ = "Z" Then Continue For
            Dim iPunkte As Integer = 0
            ' PosArtNr holds catalogue and article number joined without a separator; e.g. Katalog
            ' "K" and ArtNr "123" match "K123" for 100 points, and two shared words raise that to
            ' 120.
            If b.ArtNr <> "" AndAlso p.PosArtNr = b.Katalog & b.ArtNr Then iPunkte += 100
            Dim hPos As HashSet(Of String) = Wörter(p.PosText1 & " " & p.PosText2)
            ' After the intersection hPos holds only the shared words, and each one counts once
            ' however often it occurs.
            hPos.IntersectWith(hBuchung)
            iPunkte += 10 * hPos.Count
            lBewertet.Add(New KeyValuePair(Of Integer, cls_Position)(iPunkte, p))
        Next
        ' OrderByDescending is stable, so positions with equal points keep their LV order, and
        ' positions with zero points are still listed below the rest.
        lBewertet = lBewertet.OrderByDescending(Function(kv) kv.Key).ToList
        Grid_Vorschläge.Redraw = False
        Grid_Vorschläge.Rows.Count = 1
        Dim iMitPunkten As Integer = 0
        For Each kv In lBewertet
            Dim p As cls_Position = kv.Value
            Dim r As Integer = Grid_Vorschläge.Rows.Add().Index
            Grid_Vorschläge.SetData(r, "PosKey", p.PosKey)
            Grid_Vorschläge.SetData(r, "Treffer", kv.Key)
            Grid_Vorschläge.SetData(r, "Position", If(p.PosTitel <> "", p.PosTitel & ".", "") & p.PosNr & If(p.PosUNr <> "", "." & p.PosUNr, ""))
            Grid_Vorschläge.SetData(r, "Kurztext", p.PosText1)
            Grid_Vorschläge.SetData(r, "Menge", p.PosMenge)
            Grid_Vorschläge.SetData(r, "Einheit", p.PosEinh)
            Grid_Vorschläge.SetData(r, "ArtNr", p.PosArtNr)
            If kv.Key > 0 Then iMitPunkten += 1
        Next
        Grid_Vorschläge.AutoSizeCols()
        Grid_Vorschläge.Redraw = True
        ' Row 1 holds the top score and is preselected even when it scored zero.
        If Grid_Vorschläge.Rows.Count > 1 Then Grid_Vorschläge.Select(1, 0)
        Return iMitPunkten
    End Function

    Private Sub cb_OptionTeilmenge_CheckedChanged(sender As Object, e As EventArgs) Handles cb_OptionTeilmenge.CheckedChanged
        num_Menge.Enabled = cb_OptionTeilmenge.Checked
    End Sub

    Private Sub cb_OptionMehrfachzuweisung_CheckedChanged(sender As Object, e As EventArgs) Handles cb_OptionMehrfachzuweisung.CheckedChanged
        Grid_Weitere.Enabled = cb_OptionMehrfachzuweisung.Checked
    End Sub

    Private Sub but_Zuordnen_Click(sender As Object, e As EventArgs) Handles but_Zuordnen.Click
        ' RowSel below 1 means the header or no row is selected.
        If Grid_Vorschläge.RowSel < 1 Then
            MessageBox.Show("Bitte wählen Sie die Position aus, der die Buchung zugeordnet werden soll.", "Keine Position", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        PosSelected = oPositionen.getPositionByKey(CStr(Grid_Vorschläge.GetData(Grid_Vorschläge.RowSel, "PosKey")))
        ' If the key no longer resolves, the form stays open and bPosSelected is unchanged.
        If PosSelected Is Nothing Then Exit Sub
        ' A fresh list on each click, so selections from an earlier attempt don't carry over.
        oBuchungenWeitereSelected = New List(Of cls_ProjektBstLagerBuchungUndBeleg)
        If cb_OptionMehrfachzuweisung.Checked Then
            For r As Integer = 1 To Grid_Weitere.Rows.Count - 1
                If Not Grid_Weitere.Rows(r).Selected Then Continue For
                Dim iID As Integer = CInt(Grid_Weitere.GetData(r, "ID"))
                ' Rows map back by booking ID; lBuchungen is set here because Grid_Weitere only
                ' gets rows when it is not Nothing.
                Dim w As cls_ProjektBstLagerBuchungUndBeleg = lBuchungen.Find(Function(x) x.oBuchung.ID = iID)
                If w IsNot Nothing Then oBuchungenWeitereSelected.Add(w)
            Next
        End If
        ' Set last, so True always comes with a resolved PosSelected.
        bPosSelected = True
        Close()
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        bPosSelected = False
        Close()
    End Sub

End Class
