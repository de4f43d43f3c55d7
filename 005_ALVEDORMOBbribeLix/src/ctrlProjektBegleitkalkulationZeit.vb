' Shows, for each calendar day of a project, the hours booked against it beside the hours derived
' from its measurements (Aufmaß), with running totals and their difference.
' AktualisiereZeitÜbersicht drives the whole refresh once InitProjekt and InitConnector have
' supplied the project and the settings. LoadZeitraum finds the date span and groups measurement
' numbers by day. DrawGridInitial adds one grid row per day and records each day's row in
' dictDateZeile, the two fill methods write into those rows, and FillGridKumulierung sums down the
' grid. The combo box and checkbox regroup or re-filter the already filled grid, guarded by
' bGridGeladen.
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util.BaseControls


Friend Class ctrlProjektBegleitkalkulationZeit
    Inherits UserControl
#Region "Felder und Eigenschaften"
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private oProjekt As cls_Projekt = Nothing
    Private oProjektAustauschinfo As cls_ProjektAustauschinfo = Nothing
    ''' <summary>
    ''' Start at Date.MaxValue and end at Date.MinValue act as "no date yet" markers, so the first
    ''' real date found always narrows them.
    ''' </summary>
    Private dStartingDate As Date = Date.MaxValue
    Private dEndingDate As Date = Date.MinValue
    ''' <summary>
    ''' Maps each day to its grid row; the fill methods look rows up here, so it must be filled by
    ''' DrawGridInitial before they run.
    ''' </summary>
    Private dictDateZeile As New Dictionary(Of Date, Integer)
    Private dictDateAufmassNummern As New Dictionary(Of Date, List(Of Integer))
    Private dictDateZeitChachesSum As New Dictionary(Of Date, Double)
    ''' <summary>
    ''' Stays False until the first DrawGridInitial, so the event handlers do nothing on an empty
    ''' grid.
    ''' </summary>
    Private bGridGeladen As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent() 'Dieser Aufruf ist für den Designer erforderlich.

        ' Setting the index raises SelectedIndexChanged, which returns at once because
        ' bGridGeladen is still False.
        cb_Summenzeilen.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' In dieser Sub wird das aktuell selektierte Projekt an das Control übergeben.
    ''' </summary>
    Public Sub InitProjekt(ByVal objProjekt As cls_Projekt, ByVal objProjektAustauschinfo As cls_ProjektAustauschinfo)
        ' Must be called before AktualisiereZeitÜbersicht, which reads oProjekt.ProjNr throughout.
        oProjekt = objProjekt
        oProjektAustauschinfo = objProjektAustauschinfo
    End Sub

#Region "Init-, Dispose- und Reload-Sub"



    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        ' objSettings is needed by the rights check in AktualisiereZeitÜbersicht.
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Sub


    Public Sub DisposeItems()
    End Sub


#End Region


#Region "Subs und Funktionen"

    ''' <summary>
    ''' Returns False when neither the time cache nor the measurements yield any date, so no grid is
    ''' drawn.
    ''' </summary>
    Friend Function LoadZeitraum() As Boolean
        Dim bSuccess As Boolean = True
        dStartingDate = clsFunctions.getZeitCacheFirstDatum(1, oProjekt.ProjNr).Date
        dEndingDate = clsFunctions.getZeitCacheLastDatum(1, oProjekt.ProjNr).Date
        ' A Date compared with Nothing means Date.MinValue, the default; an empty cache result is
        ' turned back into the "no date" marker.
        If dStartingDate = Nothing Then dStartingDate = Date.MaxValue
        If dEndingDate = Nothing Then dEndingDate = Date.MinValue

        Dim objProjektAufmasse As cls_ProjektAufmasse = clsFunctions.getProjektAufmasse(oProjekt.ProjNr)
        If objProjektAufmasse IsNot Nothing Then
            'Noch weitere Aufmaße abrufen
            For Each item As cls_ProjektAufmass In objProjektAufmasse.zAufmassNummern
                ' Widens the span so that days with measurements but no booked time still get a
                ' row.
                If item.ErstDatum <> Nothing And item.ErstDatum.Date < dStartingDate Then
                    dStartingDate = item.ErstDatum.Date
                End If
                If item.ErstDatum <> Date.MaxValue And item.ErstDatum.Date > dEndingDate Then
                    dEndingDate = item.ErstDatum.Date
                End If

                ' Several measurements on the same day share one list, e.g. numbers 12 and 15 on
                ' one date give [12, 15].
                If dictDateAufmassNummern.ContainsKey(item.ErstDatum.Date) = False Then
                    Dim lstItems As New List(Of Integer)
                    lstItems.Add(item.Nummer)
                    dictDateAufmassNummern.Add(item.ErstDatum.Date, lstItems)
                Else
                    dictDateAufmassNummern(item.ErstDatum.Date).Add(item.Nummer)
                End If
            Next
        End If
        ' Comparing with Nothing again tests for Date.MinValue, i.e. the end was never set.
        If dStartingDate = Date.MaxValue Or dEndingDate = Nothing Then bSuccess = False
        Return bSuccess
    End Function

    ''' <summary>
    ''' Eigentliche Initialisierung der Zeilen
    ''' </summary>
    Friend Function DrawGridInitial() As Boolean
        Dim bSuccess As Boolean = True
        grid_Zeilen.Redraw = False
        clsFunctions.ClearGrid(grid_Zeilen)

        ' Adds one row for every day from start to end inclusive, including days without data;
        ' rows start at 1, below the header row.
        Dim dCurrentDate As Date = dStartingDate
        Dim row As C1.Win.C1FlexGrid.Row
        Dim iRowCounter As Integer = 1
        Do While dCurrentDate <= dEndingDate
            row = grid_Zeilen.Rows.Add
            row.Height = 1 * grid_Zeilen.Rows.DefaultSize
            grid_Zeilen.SetData(iRowCounter, "Datum", dCurrentDate, False)
            ' The week and its ISO week year form the group key, e.g. 30 Dec 2019 gives "1-2020",
            ' so subtotals by week do not merge weeks of different years.
            grid_Zeilen.SetData(iRowCounter, "KW", DateToWeek(dCurrentDate).ToString & "-" & DateToWeekYear(dCurrentDate).ToString, False)
            grid_Zeilen.SetData(iRowCounter, "Monat", dCurrentDate.Month.ToString & "-" & dCurrentDate.Year.ToString, False)
            grid_Zeilen.SetData(iRowCounter, "Jahr", dCurrentDate.Year.ToString, False)
            ' Add throws on a date already present, so callers must clear dictDateZeile before
            ' redrawing, as AktualisiereZeitÜbersicht does.
            dictDateZeile.Add(dCurrentDate, iRowCounter)
            dCurrentDate = dCurrentDate.AddDays(1)
            iRowCounter = iRowCounter + 1
        Loop
        grid_Zeilen.AutoSizeCols()
        grid_Zeilen.Redraw = True
        bGridGeladen = True
        Return bSuccess
    End Function

    Friend Sub AktualisiereZeitÜbersicht()
        ' Without the viewing right, the grid and all its controls are hidden and nothing is
        ' loaded.
        If objSettings.GetRight(clsSettings.BenutzerRecht.BecoArbeitszeit_ANZEIGE) < 1 Then
            lbl_RechtFehlt.Visible = True
            grid_Zeilen.Visible = False
            llbl_DetailzeilenEinklappen.Visible = False
            cb_LeerzeilenAusblenden.Visible = False
            cb_Summenzeilen.Visible = False
            Exit Sub
        End If
        ' Clearing first keeps data from a previous project or refresh out of the new grid.
        dictDateAufmassNummern.Clear()
        dictDateZeile.Clear()
        dictDateZeitChachesSum.Clear()
        If LoadZeitraum() Then
            ' The order matters: rows and dictDateZeile must exist before the fills, and
            ' FillGridKumulierung reads the hAufmass and StdGesamt cells the two previous calls
            ' write.
            DrawGridInitial()
            FillGridAufmassNummern()
            FillGridStundenerfassung()
            FillGridKumulierung()
        End If

    End Sub

