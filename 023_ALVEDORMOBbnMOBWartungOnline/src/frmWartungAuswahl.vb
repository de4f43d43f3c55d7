' Lets the user search the web service reached through objConnector for maintenance installations,
' list the hits in a C1FlexGrid and hand one of them back to the calling form. A search fills
' objMobWartungsanlagen, and AktualisiereGrid rebuilds the grid from it. Selection changes then
' look up the matching record in that same list to fill the detail boxes. On confirmation,
' WartungsanlageUebernehmenEinzeln reloads the full record, loads its addresses through
' clsAdressOnline, stores it locally and raises OnWartungsanlageUebernommen. GridComplete keeps
' detail refreshes from reading the grid while it is being rebuilt.
Option Explicit On 

Imports System.Windows.Forms

Friend Class frmWartungAuswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Form Globals"

    'Zeiger auf die Settings (die Werte können direkt benutzt werden)
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings

    'Zeiger auf die Connection (allen Components wird ein Pointer mitgegeben)
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector

#End Region

#Region "Form Locals"

    ''' <summary>
    ''' When not empty, but_Suche_Click calls GetWartungsanlagenExakt with SUCHBEGRIFFANLAGE instead
    ''' of the normal search. It is set only by the constructor's fixed mode.
    ''' </summary>
    Private sAnlagenAdresseAnlagentauschVorher As String = ""
    Private bAnlagenAdresseAnlagentauschSucheFix As Boolean = False
    ''' <summary>
    ''' Result of the last successful search and the only source for grid rows, detail boxes and
    ''' address switching. It stays Nothing until a search returns.
    ''' </summary>
    Private objMobWartungsanlagen As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlagen
    ''' <summary>
    ''' Receives AdrNrGes from the address selector, but only for the load made while the handler is
    ''' attached in WartungsanlageUebernehmenEinzeln.
    ''' </summary>
    Private tempAdrNrGes As String = ""
    ''' <summary>
    ''' False while AktualisiereGrid removes and adds rows, so that selection events fired during
    ''' the rebuild skip AktualisiereDetailanzeige.
    ''' </summary>
    Private GridComplete As Boolean = True

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Raised only after the chosen installation has been stored locally. The form has already been
    ''' closed at that point.
    ''' </summary>
    Public Event OnWartungsanlageUebernommen(ByVal e As WartungsanlagenAuswahlOnlineEventArgs)

