Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Auftragshistorie einer Adresse: die früheren Einsätze an diesem Ort aus der lokalen
''' Montage-Adresstabelle (clsFunctions.getAdressMontJournHistoryAuftraege), ohne den gerade
''' bearbeiteten Auftrag; die Auswahl einer Zeile zeigt die ausgeführten Arbeiten und den Status.
''' </summary>
Public Class frmAuftragsHistorie
    Inherits System.Windows.Forms.Form

    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    ''' <summary>
    ''' Grid row r shows myHistorie(r - 1): row 0 holds the captions, and rows are added in list
    ''' order. ZeigeDetails relies on this offset.
    ''' </summary>
    Private myHistorie As List(Of cls_Auftrag)

    Friend WithEvents Grid_Historie As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tb_Details As TextBox
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal sAdrNrGes As String, ByVal iVorgangsArt As Integer, ByVal sVorgangsNr As String, ByVal sMontageauftragsnummer As String)
        MyBase.New()
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        Text = "Auftragshistorie Adresse " & sAdrNrGes & If(sVorgangsNr <> "", " (Vorgang " & sVorgangsNr & ")", "")

        ' A Nothing result is replaced by an empty list, so the loop and Count below work.
        myHistorie = clsFunctions.getAdressMontJournHistoryAuftraege(sAdrNrGes, sMontageauftragsnummer)
        If myHistorie Is Nothing Then myHistorie = New List(Of cls_Auftrag)

        For Each oAuftrag As cls_Auftrag In myHistorie
            Dim r As C1.Win.C1FlexGrid.Row = Grid_Historie.Rows.Add()
            Grid_Historie.SetData(r.Index, "Termin", oAuftrag.Termin.ToString("dd.MM.yyyy HH:mm"))
            Grid_Historie.SetData(r.Index, "Auftrag", oAuftrag.Montageauftragsnummer)
            Grid_Historie.SetData(r.Index, "Monteur", oAuftrag.Hauptmonteur)
            Grid_Historie.SetData(r.Index, "Betreff", oAuftrag.Betreff)
        Next
        ' The first row is selected and its details are filled directly, without waiting for
        ' SelChange.
        If myHistorie.Count > 0 Then
            Grid_Historie.RowSel = 1
            ZeigeDetails(1)
        End If
    End Sub

    Private Sub InitializeComponent()
        Grid_Historie = New C1.Win.C1FlexGrid.C1FlexGrid()
        tb_Details = New TextBox()
        but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()

        Grid_Historie.SetBounds(8, 8, 680, 220)
        Grid_Historie.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Grid_Historie.AllowEditing = False
        Grid_Historie.Cols.Count = 4
        Grid_Historie.Rows.Count = 1
        Dim sSpalten() As String = {"Termin", "Auftrag", "Monteur", "Betreff"}
        For i As Integer = 0 To sSpalten.Length - 1
            Grid_Historie.Cols(i).Name = sSpalten(i)
            Grid_Historie.SetData(0, i, sSpalten(i))
        Next
        Grid_Historie.Cols("Betreff").Width = 300

        tb_Details.SetBounds(8, 236, 680, 130)
        tb_Details.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tb_Details.Multiline = True
        tb_Details.ReadOnly = True
        tb_Details.ScrollBars = ScrollBars.Vertical

        but_Schliessen.SetBounds(588, 374, 100, 36)
        but_Schliessen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        but_Schliessen.Text = "Schliessen"

        ClientSize = New Size(696, 418)
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {Grid_Historie, tb_Details, but_Schliessen})
    End Sub

    ''' <summary>
    ''' Any row outside 1..Count, such as the caption row 0, clears the text.
    ''' </summary>
    Private Sub ZeigeDetails(ByVal iRow As Integer)
        If iRow < 1 Or iRow > myHistorie.Count Then
            tb_Details.Text = ""
            Exit Sub
        End If
        ' Converts the grid row to the list index.
        Dim oAuftrag As cls_Auftrag = myHistorie(iRow - 1)
        tb_Details.Text = "Auftrag " & oAuftrag.Montageauftragsnummer & " vom " & oAuftrag.Termin.ToString("dd.MM.yyyy") & vbCrLf &
            "Status: " & oAuftrag.MOBStatus.ToString & If(oAuftrag.AuftrErledigt, " (Arbeit erledigt)", "") & vbCrLf &
            "Ausgeführte Arbeiten:" & vbCrLf & oAuftrag.AuftrAusgefArb
    End Sub

    Private Sub Grid_Historie_SelChange(sender As Object, e As EventArgs) Handles Grid_Historie.SelChange
        ' Each selection change shows the details of the newly selected row.
        ZeigeDetails(Grid_Historie.RowSel)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Close()
    End Sub

End Class
