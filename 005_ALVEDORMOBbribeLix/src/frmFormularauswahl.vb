' A dialog that shows a list of form items in a C1FlexGrid and lets the user pick one, which it
' exposes through SelectedFormular. The constructor stores the list and fills the grid. The
' selection-change and double-click handlers read the ID from the selected row and look up the
' matching item in that same list. Accept closes only when an item is selected, and cancel clears
' the choice, so callers read SelectedFormular after closing and Nothing means no choice. The
' window's layout is restored on load and saved on close under one registry key.
Imports ALVEDOR.MOB.melriTix

Public Class frmFormularauswahl

    Private InitComplete As Boolean = False
    Private myFormulare As List(Of cls_Base64Item)
    Public SelectedFormular As cls_Base64Item

    Public Sub New(ByVal lFormulare As List(Of cls_Base64Item))
        MyBase.New()
        InitializeComponent()

        myFormulare = lFormulare

        AktualisiereGrid()
    End Sub

    Private Sub AktualisiereGrid()
        ' While this is False, SelChange events raised by removing and adding rows are ignored.
        InitComplete = False

        Dim rIndex As Integer
        Dim lRow As C1.Win.C1FlexGrid.Row

        ' Removes rows from the bottom up and stops at row 1, so row 0 stays as the header.
        For rIndex = Grid_Formularauswahl.Rows.Count - 1 To 1 Step -1
            Grid_Formularauswahl.Rows.Remove(rIndex)
        Next

        ' Data rows start at 1 because row 0 is kept, so rIndex always matches the row just added.
        rIndex = 1
        For Each lFormular As cls_Base64Item In Me.myFormulare
            lRow = Grid_Formularauswahl.Rows.Add()
            ' Gives each row about twice the default height; for example, a default of 20 gives
            ' CInt(41.0) = 41.
            lRow.Height = CInt(2.05 * Grid_Formularauswahl.Rows.DefaultSize)
            Grid_Formularauswahl.SetData(rIndex, "Base64ID", lFormular.ID)
            Grid_Formularauswahl.SetData(rIndex, "Bezeichnung", lFormular.ItemBeschreibung)

            rIndex = rIndex + 1
        Next

        InitComplete = True

        If Grid_Formularauswahl.Rows.Count > 1 Then
            Grid_Formularauswahl.RowSel = 1
            ' Calls the handler directly so the first item is chosen as soon as the list is shown.
            Grid_Formularauswahl_SelChange(Nothing, Nothing)
        End If

    End Sub

    Private Sub Grid_Formularauswahl_SelChange(sender As System.Object, e As System.EventArgs) Handles Grid_Formularauswahl.SelChange
        If InitComplete Then
            If Grid_Formularauswahl.RowSel > 0 Then
                Dim lID As Integer = -1
                ' If no item has the parsed ID, the loop finds nothing and SelectedFormular keeps
                ' its old value.
                lID = Integer.Parse(Grid_Formularauswahl.GetData(Grid_Formularauswahl.RowSel, "Base64ID").ToString)

                For Each itm In Me.myFormulare
                    If itm.ID = lID Then
                        SelectedFormular = itm
                        Exit For
                    End If
                Next

            Else
                SelectedFormular = Nothing
            End If

        End If

    End Sub

    Private Sub Grid_Formularauswahl_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid_Formularauswahl.DoubleClick
        ' A double-click always closes the dialog; with no data row selected, the result is
        ' Nothing.
        If Grid_Formularauswahl.RowSel > 0 Then
            Dim lID As Integer = -1
            lID = Integer.Parse(Grid_Formularauswahl.GetData(Grid_Formularauswahl.RowSel, "Base64ID").ToString)
            For Each itm In Me.myFormulare
                If itm.ID = lID Then
                    SelectedFormular = itm
                    Exit For
                End If
            Next
        Else
            SelectedFormular = Nothing
        End If

        Me.Close()
    End Sub

    Private Sub but_Übernehmen_Click(sender As System.Object, e As System.EventArgs) Handles but_Übernehmen.Click
        If Me.SelectedFormular Is Nothing Then
            MessageBox.Show("Bitte wählen Sie ein Formular aus", "Kein Formular ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub

    Private Sub but_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abbrechen.Click
        Me.SelectedFormular = Nothing
        Me.Close()
    End Sub

    Private Sub frmFormularauswahl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Uses the same key as FormToRegistry, so the layout saved on close is restored here.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmFormularauswahl", False)
    End Sub

    Private Sub frmFormularauswahl_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        clsRegistry.FormToRegistry(Me, "bribeLix_frmFormularauswahl", False)
    End Sub
End Class
