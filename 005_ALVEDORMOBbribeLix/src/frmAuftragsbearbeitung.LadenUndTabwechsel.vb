' Sets up the order-editing form and keeps it in step with other forms. The constructor loads the
' order and, in history mode, locks editing. It also removes tab pages and menu commands according
' to the maintenance plant data, the order kinds and the settings. When a tab is selected, its
' one-time initialisation runs on first use, guarded by flags, and its content is refreshed on
' every selection. The overridden base-form hooks let other forms ask for the order number. They
' also make the form close itself and reopen its caller when the order has vanished from the local
' order list, and let a child form trigger silent printing and archiving of a finished order.
Imports System.IO
Imports System.Windows
Imports C1.Win.C1Command
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein
Imports DirectShowLib
Imports Intel.Healthcare
Imports STPadLibNet
Imports SigPlusNET
Imports System.Net.Mail
Imports C1.Win.C1BarCode
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports System.Windows.Controls
Imports System.Web.Mail
Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Builds the form for one order. InitializeComponent must run first because every later step
    ''' hides or removes designer controls. iHistoryDaten = 1 makes the form read-only, and sParam1
    ''' is kept in Param1 so extAktualisiereAnzeige can later decide which caller to reopen.
    ''' </summary>
    Public Sub New(ByVal myObjSettings As ALVEDOR.MOB.melriTix.clsSettings _
                   , ByVal myObjConnector As ALVEDOR.MOB.melriTix.clsConnector _
                   , ByVal iAuftragsId As Integer _
                   , ByVal sParam1 As String _
                   , ByVal iMontageauftragsART As Integer _
                   , ByVal iHistoryDaten As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        ' A negative order kind is clamped to 0, so -1 becomes 0. The clamped value drives the
        ' order lookup and every later tab and command decision in this constructor.
        Dim iMyMontageauftragsART As Integer = 0
        If iMontageauftragsART >= 0 Then
            iMyMontageauftragsART = iMontageauftragsART
        End If
        Me.iHistoryDaten = iHistoryDaten

        _formularManager = New _00_Klassen_Allgemein.FormularManager()
        ' The order is loaded with the clamped kind and the history flag before any UI decision,
        ' because the later branches read its plant number, process kind and status.
        myAuftrag = clsFunctions.getAuftrag(iAuftragsId, iMyMontageauftragsART, iHistoryDaten)

        Param1 = sParam1


        ' History data may be viewed but not changed, so every button, grid and signature control
        ' that could change the order is hidden or disabled.
        If iHistoryDaten = 1 Then

            '' übrige MOB-relevante Buttons ausblenden etc.
            but_Abschluss_Abschliessen.Visible = False
            but_Abschluss_DruckWeitere.Visible = False
            but_Abschluss_Drucken.Visible = False
            but_Sonstiges_ImageGallery.Enabled = False
            but_Sonstiges_Notepad.Enabled = False
            but_AZt_Aktionen.Enabled = False
            but_Azt_Bearbeiten.Enabled = False
            but_Azt_Neu.Enabled = False
            but_Erfassungshilfe.Enabled = False
            but_Mat_Bearbeiten.Enabled = False
            but_Mat_Neu.Enabled = False
            Grid_Arbeitszeit.AllowEditing = False
            Grid_Arbeitszeit.AllowAddNew = False
            Grid_Material.AllowEditing = False
            Grid_Material.AllowAddNew = False

            '' Unterschriftskram deaktivieren
            but_UntKunde_Activate.Visible = False
            but_UntMont_Activate.Visible = False
            but_UntKunde_Zoom.Visible = False
            but_UntKunde_delete.Visible = False
            but_UntMont_delete.Visible = False
            cb_AbschlussZustellungsart.Enabled = False
            tb_AbschlussUnterzeichner.Enabled = False

            '' Wartungskram blockieren
            Panel_Wartung.Enabled = False

            '' History-interner MobStatus, kein Rückschluß auf DB-ENUM.
            If Not myAuftrag Is Nothing Then
                ' Forcing status 400 here means the check further down always calls
                ' AktualisiereAbschlussBearbeitungssperre for history orders.
                myAuftrag.MOBStatus = 400
            End If


        End If

        ' Without a maintenance plant number, neither maintenance tab is needed, so both the old
        ' and the V2 tab are removed.
        If myAuftrag.WAnlagenNr = "" Then
            Dim num As Integer = UiTab1.TabPages.Item("TabPage_Wartung").Index
            UiTab1.TabPages.RemoveAt(num)
            Dim num2 As Integer = UiTab1.TabPages.Item("TabPage_WartungV2").Index
            UiTab1.TabPages.RemoveAt(num2)
        Else
            ' Wartungswesen V2
            Dim myW2Anlage As cls_W2Anlage
            Dim myWartungsanlage As cls_Wartungsanlage
            ' The V2 plant is fetched before the settings check because both branches below
            ' compare against it.
            myW2Anlage = clsFunctions.getW2Anlage(myAuftrag.WAnlagenNr, myAuftrag.Anlagenart)
            ' When V2 maintenance is switched on globally, a V2 plant with an empty number falls
            ' back to the old plant record. In that case both tabs stay and bWWv2Aktiv is left
            ' unchanged; only a found V2 plant removes the old tab.
            If objSettings.AllgWWv2WurdeAktiviert = 1 Then
                If myW2Anlage.AnlagenNr = "" Then
                    myWartungsanlage = clsFunctions.getWartungsanlage(myAuftrag.WAnlagenNr)
                    If Not myWartungsanlage Is Nothing Then
                        If Not myWartungsanlage.AnlagenNr = "" Then
                            ' This warning appears only when an old plant record exists with a
                            ' non-empty number. An old record with an empty number shows nothing,
                            ' and a missing record shows the shorter warning below.
                            MessageBox.Show("Achtung: Sie arbeiten bei diesem Auftrag mit einer " & _
                                        "alten Datenversion der Wartungsanlage. Bitte führen Sie im Reiter " & _
                                        "'Anlagedaten' einmalig eine Online-Aktualisierung der Daten durch, " & _
                                        "danach stehen Ihnen die (neuen) Daten und Funktionen zur Verfügung." & vbCrLf & vbCrLf & _
                                        "In der Zwischenzeit bleiben die alten, lokal verfügbaren Daten zur Wartungsanlage parallel sichtbar, dürfen aber nicht verändert werden, da diese Änderungen in's Leere laufen würden." _
                                        , "Bitte Anlagedaten aktualisieren", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' kein Alert ausgeben
                        End If
                    Else
                        MessageBox.Show("Achtung: Sie arbeiten bei diesem Auftrag mit einer " & _
                                        "alten Datenversion der Wartungsanlage. Bitte führen Sie im Reiter " & _
                                        "'Anlagedaten' einmalig eine Online-Aktualisierung der Daten durch, " & _
                                        "danach stehen Ihnen die (neuen) Daten und Funktionen zur Verfügung." & vbCrLf & _
                                        vbCrLf _
                                                , "Bitte Anlagedaten aktualisieren", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' bei dieser Anlagenart kann WW2 bedient werden
                    Dim num As Integer = UiTab1.TabPages.Item("TabPage_Wartung").Index
                    ' The V2 plant was found, so the old maintenance tab is dropped and the V2
                    ' path is marked active for the rest of the form.
                    UiTab1.TabPages.RemoveAt(num)
                    bWWv2Aktiv = True
                End If
            Else
                ' With V2 not switched on globally, V2 is used only when the returned plant's
                ' number matches the order's plant number exactly. A mismatch or a missing plant
                ' removes the V2 tab instead.
                If Not myW2Anlage Is Nothing Then
                    ' hier greift WW2
                    If Not myW2Anlage.AnlagenNr = myAuftrag.WAnlagenNr Then
                        Dim num2 As Integer = UiTab1.TabPages.Item("TabPage_WartungV2").Index
                        UiTab1.TabPages.RemoveAt(num2)
                        bWWv2Aktiv = False
                    Else
                        '' Kunde und Anlagenart WW2 OK, Alt-Wartung unterdrücken
                        Dim num2 As Integer = UiTab1.TabPages.Item("TabPage_Wartung").Index
                        UiTab1.TabPages.RemoveAt(num2)
                        bWWv2Aktiv = True
                    End If
                Else
                    Dim num2 As Integer = UiTab1.TabPages.Item("TabPage_WartungV2").Index
                    UiTab1.TabPages.RemoveAt(num2)
                    bWWv2Aktiv = False
                End If

            End If
        End If

        '1 = SOP

        If myAuftrag.VorgangsArt <> 1 Then
            ' The command for adding material from the service list survives only for process kind
            ' 1 with an order kind other than 4. For example, process kind 1 with order kind 4
            ' loses it, and process kind 2 loses it whatever the order kind.
            Cont_Neu_Mat.Commands.Remove(Cont_Neu_Mat.Commands.Item("Neu_Mat_AusLV"))
        Else
            If myAuftrag.MontageauftragsART = 4 Then
                Cont_Neu_Mat.Commands.Remove(Cont_Neu_Mat.Commands.Item("Neu_Mat_AusLV"))
            End If
        End If

        '3 = Reparatur
        If myAuftrag.VorgangsArt = 3 Then
            ' Only Enabled is changed here; the Visible setting further down is decided separately
            ' by BuBoDefinition.
            but_Sonstiges_Pinnwand.Enabled = False
        End If

        'Pauschalmaterial nur mit Variante 0 anzeigen

        If iMyMontageauftragsART > 0 Then

            ' Any order kind above 0 loses the flat-rate material command outright.
            Cont_Neu_Mat.Commands.Remove(Cont_Neu_Mat.Commands.Item("Neu_Mat_Pauschal"))
        Else
            ' For order kind 0 the flat-rate command is kept only when the settings hold at least
            ' one flat-rate article of kind 0. A missing list, a missing inner list or a count of
            ' 0 leaves the flag True and removes the command.
            Dim tmpZeigePMaterial As Boolean = True

            If Not objSettings.PSCPauschalartikelliste Is Nothing Then
                If Not objSettings.PSCPauschalartikelliste.lPauschalartikel Is Nothing Then
                    If objSettings.PSCPauschalartikelliste.getPauschalartikelByArt(0).Count > 0 Then
                        ' Stundenpauschalen vorhanden
                        tmpZeigePMaterial = False
                    End If
                End If
            End If


            If tmpZeigePMaterial Then
                Cont_Neu_Mat.Commands.Remove(Cont_Neu_Mat.Commands.Item("Neu_Mat_Pauschal"))
            End If
        End If


        If iMyMontageauftragsART = 3 Then
            ' Order kind 3 uses the report tab in place of material consumption. Every other kind
            ' keeps material consumption and loses the report tab, so kind 0, for example, removes
            ' TabPage_Bericht.
            Dim num As Integer = UiTab1.TabPages.Item("TabPage_Materialverbrauch").Index
            UiTab1.TabPages.RemoveAt(num)
        Else
            Dim num As Integer = UiTab1.TabPages.Item("TabPage_Bericht").Index
            UiTab1.TabPages.RemoveAt(num)
        End If

        'Aufmass nur bei WA anzeigen
        If iMyMontageauftragsART = 4 Then
            'alles gut, Aufmass ist noetig

        Else
            ' bei LA, Regie oder was anderem kein Aufmass
            Dim num As Integer = UiTab1.TabPages.Item("TabPage_Aufmass").Index
            ' The measurement tab and its tabular print command are kept only for order kind 4;
            ' every other kind removes both together.
            UiTab1.TabPages.RemoveAt(num)
            ' das Druck-Aufmass ist das gleiche wie das Aufmass-Daten-Aufmass und braucht daher hier nicht separat beashandelt zu werden

            'remove Command "Abschluss_Druck_AufmassTabellarisch"
            Cont_Abschluss_Druck.Commands.Remove(Cont_Abschluss_Druck.Commands.Item("Abschluss_Druck_AufmassTabellarisch"))


        End If
        'NUR FUER ALVEDOR3 Änderung des Abschlussbutton
        If objSettings.ALVEDORFirmenID.ToUpper = "ALVEDOR3" Or objSettings.ALVEDORFirmenID.ToUpper.Contains("ELLENIX") Then


        Else
            ' The mail command stays only for the two firm IDs tested above. The comparison
            ' ignores case, and the second ID matches as a substring.
            Cont_Abschluss_Druck.Commands.Remove(Cont_Abschluss_Druck.Commands.Item("Abschluss_Mail"))
        End If
        ' Status 400 or 410 applies the completion edit lock as the last state change before the
        ' labels are drawn.
        If myAuftrag.MOBStatus = 400 Or myAuftrag.MOBStatus = 410 Then
            AktualisiereAbschlussBearbeitungssperre()
        End If
        If objSettings.BuBoDefinition <> 1 Then

            ' Visibility follows BuBoDefinition alone: only the value 1 shows the pinboard button.
            but_Sonstiges_Pinnwand.Visible = False

        Else
            but_Sonstiges_Pinnwand.Visible = True
        End If
        If objSettings.ALVEDORFirmenID.ToUpper = "ALVEDOR3" Or objSettings.ALVEDORFirmenID.ToUpper.Contains("ELLENIX") Then
            If Not myAuftrag Is Nothing Then

                Try
                    ' Copying the order number to the clipboard is a convenience for the same two
                    ' firm IDs. Any exception from the clipboard is swallowed so that it cannot
                    ' abort construction of the form.
                    My.Computer.Clipboard.SetText(myAuftrag.Montageauftragsnummer)
                Catch

                End Try

            End If

        End If



        ' Beschriftungen in Bearbeitungsmaske aktualisieren
        AktualisiereLabels(iMyMontageauftragsART, iHistoryDaten)
        ' Labels and the header are refreshed last, after the tab and command set has been
        ' decided, and they receive the clamped order kind.
        AktualisiereKopfdatenAnzeige()

        '---+++--- GridFontsize
        Grid_Material.Font = New Font(Grid_Material.Font.FontFamily, CSng(objSettings.GridErfFontSize))
        ' Only the size changes: the grid's current font family is kept, and the size comes from
        ' the setting converted to Single.
        Grid_Arbeitszeit.Font = New Font(Grid_Arbeitszeit.Font.FontFamily, CSng(objSettings.GridErfFontSize))

    End Sub

#Region "Forms-Load"

    Private Sub frmAuftragsbearbeitung_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Restores the saved window layout under this fixed registry key when the form is first
        ' shown.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmAuftragsbearbeitung4", False)

    End Sub

    ''' <summary>
    ''' The first signature pad setting that is true wins, in this order: Signotec, NeuSigma,
    ''' PriraVo, touchpad. Ink collectors are created only when none of them is set. Any exception
    ''' here, including from AktualisiereAbschlussUnterschriften, disables both signature boxes,
    ''' zoom and notepad, and leaves InkColEnabled False.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_LoadINK()
        Try

            ' Ink collectors are created only when all four pad settings are off; otherwise the
            ' first active pad setting chooses its own loader in the Else branch.
            If Not objSettings.UseSignotecSignPad And Not objSettings.UseSignotecSignPadNeuSigma And Not objSettings.UseSignPriraVoPad And _
                Not objSettings.UseSignTouchpad Then

                '' Initialisiere InkCollectoren für die Unterschriften

                icUnterschriftMonteur = New Microsoft.Ink.InkCollector(Me.gb_Unterschrift_Monteur.Handle)
                ' Each collector is bound to the window handle of its group box, so strokes are
                ' captured directly on the customer and fitter boxes.
                icUnterschriftMonteur.Enabled = True

                icUnterschriftKunde = New Microsoft.Ink.InkCollector(Me.gb_Unterschrift_Kunde.Handle)
                icUnterschriftKunde.Enabled = True

                ' The flag is set before the handlers are attached, so later code sees ink input
                ' as available once both collectors exist.
                InkColEnabled = True

                '' Handler für Eingabe registrieren
                AddHandler icUnterschriftMonteur.Stroke, AddressOf icUnterschriftMonteur_Stroked
                AddHandler icUnterschriftKunde.Stroke, AddressOf icUnterschriftKunde_Stroked
            Else

                If objSettings.UseSignotecSignPad = True Then

                    Call Me.frmAuftragsbearbeitung_LoadSignPad()
                ElseIf objSettings.UseSignotecSignPadNeuSigma Then

                    Call Me.frmAuftragsbearbeitung_LoadSignPadNeuSigma()

                ElseIf objSettings.UseSignPriraVoPad Then

                    Call Me.frmAuftragsbearbeitung_LoadSignPadPriraVo()

                ElseIf objSettings.UseSignTouchpad Then
                    Call frmAuftragsbearbeitung_LoadSignTouchpad()
                End If

            End If

            ' This call runs after either branch, so the signature display is refreshed whichever
            ' input method was chosen.
            AktualisiereAbschlussUnterschriften()

        Catch ex As Exception

            gb_Unterschrift_Kunde.Enabled = False
            but_UntKunde_Zoom.Enabled = False
            gb_Unterschrift_Kunde.Text = "Unterschrift Kunde (nur TabletPC)"
            gb_Unterschrift_Monteur.Enabled = False
            gb_Unterschrift_Monteur.Text = "Unterschrift Monteur (nur TabletPC)"

            but_Sonstiges_Notepad.Enabled = False

            InkColEnabled = False

        End Try

    End Sub

    ''' <summary>
    ''' Creates one pad object for the fitter and one for the customer, then shows their activate
    ''' buttons and hides zoom. A FileNotFoundException here means the pad library could not be
    ''' loaded; it clears InkColEnabled and shows a hint, while any other exception only clears the
    ''' flag.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_LoadSignPad()

        Try

            SigPlusNETMonteur = New Topaz.SigPlusNET
            SigPlusNETKunde = New Topaz.SigPlusNET

            but_UntMont_Activate.Visible = True
            but_UntKunde_Activate.Visible = True

            but_UntKunde_Zoom.Visible = False

            InkColEnabled = True

        Catch dFNF As System.IO.FileNotFoundException
            InkColEnabled = False
            MessageBox.Show("Sie haben SignPads zur Unterschriftenerfassung aktiviert - gültige API-Dateien wurden jedoch nicht gefunden. Bitte installieren Sie die SignPad Treiber von deren Installations-CD." & vbCrLf & dFNF.Message, "keine SignPad APIs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            InkColEnabled = False
        End Try


    End Sub

    ''' <summary>
    ''' Unlike the loader above, this one creates no device object; it only shows the activate
    ''' buttons, hides zoom and sets InkColEnabled.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_LoadSignPadNeuSigma()

        Try

            but_UntMont_Activate.Visible = True
            but_UntKunde_Activate.Visible = True

            but_UntKunde_Zoom.Visible = False

            InkColEnabled = True

        Catch ex As Exception
            InkColEnabled = False
        End Try


    End Sub

    ''' <summary>
    ''' Makes the same button and flag changes as the other pad loaders; no device object is created
    ''' here.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_LoadSignPadPriraVo()

        Try

            but_UntMont_Activate.Visible = True
            but_UntKunde_Activate.Visible = True

            but_UntKunde_Zoom.Visible = False

            InkColEnabled = True

        Catch ex As Exception
            InkColEnabled = False
        End Try


    End Sub

    ''' <summary>
    ''' Touchpad input gets the same activate-button handling as the pad loaders, with zoom hidden
    ''' and InkColEnabled set.
    ''' </summary>
    Private Sub frmAuftragsbearbeitung_LoadSignTouchpad()

        Try

            but_UntMont_Activate.Visible = True
            but_UntKunde_Activate.Visible = True

            but_UntKunde_Zoom.Visible = False

            InkColEnabled = True

        Catch ex As Exception
            InkColEnabled = False
        End Try


    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Shows a wait cursor and dispatches on the selected page's Name. Each tab's one-time setup
    ''' runs only while its flag is unset, and its refresh calls run on every selection. Tabs
    ''' without a dedicated case get the default header image.
    ''' </summary>
    Private Sub UiTab1_SelectedTabChanged(ByVal sender As Object, ByVal e As Janus.Windows.UI.Tab.TabEventArgs) Handles UiTab1.SelectedTabChanged

        Me.Cursor = Cursors.WaitCursor

        Select Case UiTab1.SelectedTab.Name

            Case "UiTabPage1"
                pb_PanelTab.Image = My.Resources.Resources.document
            Case "UiTabPage2"
                Call ShowMaterialverbrauch()

            Case "UiTabPage3"
                If Not bTabZeitenInitialisiert Then
                    ' The working-time grid is set up once. AktualisiereAZt and
                    ' AktualisiereAZtAktionen below run each time the tab is shown, so data
                    ' changed elsewhere appears again.
                    Call initialisiereArbeitszeitTabEinmalig()
                End If
                pb_PanelTab.Image = My.Resources.Resources.clock_1

                Call AktualisiereAZt()
                Call AktualisiereAZtAktionen()

            Case "UiTabPage4"
                If Not bTabSonstigeInitialisiert Then
                    Call initialisiereSonstigeTabEinmalig()
                End If
                pb_PanelTab.Image = My.Resources.Resources.document_attachment


            Case "UiTabPage5"
                If Not bTabAbschlussInitialisiert Then
                    Call initialisiereAbschlussTabEinmalig()
                End If
                pb_PanelTab.Image = My.Resources.Resources.document_lock

                ' The completion tab recomputes its data and then the summary on every selection,
                ' in that order, so the summary reflects the current state.
                Call AktualisiereAbschluss()

                Call AktualisiereAbschlussZusammenfassung()

            Case "UiTabPage6"
                '* Wartung
                pb_PanelTab.Image = My.Resources.Resources.index

                ' One maintenance helper is shared by both maintenance tabs and is created by
                ' whichever tab is opened first.
                If myClsWartung Is Nothing Then
                    myClsWartung = New clsWartungOnline()
                    myClsWartung.init(objSettings, objConnector)
                End If

                If myCtrlWartung Is Nothing Then

                    ' The embedded maintenance control is built once for the order's plant and
                    ' order number. The panel is cleared before it is added, and later selections
                    ' reuse the same instance.
                    myCtrlWartung = myClsWartung.initAndGetCtrlWartungHandle(objSettings, objConnector, myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                    Panel_Wartung.Controls.Clear()
                    Panel_Wartung.Controls.Add(myCtrlWartung)
                    myCtrlWartung.Dock = DockStyle.Fill

                End If

            Case "UiTabPage7"
                '* Bericht
                pb_PanelTab.Image = My.Resources.Resources.document_ok
                ' The report tab is refreshed on every selection; its flag is set afterwards and
                ' only records that the tab has been opened.
                Call aktualisiereBerichtTab()
                bTabBerichtInitialisiert = True

            Case "UiTabPage8"
                pb_PanelTab.Image = My.Resources.Resources.document_edit
                '* Aufmass
                If myCtrlAufmassErfassung Is Nothing And myCtrlAufmassTabelle Is Nothing Then
                    If myCtrlAufmassErfassung Is Nothing Then
                        myCtrlAufmassErfassung = New ctrlAufmassErfassung()
                        myCtrlAufmassErfassung.InitConnector(objSettings, objConnector)
                        myCtrlAufmassErfassung.InitAufmass(myAuftrag, iHistoryDaten)
                        myCtrlAufmassErfassung.InitAufmassAktualisiereAnzeige()

                        Panel_Aufmass.Controls.Clear()
                        Panel_Aufmass.Controls.Add(myCtrlAufmassErfassung)
                        myCtrlAufmassErfassung.Dock = DockStyle.Fill
                        myCtrlAufmassErfassung.LayoutLoad()
                    End If

                End If

                ' On the first selection the flag is still False, so the extra refresh is skipped
                ' because the new control has just drawn itself. Every later selection refreshes
                ' the tab.
                If bTabAufmassInitialisiert Then
                    Call aktualisiereAufmassTab()
                End If

                bTabAufmassInitialisiert = True

            Case "UiTabPage9"
                pb_PanelTab.Image = My.Resources.Resources.index
                If myClsWartung Is Nothing Then
                    myClsWartung = New clsWartungOnline()
                    myClsWartung.init(objSettings, objConnector)
                End If

                If myCtrlWartungV2 Is Nothing Then

                    ' The V2 control also receives the plant kind and is created once, then docked
                    ' into its own panel.
                    myCtrlWartungV2 = myClsWartung.initAndGetCtrlWartungV2Handle(objSettings, objConnector, myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer, myAuftrag.Anlagenart)
                    Panel_WartungV2.Controls.Clear()
                    Panel_WartungV2.Controls.Add(myCtrlWartungV2)
                    myCtrlWartungV2.Dock = DockStyle.Fill

                End If

            Case Else
                pb_PanelTab.Image = My.Resources.Resources.document

        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Order matters here: one-time grid setup, then reloading positions from the database, then
    ''' the title, then the grid. The one-time start actions come last, so they run against a filled
    ''' grid.
    ''' </summary>
    Private Sub ShowMaterialverbrauch()
        If Not bTabMaterialInitialisiert Then
            Call initialisiereMaterialTabEinmalig()
        End If
        pb_PanelTab.Image = My.Resources.Resources.shoppingcart_full


        Call AktualisiereMaterialposFromDB()
        Call AktualisiereMaterialposTitelanzeige()

        Call AktualisiereMaterialposGrid()

        '' Initiale Aktionen, die nur 1x direkt nach dem Aufrufen des Tabs laufen sollen.
        ''  Hier, da sonst vorzeitig durch Setzen der TAB-Variable aktiviert.
        If Not bTabMaterialStartAktionenGelaufen Then
            Call startAktionenMaterialTabEinmalig()
        End If

    End Sub


    ''' <summary>
    ''' Answers a query from another form: only the key AUFTRAGSBEARBEITUNG_GET_MANR is answered,
    ''' with the order number, after the base class has had its turn.
    ''' </summary>
    Public Overrides Sub extGetChildformInformationString(ByVal sParamName As String, ByRef sValue As String)
        MyBase.extGetChildformInformationString(sParamName, sValue)

        If sParamName = "AUFTRAGSBEARBEITUNG_GET_MANR" Then
            sValue = myAuftrag.Montageauftragsnummer
        End If
    End Sub

    ''' <summary>
    ''' A refresh call from the overview makes this form reload the order list for the same order
    ''' kind and look for its own order number. If the number is missing, the user is warned, the
    ''' form closes and the caller named in Param1 is reopened. Any exception, for example from a
    ''' Nothing parameter name, is swallowed.
    ''' </summary>
    Public Overrides Sub extAktualisiereAnzeige(ByVal sParamName As String, ByVal sParamValue As String)
        MyBase.extAktualisiereAnzeige(sParamName, sParamValue)

        Try
            If sParamName.ToUpper = "FRMAUFTRAGSUEBERSICHT" Then

                '' Dieser Aufruf kommt von der dahinterliegenden Auftragsübersicht. Er dient der Erkennung,
                '' ob der hier offene Auftrag inzwischen ins Hauptsystem zurückübertragen wurde.

                Dim cListeAuftraege As List(Of cls_Auftrag) = _
                    clsFunctions.getAuftraege(myAuftrag.MontageauftragsART, _
                                              0, _
                                              -1, _
                                              Nothing, _
                                              0)

                ' ist der Auftrag immer noch da?
                Dim bAuftragGefunden As Boolean = False
                ' A list of Nothing leaves bAuftragGefunden False, so it is treated like an order
                ' that has disappeared.
                If Not cListeAuftraege Is Nothing Then
                    For Each liAuftrag As ALVEDOR.MOB.melriTix.cls_Auftrag In cListeAuftraege

                        If liAuftrag.Montageauftragsnummer = myAuftrag.Montageauftragsnummer Then
                            bAuftragGefunden = True
                            Exit For
                        End If

                    Next
                End If


                If Not bAuftragGefunden Then

                    MessageBox.Show("ACHTUNG: Der Auftrag in dessen Bearbeitung Sie sich befinden ('" & myAuftrag.Montageauftragsnummer & "') " _
                                    & "ist oder war abgeschlossen und wurde daher durch die aktive Hintergrund-Datenübertragung ins " & _
                                    "Hauptsystem zurückgemeldet." & vbCrLf & _
                                    "Daher ist ein Weiterarbeiten an diesem Auftrag nicht mehr möglich." & vbCrLf & vbCrLf & _
                                    "Die Auftragsbearbeitung wird nun geschlossen." _
                                    , "Auftrag zurückübertragen", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                    ' The form closes first, and its fields stay readable, so the order's process
                    ' number can still be passed to the caller reopened below.
                    Me.Close()

                    '' frmMainform - aufrufende Maske wieder öffnen
                    If Not Param1 Is Nothing Then

                        ' The overview flag is tested first. If Param1 contains both flags, only
                        ' the online overview is reopened; if it contains neither, nothing is
                        ' opened.
                        If Param1.ToUpper.Contains("AUFTRUEB=TRUE") Then

                            frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.AuftragsuebersichtOnline, "", "", -1, -1)

                        ElseIf Param1.ToUpper.Contains("PROJDETMONT=TRUE") Then

                            frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.ProjektdetailsMontage, "", myAuftrag.VorgangsNr, -1, -1)


                        End If

                    End If


                End If
            End If
        Catch
            ' nur aufsetzen
        End Try


    End Sub

    ''' <summary>
    ''' A child form can force silent printing and archiving for an order with status 400. This
    ''' happens only when no item of kind 6 exists for the order and at least one global item of
    ''' kind 102 exists. Printing then runs if exactly one item of kind 1 exists, or if printing
    ''' without a customer signature is allowed. For example, two kind-1 items with the setting at 0
    ''' print nothing.
    ''' </summary>
    Public Overrides Sub extDoChildformAction(ByVal sActionName As String, ByVal sActionParameter As String)

        MyBase.extDoChildformAction(sActionName, sActionParameter)

        Try
            '' ein child hat Aktionen ausgelöst, die das ParentForm (dieses) betreffen.
            If sActionName.ToUpper = "AUFTRAGSBEARBEITUNG_ERZWINGEPDFBEIABGESCHLOSSENEMAUFTRAG" Then

                '' Prüfung Auftragsstatus (abgeschl.) und Prüfung des fehlenden PDFs
                If myAuftrag.MOBStatus = 400 Then
                    Dim clIsSignedPDFPresent As List(Of cls_Base64Item)
                    ' The lookup passes the order's own kind and the history flag, so history
                    ' orders are checked against their own item store.
                    clIsSignedPDFPresent = clsFunctions.getAuftragBase64Item(myAuftrag.ID, 6, myAuftrag.MontageauftragsART, iHistoryDaten)

                    '' Auftrag bereits abgeschlossen und nicht nur mehr gespeichert, SignPDF fehlt
                    If clIsSignedPDFPresent.Count = 0 Then

                        Dim liDruckSteine102 As List(Of cls_Base64Item) = clsFunctions.getBase64Item(102, "", False)

                        If liDruckSteine102.Count > 0 Then

                            Dim clsSignedPDFIsListed = clsFunctions.getAuftragBase64Item(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten)
                            If clsSignedPDFIsListed.Count = 1 Then

                                '' unmittelbar ausführen.
                                nurDruckUndArchivierenSilent()
                            Else
                                If objSettings.AutoDruckAuchOhneKdUnterschrift = 1 Then
                                    ' Printing without the customer signature depends only on
                                    ' AutoDruckAuchOhneKdUnterschrift = 1. Any other value leaves
                                    ' the order unprinted and unarchived.
                                    nurDruckUndArchivierenSilent()
                                End If


                            End If

                        End If

                    End If
                End If

            End If
        Catch

        End Try


    End Sub

#End Region


End Class
