Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein
Imports ALVEDOR.MOB.bnMOBProjektOnline
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports Janus.Windows.UI.CommandBars
Imports evrilix.ListLabel25

''' <summary>
''' Zeitmeldung: Aufruf (persönlich oder vorgangsbezogen), Laden der Tage in die Grids, Datum
''' wechseln, Prüfen (Zeitcache vom Hauptsystem), Versenden (Teil 004), Drucken von Tag, Woche und
''' Monat (List &amp; Label), Monatsübersicht und Urlaub/Gleitzeit.
''' </summary>
Partial Public Class frmZeitmeldung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' True while the Load handler fills the date, month and year controls. The ValueChanged
    ''' handlers check it so that setting those controls does not reload the grids several times;
    ''' Load then loads everything once through aktAlles.
    ''' </summary>
    Private bLaedt As Boolean = False
    ''' <summary>
    ''' Start and end of the range being printed. DruckeZeitraum sets them before printing, and
    ''' DefineVariables reads them when the report asks for its variables.
    ''' </summary>
    Private DruckVon As Date
    Private DruckBis As Date
    ''' <summary>
    ''' Report title built in DruckeZeitraum and passed both to the print call and to the report
    ''' variable Zeitmeldung.Titel.
    ''' </summary>
    Private DruckTitel As String = ""
    ''' <summary>
    ''' Day of the last successful online check. It starts at Date.MinValue, so sending and new
    ''' entries stay disabled until a day has been checked.
    ''' </summary>
    Private dGeprueftTag As Date

    ''' <summary>
    ''' Aufruf Personenbezogen: Zeiten der eigenen Person; Vorgangsbezogen: Zeiten zu VorgangsArt/-Nr
    ''' (ohne Vorgang wählt der Nutzer ihn über "Erfassung für").
    ''' </summary>
    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal Aufruf As eAufrufart,
                   Optional ByVal iVorgangsArt As Integer = eVorgangsart.PROJEKT, Optional ByVal sVorgangsNr As String = "", Optional ByVal sWAnlagenNr As String = "")
        InitializeComponent()
        ' Settings and connector are kept for later lookups and for the online helpers that are
        ' created on demand for project selection and sending.
        objSettings = myObjSettings
        objConnector = myObjConnector
        _Aufruf = Aufruf
        ' In both call modes, the form starts with the logged-in person's number. In personal mode
        ' the "Erfassung für" menu can change it later.
        _iPersonalNr = objSettings.ALVEDORMonteurPersonalNr
        _iVorgangsArt = iVorgangsArt
        _sVorgangsNr = sVorgangsNr
        _sWAnlagenNr = sWAnlagenNr
        ' The call parameters are kept as strings and are set again when a project is picked
        ' online, so they always match _iVorgangsArt and _sVorgangsNr.
        _AufrufParamArt = iVorgangsArt.ToString
        _AufrufParamNr = sVorgangsNr
        ' The flag is True only when the setting equals exactly 1; any other value leaves it
        ' False.
        bWv2Aktiv = objSettings.AllgWWv2WurdeAktiviert = 1
        _formularManager = New FormularManager()
    End Sub

    Private Sub frmZeitmeldung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bLaedt = True
        ' Restores the saved window layout under this key. FormClosing writes it back under the
        ' same key.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmZeitmeldung", False)

        ' Lohnarten: Verarbeitung 1 (Betrag), 2 (Stunden/Tag) und 3 (Pauschale) sind Belege (wie
        ' getLohnartDefault bNurBetragsLohnart), die übrigen Zeiten
        _Lohnarten = getLohnarten()
        ' Lohnarten whose processing marker is 1, 2 or 3 are treated as receipts and belong on the
        ' Belege tab; all others are times.
        _LohnartenBetrag = New List(Of String) From {"1", "2", "3"}
        ' Marker 1 (amounts) is left out of every hour total: the entry grid label, the print
        ' preview and the report's SummeStunden.
        _LohnartVerarbMerkerNichtInSumme = New List(Of String) From {"1"}
        ' Splits the Lohnart IDs into a time list and a receipt list by comparing each marker's
        ' string form with the receipt markers.
        LAAuswahlTemp = _Lohnarten.Where(Function(l) Not _LohnartenBetrag.Contains(l.VerarbMerker.ToString)).Select(Function(l) l.LohnartID).ToList
        LAAuswahlTempBelege = _Lohnarten.Where(Function(l) _LohnartenBetrag.Contains(l.VerarbMerker.ToString)).Select(Function(l) l.LohnartID).ToList
        ' If one side ends up empty, that grid gets every Lohnart. Without this its Lohnart combo
        ' would have no choices.
        If LAAuswahlTemp.Count = 0 Then LAAuswahlTemp = _Lohnarten.Select(Function(l) l.LohnartID).ToList
        If LAAuswahlTempBelege.Count = 0 Then LAAuswahlTempBelege = _Lohnarten.Select(Function(l) l.LohnartID).ToList
        Dim sVorgangsArten As String = "Regie|Projekt|Wartung|Sonstiges"
        For Each oGrid As C1FlexGrid In {Grid_Arbeitszeit, Grid_ArbeitszeitBelege}
            Dim lAuswahl As List(Of Integer) = If(oGrid Is Grid_Arbeitszeit, LAAuswahlTemp, LAAuswahlTempBelege)
            ' Each combo entry is "ID, tab, name", and entries are joined with "|". For example,
            ' IDs 10 and 12 give "10<tab>Stunden|12<tab>Fahrt", with names from
            ' getLohnartBezeichnung.
            oGrid.Cols("Lohnart").ComboList = String.Join("|", lAuswahl.Select(Function(i) i.ToString & vbTab & getLohnartBezeichnung(i.ToString)))
            ' The order Regie, Projekt, Wartung, Sonstiges matches the texts that VorgangsArtText
            ' returns.
            oGrid.Cols("VorgangsArt").ComboList = sVorgangsArten
        Next

        Dim dHeute As Date = Date.Today
        dt_ErfassungTag.Value = dHeute
        dt_ErfassungTagBelege.Value = dHeute
        dt_DruckTag.Value = dHeute
        cb_Ueb_Monat.Items.Clear()
        For m As Integer = 1 To 12
            ' The fixed year only carries the month. ToString("MMMM") gives the month name in the
            ' current culture, so index 0 is January.
            cb_Ueb_Monat.Items.Add(New Date(2000, m, 1).ToString("MMMM"))
        Next
        ' SelectedIndex is zero-based, so the current month minus one selects it. aktUebersicht
        ' adds the one back.
        cb_Ueb_Monat.SelectedIndex = dHeute.Month - 1
        num_Ueb_Jahr.Value = dHeute.Year

        ' Header and button states are set while bLaedt is still True. bLaedt is cleared before
        ' aktAlles, which does not check it itself.
        aktErfassungFuer()
        bLaedt = False
        aktAlles()
    End Sub

    Private Sub frmZeitmeldung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmZeitmeldung", False)
    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    ''' <summary>Zeigt, für wen/welchen Vorgang erfasst wird, im Fenstertitel und in den Kopffeldern.</summary>
    Private Sub aktErfassungFuer()
        If _Aufruf = eAufrufart.Personenbezogen Then
            Dim oMonteur As cls_Monteur = getMonteur(_iPersonalNr)
            ' Shows the number followed by the person's name, or only the number with a trailing
            ' space if no person record is found.
            tb_ErfassungFür.Text = _iPersonalNr.ToString & " " & If(oMonteur IsNot Nothing, oMonteur.Name, "")
            tb_ErfassungFürProjBez.Text = ""
            Me.Text = "Zeitmeldung persönlich - " & tb_ErfassungFür.Text
        Else
            ' In process mode without a chosen process, a placeholder text is shown instead of
            ' kind and number.
            tb_ErfassungFür.Text = If(_sVorgangsNr = "", "(kein Vorgang gewählt)", VorgangsArtText(_iVorgangsArt) & " " & _sVorgangsNr)
            Dim sBez As String = ""
            ' Only projects and Regie orders have a description lookup. Maintenance and other
            ' kinds leave the description field empty.
            If _iVorgangsArt = eVorgangsart.PROJEKT AndAlso _sVorgangsNr <> "" Then
                Dim oProjekt As cls_Projekt = getProjekt(_sVorgangsNr)
                If oProjekt IsNot Nothing Then sBez = oProjekt.ProjBezeichnung
            ElseIf _iVorgangsArt = eVorgangsart.REGIE AndAlso _sVorgangsNr <> "" Then
                Dim oRegie As cls_Regieauftrag = getRegieauftrag(_sVorgangsNr)
                If oRegie IsNot Nothing Then sBez = oRegie.ProjBezeichnung
            End If
            tb_ErfassungFürProjBez.Text = sBez
            Me.Text = "Zeitmeldung vorgangsbezogen - " & tb_ErfassungFür.Text
        End If
        ' Entry is possible in personal mode, or in process mode once a process number is set.
        ' This same flag drives all six buttons and adding rows in both grids.
        Dim bVorgangDa As Boolean = _Aufruf = eAufrufart.Personenbezogen OrElse _sVorgangsNr <> ""
        For Each oBut As Control In {but_Azt_Neu, but_Azt_Bearbeiten, but_AZt_Aktionen, but_Azt_NeuBelege, but_Azt_BearbeitenBelege, but_AZt_AktionenBelege}
            oBut.Enabled = bVorgangDa
        Next
        Grid_Arbeitszeit.AllowAddNew = bVorgangDa
        Grid_ArbeitszeitBelege.AllowAddNew = bVorgangDa
    End Sub

    ''' <summary>
    ''' Any kind other than Regie, Projekt and Wartung, including ENTWICKLUNG, is shown as
    ''' "Sonstiges".
    ''' </summary>
    Private Shared Function VorgangsArtText(iVorgangsArt As Integer) As String
        Select Case iVorgangsArt
            Case eVorgangsart.REGIE : Return "Regie"
            Case eVorgangsart.PROJEKT : Return "Projekt"
            Case eVorgangsart.WARTUNG : Return "Wartung"
            Case Else : Return "Sonstiges"
        End Select
    End Function

    Private Sub aktAlles()
        ' False means the entry grid is loaded from local data only. The online check runs only
        ' through the "Prüfen" action.
        aktGrid_Arbeitszeit(False)
        aktGrid_ArbeitszeitBelege()
        aktUebersicht()
        aktDruckAnzeige()
    End Sub

#Region "Grids laden"

    ''' <summary>Erfassungen, Zeitcaches und Auftragszeiten des Tages (nach Person oder Vorgang).</summary>
    Private Sub LadeTag(ByVal dTag As Date, ByRef lErf As List(Of cls_ZeitErfassung), ByRef lCache As List(Of cls_ZeitCache), ByRef lAuftr As List(Of cls_Arbeitszeit))
        ' lAuftr always starts as a new list, and each branch assigns lErf and lCache. Callers
        ' therefore never get Nothing back, even without a process.
        lAuftr = New List(Of cls_Arbeitszeit)
        If _Aufruf = eAufrufart.Personenbezogen Then
            lErf = getZeitErfassungen(_iPersonalNr, dTag, dTag)
            lCache = getZeitCaches(_iPersonalNr, dTag, dTag)
            ' Personal mode collects order times of three kinds for the person: REGIE, SONSTIGES
            ' and ENTWICKLUNG. Each call covers the single day dTag.
            For Each iArt As Integer In {eVorgangsart.REGIE, eVorgangsart.SONSTIGES, eVorgangsart.ENTWICKLUNG}
                lAuftr.AddRange(getAuftragAZten(_iPersonalNr, dTag, dTag, iArt, 0))
            Next
        ElseIf _sVorgangsNr <> "" Then
            ' Process mode selects entries, caches and order times by process kind and number
            ' instead of by person.
            lErf = getZeitErfassungen(_iVorgangsArt, _sVorgangsNr, dTag, dTag)
            lCache = getZeitCaches(_iVorgangsArt, _sVorgangsNr, dTag, dTag)
            lAuftr.AddRange(getAuftragAZten(_iVorgangsArt, _sVorgangsNr, dTag, dTag, _iVorgangsArt, 0))
        Else
            lErf = New List(Of cls_ZeitErfassung)
            lCache = New List(Of cls_ZeitCache)
        End If
        ' Auftragszeiten, die schon als Zeitcache vom Hauptsystem zurückkamen, nicht doppelt
        ctrlZeitmeldungUebersicht.OhneZurueckgekommene(lAuftr, lCache)
    End Sub

    Private Function IstBeleg(iLohnart As Integer) As Boolean
        ' Looks up the marker of the Lohnart and tests it against the receipt markers 1, 2 and 3.
        ' Both grids and their filters rely on it to put each row in exactly one of them.
        Return _LohnartenBetrag.Contains(getLohnartVerarbMerker(iLohnart.ToString))
    End Function

    ''' <summary>
    ''' Lädt die Zeiten des Erfassungstages; bOnline holt vorher die übertragenen Zeiten vom
    ''' Hauptsystem (Prüfung); erst eine gelungene Prüfung des Tages gibt Versenden und weitere
    ''' Erfassung frei. Nur eigene Erfassungen (Herkunft 0) sind bearbeitbar.
    ''' </summary>
    Private Sub aktGrid_Arbeitszeit(ByVal bOnline As Boolean)
        ' Only an online check sets dGeprueftTag: to the entry day if the check succeeds, or to
        ' Date.MinValue if it fails.
        If bOnline Then dGeprueftTag = If(AktualisiereZeitCachesOnline(dt_ErfassungTag.Value.Date, dt_ErfassungTag.Value.Date, False), dt_ErfassungTag.Value.Date, Date.MinValue)
        ' Sending and new entries are enabled only while the shown day equals the last checked
        ' day. Moving to another day disables them; moving back re-enables them without a new
        ' check.
        Akt_AZt_Versenden.Enabled = If(dGeprueftTag = dt_ErfassungTag.Value.Date, Janus.Windows.UI.InheritableBoolean.True, Janus.Windows.UI.InheritableBoolean.False)
        Akt_AZt_Erfassen.Enabled = Akt_AZt_Versenden.Enabled
        GridComplete = False
        Dim lErf As List(Of cls_ZeitErfassung) = Nothing, lCache As List(Of cls_ZeitCache) = Nothing, lAuftr As List(Of cls_Arbeitszeit) = Nothing
        LadeTag(dt_ErfassungTag.Value.Date, lErf, lCache, lAuftr)

        ' Setting Count to the fixed row count removes all data rows and keeps the header rows.
        Grid_Arbeitszeit.Rows.Count = Grid_Arbeitszeit.Rows.Fixed
        ' Own entries are added first and stay editable. Cached rows from the main system and
        ' order time rows follow and are locked.
        For Each o As cls_ZeitErfassung In lErf.Where(Function(z) Not IstBeleg(z.Lohnart)).OrderBy(Function(z) z.Von)
            Dim r As Row = Grid_Arbeitszeit.Rows.Add()
            Grid_Arbeitszeit_FillRow(r.Index, o)
        Next
        For Each o As cls_ZeitCache In lCache.Where(Function(z) Not IstBeleg(z.LohnArt))
            Dim r As Row = Grid_Arbeitszeit.Rows.Add()
            Grid_Arbeitszeit_FillRow(r.Index, o)
            r.AllowEditing = False
        Next
        For Each o As cls_Arbeitszeit In lAuftr.Where(Function(z) Not IstBeleg(z.Lohnart))
            Dim r As Row = Grid_Arbeitszeit.Rows.Add()
            Grid_Arbeitszeit_FillRow(r.Index, o)
            r.AllowEditing = False
        Next
        ' die Zeilen des Tages nach ihrer Anfangszeit, so dass die letzte Zeile die späteste ist (Neue Zeile beginnt an ihrem Ende)
        Grid_Arbeitszeit.Sort(SortFlags.Ascending, Grid_Arbeitszeit.Cols.IndexOf("Von"))
        aktProtokollAnzeige(dt_ErfassungTag.Value.Date, tb_Erf_LetztePrüfung, tb_Erf_LetzterVersand)
        aktLblSumme()
        ' GridComplete stays False for the whole rebuild. It is set back only after rows, sort,
        ' protocol fields and sum are in place, and before the selection handler runs.
        GridComplete = True
        Grid_Arbeitszeit_SelChange(Nothing, Nothing)
    End Sub

    Private Sub aktGrid_ArbeitszeitBelege()
        GridComplete = False
        Dim lErf As List(Of cls_ZeitErfassung) = Nothing, lCache As List(Of cls_ZeitCache) = Nothing, lAuftr As List(Of cls_Arbeitszeit) = Nothing
        ' The receipt grid uses its own date picker, so it can show a different day than the time
        ' grid.
        LadeTag(dt_ErfassungTagBelege.Value.Date, lErf, lCache, lAuftr)

        Grid_ArbeitszeitBelege.Rows.Count = Grid_ArbeitszeitBelege.Rows.Fixed
        ' Receipt rows keep load order: own entries, then cache rows, then order rows. Unlike the
        ' time grid, this grid is not sorted afterwards.
        For Each o As cls_ZeitErfassung In lErf.Where(Function(z) IstBeleg(z.Lohnart))
            Dim r As Row = Grid_ArbeitszeitBelege.Rows.Add()
            Grid_Arbeitszeit_FillRowBelege(r.Index, o)
        Next
        For Each o As cls_ZeitCache In lCache.Where(Function(z) IstBeleg(z.LohnArt))
            Dim r As Row = Grid_ArbeitszeitBelege.Rows.Add()
            Grid_Arbeitszeit_FillRowBelege(r.Index, o)
            r.AllowEditing = False
        Next
        For Each o As cls_Arbeitszeit In lAuftr.Where(Function(z) IstBeleg(z.Lohnart))
            Dim r As Row = Grid_ArbeitszeitBelege.Rows.Add()
            Grid_Arbeitszeit_FillRowBelege(r.Index, o)
            r.AllowEditing = False
        Next
        aktProtokollAnzeige(dt_ErfassungTagBelege.Value.Date, tb_Erf_LetztePrüfungBelege, tb_Erf_LetzterVersandBelege)
        ' aktLblSumme reads only the time grid. Calling it here only refreshes the hour label; the
        ' receipt totals come from aktLblAnzBelege.
        aktLblSumme()
        aktLblAnzBelege()
        GridComplete = True
    End Sub

    Private Sub aktProtokollAnzeige(dTag As Date, tbPruefung As TextBox, tbVersand As TextBox)
        ' The protocol record is read per person in personal mode, otherwise per process kind and
        ' number, for the given day.
        Dim oZP As cls_ZeitProtokoll = If(_Aufruf = eAufrufart.Personenbezogen, getZeitProtokoll(_iPersonalNr, dTag), getZeitProtokoll(_iVorgangsArt, _sVorgangsNr, dTag))
        ' Dates with a year of 1900 or earlier count as never set. The field then stays empty
        ' instead of showing a placeholder date.
        tbPruefung.Text = If(oZP IsNot Nothing AndAlso oZP.LetzterCheckAm.Year > 1900, oZP.LetzterCheckAm.ToString("dd.MM.yyyy HH:mm") & " " & oZP.LetzterCheckDurch, "")
        tbVersand.Text = If(oZP IsNot Nothing AndAlso oZP.VersandAm.Year > 1900, oZP.VersandAm.ToString("dd.MM.yyyy HH:mm") & " " & oZP.VersandDurch, "")
    End Sub

    ''' <summary>Summe der Stunden (ohne Beträge) im Erfassungs-Grid und der Belegsummen.</summary>
    Private Sub aktLblSumme()
        Dim dSumme As Double = 0
        ' Adds up the "Arbeitszeit" cells of all data rows. Cells whose text does not parse as a
        ' number add nothing.
        For r As Integer = Grid_Arbeitszeit.Rows.Fixed To Grid_Arbeitszeit.Rows.Count - 1
            Dim o As Object = Grid_Arbeitszeit.GetData(r, "Arbeitszeit")
            Dim sLA As Object = Grid_Arbeitszeit.GetData(r, "Lohnart")
            ' The Lohnart cell may hold the "ID, tab, name" form of the combo entry, so only the
            ' part before the tab is used for the marker lookup. Rows with marker 1 are skipped.
            If sLA IsNot Nothing AndAlso _LohnartVerarbMerkerNichtInSumme.Contains(getLohnartVerarbMerker(sLA.ToString.Split(CChar(vbTab))(0).Trim)) Then Continue For
            Dim d As Double
            If o IsNot Nothing AndAlso Double.TryParse(o.ToString, d) Then dSumme += d
        Next
        ' Example: rows with 3.5 and 4.25 hours plus one row of marker 1 show "7.75 Std.",
        ' formatted with the current culture's decimal separator.
        lbl_ErfassungSummeAzt.Text = dSumme.ToString("0.00") & " Std."
    End Sub

    Private Sub aktLblAnzBelege()
        Dim dBetrag As Double = 0
        Dim iAnz As Integer = 0
        For r As Integer = Grid_ArbeitszeitBelege.Rows.Fixed To Grid_ArbeitszeitBelege.Rows.Count - 1
            ' Rows without an ID are neither counted nor added to the amount total.
            If Grid_ArbeitszeitBelege.GetData(r, "ID") Is Nothing Then Continue For
            iAnz += 1
            Dim d As Double
            Dim o As Object = Grid_ArbeitszeitBelege.GetData(r, "Summe")
            If o IsNot Nothing AndAlso Double.TryParse(o.ToString, d) Then dBetrag += d
        Next
        ' Example: two receipts of 12.5 and 30 give "2 Beleg(e), Summe 42.50".
        Label15.Text = iAnz.ToString & " Beleg(e), Summe " & dBetrag.ToString("0.00")
    End Sub

