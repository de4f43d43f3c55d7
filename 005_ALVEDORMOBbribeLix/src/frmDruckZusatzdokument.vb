' Lets the user pick one form template from a passed-in list of Base64 items, to print as an
' additional document, and, for a maintenance order, a device level of the order's plant. The
' constructor sets the heading label. For VorgangsArt 2 it also loads plant, order and levels
' through clsFunctions, using either the older model or the V2 model as chosen by bWWv2Aktiv, and
' then builds the grid. Selecting a grid row sets SelectedFormular, and choosing a combo entry
' fills the selected-level list and the device list. Only Übernehmen sets bUebernommen, so
' FormClosing clears SelectedFormular on every other way of closing, and Nothing tells the caller
' that nothing was confirmed.
Imports System.Math
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix.clsTranslation
Imports System.Security
Public Class frmDruckZusatzdokument
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    Friend myObjAuftrag As cls_Auftrag
    Friend iHistoryDaten As Integer = 0
    ''' <summary>
    ''' Kept False while the grid is rebuilt, so SelChange events raised by adding rows are ignored;
    ''' it is set True once every row is filled.
    ''' </summary>
    Private InitComplete As Boolean = False
    ''' <summary>
    ''' Set only by the Übernehmen handler, before Close, so FormClosing can tell that the selection
    ''' was confirmed.
    ''' </summary>
    Private bUebernommen As Boolean = False

    ''' <summary>
    ''' Templates offered in the grid; the grid stores only each item's ID and description, and a
    ''' selection looks the item up here again by ID.
    ''' </summary>
    Private myFormulare As List(Of cls_Base64Item)
    ''' <summary>
    ''' Result for the caller after the dialog closes; Nothing means no template was confirmed.
    ''' </summary>
    Public SelectedFormular As cls_Base64Item
    '----------------------------------
    'Wartungsvariablen
    '----------------------------------
    Public myWartungsanlage As cls_Wartungsanlage
    Public myWartungGeräteEbenen As List(Of cls_WartungGeräteEbene) 'Alls Geräteebenen einer Wartungsanlage als Vorbereitung für spätere Anwendung
    Public myWartungGeräteEbenenSelected As List(Of cls_WartungGeräteEbene) 'Alle Geräteebenen einer Wartungsanlage - Objekt der jeweiligen Geräteebene
    Public myWartungGeräte As List(Of cls_WartungGerät)
    Public myWartungAuftrag As cls_WartungAuftrag
    '----------------------------------
    'WartungsUpdate V2 Variablen
    Public myWAnlageV2 As cls_W2Anlage
    Public myWGeräteEbenenV2 As List(Of cls_W2GeraeteEbene)
    Public myWGeräteEbenenV2Selected As List(Of cls_W2GeraeteEbene)
    Public myWGeräteV2 As List(Of cls_W2Geraet)
    Public myWAuftragV2 As cls_Regieauftrag
    ''' <summary>
    ''' Chooses which of the two field groups above is filled and read: False uses the Wartung
    ''' lists, True the V2 lists.
    ''' </summary>
    Public myBWWv2Aktiv As Boolean = False

    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, ByVal oMyMontageauftrag As cls_Auftrag _
                   , ByVal iHistoryDaten As Integer, ByVal lFormulare As List(Of cls_Base64Item), ByVal bWWv2Aktiv As Boolean)
        InitializeComponent()
        objSettings = myObjSettings
        objConnector = myObjConnector
        myObjAuftrag = oMyMontageauftrag
        Me.iHistoryDaten = iHistoryDaten
        Me.myFormulare = lFormulare
        ' Must be set before the Select below, because setting the combo's SelectedIndex during
        ' loading raises SelectedIndexChanged, which branches on this flag.
        Me.myBWWv2Aktiv = bWWv2Aktiv

        ' Only maintenance orders (2) keep the level group enabled; every other kind disables it,
        ' which also makes the combo handler do nothing.
        Select Case myObjAuftrag.VorgangsArt
            Case 0
                Me.lbl_VorgangArtUndNr.Text = "Regieauftrag : " & myObjAuftrag.VorgangsNr
                Me.gb_Vorgang.Enabled = False
            Case 1
                Me.lbl_VorgangArtUndNr.Text = "Projekt : " & myObjAuftrag.VorgangsNr
                Me.gb_Vorgang.Enabled = False
            Case 2
                Me.lbl_VorgangArtUndNr.Text = "Wartungsauftrag : " & myObjAuftrag.VorgangsNr & " / Wartungsanlage : " & myObjAuftrag.WAnlagenNr
                If bWWv2Aktiv = False Then
                    AktualisiereWartungVorgangsInformationen()
                Else
                    AktualisiereWartungVorgangsInformationenV2()
                End If
            Case Else
                Me.lbl_VorgangArtUndNr.Text = "Sonstiges"
                Me.gb_Vorgang.Enabled = False
        End Select

        AktualisiereGrid()
    End Sub
    Private Sub AktualisiereGrid()
        Me.InitComplete = False

        Dim i As Integer
        ' Removes rows from the bottom up to row 1, so the indices of rows not yet removed do not
        ' shift; row 0 is kept and never holds a template.
        For i = Me.Grid_Formularauswahl.Rows.Count - 1 To 1 Step -1
            Me.Grid_Formularauswahl.Rows.Remove(i)
        Next

        Dim newRow As C1.Win.C1FlexGrid.Row
        ' Data rows start at index 1; with three templates they fill rows 1 to 3 and Rows.Count
        ' becomes 4.
        i = 1
        For Each oFormular As cls_Base64Item In myFormulare
            newRow = Me.Grid_Formularauswahl.Rows.Add
            ' Each row is about twice the grid's default height, e.g. a default of 20 gives
            ' CInt(2.05 × 20) = 41.
            newRow.Height = CInt(2.05 * Me.Grid_Formularauswahl.Rows.DefaultSize)
            Me.Grid_Formularauswahl.SetData(i, "Base64ID", oFormular.ID, False)
            Me.Grid_Formularauswahl.SetData(i, "Bezeichnung", oFormular.ItemBeschreibung, False)
            i = i + 1
        Next

        Me.InitComplete = True
        ' Preselects the first template by calling the SelChange handler directly, now that
        ' InitComplete lets it run; with an empty list nothing is selected and SelectedFormular
        ' stays Nothing.
        If Me.Grid_Formularauswahl.Rows.Count > 1 Then
            Me.Grid_Formularauswahl.RowSel = 1
            Me.Grid_Formularauswahl_SelChange(Nothing, Nothing)
        End If
    End Sub
    Private Sub AktualisiereWartungVorgangsInformationen()
        ' If the plant is missing, the group is disabled and a message is shown; if the read right
        ' for device data is missing, the group is also disabled and no order or levels are
        ' loaded.
        Me.myWartungsanlage = clsFunctions.getWartungsanlage(myObjAuftrag.WAnlagenNr)

        If Not IsNothing(Me.myWartungsanlage) Then
            If Me.objSettings.GetRight(clsSettings.BenutzerRecht.WartungAnlagenGeräteRead) < 1 Then
                Me.gb_Vorgang.Enabled = False
                Me.tb_Gerätedaten_EbeneBeschr.Text = "Keine Leserechte für Gerätedaten"
                Exit Sub
            End If
            Me.myWartungAuftrag = clsFunctions.getWartAuftrag(Me.myObjAuftrag.VorgangsNr)
            Me.myWartungGeräteEbenen = clsFunctions.getWartGeräteEbenen(Me.myObjAuftrag.WAnlagenNr)

            Me.cb_Gerätedaten_Ebene.Items.Clear()
            ' -1 means the order names no level; only a level number above 0 counts as a
            ' preselection.
            Dim iAuftragsEbene As Integer = -1
            If Not Me.myWartungAuftrag Is Nothing Then
                If Me.myWartungAuftrag.Ebene > 0 Then
                    iAuftragsEbene = Me.myWartungAuftrag.Ebene
                    Me.lbl_GerätedatenEbeneVorauswahl.Text = "Vorauswahl: Geräte-Ebene " & iAuftragsEbene.ToString
                End If
            End If

            ' Index of the combo entry that matches the order's level; if no level matches it
            ' stays 0, so the first entry is chosen. Example: order level 3 with levels 1, 2, 3
            ' gives entries "1 | …", "2 | …", "3 | …" and index 2.
            Dim iSelectEbene As Integer = 0
            If Me.cb_Gerätedaten_Ebene.Items.Count = 0 Then
                For Each oEbene As cls_WartungGeräteEbene In Me.myWartungGeräteEbenen
                    Me.cb_Gerätedaten_Ebene.Items.Add(oEbene.Ebene.ToString & " | " & oEbene.EbeneBeschr.ToString)
                    If oEbene.Ebene = iAuftragsEbene Then
                        iSelectEbene = Me.cb_Gerätedaten_Ebene.Items.Count - 1
                    End If
                Next

                If Me.cb_Gerätedaten_Ebene.Items.Count > 0 Then
                    If iAuftragsEbene > 0 Then
                        Try
                            ' Setting SelectedIndex raises SelectedIndexChanged, which loads that
                            ' level's devices and unchecks ALLE; the Catch falls back to the first
                            ' entry.
                            Me.cb_Gerätedaten_Ebene.SelectedIndex = iSelectEbene
                        Catch ex As Exception
                            Me.cb_Gerätedaten_Ebene.SelectedIndex = 0
                        End Try
                    Else
                        Me.cb_Gerätedaten_Ebene.SelectedIndex = 0
                    End If
                End If
            End If

            ' Runs after the selection above because that selection unchecks ALLE; when no level
            ' was preselected, re-checking it offers all levels.
            If iAuftragsEbene = -1 Then
                Me.cb_Gerätedaten_Ebene_ALLE.Checked = True
            End If
        Else
            Me.gb_Vorgang.Enabled = False
            Me.tb_Gerätedaten_EbeneBeschr.Text = "Anlage konnte nicht geladen werden"
        End If
    End Sub
    Private Sub AktualisiereWartungVorgangsInformationenV2()
        ' Same flow as the older variant, except that the plant lookup also takes Anlagenart, the
        ' order comes from getRegieauftrag, and levels are matched by Id, with FkEbeneId as the
        ' preselection.
        Me.myWAnlageV2 = clsFunctions.getW2Anlage(Me.myObjAuftrag.WAnlagenNr, Me.myObjAuftrag.Anlagenart)

        If Not IsNothing(Me.myWAnlageV2) Then
            If Me.objSettings.GetRight(clsSettings.BenutzerRecht.WartungAnlagenGeräteRead) < 1 Then
                Me.gb_Vorgang.Enabled = False
                Me.tb_Gerätedaten_EbeneBeschr.Text = "Keine Leserechte für Gerätedaten"
                Exit Sub
            End If
            Me.myWAuftragV2 = clsFunctions.getRegieauftrag(myObjAuftrag.VorgangsNr)
            Me.myWGeräteEbenenV2 = clsFunctions.getW2GeräteEbenen(Me.myObjAuftrag.WAnlagenNr, "")

            Me.cb_Gerätedaten_Ebene.Items.Clear()
            Dim iAuftragsEbene As Integer = -1
            If Not Me.myWAuftragV2 Is Nothing Then
                If Me.myWAuftragV2.FkEbeneId > 0 Then
                    iAuftragsEbene = Me.myWAuftragV2.FkEbeneId
                    Me.lbl_GerätedatenEbeneVorauswahl.Text = "Vorauswahl: Geräte-Ebene " & iAuftragsEbene.ToString
                End If
            End If

            Dim iSelectEbene As Integer = 0
            If Me.cb_Gerätedaten_Ebene.Items.Count = 0 Then
                For Each oEbene As cls_W2GeraeteEbene In Me.myWGeräteEbenenV2
                    ' The Id is written before the bar so that the combo handler can parse it
                    ' back, e.g. an entry starting "12 | " yields 12.
                    Me.cb_Gerätedaten_Ebene.Items.Add(oEbene.Id.ToString & " | " & oEbene.Bezeichnung.ToString)
                    If oEbene.Id = iAuftragsEbene Then
                        iSelectEbene = Me.cb_Gerätedaten_Ebene.Items.Count - 1
                    End If
                Next

                If Me.cb_Gerätedaten_Ebene.Items.Count > 0 Then
                    If iAuftragsEbene > 0 Then
                        Try
                            Me.cb_Gerätedaten_Ebene.SelectedIndex = iSelectEbene
                        Catch ex As Exception
                            Me.cb_Gerätedaten_Ebene.SelectedIndex = 0
                        End Try
                    Else
                        Me.cb_Gerätedaten_Ebene.SelectedIndex = 0
                    End If
                End If
            End If

            If iAuftragsEbene = -1 Then
                Me.cb_Gerätedaten_Ebene_ALLE.Checked = True
            End If
        Else
            Me.gb_Vorgang.Enabled = False
            Me.tb_Gerätedaten_EbeneBeschr.Text = "Anlage konnte nicht geladen werden"
        End If
    End Sub

    'Wartung Gerätedaten Ebene
    Private Sub cb_Gerätedaten_Ebene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Gerätedaten_Ebene.SelectedIndexChanged
        ' Does nothing while the group is disabled, that is for non-maintenance orders, a missing
        ' plant or a missing read right.
        If Me.gb_Vorgang.Enabled = True Then
            If myBWWv2Aktiv = False Then
                Dim iEbeneNr As Integer = 1
                ' The level number is parsed from the text before "|", e.g. "3 | Kessel" splits
                ' into "3 " and " Kessel" and trims to 3; text without a bar or with a non-numeric
                ' prefix leaves every list unchanged.
                Dim sEbeneText As String = Me.cb_Gerätedaten_Ebene.SelectedItem.ToString
                If sEbeneText.Contains("|") Then
                    Dim sSplit = sEbeneText.Split("|"c)
                    If sSplit.Length >= 1 Then
                        If Integer.TryParse(Trim(sSplit(0)), iEbeneNr) = True Then
                            'Geschaltete Ebene aktualisieren
                            If Me.myWartungGeräteEbenenSelected Is Nothing Then
                                Me.myWartungGeräteEbenenSelected = New List(Of cls_WartungGeräteEbene)
                            Else
                                Me.myWartungGeräteEbenenSelected.Clear()
                            End If
                            For Each oEbene As cls_WartungGeräteEbene In Me.myWartungGeräteEbenen
                                If oEbene.Ebene = iEbeneNr Then
                                    Me.myWartungGeräteEbenenSelected.Add(oEbene)
                                    Exit For
                                End If
                            Next

                            ' Devices are reloaded for the chosen level; the description box is
                            ' updated only when this call returns a list.
                            Me.myWartungGeräte = clsFunctions.getWartGeräte(iEbeneNr, myObjAuftrag.WAnlagenNr)
                            If Not Me.myWartungGeräte Is Nothing Then
                                Dim myWartungGeräteEbene As New cls_WartungGeräteEbene
                                For Each oEbene As cls_WartungGeräteEbene In Me.myWartungGeräteEbenen
                                    If oEbene.Ebene = iEbeneNr Then
                                        myWartungGeräteEbene = oEbene
                                        Me.tb_Gerätedaten_EbeneBeschr.Text = oEbene.EbeneBeschr
                                        Exit For
                                    End If
                                Next
                            End If
                            ' Choosing a single level turns ALLE off, so Übernehmen passes on only
                            ' this level.
                            Me.cb_Gerätedaten_Ebene_ALLE.Checked = False
                        End If
                    End If
                End If
            Else
                'WartungsUpdate V2
                Dim iEbeneNr As Integer = 1
                Dim sEbeneText As String = Me.cb_Gerätedaten_Ebene.SelectedItem.ToString
                If sEbeneText.Contains("|") Then
                    Dim sSplit = sEbeneText.Split("|"c)
                    If sSplit.Length >= 1 Then
                        If Integer.TryParse(Trim(sSplit(0)), iEbeneNr) = True Then 'ACHTUNG:  Variable iEbeneNr enthält neu die FK_EBeneId
                            'Geschaltete Ebene aktualisieren
                            If Me.myWGeräteEbenenV2Selected Is Nothing Then
                                Me.myWGeräteEbenenV2Selected = New List(Of cls_W2GeraeteEbene)
                            Else
                                Me.myWGeräteEbenenV2Selected.Clear()
                            End If

                            For Each oEbene As cls_W2GeraeteEbene In Me.myWGeräteEbenenV2
                                If oEbene.Id = iEbeneNr Then
                                    Me.myWGeräteEbenenV2Selected.Add(oEbene)
                                    Exit For
                                End If
                            Next

                            ' The level Id and -1 are passed to getW2Geräte; as in the older
                            ' branch, the description box changes only when a list comes back.
                            Me.myWGeräteV2 = clsFunctions.getW2Geräte(Me.myObjAuftrag.WAnlagenNr, iEbeneNr, -1)
                            If Not Me.myWGeräteV2 Is Nothing Then
                                Dim myWGeräteEbeneV2 As New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.empty)
                                For Each oEbene As cls_W2GeraeteEbene In Me.myWGeräteEbenenV2
                                    If oEbene.Id = iEbeneNr Then
                                        myWGeräteEbeneV2 = oEbene
                                        Me.tb_Gerätedaten_EbeneBeschr.Text = oEbene.Bezeichnung
                                        Exit For
                                    End If
                                Next
                            End If

                            Me.cb_Gerätedaten_Ebene_ALLE.Checked = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Grid_Formularauswahl_SelChange(sender As Object, e As EventArgs) Handles Grid_Formularauswahl.SelChange
        ' Ignored while AktualisiereGrid is still adding rows; row 0 is not a template, so a
        ' RowSel of 0 or below clears the selection.
        If Me.InitComplete = True Then
            If Me.Grid_Formularauswahl.RowSel > 0 Then
                Dim iBase64ID As Integer = -1
                ' The Base64ID cell was filled from the item's ID, so it parses back to an
                ' Integer; if no item has that ID, SelectedFormular keeps its previous value.
                iBase64ID = Integer.Parse(Me.Grid_Formularauswahl.GetData(Me.Grid_Formularauswahl.RowSel, "Base64ID").ToString)

                For Each oFormular As cls_Base64Item In myFormulare
                    If oFormular.ID = iBase64ID Then
                        Me.SelectedFormular = oFormular
                        Me.tb_DruckPDFAnhangBezeichnung.Text = oFormular.ItemBeschreibung
                        Exit For
                    End If
                Next
            Else
                Me.SelectedFormular = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects and then takes the template over as Übernehmen does, which also replaces the
    ''' selected level list with all levels when ALLE is checked and closes the dialog.
    ''' </summary>
    Private Sub Grid_Formularauswahl_DoubleClick(sender As Object, e As EventArgs) Handles Grid_Formularauswahl.DoubleClick
        If Me.Grid_Formularauswahl.RowSel > 0 Then
            Dim iBase64ID As Integer = -1
            ' Unlike SelChange, this does not check InitComplete and does not update the
            ' attachment name box.
            iBase64ID = Integer.Parse(Me.Grid_Formularauswahl.GetData(Me.Grid_Formularauswahl.RowSel, "Base64ID").ToString)

            For Each oFormular As cls_Base64Item In myFormulare
                If oFormular.ID = iBase64ID Then
                    Me.SelectedFormular = oFormular
                    Exit For
                End If
            Next
            ' Übernehmen checks the selection and closes the form itself, so Exit Sub avoids a
            ' second Close.
            but_Übernehmen_Click(sender, e)
            Exit Sub
        Else
            Me.SelectedFormular = Nothing
        End If

        ' Reached only when no data row is selected; closing then counts as cancelling because
        ' bUebernommen stays False.
        Me.Close()
    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        ' With no template chosen, the dialog stays open after the warning.
        If Me.SelectedFormular Is Nothing Then
            MessageBox.Show("Bitte wählen Sie ein Formular aus", "Kein Formular ausgewählt", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            Try
                ' With ALLE checked, the selected-level list becomes the full level list itself,
                ' the same List instance rather than a copy, for whichever model myBWWv2Aktiv
                ' chooses.
                If Me.cb_Gerätedaten_Ebene_ALLE.Checked = True Then
                    If myBWWv2Aktiv = False Then
                        myWartungGeräteEbenenSelected = myWartungGeräteEbenen
                    Else
                        myWGeräteEbenenV2Selected = myWGeräteEbenenV2
                    End If
                End If
            Catch
            End Try

            ' Must be set before Close, since Close raises FormClosing, which clears
            ' SelectedFormular unless this flag is True.
            Me.bUebernommen = True
            Me.Close()
        End If
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.SelectedFormular = Nothing
        Me.Close()
    End Sub

    Private Sub frmDruckZusatzdokument_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Every close other than through Übernehmen, including the window's close button, leaves
        ' SelectedFormular as Nothing.
        If Not Me.bUebernommen Then
            Me.SelectedFormular = Nothing
        End If
    End Sub
End Class
