Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsRegistry

''' <summary>
''' Suche im Leistungsverzeichnis eines Projekts: findet Positionen, deren Texte (und auf Wunsch
''' Artikelnummern) den Suchbegriff enthalten, samt ihrer Titel. Nach "Übernehmen" stehen die
''' markierten Treffer (ohne Markierung alle Treffer) in oUebernahmePositionen.
''' </summary>
Public Class frmProjektLVPositionssuche
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Searches one project's bill of quantities and hands some or all hits to the caller. The
    ''' search button or Enter runs Suche, which stores the hits in oTreffer and refills the grid.
    ''' Übernehmen or a double-click then builds oUebernahmePositionen from oTreffer, limited to the
    ''' marked rows when any are marked. A search must have produced rows before anything can be
    ''' taken over, and the window layout is restored on load and saved on close.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private Param1 As String
    Private oProjekt As cls_Projekt
    ''' <summary>
    ''' Übernahme takes the position objects from here rather than from the grid cells, so they
    ''' arrive complete and in search order.
    ''' </summary>
    Private oTreffer As cls_Positionen = Nothing

    Public bUebernahme As Boolean = False
    Public oUebernahmePositionen As List(Of cls_Position) = Nothing

    Friend tb_Suche As TextBox
    Friend cb_InklArtNr As CheckBox
    Friend WithEvents but_Suche As Button
    Friend WithEvents but_Übernahme As Button
    Friend WithEvents but_Abbrechen As Button
    Friend WithEvents Grid_Treffer As C1FlexGrid
    Friend lbl_Info As Label

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal sParam1 As String, ByVal objProjekt As cls_Projekt)
        MyBase.New()
        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1
        oProjekt = objProjekt

        Text = "Positionssuche im Leistungsverzeichnis " & objProjekt.ProjNr
        Size = New Size(820, 560)
        StartPosition = FormStartPosition.CenterParent
        Dim pnlOben As New Panel With {.Dock = DockStyle.Top, .Height = 40}
        tb_Suche = New TextBox With {.Location = New Point(8, 9), .Width = 360}
        cb_InklArtNr = New CheckBox With {.Location = New Point(380, 9), .Width = 200, .Text = "Artikelnummern einbeziehen"}
        but_Suche = New Button With {.Location = New Point(590, 6), .Width = 110, .Text = "Suchen"}
        pnlOben.Controls.AddRange(New Control() {tb_Suche, cb_InklArtNr, but_Suche})
        Dim pnlUnten As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        lbl_Info = New Label With {.Location = New Point(8, 14), .Width = 450}
        but_Übernahme = New Button With {.Text = "Übernehmen", .Width = 130, .Location = New Point(520, 8), .Anchor = AnchorStyles.Right Or AnchorStyles.Top, .Enabled = False}
        but_Abbrechen = New Button With {.Text = "Abbrechen", .Width = 130, .Location = New Point(660, 8), .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        pnlUnten.Controls.AddRange(New Control() {lbl_Info, but_Übernahme, but_Abbrechen})
        ' ListBox mode lets several hits be marked for Übernahme.
        Grid_Treffer = New C1FlexGrid With {.Dock = DockStyle.Fill, .AllowEditing = False, .SelectionMode = SelectionModeEnum.ListBox}
        Grid_Treffer.Cols.Count = 5
        Grid_Treffer.Cols.Fixed = 0
        Grid_Treffer.Rows.Count = 1
        Dim sSpalten() As String = {"PosKey", "Position", "Kurztext", "Menge", "Einheit"}
        For i As Integer = 0 To sSpalten.Length - 1
            Grid_Treffer.Cols(i).Name = sSpalten(i)
            Grid_Treffer.SetData(0, i, sSpalten(i))
        Next
        ' PosKey stays in the grid, hidden, so marked rows can be matched back to oTreffer.
        Grid_Treffer.Cols("PosKey").Visible = False
        ' The Fill grid is added first so it is docked last and fills the space between the two
        ' panels.
        Controls.Add(Grid_Treffer)
        Controls.Add(pnlOben)
        Controls.Add(pnlUnten)
        ' Enter runs the search and Esc cancels.
        AcceptButton = but_Suche
        CancelButton = but_Abbrechen
    End Sub

    ''' <summary>Vorbelegung der Suchart: True bezieht die Artikelnummern in die Suche ein.</summary>
    Public Sub initSuchart(ByVal bInklArtNr As Boolean)
        cb_InklArtNr.Checked = bInklArtNr
    End Sub

    Private Sub frmProjektLVPositionssuche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The close handler uses the same key; both must match for the saved layout to be found
        ' again.
        FormFromRegistry(Me, "bribeLix_frmProjektLVPositionssuche2", True)
    End Sub

    Private Sub frmProjektLVPositionssuche_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FormToRegistry(Me, "bribeLix_frmProjektLVPositionssuche2", True)
    End Sub

    ''' <summary>Sucht und zeigt die Treffer; gibt deren Anzahl zurück.</summary>
    Friend Function Suche(ByVal sSuchString As String) As Integer
        ' Each search replaces the previous result, and the grid drops back to its header row
        ' before being refilled.
        oTreffer = clsFunctions.getProjektPositionenSucheMitTitel(oProjekt.ProjNr, sSuchString, cb_InklArtNr.Checked)
        Grid_Treffer.Redraw = False
        Grid_Treffer.Rows.Count = 1
        Dim iAnz As Integer = 0
        If oTreffer IsNot Nothing Then
            For Each p As cls_Position In oTreffer.oPositionen
                Dim r As Integer = Grid_Treffer.Rows.Add().Index
                Grid_Treffer.SetData(r, "PosKey", p.PosKey)
                Grid_Treffer.SetData(r, "Position", If(p.PosTitel <> "", p.PosTitel & ".", "") & p.PosNr & If(p.PosUNr <> "", "." & p.PosUNr, ""))
                Grid_Treffer.SetData(r, "Kurztext", p.PosText1)
                Grid_Treffer.SetData(r, "Menge", p.PosMenge)
                Grid_Treffer.SetData(r, "Einheit", p.PosEinh)
                ' Title rows (PosSaKZ T) are listed but not counted; e.g. 2 titles and 5 positions
                ' give 7 rows, the text "5 Positionen gefunden" and a return of 5.
                If p.PosSaKZ <> "T" Then iAnz += 1
            Next
        End If
        Grid_Treffer.AutoSizeCols()
        Grid_Treffer.Redraw = True
        lbl_Info.Text = iAnz.ToString & " Positionen gefunden"
        ' Enabled whenever any row exists, even if every row is a title.
        but_Übernahme.Enabled = Grid_Treffer.Rows.Count > 1
        Return iAnz
    End Function

    Private Sub but_Suche_Click(sender As Object, e As EventArgs) Handles but_Suche.Click
        ' A blank or whitespace-only term is rejected without searching; otherwise the trimmed
        ' term is used.
        If tb_Suche.Text.Trim = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein.", "Suchbegriff fehlt", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Suche(tb_Suche.Text.Trim)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click, Grid_Treffer.DoubleClick
        ' Without a search result there is nothing to take over.
        If oTreffer Is Nothing OrElse Grid_Treffer.Rows.Count < 2 Then Exit Sub
        Dim lMarkiert As New List(Of String)
        For r As Integer = 1 To Grid_Treffer.Rows.Count - 1
            If Grid_Treffer.Rows(r).Selected Then lMarkiert.Add(CStr(Grid_Treffer.GetData(r, "PosKey")))
        Next
        oUebernahmePositionen = New List(Of cls_Position)
        For Each p As cls_Position In oTreffer.oPositionen
            ' With no row marked, every hit is taken, titles included; otherwise only marked hits
            ' are taken, in search order rather than the order they were marked.
            If lMarkiert.Count = 0 OrElse lMarkiert.Contains(p.PosKey) Then oUebernahmePositionen.Add(p)
        Next
        ' True only when at least one position was taken.
        bUebernahme = oUebernahmePositionen.Count > 0
        Close()
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        bUebernahme = False
        Close()
    End Sub

End Class
