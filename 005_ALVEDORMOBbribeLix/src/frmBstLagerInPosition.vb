Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Materialübernahme aus dem Baustellenlager (Bestandslager) des Projekts: zeigt die lokal geladenen
''' Buchungen des Projekts (clsFunctions.getProjektBstLagerBelegBuchungen), der Monteur hakt die
''' entnommene Ware an und ändert ggf. die Menge; "Übernehmen" gibt die gewählten Buchungen mit dem
''' Positionstitel über BstLagerBuchungAuswahlRückgabe an die Auftragsbearbeitung.
''' </summary>
Public Class frmBstLagerInPosition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised only from the Übernehmen button, with the chosen bookings (each quantity taken from
    ''' the grid) and the title given to the constructor.
    ''' </summary>
    Public Event BstLagerBuchungAuswahlRückgabe(ByVal sender As Object, ByVal e() As de.velvoro.mob.MobBstLagerBelegBuchung, ByVal sTitel As String)

    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' The loaded bookings, kept so a checked row can be matched back to its object through the
    ''' hidden ID column.
    ''' </summary>
    Private myBuchungen As List(Of cls_ProjektBstLagerBelegBuchung)
    Private sMyTitel As String

    Friend WithEvents Grid_Buchungen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Hinweis As Label

    ''' <summary>
    ''' The grid is filled at once from local data, so oMyMontageauftrag must not be Nothing; its
    ''' VorgangsNr selects the bookings.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal oMyMontageauftrag As cls_Auftrag, ByVal sTitel As String)
        MyBase.New()
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        myAuftrag = oMyMontageauftrag
        sMyTitel = sTitel

        Text = "Material aus Baustellenlager - Projekt " & myAuftrag.VorgangsNr
        AktualisiereGrid()
    End Sub

    Private Sub InitializeComponent()
        Grid_Buchungen = New C1.Win.C1FlexGrid.C1FlexGrid()
        but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        lbl_Hinweis = New Label()

        lbl_Hinweis.SetBounds(8, 8, 680, 20)
        lbl_Hinweis.Text = "Entnommene Ware anhaken, Menge prüfen und übernehmen:"

        Grid_Buchungen.SetBounds(8, 32, 680, 330)
        Grid_Buchungen.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Grid_Buchungen.Cols.Count = 8
        ' ohne feste Spalte: "Auswahl" ist die erste Spalte und muss anklickbar sein
        Grid_Buchungen.Cols.Fixed = 0
        Grid_Buchungen.Rows.Count = 1
        Dim sSpalten() As String = {"Auswahl", "ID", "BelegNr", "Datum", "ArtNr", "Kurztext", "Menge", "Einheit"}
        For i As Integer = 0 To sSpalten.Length - 1
            Grid_Buchungen.Cols(i).Name = sSpalten(i)
            Grid_Buchungen.SetData(0, i, sSpalten(i))
        Next
        Grid_Buchungen.Cols("Auswahl").DataType = GetType(Boolean)
        Grid_Buchungen.Cols("Menge").DataType = GetType(Double)
        Grid_Buchungen.Cols("ID").Visible = False
        Grid_Buchungen.Cols("Kurztext").Width = 240

        but_Übernehmen.SetBounds(478, 370, 100, 36)
        but_Übernehmen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        but_Übernehmen.Text = "Übernehmen"
        but_Abbrechen.SetBounds(588, 370, 100, 36)
        but_Abbrechen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        but_Abbrechen.Text = "Abbrechen"

        ClientSize = New Size(696, 414)
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {lbl_Hinweis, Grid_Buchungen, but_Übernehmen, but_Abbrechen})
    End Sub

    Private Sub AktualisiereGrid()
        ' Setting the count to 1 keeps only the header row and drops rows from any earlier load.
        Grid_Buchungen.Rows.Count = 1
        myBuchungen = clsFunctions.getProjektBstLagerBelegBuchungen(myAuftrag.VorgangsNr)
        ' A Nothing result is treated as an empty list, so the loop and the Count check below
        ' still work.
        If myBuchungen Is Nothing Then myBuchungen = New List(Of cls_ProjektBstLagerBelegBuchung)

        For Each oBuchung As cls_ProjektBstLagerBelegBuchung In myBuchungen
            Dim r As C1.Win.C1FlexGrid.Row = Grid_Buchungen.Rows.Add()
            Grid_Buchungen.SetData(r.Index, "Auswahl", False)
            Grid_Buchungen.SetData(r.Index, "ID", oBuchung.ID)
            Grid_Buchungen.SetData(r.Index, "BelegNr", oBuchung.BelegNr)
            Grid_Buchungen.SetData(r.Index, "Datum", oBuchung.DatumErfasst.ToString("dd.MM.yyyy"))
            Grid_Buchungen.SetData(r.Index, "ArtNr", oBuchung.ArtNr)
            Grid_Buchungen.SetData(r.Index, "Kurztext", oBuchung.Kurztext1 & " " & oBuchung.Kurztext2)
            Grid_Buchungen.SetData(r.Index, "Menge", oBuchung.Menge)
            Grid_Buchungen.SetData(r.Index, "Einheit", oBuchung.MengenEinh)
        Next

        ' With no bookings, the instruction text is replaced by a note naming the project.
        If myBuchungen.Count = 0 Then lbl_Hinweis.Text = "Für das Projekt " & myAuftrag.VorgangsNr & " sind keine Baustellenlager-Buchungen geladen."
    End Sub

    ''' <summary>
    ''' Edits are cancelled in every column except Auswahl and Menge, so the displayed booking data
    ''' stays read-only.
    ''' </summary>
    Private Sub Grid_Buchungen_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_Buchungen.BeforeEdit
        ' nur Auswahl und Menge sind änderbar
        If e.Col <> Grid_Buchungen.Cols("Auswahl").Index And e.Col <> Grid_Buchungen.Cols("Menge").Index Then e.Cancel = True
    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        Dim lAuswahl As New List(Of de.velvoro.mob.MobBstLagerBelegBuchung)

        ' Row 0 is the header, so data rows start at 1.
        For r As Integer = 1 To Grid_Buchungen.Rows.Count - 1
            If CBool(Grid_Buchungen.GetData(r, "Auswahl")) Then
                Dim iID As Integer = CInt(Grid_Buchungen.GetData(r, "ID"))
                ' Find returns the first booking with this ID. A row whose ID is not found is
                ' skipped.
                Dim oBuchung As cls_ProjektBstLagerBelegBuchung = myBuchungen.Find(Function(b) b.ID = iID)
                If oBuchung IsNot Nothing Then
                    Dim oMob As de.velvoro.mob.MobBstLagerBelegBuchung = clsFunctions.CastMOBBstLagerBelegBuchung(oBuchung)
                    ' The edited grid quantity replaces the booked one, e.g. a booking of 5 edited
                    ' to 3 is returned with 3.
                    oMob.Menge = CDbl(Grid_Buchungen.GetData(r, "Menge"))
                    ' A checked row with quantity 0 is dropped. Negative quantities are kept.
                    If oMob.Menge <> 0 Then lAuswahl.Add(oMob)
                End If
            End If
        Next

        ' If nothing valid was chosen, the form stays open and no event is raised.
        If lAuswahl.Count = 0 Then
            MessageBox.Show("Bitte haken Sie mindestens eine Buchung mit einer Menge an.", "Keine Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The event is raised before Close, so the receiver gets the selection while the form is
        ' still open.
        RaiseEvent BstLagerBuchungAuswahlRückgabe(Me, lAuswahl.ToArray, sMyTitel)
        Close()
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Close()
    End Sub

End Class