#End Region

#Region "Datum"

    Private Sub but_Erf_DatumZurück_Click(sender As Object, e As EventArgs) Handles but_Erf_DatumZurück.Click
        ' Only the picker value changes here. Its ValueChanged handler reloads the grid for the
        ' new day.
        dt_ErfassungTag.Value = dt_ErfassungTag.Value.AddDays(-1)
    End Sub
    Private Sub but_Erf_DatumWeiter_Click(sender As Object, e As EventArgs) Handles but_Erf_DatumWeiter.Click
        dt_ErfassungTag.Value = dt_ErfassungTag.Value.AddDays(1)
    End Sub
    Private Sub but_Erf_DatumZurückBelege_Click(sender As Object, e As EventArgs) Handles but_Erf_DatumZurückBelege.Click
        dt_ErfassungTagBelege.Value = dt_ErfassungTagBelege.Value.AddDays(-1)
    End Sub
    Private Sub but_Erf_DatumWeiterBelege_Click(sender As Object, e As EventArgs) Handles but_Erf_DatumWeiterBelege.Click
        dt_ErfassungTagBelege.Value = dt_ErfassungTagBelege.Value.AddDays(1)
    End Sub
    Private Sub but_Druck_DatumZurück_Click(sender As Object, e As EventArgs) Handles but_Druck_DatumZurück.Click
        dt_DruckTag.Value = dt_DruckTag.Value.AddDays(-1)
    End Sub
    Private Sub but_Druck_DatumWeiter_Click(sender As Object, e As EventArgs) Handles but_Druck_DatumWeiter.Click
        dt_DruckTag.Value = dt_DruckTag.Value.AddDays(1)
    End Sub

    Private Sub dt_ErfassungTag_ValueChanged(sender As Object, e As EventArgs) Handles dt_ErfassungTag.ValueChanged
        ' A changed entry day reloads locally without an online check, so the send state follows
        ' dGeprueftTag.
        If Not bLaedt Then aktGrid_Arbeitszeit(False)
    End Sub
    Private Sub dt_ErfassungTagBelege_ValueChanged(sender As Object, e As EventArgs) Handles dt_ErfassungTagBelege.ValueChanged
        If Not bLaedt Then aktGrid_ArbeitszeitBelege()
    End Sub
    Private Sub dt_DruckTag_ValueChanged(sender As Object, e As EventArgs) Handles dt_DruckTag.ValueChanged
        If Not bLaedt Then aktDruckAnzeige()
    End Sub
    Private Sub cb_Ueb_Monat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Ueb_Monat.SelectedIndexChanged
        If Not bLaedt Then aktUebersicht()
    End Sub
    Private Sub num_Ueb_Jahr_ValueChanged(sender As Object, e As EventArgs) Handles num_Ueb_Jahr.ValueChanged
        If Not bLaedt Then aktUebersicht()
    End Sub

    Private Sub UiTab1_SelectedTabChanged(sender As Object, e As Janus.Windows.UI.Tab.TabEventArgs) Handles UiTab1.SelectedTabChanged
        ' While loading, switching tabs reloads nothing. Afterwards, each tab reloads its own view
        ' when it is selected.
        If bLaedt Then Exit Sub
        ' jeder Reiter zeigt den aktuellen Stand der Datenbank
        If UiTab1.SelectedTab Is UiTabPage1 Then
            aktUebersicht()
        ElseIf UiTab1.SelectedTab Is UiTabPage2 Then
            aktGrid_Arbeitszeit(False)
        ElseIf UiTab1.SelectedTab Is UiTabPage4 Then
            aktGrid_ArbeitszeitBelege()
        ElseIf UiTab1.SelectedTab Is UiTabPage3 Then
            aktDruckAnzeige()
        End If
    End Sub

