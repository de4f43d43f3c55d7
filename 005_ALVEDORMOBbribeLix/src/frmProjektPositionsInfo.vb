Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Informationen zu einer LV-Position: Nummer, Texte, Langtext, Menge und Einheit (Preise nur mit
''' PROLV_EPGP) und ihre Aufmasszeilen - im Hauptsystem gebucht, übertragen und in Bearbeitung. Ist
''' ein Erläuterungsfilter gesetzt, zeigt die Tabelle nur Zeilen dieser Erläuterung (im
''' Fragmentmodus: Erläuterungen, die mit dem Text beginnen).
''' </summary>
Public Class frmProjektPositionsInfo
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Shows one LV position with its text and the measurement lines recorded against it, and sums
    ''' their results. The constructor stores the position and the filter settings, builds the
    ''' layout and calls AktualisiereAnzeige, so the form is filled as soon as it is created.
    ''' AktualisiereAnzeige gathers lines from three sources and passes each one through ZeileGilt.
    ''' Each shown line is labelled with its source, and the sum covers only the lines that pass.
    ''' </summary>
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oProjekt As cls_Projekt
    Private oPositionen As cls_Positionen
    Private oPosition As cls_Position
    ''' <summary>
    ''' When False the other two filter fields are ignored.
    ''' </summary>
    Private bFilterGesetzt As Boolean
    Private sFilter As String
    ''' <summary>
    ''' True turns the exact match in ZeileGilt into a case-insensitive prefix test.
    ''' </summary>
    Private bFilterFragment As Boolean

    Friend lbl_Position As Label
    Friend RTF_Text As RichTextBox
    Friend Grid_Aufmass As C1FlexGrid
    Friend lbl_Summe As Label
    Friend WithEvents but_Schliessen As Button

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal sParam1 As String,
                   ByVal objProjekt As cls_Projekt, ByVal objPositionen As cls_Positionen, ByVal objPosition As cls_Position,
                   ByVal bErlFilterGesetzt As Boolean, ByVal sErlFilter As String, ByVal bErlFilterFragment As Boolean)
        MyBase.New()
        objSettings = myObjSettings
        objConnector = myObjConnector
        oProjekt = objProjekt
        oPositionen = objPositionen
        oPosition = objPosition
        bFilterGesetzt = bErlFilterGesetzt
        sFilter = sErlFilter
        bFilterFragment = bErlFilterFragment

        Size = New Size(820, 620)
        StartPosition = FormStartPosition.CenterParent
        lbl_Position = New Label With {.Dock = DockStyle.Top, .Height = 48, .Font = New Font(Font.FontFamily, 11, FontStyle.Bold)}
        RTF_Text = New RichTextBox With {.Dock = DockStyle.Top, .Height = 200, .ReadOnly = True}
        Grid_Aufmass = New C1FlexGrid With {.Dock = DockStyle.Fill, .AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        Dim sSpalten() As String = {"Herkunft", "AufmassNr", "Blatt", "Zeile", "Erläuterung", "Rechenansatz", "Ergebnis"}
        Grid_Aufmass.Cols.Count = sSpalten.Length
        Grid_Aufmass.Cols.Fixed = 0
        Grid_Aufmass.Rows.Count = 1
        For i As Integer = 0 To sSpalten.Length - 1
            Grid_Aufmass.Cols(i).Name = sSpalten(i)
            Grid_Aufmass.SetData(0, i, sSpalten(i))
        Next
        Dim pnlUnten As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        lbl_Summe = New Label With {.Location = New Point(8, 14), .Width = 600}
        but_Schliessen = New Button With {.Text = "Schließen", .Width = 130, .Location = New Point(660, 8), .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        pnlUnten.Controls.AddRange(New Control() {lbl_Summe, but_Schliessen})
        ' The Fill grid is added first so it is docked last and takes the space left by the label,
        ' the text box and the bottom panel.
        Controls.Add(Grid_Aufmass)
        Controls.Add(RTF_Text)
        Controls.Add(lbl_Position)
        Controls.Add(pnlUnten)
        CancelButton = but_Schliessen

        ' Runs inside the constructor, so all stored fields must be assigned before this call.
        AktualisiereAnzeige()
    End Sub

    ''' <summary>
    ''' A line counts only if HeaderMK is A and it belongs to this position; with a filter set, its
    ''' Erläuterung must equal the filter case-sensitively or, in fragment mode, start with it
    ''' ignoring case, e.g. "Wand" matches "WANDFLÄCHE Süd" only then.
    ''' </summary>
    Private Function ZeileGilt(ByVal z As cls_ProjektAufmass) As Boolean
        If z.HeaderMK <> "A" OrElse z.PosKey <> oPosition.PosKey Then Return False
        If Not bFilterGesetzt Then Return True
        If bFilterFragment Then Return z.Erlaeuterung.ToUpper.StartsWith(sFilter.ToUpper)
        Return z.Erlaeuterung = sFilter
    End Function

    ''' <summary>Füllt Kopf, Text und Aufmasszeilen; gibt die Summe der gezeigten Ergebnisse zurück.</summary>
    Friend Function AktualisiereAnzeige() As Decimal
        ' Builds e.g. "01.0010.1" from title, number and sub-number, or just "0010" when title and
        ' sub-number are empty.
        Dim sNr As String = If(oPosition.PosTitel <> "", oPosition.PosTitel & ".", "") & oPosition.PosNr & If(oPosition.PosUNr <> "", "." & oPosition.PosUNr, "")
        Text = "Position " & sNr & " - Projekt " & oProjekt.ProjNr
        lbl_Position.Text = sNr & "   " & oPosition.PosText1 & vbNewLine & "Menge: " & oPosition.PosMenge.ToString("#,##0.###") & " " & oPosition.PosEinh
        If objSettings.PROLV_EPGP <> 0 Then lbl_Position.Text &= "   EP: " & oPosition.PosEP.ToString("#,##0.00") & "   GP: " & oPosition.PosGP.ToString("#,##0.00")
        Dim sLang As String = oPosition.PosLText
        ' Long text starting with an RTF header is loaded as RTF; anything else is shown as plain
        ' text after both short texts, with a blank line before the long text when it is not
        ' empty.
        If sLang.StartsWith("{\rtf") Then
            RTF_Text.Rtf = sLang
        Else
            RTF_Text.Text = oPosition.PosText1 & vbNewLine & oPosition.PosText2 & If(sLang <> "", vbNewLine & vbNewLine & sLang, "")
        End If

        Dim lKeys As New List(Of String) From {oPosition.PosKey}
        Dim lGebucht As New List(Of Integer)
        ' Numbers of all measurements already booked for the project, used below to drop their
        ' transferred copies.
        For Each k As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
            lGebucht.Add(k.Nummer)
        Next
        Dim lQuellen As New List(Of KeyValuePair(Of String, List(Of cls_ProjektAufmass)))
        lQuellen.Add(New KeyValuePair(Of String, List(Of cls_ProjektAufmass))("gebucht", clsFunctions.getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lKeys)))
        ' Transferred lines whose measurement number is already booked are left out, so one line
        ' is not shown and summed twice under two sources.
        lQuellen.Add(New KeyValuePair(Of String, List(Of cls_ProjektAufmass))("übertragen", clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lKeys, 4, 1).FindAll(Function(z) Not lGebucht.Contains(z.Nummer))))
        lQuellen.Add(New KeyValuePair(Of String, List(Of cls_ProjektAufmass))("in Bearbeitung", clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lKeys, 4, 0)))

        Dim dSumme As Decimal = 0
        Grid_Aufmass.Redraw = False
        Grid_Aufmass.Rows.Count = 1
        ' Lines appear grouped by source in list order: booked, transferred, in progress.
        For Each q In lQuellen
            For Each z As cls_ProjektAufmass In q.Value
                If Not ZeileGilt(z) Then Continue For
                Dim r As Integer = Grid_Aufmass.Rows.Add().Index
                Grid_Aufmass.SetData(r, "Herkunft", q.Key)
                Grid_Aufmass.SetData(r, "AufmassNr", z.Nummer)
                Grid_Aufmass.SetData(r, "Blatt", z.Blatt)
                Grid_Aufmass.SetData(r, "Zeile", z.Zeile)
                Grid_Aufmass.SetData(r, "Erläuterung", z.Erlaeuterung)
                Grid_Aufmass.SetData(r, "Rechenansatz", z.RechenAnsatz)
                Grid_Aufmass.SetData(r, "Ergebnis", z.Ergebnis)
                ' Only lines that passed ZeileGilt add to the sum.
                dSumme += CDec(z.Ergebnis)
            Next
        Next
        Grid_Aufmass.AutoSizeCols()
        Grid_Aufmass.Redraw = True
        ' An active filter is named next to the sum so it isn't read as the position's full total.
        lbl_Summe.Text = "Aufgemessen: " & dSumme.ToString("#,##0.###") & " " & oPosition.PosEinh & If(bFilterGesetzt, "  (Filter: " & sFilter & ")", "")
        Return dSumme
    End Function

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Close()
    End Sub

End Class
