' Sets up the measurement-entry control for one order and keeps its layout and filter choices
' across sessions. InitConnector must run first, because InitAufmass reads objSettings.
' InitAufmass then loads the project, its positions, and the explanation and extra-info lists from
' base-data fields. It also collects the numbers of the project's other measurements, restores
' filters and rights, locks editing for statuses 400 and 410, and fills the title combo. Splitter
' distances and filter checkboxes are written to the registry, and visibility changes close and
' reopen the helper windows once isInitialized is set.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util

Imports System.Windows.Forms
Imports System.Drawing


Imports ALVEDOR.MOB.melriTix

Imports System.Collections.Generic

Partial Friend Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    Private iFilterNachtrag As Integer = -1
    ''' <summary>
    ''' Becomes True only at the end of InitialisiereAnzeige_Positionen; until then
    ''' ctrlAufmassErfassung_VisibleChanged ignores visibility changes.
    ''' </summary>
    Private isInitialized As Boolean = False
    Private isGridInitialized As Boolean = False

    ''' <summary>
    ''' Set by InitAufmass when the 11th character of AUFMGRD0001 is "1"; that path also caps
    ''' tb_Rechenansatz at 37 characters.
    ''' </summary>
    Private bDA11Konform As Boolean = False
    Private bErläuterungenVertikal As Boolean = False

    ''' <summary>
    ''' These texts become the fixed cb_Titel entries: indices 0, 1 and 2 come first, then one entry
    ''' per title position, and _xxZusatzpositionen is always last.
    ''' </summary>
    Private _01TitelAuswählen As String = "bitte Titel auswählen"
    Private _02TitelAlle As String = "Alle Positionen"
    Private _03TitelOhne As String = "Positionen ohne Titel"
    Private _xxZusatzpositionen As String = "Zusätzlich erfasste Positionen"
    Private ctrl_RTF As New System.Windows.Forms.RichTextBox

    Private _ZusatzinfosLeer As String = "- ohne Zusatztext -"
    ''' <summary>
    ''' Copied from the iHistoryDaten argument of InitAufmass.
    ''' </summary>
    Private iHistory As Integer = 0
    ''' <summary>
    ''' Filled by InitAufmass with PlanStunden values of the project's other orders, and
    ''' lAufmasseGebucht with booked measurement numbers; InitAufmass only appends to these lists
    ''' and never clears them.
    ''' </summary>
    Private lAufmasseBearbeitung As New List(Of Integer)
    Private lAufmasseUebertragen As New List(Of Integer)
    Private lAufmasseGebucht As New List(Of Integer)

    ''' <summary>
    ''' Closed when the control is hidden and recreated when it is shown again, with
    ''' bEingabehilfeAutoClosed recording that the close was automatic; oFormelsammlung and its flag
    ''' follow the same pattern.
    ''' </summary>
    Private WithEvents oEingabehilfe As frmAufmassTabletEingabehilfe = Nothing
    Private bEingabehilfeAutoClosed As Boolean = False

    Private WithEvents oFormelsammlung As frmFormeleditor = Nothing
    Private bFormelsammlungAutoClosed As Boolean = False
    Private bRechenansatzKorrekt As Boolean = False

    Private bPositionMehrfachauswahl As Boolean = False
    ''' <summary>
    ''' Starts True so that SplitterMoved events raised before or during LayoutLoad do not write
    ''' partial values back to the registry; only LayoutLoad clears it.
    ''' </summary>
    Private bSplitterMoving As Boolean = True

    Private bPosAnzeigeMinimiert As Boolean = False

    Private Grid_Zeilen_Selecting As Boolean = False
    Private iLastZeilenIdBearbeitung As Integer = -1

#End Region

#Region "Constructor"

    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region

#Region "Public Sub-Prozeduren"

    ''' <summary>
    ''' Must be called before InitAufmass, because InitAufmass and AnzeigeRechteLoad dereference
    ''' objSettings.
    ''' </summary>
    Public Sub InitConnector(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector)
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
    End Sub

    ''' <summary>
    ''' Fills the control for one order; the order of steps matters, because the rights and status
    ''' blocks adjust controls before the three display initialisers run.
    ''' </summary>
    Public Sub InitAufmass(objAufmass As cls_Auftrag, ByVal iHistoryDaten As Integer)
        Me.oAufmass = objAufmass
        Me.iHistory = iHistoryDaten

        ' Reads as (AUFMGRD0001 = "") = False, i.e. the setting is non-empty; Mid is 1-based, so
        ' for an 11-character value ending in "1" the DA11 mode switches on.
        If Me.objSettings.AUFMGRD0001 = "" = False Then
            If Me.objSettings.AUFMGRD0001.Length >= 11 Then
                If Mid(Me.objSettings.AUFMGRD0001, 11, 1) = "1" Then
                    Me.bDA11Konform = True
                    Me.lbl_Anzeige.Text = "DA11 konforme Erfassung aktiv (<= 37 Zeichen Rechenansatz)"
                    Me.tb_Rechenansatz.MaxLength = 37
                End If
            End If
        End If

        ' Alle zur Titelauswahl benötigten Positionen holen
        '
        Me.oProjekt = clsFunctions.getProjekt(objAufmass.VorgangsNr)
        Me.oPositionen = clsFunctions.getProjektPositionen(objAufmass.VorgangsNr, -1)
        Me.oPositionenProjekt = Me.oPositionen
        ' Each project keeps three base-data fields keyed by prefix plus project number, e.g.
        ' ProjNr "P100" gives "AE-P100", "AZ-P100" and "AV-P100"; empty content yields empty lists
        ' below rather than a deserialisation attempt.
        Dim sErlaeuterungen As String = clsFunctions.getGrdFeld("AE-" & Me.oProjekt.ProjNr).GrdInhalt
        Dim sZusatzinfos As String = clsFunctions.getGrdFeld("AZ-" & Me.oProjekt.ProjNr).GrdInhalt
        Dim sErlaeuterungenZeilenText As String = clsFunctions.getGrdFeld("AV-" & Me.oProjekt.ProjNr).GrdInhalt

        '--- Erläuterungen und Zusatzinfos laden aus XML-Grunddaten
        '
        Dim oSettingsManager As New clsSettingsManager
        If sErlaeuterungen = "" Then
            Me.lErläuterungen = New List(Of cls_ProjektAufmassErläuterung)
        Else
            Me.lErläuterungen = oSettingsManager.DeSerializeAufmassErlaeuterungen(sErlaeuterungen)
        End If

        If sZusatzinfos = "" Then
            Me.lZusatzinfos = New List(Of cls_ProjektAufmassZusatzinfo)
        Else
            Me.lZusatzinfos = oSettingsManager.DeSerializeAufmassZusatzinfos(sZusatzinfos)
        End If

        '--- Erläuterungen aus der GrdFeld-Tabelle "AV-<ProjNr>" (über Zeilenzuordnung)
        '    dazutun (z. B. von Bhbw übetragene Erläuterungen standardmäßig anfügen)
        '
        If sErlaeuterungenZeilenText <> "" Then
            ' The AV texts are merged only when no AE explanations are stored; each entry must
            ' match the project number case-insensitively, have Art 2 and non-empty text. Matching
            ' entries are added with AufmassNrGueltig -1 and AufmassNrSpezifisch False.
            Dim lAufErlZeilenTexte = oSettingsManager.DeSerializeAufmassErlaeuterungenZeilenTexte(sErlaeuterungenZeilenText)
            If Not lAufErlZeilenTexte Is Nothing Then
                If lAufErlZeilenTexte.Length > 0 Then
                    If sErlaeuterungen = "" Then
                        For Each oAufErlZeilenText As de.velvoro.mob.MobProjektAufmassErlaeuterungZeilenText In lAufErlZeilenTexte
                            If oAufErlZeilenText.zuProjNr.ToUpper = Me.oProjekt.ProjNr.ToUpper Then
                                ' MOB_PROJEKT_AUFMASS_ERLAEUTERUNG_ART_FREITEXT = 2
                                If oAufErlZeilenText.Art = 2 Then
                                    If oAufErlZeilenText.Erlaeuterung <> "" Then
                                        Dim oErläuterung As New cls_ProjektAufmassErläuterung
                                        oErläuterung.Erlaeuterung = oAufErlZeilenText.Erlaeuterung
                                        oErläuterung.AufmassNrGueltig = -1
                                        oErläuterung.AufmassNrSpezifisch = False
                                        Me.lErläuterungen.Add(oErläuterung)
                                    End If
                                End If
                            End If
                        Next oAufErlZeilenText
                    End If
                End If
            End If
        End If

        oSettingsManager = Nothing


        '--- Weitere Aufmaße dieses Projektes erfassen (in "Bearbeitung" oder "Übertragen")
        '
        For Each oAufmass_Bearbeitung As cls_Auftrag In clsFunctions.getAuftraege(4, 0, 1, oProjekt.ProjNr, 0)
            ' The two getAuftraege calls differ only in their last argument; the first list skips
            ' the order being edited by comparing PlanStunden, while the second list does not
            ' exclude it.
            If oAufmass_Bearbeitung.PlanStunden <> Me.oAufmass.PlanStunden Then Me.lAufmasseBearbeitung.Add(oAufmass_Bearbeitung.PlanStunden)
        Next oAufmass_Bearbeitung

        For Each oAufmass_Uebertragen As cls_Auftrag In clsFunctions.getAuftraege(4, 0, 1, oProjekt.ProjNr, 1)
            Me.lAufmasseUebertragen.Add(oAufmass_Uebertragen.PlanStunden)
        Next oAufmass_Uebertragen

        '--- Gebuchte Aufmaße auf diesem Projekt
        '
        For Each oAufmass_Gebucht As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
            Me.lAufmasseGebucht.Add(oAufmass_Gebucht.Nummer)
        Next oAufmass_Gebucht

        '--- Filtereinstellungen der Positionsanzeige laden
        '
        AnzeigeOptionenLoad()

        '--- Rechte
        '
        AnzeigeRechteLoad()

        '--- Gebucht/Übertragen: Buttons ggfs. unsichtbar schalten
        '
        If Me.oAufmass.MOBStatus = 400 Or Me.oAufmass.MOBStatus = 410 Then
            ' Status 400 or 410 makes the entry read-only and hides the edit buttons and the line
            ' grid input; but_ZeileDuplizieren is only hidden, its Enabled state is left as it
            ' was.
            Me.tb_Rechenansatz.ReadOnly = True
            Me.but_Übernahme.Visible = False
            Me.but_Übernahme.Enabled = False
            Me.but_ZeileBearbeiten.Visible = False
            Me.but_ZeileBearbeiten.Enabled = False
            Me.but_ZeileFoto.Visible = False
            Me.but_ZeileFoto.Enabled = False
            Me.but_ZeileLöschen.Visible = False
            Me.but_ZeileLöschen.Enabled = False
            Me.but_ZeileDuplizieren.Visible = False
            Me.but_Eingabehilfe.Visible = False
            Me.but_Eingabehilfe.Enabled = False
            Me.Grid_Zeilen.Enabled = False
        Else
            ' Every other status re-enables all of these, so calling InitAufmass again for an
            ' editable order undoes an earlier lock.
            Me.tb_Rechenansatz.ReadOnly = False
            Me.but_Übernahme.Visible = True
            Me.but_Übernahme.Enabled = True
            Me.but_ZeileBearbeiten.Visible = True
            Me.but_ZeileBearbeiten.Enabled = True
            Me.but_ZeileFoto.Visible = True
            Me.but_ZeileFoto.Enabled = True
            Me.but_ZeileLöschen.Visible = True
            Me.but_ZeileLöschen.Enabled = True
            Me.but_ZeileDuplizieren.Visible = True
            Me.but_Eingabehilfe.Visible = True
            Me.but_Eingabehilfe.Enabled = True
            Me.Grid_Zeilen.Enabled = True
        End If

        '--- Positionen initialisieren
        '
        Call Me.InitialisiereAnzeige_Positionen()

        '--- Erläuterungen initialisieren
        '
        Call Me.InitialisiereAnzeige_Erläuterungen()

        '--- Zusatztexte initialisieren
        '
        Call Me.InitialisiereAnzeige_Zusatztexte()
    End Sub

    ''' <summary>
    ''' Refreshes the line grids from the database, e.g. after lines were imported or changed in
    ''' another view of the same measurement.
    ''' </summary>
    Public Sub InitAufmassAktualisiereAnzeige()
        ' Passing Nothing hands AktualisiereAnzeige_Aufmasszeilen no specific line to act on.
        AktualisiereAnzeige_Aufmasszeilen(Nothing)
    End Sub

    ''' <summary>
    ''' Closes, disposes and drops both helper windows, then saves the filter options if remembering
    ''' is checked; any exception from saving is swallowed so teardown still completes.
    ''' </summary>
    Public Sub DisposeItems()
        If Not Me.oEingabehilfe Is Nothing Then
            If Me.oEingabehilfe.Visible Then Me.oEingabehilfe.Close()
            Me.oEingabehilfe.Dispose()
            Me.oEingabehilfe = Nothing
        End If

        If Not Me.oFormelsammlung Is Nothing Then
            If Me.oFormelsammlung.Visible Then Me.oFormelsammlung.Close()
            Me.oFormelsammlung.Dispose()
            Me.oFormelsammlung = Nothing
        End If

        Try
            If Me.cb_FilterAnzeigeOptionenMerken.Checked Then
                Call Me.AnzeigeOptionenSave()
            End If
        Catch

        End Try
    End Sub

    Public Sub LayoutSave()
        Dim iSplittHorizontal As Integer = Me.split_Aussen.SplitterDistance
        Dim iSplittVertikal As Integer = Me.split_Innen.SplitterDistance

        ' Both distances are stored as plain integer strings under AufmErfSpHor and AufmErfSpVer,
        ' which LayoutLoad reads back.
        clsRegistry.ValueToRegistry(iSplittHorizontal.ToString, RegValueApp, "AufmErfSpHor")
        clsRegistry.ValueToRegistry(iSplittVertikal.ToString, RegValueApp, "AufmErfSpVer")
    End Sub

    ''' <summary>
    ''' Defaults are 250 (outer) and 150 (inner); if either registry string is empty, both defaults
    ''' are kept.
    ''' </summary>
    Public Sub LayoutLoad()
        Me.bSplitterMoving = True

        Dim sSplittHorizontal As String = "250"
        clsRegistry.ValueFromRegistry(sSplittHorizontal, RegValueApp, "AufmErfSpHor")
        Dim sSplittVertikal As String = "150"
        clsRegistry.ValueFromRegistry(sSplittVertikal, RegValueApp, "AufmErfSpVer")

        Dim iSplittHorizontal As Integer = 250
        Dim iSplittVertikal As Integer = 150

        If sSplittHorizontal <> "" And sSplittVertikal <> "" Then
            ' A failed TryParse sets the value to 0, which the minimum checks below then replace,
            ' e.g. "abc" gives 0, then 250; a stored "60" for the inner splitter is below 80 and
            ' becomes 150.
            Integer.TryParse(sSplittHorizontal, iSplittHorizontal)
            Integer.TryParse(sSplittVertikal, iSplittVertikal)

            If iSplittHorizontal < 100 Then iSplittHorizontal = 250
            If iSplittVertikal < 80 Then iSplittVertikal = 150
        End If

        ' SplitContainer rejects distances that do not fit its current size by throwing, so
        ' failures are ignored and the designer distances stay.
        Try
            Me.split_Aussen.SplitterDistance = iSplittHorizontal
            Me.split_Innen.SplitterDistance = iSplittVertikal
        Catch

        End Try

        ' Cleared only after both assignments, so their own SplitterMoved events do not call
        ' LayoutSave.
        Me.bSplitterMoving = False
    End Sub

    Public Sub AnzeigeOptionenSave()
        If cb_FilterAnzeigeOptionenMerken.Checked Then
            Dim tmp_IncZ As String = cb_FilterInclZInfo.Checked.ToString
            Dim tmp_Lang As String = cb_FilterLangtext.Checked.ToString
            Dim tmp_OhEA As String = cb_FilterOhneEA.Checked.ToString
            Dim tmp_Txtp As String = cb_FilterTextpos.Checked.ToString
            Dim tmp_UPos As String = cb_FilterUPos.Checked.ToString
            ' Produces five values in fixed order, e.g. "True|False|False|True|True";
            ' AnzeigeOptionenLoad relies on exactly this order.
            Dim tmp_Filter As String = tmp_IncZ & "|" & tmp_Lang & "|" & tmp_OhEA & "|" & tmp_Txtp & "|" & tmp_UPos
            clsRegistry.ValueToRegistry(tmp_Filter, RegValueApp, "AufmErfPosAnzFilter")
        End If
    End Sub

    ''' <summary>
    ''' Assigns parts by position: parts after the fifth are ignored, and a shorter string leaves
    ''' the remaining checkboxes unchanged; Boolean.Parse accepts only "True"/"False" text,
    ''' case-insensitively.
    ''' </summary>
    Public Sub AnzeigeOptionenLoad()
        Dim tmp_Filter As String = ""
        clsRegistry.ValueFromRegistry(tmp_Filter, RegValueApp, "AufmErfPosAnzFilter")

        If tmp_Filter.Length > 0 Then
            Dim tmp_FilterSplit() As String = tmp_Filter.Split("|"c)
            Dim tmp_Counter As Integer = 0

            For Each FilterPart As String In tmp_FilterSplit
                Select Case tmp_Counter
                    Case 0
                        Me.cb_FilterInclZInfo.Checked = Boolean.Parse(FilterPart)
                    Case 1
                        Me.cb_FilterLangtext.Checked = Boolean.Parse(FilterPart)
                    Case 2
                        Me.cb_FilterOhneEA.Checked = Boolean.Parse(FilterPart)
                    Case 3
                        Me.cb_FilterTextpos.Checked = Boolean.Parse(FilterPart)
                    Case 4
                        Me.cb_FilterUPos.Checked = Boolean.Parse(FilterPart)
                End Select
                tmp_Counter += 1
            Next FilterPart
        End If
    End Sub

    ''' <summary>
    ''' For the general extra-text setting, -1 and 1 behave the same: a personal value of 0 hides
    ''' the three controls, any other value shows them. PersoenlichDirekt 0 allows only list
    ''' selection, 1 allows free typing, and other values keep the current style. General 0 always
    ''' hides and 2 always shows; any other general value leaves visibility untouched.
    ''' </summary>
    Public Sub AnzeigeRechteLoad()
        '--- Zusatztexte: Rechteübernahme
        ' PROAUFM_ZusatztextAllgemein = -1 (kann bearbeitet werden für alle)
        ' PROAUFM_ZusatztextPersoenlich = 2 (jeder einzelne darf bearbeiten, optional)
        ' PROAUFM_ZusatztextPersoenlichDirekt = 1

        Select Case Me.objSettings.PROAUFM_ZusatztextAllgemein
            Case -1
                If Me.objSettings.PROAUFM_ZusatztextPersoenlich = 0 Then
                    Me.cb_Zusatztext.Visible = False
                    Me.lbl_HeaderZusatztext.Visible = False
                    Me.but_ZusatztextKonfig.Visible = False
                Else
                    Me.cb_Zusatztext.Visible = True
                    Me.lbl_HeaderZusatztext.Visible = True
                    Me.but_ZusatztextKonfig.Visible = True

                    If Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 0 Then
                        Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDownList
                    ElseIf Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 1 Then
                        Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDown
                    End If
                End If
            Case 0
                ' Standard: ausgeschaltet

                Me.cb_Zusatztext.Visible = False
                Me.lbl_HeaderZusatztext.Visible = False
                Me.but_ZusatztextKonfig.Visible = False
            Case 1
                If Me.objSettings.PROAUFM_ZusatztextPersoenlich = 0 Then
                    Me.cb_Zusatztext.Visible = False
                    Me.lbl_HeaderZusatztext.Visible = False
                    Me.but_ZusatztextKonfig.Visible = False
                Else
                    Me.cb_Zusatztext.Visible = True
                    Me.lbl_HeaderZusatztext.Visible = True
                    Me.but_ZusatztextKonfig.Visible = True

                    If Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 0 Then
                        Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDownList
                    ElseIf Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 1 Then
                        Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDown
                    End If
                End If
            Case 2
                ' Immer verfügbar

                Me.cb_Zusatztext.Visible = True
                Me.lbl_HeaderZusatztext.Visible = True
                Me.but_ZusatztextKonfig.Visible = True

                If Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 0 Then
                    Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDownList
                ElseIf Me.objSettings.PROAUFM_ZusatztextPersoenlichDirekt = 1 Then
                    Me.cb_Zusatztext.DropDownStyle = ComboBoxStyle.DropDown
                End If
        End Select

        '--- Multiplikator: Rechteübernahme
        Select Case Me.objSettings.PROAUFM_MultiplikatorAllgemein
            ' Same scheme for the multiplier; whenever it is hidden its value is reset to 1, while
            ' showing it keeps whatever value it has.
            Case -1
                If Me.objSettings.PROAUFM_MultiplikatorPersoenlich = 0 Then
                    Me.num_Multiplikator.Value = 1
                    Me.num_Multiplikator.Visible = False
                    Me.lbl_HeaderMultiplikator.Visible = False
                Else
                    Me.num_Multiplikator.Visible = True
                    Me.lbl_HeaderMultiplikator.Visible = True
                End If
            Case 0
                ' Standard 0 = ausgeblendet.
                Me.num_Multiplikator.Value = 1
                Me.num_Multiplikator.Visible = False
                Me.lbl_HeaderMultiplikator.Visible = False
            Case 1
                ' Abhängig von individuellem Recht.
                If Me.objSettings.PROAUFM_MultiplikatorPersoenlich = 0 Then
                    Me.num_Multiplikator.Value = 1
                    Me.num_Multiplikator.Visible = False
                    Me.lbl_HeaderMultiplikator.Visible = False
                Else
                    Me.num_Multiplikator.Visible = True
                    Me.lbl_HeaderMultiplikator.Visible = True
                End If
            Case 2
                ' Immer verfügbar
                Me.num_Multiplikator.Visible = True
                Me.lbl_HeaderMultiplikator.Visible = True
        End Select

    End Sub