#End Region

#Region "Erfassung für"

    ''' <summary>
    ''' Personenbezogen: eigene Person oder Zusatzpersonal wählen; vorgangsbezogen: Projekt über die
    ''' Online-Projektauswahl wählen.
    ''' </summary>
    Private Sub but_ErfassungFuer_Click(sender As Object, e As EventArgs) Handles but_ErfassungFuer.Click
        If _Aufruf = eAufrufart.Personenbezogen Then
            ' The person's own number comes first. Additional numbers that are already in the list
            ' are left out.
            Dim lPersNr As New List(Of Integer) From {objSettings.ALVEDORMonteurPersonalNr}
            If objSettings.PersonalZusätzlich IsNot Nothing Then lPersNr.AddRange(objSettings.PersonalZusätzlich.Where(Function(p) Not lPersNr.Contains(p)))
            Dim oMenue As New ContextMenuStrip
            For Each oMonteur As cls_Monteur In getMonteure(lPersNr)
                ' The number is copied into a loop-local variable, so each menu item's handler
                ' keeps the number of its own person.
                Dim iPersNr As Integer = oMonteur.PersonalNr
                oMenue.Items.Add(iPersNr.ToString & " " & oMonteur.Name, Nothing, Sub()
                                                                                    ' Choosing a person changes only _iPersonalNr.
                                                                                    ' Header and every tab are then rebuilt for that
                                                                                    ' person.
                                                                                    _iPersonalNr = iPersNr
                                                                                    aktErfassungFuer()
                                                                                    aktAlles()
                                                                                End Sub)
            Next
            ' Opens the menu directly below the button's lower edge.
            oMenue.Show(but_ErfassungFuer, New Point(0, but_ErfassungFuer.Height))
        Else
            ' The field is handled with Handles, so its project-selected event reaches this form
            ' only while the field holds the instance, that is, between creation and being set
            ' back to Nothing.
            If objProjektAuswahl Is Nothing Then
                objProjektAuswahl = New clsProjektOnline
                objProjektAuswahl.init(objSettings, objConnector)
                objProjektAuswahl.ShowProjektAuswahl(clsProjektOnline.Auswahlmodus.Single, True)
                objProjektAuswahl.DisposeItems()
                objProjektAuswahl = Nothing
            End If
        End If
    End Sub

    Private Sub objProjektAuswahl_OnProjektUebernommen(e As ProjektAuswahlOnlineEventArgs) Handles objProjektAuswahl.OnProjektUebernommen
        ' An empty project number leaves the current process unchanged.
        If e.ProjNr = "" Then Exit Sub
        ' A project picked here always switches the process kind to PROJEKT, whatever kind was
        ' active before.
        _iVorgangsArt = eVorgangsart.PROJEKT
        _sVorgangsNr = e.ProjNr
        _AufrufParamArt = _iVorgangsArt.ToString
        _AufrufParamNr = _sVorgangsNr
        aktErfassungFuer()
        aktAlles()
    End Sub

    ' die Auswahldialoge der Grid-Zellen geben ihre Wahl über diese Ereignisse zurück
    Private Sub objProjektauswahlGrid_OnProjektUebernommen(e As ProjektAuswahlOnlineEventArgs) Handles objProjektauswahlGrid.OnProjektUebernommen
        ' The selection dialogs of the grid cells report their choice through these events. Each
        ' handler only forwards to its grid's handling routine.
        On_ProjektUebernommenGrid(e)
    End Sub
    Private Sub objAnlagenauswahlGrid_OnWartungsanlageUebernommen(e As WartungsanlagenAuswahlOnlineEventArgs) Handles objAnlagenauswahlGrid.OnWartungsanlageUebernommen
        On_AnlageUebernommenGrid(e)
    End Sub
    Private Sub objProjektauswahlGridBelege_OnProjektUebernommen(e As ProjektAuswahlOnlineEventArgs) Handles objProjektauswahlGridBelege.OnProjektUebernommen
        On_ProjektUebernommenGridBelege(e)
    End Sub
    Private Sub objAnlagenauswahlGridBelege_OnWartungsanlageUebernommen(e As WartungsanlagenAuswahlOnlineEventArgs) Handles objAnlagenauswahlGridBelege.OnWartungsanlageUebernommen
        On_AnlageUebernommenGridBelege(e)
    End Sub

