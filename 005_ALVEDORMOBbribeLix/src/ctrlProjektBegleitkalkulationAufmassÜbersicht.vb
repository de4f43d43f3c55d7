Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid

''' <summary>
''' Projektstand, Reiter Aufmasse: je LV-Position die Angebotsmenge und die aufgemessenen Mengen -
''' im Hauptsystem gebucht (Projekt-DB), übertragen (History-Datei) und in Bearbeitung (Aufmass-Datei
''' des Geräts) - mit Rest und Erfüllungsgrad.
''' </summary>
Friend Class ctrlProjektBegleitkalkulationAufmassÜbersicht
    Inherits UserControl

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oProjekt As cls_Projekt = Nothing
    Private oProjektAustauschinfo As cls_ProjektAustauschinfo = Nothing

    Friend WithEvents grid_Positionen As C1FlexGrid
    Friend lbl_RechtFehlt As Label

    ''' <summary>
    ''' PosKey is the hidden key column; the visible Aufmass column is Gebucht plus Übertragen plus
    ''' Bearbeitung, and Rest is Angebot minus that total.
    ''' </summary>
    Private Shared ReadOnly Spalten As String() = {"PosKey", "Position", "Kurztext", "Einheit", "Angebot", "Gebucht", "Übertragen", "Bearbeitung", "Aufmass", "Rest", "Prozent"}

    Public Sub New()
        grid_Positionen = New C1FlexGrid With {.Dock = DockStyle.Fill, .AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        grid_Positionen.Cols.Count = Spalten.Length
        grid_Positionen.Cols.Fixed = 0
        grid_Positionen.Rows.Count = 1
        For i As Integer = 0 To Spalten.Length - 1
            grid_Positionen.Cols(i).Name = Spalten(i)
            grid_Positionen.SetData(0, i, Spalten(i))
        Next
        grid_Positionen.Cols("PosKey").Visible = False
        ' Grid and label both fill the control; aktualisiereAufmassÜbersicht hides the grid and
        ' shows this label when the user lacks the statistics right.
        lbl_RechtFehlt = New Label With {.Dock = DockStyle.Fill, .Visible = False, .TextAlign = ContentAlignment.MiddleCenter,
                                         .Text = "Ihnen fehlt das Recht, die Aufmass-Statistik des Projekts anzuzeigen."}
        Controls.Add(grid_Positionen)
        Controls.Add(lbl_RechtFehlt)
    End Sub

    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' InitConnector and InitProjekt must both run before aktualisiereAufmassÜbersicht, which reads
    ''' objSettings and oProjekt.ProjNr without a Nothing check.
    ''' </summary>
    Public Sub InitProjekt(ByVal objProjekt As cls_Projekt, ByVal objProjektAustauschinfo As cls_ProjektAustauschinfo)
        oProjekt = objProjekt
        oProjektAustauschinfo = objProjektAustauschinfo
    End Sub

    Public Sub DisposeItems()
        ' Only the rows are cleared; the project stays set, so a later refresh reloads the same
        ' project.
        grid_Positionen.Rows.Count = 1
    End Sub

    ''' <summary>
    ''' Summiert die Ergebnisse der Aufmasszeilen je PosKey; Zeilen eines Aufmasses, dessen Nummer in
    ''' lOhneNummern steht (bereits gebucht), zählen nicht doppelt.
    ''' </summary>
    Private Shared Function Summen(ByVal lZeilen As List(Of cls_ProjektAufmass), Optional ByVal lOhneNummern As List(Of Integer) = Nothing) As Dictionary(Of String, Decimal)
        ' A Nothing list yields an empty dictionary, so callers can look up keys without a
        ' separate check.
        Dim d As New Dictionary(Of String, Decimal)
        If lZeilen Is Nothing Then Return d
        For Each z As cls_ProjektAufmass In lZeilen
            If z.HeaderMK <> "A" Then Continue For
            ' Exclusion matches on Nummer, so every line of an excluded Aufmass is dropped,
            ' whatever its position.
            If lOhneNummern IsNot Nothing AndAlso lOhneNummern.Contains(z.Nummer) Then Continue For
            If Not d.ContainsKey(z.PosKey) Then d.Add(z.PosKey, 0)
            ' Example: lines (P1, 2.5), (P1, 1.5), (P2, 3) give P1 = 4.0 and P2 = 3; the first
            ' line of a key seeds it with 0 in the line above.
            d(z.PosKey) += CDec(z.Ergebnis)
        Next
        Return d
    End Function

    Friend Sub aktualisiereAufmassÜbersicht()
        ' A right level below 1 stops before any data is loaded, leaving the grid hidden behind
        ' the label.
        If objSettings.GetRight(clsSettings.BenutzerRecht.enuProjektaufmassStatistik) < 1 Then
            lbl_RechtFehlt.Visible = True
            grid_Positionen.Visible = False
            Exit Sub
        End If

        Dim oPositionen As cls_Positionen = clsFunctions.getProjektPositionen(oProjekt.ProjNr, 0)
        Dim lPosKeys As New List(Of String)
        For Each p As cls_Position In oPositionen.oPositionen
            ' All PosKeys are collected, including positions later skipped for their PosSaKZ, and
            ' serve as the filter for the three queries below.
            lPosKeys.Add(p.PosKey)
        Next

        ' Gebucht: Aufmasse aus dem Hauptsystem in der Projekt-DB; übertragen und in Bearbeitung:
        ' die Aufmasszeilen der Geräte-Dateien (History und aktuell) zu diesen Positionen.
        Dim lGebuchteNummern As New List(Of Integer)
        ' The numbers of the Aufmasse booked in the project database; transferred lines carrying
        ' one of these numbers are already counted under Gebucht.
        For Each k As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
            lGebuchteNummern.Add(k.Nummer)
        Next
        Dim dGebucht As Dictionary(Of String, Decimal) = Summen(clsFunctions.getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPosKeys))
        ' The two device queries differ only in their last argument (1 here, 0 below), and only
        ' this one excludes the booked numbers.
        Dim dÜbertragen As Dictionary(Of String, Decimal) = Summen(clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKeys, 4, 1), lGebuchteNummern)
        Dim dBearbeitung As Dictionary(Of String, Decimal) = Summen(clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKeys, 4, 0))

        grid_Positionen.Redraw = False
        grid_Positionen.Rows.Count = 1
        grid_Positionen.Font = New Font(grid_Positionen.Font.FontFamily, objSettings.GridUebFontSize)
        For Each p As cls_Position In oPositionen.oPositionen
            ' Nur aufmessbare Positionen (Kennzeichen "P")
            If p.PosSaKZ <> "P" Then Continue For
            ' Positions with no measured lines get 0 in each column.
            Dim dG As Decimal = If(dGebucht.ContainsKey(p.PosKey), dGebucht(p.PosKey), 0D)
            Dim dU As Decimal = If(dÜbertragen.ContainsKey(p.PosKey), dÜbertragen(p.PosKey), 0D)
            Dim dB As Decimal = If(dBearbeitung.ContainsKey(p.PosKey), dBearbeitung(p.PosKey), 0D)
            Dim dSumme As Decimal = dG + dU + dB
            Dim r As Integer = grid_Positionen.Rows.Add().Index
            grid_Positionen.SetData(r, "PosKey", p.PosKey)
            ' Titel "01", Nr "0010" and UNr "2" give "01.0010.2"; an empty Titel or UNr drops its
            ' part and its dot.
            grid_Positionen.SetData(r, "Position", If(p.PosTitel <> "", p.PosTitel & ".", "") & p.PosNr & If(p.PosUNr <> "", "." & p.PosUNr, ""))
            grid_Positionen.SetData(r, "Kurztext", p.PosText1)
            grid_Positionen.SetData(r, "Einheit", p.PosEinh)
            grid_Positionen.SetData(r, "Angebot", p.PosMenge)
            grid_Positionen.SetData(r, "Gebucht", dG)
            grid_Positionen.SetData(r, "Übertragen", dU)
            grid_Positionen.SetData(r, "Bearbeitung", dB)
            grid_Positionen.SetData(r, "Aufmass", dSumme)
            ' Rest turns negative when more was measured than offered: Angebot 10 and a total of
            ' 12 give -2.
            grid_Positionen.SetData(r, "Rest", CDec(p.PosMenge) - dSumme)
            ' Prozent stays empty when PosMenge is 0, avoiding division by zero; 7.5 of 10 gives
            ' 75.0, and Math.Round on Decimal rounds halves to even.
            If p.PosMenge <> 0 Then grid_Positionen.SetData(r, "Prozent", Math.Round(dSumme / CDec(p.PosMenge) * 100, 1))
        Next
        grid_Positionen.AutoSizeCols()
        grid_Positionen.Redraw = True
    End Sub

End Class