#End Region

#Region "Grid-Subs und -Funktionen"

    Private Sub cb_Summenzeilen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Summenzeilen.SelectedIndexChanged
        If bGridGeladen = False Then Exit Sub

        Select Case cb_Summenzeilen.SelectedIndex
            Case 0
                'Keine Summen
                grid_Zeilen.Subtotal(AggregateEnum.Clear)
                llbl_DetailzeilenEinklappen.Visible = False
            Case 1
                'Summen nach KW
                grid_Zeilen.Subtotal(AggregateEnum.Clear)
                ' The tree column is the column showing the group caption.
                grid_Zeilen.Tree.Column = 2
                grid_Zeilen.Tree.Style = TreeStyleFlags.Simple
                ' Sums StdGesamt and hAufmass per distinct KW value, with captions such as "KW
                ' 5-2024".
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "KW", "StdGesamt", "KW {0}")
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "KW", "hAufmass", "KW {0}")
                llbl_DetailzeilenEinklappen.Visible = True
            Case 2
                'Summen nach Monat
                grid_Zeilen.Subtotal(AggregateEnum.Clear)
                grid_Zeilen.Tree.Column = 1
                grid_Zeilen.Tree.Style = TreeStyleFlags.Simple
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "Monat", "StdGesamt", "Monat {0}")
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "Monat", "hAufmass", "Monat {0}")
                llbl_DetailzeilenEinklappen.Visible = True
            Case 3
                'Summen nach Jahr
                grid_Zeilen.Subtotal(AggregateEnum.Clear)
                grid_Zeilen.Tree.Column = 0
                grid_Zeilen.Tree.Style = TreeStyleFlags.Simple
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "Jahr", "StdGesamt", "Jahr {0}")
                grid_Zeilen.Subtotal(AggregateEnum.Sum, 1, "Jahr", "hAufmass", "Jahr {0}")
                llbl_DetailzeilenEinklappen.Visible = True
        End Select

        grid_Zeilen.AutoSizeCols()
    End Sub

    Private Sub llbl_DetailzeilenEinklappen_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_DetailzeilenEinklappen.LinkClicked
        ' Collapses every subtotal node, leaving only the group rows visible.
        For i As Integer = 0 To grid_Zeilen.Rows.Count - 1
            If grid_Zeilen.Rows(i).IsNode Then
                grid_Zeilen.Rows(i).Node.Collapsed = True
            End If
        Next
    End Sub


