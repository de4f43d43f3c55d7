''' <summary>
''' Shows recently used projects, parsed from the string passed to the constructor, in a grid and
''' lets the user take one or choose online instead. On load the window layout is restored under a
''' fixed key and the grid is filled; on closing the layout is written back under the same key. The
''' accept button, a double-click or Enter on a data row store that row's ProjektNr in
''' sUebernahmeProjektNr, set bUebernommen to True and close the form. The online button closes with
''' bUebernommen False, so callers read both public fields after the form closes.
''' </summary>
Friend Class frmZeitmeldungLetzteProjekte
    Private _sUebergabeString As String = ""
    Public bUebernommen As Boolean = False
    Public sUebernahmeProjektNr As String = ""
    ''' <summary>
    ''' Keeps the selection handler from enabling the accept button while akt_Grid_Projekte is still
    ''' filling the grid.
    ''' </summary>
    Private GridComplete = False

    Public Sub New(sUebergabe As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _sUebergabeString = sUebergabe

    End Sub

    Private Sub frmZeitmeldungLetzteProjekte_Load(sender As Object, e As EventArgs) Handles MyClass.Load
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmZeitmeldungLetzteProjekte", False)
        akt_Grid_Projekte()
        ' Data rows start at 1, because the fill loop writes from row 1, so a count above 1 means
        ' at least one project was passed in.
        If Grid_Projekte.Rows.Count > 1 Then
            but_Übernehmen.Focus()
        Else
            but_Online.Focus()
        End If
    End Sub

    Private Sub frmZeitmeldungLetzteProjekte_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyClass.FormClosing
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmZeitmeldungLetzteProjekte", False)
    End Sub

    Private Sub frmZeitmeldungLetzteProjekte_KeyDown(sender As Object, e As KeyEventArgs) Handles MyClass.KeyDown
        If e.KeyCode = Keys.Down Then
            Grid_Projekte.Focus()
        End If
    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        ' Row 0 is not a data row, so the click does nothing until a project row is selected.
        If Grid_Projekte.RowSel > 0 Then
            sUebernahmeProjektNr = Grid_Projekte.GetData(Grid_Projekte.RowSel, "ProjektNr").ToString
            bUebernommen = True
            Me.Close()
        End If
    End Sub

    Private Sub but_Online_Click(sender As Object, e As EventArgs) Handles but_Online.Click
        bUebernommen = False
        Me.Close()
    End Sub

    Private Sub Grid_Projekte_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Projekte.AfterSelChange
        If GridComplete = True Then
            If Grid_Projekte.RowSel > 0 Then
                but_Übernehmen.Enabled = True
            End If
        End If
    End Sub

    Private Sub Grid_Projekte_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Projekte.DoubleClick
        If Grid_Projekte.RowSel > 0 Then
            'Zeile übernehmen
            but_Übernehmen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Grid_Projekte_KeyDown(sender As Object, e As KeyEventArgs) Handles Grid_Projekte.KeyDown
        ' Marking the key as handled stops the grid from processing Enter itself before the form
        ' closes.
        If ((e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter)) And Grid_Projekte.RowSel > 0 Then
            e.Handled = True

            'Zeile übernehmen
            but_Übernehmen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub akt_Grid_Projekte()
        GridComplete = False
        Grid_Projekte.Redraw = False
        'Neubefüllung
        bnMOBBasis.clsFunctions.ClearGrid(Grid_Projekte)


        Dim arrString() As String
        ' Entries are separated by '#' and empty entries are dropped; each entry holds
        ' ProjektNr|Bezeichnung|Kunde, so "P1|Bau|Meier#P2" gives two rows, the second with only
        ' ProjektNr filled.
        arrString = _sUebergabeString.Split(New Char() {"#"c}, StringSplitOptions.RemoveEmptyEntries)

        ' Tracks the index of the row just added, which assumes only row 0 remains after clearing.
        Dim iZähler As Integer = 1
        For Each sEintrag As String In arrString
            Dim mRow As C1.Win.C1FlexGrid.Row
            mRow = Grid_Projekte.Rows.Add
            mRow.Height = 1.4 * Grid_Projekte.Rows.DefaultSize

            Dim arrEintrag() As String
            arrEintrag = sEintrag.Split("|")

            If arrEintrag.Length > 0 Then
                Grid_Projekte.SetData(iZähler, "ProjektNr", arrEintrag(0))
                If arrEintrag.Length > 1 Then
                    Grid_Projekte.SetData(iZähler, "Bezeichnung", arrEintrag(1))
                End If
                If arrEintrag.Length > 2 Then
                    Grid_Projekte.SetData(iZähler, "Kunde", arrEintrag(2))
                End If
            End If

            iZähler += 1
        Next

        'Übernahme der Zeile des ersten Datensatzes
        Grid_Projekte.Redraw = True
        GridComplete = True
        If Grid_Projekte.Rows.Count > 1 Then
            ' Preselects the first project so that Enter or the accept button can take it at once.
            Grid_Projekte.Select(1, 0)
        End If
        ' Calling the handler directly updates the accept button even when Select raised no
        ' selection change, for example because row 1 was already selected.
        Grid_Projekte_AfterSelChange(Nothing, Nothing)


    End Sub

End Class
