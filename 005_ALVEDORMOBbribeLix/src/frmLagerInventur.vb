' Runs a stock-taking (inventory) dialog. On first display it refreshes the local copy of the
' store structure from the web service, unless the last refresh is under 15 minutes old. It then
' lists the main stores the user's rights allow. Picking a main store builds a checkable tree of
' its directories. The checked store IDs are used to fetch inventory rows into a grid, where the
' user enters counted quantities. Sending serializes the filled rows to XML and hands them to the
' service's booking automaton. The combo box, the tree and the continue button are disabled step
' by step, so each form instance works on one main store and one selection.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class frmLagerInventur
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Membervariablen und Konstruktor"
    Dim objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Dim objConnector As ALVEDOR.MOB.melriTix.clsConnector
    ''' <summary>
    ''' Set at the end of the first Shown pass, so the one-time loading runs once and combo
    ''' selection changes made while the list is filled are ignored.
    ''' </summary>
    Dim bInitialGeladen As Boolean = False
    ''' <summary>
    ''' False while the inventory grid is being refilled and True once it is complete.
    ''' </summary>
    Dim GridInventurComplete As Boolean = False

    Dim MDIAufruf As Boolean = False
    ''' <summary>
    ''' Main stores loaded on first display; the combo box holds only their Bezeichnung texts, so a
    ''' selection is mapped back to an item by comparing that text.
    ''' </summary>
    Dim _myHL As List(Of ALVEDOR.MOB.melriTix.cls_ArtVzStruktur) = Nothing
    ''' <summary>
    ''' Keeps its initial value until a main store is picked in the combo box; ArtVzLagerGewählt
    ''' loads its structure by this ID.
    ''' </summary>
    Dim _SelectedHauptlagerID As Integer = -9

    ''' <summary>
    ''' Cached directory structure of the chosen main store, filled lazily by the ArtVzLagerGewählt
    ''' property.
    ''' </summary>
    Dim _ArtVzLagerGewählt As ALVEDOR.MOB.melriTix.cls_ArtVzStruktur

    ''' <summary>
    ''' IDs taken from checked "LAG:&lt;id&gt;" tree nodes, rebuilt on every check change and sent
    ''' to the service when inventory rows are requested.
    ''' </summary>
    Dim lSelectedVzs As New List(Of Integer)
    ''' <summary>
    ''' Inventory rows returned by the service for lSelectedVzs; set to Nothing when the service
    ''' reports failure, which leaves the grid empty.
    ''' </summary>
    Dim _InventurDaten() As ALVEDOR.MOB.melriTix.de.velvoro.mob.MOBLagerInventurInfoQualifiziert

    Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings,
            ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector,
            Optional ByVal bMDIAufruf As Boolean = False)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector

        MDIAufruf = bMDIAufruf

        ' Forms opened outside the MDI parent get their own control box and maximize button.
        If bMDIAufruf = False Then
            Me.ControlBox = True
            Me.MaximizeBox = True

        End If

    End Sub

    Public ReadOnly Property ArtVzLagerGewählt As bnMOBBasis.cls_ArtVzStruktur
        Get
            ' Loads once, on first access; later reads return the cache even if
            ' _SelectedHauptlagerID changes, which the disabled combo box prevents in practice.
            If _ArtVzLagerGewählt Is Nothing Then
                ALVEDOR.MOB.melriTix.clsFunctions.loadArtVzLagerPersönlichItem(_ArtVzLagerGewählt, _SelectedHauptlagerID)
            End If

            Return _ArtVzLagerGewählt
        End Get
    End Property
#End Region

#Region "Form Events"
    Private Sub frmLagerInventur_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Window placement is restored from the registry only for standalone forms; FormClosing
        ' saves it under the same key.
        If MDIAufruf = False Then Call clsRegistry.FormFromRegistry(Me, "bribeLix_frmLagerInventur", True)

        ' Pumping messages around Refresh lets the form paint before any blocking work starts.
        Application.DoEvents()
        Refresh()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' The network refresh and list filling run here, not in Load, so the window is already visible
    ''' while the user waits.
    ''' </summary>
    Private Sub frmLagerInventur_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Application.DoEvents()
        Refresh()
        Application.DoEvents()

        If bInitialGeladen = False Then
            Dim bLadeLager As Boolean

            bLadeLager = True

            Dim bladeLS As Boolean = True
            ' The stored timestamp of the last successful structure transfer decides whether to
            ' fetch again: stored 10:00 and opened 10:10 gives 10 minutes, under 15, so the fetch
            ' is skipped; opened 10:20 gives 20 minutes, so it runs. A missing or unparsable value
            ' always triggers the fetch.
            Dim myGrdFeld As cls_GrdFeld = ALVEDOR.MOB.melriTix.clsFunctions.getGrdFeld("LetzteLagStUeb")
            If myGrdFeld IsNot Nothing Then

                Dim myGrdInhalt As Object
                myGrdInhalt = myGrdFeld.GrdInhalt

                If myGrdInhalt <> "" Then

                    Dim LetzterSync As Date = Nothing

                    If DateTime.TryParse(CStr(myGrdInhalt), LetzterSync) Then

                        ' Liegt letzter Sync evtl. über 15 min. zurück ?
                        If (DateTime.Now - LetzterSync).TotalMinutes < 15 Then
                            bladeLS = False
                        End If
                    End If

                End If
            End If

            If bladeLS Then
                ' Passed ByRef, bLadeLager comes back False when any delete/insert step of the
                ' transfer fails, and then the main-store list is not filled at all.
                UebertrageLagerstruktur(bLadeLager)
            End If

            Application.DoEvents()
            Refresh()
            Application.DoEvents()

            ' The setting may carry extra data after a "|"; only the part before it, with spaces
            ' removed, is compared with store names. For example, "L01 | 3" becomes "L01".
            Dim sMeinLager As String = objSettings.ALVEDORMonteurMobMonteurLager
            If sMeinLager.Contains("|") Then
                Dim sLagerArray() As String
                sLagerArray = sMeinLager.Split("|"c)
                sMeinLager = sLagerArray(0).Replace(" ", "")
            End If

            ' The rights are compared as levels: 1 or more lets a store be listed, and 2 or more
            ' is needed to send an inventory (see but_WKSenden_Click).
            Dim iRightEigenesLager As Integer = objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.bn_MOB_LagerOnline_Eigen)
            Dim iRightAndereLager As Integer = objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.bn_MOB_LagerOnline_Andere)


            If bLadeLager Then

                _myHL = ALVEDOR.MOB.melriTix.clsFunctions.loadArtVzLagerItemsHauptläger()
                If _myHL IsNot Nothing Then

                    For Each _HLItem As ALVEDOR.MOB.melriTix.cls_ArtVzStruktur In _myHL
                        ' Without the right for other stores, only the user's own store is listed,
                        ' and only if the own-store right is at least 1; with it, every main store
                        ' is listed regardless of the own-store right.
                        If iRightAndereLager < 1 Then
                            If iRightEigenesLager >= 1 And sMeinLager.ToUpper = _HLItem.Bezeichnung.ToUpper Then
                                cb_Hauptlager.Items.Add(_HLItem.Bezeichnung)
                            End If
                        Else
                            cb_Hauptlager.Items.Add(_HLItem.Bezeichnung)
                        End If
                    Next

                End If

            End If

            bInitialGeladen = True
        End If

    End Sub
    Private Sub frmLagerInventur_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If MDIAufruf = False Then Call clsRegistry.FormToRegistry(Me, "bribeLix_frmLagerInventur", True)

    End Sub

#End Region

#Region "Button Events"
    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Freezing the tree and the button fixes lSelectedVzs before the rows are fetched, so the grid
    ''' matches the selection that is sent.
    ''' </summary>
    Private Sub but_Weiter_Click(sender As Object, e As EventArgs) Handles but_Weiter.Click
        tv_Struktur.Enabled = False
        but_Weiter.Enabled = False

        UebertrageInventurdaten()

        ' Switches to the grid tab before filling it, even when the fetch failed and the grid
        ' stays empty.
        Tab_Allgemein.SelectedIndex = 1

        aktualisiereInventurGrid()
    End Sub

    Private Sub but_WKSenden_Click(sender As Object, e As EventArgs) Handles but_WKSenden.Click
        Dim sMeinLager As String = objSettings.ALVEDORMonteurMobMonteurLager
        If sMeinLager.Contains("|") Then
            Dim sLagerArray() As String
            sLagerArray = sMeinLager.Split("|"c)
            sMeinLager = sLagerArray(0).Replace(" ", "")
        End If

        ' The rights are read again at send time and checked against level 2, depending on whether
        ' the chosen store is the user's own (same normalisation of the setting as on first
        ' display).
        Dim iRightEigenesLager As Integer = objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.bn_MOB_LagerOnline_Eigen)
        Dim iRightAndereLager As Integer = objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.bn_MOB_LagerOnline_Andere)

        Dim sActLagerAuswahl As String = cb_Hauptlager.SelectedItem.ToString()
        If sActLagerAuswahl.ToUpper = sMeinLager.ToUpper Then
            If iRightEigenesLager < 2 Then
                MessageBox.Show("Ihnen fehlt das Online-Recht zum Schreiben der Inventur für das eigene Lager", "Fehlendes Recht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If iRightAndereLager < 2 Then
                MessageBox.Show("Ihnen fehlt das Online-Recht zum Schreiben der Inventur für alle (nicht eigene) Läger", "Fehlendes Recht", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If


        Dim oBuchungen As New Buchungen
        Dim liBuchungslistenItems As New List(Of InventurType)

        ' Row 0 is the header. Only rows with a value in the "Inventur" column become booking
        ' items; rows left blank are not sent.
        For lwRow As Integer = 1 To Grid_Inventur.Rows.Count - 1
            If Grid_Inventur.GetData(lwRow, "Inventur") IsNot Nothing Then
                Dim liBuchungslistenItem As New InventurType

                liBuchungslistenItem.BenutzerKuerzel = objSettings.ALVEDORUserID
                liBuchungslistenItem.Lager = sActLagerAuswahl

                Dim sBuchungsnr As String = ""
                If Grid_Inventur.GetData(lwRow, "Lagernummer") IsNot Nothing Then
                    sBuchungsnr = Grid_Inventur.GetData(lwRow, "Lagernummer").ToString
                End If
                liBuchungslistenItem.BuchungsNr = sBuchungsnr

                Dim sBuchungsmenge As Decimal = 0
                If Grid_Inventur.GetData(lwRow, "Inventur") IsNot Nothing Then
                    ' The cell text is parsed with the current culture, so the decimal separator
                    ' follows the system settings.
                    sBuchungsmenge = Decimal.Parse(Grid_Inventur.GetData(lwRow, "Inventur").ToString)
                End If
                liBuchungslistenItem.Buchungsmenge = sBuchungsmenge

                liBuchungslistenItems.Add(liBuchungslistenItem)
            End If
        Next

        ' Rejected before serialization and before any confirmation, so nothing is sent for an
        ' empty entry.
        If liBuchungslistenItems.Count = 0 Then
            MessageBox.Show("Eine leere Inventurerfassung kann nicht versendet werden - bitte zumindest eine Zeile erfassen.", "Keine Erfassung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        oBuchungen.Items = liBuchungslistenItems.ToArray

        Dim sXML As String = ""
        Try

            ' Serializes into memory, rewinds the stream and reads it back as UTF-8 text. The XML
            ' declaration is then rewritten to name ISO-8859-1, and the schema and default
            ' namespace attributes are stripped, so the receiving side gets plain unqualified
            ' element names.
            Dim serializer As New XmlSerializer(oBuchungen.GetType)
            Dim memoryStream As New MemoryStream

            serializer.Serialize(memoryStream, oBuchungen)
            Dim oStreamReader As New StreamReader(memoryStream,
                                                  System.Text.Encoding.UTF8)

            oStreamReader.BaseStream.Seek(0, SeekOrigin.Begin)

            sXML = oStreamReader.ReadToEnd

            sXML = sXML.Replace("<?xml version=""1.0""?>", "<?xml version=""1.0"" encoding=""ISO-8859-1""?>")

        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)

            Exit Sub
        End Try

        sXML = sXML.Replace(" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns=""http://www.alvedor-info.de""", "")
        sXML = sXML.Replace(" xmlns=""""", "")

        Dim oBAXML As New ALVEDOR.MOB.melriTix.de.velvoro.mob.cls_BuchungsAutomatXML

        oBAXML.BAErstelltAm = DateTime.Now
        oBAXML.BAErstelltVon = objSettings.ALVEDORUserID
        ' Origin marker sent as a fixed value with every inventory basket from this form.
        oBAXML.BAHerkunft = 1
        oBAXML.BAXML = sXML

        ' Serialization has already succeeded at this point, so cancelling here discards only the
        ' built XML and nothing reaches the service.
        Dim bestaetigung As DialogResult = MessageBox.Show("Der Warenkorb mit " & liBuchungslistenItems.Count.ToString & " erfassten Inventurzeilen wird nun an das Hauptsystem übertragen und dort vom Buchungsautomaten verarbeitet. Wollen Sie den Warenkorb nun versenden ?", _
                "Warenkorb versenden", _
                System.Windows.Forms.MessageBoxButtons.OKCancel, _
                System.Windows.Forms.MessageBoxIcon.Question, _
                System.Windows.Forms.MessageBoxDefaultButton.Button1)
        If bestaetigung = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        Dim oState As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        ' Starts as success; the service call reports the outcome through this object, and its
        ' Message is shown when state comes back False.
        oState.state = True

        Try
            ' An exception ends the method with a message only; the grid entries stay as they were
            ' and can be sent again.
            objConnector.objService.ReturnBuchungsautomatXML(objConnector.objAuth, oState, oBAXML)

        Catch ex As Exception
            MessageBox.Show("Fehler beim Online-Zugriff: " & ex.Message)
            Exit Sub
        End Try

        If oState.state = True Then
            Dim bestSuccess As DialogResult = MessageBox.Show("Der Versand des Warenkorbes für die " & Chr(39) & "INVENTUR" & Chr(39) & " war erfolgreich." & vbNewLine _
                                           & "Er wurde mit der ID " & Chr(39) & oBAXML.ID.ToString & Chr(39) & " im Hauptsystem für die Weiterverarbeitung platziert." & vbNewLine & vbNewLine _
                                           & "Die Erfassung wird nun zurückgesetzt. (wenn nicht gewünscht, 'abbrechen' klicken)", _
                        "Versand erfolgreich", _
                        System.Windows.Forms.MessageBoxButtons.OKCancel, _
                        System.Windows.Forms.MessageBoxIcon.Asterisk, _
                        System.Windows.Forms.MessageBoxDefaultButton.Button1)

            If bestSuccess = System.Windows.Forms.DialogResult.OK Then
            Else
            End If


        Else
            MessageBox.Show("Der Versand des Warenkorbes war nicht erfolgreich." & vbNewLine & vbNewLine _
                            & "Systemmeldung: " & oState.Message, _
                            "Versand nicht erfolgreich", _
                            System.Windows.Forms.MessageBoxButtons.OK, _
                            System.Windows.Forms.MessageBoxIcon.Exclamation)

        End If

    End Sub

    Private Sub cb_Hauptlager_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Hauptlager.SelectedIndexChanged
        ' Selection events fired while the list is filled during first display are ignored because
        ' the flag is not yet set.
        If bInitialGeladen Then

            If _myHL IsNot Nothing Then

                For Each _HLItem As ALVEDOR.MOB.melriTix.cls_ArtVzStruktur In _myHL
                    ' The first main store whose Bezeichnung equals the selected text supplies the
                    ' ID, so duplicate names resolve to the earlier entry.
                    If _HLItem.Bezeichnung = cb_Hauptlager.SelectedItem.ToString Then
                        _SelectedHauptlagerID = _HLItem.IDVz
                        Exit For
                    End If
                Next
            End If

            Try
                ' The ArtVzLagerGewählt getter loads the structure for the ID just set, and its
                ' result is then added to the tree recursively.
                addTreeViewItem(ArtVzLagerGewählt, tv_Struktur.Nodes)
            Catch ex As Exception
                MessageBox.Show("Die " & Chr(39) & "Lager" & Chr(39) & " Verzeichnisstrukturen konnten nicht hinzugefügt werden." & vbNewLine & vbNewLine & ex.Message, _
                                "Lager Struktur", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button1)
            End Try

            tv_Struktur.ExpandAll()
            ' Disabled after the first pick, so the tree is built once and the cached structure in
            ' ArtVzLagerGewählt always belongs to the shown store.
            cb_Hauptlager.Enabled = False

        End If
    End Sub

    Private Sub tv_Struktur_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tv_Struktur.AfterCheck
        ' The selection is recomputed from scratch on every check change by walking the tree,
        ' instead of being updated incrementally.
        lSelectedVzs.Clear()
        but_Weiter.Enabled = False

        If tv_Struktur.Nodes.Count > 0 Then
            ' Only the first root node and its descendants are walked.
            checkNodes(tv_Struktur.Nodes(0))
        End If

        If lSelectedVzs.Count = 0 Then
            but_Weiter.Enabled = False

        Else
            but_Weiter.Enabled = True

        End If

        ' Lists the selected IDs as text, each followed by ", ". For example, IDs 12 and 15 give
        ' "12, 15, ".
        lbl_Schritt1Beschreibung.Text = ""
        For Each VZ As Integer In lSelectedVzs
            lbl_Schritt1Beschreibung.Text += VZ.ToString & ", "
        Next


    End Sub
#End Region

#Region "Sub & Functions"
    ''' <summary>
    ''' Depth-first walk that collects IDs from checked nodes named "prefix:number". Plain-ID nodes
    ''' (iArt 0) and the fixed GLOBAL/FAVORITEN entries have no colon and are never collected, and a
    ''' checked parent does not add its unchecked children.
    ''' </summary>
    Private Sub checkNodes(n As TreeNode)
        If n.Checked Then
            Dim lSelID As Integer = -1
            Dim sArtName As String = n.Name


            If sArtName.Contains(":") Then
                Dim sNameArray() As String
                sNameArray = sArtName.Split(":"c)
                If sNameArray.Length = 2 Then

                    ' "LAG:123" splits into two parts and adds 123; names with more than one colon
                    ' or a non-numeric second part are skipped.
                    If Integer.TryParse(sNameArray(1), lSelID) Then
                        lSelectedVzs.Add(lSelID)
                    End If
                End If
            End If
        End If

        For Each N1 As TreeNode In n.Nodes
            checkNodes(N1)
        Next
    End Sub

    Private Sub aktualisiereInventurGrid()
        GridInventurComplete = False

        If Grid_Inventur.Rows.Count > 1 Then
            ' Only data rows are cleared, and the header in row 0 stays, so lrow starting at 1
            ' matches the first row added below.
            ClearGrid(Grid_Inventur)
        End If

        ' Redraw stays off while rows are added and is switched back on after the columns are
        ' sized, so the grid paints once.
        Grid_Inventur.Redraw = False
        Dim lrow As Integer = 1

        If _InventurDaten IsNot Nothing Then
            For Each Inventurzeile As ALVEDOR.MOB.melriTix.de.velvoro.mob.MOBLagerInventurInfoQualifiziert In _InventurDaten
                Dim nR As C1.Win.C1FlexGrid.Row = Grid_Inventur.Rows.Add
                ' Rows are 1.8 times the default height so that the two-line Bezeichnung
                ' (Kurztext1 and Kurztext2 joined by a newline) fits.
                nR.Height = CInt(1.8 * Grid_Inventur.Rows.DefaultSize)

                Grid_Inventur.SetData(lrow, "Lagernummer", Inventurzeile.LagerArtikelQuantifikation.LagerNr, False)
                Grid_Inventur.SetData(lrow, "Bezeichnung", Inventurzeile.LagerArtikelQualifikation.Kurztext1 & vbNewLine & Inventurzeile.LagerArtikelQualifikation.Kurztext2, False)
                Grid_Inventur.SetData(lrow, "Bestand", Inventurzeile.LagerArtikelQuantifikation.LagerBestand, False)
                Grid_Inventur.SetData(lrow, "Einheit", Inventurzeile.LagerArtikelQualifikation.MengenEH, False)

                ' The earlier inventory count and date are shown only when the date is later than
                ' the default Date value, that is, when a previous inventory exists.
                If Inventurzeile.LagerArtikelQuantifikation.InventurDatum > Nothing Then
                    Grid_Inventur.SetData(lrow, "InvBestehend", Inventurzeile.LagerArtikelQuantifikation.InventurBestand, False)
                    Grid_Inventur.SetData(lrow, "InvDatum", Inventurzeile.LagerArtikelQuantifikation.InventurDatum, False)
                End If

                lrow += 1
            Next
        End If

        ' Sending becomes possible only when at least one data row was loaded; the button is not
        ' disabled here again.
        If Grid_Inventur.Rows.Count > 1 Then
            but_WKSenden.Enabled = True
        End If

        Grid_Inventur.AutoSizeCols()
        Grid_Inventur.Redraw = True

        GridInventurComplete = True
    End Sub

    ''' <summary>
    ''' Replaces the local store tables with the service's current structure. The ByRef state flag
    ''' both gates each step and reports the outcome to the caller. It is changed only by the
    ''' delete/insert chain, so a busy background sync, a failed connection test or a service error
    ''' leaves it as passed in.
    ''' </summary>
    Private Sub UebertrageLagerstruktur(ByRef state As Boolean)
        Dim bGWISBusy As Boolean = False
        ' When a background sync is running, no online access is started and the user is only told
        ' to retry later.
        On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bGWISBusy)

        If bGWISBusy Then
            MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine _
                            & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", _
                            "Datenabglich läuft im Hintergrund", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)


        Else

            ' Resets the countdown for the automatic sync so it does not start while this transfer
            ' is running.
            On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

            Me.Cursor = Cursors.WaitCursor

            bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            bnStatusProgress = enuStatusProgress.IndeterminateProgress
            Application.DoEvents()

            Dim sTestZugriffInfo As String = ""
            If Not objConnector.testZugriff(sTestZugriffInfo) Then
                '... Verbindungsaufbau nicht möglich ...

                Me.Cursor = Cursors.Arrow
                bnStatusProgress = enuStatusProgress.None
                Application.DoEvents()

                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine _
                                & sTestZugriffInfo, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                Exit Sub

            End If

            Dim objState As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
            objState.Message = ""
            objState.state = True

            bnStatusProgressText = "hole Lagerstruktur"
            Application.DoEvents()

            Try
                Dim objLagerstruktur As ALVEDOR.MOB.melriTix.de.velvoro.mob.MOBLagerstruktur = Nothing
                ' Uses the longer catalogue-transfer timeout, since the whole structure is fetched
                ' in one call.
                objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung
                objLagerstruktur = objConnector.objService.GetLagerstruktur(objConnector.objAuth, objState)

                If objState.state = False Then
                    MessageBox.Show("Fehler beim Übertragen der Lagerstrukturen: " & objState.Message, "Fehler",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else
                    bnStatusProgressText = "Lagerstruktur geladen"
                    Application.DoEvents()

                    bnStatusProgressText = "Lagerstruktur aktualisieren"
                    Application.DoEvents()

                    ' für Abwärtskompatibilität erstmal die alten Methoden neu zur Verfügung stellen...
                    '--------------------------------

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLager2GH("")
                    ' Each table is cleared and then refilled, and every step runs only if all
                    ' earlier steps succeeded. For example, if insertLagerArtikelQualifikation
                    ' fails, the quantity, stock, weight and location tables keep their old
                    ' contents and no timestamp is written.
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLager2GH(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLager2GH(objLagerstruktur.Lager2GHItems))
                    Application.DoEvents()

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLagerArtikelQualifikation("")
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLagerArtikelQualifikation(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLagerArtikelQualifikation(objLagerstruktur.LagerArtikelQualifikationItems))
                    Application.DoEvents()

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLagerArtikelQuantifikation("")
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLagerArtikelQuantifikation(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLagerArtikelQuantifikation(objLagerstruktur.LagerArtikelQuantifikationItems))
                    Application.DoEvents()

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLagerBestand("")
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLagerBestand(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLagerBestand(objLagerstruktur.LagerBestandItems))
                    Application.DoEvents()

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLagerGewichtRohstoffe("")
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLagerGewichtRohstoffe(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLagerGewichtRohstoffe(objLagerstruktur.LagerGewichtRohstoffeItems))
                    Application.DoEvents()

                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.deleteLagerorte("")
                    If state Then state = ALVEDOR.MOB.melriTix.clsFunctions.insertLagerorte(ALVEDOR.MOB.melriTix.clsFunctions.CastMOBLagerorte(objLagerstruktur.LagerorteItems))
                    Application.DoEvents()


                    ' The timestamp that Shown compares against the 15-minute limit is stored only
                    ' after every step succeeded, so a partial transfer is retried on the next
                    ' opening.
                    If state Then ALVEDOR.MOB.melriTix.clsFunctions.setGrdFeld("LetzteLagStUeb", DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss"))

                End If

                Me.Cursor = Cursors.Arrow

                bnStatusProgress = enuStatusProgress.None
                Application.DoEvents()

            Catch ex As Exception

                Me.Cursor = Cursors.Arrow

                bnStatusProgress = enuStatusProgress.None
                Application.DoEvents()

                MessageBox.Show("Fehler beim laden der Lagerstrukturen: " & ex.Message, "Fehler",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End Try

            ' Clears the progress display on every path that reached the transfer, including the
            ' error paths.
            bnStatusProgress = enuStatusProgress.None
            Application.DoEvents()

        End If

        '------------

    End Sub

    ''' <summary>
    ''' Fetches inventory rows for the IDs in lSelectedVzs into _InventurDaten;
    ''' aktualisiereInventurGrid then displays whatever is left there.
    ''' </summary>
    Private Sub UebertrageInventurdaten()
        Dim oState As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        oState.state = True

        bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        bnStatusProgress = enuStatusProgress.IndeterminateProgress
        Application.DoEvents()

        Dim sTestZugriffInfo As String = ""
        If Not objConnector.testZugriff(sTestZugriffInfo) Then
            '... Verbindungsaufbau nicht möglich ...

            Me.Cursor = Cursors.Arrow
            bnStatusProgress = enuStatusProgress.None
            Application.DoEvents()

            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine _
                            & sTestZugriffInfo, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            ' Without a connection the whole dialog closes, because the grid step cannot continue
            ' offline.
            Me.Close()

            Exit Sub
        Else

            Try
                bnStatusProgressText = "Lade Lagerdaten"
                Application.DoEvents()

                _InventurDaten = objConnector.objService.GetLagerinventurinfos(objConnector.objAuth, oState, lSelectedVzs.ToArray)

                If _InventurDaten IsNot Nothing And oState.state Then

                End If

                ' A reported failure discards any returned data, so a partial result is never
                ' shown in the grid.
                If Not oState.state Then
                    _InventurDaten = Nothing
                    MessageBox.Show("Fehler beim Online-Zugriff auf die Lagerdaten: " & oState.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                Me.Cursor = Cursors.Arrow
                bnStatusProgress = enuStatusProgress.None
                Application.DoEvents()

            Catch ex As Exception

                Me.Cursor = Cursors.Arrow
                bnStatusProgress = enuStatusProgress.None
                Application.DoEvents()

                MessageBox.Show("Fehler beim Online-Zugriff auf die Lagerdaten: " & ex.Message, "Fehler Online-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Recursively mirrors the structure into the tree. Node names carry the ID: a plain ID for
    ''' iArt 0 and "LAG:" plus the ID for iArt 1, and other kinds stay unnamed. checkNodes relies on
    ''' that "LAG:" form to collect selectable stores.
    ''' </summary>
    Private Sub addTreeViewItem(ByRef myItem As ALVEDOR.MOB.melriTix.cls_ArtVzStruktur, ByRef ItemsContainer As TreeNodeCollection)
        If myItem Is Nothing Then Exit Sub

        Dim myNewItem As New TreeNode(myItem.Bezeichnung)

        ' für Auswertungen ...
        If myItem.iArt = 0 Then
            myNewItem.Name = myItem.IDVz.ToString ' für Auswertungen ...
        ElseIf myItem.iArt = 1 Then
            myNewItem.Name = "LAG:" & myItem.IDVz.ToString ' für Auswertungen ...
        End If


        ItemsContainer.Add(myNewItem)

        ' Entries named GLOBAL (in any letter case) get fixed subnodes; they carry no colon, so
        ' checking them never adds an ID.
        If myItem.Bezeichnung.ToUpper = "GLOBAL" Then
            Dim myNewItemT As New TreeNode("Top 100")
            myNewItemT.Name = "GLOBALTOP"
            myNewItem.Nodes.Add(myNewItemT)

            Dim myNewItemL As New TreeNode("Letzte 100")
            myNewItemL.Name = "GLOBALLAST"
            myNewItem.Nodes.Add(myNewItemL)

            If objSettings.PSCPauschalartikelliste IsNot Nothing Then
                If objSettings.PSCPauschalartikelliste.lPauschalartikel IsNot Nothing Then
                    If objSettings.PSCPauschalartikelliste.lPauschalartikel.Count > 0 Then
                        ' The flat-rate item subnode is added only when the settings list contains
                        ' at least one item returned by getPauschalartikelByArt(0).
                        If objSettings.PSCPauschalartikelliste.getPauschalartikelByArt(0).Count > 0 Then
                            Dim myNewItemP As New TreeNode("Pauschalartikel")
                            myNewItemP.Name = "GLOBALPAUSCH"
                            myNewItem.Nodes.Add(myNewItemP)
                        End If
                    End If

                End If
            End If
        End If

        If myItem.Bezeichnung.ToUpper = "FAVORITEN" Then
            Dim myNewItemT As New TreeNode("Top 100")
            myNewItemT.Name = "FAVORITENTOP"
            myNewItem.Nodes.Add(myNewItemT)

            Dim myNewItemL As New TreeNode("Letzte 100")
            myNewItemL.Name = "FAVORITENLAST"
            myNewItem.Nodes.Add(myNewItemL)


        End If


        ' Children are added after the special subnodes, so those appear first under their parent;
        ' the Shown handler's caller expands everything afterwards.
        If myItem.HasChilds = True Then
            myNewItem.Collapse()

            For Each ChildItem As ALVEDOR.MOB.melriTix.cls_ArtVzStruktur In myItem.ArtVzChildItems
                addTreeViewItem(ChildItem, myNewItem.Nodes)
            Next
        End If

    End Sub

#End Region


End Class