#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Settings and connector are kept for the form's lifetime, because every search and reload
    ''' goes through objConnector. With bSuchEinschränkungFix the form opens locked to an exact
    ''' search on sAnlagenAdresseAktuell.
    ''' </summary>
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, _
                   ByRef myObjConnector As bnMOBBasis.clsConnector, _
                   Optional ByVal sAnlagenAdresseAktuell As String = "", _
                   Optional ByVal bSuchEinschränkungFix As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialisierung der Settings und der Dienst-Connection
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector

        'Init Controls
        Me.cb_SuchArt.SelectedIndex = 0
        ' The search type saved by but_Uebernahme_Click under "WAnlagenRecherche" is restored
        ' here, overriding the default index 0.
        Dim sGrdInhalt As String = ALVEDOR.MOB.melriTix.clsFunctions.getGrdFeld("WAnlagenRecherche").GrdInhalt
        If sGrdInhalt <> "" Then
            ' A value that is not a number, or an index outside the combo's item range, throws
            ' here and is ignored, so index 0 stays selected.
            Try
                cb_SuchArt.SelectedIndex = Int32.Parse(sGrdInhalt)
            Catch ex As Exception
            End Try
        End If
        ' Index 1 of the hit count combo is the default; its item text is parsed as the maximum
        ' number of hits in but_Suche_Click.
        Me.cb_AnzTreffer.SelectedIndex = 1
        Me.cb_Adressart.SelectedIndex = 0

        'Init Grid Einstellungen
        Me.Grid_Anlagenauswahl.Font = New Font(Me.Grid_Anlagenauswahl.Font.FontFamily, objSettings.GridUebFontSize)

        ' Fixed mode locks the search text and the search type (index 4 maps to
        ' SUCHBEGRIFFANLAGE). Setting sAnlagenAdresseAnlagentauschVorher switches the search to
        ' the exact call, unless the passed address is empty.
        If bSuchEinschränkungFix Then
            Me.sAnlagenAdresseAnlagentauschVorher = sAnlagenAdresseAktuell
            Me.tb_Suche.Text = sAnlagenAdresseAktuell
            Me.cb_SuchArt.SelectedIndex = 4
            Me.tb_Suche.ReadOnly = True
            Me.cb_SuchArt.Enabled = False
            Me.Text = "Wartungsanlage online recherchieren (zu '" & sAnlagenAdresseAktuell & "')"
            ' The search runs here, before the form is shown, so connection or result messages can
            ' appear before the window itself.
            but_Suche_Click(Nothing, Nothing)
        End If

        Me.tb_Suche.Focus()

    End Sub

    ''' <summary>
    ''' Restores the position stored by the FormClosing handler under the same key
    ''' "bnMOBWartungOnline".
    ''' </summary>
    Private Sub frmWartungAuswahl_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Position des Formulars aus der Registry
        ALVEDOR.MOB.melriTix.clsRegistry.FormFromRegistry(Me, "bnMOBWartungOnline", True)
    End Sub

    ''' <summary>
    ''' Saves the position under the key that the Load handler reads back, so the dialog reopens
    ''' where it was left.
    ''' </summary>
    Private Sub frmWartungAuswahl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Position des Formulars in die Registry
        ALVEDOR.MOB.melriTix.clsRegistry.FormToRegistry(Me, "bnMOBWartungOnline", True)
    End Sub

    ''' <summary>
    ''' Rebuilds the data rows from objMobWartungsanlagen, applies the optional auto-sizing and then
    ''' refreshes the detail boxes once. If no search result exists yet, the existing rows are left
    ''' untouched.
    ''' </summary>
    Private Sub AktualisiereGrid()

        GridComplete = False

        If Not objMobWartungsanlagen Is Nothing Then

            Dim i1 As Integer
            ' Runs backwards and stops at row 1, so row 0 is kept and each removal leaves the
            ' lower indices unchanged.
            For i1 = Me.Grid_Anlagenauswahl.Rows.Count - 1 To 1 Step -1
                Me.Grid_Anlagenauswahl.Rows.Remove(i1)
            Next

            ' Data rows start at 1 because row 0 was kept, so i1 tracks the row just added by
            ' Rows.Add.
            i1 = 1

            Dim objMobWartungsanlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage
            For Each objMobWartungsanlage In objMobWartungsanlagen.ItemsContainer

                Dim row As C1.Win.C1FlexGrid.Row = Me.Grid_Anlagenauswahl.Rows.Add()
                ' Each row is 1.8 times the grid's default row height.
                row.Height = 1.8 * Me.Grid_Anlagenauswahl.Rows.DefaultSize

                Me.Grid_Anlagenauswahl.SetData(i1, "AnlagenNr", objMobWartungsanlage.AnlagenNr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "Bezeichnung", objMobWartungsanlage.Bezeichnung, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrAnlage", objMobWartungsanlage.AnlagenAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrRechnung", objMobWartungsanlage.RechnungsAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrEigentuemer", objMobWartungsanlage.EigentuemerAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrMieter", objMobWartungsanlage.MieterAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrHausverwalter", objMobWartungsanlage.HausverwalterAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrHausmeister", objMobWartungsanlage.HausmeisterAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "AdrPaechter", objMobWartungsanlage.PaechterAdr, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "Selekt", objMobWartungsanlage.Selekt, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "Abteilung", objMobWartungsanlage.AbteilungsNr.ToString, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "Monteur", objMobWartungsanlage.Monteur, False)
                Me.Grid_Anlagenauswahl.SetData(i1, "Brennstoffart", objMobWartungsanlage.Brennstoffart, False)
                ' The "Vertrag" column is always filled with False; the service record supplies no
                ' value for it here.
                Me.Grid_Anlagenauswahl.SetData(i1, "Vertrag", False, False)

                i1 = i1 + 1

            Next

        End If

        ' Auto-sizing of columns and of rows is applied only when the matching setting equals
        ' exactly 1.
        If Me.objSettings.GridUebAutoSizeCol = 1 Then Me.Grid_Anlagenauswahl.AutoSizeCols()
        If Me.objSettings.GridUebAutoSizeRow = 1 Then Me.Grid_Anlagenauswahl.AutoSizeRows()

        GridComplete = True

        ' Selection events were suppressed during the rebuild, so the detail boxes are refreshed
        ' explicitly for whatever row is selected now.
        Me.Grid_Anlagenauswahl_AfterSelChange(Nothing, Nothing)

    End Sub

    Private Sub ClearDetailanzeige()

        Me.tb_AnlagenNr.Text = ""
        Me.tb_Priorität.Text = ""
        Me.tb_Monteur.Text = ""
        Me.tb_Selekt.Text = ""
        Me.tb_Art.Text = ""
        Me.tb_Abteilung.Text = ""
        Me.tb_AnlagenOrt.Text = ""
        Me.tb_Bemerkungen.Text = ""
        Me.tb_Adresse.Text = ""

    End Sub

    ''' <summary>
    ''' Finds the record by AnlagenNr with a linear search in which the first match wins. If nothing
    ''' matches, a new, empty MobWartungsanlage is shown instead, so the boxes get its default
    ''' values.
    ''' </summary>
    Private Sub AktualisiereDetailanzeige(ByVal sAnlagenNr As String)

        Dim objMobWartungsanlage As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage
        For Each tmp_objMobWartungsanlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage In objMobWartungsanlagen.ItemsContainer
            If tmp_objMobWartungsanlage.AnlagenNr = sAnlagenNr Then
                objMobWartungsanlage = tmp_objMobWartungsanlage
                Exit For
            End If
        Next

        Me.tb_AnlagenNr.Text = objMobWartungsanlage.AnlagenNr
        Me.tb_Priorität.Text = objMobWartungsanlage.Antritt.ToString
        Me.tb_Monteur.Text = objMobWartungsanlage.Monteur
        Me.tb_Selekt.Text = objMobWartungsanlage.Selekt
        Me.tb_Art.Text = objMobWartungsanlage.Brennstoffart
        Me.tb_Abteilung.Text = objMobWartungsanlage.AbteilungsNr.ToString
        Me.tb_AnlagenOrt.Text = objMobWartungsanlage.AnlagenOrt
        Me.tb_Bemerkungen.Text = objMobWartungsanlage.Bemerkungen

        ' The address box follows the address type combo; for example, index 3 shows MieterAdr. An
        ' index outside 0 to 6 leaves the box as ClearDetailanzeige left it.
        Select Case cb_Adressart.SelectedIndex
            Case 0 'Anlage
                Me.tb_Adresse.Text = objMobWartungsanlage.AnlagenAdr
            Case 1 'Rechnung
                Me.tb_Adresse.Text = objMobWartungsanlage.RechnungsAdr
            Case 2 'Eigentümer
                Me.tb_Adresse.Text = objMobWartungsanlage.EigentuemerAdr
            Case 3 'Mieter
                Me.tb_Adresse.Text = objMobWartungsanlage.MieterAdr
            Case 4 'Hausverwalter
                Me.tb_Adresse.Text = objMobWartungsanlage.HausverwalterAdr
            Case 5 'Hausmeister
                Me.tb_Adresse.Text = objMobWartungsanlage.HausmeisterAdr
            Case 6 'Pächter
                Me.tb_Adresse.Text = objMobWartungsanlage.PaechterAdr
        End Select

    End Sub

#End Region

#Region "Form Controls Events"

    ''' <summary>
    ''' Clears the detail boxes on every selection change and fills them only when the grid is
    ''' complete and a row is selected.
    ''' </summary>
    Private Sub Grid_Anlagenauswahl_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Anlagenauswahl.AfterSelChange

        Me.ClearDetailanzeige()
        If Me.GridComplete = True And Me.Grid_Anlagenauswahl.RowSel >= 0 Then Me.AktualisiereDetailanzeige(Me.Grid_Anlagenauswahl.GetData(Me.Grid_Anlagenauswahl.RowSel, "AnlagenNr").ToString)

    End Sub

    ''' <summary>
    ''' Double click adopts the selected row, but unlike the button it does not store the current
    ''' search type.
    ''' </summary>
    Private Sub Grid_Anlagenauswahl_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid_Anlagenauswahl.DoubleClick

        WartungsanlageUebernehmenEinzeln()

    End Sub

    ''' <summary>
    ''' The form is disposed right after closing, so this instance cannot be shown again.
    ''' </summary>
    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Stores the search type index that the constructor reads on the next opening, then adopts the
    ''' selected row. The result of setGrdFeld is not checked.
    ''' </summary>
    Private Sub but_Uebernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Uebernahme.Click

        'Speichern der letzten Sucheinstellungen
        Dim i As Boolean = ALVEDOR.MOB.melriTix.clsFunctions.setGrdFeld("WAnlagenRecherche", Me.cb_SuchArt.SelectedIndex.ToString)

        WartungsanlageUebernehmenEinzeln()

    End Sub

    ''' <summary>
    ''' Searches only with a non-empty search text. It first tests web service access, then maps the
    ''' search type index to a SuchArt value and replaces objMobWartungsanlagen with the result
    ''' before rebuilding the grid.
    ''' </summary>
    Private Sub but_Suche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Suche.Click

        If Me.tb_Suche.Text = "" Then
            MessageBox.Show("Bitte geben Sie einen Suchbegriff ein", "Suchbegriff ungültig", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'WaitCursor setzen
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' DoEvents lets the wait cursor and the animated status appear before the blocking service
        ' calls start.
        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.GearsAnimated
        System.Windows.Forms.Application.DoEvents()

        'Verbindung testen
        Dim sErrMsg As String = ""
        ' When the access test fails, the cursor and status are reset before the message box, and
        ' the previous result list stays in place.
        If objConnector.testZugriff(sErrMsg) = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sErrMsg, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The state object starts as success with an empty message and is passed to the service
        ' call.
        Dim objStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objStateInfo.Message = ""
        objStateInfo.state = True

        Me.bnStatusProgressText = "Suche nach Wartungsanlagen"
        System.Windows.Forms.Application.DoEvents()

        Try
            Dim enuSuchArt As ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt = Nothing

            ' There are 14 indices, mapped in combo order; for example, index 2 maps to ANLAGENNR.
            ' Any other index leaves enuSuchArt at its default value.
            Select Case cb_SuchArt.SelectedIndex
                Case 0 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.AdresseAnlageFELDER
                Case 1 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.ALLEFELDER
                Case 2 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.ANLAGENNR
                Case 3 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.BEZEICHNUNG
                Case 4 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFANLAGE
                Case 5 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFRECHNUNG
                Case 6 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFEIGENTUEMER
                Case 7 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFMIETER
                Case 8 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFHAUSVERWALTER
                Case 9 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFHAUSMEISTER
                Case 10 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFPAECHTER
                Case 11 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SELEKT
                Case 12 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.MONTEUR
                Case 13 : enuSuchArt = ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.TYP
            End Select

            ' In fixed mode the exact call always uses SUCHBEGRIFFANLAGE, whatever search type the
            ' combo shows.
            If Me.sAnlagenAdresseAnlagentauschVorher = "" Then
                ' The selected hit count item is parsed as an Integer; a non-numeric item throws
                ' and ends up in the Catch below.
                Me.objMobWartungsanlagen = objConnector.objService.GetWartungsanlagen(objConnector.objAuth, objStateInfo, Integer.Parse(cb_AnzTreffer.SelectedItem.ToString), tb_Suche.Text, enuSuchArt)
            Else
                Me.objMobWartungsanlagen = objConnector.objService.GetWartungsanlagenExakt(objConnector.objAuth, objStateInfo, Integer.Parse(cb_AnzTreffer.SelectedItem.ToString), tb_Suche.Text, ALVEDOR.MOB.melriTix.de.velvoro.mob.SuchArt.SUCHBEGRIFFANLAGE)
            End If

            Me.bnStatusProgressText = "Aktualisiere Anzeige"
            System.Windows.Forms.Application.DoEvents()

            ' The grid is rebuilt only after the assignment succeeded, so a failed call leaves the
            ' old list and grid unchanged.
            Me.AktualisiereGrid()

            'Standard Mauszeiger setzen
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            'Standard Mauszeiger setzen
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            ' The cursor and status are reset in the failure path too, so the form does not stay
            ' in a waiting state after an exception.
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Suchen nach Wartungsanlagen: " & ex.Message, "Fehler", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>
    ''' Keys.Return and Keys.Enter have the same value, so pressing Enter in the search box starts
    ''' the same search as the button.
    ''' </summary>
    Private Sub tb_Suche_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Suche.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then but_Suche_Click(Nothing, Nothing)
    End Sub

    Private Sub cb_Adressart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_Adressart.SelectedIndexChanged

        ' Runs only when a row is selected and a search result exists. It repeats the lookup and
        ' address mapping of AktualisiereDetailanzeige, but updates only the address box.
        If Not Me.Grid_Anlagenauswahl.RowSel = -1 And Not Me.objMobWartungsanlagen Is Nothing Then
            Dim objMobWartungsanlage As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage
            For Each tmp_objMobWartungsanlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage In objMobWartungsanlagen.ItemsContainer
                If tmp_objMobWartungsanlage.AnlagenNr = Me.Grid_Anlagenauswahl.GetData(Me.Grid_Anlagenauswahl.RowSel, "AnlagenNr") Then
                    objMobWartungsanlage = tmp_objMobWartungsanlage
                    Exit For
                End If
            Next

            ' Same index-to-address mapping as in AktualisiereDetailanzeige; for example, index 6
            ' shows PaechterAdr.
            Select Case cb_Adressart.SelectedIndex
                Case 0 'Anlage
                    Me.tb_Adresse.Text = objMobWartungsanlage.AnlagenAdr
                Case 1 'Rechnung
                    Me.tb_Adresse.Text = objMobWartungsanlage.RechnungsAdr
                Case 2 'Eigentümer
                    Me.tb_Adresse.Text = objMobWartungsanlage.EigentuemerAdr
                Case 3 'Mieter
                    Me.tb_Adresse.Text = objMobWartungsanlage.MieterAdr
                Case 4 'Hausverwalter
                    Me.tb_Adresse.Text = objMobWartungsanlage.HausverwalterAdr
                Case 5 'Hausmeister
                    Me.tb_Adresse.Text = objMobWartungsanlage.HausmeisterAdr
                Case 6 'Pächter
                    Me.tb_Adresse.Text = objMobWartungsanlage.PaechterAdr
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Attached only for the final address load in WartungsanlageUebernehmenEinzeln; it keeps the
    ''' combined address number reported by the address selector.
    ''' </summary>
    Private Sub AdressAuswahlOnline_AdresseUebernommen(ByVal e As ALVEDOR.MOB.bnMOBAdressOnline.AdressAuswahlOnlineEventArgs)

        Me.tempAdrNrGes = e.AdrNrGes

    End Sub

    ''' <summary>
    ''' Returns Nothing when the connection test fails. After a service exception the message
    ''' is shown and Nothing is returned.
    ''' </summary>
    Private Function WartungsanlageNachladen(ByVal sAnlagenNr As String) As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage

        ' The value starts as a new instance and is replaced by the service result. The summary
        ' above covers the Nothing returns.
        Dim objMobWartungsanlage As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage

        'WaitCursor setzen
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Me.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.GearsAnimated
        System.Windows.Forms.Application.DoEvents()

        'Verbindung testen
        Dim sErrMsg As String = ""
        If objConnector.testZugriff(sErrMsg) = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sErrMsg, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If

        Dim objStateInfo As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objStateInfo.Message = ""
        objStateInfo.state = True

        Me.bnStatusProgressText = "Laden der Wartungsanlage '" & sAnlagenNr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            ' The timeout is set on the connector's shared service object, so it stays at 60
            ' seconds for later calls made through that object.
            objConnector.objService.Timeout = 60000 '60 Sekunden - ist wichtig da je nach Umfang der Anlage das Laden länger dauern kann
            objMobWartungsanlage = objConnector.objService.GetWartungsanlage(objConnector.objAuth, objStateInfo, sAnlagenNr, True)

            'Standard Mauszeiger setzen
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            'Standard Mauszeiger setzen
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Me.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Off
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage: " & ex.Message, "Fehler", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return Nothing
        End Try

        Return objMobWartungsanlage

    End Function

    ''' <summary>
    ''' Adopts the selected row by reloading the full record, loading its addresses and storing it
    ''' locally, then closing the form and raising the event. Each step that fails ends the method
    ''' with the form still open.
    ''' </summary>
    Private Sub WartungsanlageUebernehmenEinzeln()

        ' Index -1 (no selection) and row 0 are both rejected; only data rows from 1 upward can be
        ' adopted.
        If Me.Grid_Anlagenauswahl.RowSel < 1 Then Exit Sub
        ' The grid row supplies only the AnlagenNr; everything else comes from the reloaded
        ' record.
        Dim sAnlagenNr As String = Me.Grid_Anlagenauswahl.GetData(Me.Grid_Anlagenauswahl.RowSel, "AnlagenNr").ToString

        'Wartungsanlage komplett nachladen
        Dim objMobWartungsanlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage = Me.WartungsanlageNachladen(sAnlagenNr)
        ' This check catches a failed connection test and a service exception.
        If objMobWartungsanlage Is Nothing Then Exit Sub

        'Adressen laden
        Dim objAdressAuswahlOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline
        ' The address selector is initialised with the same settings and connector as this form,
        ' and this form is passed as the owner for each load.
        objAdressAuswahlOnline.init(objSettings, objConnector)
        ' Each non-empty address is loaded in a fixed order: installation, owner, tenant, property
        ' manager, caretaker, leaseholder and finally billing address.
        If Not objMobWartungsanlage.AnlagenAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.AnlagenAdr, True, Me)
        If Not objMobWartungsanlage.EigentuemerAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.EigentuemerAdr, True, Me)
        If Not objMobWartungsanlage.MieterAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.MieterAdr, True, Me)
        If Not objMobWartungsanlage.HausverwalterAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.HausverwalterAdr, True, Me)
        If Not objMobWartungsanlage.HausmeisterAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.HausmeisterAdr, True, Me)
        If Not objMobWartungsanlage.PaechterAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.PaechterAdr, True, Me)
        If Not objMobWartungsanlage.RechnungsAdr = "" Then objAdressAuswahlOnline.loadAdresseOnline(objMobWartungsanlage.RechnungsAdr, True, Me)

        ' The address shown in tb_Adresse, which follows the address type combo, is loaded once
        ' more only when address adoption is checked and the box is not empty.
        If Me.cb_Adressübernahme.Checked = True And Me.tb_Adresse.Text <> "" Then
            ' The handler is attached just before this load, so only this call can set
            ' tempAdrNrGes.
            AddHandler objAdressAuswahlOnline.OnAdresseUebernommen, AddressOf AdressAuswahlOnline_AdresseUebernommen
            If objAdressAuswahlOnline.loadAdresseOnline(Me.tb_Adresse.Text, True, Me) Then
            End If
        End If

        ' The service record is converted to the local type before it is stored.
        Dim ObjWartungsanlage As ALVEDOR.MOB.melriTix.cls_Wartungsanlage = ALVEDOR.MOB.melriTix.clsFunctions.CastMOBWartungsanlage(objMobWartungsanlage)

        'Wartungsanlage in die Termine-DB übernehmen
        If Not ALVEDOR.MOB.melriTix.clsFunctions.insertWartungsanlage(ObjWartungsanlage) Then
            ' After the message the method exits, so the form stays open and
            ' OnWartungsanlageUebernommen is not raised.
            MessageBox.Show("Die Wartungsanlage konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Wartungsanlage ist möglich, aber die Detailinformationen zur Anlage können nicht angezeigt werden.", "Fehler beim speichern der Wartungsanlage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'Meldung an aufrufende Maske
        Me.Close()
        ' The event carries the AnlagenNr, the address text currently shown (for example
        ' RechnungsAdr when address type index 1 is selected), the billing address and the
        ' department number.
        RaiseEvent OnWartungsanlageUebernommen(New WartungsanlagenAuswahlOnlineEventArgs(objMobWartungsanlage.AnlagenNr, Me.tb_Adresse.Text, objMobWartungsanlage.RechnungsAdr, objMobWartungsanlage.AbteilungsNr))

    End Sub

#End Region

End Class