#End Region

#Region "Kontextmenüs"

    Private Sub Grid_Arbeitszeit_SetupEditor(sender As Object, e As RowColEventArgs) Handles Grid_Arbeitszeit.SetupEditor
        ' Von/Bis werden nur als Uhrzeit bearbeitet
        If e.Col = Grid_Arbeitszeit.Cols.IndexOf("Von") Or e.Col = Grid_Arbeitszeit.Cols.IndexOf("Bis") Then
            Dim ed As DateTimePicker = TryCast(Grid_Arbeitszeit.Editor, DateTimePicker)
            If ed IsNot Nothing Then
                ed.Format = DateTimePickerFormat.Custom
                ed.CustomFormat = "HH:mm"
                ed.ShowUpDown = True
                ed.ShowCheckBox = False
            End If
        End If
    End Sub

    ''' <summary>Erfassen (neue Zeile), Prüfen (Zeitcache vom Hauptsystem holen) und Versenden des Tages.</summary>
    Private Sub Cont_Aktionen_AZt_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Aktionen_AZt.CommandClick
        Select Case e.Command.Key
            Case "Akt_AZt_Erfassen"
                ' "Erfassen" reuses the new-row handler by passing it a command keyed
                ' "Neu_AZt_Manuell".
                Cont_Neu_AZt_CommandClick(sender, New CommandEventArgs(New UICommand("Neu_AZt_Manuell")))
            Case "AKt_AZt_Prüfen"
                ' "Prüfen" reloads the time grid with the online check. This is the only path that
                ' can enable sending for a day.
                aktGrid_Arbeitszeit(True)
            Case "Akt_AZt_Versenden"
                ' The view is refreshed only when sending reports success. A refusal, a failed
                ' setup or a failed upload leaves the grids as they were.
                If ZeitmeldungVersenden(dt_ErfassungTag.Value.Date) Then aktAlles()
        End Select
    End Sub

    Private Sub Cont_Aktionen_Ueb_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Aktionen_Ueb.CommandClick
        Select Case e.Command.Key
            Case "Ueb_AZt_Prüfen"
                ' The month list is zero-based, so one is added. The range runs from the first to
                ' the last day of the chosen month.
                Dim dVon As New Date(CInt(num_Ueb_Jahr.Value), cb_Ueb_Monat.SelectedIndex + 1, 1)
                AktualisiereZeitCachesOnline(dVon, dVon.AddMonths(1).AddDays(-1), False)
                aktUebersicht()
        End Select
    End Sub

    Private Sub Cont_Neu_AZtBelege_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Neu_AZtBelege.CommandClick
        Select Case e.Command.Key
            Case "Neu_AZt_ManuellBelege"
                ' Adds a row and lets the new-row routine fill it. The cursor is then placed in
                ' the Lohnart column to pick a Lohnart.
                Dim r As Row = Grid_ArbeitszeitBelege.Rows.Add()
                Grid_Arbeitszeit_Verarbeitung_NewRowBelege(r.Index)
                Grid_ArbeitszeitBelege.Select(r.Index, Grid_ArbeitszeitBelege.Cols.IndexOf("Lohnart"))
                aktLblAnzBelege()
        End Select
    End Sub

    ''' <summary>Kopiert oder löscht die gewählte eigene Belegzeile (Herkunft 0).</summary>
    Private Sub Cont_Bearb_AZtBelege_CommandClick(sender As Object, e As CommandEventArgs) Handles Cont_Bearb_AZtBelege.CommandClick
        Dim iRow As Integer = Grid_ArbeitszeitBelege.RowSel
        ' Checks that a data row is selected and that it has an ID.
        If iRow < Grid_ArbeitszeitBelege.Rows.Fixed OrElse Grid_ArbeitszeitBelege.GetData(iRow, "ID") Is Nothing Then
            MessageBox.Show("Es ist keine Zeile ausgewählt.", "Keine Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Only own entries (Herkunft "0") can be copied or deleted. Cache and order rows carry
        ' other origins.
        If CStr(Grid_ArbeitszeitBelege.GetData(iRow, "Herkunft")) <> "0" Then
            MessageBox.Show("Sie können nur selbst erfasste Zeilen bearbeiten.", "Keine selbst erfasste Zeile ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The entry is loaded fresh by its ID from the row, so the copy uses stored values and not
        ' what the grid shows.
        Dim objZt As cls_ZeitErfassung = getZeitErfassung(CInt(Grid_ArbeitszeitBelege.GetData(iRow, "ID")))
        Select Case e.Command.Key
            Case "Bea_AZt_KopierenBelege"
                ' The loaded entry is reused as the copy. Its ID is set to -1 and its creation
                ' date and user are renewed before it is inserted.
                objZt.ID = -1
                objZt.CreateDate = Date.Now
                objZt.CreateUser = objSettings.ALVEDORUserID
                If insertZeitErfassung(objZt) Then aktGrid_ArbeitszeitBelege()
            Case "Bea_AZt_LöschenBelege"
                ' The grid is reloaded only when the delete reports success.
                If deleteZeitErfassung(objZt.ID) Then aktGrid_ArbeitszeitBelege()
        End Select
    End Sub

#End Region

#Region "Versenden"

    ''' <summary>
    ''' Sendet die Zeiten des Tages über Teil 004 (clsMontJournOnline.doZeitmeldungenUpload) an das
    ''' Hauptsystem; dort werden die gesendeten lokalen Erfassungen entfernt und der Versand protokolliert.
    ''' </summary>
    Private Function ZeitmeldungVersenden(dTag As Date) As Boolean
        ' Process mode without a chosen process never sends.
        If _Aufruf = eAufrufart.Vorgangsbezogen AndAlso _sVorgangsNr = "" Then Return False
        ' Sending needs an explicit Yes. Any other answer returns False, so the caller does not
        ' refresh.
        If MessageBox.Show("Sollen die Zeiten vom " & dTag.ToString("dd.MM.yyyy") & " jetzt an das Hauptsystem gesendet werden ?", "Zeitmeldung versenden ?",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then Return False
        Dim objJou As New bnMOBMontJournOnline.clsMontJournOnline
        ' If the upload helper cannot be set up, the method returns False.
        If Not objJou.init(objSettings, objConnector) Then Return False
        objJou.initForm(Me)
        If _Aufruf = eAufrufart.Personenbezogen Then
            Return objJou.doZeitmeldungenUpload(False, _iPersonalNr, dTag)
        Else
            ' Process mode also passes the maintenance system number given at construction.
            Return objJou.doZeitmeldungenUpload(False, _iVorgangsArt, _sVorgangsNr, _sWAnlagenNr, dTag)
        End If
    End Function

#End Region

#Region "Übersicht und Sonstiges"

    Private Sub aktUebersicht()
        ' If no month is selected, nothing is done. Otherwise SelectedIndex + 1 is the month
        ' number.
        If cb_Ueb_Monat.SelectedIndex < 0 Then Exit Sub
        ZeitmeldungUebersicht.AktualisiereAnzeige(_Aufruf, _iPersonalNr, _iVorgangsArt, _sVorgangsNr, CInt(num_Ueb_Jahr.Value), cb_Ueb_Monat.SelectedIndex + 1)
        lbl_UebersichtSummeAZt.Text = ZeitmeldungUebersicht.SummeStunden.ToString("0.00") & " Std."
        ' A last check date with a year of 1900 or earlier counts as never checked and leaves the
        ' field empty.
        tb_Ueb_LetztePrüfung.Text = If(ZeitmeldungUebersicht.LetztePruefung.Year > 1900, ZeitmeldungUebersicht.LetztePruefung.ToString("dd.MM.yyyy HH:mm"), "")
    End Sub

    ''' <summary>Urlaubs- und Gleitzeitkonto vom Hauptsystem (Zeitcache "Sonstige") für das laufende Jahr.</summary>
    Private Sub but_Sonstiges_Aktualisieren_Click(sender As Object, e As EventArgs) Handles but_Sonstiges_Aktualisieren.Click
        Dim dVon As New Date(Date.Today.Year, 1, 1)
        ' The time of the last check is shown only when the online update succeeds. The balances
        ' below are recalculated from local caches either way.
        If AktualisiereZeitSonstigeCachesOnline(dVon, Date.Today, False) Then tb_Sonst_LetztePruefung.Text = Date.Now.ToString("dd.MM.yyyy HH:mm")
        aktSonstigeSummen()
    End Sub

    ''' <summary>
    ''' Die Konten beginnen bei den Jahreswerten des Hauptsystems (Einstellung "ZEITPJWMonteur"): Urlaub
    ''' mit Vortrag und Anspruch abzüglich der genommenen Urlaubsstunden, Gleitzeit mit ihrem Vortrag
    ''' zuzüglich Mehrstunden und abzüglich Ausgleich.
    ''' </summary>
    Private Sub aktSonstigeSummen()
        ' Both accounts use the person's cached times from January 1 of the current year up to
        ' today.
        Dim lZC As List(Of cls_ZeitCache) = getZeitCaches(_iPersonalNr, New Date(Date.Today.Year, 1, 1), Date.Today)
        Dim lUrlaub As IEnumerable(Of cls_ZeitCache) = lZC.Where(Function(z) SonstigesKonto(z) = "U")
        Dim lGleitzeit As IEnumerable(Of cls_ZeitCache) = lZC.Where(Function(z) SonstigesKonto(z) = "G")
        Dim sPJW As String = getGrdFeld("ZEITPJWMonteur").GrdInhalt
        ' An empty setting gives no yearly values. Otherwise the deserialized list is searched for
        ' the current person and year; a null list also gives Nothing through "?.".
        Dim oPJW As cls_PersonalJahreswert = If(sPJW = "", Nothing, New clsSettingsManager().DeSerializePersonalJahreswerte(sPJW)?.FirstOrDefault(Function(p) p.PersonalNummer = _iPersonalNr AndAlso p.Jahreszahl = Date.Today.Year))
        ' Without yearly values, both accounts start at zero.
        If oPJW Is Nothing Then oPJW = New cls_PersonalJahreswert With {.EBUrlaub = 0, .UrlaubsAnspruch = 0, .EBGleitzeit = 0}
        ' Example: 16 hours carried over plus 200 hours entitlement, minus 24 hours taken, gives
        ' 192.00.
        tb_Sonst_Urlaub.Text = (oPJW.EBUrlaub + oPJW.UrlaubsAnspruch - lUrlaub.Sum(Function(z) CDec(z.StdBzwAnzahl))).ToString("0.00")
        ' Marker 7 (compensation) subtracts and marker 4 (overtime) adds. Example: 10 carried over
        ' plus 6 overtime minus 8 compensation gives 8.00.
        tb_Sonst_Gleitzeit.Text = (oPJW.EBGleitzeit + lGleitzeit.Sum(Function(z) If(getLohnartVerarbMerker(z.LohnArt.ToString) = "7", -1D, 1D) * CDec(z.StdBzwAnzahl))).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Konto einer Zeit vom Hauptsystem nach dem Verarbeitungsmerker ihrer Lohnart (die Gruppen, die
    ''' AktualisiereZeitSonstigeCachesOnline abfragt): 5 Urlaubsstunden = U, 4 Mehrstunden und
    ''' 7 Gleitzeit-Ausgleichstage = G.
    ''' </summary>
    Private Function SonstigesKonto(z As cls_ZeitCache) As String
        ' Markers other than 4, 5 and 7 give an empty account, so those rows are left out of both
        ' accounts and both detail lists.
        Select Case getLohnartVerarbMerker(z.LohnArt.ToString)
            Case "5" : Return "U"
            Case "4", "7" : Return "G"
            Case Else : Return ""
        End Select
    End Function

    Private Sub but_Sonstiges_DetailsUrlaub_Click(sender As Object, e As EventArgs) Handles but_Sonstiges_DetailsUrlaub.Click
        ZeigeSonstigeDetails("U")
    End Sub
    Private Sub but_Sonstiges_DetailsGleitzeit_Click(sender As Object, e As EventArgs) Handles but_Sonstiges_DetailsGleitzeit.Click
        ZeigeSonstigeDetails("G")
    End Sub

    ''' <summary>Zeigt die Einzelbuchungen eines Kontos (U = Urlaub, G = Gleitzeit) im Detail-Grid.</summary>
    Private Sub ZeigeSonstigeDetails(sKonto As String)
        ' The detail grid is cleared, shown and brought to the front, then filled with the chosen
        ' account's rows for the current year, in date order.
        Grid_Sonst_Details.Rows.Count = Grid_Sonst_Details.Rows.Fixed
        Grid_Sonst_Details.Visible = True
        Grid_Sonst_Details.BringToFront()
        For Each z As cls_ZeitCache In getZeitCaches(_iPersonalNr, New Date(Date.Today.Year, 1, 1), Date.Today).Where(Function(c) SonstigesKonto(c) = sKonto).OrderBy(Function(c) c.Datum)
            Dim r As Row = Grid_Sonst_Details.Rows.Add()
            Grid_Sonst_Details.SetData(r.Index, "Datum", z.Datum)
            Grid_Sonst_Details.SetData(r.Index, "Anzahl", z.StdBzwAnzahl)
            Grid_Sonst_Details.SetData(r.Index, "Lohnart", getLohnartBezeichnung(z.LohnArt.ToString))
            Grid_Sonst_Details.SetData(r.Index, "Bemerkungen", z.Bemerkung)
        Next
    End Sub

#End Region

#Region "Drucken"

    Private Sub aktDruckAnzeige()
        Dim dTag As Date = dt_DruckTag.Value.Date
        ' Goes back to the Monday of the week. DayOfWeek counts Sunday as 0, so (0 + 6) Mod 7 = 6
        ' days back for Sunday, and (3 + 6) Mod 7 = 2 days back for Wednesday.
        Dim dWoche As Date = dTag.AddDays(-((CInt(dTag.DayOfWeek) + 6) Mod 7))
        lbl_Drucken.Text = "Tag: " & dTag.ToString("dddd, dd.MM.yyyy")
        lbl_DruckWoche.Text = "Woche: " & dWoche.ToString("dd.MM.") & " - " & dWoche.AddDays(6).ToString("dd.MM.yyyy")
        lbl_DruckMonat.Text = "Monat: " & dTag.ToString("MMMM yyyy")
        aktProtokollAnzeige(dTag, tb_Druck_LetztePrüfung, tb_Druck_LetzterVersand)

        ' The preview collects into the same DruckAZtenListe that printing uses. After a print,
        ' the list holds the printed range until the preview is rebuilt.
        SammleDruckZeilen(dTag, dTag)
        Grid_ArbeitszeitDruck.Rows.Count = Grid_ArbeitszeitDruck.Rows.Fixed
        Dim dSumme As Double = 0
        For Each z As DruckZeitZeile In DruckAZtenListe
            Dim r As Row = Grid_ArbeitszeitDruck.Rows.Add()
            Grid_ArbeitszeitDruck.SetData(r.Index, "Name", z.PersonalName)
            Grid_ArbeitszeitDruck.SetData(r.Index, "Von", z.UhrzeitVon)
            Grid_ArbeitszeitDruck.SetData(r.Index, "Bis", z.UhrzeitBis)
            Grid_ArbeitszeitDruck.SetData(r.Index, "Arbeitszeit", z.Stunden)
            Grid_ArbeitszeitDruck.SetData(r.Index, "Lohnart", getLohnartBezeichnung(z.Lohnart.ToString))
            Grid_ArbeitszeitDruck.SetData(r.Index, "Bemerkungen", z.Bemerkung)
            ' The preview total leaves out rows with marker 1, the same rule the entry grid and
            ' the report use.
            If Not _LohnartVerarbMerkerNichtInSumme.Contains(z._VerarbMerker) Then dSumme += z.Stunden
        Next
        lbl_DruckVorschauSummeAzt.Text = dSumme.ToString("0.00") & " Std."
    End Sub

    ''' <summary>Alle Zeilen (Erfassung, Zeitcache, Aufträge) von dVon bis dBis, sortiert, in DruckAZtenListe.</summary>
    Private Sub SammleDruckZeilen(dVon As Date, dBis As Date)
        ' All four lists are recreated on each call, so data from an earlier range never carries
        ' over.
        DruckAZtenListe = New List(Of DruckZeitZeile)
        DruckAZtenErfassung = New List(Of cls_ZeitErfassung)
        DruckAZtenCache = New List(Of cls_ZeitCache)
        DruckAZtenAufträge = New List(Of cls_Arbeitszeit)
        Dim dTag As Date = dVon
        ' Both ends are included, and each day is loaded separately through LadeTag. A week
        ' therefore makes seven loads and a month up to 31.
        While dTag <= dBis
            Dim lErf As List(Of cls_ZeitErfassung) = Nothing, lCache As List(Of cls_ZeitCache) = Nothing, lAuftr As List(Of cls_Arbeitszeit) = Nothing
            LadeTag(dTag, lErf, lCache, lAuftr)
            DruckAZtenErfassung.AddRange(lErf)
            DruckAZtenCache.AddRange(lCache)
            DruckAZtenAufträge.AddRange(lAuftr)
            dTag = dTag.AddDays(1)
        End While
        ' Each row keeps the marker of its Lohnart, which the sum filters later read through
        ' _VerarbMerker.
        For Each z As cls_ZeitErfassung In DruckAZtenErfassung
            DruckAZtenListe.Add(New DruckZeitZeile(z, getLohnartVerarbMerker(z.Lohnart.ToString)))
        Next
        For Each z As cls_ZeitCache In DruckAZtenCache
            DruckAZtenListe.Add(New DruckZeitZeile(z, getLohnartVerarbMerker(z.LohnArt.ToString)))
        Next
        For Each z As cls_Arbeitszeit In DruckAZtenAufträge
            DruckAZtenListe.Add(New DruckZeitZeile(z, getLohnartVerarbMerker(z.Lohnart.ToString)))
        Next
        ' Rows from all three sources are merged and sorted with DruckZeitZeile's default
        ' comparison.
        DruckAZtenListe.Sort()
    End Sub

    Private Sub but_Drucken_Click(sender As Object, e As EventArgs) Handles but_Drucken.Click
        Dim dTag As Date = dt_DruckTag.Value.Date
        DruckeZeitraum(dTag, dTag, "Tag")
    End Sub
    Private Sub but_DruckenWoche_Click(sender As Object, e As EventArgs) Handles but_DruckenWoche.Click
        Dim dTag As Date = dt_DruckTag.Value.Date
        ' Same Monday rule as the preview. The printed week always runs from Monday through the
        ' following Sunday.
        Dim dWoche As Date = dTag.AddDays(-((CInt(dTag.DayOfWeek) + 6) Mod 7))
        DruckeZeitraum(dWoche, dWoche.AddDays(6), "Woche")
    End Sub
    Private Sub but_DruckenMonat_Click(sender As Object, e As EventArgs) Handles but_DruckenMonat.Click
        Dim dTag As Date = dt_DruckTag.Value.Date
        Dim dMonat As New Date(dTag.Year, dTag.Month, 1)
        ' The first of the month plus one month minus one day gives the month's last day, for
        ' example the 30th for April.
        DruckeZeitraum(dMonat, dMonat.AddMonths(1).AddDays(-1), "Monat")
    End Sub

    ''' <summary>
    ''' Druckt die Zeitmeldung des Zeitraums als PDF in den Temp-Ordner (Formular 106 persönlich,
    ''' 107 vorgangsbezogen) und gibt den Dateipfad zurück.
    ''' </summary>
    Friend Function DruckeZeitraum(dVon As Date, dBis As Date, sArt As String) As String
        SammleDruckZeilen(dVon, dBis)
        DruckVon = dVon
        DruckBis = dBis
        ' A single day shows one date in the title; a range shows "from - to".
        DruckTitel = "Zeitmeldung " & sArt & " " & dVon.ToString("dd.MM.yyyy") & If(dBis <> dVon, " - " & dBis.ToString("dd.MM.yyyy"), "")
        ' Resets the record cursor that DefineFields advances for each report row.
        DruckAktIndex = 0

        Dim sFormularScriptName As String = ""
        ' The report layout depends on the mode: one for personal and one for process reports.
        Dim sFormular As String = _formularManager.GetFormularPfad(If(_Aufruf = eAufrufart.Personenbezogen, eItemArt.BASE64ITEM_zeitmeldungpersoenlich, eItemArt.BASE64ITEM_zeitmeldungvorgang), False, sFormularScriptName)
        ' The file name has the print type, the person or process number and a timestamp down to
        ' the second, so repeated prints do not overwrite each other.
        Dim sDatei As String = "ZM_" & sArt & "_" & If(_Aufruf = eAufrufart.Personenbezogen, _iPersonalNr.ToString, _sVorgangsNr) & "_" & Date.Now.ToString("yyMMddHHmmss") & ".pdf"
        ' Characters that are invalid in file names, such as a slash in a process number, become
        ' "-".
        For Each c As Char In IO.Path.GetInvalidFileNameChars
            sDatei = sDatei.Replace(c, "-"c)
        Next
        Dim sPfad As String = IO.Path.GetTempPath()
        ll_DruckMeldung.ExportOptions.Clear()
        ll_DruckMeldung.ExportOptions.Add(LlExportOption.ExportTarget, "PDF")
        ll_DruckMeldung.ExportOptions.Add(LlExportOption.ExportFile, sDatei)
        ll_DruckMeldung.ExportOptions.Add(LlExportOption.ExportPath, sPfad)
        ll_DruckMeldung.ExportOptions.Add(LlExportOption.ExportQuiet, "1")
        ' The exported file is shown only while this form is visible, so calls through this Friend
        ' method from a hidden form export without showing the result.
        ll_DruckMeldung.ExportOptions.Add(LlExportOption.ExportShowResult, If(Me.Visible, "1", "0"))
        Try
            ' The export runs inside a try block. A failure shows the message and returns an empty
            ' path instead of a file path.
            ll_DruckMeldung.Print(0, LlProject.List, sFormular, False, LlPrintMode.Export, LlBoxType.StandardWait, Handle, DruckTitel, False, "")
        Catch ex As Exception
            MessageBox.Show("Fehler beim Drucken der Zeitmeldung: " & ex.Message, "Druckfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End Try
        Return IO.Path.Combine(sPfad, sDatei)
    End Function

    Private Sub ll_DruckMeldung_DefineVariables(sender As Object, e As DefineElementsEventArgs) Handles ll_DruckMeldung.DefineVariables
        ll_DruckMeldung.Variables.Add("Zeitmeldung.Titel", DruckTitel)
        ll_DruckMeldung.Variables.Add("Zeitmeldung.DatumVon", DruckVon.ToString("dd.MM.yyyy"))
        ll_DruckMeldung.Variables.Add("Zeitmeldung.DatumBis", DruckBis.ToString("dd.MM.yyyy"))
        ll_DruckMeldung.Variables.Add("Zeitmeldung.Fuer", tb_ErfassungFür.Text)
        ll_DruckMeldung.Variables.Add("Zeitmeldung.Vorgang", tb_ErfassungFürProjBez.Text)
        ' The report's hour total leaves out rows with marker 1, matching the preview label.
        ll_DruckMeldung.Variables.Add("Zeitmeldung.SummeStunden", DruckAZtenListe.Where(Function(z) Not _LohnartVerarbMerkerNichtInSumme.Contains(z._VerarbMerker)).Sum(Function(z) z.Stunden))
        ll_DruckMeldung.Variables.Add("Monteur.Name", objSettings.ALVEDORMonteurName)
        ll_DruckMeldung.Variables.Add("Monteur.PersonalNr", _iPersonalNr)
    End Sub

    Private Sub ll_DruckMeldung_DefineFields(sender As Object, e As DefineElementsEventArgs) Handles ll_DruckMeldung.DefineFields
        ' With no rows left, including an empty list, the report is told at once that the last
        ' record is reached.
        If DruckAktIndex >= DruckAZtenListe.Count Then
            e.IsLastRecord = True
            Exit Sub
        End If
        Dim z As DruckZeitZeile = DruckAZtenListe(DruckAktIndex)
        ll_DruckMeldung.Fields.Add("Zeile.Datum", z.Datum.ToString("dd.MM.yyyy"))
        ll_DruckMeldung.Fields.Add("Zeile.Tag", z.entsprichtTag)
        ll_DruckMeldung.Fields.Add("Zeile.Name", z.PersonalName)
        ll_DruckMeldung.Fields.Add("Zeile.Von", z.UhrzeitVon.ToString("HH:mm"))
        ll_DruckMeldung.Fields.Add("Zeile.Bis", z.UhrzeitBis.ToString("HH:mm"))
        ll_DruckMeldung.Fields.Add("Zeile.Stunden", z.Stunden)
        ll_DruckMeldung.Fields.Add("Zeile.Lohnart", getLohnartBezeichnung(z.Lohnart.ToString))
        ll_DruckMeldung.Fields.Add("Zeile.Betrag", z.Betrag)
        ll_DruckMeldung.Fields.Add("Zeile.BelegNr", z.BelegNr)
        ll_DruckMeldung.Fields.Add("Zeile.Entstehungsort", z.EntstehungsOrt)
        ll_DruckMeldung.Fields.Add("Zeile.Bemerkung", z.Bemerkung)
        ' Moves the cursor forward after each row. Reaching the end flags this row as the last
        ' one.
        DruckAktIndex += 1
        If DruckAktIndex >= DruckAZtenListe.Count Then e.IsLastRecord = True
    End Sub

    ''' <summary>Die übrigen Werte einer Druckzeile (Uhrzeiten, Person, Stunden, Lohnart).</summary>
    Partial Private Class DruckZeitZeile

        ''' <summary>
        ''' Each property reads the matching source object by ZeilenTyp. Any type that is not an
        ''' order or cache row falls through to the own entry.
        ''' </summary>
        Public ReadOnly Property UhrzeitVon As Date
            Get
                Select Case ZeilenTyp
                    ' Order rows take their times from the AutoLog date fields, and cache rows
                    ' from ZeitVon and ZeitBis.
                    Case eZeilenTyp.Auftragszeile : Return ZeileAuftrag.AutoLogDatumVon
                    Case eZeilenTyp.Cachezeile : Return ZeileCache.ZeitVon
                    Case Else : Return ZeileErfassung.Von
                End Select
            End Get
        End Property

        Public ReadOnly Property UhrzeitBis As Date
            Get
                Select Case ZeilenTyp
                    Case eZeilenTyp.Auftragszeile : Return ZeileAuftrag.AutoLogDatumBis
                    Case eZeilenTyp.Cachezeile : Return ZeileCache.ZeitBis
                    Case Else : Return ZeileErfassung.Bis
                End Select
            End Get
        End Property

        Public ReadOnly Property PersonalName As String
            Get
                Select Case ZeilenTyp
                    Case eZeilenTyp.Auftragszeile : Return ZeileAuftrag.Name
                    Case eZeilenTyp.Cachezeile : Return ZeileCache.Name
                    Case Else : Return ZeileErfassung.Name
                End Select
            End Get
        End Property

        Public ReadOnly Property Stunden As Double
            Get
                Select Case ZeilenTyp
                    Case eZeilenTyp.Auftragszeile : Return ZeileAuftrag.StdBzwAnzahl
                    Case eZeilenTyp.Cachezeile : Return ZeileCache.StdBzwAnzahl
                    Case Else : Return ZeileErfassung.StdBzwAnzahl
                End Select
            End Get
        End Property

        Public ReadOnly Property Lohnart As Integer
            Get
                Select Case ZeilenTyp
                    Case eZeilenTyp.Auftragszeile : Return ZeileAuftrag.Lohnart
                    Case eZeilenTyp.Cachezeile : Return ZeileCache.LohnArt
                    Case Else : Return ZeileErfassung.Lohnart
                End Select
            End Get
        End Property

    End Class

#End Region

End Class
