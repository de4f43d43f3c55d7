' Shows the time entries of one order in a grid as article rows and, on confirmation, passes the
' checked rows back to the caller as article selections through the ArtikelAuswahlRückgabe event.
' The constructor stores settings, order data and the inactive Lohnart list. Load fetches the
' fitters, then AktualisiereAnzeige rebuilds the grid and AktualisiereTitelAnzeige fills the title
' box. During the rebuild, KoArt 1 and KoArt 2 entries are summed per PersonalNr.
' Grid_Arbeitszeit_FillRow folds those sums into the first KoArt <= 0 row of the same person,
' rounds, applies the AW factor and resolves the article. but_Übernehmen_Click reads the grid
' back, writes StdUebergeben to the stored entries and raises the event.
Imports ALVEDOR.MOB.bnMOBArtAuswahl.ArtAuswahlEventArgs
Imports System.ComponentModel


''' <summary>
''' The fields below are shared state between the rebuild, the row filler and the confirm handler.
''' The accumulators are reset on every rebuild and are consumed while the rows are filled.
''' </summary>
Public Class frmArbZtInPosition
    '################################################################################
    'Für die Programmsteuerung 
    '################################################################################
    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector
    ''' <summary>
    ''' Order id passed to getAuftragAZten. It keeps -1 only if the constructor is bypassed.
    ''' </summary>
    Friend myAuftragID As Integer = -1
    ''' <summary>
    ''' Order number used only to load the positions whose titles fill cb_Mat_Titel.
    ''' </summary>
    Friend myMontageauftragsnummer As String = ""
    ''' <summary>
    ''' Its Kategorie is compared by getAuftragsKategorieIsInString. While it is Nothing, every
    ''' category check returns False, so any non-empty include filter blocks AW factor mode.
    ''' </summary>
    Private myMontageauftrag As bnMOBBasis.cls_Auftrag = Nothing
    ''' <summary>
    ''' This value and iHistoryDaten are forwarded unchanged to every data call (load, single fetch,
    ''' update), so reads and write-backs use the same source.
    ''' </summary>
    Friend iMontageauftragsART As Integer = 0
    Friend iHistoryDaten As Integer = 0
    ''' <summary>
    ''' False while the grid or the title box is being rebuilt, True once the rebuild is finished.
    ''' </summary>
    Private GridComplete As Boolean = True
    ''' <summary>
    ''' Set only at the end of Load, so the CheckedChanged handler cannot rebuild the grid before
    ''' the fitters and settings are in place.
    ''' </summary>
    Private bFirstLoadDone As Boolean = False
    '################################################################################
    'Für die Übergabe der Monteure
    '################################################################################
    Friend myMonteure As List(Of bnMOBBasis.cls_Monteur)
    '################################################################################
    'Für die Übergabe der Positionen in der DropDown-Box
    '################################################################################
    Friend myPositionen As bnMOBBasis.cls_Positionen
    '################################################################################
    'Für die Kumulierung der Arbeitszeiten
    '################################################################################
    Private myZeit1Kumulierung As Dictionary(Of Integer, bnMOBBasis.cls_Arbeitszeit) = Nothing
    ''' <summary>
    ''' Accumulator keyed by PersonalNr for KoArt 2 entries, built by myAZten2Add. A key is removed
    ''' once its sum has been folded into a normal row, so any keys left over are shown as rows of
    ''' their own.
    ''' </summary>
    Private myZeit2Kumulierung As Dictionary(Of Integer, bnMOBBasis.cls_Arbeitszeit) = Nothing
    ''' <summary>
    ''' Clones of the Zeit1 sums that FillRow folded into a normal row, together with the Zeit2 list
    ''' below. After a confirmation they are written back when Zeit1GleichVerrechZeit or
    ''' Zeit2GleichVerrechZeit is 1.
    ''' </summary>
    Private myZeit1KumulierungVerarbeitet As List(Of bnMOBBasis.cls_Arbeitszeit) = Nothing
    Private myZeit2KumulierungVerarbeitet As List(Of bnMOBBasis.cls_Arbeitszeit) = Nothing
    ''' <summary>
    ''' Filled lazily by isPauschalartikelgebunden with getPauschalartikelByArt(1), and the next
    ''' field with (2). getPauschalartikel depends on both having been loaded.
    ''' </summary>
    Private myPSCListVariabel As List(Of bnMOBBasis.clsMOBPauschalartikel) = Nothing
    Private myPSCListFix As List(Of bnMOBBasis.clsMOBPauschalartikel) = Nothing
    ''' <summary>
    ''' Lohnart numbers whose entries are never shown, either as single rows or as folded sums.
    ''' </summary>
    Friend myLoAInaktiv As New List(Of Integer)
    '################################################################################
    'Für die Rückgabewerte
    '################################################################################
    Public Event ArtikelAuswahlRückgabe(ByVal sender As Object, ByVal e As ALVEDOR.MOB.bnMOBArtAuswahl.ArtAuswahlEventArgs, sTitel As String)
    ''' <summary>
    ''' Becomes True only after a successful confirmation. Cancelling or closing the window leaves
    ''' it False.
    ''' </summary>
    Public AZt_Uebernommen As Boolean = False


    ''' <summary>
    ''' Stores the parameters, applies the price right and the rounding label, then parses the
    ''' pipe-separated list of inactive Lohnart numbers. The grid itself is filled later, in Load.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, iMyAuftragID As Integer, sMyMontageauftragsnummer As String, ByRef oMontageauftrag As bnMOBBasis.cls_Auftrag, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        Me.myAuftragID = iMyAuftragID
        Me.myMontageauftragsnummer = sMyMontageauftragsnummer
        Me.myMontageauftrag = oMontageauftrag
        Me.iMontageauftragsART = iMontageauftragsART
        Me.iHistoryDaten = iHistoryDaten

        ' Without the price right the Betrag column is hidden. FillRow still writes the price,
        ' because a manual article takes its BruttoPreis from that cell on confirmation.
        If Me.objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.Arbeitszeit_Preis_einsehen) = 0 Then Me.Grid_Arbeitszeit.Cols("Betrag").Visible = False

        ' The checkbox only mirrors the setting. FillRow reads objSettings.ArbZtRunden directly,
        ' so toggling this box does not change the rounding.
        If Me.objSettings.ArbZtRunden = 1 Then
            cb_AZtRunden.Checked = True
            ' Values outside 0 to 2 keep the designer text of the checkbox.
            Select Case Me.objSettings.ArbZtRundenAuf
                Case 0 : cb_AZtRunden.Text = "Arbeitszeit runden auf Viertel-Stunde"
                Case 1 : cb_AZtRunden.Text = "Arbeitszeit runden auf Halbe-Stunde"
                Case 2 : cb_AZtRunden.Text = "Arbeitszeit runden auf Ganze-Stunde"
            End Select
        End If


        ' Any exception while parsing is swallowed, leaving myLoAInaktiv with whatever was added
        ' before the failure.
        Try
            If Me.objSettings.ArbZtLoAPosListeInaktiv <> "" Then

                ' Example: "12||7|x|12" splits into "12", "", "7", "x", "12". The empty and
                ' non-numeric parts fail TryParse and the second 12 is a duplicate, so the list
                ' becomes 12, 7.
                Dim LoAInaktivList() As String = Me.objSettings.ArbZtLoAPosListeInaktiv.Split("|")
                If LoAInaktivList IsNot Nothing Then
                    For Each newID As String In LoAInaktivList
                        Dim newNr As Integer = -1
                        ' TryParse uses the current culture, and a failed parse adds nothing.
                        If Integer.TryParse(newID, newNr) Then
                            If Not Me.myLoAInaktiv.Contains(newNr) Then Me.myLoAInaktiv.Add(newNr)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Restores the window layout under the same registry key that FormClosing writes, then builds
    ''' the grid and the title box.
    ''' </summary>
    Private Sub frmArbZtInPosition_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmArbZtInPosition2", True)

        ' Must run before AktualisiereAnzeige, because FillRow calls getMonteur, which iterates
        ' myMonteure.
        Me.myMonteure = bnMOBBasis.clsFunctions.getMonteure()
        AktualisiereAnzeige()
        AktualisiereTitelAnzeige()

        ' From here on, toggling cb_AZtKumulieren rebuilds the display.
        Me.bFirstLoadDone = True
    End Sub

    ''' <summary>
    ''' Rebuilds every data row from a freshly loaded entry list. Drawing is suspended until all
    ''' rows are filled.
    ''' </summary>
    Private Sub AktualisiereAnzeige()
        Me.GridComplete = False
        Me.Grid_Arbeitszeit.Redraw = False

        ' A new list is loaded on each call. The grouping path below changes its first entries in
        ' place, so reloading keeps a toggle from adding the same hours twice.
        Dim tmpArbZtList As List(Of bnMOBBasis.cls_Arbeitszeit) = bnMOBBasis.clsFunctions.getAuftragAZten(Me.myAuftragID, Me.iMontageauftragsART, Me.iHistoryDaten)

        ' The accumulators and the lists of folded sums start empty on every rebuild, so only
        ' folds made in this build are written back on confirmation.
        Me.myZeit1Kumulierung = Nothing
        Me.myZeit2Kumulierung = Nothing
        Me.myZeit1KumulierungVerarbeitet = Nothing
        Me.myZeit2KumulierungVerarbeitet = Nothing

        '################################################################################
        'Kumulierung von Zeit1
        '################################################################################
        If (Me.objSettings.Zeit1Aktiv = 1 And Me.objSettings.Zeit1InAZtKumulieren = 1) Then
            ' The loop runs backwards so that RemoveAt does not shift entries not yet visited.
            ' KoArt 1 entries leave the list and exist from now on only as per-person sums.
            For myAZtCount As Integer = tmpArbZtList.Count - 1 To 0 Step -1
                If tmpArbZtList(myAZtCount).KoArt = 1 Then
                    myAZten1Add(tmpArbZtList(myAZtCount))
                    tmpArbZtList.RemoveAt(myAZtCount)
                End If
            Next
        End If
        '################################################################################
        'Kumulierung von Zeit2
        '################################################################################
        If (Me.objSettings.Zeit2Aktiv = 1 And Me.objSettings.Zeit2InAZtKumulieren = 1) Then
            ' Same as for KoArt 1, but with KoArt 2 entries and the second accumulator.
            For myAZtCount As Integer = tmpArbZtList.Count - 1 To 0 Step -1
                If tmpArbZtList(myAZtCount).KoArt = 2 Then
                    myAZten2Add(tmpArbZtList(myAZtCount))
                    tmpArbZtList.RemoveAt(myAZtCount)
                End If
            Next
        End If


        Dim cRow As Integer
        '################################################################################
        'Löschen der letzten Zeilen bis der Grid nur noch 1 Zeile aufweist
        '################################################################################
        For cRow = (Me.Grid_Arbeitszeit.Rows.Count - 1) To 1 Step -1
            ' Removes rows from the bottom up to index 1, keeping row 0, the header row, so that
            ' data rows again start at index 1.
            Me.Grid_Arbeitszeit.Rows.Remove(cRow)
        Next

        ' Unchecked: one grid row for each remaining active entry.
        If Not Me.cb_AZtKumulieren.Checked Then

            ' cRow has to follow the order of Rows.Add exactly, because FillRow addresses cells by
            ' row index.
            cRow = 1
            For Each oneAZt As bnMOBBasis.cls_Arbeitszeit In tmpArbZtList
                ' Entries with an inactive Lohnart get no row, and cRow is not advanced for them.
                If Not Me.myLoAInaktiv.Contains(oneAZt.Lohnart) Then
                    Dim dataRow As C1.Win.C1FlexGrid.Row = Me.Grid_Arbeitszeit.Rows.Add
                    ' Double row height leaves room for the two-line article text.
                    dataRow.Height = 2 * Me.Grid_Arbeitszeit.Rows.DefaultSize

                    Me.Grid_Arbeitszeit_FillRow(cRow, oneAZt)
                    cRow += 1
                End If
            Next

        Else
            ' Checked: entries with the same Lohnart, PersonalNr and day are merged into one row.
            cRow = 1

            ' Keys come from getKumuKey, for example "5|102|" followed by the day, for Lohnart 5
            ' and PersonalNr 102. Inactive Lohnart entries are never added.
            Dim tmpAZt_KumulierungsDict As New Dictionary(Of String, List(Of bnMOBBasis.cls_Arbeitszeit))
            For Each oneAZt As bnMOBBasis.cls_Arbeitszeit In tmpArbZtList
                If Not Me.myLoAInaktiv.Contains(oneAZt.Lohnart) Then
                    If tmpAZt_KumulierungsDict.ContainsKey(getKumuKey(oneAZt)) Then
                        tmpAZt_KumulierungsDict(getKumuKey(oneAZt)).Add(oneAZt)
                    Else
                        tmpAZt_KumulierungsDict.Add(getKumuKey(oneAZt), New List(Of bnMOBBasis.cls_Arbeitszeit))
                        tmpAZt_KumulierungsDict(getKumuKey(oneAZt)).Add(oneAZt)
                    End If
                End If
            Next

            ' One row per group. The first entry of the group carries the merged values.
            For Each sKey As String In tmpAZt_KumulierungsDict.Keys
                Dim tmpAZt_Liste As List(Of bnMOBBasis.cls_Arbeitszeit) = tmpAZt_KumulierungsDict(sKey)

                ' The first entry object itself is changed, not a copy. Its ID becomes the row ID,
                ' and the IDs of the other group members do not reach the grid.
                Dim tmpAZt As bnMOBBasis.cls_Arbeitszeit = Nothing
                Dim tmpAZtCount As Integer = 0
                For Each oneAZT As bnMOBBasis.cls_Arbeitszeit In tmpAZt_Liste
                    If tmpAZtCount = 0 Then
                        tmpAZt = oneAZT
                    Else
                        ' Example: entries of 2.0 h and 1.5 h give a carrier with 3.5 h.
                        tmpAZt.StdBzwAnzahl += oneAZT.StdBzwAnzahl
                        ' The carrier's AutoLog range widens to the earliest start and the latest
                        ' end in the group, which the VV:VV and BB:BB placeholders and the pause
                        ' calculation then use.
                        If tmpAZt.AutoLogDatumVon > oneAZT.AutoLogDatumVon Then tmpAZt.AutoLogDatumVon = oneAZT.AutoLogDatumVon
                        If tmpAZt.AutoLogDatumBis < oneAZT.AutoLogDatumBis Then tmpAZt.AutoLogDatumBis = oneAZT.AutoLogDatumBis
                    End If
                    tmpAZtCount += 1
                Next

                ' A group always has at least one member, so tmpAZt is set by this point.
                Dim dataRow As C1.Win.C1FlexGrid.Row = Me.Grid_Arbeitszeit.Rows.Add
                dataRow.Height = 2 * Me.Grid_Arbeitszeit.Rows.DefaultSize

                Me.Grid_Arbeitszeit_FillRow(cRow, tmpAZt)
                cRow += 1
            Next

        End If


        ' Sums whose person had no KoArt <= 0 row are still in the dictionary, because FillRow
        ' removes each key it folds. They are added here as separate rows.
        If Me.myZeit1Kumulierung IsNot Nothing Then
            If Me.myZeit1Kumulierung.Count > 0 Then
            For Each oneAZt As bnMOBBasis.cls_Arbeitszeit In Me.myZeit1Kumulierung.Values
                If Not Me.myLoAInaktiv.Contains(oneAZt.Lohnart) Then
                    Dim dataRow As C1.Win.C1FlexGrid.Row = Me.Grid_Arbeitszeit.Rows.Add
                    dataRow.Height = 2 * Me.Grid_Arbeitszeit.Rows.DefaultSize

                    Me.Grid_Arbeitszeit_FillRow(cRow, oneAZt)
                    cRow += 1
                End If
            Next
            End If
        End If
        ' Same for the Zeit2 sums left over after the normal rows.
        If Me.myZeit2Kumulierung IsNot Nothing Then
            If Me.myZeit2Kumulierung.Count > 0 Then
                For Each oneAZt As bnMOBBasis.cls_Arbeitszeit In Me.myZeit2Kumulierung.Values
                    If Not Me.myLoAInaktiv.Contains(oneAZt.Lohnart) Then
                        Dim dataRow As C1.Win.C1FlexGrid.Row = Me.Grid_Arbeitszeit.Rows.Add
                        dataRow.Height = 2 * Me.Grid_Arbeitszeit.Rows.DefaultSize

                        Me.Grid_Arbeitszeit_FillRow(cRow, oneAZt)
                        cRow += 1
                    End If
                Next
            End If
        End If

        ' Column widths are recalculated only after every row has its final text.
        Me.Grid_Arbeitszeit.AutoSizeCols(5)
        Me.Grid_Arbeitszeit.Redraw = True
        Me.GridComplete = True
    End Sub

    ''' <summary>
    ''' Fills the title box only while it is empty, so later calls from the checkbox handler keep
    ''' the list and the current selection.
    ''' </summary>
    Private Sub AktualisiereTitelAnzeige()
        If Me.cb_Mat_Titel.Items.Count = 0 Then
            Me.GridComplete = False
            '###############################################################
            '### DropDown-Auswahlfeld befüllen
            '###############################################################
            Me.myPositionen = bnMOBBasis.clsFunctions.getAuftragPositionen(Me.myMontageauftragsnummer, Me.iMontageauftragsART, Me.iHistoryDaten)
            ' With no title positions the box stays hidden, and the confirm handler then passes an
            ' empty title.
            If Me.myPositionen.oTitelPositionen.Count > 0 Then
                Me.cb_Mat_Titel.Visible = True
                Me.lbl_Mat_Titel.Visible = True
                For Each oneTitel As bnMOBBasis.cls_Position In Me.myPositionen.oTitelPositionen
                    ' Each item shows "PosTitel  PosText1" and carries PosTitel as its value,
                    ' which the confirm handler reads through SelectedValue.
                    Me.cb_Mat_Titel.Items.Add(oneTitel.PosTitel & "  " & oneTitel.PosText1, oneTitel.PosTitel)
                Next
                ' Preselects the first title, so a visible box always has a selection.
                Me.cb_Mat_Titel.SelectedIndex = 0
            Else
                Me.cb_Mat_Titel.Visible = False
                Me.lbl_Mat_Titel.Visible = False
            End If
            Me.GridComplete = True
        End If
    End Sub


    ''' <summary>
    ''' Writes one grid row for an entry. It folds in any pending Zeit1 or Zeit2 sum, applies
    ''' rounding and the AW factor, chooses the article source by KoArt and Pauschalartikel binding,
    ''' then stores quantity, unit, price, catalog, article text and Kostenart.
    ''' </summary>
    Private Sub Grid_Arbeitszeit_FillRow(RowIndex As Integer, myAZt As bnMOBBasis.cls_Arbeitszeit)

        ' Only entries with StdUebergeben = 0 start checked. Entries already carried over show up
        ' unchecked on the next opening.
        If myAZt.StdUebergeben = 0 Then
            Me.Grid_Arbeitszeit.SetData(RowIndex, "OK", CBool(True), True)
        Else
            Me.Grid_Arbeitszeit.SetData(RowIndex, "OK", CBool(False), True)
        End If

        Me.Grid_Arbeitszeit.SetData(RowIndex, "ID", myAZt.ID)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Datum", myAZt.Datum)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "PersonalNr", myAZt.PersonalNr)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Name", myAZt.Name)


        ' The displayed quantity is built in this local variable, so folding, rounding and the AW
        ' factor leave myAZt.StdBzwAnzahl unchanged.
        Dim dZeitMenge As Decimal = myAZt.StdBzwAnzahl

        ' Only KoArt <= 0 rows absorb sums. Example: PersonalNr 102 with a 6.0 h normal row and
        ' 1.5 h of Zeit1 shows 7.5 h. The key is then removed, so a second normal row of the same
        ' person gets nothing more.
        If myAZt.KoArt <= 0 Then
            If Me.myZeit1Kumulierung IsNot Nothing Then
                If Me.myZeit1Kumulierung.ContainsKey(myAZt.PersonalNr) Then
                    dZeitMenge += Me.myZeit1Kumulierung(myAZt.PersonalNr).StdBzwAnzahl
                    ' The accumulated remarks, each ending in a line break, are put in front of
                    ' the entry's own remark. This changes the entry object and therefore the
                    ' [BEMERKUNG] placeholder below.
                    myAZt.Bemerkung = Me.myZeit1Kumulierung(myAZt.PersonalNr).Bemerkung & myAZt.Bemerkung
                    If Me.myZeit1KumulierungVerarbeitet Is Nothing Then Me.myZeit1KumulierungVerarbeitet = New List(Of bnMOBBasis.cls_Arbeitszeit)
                    ' A clone is kept before the key is removed, so the confirm handler can still
                    ' write StdUebergeben for the folded sum.
                    Me.myZeit1KumulierungVerarbeitet.Add(Me.myZeit1Kumulierung(myAZt.PersonalNr).Clone)
                    Me.myZeit1Kumulierung.Remove(myAZt.PersonalNr)
                End If
            End If
            ' Same folding for the Zeit2 sum, applied after Zeit1, so Zeit2 remarks end up in
            ' front of the Zeit1 remarks.
            If Me.myZeit2Kumulierung IsNot Nothing Then
                If Me.myZeit2Kumulierung.ContainsKey(myAZt.PersonalNr) Then
                    dZeitMenge += Me.myZeit2Kumulierung(myAZt.PersonalNr).StdBzwAnzahl
                    myAZt.Bemerkung = Me.myZeit2Kumulierung(myAZt.PersonalNr).Bemerkung & myAZt.Bemerkung
                    If Me.myZeit2KumulierungVerarbeitet Is Nothing Then Me.myZeit2KumulierungVerarbeitet = New List(Of bnMOBBasis.cls_Arbeitszeit)
                    Me.myZeit2KumulierungVerarbeitet.Add(Me.myZeit2Kumulierung(myAZt.PersonalNr).Clone)
                    Me.myZeit2Kumulierung.Remove(myAZt.PersonalNr)
                End If
            End If
        End If

        '###############################################################################################################
        '### Rundung der Arbeitszeit wenn es sich um eine normale Arbeitszeit handelt
        '### die Einstellung in den Optionen muss aktiv sein oder die Arbeitszeit muss eine ZT1 oder ZT2 als Monteur hergeben
        '### der Monteur muss die Einstellung zum runden der Zeiten aktiv haben
        '### das Skript soll als Ergebniss eine Zeit liefern die in jedem fall aufgerundet wird.
        '###############################################################################################################
        If (myAZt.KoArt <= 0 And Me.objSettings.ArbZtRunden = 1) Or
           (myAZt.KoArt = 1 And Me.objSettings.Zeit1Runden = 1) Or
           (myAZt.KoArt = 2 And Me.objSettings.Zeit2Runden = 1) Then
            ' Used when the RundenAuf setting lies outside 0 to 2. The cases select quarter, half
            ' and whole hours.
            Dim dRundungsFaktor As Decimal = 0.1
            If myAZt.KoArt <= 0 Then
                Select Case Me.objSettings.ArbZtRundenAuf
                    Case 0 : dRundungsFaktor = 0.25
                    Case 1 : dRundungsFaktor = 0.5
                    Case 2 : dRundungsFaktor = 1
                End Select
            ElseIf myAZt.KoArt = 1 Then
                Select Case Me.objSettings.Zeit1RundenAuf
                    Case 0 : dRundungsFaktor = 0.25
                    Case 1 : dRundungsFaktor = 0.5
                    Case 2 : dRundungsFaktor = 1
                End Select
            ElseIf myAZt.KoArt = 2 Then
                Select Case Me.objSettings.Zeit2RundenAuf
                    Case 0 : dRundungsFaktor = 0.25
                    Case 1 : dRundungsFaktor = 0.5
                    Case 2 : dRundungsFaktor = 1
                End Select
            End If
            ' Rounding applies to the folded total, for example 6.0 + 1.5, and not to each part.
            dZeitMenge = bnMOBBasis.clsFunctions.MathematicRound((dZeitMenge), dRundungsFaktor)
        End If

        ' AW factor mode needs the setting to be active, the order category to be in the include
        ' filter (or that filter to be empty), the category to be outside the exclude filter (or
        ' that filter to be empty), and the quantity to lie between the thresholds. It applies to
        ' every KoArt.
        Dim bIsAWFaktorMode As Boolean = False
        If Me.objSettings.ArbZtAWAktiv = 1 Then
            If Me.objSettings.ArbZtAWKategorieFilter = "" Or getAuftragsKategorieIsInString(Me.objSettings.ArbZtAWKategorieFilter) Then
                If Me.objSettings.ArbZtAWKategorieFilterAusschluss = "" Or getAuftragsKategorieIsInString(Me.objSettings.ArbZtAWKategorieFilterAusschluss) = False Then
                    '################################################################################
                    'Überprüfung ob der Faktor aus dem Abzug der Schwellen gegeben ist
                    '################################################################################
                    If Me.objSettings.ArbZtAWAbSchwelle <= dZeitMenge Then
                        ' A BisSchwelle of 0 means there is no upper limit. Example: AbSchwelle
                        ' 0.5, BisSchwelle 0 and factor 12 turn 2.25 h into 27.
                        If Me.objSettings.ArbZtAWBisSchwelle = 0 Or Me.objSettings.ArbZtAWBisSchwelle >= dZeitMenge Then
                            bIsAWFaktorMode = True
                            dZeitMenge = dZeitMenge * CDec(Me.objSettings.ArbZtAWFaktor)

                            ' The first four characters are the catalog and the rest is the
                            ' article number. ~ becomes the Lohnart, + becomes KoArtX and #
                            ' becomes PersonalNr. Example: "ABCD~-#" with Lohnart 5 and PersonalNr
                            ' 102 gives catalog "ABCD" and number "5-102".
                            If Me.objSettings.ArbZtAWArtNr.Length > 4 Then
                                Dim sMyFkArtikelnummer As String = Me.objSettings.ArbZtAWArtNr
                                If sMyFkArtikelnummer.Contains("~") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("~", myAZt.Lohnart.ToString)
                                If sMyFkArtikelnummer.Contains("+") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("+", myAZt.KoArtX.ToString)
                                If sMyFkArtikelnummer.Contains("#") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("#", myAZt.PersonalNr.ToString)

                                ' More than four characters are required, so the number always
                                ' keeps at least one character after the catalog is removed.
                                Dim sMyFkArtikelkatalog As Object = sMyFkArtikelnummer.Substring(0, 4)
                                sMyFkArtikelnummer = sMyFkArtikelnummer.Remove(0, 4)

                                Dim MyFkArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(sMyFkArtikelnummer, sMyFkArtikelkatalog)
                                If MyFkArtikel IsNot Nothing Then
                                    ' The article's HerstNummer selects how the factored quantity
                                    ' is rounded: "0" uses CommercialRound to 0 places and "1"
                                    ' uses CeilingRound. Any other value, or a missing article,
                                    ' keeps the quantity unrounded.
                                    If MyFkArtikel.HerstNummer = "0" Then
                                        dZeitMenge = bnMOBBasis.clsFunctions.CommercialRound(dZeitMenge, 0)
                                    ElseIf MyFkArtikel.HerstNummer = "1" Then
                                        dZeitMenge = bnMOBBasis.clsFunctions.CeilingRound(dZeitMenge)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Shows the remark including any folded Zeit1 or Zeit2 remarks.
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Bemerkungen", myAZt.Bemerkung)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Lohnart", myAZt.Lohnart)
        ' The flag is only ever set. Rows are new on each rebuild, so no stale value remains.
        If myAZt.AutoLogIDVon > 0 Then Me.Grid_Arbeitszeit.SetData(RowIndex, "AutoLog", CBool(True))

        Dim sKatalog As String = ""
        Dim sArtikelnummer As String = ""
        Dim sArtikeltext As String = ""
        Dim sBezeichnungZeit As String = ""
        Dim sArtikeleinheit As String = ""
        Dim dArtikelpreis As Decimal = 0.0
        ' These defaults stay in place when no branch below resolves an article, for example when
        ' the article lookup fails.
        Dim eKostenart As Integer = 19

        ' KoArt <= 0 rows take their article either from the fitter, or from the AW article when
        ' AW factor mode applies, or from the Pauschalartikel bound to their Lohnart.
        If myAZt.KoArt <= 0 Then
            ' This call also loads myPSCListVariabel and myPSCListFix, which getPauschalartikel in
            ' the Else branch needs.
            If Me.isPauschalartikelgebunden(myAZt.Lohnart) = False Then
                Dim sMyFkArtikelnummer As String = ""
                If bIsAWFaktorMode = False Then
                    ' If no fitter matches, getMonteur returns a fresh cls_Monteur instead of
                    ' Nothing.
                    sMyFkArtikelnummer = Me.getMonteur(myAZt.PersonalNr).PersArtikelNr
                Else
                    sMyFkArtikelnummer = Me.objSettings.ArbZtAWArtNr
                End If

                ' Same placeholder substitution as for the AW article, so a per-fitter pattern can
                ' still depend on Lohnart, KoArtX or PersonalNr.
                If sMyFkArtikelnummer.Contains("~") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("~", myAZt.Lohnart.ToString)
                If sMyFkArtikelnummer.Contains("+") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("+", myAZt.KoArtX.ToString)
                If sMyFkArtikelnummer.Contains("#") Then sMyFkArtikelnummer = sMyFkArtikelnummer.Replace("#", myAZt.PersonalNr.ToString)

                ' Four characters or fewer means there is no catalog article, and the row becomes
                ' a manual "_man" article.
                If sMyFkArtikelnummer.Length > 4 Then
                    '###############################################################################################################
                    '### Artikelinformation holen
                    '###############################################################################################################
                    sKatalog = sMyFkArtikelnummer.Substring(0, 4)
                    sArtikelnummer = sMyFkArtikelnummer.Remove(0, 4)

                    Dim MyFkArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(sArtikelnummer, sKatalog)
                    If MyFkArtikel IsNot Nothing Then
                        ' An article is accepted only if its number matches the requested one,
                        ' ignoring case. A different article returned by the lookup is reported as
                        ' not identical.
                        If MyFkArtikel.Artikelnummer.Equals(sArtikelnummer, StringComparison.CurrentCultureIgnoreCase) Then
                            '###############################################################################################################
                            '### Ersetzung definierter Variablen In den Texten des Arbeitszeitkopfes
                            '###############################################################################################################
                            sArtikeltext = MyFkArtikel.Kurztext1.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                            ' The second text line is added only when Kurztext2 is not empty, so
                            ' single-line articles add no empty line.
                            If MyFkArtikel.Kurztext2 <> "" Then sArtikeltext &= vbNewLine & MyFkArtikel.Kurztext2.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                            sArtikeleinheit = MyFkArtikel.Mengeneinheit
                            dArtikelpreis = MyFkArtikel.BruttoPreis
                            eKostenart = MyFkArtikel.Kostenart
                        Else
                            '###############################################################################################################
                            '### Artikel wurde nicht gefunden
                            '###############################################################################################################
                            sArtikeltext = "Artikel nicht gefunden / nicht identisch"
                            ' The label is only appended to, so every failed lookup, including
                            ' repeats over later rebuilds, adds " / " and the catalog again.
                            Me.lbl_Warnhinweis.Visible = True
                            Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                        End If
                    Else
                        '###############################################################################################################
                        '### Artikel wurde nicht gefunden
                        '###############################################################################################################
                        sArtikeltext = "Artikel nicht gefunden"
                        Me.lbl_Warnhinweis.Visible = True
                        Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                    End If
                Else
                    '###############################################################################################################
                    '### Normale Arbeitszeit
                    '### ... immer als manueller Artikel im Katalog "_man"
                    '###############################################################################################################
                    sKatalog = "_man"
                    ' The leading underscore of "_man" is what the confirm handler tests to build
                    ' a manual article from the grid cells.
                    sArtikelnummer = ""
                    sArtikeltext = "Arbeitszeit " & myAZt.Name
                    sBezeichnungZeit = "Arbeitszeit"
                    ' Only the first line is capped at 40 characters before the date line is
                    ' added. Example: "Arbeitszeit " followed by a 35-character name is cut to 40.
                    If sArtikeltext.Length > 40 Then sArtikeltext = sArtikeltext.Substring(0, 40)
                    sArtikeltext &= vbNewLine & "am " & myAZt.Datum.ToString("dd.MM.yyyy")
                    sArtikeleinheit = "Std."
                    dArtikelpreis = 0.0
                    eKostenart = 19
                End If
            Else

                ' Relies on the lists loaded by the isPauschalartikelgebunden call above. If
                ' nothing matches, a fresh clsMOBPauschalartikel is returned.
                Dim oMyPauschalartikel As bnMOBBasis.clsMOBPauschalartikel = Me.getPauschalartikel(myAZt.Lohnart)

                ' The same ~, + and # placeholders apply to the Pauschalartikel number.
                Dim tmpPauschalartikelnummer As String = oMyPauschalartikel.sArtikelnr
                If tmpPauschalartikelnummer.Contains("~") Then tmpPauschalartikelnummer = tmpPauschalartikelnummer.Replace("~", myAZt.Lohnart.ToString)
                If tmpPauschalartikelnummer.Contains("+") Then tmpPauschalartikelnummer = tmpPauschalartikelnummer.Replace("+", myAZt.KoArtX.ToString)
                If tmpPauschalartikelnummer.Contains("#") Then tmpPauschalartikelnummer = tmpPauschalartikelnummer.Replace("#", myAZt.PersonalNr.ToString)

                If tmpPauschalartikelnummer.Length > 4 Then
                    '###############################################################################################################
                    '### Artikelinformation holen
                    '###############################################################################################################
                    sKatalog = tmpPauschalartikelnummer.Substring(0, 4)
                    sArtikelnummer = tmpPauschalartikelnummer.Remove(0, 4)

                    Dim MyFkArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(sArtikelnummer, sKatalog)
                    If MyFkArtikel IsNot Nothing Then
                        If MyFkArtikel.Artikelnummer.Equals(sArtikelnummer, StringComparison.CurrentCultureIgnoreCase) Then
                            '###############################################################################################################
                            '### Ersetzung definierter Variablen In den Texten des Arbeitszeitkopfes
                            '###############################################################################################################
                            sArtikeltext = MyFkArtikel.Kurztext1.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                            If MyFkArtikel.Kurztext2 <> "" Then sArtikeltext &= vbNewLine & MyFkArtikel.Kurztext2.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                            ' For a catalog Pauschalartikel the price is always BruttoPreis.
                            ' VerarbMerker 3 also sets the quantity to 1 and replaces any folded,
                            ' rounded or factored value.
                            Dim _myLohnart As bnMOBBasis.cls_Lohnart = bnMOBBasis.clsFunctions.getLohnart(myAZt.Lohnart)
                            If _myLohnart.VerarbMerker = 3 Then
                                dZeitMenge = 1
                                dArtikelpreis = MyFkArtikel.BruttoPreis
                            ElseIf _myLohnart.VerarbMerker = 2 Then
                                dArtikelpreis = MyFkArtikel.BruttoPreis
                            Else
                                dArtikelpreis = MyFkArtikel.BruttoPreis
                            End If
                            sArtikeleinheit = MyFkArtikel.Mengeneinheit
                            eKostenart = MyFkArtikel.Kostenart
                        Else
                            '###############################################################################################################
                            '### Artikel wurde nicht gefunden
                            '###############################################################################################################
                            sArtikeltext = "Artikel nicht gefunden"
                            Me.lbl_Warnhinweis.Visible = True
                            Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                        End If
                    Else
                        '###############################################################################################################
                        '### Artikel wurde nicht gefunden
                        '###############################################################################################################
                        sArtikeltext = "Artikel nicht gefunden"
                        Me.lbl_Warnhinweis.Visible = True
                        Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                    End If


                Else
                    '###############################################################################################################
                    '### Ersetzung definierter Variablen In den Texten des Arbeitszeitkopfes
                    '###############################################################################################################
                    sKatalog = "_man"
                    sArtikelnummer = ""
                    sArtikeltext = oMyPauschalartikel.sManArtikelKurztext1 & vbNewLine & oMyPauschalartikel.sManArtikelKurztext2
                    sBezeichnungZeit = oMyPauschalartikel.sBezeichnung
                    sArtikeleinheit = oMyPauschalartikel.sManArtikelEinheit

                    Dim _myLohnart As bnMOBBasis.cls_Lohnart = bnMOBBasis.clsFunctions.getLohnart(myAZt.Lohnart)
                    ' For a manual Pauschalartikel, VerarbMerker 3 restores the entry's raw
                    ' StdBzwAnzahl and uses ErmBetrag as the price. 2 uses the Lohnart FixBetrag,
                    ' and any other value gives a price of 0.
                    If _myLohnart.VerarbMerker = 3 Then
                        dZeitMenge = myAZt.StdBzwAnzahl
                        dArtikelpreis = myAZt.ErmBetrag
                    ElseIf _myLohnart.VerarbMerker = 2 Then
                        dArtikelpreis = _myLohnart.FixBetrag
                    Else
                        dArtikelpreis = 0.0
                    End If
                    eKostenart = oMyPauschalartikel.iManArtikelKostenart
                End If
            End If

        ElseIf myAZt.KoArt = 1 Then
            ' KoArt 1 rows that were not folded use the configured Zeit1 article pattern.
            Dim tmpLanArtikelnummer As String = Me.objSettings.Zeit1Artikelnr
            If tmpLanArtikelnummer.Contains("~") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("~", myAZt.Lohnart.ToString)
            If tmpLanArtikelnummer.Contains("+") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("+", myAZt.KoArtX.ToString)
            If tmpLanArtikelnummer.Contains("#") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("#", myAZt.PersonalNr.ToString)

            ' With four characters or fewer the row is a manual Zeit1 item, named after
            ' Zeit1Bezeichnung.
            If tmpLanArtikelnummer.Length > 4 Then
                '###############################################################################################################
                '### Artikelinformation holen
                '###############################################################################################################
                sKatalog = tmpLanArtikelnummer.Substring(0, 4)
                sArtikelnummer = tmpLanArtikelnummer.Remove(0, 4)

                Dim MyFkArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(sArtikelnummer, sKatalog)
                If MyFkArtikel IsNot Nothing Then
                    If MyFkArtikel.Artikelnummer.Equals(sArtikelnummer, StringComparison.CurrentCultureIgnoreCase) Then
                        '###############################################################################################################
                        '### Ersetzung definierter Variablen In den Texten des Arbeitszeitkopfes
                        '###############################################################################################################
                        sArtikeltext = MyFkArtikel.Kurztext1.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt))
                        ' Unlike the KoArt 0 and KoArt 2 branches, KoArt 1 texts replace only the
                        ' date, time and pause placeholders, so [MONTEURNAME] and [BEMERKUNG] stay
                        ' literal.
                        If MyFkArtikel.Kurztext2 <> "" Then sArtikeltext &= vbNewLine & MyFkArtikel.Kurztext2.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt))
                        sArtikeleinheit = MyFkArtikel.Mengeneinheit
                        dArtikelpreis = MyFkArtikel.BruttoPreis
                        eKostenart = MyFkArtikel.Kostenart
                    Else
                        '###############################################################################################################
                        '### Artikel wurde nicht gefunden
                        '###############################################################################################################
                        sArtikeltext = "Artikel nicht gefunden"
                        Me.lbl_Warnhinweis.Visible = True
                        Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                    End If
                Else
                    '###############################################################################################################
                    '### Artikel wurde nicht gefunden
                    '###############################################################################################################
                    sArtikeltext = "Artikel nicht gefunden"
                    Me.lbl_Warnhinweis.Visible = True
                    Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                End If
            Else
                '###############################################################################################################
                '### Normale Arbeitszeit
                '###############################################################################################################
                sKatalog = "_man"
                sArtikelnummer = ""
                sArtikeltext = Me.objSettings.Zeit1Bezeichnung
                sBezeichnungZeit = Me.objSettings.Zeit1Bezeichnung
                ' With Zeit1ProMonteur = 1 the fitter's name is added before the 40-character cap.
                If Me.objSettings.Zeit1ProMonteur = 1 Then sArtikeltext &= " " & myAZt.Name
                If sArtikeltext.Length > 40 Then sArtikeltext = sArtikeltext.Substring(0, 40)
                sArtikeltext &= vbNewLine & "am " & myAZt.Datum.ToString("dd.MM.yyyy")
                sArtikeleinheit = "Std."
                dArtikelpreis = 0.0
                ' Manual Zeit1 items take their Kostenart from the setting instead of the default
                ' 19.
                eKostenart = Me.objSettings.Zeit1KoArtDefault
            End If
        ElseIf myAZt.KoArt = 2 Then
            ' KoArt 2 mirrors KoArt 1, but its texts also replace [MONTEURNAME] and [BEMERKUNG].
            Dim tmpLanArtikelnummer As String = Me.objSettings.Zeit2Artikelnr
            If tmpLanArtikelnummer.Contains("~") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("~", myAZt.Lohnart.ToString)
            If tmpLanArtikelnummer.Contains("+") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("+", myAZt.KoArtX.ToString)
            If tmpLanArtikelnummer.Contains("#") Then tmpLanArtikelnummer = tmpLanArtikelnummer.Replace("#", myAZt.PersonalNr.ToString)

            If tmpLanArtikelnummer.Length > 4 Then
                '###############################################################################################################
                '### Artikelinformation holen
                '###############################################################################################################
                sKatalog = tmpLanArtikelnummer.Substring(0, 4)
                sArtikelnummer = tmpLanArtikelnummer.Remove(0, 4)

                Dim MyFkArtikel As bnMOBBasis.cls_Artikel = bnMOBBasis.clsFunctions.getArtikel(sArtikelnummer, sKatalog)
                If MyFkArtikel IsNot Nothing Then
                    If MyFkArtikel.Artikelnummer.Equals(sArtikelnummer, StringComparison.CurrentCultureIgnoreCase) Then
                        '###############################################################################################################
                        '### Ersetzung definierter Variablen In den Texten des Arbeitszeitkopfes
                        '###############################################################################################################
                        sArtikeltext = MyFkArtikel.Kurztext1.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                        If MyFkArtikel.Kurztext2 <> "" Then sArtikeltext &= vbNewLine & MyFkArtikel.Kurztext2.Replace("DD.MM.YYYY", myAZt.Datum.ToString("dd.MM.yyyy")).Replace("VV:VV", myAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", myAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(myAZt)).Replace("[MONTEURNAME]", myAZt.Name).Replace("[BEMERKUNG]", myAZt.Bemerkung)
                        sArtikeleinheit = MyFkArtikel.Mengeneinheit
                        dArtikelpreis = MyFkArtikel.BruttoPreis
                        eKostenart = MyFkArtikel.Kostenart
                    Else
                        '###############################################################################################################
                        '### Artikel wurde nicht gefunden
                        '###############################################################################################################
                        sArtikeltext = "Artikel nicht gefunden"
                        Me.lbl_Warnhinweis.Visible = True
                        Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                    End If
                Else
                    '###############################################################################################################
                    '### Artikel wurde nicht gefunden
                    '###############################################################################################################
                    sArtikeltext = "Artikel nicht gefunden"
                    Me.lbl_Warnhinweis.Visible = True
                    Me.lbl_Warnhinweis.Text &= " / " & sKatalog
                End If
            Else
                '###############################################################################################################
                '### Normale Arbeitszeit
                '###############################################################################################################
                sKatalog = "_man"
                sArtikelnummer = ""
                sArtikeltext = Me.objSettings.Zeit2Bezeichnung
                sBezeichnungZeit = Me.objSettings.Zeit2Bezeichnung
                If Me.objSettings.Zeit2ProMonteur = 1 Then sArtikeltext &= " " & myAZt.Name
                If sArtikeltext.Length > 40 Then sArtikeltext = sArtikeltext.Substring(0, 40)
                sArtikeltext &= vbNewLine & "am " & myAZt.Datum.ToString("dd.MM.yyyy")
                sArtikeleinheit = "Std."
                dArtikelpreis = 0.0
                eKostenart = Me.objSettings.Zeit2KoArtDefault
            End If
        End If


        Me.Grid_Arbeitszeit.SetData(RowIndex, "Arbeitszeit", dZeitMenge, True)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Einheit", sArtikeleinheit)
        ' The price is written in both cases, because the confirm handler reads it for manual
        ' articles. Without the right, the cell only gets the "ausgeblendet" style.
        If Me.objSettings.GetRight(bnMOBBasis.clsSettings.BenutzerRecht.Arbeitszeit_Preis_einsehen) = 0 Then
            Me.Grid_Arbeitszeit.SetData(RowIndex, "Betrag", dArtikelpreis)
            Me.Grid_Arbeitszeit.SetCellStyle(RowIndex, Me.Grid_Arbeitszeit.Cols("Betrag").Index, "ausgeblendet")
        Else
            Me.Grid_Arbeitszeit.SetData(RowIndex, "Betrag", dArtikelpreis)
        End If
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Katalog", sKatalog)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Artikelnummer", sArtikelnummer)
        Me.Grid_Arbeitszeit.SetData(RowIndex, "Artikeltext", sArtikeltext)
        ' The confirm handler reads KA back as the Kostenart of manual and fallback articles.
        Me.Grid_Arbeitszeit.SetData(RowIndex, "KA", CInt(eKostenart))

        ' Helper column with the time label of manual rows. The confirm handler uses it as the
        ' first text of a fallback article.
        Me.Grid_Arbeitszeit.SetData(RowIndex, "_BezeichnungZeit", sBezeichnungZeit)
    End Sub

    ''' <summary>
    ''' Linear search by PersonalNr. It never returns Nothing: without a match the caller gets a
    ''' new, empty cls_Monteur. myMonteure must already be loaded.
    ''' </summary>
    Private Function getMonteur(ByVal PersNr As Integer) As bnMOBBasis.cls_Monteur
        getMonteur = New bnMOBBasis.cls_Monteur
        For Each oneMonteur As bnMOBBasis.cls_Monteur In Me.myMonteure
            If oneMonteur.PersonalNr = PersNr Then
                getMonteur = oneMonteur
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds the grid when the grouping mode changes, but only after Load has completed.
    ''' </summary>
    Private Sub cb_AZtKumulieren_CheckedChanged(sender As Object, e As EventArgs) Handles cb_AZtKumulieren.CheckedChanged
        If Me.bFirstLoadDone Then
            AktualisiereAnzeige()
            AktualisiereTitelAnzeige()
        End If
    End Sub


    ''' <summary>
    ''' Saves the window layout under the key that Load restores.
    ''' </summary>
    Private Sub frmArbZtInPosition_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmArbZtInPosition2", True)
    End Sub

    ''' <summary>
    ''' Closes without raising the event, so AZt_Uebernommen stays False.
    ''' </summary>
    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Turns the checked rows into article selections, marks the underlying entries as carried
    ''' over, writes back the folded Zeit1 and Zeit2 sums when configured, raises
    ''' ArtikelAuswahlRückgabe and closes.
    ''' </summary>
    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click

        ' Disabled at once so a second click cannot create duplicates. It is enabled again only
        ' when the title check rejects the selection.
        Me.but_Übernehmen.Enabled = False

        '#################################################################
        'Übertragung des Titels, in den die Artikel hinzugefügt werden sollen
        '#################################################################
        Dim myUebTitel As String = ""
        ' A title is passed only when the box is visible. Otherwise myUebTitel stays "" and
        ' myPositionen is not used.
        If Me.cb_Mat_Titel.Visible Then
            myUebTitel = CStr(Me.cb_Mat_Titel.SelectedValue)
            ' A title that has subtitles cannot take new positions, so the user has to choose a
            ' different title.
            If myPositionen.bTitelHasSubtitel(myUebTitel) Then
                MessageBox.Show("In diesem Vorgang wurde mit Titeln gearbeitet. Vor der Erfassung neuer Positionen muss daher einer der vorhandenen Titel gewählt werden.", "Untertitel vorhanden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Me.but_Übernehmen.Enabled = True
                Exit Sub
            End If
        End If

        Dim bHasValue As Boolean = False
        Dim eArtAuswahl As New ALVEDOR.MOB.bnMOBArtAuswahl.ArtAuswahlEventArgs

        ' Row 0 is the header. Only rows whose OK box is checked are carried over.
        For myCount As Integer = 1 To Me.Grid_Arbeitszeit.Rows.Count - 1
            If Me.Grid_Arbeitszeit.GetData(myCount, "OK") = True Then
                Dim dMenge As Decimal = 0
                ' The quantity is read back from the grid cell as the user left it. A failed parse
                ' or an empty cell gives 0.
                If Me.Grid_Arbeitszeit.GetData(myCount, "Arbeitszeit") IsNot Nothing Then Decimal.TryParse(Me.Grid_Arbeitszeit.GetData(myCount, "Arbeitszeit").ToString, dMenge)
                '#################################################################
                'Arbeitszeit ID zur Rückmeldung und zum Update
                '#################################################################
                Dim iAZtID As Integer = -1
                ' A failed parse leaves -1. The ID is used both to fetch the stored entry again
                ' and as fk_AZtID of the selection.
                Integer.TryParse(Me.Grid_Arbeitszeit.GetData(myCount, "ID").ToString, iAZtID)
                '#################################################################
                'Arbeitszeit Vorgabe zum updaten des Bemerkungsfeldes
                '#################################################################
                Dim oMyAZt As bnMOBBasis.cls_Arbeitszeit = bnMOBBasis.clsFunctions.getAuftragAZt(iAZtID, Me.iMontageauftragsART, Me.iHistoryDaten)
                '#################################################################
                'Arbeitszeit Datum zur Bemerkungsersetzung
                '#################################################################
                Dim dtDatum As Date = Date.Today
                Date.TryParse(Me.Grid_Arbeitszeit.GetData(myCount, "Datum").ToString, dtDatum)
                '#################################################################
                'Arbeitszeit Artikelnummer / Katalog
                '#################################################################
                Dim sArtikelnummer As String = Me.Grid_Arbeitszeit.GetData(myCount, "Artikelnummer").ToString
                Dim sKatalog As String = Me.Grid_Arbeitszeit.GetData(myCount, "Katalog").ToString
                Dim oMyArtikel As New bnMOBBasis.cls_Artikel
                Dim sParamIntern As String = ""

                ' Catalog rows use a real catalog code. Manual rows start with "_" and are built
                ' purely from the grid cells.
                If Not sKatalog.StartsWith("_") Then
                    '#################################################################
                    'Arbeitszeit kommt aus dem Katalog
                    '#################################################################
                    oMyArtikel = bnMOBBasis.clsFunctions.getArtikel(sArtikelnummer, sKatalog)
                    ' A matching catalog article keeps its own data. Only its texts are rewritten,
                    ' depending on the grouping mode.
                    If oMyArtikel.Artikelnummer.Equals(sArtikelnummer, StringComparison.CurrentCultureIgnoreCase) Then
                        ' Not grouped: the placeholders are filled from the stored entry fetched
                        ' again by ID, not from the grid text.
                        If Me.cb_AZtKumulieren.Checked = False Then
                            '#################################################################
                            'Arbeitszeit kommt aus dem Katalog und wird nicht kumuliert
                            '#################################################################
                            oMyArtikel.Kurztext1 = oMyArtikel.Kurztext1.Replace("DD.MM.YYYY", dtDatum.ToString("dd.MM.yyyy")).Replace("VV:VV", oMyAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", oMyAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(oMyAZt)).Replace("[MONTEURNAME]", oMyAZt.Name).Replace("[BEMERKUNG]", oMyAZt.Bemerkung)
                            oMyArtikel.Kurztext2 = oMyArtikel.Kurztext2.Replace("DD.MM.YYYY", dtDatum.ToString("dd.MM.yyyy")).Replace("VV:VV", oMyAZt.AutoLogDatumVon.ToString("HH:mm")).Replace("BB:BB", oMyAZt.AutoLogDatumBis.ToString("HH:mm")).Replace("PP:PP", getAZtPauseFromAZtInTimeSpan(oMyAZt)).Replace("[MONTEURNAME]", oMyAZt.Name).Replace("[BEMERKUNG]", oMyAZt.Bemerkung)
                        Else
                            '#################################################################
                            'Arbeitszeit kommt aus dem Katalog und wird kumuliert
                            '#################################################################
                            Dim sEingeAbeit As String = Me.Grid_Arbeitszeit.GetData(myCount, "Artikeltext").ToString
                            ' Grouped: the merged row's displayed text is taken over as it stands,
                            ' and the selection is marked "kumuliert".
                            If sEingeAbeit.Contains(vbNewLine) Then
                                ' Splitting "line1" + CRLF + "line2" at CR gives "line1" and LF +
                                ' "line2". The LF is then stripped, and any third line is dropped.
                                Dim myAbeit As String() = sEingeAbeit.Split(vbCr)
                                If myAbeit.Length >= 2 Then
                                    oMyArtikel.Kurztext1 = myAbeit(0).Replace(vbCr, "").Replace(vbLf, "")
                                    oMyArtikel.Kurztext2 = myAbeit(1).Replace(vbCr, "").Replace(vbLf, "")
                                End If
                            Else
                                oMyArtikel.Kurztext1 = sEingeAbeit
                            End If
                            sParamIntern &= "kumuliert"
                        End If
                    Else
                        '#################################################################
                        'Arbeitszeit war noch im Katalog aber entspricht nicht der Übergabe
                        '#################################################################
                        oMyArtikel.Bereich = sKatalog
                        oMyArtikel.Artikelnummer = sArtikelnummer

                        If Me.Grid_Arbeitszeit.GetData(myCount, "_BezeichnungZeit") IsNot Nothing Then
                            oMyArtikel.Kurztext1 = Me.Grid_Arbeitszeit.GetData(myCount, "_BezeichnungZeit").ToString
                        Else
                            oMyArtikel.Kurztext1 = "Arbeitszeit"
                        End If

                        oMyArtikel.Kurztext1 &= " " & Me.Grid_Arbeitszeit.GetData(myCount, "Name").ToString
                        ' Kurztext1 is capped at 40 characters after the name is added. Kurztext2
                        ' carries only the date.
                        If oMyArtikel.Kurztext1.Length > 40 Then oMyArtikel.Kurztext1 = oMyArtikel.Kurztext1.Substring(0, 40)
                        oMyArtikel.Kurztext2 = "am " & dtDatum.ToString("dd.MM.yyyy")
                        oMyArtikel.Kostenart = Me.Grid_Arbeitszeit.GetData(myCount, "KA")
                        oMyArtikel.Mengeneinheit = Me.Grid_Arbeitszeit.GetData(myCount, "Einheit")
                    End If
                Else
                    '#################################################################
                    'Arbeitszeit kommt nicht aus dem Katalog
                    '#################################################################
                    oMyArtikel = New bnMOBBasis.cls_Artikel
                    ' Manual articles carry no catalog and no article number.
                    oMyArtikel.Bereich = ""
                    oMyArtikel.Artikelnummer = ""

                    Dim sArtikeltext As String = Me.Grid_Arbeitszeit.GetData(myCount, "Artikeltext").ToString
                    Dim sKurztext1 As String = ""
                    Dim sKurztext2 As String = ""
                    ' Each line is cut to 40 characters before the line breaks are stripped, so a
                    ' leading LF in the second part counts toward the 40.
                    Dim myTexte As String() = sArtikeltext.Split(vbCr)
                    If myTexte.Length > 0 Then
                        sKurztext1 = myTexte(0)
                        If sKurztext1.Length > 40 Then sKurztext1 = sKurztext1.Substring(0, 40)
                        sKurztext1 = sKurztext1.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                    End If
                    If myTexte.Length > 1 Then
                        sKurztext2 = myTexte(1)
                        If sKurztext2.Length > 40 Then sKurztext2 = sKurztext2.Substring(0, 40)
                        sKurztext2 = sKurztext2.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                    End If
                    oMyArtikel.Kurztext1 = sKurztext1
                    oMyArtikel.Kurztext2 = sKurztext2
                    ' The price comes from the Betrag cell, which FillRow fills even when the
                    ' column is hidden.
                    oMyArtikel.BruttoPreis = CDbl(Me.Grid_Arbeitszeit.GetData(myCount, "Betrag"))
                    oMyArtikel.Kostenart = CInt(Me.Grid_Arbeitszeit.GetData(myCount, "KA"))
                    oMyArtikel.Mengeneinheit = CStr(Me.Grid_Arbeitszeit.GetData(myCount, "Einheit"))
                End If

                ' One selection for each checked row, holding the quantity, the article, the entry
                ' ID and the internal marker.
                Dim oMyArtAusw As New bnMOBBasis.cls_ArtikelAuswahl
                oMyArtAusw.Menge = dMenge
                oMyArtAusw.Artikel = oMyArtikel
                oMyArtAusw.fk_AZtID = iAZtID
                oMyArtAusw._sParamIntern = sParamIntern
                eArtAuswahl.ArtikelAuswahl.Add(oMyArtAusw)

                '#################################################################
                'Vermerk am Arbeitszeiteintrag, dass die Summe bereits in die 
                'für den MA vorhergesehenen Position übernommen wurde
                '#################################################################
                If Me.isPauschalartikelgebunden(oMyAZt.Lohnart) = False Then
                    ' Entries bound to a Pauschalartikel are never updated here. For all others
                    ' the entry is fetched again before it is updated.
                    Dim oMySQLAZt4Update As bnMOBBasis.cls_Arbeitszeit = bnMOBBasis.clsFunctions.getAuftragAZt(iAZtID, Me.iMontageauftragsART, Me.iHistoryDaten)
                    If oMySQLAZt4Update IsNot Nothing Then
                        ' StdUebergeben is set only in single-row mode. In grouped mode only the
                        ' edit user and edit date change, so the entry still opens checked next
                        ' time.
                        If Me.cb_AZtKumulieren.Checked = False Then
                            oMySQLAZt4Update.StdUebergeben = dMenge
                        End If

                        oMySQLAZt4Update.Edituser = Me.objSettings.ALVEDORUserID
                        oMySQLAZt4Update.Editdate = Date.Now
                        bnMOBBasis.clsFunctions.updateAuftragAZt(oMySQLAZt4Update, Me.iMontageauftragsART, Me.iHistoryDaten)
                    End If
                End If

                ' Any carried row enables the write-back of the folded Zeit1 and Zeit2 sums below.
                bHasValue = True
            End If
        Next

        ' The folded Zeit1 sums are written back as soon as at least one row was carried over and
        ' Zeit1GleichVerrechZeit is 1. StdUebergeben becomes the summed hours held in the clone.
        If Me.myZeit1KumulierungVerarbeitet IsNot Nothing And bHasValue = True Then
            If Me.objSettings.Zeit1GleichVerrechZeit = 1 Then
                For Each oneZU As bnMOBBasis.cls_Arbeitszeit In Me.myZeit1KumulierungVerarbeitet
                    If Me.isPauschalartikelgebunden(oneZU.Lohnart) = False Then
                        oneZU.StdUebergeben = oneZU.StdBzwAnzahl
                    End If

                    oneZU.Edituser = Me.objSettings.ALVEDORUserID
                    oneZU.Editdate = Date.Now
                    bnMOBBasis.clsFunctions.updateAuftragAZt(oneZU, Me.iMontageauftragsART, Me.iHistoryDaten)
                Next
            End If
        End If

        ' Same write-back for the folded Zeit2 sums, controlled by Zeit2GleichVerrechZeit.
        If Me.myZeit2KumulierungVerarbeitet IsNot Nothing And bHasValue = True Then
            If Me.objSettings.Zeit2GleichVerrechZeit = 1 Then
                For Each oneZU As bnMOBBasis.cls_Arbeitszeit In Me.myZeit2KumulierungVerarbeitet
                    If Me.isPauschalartikelgebunden(oneZU.Lohnart) = False Then
                        oneZU.StdUebergeben = oneZU.StdBzwAnzahl
                    End If

                    oneZU.Edituser = Me.objSettings.ALVEDORUserID
                    oneZU.Editdate = Date.Now
                    bnMOBBasis.clsFunctions.updateAuftragAZt(oneZU, Me.iMontageauftragsART, Me.iHistoryDaten)

                Next
            End If
        End If
        ' Raised even when no row was checked, in which case the selection list is empty.
        RaiseEvent ArtikelAuswahlRückgabe(Me, eArtAuswahl, myUebTitel)


        '#################################################################
        'Form Schließen
        '#################################################################
        Me.AZt_Uebernommen = True
        ' The flag is set before closing, so a caller that checks it after the dialog has closed
        ' sees True.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Adds a KoArt 1 entry to its person's sum. Example: for the list [A 1.0 h, B 0.5 h] the
    ''' backward loop adds B first, giving 1.5 h, the remark "B" CRLF "A" CRLF, and the KST of A.
    ''' </summary>
    Private Sub myAZten1Add(ByRef addedAZt As bnMOBBasis.cls_Arbeitszeit)
        If Me.myZeit1Kumulierung Is Nothing Then Me.myZeit1Kumulierung = New Dictionary(Of Integer, bnMOBBasis.cls_Arbeitszeit)
        ' The first entry for a person is cloned, then its hours and remark are cleared, so the
        ' loop below adds every entry exactly once, including the first.
        If Me.myZeit1Kumulierung.ContainsKey(addedAZt.PersonalNr) = False Then
            Me.myZeit1Kumulierung.Add(addedAZt.PersonalNr, addedAZt.Clone)
            Me.myZeit1Kumulierung(addedAZt.PersonalNr).StdBzwAnzahl = 0
            Me.myZeit1Kumulierung(addedAZt.PersonalNr).Bemerkung = ""
        End If
        ' Every remark ends with CRLF, which separates it from the normal row's remark when
        ' FillRow puts the sum in front.
        Me.myZeit1Kumulierung(addedAZt.PersonalNr).StdBzwAnzahl += addedAZt.StdBzwAnzahl
        Me.myZeit1Kumulierung(addedAZt.PersonalNr).Bemerkung &= addedAZt.Bemerkung & vbCrLf
        ' KST is overwritten on each call, so the entry added last wins.
        Me.myZeit1Kumulierung(addedAZt.PersonalNr).KST = addedAZt.KST
    End Sub
    ''' <summary>
    ''' Counterpart of myAZten1Add for KoArt 2 entries, with the same clone, sum, remark and KST
    ''' rules.
    ''' </summary>
    Private Sub myAZten2Add(ByRef addedAZt As bnMOBBasis.cls_Arbeitszeit)
        If Me.myZeit2Kumulierung Is Nothing Then Me.myZeit2Kumulierung = New Dictionary(Of Integer, bnMOBBasis.cls_Arbeitszeit)
        If Me.myZeit2Kumulierung.ContainsKey(addedAZt.PersonalNr) = False Then
            Me.myZeit2Kumulierung.Add(addedAZt.PersonalNr, addedAZt.Clone)
            Me.myZeit2Kumulierung(addedAZt.PersonalNr).StdBzwAnzahl = 0
            Me.myZeit2Kumulierung(addedAZt.PersonalNr).Bemerkung = ""
        End If
        Me.myZeit2Kumulierung(addedAZt.PersonalNr).StdBzwAnzahl += addedAZt.StdBzwAnzahl
        Me.myZeit2Kumulierung(addedAZt.PersonalNr).Bemerkung &= addedAZt.Bemerkung & vbCrLf
        Me.myZeit2Kumulierung(addedAZt.PersonalNr).KST = addedAZt.KST
    End Sub


    Private Function getAZtPauseFromAZt(ByRef objAZt As bnMOBBasis.cls_Arbeitszeit) As Decimal
        getAZtPauseFromAZt = 0

        If objAZt IsNot Nothing Then
            Dim dDatumVon As Date = Date.Today
            Dim dDatumBis As Date = Date.Today

            dDatumVon = objAZt.AutoLogDatumVon
            dDatumBis = objAZt.AutoLogDatumBis

            If dDatumBis <= dDatumVon Then
            Else
                If dDatumBis.Date = dDatumVon.Date Then
                    Dim ts As TimeSpan = dDatumBis - dDatumVon
                    Dim dGesamtStd As Decimal = objAZt.StdBzwAnzahl
                    Dim dGesamtMin As Double = ts.TotalMinutes - CDbl(dGesamtStd * 60)
                    If dGesamtMin >= 1 Then
                        getAZtPauseFromAZt = Decimal.Parse(dGesamtMin / 60).ToString("N2")
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the pause in hours as text: the AutoLog span minus the booked hours. Example: 07:00
    ''' to 16:00 is 540 minutes; minus 8.0 h (480 minutes) leaves 60 minutes, giving 1.00, formatted
    ''' with the current culture's decimal separator.
    ''' </summary>
    Private Function getAZtPauseFromAZtInTimeSpan(ByRef objAZt As bnMOBBasis.cls_Arbeitszeit) As String
        getAZtPauseFromAZtInTimeSpan = "0,00"

        If objAZt IsNot Nothing Then
            Dim dDatumVon As Date = Date.Today
            Dim dDatumBis As Date = Date.Today

            dDatumVon = objAZt.AutoLogDatumVon
            dDatumBis = objAZt.AutoLogDatumBis

            ' An empty or reversed range keeps the default "0,00".
            If dDatumBis <= dDatumVon Then
            Else
                ' Ranges that cross midnight are not calculated and also keep the default.
                If dDatumBis.Date = dDatumVon.Date Then
                    Dim ts As TimeSpan = dDatumBis - dDatumVon
                    Dim dGesamtStd As Decimal = objAZt.StdBzwAnzahl
                    Dim dGesamtMin As Double = ts.TotalMinutes - CDbl(dGesamtStd * 60)
                    ' Differences under one minute, including negative ones when more hours are
                    ' booked than the span covers, keep the default.
                    If dGesamtMin >= 1 Then
                        getAZtPauseFromAZtInTimeSpan = Decimal.Parse(dGesamtMin / 60).ToString("N2")
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when a variable or fixed Pauschalartikel is linked to the Lohnart. If the
    ''' settings list is missing, it returns False and the cached lists stay Nothing.
    ''' </summary>
    Private Function isPauschalartikelgebunden(ByVal iLohnArt As Integer) As Boolean
        isPauschalartikelgebunden = False
        If Me.objSettings.PSCPauschalartikelliste IsNot Nothing Then
            If Me.objSettings.PSCPauschalartikelliste.lPauschalartikel IsNot Nothing Then
                ' Both lists are loaded together the first time, or again if either one is still
                ' Nothing.
                If Me.myPSCListFix Is Nothing Or Me.myPSCListVariabel Is Nothing Then
                    Me.myPSCListVariabel = Me.objSettings.PSCPauschalartikelliste.getPauschalartikelByArt(1)
                    Me.myPSCListFix = Me.objSettings.PSCPauschalartikelliste.getPauschalartikelByArt(2)
                End If

                ' The variable list is searched before the fixed list, and the first link found
                ' returns.
                For Each onePSA As bnMOBBasis.clsMOBPauschalartikel In Me.myPSCListVariabel
                    If onePSA.iLohnartverknuepfung = iLohnArt Then Return True
                Next
                For Each onePSA As bnMOBBasis.clsMOBPauschalartikel In Me.myPSCListFix
                    If onePSA.iLohnartverknuepfung = iLohnArt Then Return True
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' Uses the lists loaded by isPauschalartikelgebunden, with the same search order. Without a
    ''' match it returns a new, empty clsMOBPauschalartikel.
    ''' </summary>
    Private Function getPauschalartikel(ByVal iLohnArt As Integer) As bnMOBBasis.clsMOBPauschalartikel
        getPauschalartikel = New bnMOBBasis.clsMOBPauschalartikel
        For Each onePSA As bnMOBBasis.clsMOBPauschalartikel In Me.myPSCListVariabel
            If onePSA.iLohnartverknuepfung = iLohnArt Then
                Return onePSA
            End If
        Next
        For Each onePSA As bnMOBBasis.clsMOBPauschalartikel In Me.myPSCListFix
            If onePSA.iLohnartverknuepfung = iLohnArt Then
                Return onePSA
            End If
        Next
    End Function


    ''' <summary>
    ''' Tells whether the order's Kategorie appears in a semicolon-separated list. It returns False
    ''' when the order is Nothing or the list is empty.
    ''' </summary>
    Private Function getAuftragsKategorieIsInString(ByVal sString As String) As Boolean
        getAuftragsKategorieIsInString = False

        If Me.myMontageauftrag Is Nothing = False Then
            If sString <> "" Then
                Dim myKat As String() = sString.Split(";")
                If myKat.Length <> 0 Then
                    For Each oneKat As String In myKat
                        ' Only the list entry is upper-cased. Example: "mont;WART" matches
                        ' Kategorie "WART" or "MONT", but never a lower-case Kategorie.
                        If oneKat.ToUpper = Me.myMontageauftrag.Kategorie Then

                            Return True
                        End If
                    Next
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Grouping key. Without an entry it returns "x".
    ''' </summary>
    Private Function getKumuKey(ByRef oAZt As bnMOBBasis.cls_Arbeitszeit) As String
        getKumuKey = "x"

        If oAZt IsNot Nothing Then
            ' Only the day part of Datum is used, so entries of the same Lohnart and person at
            ' different times on one day share a key.
            getKumuKey = oAZt.Lohnart.ToString & "|" & oAZt.PersonalNr.ToString & "|" & oAZt.Datum.ToString("dd.MM.yyyy")
        End If
    End Function
End Class
