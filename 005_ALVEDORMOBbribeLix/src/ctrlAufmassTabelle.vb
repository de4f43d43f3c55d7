Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix

''' <summary>
''' Tabellenansicht eines Aufmasses: alle erfassten Aufmasszeilen (HeaderMK "A") des Aufmasskopfes in
''' einer Tabelle, nach Blatt und Zeile geordnet. Die Anzeige wird bei jedem Einblenden neu gelesen,
''' damit sie die Eingaben der Tablet-Erfassung zeigt.
''' </summary>
Friend Class ctrlAufmassTabelle
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Row 0 is the single fixed header row holding the column titles, so data rows start at index
    ''' 1 and setting Rows.Count to 1 empties the table while keeping the header.
    ''' </summary>
    Friend WithEvents Grid_Aufmass As C1FlexGrid
    Friend lbl_Summe As Label

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oAufmass As cls_Auftrag
    Private iHistory As Integer = 0

    ''' <summary>
    ''' The titles double as column names, so SetData and Cols look cells up by these strings;
    ''' renaming one here requires the same change at every lookup.
    ''' </summary>
    Private Shared ReadOnly Spalten As String() = {"Blatt", "Zeile", "Position", "Erläuterung", "Rechenansatz", "Menge", "Ergebnis", "Zusatztext", "Bearbeiter", "ID"}

    Public Sub New()
        Grid_Aufmass = New C1FlexGrid With {.Dock = DockStyle.Fill, .AllowEditing = False, .SelectionMode = SelectionModeEnum.Row}
        lbl_Summe = New Label With {.Dock = DockStyle.Bottom, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
        Grid_Aufmass.Cols.Count = Spalten.Length
        Grid_Aufmass.Cols.Fixed = 0
        Grid_Aufmass.Rows.Count = 1
        Grid_Aufmass.Rows.Fixed = 1
        For i As Integer = 0 To Spalten.Length - 1
            Grid_Aufmass.Cols(i).Name = Spalten(i)
            Grid_Aufmass.SetData(0, i, Spalten(i))
        Next
        Grid_Aufmass.Cols("ID").Visible = False
        ' The Fill grid is added before the bottom-docked label so WinForms docks the label first
        ' and the grid takes only the space above it; swapping the two lines lets the grid cover
        ' the label.
        Controls.Add(Grid_Aufmass)
        Controls.Add(lbl_Summe)
    End Sub

    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' Until this is called with an order, InitAufmassAktualisiereAnzeige returns without touching
    ''' the grid; iHistory is passed unchanged to the loader.
    ''' </summary>
    Public Sub InitAufmass(ByVal objAufmass As cls_Auftrag, ByVal iHistoryDaten As Integer)
        oAufmass = objAufmass
        iHistory = iHistoryDaten
    End Sub

    ''' <summary>
    ''' Liest die Zeilen des Aufmasses neu und füllt die Tabelle.
    ''' </summary>
    Public Sub InitAufmassAktualisiereAnzeige()
        If oAufmass Is Nothing Then Exit Sub
        Dim oZeilen As cls_ProjektAufmasse = clsFunctions.getAuftragAufmasse(oAufmass.ID, oAufmass.MontageauftragsART, iHistory)
        Dim lZeilen As New List(Of cls_ProjektAufmass)
        For Each oZeile As cls_ProjektAufmass In oZeilen.oAufmasszeilen
            If oZeile.HeaderMK = "A" Then lZeilen.Add(oZeile)
        Next
        ' Lines with different Blatt values are ordered by Blatt alone; within one Blatt they
        ' follow ZeileInt, not the displayed Zeile.
        lZeilen.Sort(Function(a, b) If(a.Blatt <> b.Blatt, a.Blatt.CompareTo(b.Blatt), a.ZeileInt.CompareTo(b.ZeileInt)))

        Grid_Aufmass.Redraw = False
        Grid_Aufmass.Rows.Count = 1
        ' The grid font is rebuilt from the settings on every refresh; without InitConnector the
        ' current font stays.
        If objSettings IsNot Nothing Then Grid_Aufmass.Font = New Font(Grid_Aufmass.Font.FontFamily, objSettings.GridUebFontSize)
        Dim dSumme As Double = 0
        For Each oZeile As cls_ProjektAufmass In lZeilen
            Dim r As Integer = Grid_Aufmass.Rows.Add().Index
            Grid_Aufmass.SetData(r, "Blatt", oZeile.Blatt)
            Grid_Aufmass.SetData(r, "Zeile", oZeile.Zeile)
            Grid_Aufmass.SetData(r, "Position", oZeile.PosAnzeige)
            Grid_Aufmass.SetData(r, "Erläuterung", oZeile.Erlaeuterung)
            Grid_Aufmass.SetData(r, "Rechenansatz", oZeile.RechenAnsatz)
            Grid_Aufmass.SetData(r, "Menge", oZeile.Menge)
            Grid_Aufmass.SetData(r, "Ergebnis", oZeile.Ergebnis)
            ' With TextNr "12" and Text "Dübel" the cell reads "12: Dübel"; an empty TextNr shows
            ' the text alone.
            Grid_Aufmass.SetData(r, "Zusatztext", If(oZeile.TextNr <> "", oZeile.TextNr & ": ", "") & oZeile.Text)
            ' The last editor is shown instead of the creator whenever BearbeiterAend is set.
            Grid_Aufmass.SetData(r, "Bearbeiter", If(oZeile.BearbeiterAend <> "", oZeile.BearbeiterAend, oZeile.BearbeiterErst))
            Grid_Aufmass.SetData(r, "ID", oZeile.ID)
            dSumme += oZeile.Ergebnis
        Next
        ' Formatted with the current culture and three decimals: three lines with results 1.5,
        ' 2.25 and 0.25 give a sum of 4, shown as 4.000 (or 4,000 on German settings).
        lbl_Summe.Text = lZeilen.Count.ToString & " Aufmasszeilen, Summe der Ergebnisse: " & dSumme.ToString("#,##0.000")
        Grid_Aufmass.AutoSizeCols()
        Grid_Aufmass.Redraw = True
    End Sub

    ''' <summary>
    ''' Gibt die geladenen Zeilen frei, bevor das Steuerelement selbst entsorgt wird.
    ''' </summary>
    Public Sub DisposeItems()
        Grid_Aufmass.Rows.Count = 1
        ' Clearing the order makes later refreshes return at once until InitAufmass supplies a new
        ' one.
        oAufmass = Nothing
    End Sub

End Class