#End Region

#Region "Grid-Füllung"
    Private Sub cb_LeerzeilenAusblenden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_LeerzeilenAusblenden.CheckedChanged
        If bGridGeladen Then
            ' The running totals are recomputed and rows hidden or shown, then the chosen
            ' subtotals are rebuilt over the new visibility.
            FillGridKumulierung()
            Me.cb_Summenzeilen_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Friend Sub FillGridAufmassNummern()
        If dictDateAufmassNummern.Count > 0 Then
            For Each item As Date In dictDateAufmassNummern.Keys
                Dim sAufmassNummern As String = ""
                ' Joins the numbers of one day with ", ", e.g. [12, 15] becomes "12, 15"; a single
                ' number is written alone.
                If dictDateAufmassNummern(item).Count > 1 Then
                    Dim iCounter As Integer = 0
                    For Each aufmassNr As Integer In dictDateAufmassNummern(item)
                        If iCounter > 0 Then
                            sAufmassNummern = sAufmassNummern & ", "
                        End If
                        sAufmassNummern = sAufmassNummern & aufmassNr.ToString
                        iCounter = iCounter + 1
                    Next
                Else
                    sAufmassNummern = dictDateAufmassNummern(item)(0).ToString
                End If
                ' Errors, such as a date without a grid row, are swallowed, so that day simply
                ' gets no entry.
                Try
                    grid_Zeilen.SetData(dictDateZeile(item), "AufmassNr", sAufmassNummern)
                Catch
                End Try

                Try
                    ' The measured positions' total minutes are converted to hours, e.g. 90
                    ' minutes gives 1.5.
                    grid_Zeilen.SetData(dictDateZeile(item), "hAufmass", clsFunctions.getProjektAufmassPositionsGesamtzeitMinuten(oProjekt.ProjNr, dictDateAufmassNummern(item)) / 60, False)
                Catch
                End Try

            Next
        End If
    End Sub

    Friend Sub FillGridStundenerfassung()
        Dim alleLohnarten As List(Of cls_Lohnart) = clsFunctions.getLohnarten

        ' Collects the IDs of wage types marked as time recording, reduced-pay hours or extra-pay
        ' hours; only these count towards StdGesamt.
        Dim lstBecoBebuchbareLohnarten As New List(Of Integer)
        For Each item As cls_Lohnart In alleLohnarten
            Select Case item.VerarbMerker
                Case ENUM_VERARBMERKER.Stundenerfassung
                    'Mitarbeiterstunden ohne die Mehrlohnstunden 
                    lstBecoBebuchbareLohnarten.Add(item.LohnartID)
                Case ENUM_VERARBMERKER.Minderlohnstunden
                    lstBecoBebuchbareLohnarten.Add(item.LohnartID)
                Case ENUM_VERARBMERKER.Mehrlohnstunden
                    lstBecoBebuchbareLohnarten.Add(item.LohnartID)
            End Select
        Next

        'Abrufen der Zeiten
        dictDateZeitChachesSum = clsFunctions.getZeitCacheZuProjektTagesaufloesungSummeInStunden(1, oProjekt.ProjNr, lstBecoBebuchbareLohnarten)
        ' One day's summed hours per cache entry; the cache dates lie within the span from
        ' LoadZeitraum, so each has a row.
        For Each item As Date In dictDateZeitChachesSum.Keys
            grid_Zeilen.SetData(dictDateZeile(item), "StdGesamt", dictDateZeitChachesSum(item), False)
        Next
    End Sub

    Friend Sub FillGridKumulierung()
        grid_Zeilen.Redraw = False

        Dim vorzeichenRot As CellStyle = grid_Zeilen.Styles.Add("rot")
        vorzeichenRot.BackColor = Color.Pink
        Dim vorzeichenGruen As CellStyle = grid_Zeilen.Styles.Add("gruen")
        vorzeichenGruen.BackColor = Color.LightGreen

        Dim dAufmassKumuliert As Double = 0.0
        Dim dStundenKumuliert As Double = 0.0
        Dim dStundenKumuliertAufmassGleichesDatum As Double = 0.0
        Dim bZeileMitInhalt As Boolean = False

        ' Walks the day rows top to bottom; subtotal node rows do not add to the sums, but still
        ' receive the running values reached so far.
        For i As Integer = 1 To grid_Zeilen.Rows.Count - 1
            bZeileMitInhalt = False
            If grid_Zeilen.Rows(i).IsNode = False Then
                If grid_Zeilen.GetData(i, "hAufmass") IsNot Nothing Then
                    bZeileMitInhalt = True
                    dAufmassKumuliert = dAufmassKumuliert + Double.Parse(grid_Zeilen.GetData(i, "hAufmass").ToString)
                    ' A day with a measurement restarts the hours counted since the last
                    ' measurement, and that day's own hours are then added to it.
                    dStundenKumuliertAufmassGleichesDatum = 0
                End If
                If grid_Zeilen.GetData(i, "StdGesamt") IsNot Nothing Then
                    bZeileMitInhalt = True
                    dStundenKumuliert = dStundenKumuliert + Double.Parse(grid_Zeilen.GetData(i, "StdGesamt").ToString)
                    dStundenKumuliertAufmassGleichesDatum = dStundenKumuliertAufmassGleichesDatum + Double.Parse(grid_Zeilen.GetData(i, "StdGesamt").ToString)
                End If
            End If
            ' Cumulative cells are written only once a total exceeds zero, so rows before the
            ' first value stay empty.
            If dAufmassKumuliert > 0 Then grid_Zeilen.SetData(i, "hAufmassKum", dAufmassKumuliert)
            If dStundenKumuliert > 0 Then grid_Zeilen.SetData(i, "StdGesamtKum", dStundenKumuliert)
            If dStundenKumuliertAufmassGleichesDatum > 0 Then grid_Zeilen.SetData(i, "StdGesamtKumAufm", dStundenKumuliertAufmassGleichesDatum)
            ' Measured minus booked hours, e.g. measured 4 and booked 3 on day one, then booked 2
            ' on day two, gives 1 (green) and then -1 (pink).
            Dim dtmp As Double = dAufmassKumuliert - dStundenKumuliert
            If dtmp <> 0 Then
                grid_Zeilen.SetData(i, "StdGesamtDif", dtmp)
                Dim colIndex As Integer = grid_Zeilen.Cols("StdGesamtDif").Index
                If dtmp > 0 Then
                    Dim cr As CellRange = grid_Zeilen.GetCellRange(i, colIndex)
                    cr.Style = grid_Zeilen.Styles!gruen
                ElseIf dtmp < 0 Then
                    Dim cr As CellRange = grid_Zeilen.GetCellRange(i, colIndex)
                    cr.Style = grid_Zeilen.Styles!rot
                End If
            End If
            ' With the box checked, rows without hAufmass or StdGesamt are hidden; unchecking
            ' shows every row again.
            If bZeileMitInhalt = False And cb_LeerzeilenAusblenden.Checked = True Then
                grid_Zeilen.Rows(i).Visible = False
            ElseIf cb_LeerzeilenAusblenden.Checked = False Then
                grid_Zeilen.Rows(i).Visible = True
            End If
        Next
        grid_Zeilen.Redraw = True
    End Sub