#End Region

#Region "Layout und Splitter Events"

    ''' <summary>
    ''' Each user drag of either splitter saves both distances at once, but only after LayoutLoad
    ''' has cleared bSplitterMoving.
    ''' </summary>
    Private Sub split_Aussen_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles split_Aussen.SplitterMoved
        If Me.bSplitterMoving = False Then
            LayoutSave()
        End If
    End Sub

    Private Sub split_Innen_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles split_Innen.SplitterMoved
        If Me.bSplitterMoving = False Then
            LayoutSave()
        End If
    End Sub

#End Region


#Region "Public Sub-Prozeduren und -Funktionen"

    ''' <summary>
    ''' Ignored until isInitialized is set. Hiding closes any visible helper window and sets its
    ''' auto-closed flag. Showing reopens only windows whose reference is still set, that are not
    ''' visible and whose flag is set, so a window the user closed stays closed.
    ''' </summary>
    Friend Sub ctrlAufmassErfassung_VisibleChanged(ByVal bVisible As Boolean)
        If Me.isInitialized Then
            If bVisible = False Then
                If Not Me.oEingabehilfe Is Nothing Then
                    If Me.oEingabehilfe.Visible Then
                        Me.oEingabehilfe.Close()
                        Me.bEingabehilfeAutoClosed = True
                    End If
                End If

                If Not Me.oFormelsammlung Is Nothing Then
                    If Me.oFormelsammlung.Visible Then
                        Me.oFormelsammlung.Close()
                        Me.bFormelsammlungAutoClosed = True
                    End If
                End If
            ElseIf bVisible Then
                If Not Me.oEingabehilfe Is Nothing Then

                    If Not Me.oEingabehilfe Is Nothing Then
                        If Me.oEingabehilfe.Visible = False Then
                            If Me.bEingabehilfeAutoClosed = True Then
                                ' A new instance is created because Close on a modeless form
                                ' disposes it; only the input helper gets its settings reapplied
                                ' through oEingabehilfeSetSettings.
                                Me.oEingabehilfe = New frmAufmassTabletEingabehilfe
                                oEingabehilfeSetSettings(Me.oEingabehilfe)
                                Me.bEingabehilfeAutoClosed = False
                                Me.oEingabehilfe.Show()
                            End If
                        End If
                    End If
                End If

                If Not Me.oFormelsammlung Is Nothing Then
                    If Not Me.oFormelsammlung Is Nothing Then
                        If Me.oFormelsammlung.Visible = False Then
                            If Me.bFormelsammlungAutoClosed = True Then
                                Me.oFormelsammlung = New frmFormeleditor
                                Me.bFormelsammlungAutoClosed = False
                                Me.oFormelsammlung.Show()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub InitialisiereAnzeige_Positionen()
        ' The combo is filled only while empty, so later calls just set isInitialized; with two
        ' title positions the items are 0 prompt, 1 all, 2 without title, 3–4 titles and 5 extra
        ' positions.
        If Me.cb_Titel.Items.Count = 0 Then
            '--- Titel + Positionen in cb_Titel füllen
            Me.cb_Titel.Items.Add(_01TitelAuswählen)
            Me.cb_Titel.Items.Add(_02TitelAlle)
            Me.cb_Titel.Items.Add(_03TitelOhne)

            For Each oTitelPos As cls_Position In Me.oPositionen.oTitelPositionen
                ' Each title entry reads "PosTitel: PosText1", e.g. "01: Rohbau".
                Me.cb_Titel.Items.Add(oTitelPos.PosTitel & ": " & oTitelPos.PosText1)
            Next oTitelPos

            Me.cb_Titel.Items.Add(_xxZusatzpositionen)

            Me.cb_Titel.SelectedIndex = 0

        End If
        ' Set even when the combo was already filled, enabling the visibility handling above.
        Me.isInitialized = True
    End Sub

#End Region

End Class