#End Region

#Region "Hohlurteile"
    ''' <summary>
    ''' ISO week number: dates on or after the next year's week 1 are week 1, and earlier dates fall
    ''' into the previous year's last week, taken from 28 December, which is always in that week.
    ''' </summary>
    Private Function DateToWeek(ByVal dDate As Date) As Integer
        Dim dStartOfWeek As Date = CalendarWeek(1, dDate.Year)
        Dim dStartOfNextYear As Date = CalendarWeek(1, dDate.Year + 1)

        If dDate >= dStartOfNextYear Then
            Return 1
        ElseIf dDate < dStartOfWeek Then
            Return DatePart(DateInterval.WeekOfYear, New Date(dDate.Year - 1, 12, 28), FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays)
        Else
            ' Whole weeks since week 1 plus one; e.g. 11 Jan 2021 is 7 days after 4 Jan 2021,
            ' giving week 2. The value is returned as Integer, so the leading zero is lost.
            Return Format((dDate.Subtract(dStartOfWeek).Days \ 7) + 1, "00")
        End If
    End Function

    ''' <summary>
    ''' Returns the year that the ISO week of dDate belongs to.
    ''' </summary>
    Private Function DateToWeekYear(ByVal dDate As Date) As Integer
        ' Dates before this year's week 1 belong to the previous year, e.g. 1 Jan 2021 lies in
        ' week 53 of 2020.
        If dDate >= CalendarWeek(1, dDate.Year + 1) Then Return dDate.Year + 1
        If dDate < CalendarWeek(1, dDate.Year) Then Return dDate.Year - 1
        Return dDate.Year
    End Function

    Private Function CalendarWeek(ByVal nWeek As Integer, ByVal nYear As Integer) As Date
        ' January 4 always lies in ISO week 1.
        Dim dFirstDayOfYear As New Date(nYear, 1, 4)
        ' Gives Monday 1 through Sunday 7; e.g. Saturday 4 Jan 2020 is 6, so week 1 starts five
        ' days earlier, on 30 Dec 2019.
        Dim nWeekDayNo As Integer = (dFirstDayOfYear.DayOfWeek + 6) Mod 7 + 1
        Return dFirstDayOfYear.AddDays(1 - nWeekDayNo).AddDays((nWeek - 1) * 7)
    End Function
#End Region

End Class
