Partial Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlWartungV2Offline))
        Me.but_Aktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_Wartung = New Janus.Windows.UI.Tab.UITab()
        Me.TabPage_Anlagedaten = New Janus.Windows.UI.Tab.UITabPage()
        Me.gb_Einsatzinfos = New System.Windows.Forms.GroupBox()
        Me.tb_Einsatzinfos = New System.Windows.Forms.TextBox()
        Me.but_EditEinsatzinfosArtikel = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Einsatzinfos = New System.Windows.Forms.Label()
        Me.tb_EinsatzinfosArtikel = New System.Windows.Forms.TextBox()
        Me.tb_EinsatzinfosBei = New System.Windows.Forms.TextBox()
        Me.lbl_EinsatzinfosArtikel = New System.Windows.Forms.Label()
        Me.but_EditEinsatzinfos = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_EditAnlagenBemerkungen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_EditAnlagenRufname = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_AnlagenRufname = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenRufname = New System.Windows.Forms.Label()
        Me.llbl_AnlagenbemerkungLinks = New System.Windows.Forms.LinkLabel()
        Me.tb_AnlagenVertragsstatus = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenVertragsstatus = New System.Windows.Forms.Label()
        Me.lbl_AnlagenBemerkungen = New System.Windows.Forms.Label()
        Me.tb_AnlagenBemerkungen = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenBezeichnung = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenArt = New System.Windows.Forms.Label()
        Me.lbl_AnlagenSelekt = New System.Windows.Forms.Label()
        Me.lbl_AnlagenNr = New System.Windows.Forms.Label()
        Me.tb_AnlagenArt = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenSelekt = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenNr = New System.Windows.Forms.TextBox()
        Me.TabPage_Standort = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_AnlagenOrt = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiAnlagenStandort = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_AnlagenZuBeachten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenSchluesselnummer = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenZugangTechnik = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenZugangHaupteingang = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenParkmöglichkeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenAnsprechzeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.llbl_AnlagenGeokordinaten = New System.Windows.Forms.LinkLabel()
        Me.tb_AnlagenZuBeachten = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tb_AnlagenSchluesselnummer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tb_AnlagenZugangTechnik = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tb_AnlagenZugangHaupteingang = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb_AnlagenParkmöglichkeiten = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_AnlagenAnsprechzeiten = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_AnlagenAnsprechpartnerOrganisation = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenAnsprechpartnerEmailadresse = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenAnsprechpartnerRufnummer = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenAnsprechpartnerPosition = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AnlagenAnsprechpartner = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_AnlagenAnsprechpartnerOrganisation = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_AnlagenAnsprechpartnerEmailadresse = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb_AnlagenAnsprechpartnerRufnummer = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tb_AnlagenAnsprechpartnerPosition = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tb_AnlagenAnsprechpartner = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tb_AnlagenOrt = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenOrt = New System.Windows.Forms.Label()
        Me.TabPage_Zusatzinfos = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_AntrittsPriorität = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.gb_AnlagenzusatzinfoAktionen = New System.Windows.Forms.GroupBox()
        Me.lbl_Anlagenzusatzinfo = New System.Windows.Forms.Label()
        Me.llbl_AnlagenzusatzinfoLink = New System.Windows.Forms.LinkLabel()
        Me.Grid_AnlagenZusatzinfos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_BFErklärung = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.QRCode_Anlagennummer = New C1.Win.C1BarCode.C1QRCode()
        Me.TabPage_Adressen = New Janus.Windows.UI.Tab.UITabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Grid_AdressenZusatz = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlowPanel_Adressen = New System.Windows.Forms.FlowLayoutPanel()
        Me.ll_AdrRechnung = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrAnlage = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrEigentuemer = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrMieter = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrHausverwaltung = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrHausmeister = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrPächter = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrLeistungsempfaenger = New System.Windows.Forms.LinkLabel()
        Me.Panel_Adressframe = New System.Windows.Forms.Panel()
        Me.TabPage_Auftragshistorie = New Janus.Windows.UI.Tab.UITabPage()
        Me.TabControl_Auftragsdetails = New System.Windows.Forms.TabControl()
        Me.tab_Details = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tb_MobHauptmonteur = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tb_ExtAuftragsnr = New System.Windows.Forms.TextBox()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tb_Betreff = New System.Windows.Forms.TextBox()
        Me.tb_Auftraggeber = New System.Windows.Forms.TextBox()
        Me.tb_Vorgang = New System.Windows.Forms.TextBox()
        Me.tb_Montageauftragsnummer = New System.Windows.Forms.TextBox()
        Me.tab_Ausführung = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tb_AusgefArbeiten = New System.Windows.Forms.TextBox()
        Me.tab_Folgeauftrag = New System.Windows.Forms.TabPage()
        Me.ni_PlanStundenFolgeauftrag = New System.Windows.Forms.NumericUpDown()
        Me.tb_Bemerkung_Folgeauftrag = New System.Windows.Forms.TextBox()
        Me.lbl_BemerkungFolgeauftrag = New System.Windows.Forms.Label()
        Me.lbl_PlanStunden_Text = New System.Windows.Forms.Label()
        Me.tb_Sonst_ErledigtZusatz = New System.Windows.Forms.TextBox()
        Me.rb_Sonst_ErledigtNein = New System.Windows.Forms.RadioButton()
        Me.rb_Sonst_ErledigtJa = New System.Windows.Forms.RadioButton()
        Me.tab_Termin = New System.Windows.Forms.TabPage()
        Me.cal_TerminvereinbarungBis = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cal_Terminvereinbarung = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.tb_TerminTeilnehmer = New System.Windows.Forms.TextBox()
        Me.cb_TerminStatus = New System.Windows.Forms.ComboBox()
        Me.lbl_Terminstatus = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbl_Terminbeschr = New System.Windows.Forms.Label()
        Me.lbl_Termintext = New System.Windows.Forms.Label()
        Me.tb_Terminbeschreibung = New System.Windows.Forms.TextBox()
        Me.tb_Termintext = New System.Windows.Forms.TextBox()
        Me.cb_TerminVereinbart = New System.Windows.Forms.CheckBox()
        Me.lbl_Termin = New System.Windows.Forms.Label()
        Me.tab_Bemerkung = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.tb_Bemerkung = New System.Windows.Forms.TextBox()
        Me.tab_Online = New System.Windows.Forms.TabPage()
        Me.llbl_OnlineMontageauftrag = New System.Windows.Forms.LinkLabel()
        Me.llbl_OnlineAnlage = New System.Windows.Forms.LinkLabel()
        Me.llbl_OnlineAdresse = New System.Windows.Forms.LinkLabel()
        Me.llbl_OnlineVorgang = New System.Windows.Forms.LinkLabel()
        Me.Grid_Auftragshistorie = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Intervalle = New Janus.Windows.UI.Tab.UITabPage()
        Me.cb_IntervallZuordnung = New System.Windows.Forms.CheckBox()
        Me.lbl_IntervalleVerknüpft = New System.Windows.Forms.Label()
        Me.TabControl_Intervalle = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tb_IntervallDetailbeschreibung = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tb_IntervallInfoFuerMonteur = New System.Windows.Forms.TextBox()
        Me.Grid_Intervalle = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Anlagenbuch = New Janus.Windows.UI.Tab.UITabPage()
        Me.Grid_Anlagenbuch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Messdaten = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_Messdaten_Vorlagen02 = New System.Windows.Forms.Label()
        Me.but_Messdaten_Vorlagen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_Messdaten_Vorlagen = New System.Windows.Forms.ComboBox()
        Me.lbl_Messdaten_Vorlagen01 = New System.Windows.Forms.Label()
        Me.Grid_Messdaten_Bestehende = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Geraetedaten = New Janus.Windows.UI.Tab.UITabPage()
        Me.cb_GerätedatenZuordnung = New System.Windows.Forms.CheckBox()
        Me.but_AddEbene = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Gerätedaten_Bestehende = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_Gerätedaten_Gruppe = New System.Windows.Forms.ComboBox()
        Me.tb_Gerätedaten_GruppeBeschr = New System.Windows.Forms.TextBox()
        Me.lbl_Gerätedaten_Gruppe = New System.Windows.Forms.Label()
        Me.cb_Gerätedaten_Ebene = New System.Windows.Forms.ComboBox()
        Me.tb_Gerätedaten_EbeneBeschr = New System.Windows.Forms.TextBox()
        Me.lbl_Gerätedaten_Ebene = New System.Windows.Forms.Label()
        Me.pb_PanelTab = New System.Windows.Forms.PictureBox()
        Me.but_Aktionen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Cont_Anlagedaten = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Messdaten_NeueZeile = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_NeueZeile")
        Me.Messdaten_ZeileLoeschen = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_ZeileLoeschen")
        Me.Messdaten_Rueckgaengig = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_Rueckgaengig")
        Me.Gerätedaten_NeueZeile = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_NeueZeile")
        Me.Gerätedaten_ZeileLoeschen = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_ZeileLoeschen")
        Me.Gerätedaten_Rueckgaengig = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_Rueckgaengig")
        Me.Anlagedaten_Anlagentausch = New Janus.Windows.UI.CommandBars.UICommand("Anlagedaten_Anlagentausch")
        Me.Anlagedaten_Rueckgaengig = New Janus.Windows.UI.CommandBars.UICommand("Anlagedaten_Rueckgaengig")
        Me.Cont_Messdaten = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Messdaten_NeueZeile1 = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_NeueZeile")
        Me.Messdaten_ZeileLoeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_ZeileLoeschen")
        Me.Separator2 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Messdaten_Rueckgaengig1 = New Janus.Windows.UI.CommandBars.UICommand("Messdaten_Rueckgaengig")
        Me.Cont_Gerätedaten = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Gerätedaten_NeueZeile1 = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_NeueZeile")
        Me.Gerätedaten_ZeileLoeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_ZeileLoeschen")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Gerätedaten_Rueckgaengig1 = New Janus.Windows.UI.CommandBars.UICommand("Gerätedaten_Rueckgaengig")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Anlagedaten_Anlagentausch1 = New Janus.Windows.UI.CommandBars.UICommand("Anlagedaten_Anlagentausch")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Anlagedaten_Rueckgaengig1 = New Janus.Windows.UI.CommandBars.UICommand("Anlagedaten_Rueckgaengig")
        Me.lbl_GerätedatenEbeneAuftrag = New System.Windows.Forms.Label()
        CType(Me.Tab_Wartung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Wartung.SuspendLayout()
        Me.TabPage_Anlagedaten.SuspendLayout()
        Me.gb_Einsatzinfos.SuspendLayout()
        Me.TabPage_Standort.SuspendLayout()
        CType(Me.UiAnlagenStandort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiAnlagenStandort.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        Me.TabPage_Zusatzinfos.SuspendLayout()
        Me.gb_AnlagenzusatzinfoAktionen.SuspendLayout()
        CType(Me.Grid_AnlagenZusatzinfos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Adressen.SuspendLayout()
        CType(Me.Grid_AdressenZusatz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowPanel_Adressen.SuspendLayout()
        Me.TabPage_Auftragshistorie.SuspendLayout()
        Me.TabControl_Auftragsdetails.SuspendLayout()
        Me.tab_Details.SuspendLayout()
        Me.tab_Ausführung.SuspendLayout()
        Me.tab_Folgeauftrag.SuspendLayout()
        CType(Me.ni_PlanStundenFolgeauftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Termin.SuspendLayout()
        Me.tab_Bemerkung.SuspendLayout()
        Me.tab_Online.SuspendLayout()
        CType(Me.Grid_Auftragshistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Intervalle.SuspendLayout()
        Me.TabControl_Intervalle.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Grid_Intervalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Anlagenbuch.SuspendLayout()
        CType(Me.Grid_Anlagenbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Messdaten.SuspendLayout()
        CType(Me.Grid_Messdaten_Bestehende, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Geraetedaten.SuspendLayout()
        CType(Me.Grid_Gerätedaten_Bestehende, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Anlagedaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Messdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Gerätedaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Aktualisieren
        '
        Me.but_Aktualisieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Aktualisieren.Icon = CType(resources.GetObject("but_Aktualisieren.Icon"), System.Drawing.Icon)
        Me.but_Aktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aktualisieren.Location = New System.Drawing.Point(0, 0)
        Me.but_Aktualisieren.Name = "but_Aktualisieren"
        Me.but_Aktualisieren.Size = New System.Drawing.Size(150, 29)
        Me.but_Aktualisieren.TabIndex = 4
        Me.but_Aktualisieren.Text = "Aktualisieren"
        Me.but_Aktualisieren.ToolTipText = "Lädt die Anlagendaten neu vom Hauptsystem"
        Me.but_Aktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Tab_Wartung
        '
        Me.Tab_Wartung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Wartung.FirstTabOffset = 3
        Me.Tab_Wartung.ImageSize = New System.Drawing.Size(24, 24)
        Me.Tab_Wartung.Location = New System.Drawing.Point(0, 31)
        Me.Tab_Wartung.MultiLine = True
        Me.Tab_Wartung.Name = "Tab_Wartung"
        Me.Tab_Wartung.Size = New System.Drawing.Size(993, 464)
        Me.Tab_Wartung.TabIndex = 5
        Me.Tab_Wartung.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.TabPage_Anlagedaten, Me.TabPage_Standort, Me.TabPage_Zusatzinfos, Me.TabPage_Adressen, Me.TabPage_Auftragshistorie, Me.TabPage_Intervalle, Me.TabPage_Anlagenbuch, Me.TabPage_Messdaten, Me.TabPage_Geraetedaten})
        Me.Tab_Wartung.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2007
        '
        'TabPage_Anlagedaten
        '
        Me.TabPage_Anlagedaten.Controls.Add(Me.gb_Einsatzinfos)
        Me.TabPage_Anlagedaten.Controls.Add(Me.but_EditAnlagenBemerkungen)
        Me.TabPage_Anlagedaten.Controls.Add(Me.but_EditAnlagenRufname)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenRufname)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenRufname)
        Me.TabPage_Anlagedaten.Controls.Add(Me.llbl_AnlagenbemerkungLinks)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenVertragsstatus)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenVertragsstatus)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenBemerkungen)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenBemerkungen)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenBezeichnung)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenArt)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenSelekt)
        Me.TabPage_Anlagedaten.Controls.Add(Me.lbl_AnlagenNr)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenArt)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenSelekt)
        Me.TabPage_Anlagedaten.Controls.Add(Me.tb_AnlagenNr)
        Me.TabPage_Anlagedaten.Icon = CType(resources.GetObject("TabPage_Anlagedaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Anlagedaten.Key = "tab_Anlagedaten"
        Me.TabPage_Anlagedaten.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Anlagedaten.Name = "TabPage_Anlagedaten"
        Me.TabPage_Anlagedaten.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Anlagedaten.TabStop = True
        Me.TabPage_Anlagedaten.Text = "Anlagedaten"
        '
        'gb_Einsatzinfos
        '
        Me.gb_Einsatzinfos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Einsatzinfos.BackColor = System.Drawing.SystemColors.Window
        Me.gb_Einsatzinfos.Controls.Add(Me.tb_Einsatzinfos)
        Me.gb_Einsatzinfos.Controls.Add(Me.but_EditEinsatzinfosArtikel)
        Me.gb_Einsatzinfos.Controls.Add(Me.lbl_Einsatzinfos)
        Me.gb_Einsatzinfos.Controls.Add(Me.tb_EinsatzinfosArtikel)
        Me.gb_Einsatzinfos.Controls.Add(Me.tb_EinsatzinfosBei)
        Me.gb_Einsatzinfos.Controls.Add(Me.lbl_EinsatzinfosArtikel)
        Me.gb_Einsatzinfos.Controls.Add(Me.but_EditEinsatzinfos)
        Me.gb_Einsatzinfos.Location = New System.Drawing.Point(10, 119)
        Me.gb_Einsatzinfos.Name = "gb_Einsatzinfos"
        Me.gb_Einsatzinfos.Size = New System.Drawing.Size(976, 143)
        Me.gb_Einsatzinfos.TabIndex = 36
        Me.gb_Einsatzinfos.TabStop = False
        Me.gb_Einsatzinfos.Text = "Beachten bei nächstem Einsatz:"
        '
        'tb_Einsatzinfos
        '
        Me.tb_Einsatzinfos.AcceptsReturn = True
        Me.tb_Einsatzinfos.AcceptsTab = True
        Me.tb_Einsatzinfos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Einsatzinfos.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Einsatzinfos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Einsatzinfos.Location = New System.Drawing.Point(106, 22)
        Me.tb_Einsatzinfos.Multiline = True
        Me.tb_Einsatzinfos.Name = "tb_Einsatzinfos"
        Me.tb_Einsatzinfos.ReadOnly = True
        Me.tb_Einsatzinfos.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Einsatzinfos.Size = New System.Drawing.Size(817, 55)
        Me.tb_Einsatzinfos.TabIndex = 28
        '
        'but_EditEinsatzinfosArtikel
        '
        Me.but_EditEinsatzinfosArtikel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_EditEinsatzinfosArtikel.Image = My.Resources.Resources.pen_blue
        Me.but_EditEinsatzinfosArtikel.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_EditEinsatzinfosArtikel.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EditEinsatzinfosArtikel.Location = New System.Drawing.Point(927, 83)
        Me.but_EditEinsatzinfosArtikel.Name = "but_EditEinsatzinfosArtikel"
        Me.but_EditEinsatzinfosArtikel.Size = New System.Drawing.Size(47, 24)
        Me.but_EditEinsatzinfosArtikel.TabIndex = 35
        Me.but_EditEinsatzinfosArtikel.ToolTipText = "Einsatzinfos ändern/hinzufügen"
        Me.but_EditEinsatzinfosArtikel.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Einsatzinfos
        '
        Me.lbl_Einsatzinfos.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Einsatzinfos.Location = New System.Drawing.Point(9, 24)
        Me.lbl_Einsatzinfos.Name = "lbl_Einsatzinfos"
        Me.lbl_Einsatzinfos.Size = New System.Drawing.Size(91, 34)
        Me.lbl_Einsatzinfos.TabIndex = 27
        Me.lbl_Einsatzinfos.Text = "Infos:"
        Me.lbl_Einsatzinfos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_EinsatzinfosArtikel
        '
        Me.tb_EinsatzinfosArtikel.AcceptsReturn = True
        Me.tb_EinsatzinfosArtikel.AcceptsTab = True
        Me.tb_EinsatzinfosArtikel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_EinsatzinfosArtikel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_EinsatzinfosArtikel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_EinsatzinfosArtikel.Location = New System.Drawing.Point(106, 83)
        Me.tb_EinsatzinfosArtikel.Multiline = True
        Me.tb_EinsatzinfosArtikel.Name = "tb_EinsatzinfosArtikel"
        Me.tb_EinsatzinfosArtikel.ReadOnly = True
        Me.tb_EinsatzinfosArtikel.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_EinsatzinfosArtikel.Size = New System.Drawing.Size(817, 55)
        Me.tb_EinsatzinfosArtikel.TabIndex = 34
        '
        'tb_EinsatzinfosBei
        '
        Me.tb_EinsatzinfosBei.AcceptsReturn = True
        Me.tb_EinsatzinfosBei.AcceptsTab = True
        Me.tb_EinsatzinfosBei.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_EinsatzinfosBei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_EinsatzinfosBei.Location = New System.Drawing.Point(22, 35)
        Me.tb_EinsatzinfosBei.Name = "tb_EinsatzinfosBei"
        Me.tb_EinsatzinfosBei.ReadOnly = True
        Me.tb_EinsatzinfosBei.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_EinsatzinfosBei.Size = New System.Drawing.Size(32, 23)
        Me.tb_EinsatzinfosBei.TabIndex = 32
        Me.tb_EinsatzinfosBei.Text = "-1"
        Me.tb_EinsatzinfosBei.Visible = False
        '
        'lbl_EinsatzinfosArtikel
        '
        Me.lbl_EinsatzinfosArtikel.BackColor = System.Drawing.Color.Transparent
        Me.lbl_EinsatzinfosArtikel.Location = New System.Drawing.Point(3, 85)
        Me.lbl_EinsatzinfosArtikel.Name = "lbl_EinsatzinfosArtikel"
        Me.lbl_EinsatzinfosArtikel.Size = New System.Drawing.Size(97, 37)
        Me.lbl_EinsatzinfosArtikel.TabIndex = 33
        Me.lbl_EinsatzinfosArtikel.Text = "Artikel:"
        Me.lbl_EinsatzinfosArtikel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'but_EditEinsatzinfos
        '
        Me.but_EditEinsatzinfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_EditEinsatzinfos.Image = My.Resources.Resources.pen_blue
        Me.but_EditEinsatzinfos.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_EditEinsatzinfos.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EditEinsatzinfos.Location = New System.Drawing.Point(927, 20)
        Me.but_EditEinsatzinfos.Name = "but_EditEinsatzinfos"
        Me.but_EditEinsatzinfos.Size = New System.Drawing.Size(47, 24)
        Me.but_EditEinsatzinfos.TabIndex = 30
        Me.but_EditEinsatzinfos.ToolTipText = "Einsatzinfos ändern/hinzufügen"
        Me.but_EditEinsatzinfos.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_EditAnlagenBemerkungen
        '
        Me.but_EditAnlagenBemerkungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_EditAnlagenBemerkungen.Image = My.Resources.Resources.pen_blue
        Me.but_EditAnlagenBemerkungen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_EditAnlagenBemerkungen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EditAnlagenBemerkungen.Location = New System.Drawing.Point(939, 268)
        Me.but_EditAnlagenBemerkungen.Name = "but_EditAnlagenBemerkungen"
        Me.but_EditAnlagenBemerkungen.Size = New System.Drawing.Size(47, 24)
        Me.but_EditAnlagenBemerkungen.TabIndex = 31
        Me.but_EditAnlagenBemerkungen.ToolTipText = "Bemerkungen ändern"
        Me.but_EditAnlagenBemerkungen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_EditAnlagenRufname
        '
        Me.but_EditAnlagenRufname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_EditAnlagenRufname.Image = My.Resources.Resources.pen_blue
        Me.but_EditAnlagenRufname.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_EditAnlagenRufname.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EditAnlagenRufname.Location = New System.Drawing.Point(939, 90)
        Me.but_EditAnlagenRufname.Name = "but_EditAnlagenRufname"
        Me.but_EditAnlagenRufname.Size = New System.Drawing.Size(47, 24)
        Me.but_EditAnlagenRufname.TabIndex = 29
        Me.but_EditAnlagenRufname.ToolTipText = "Rufnamen ändern"
        Me.but_EditAnlagenRufname.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_AnlagenRufname
        '
        Me.tb_AnlagenRufname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenRufname.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenRufname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenRufname.Location = New System.Drawing.Point(116, 90)
        Me.tb_AnlagenRufname.MaxLength = 50
        Me.tb_AnlagenRufname.Name = "tb_AnlagenRufname"
        Me.tb_AnlagenRufname.ReadOnly = True
        Me.tb_AnlagenRufname.Size = New System.Drawing.Size(817, 23)
        Me.tb_AnlagenRufname.TabIndex = 26
        '
        'lbl_AnlagenRufname
        '
        Me.lbl_AnlagenRufname.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenRufname.Location = New System.Drawing.Point(3, 90)
        Me.lbl_AnlagenRufname.Name = "lbl_AnlagenRufname"
        Me.lbl_AnlagenRufname.Size = New System.Drawing.Size(107, 20)
        Me.lbl_AnlagenRufname.TabIndex = 25
        Me.lbl_AnlagenRufname.Text = "Rufname:"
        Me.lbl_AnlagenRufname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llbl_AnlagenbemerkungLinks
        '
        Me.llbl_AnlagenbemerkungLinks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llbl_AnlagenbemerkungLinks.BackColor = System.Drawing.Color.Transparent
        Me.llbl_AnlagenbemerkungLinks.Enabled = False
        Me.llbl_AnlagenbemerkungLinks.Location = New System.Drawing.Point(116, 306)
        Me.llbl_AnlagenbemerkungLinks.Name = "llbl_AnlagenbemerkungLinks"
        Me.llbl_AnlagenbemerkungLinks.Size = New System.Drawing.Size(870, 28)
        Me.llbl_AnlagenbemerkungLinks.TabIndex = 24
        '
        'tb_AnlagenVertragsstatus
        '
        Me.tb_AnlagenVertragsstatus.AcceptsReturn = True
        Me.tb_AnlagenVertragsstatus.AcceptsTab = True
        Me.tb_AnlagenVertragsstatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenVertragsstatus.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenVertragsstatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenVertragsstatus.Location = New System.Drawing.Point(116, 337)
        Me.tb_AnlagenVertragsstatus.Multiline = True
        Me.tb_AnlagenVertragsstatus.Name = "tb_AnlagenVertragsstatus"
        Me.tb_AnlagenVertragsstatus.ReadOnly = True
        Me.tb_AnlagenVertragsstatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenVertragsstatus.Size = New System.Drawing.Size(870, 62)
        Me.tb_AnlagenVertragsstatus.TabIndex = 22
        '
        'lbl_AnlagenVertragsstatus
        '
        Me.lbl_AnlagenVertragsstatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_AnlagenVertragsstatus.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenVertragsstatus.Location = New System.Drawing.Point(1, 337)
        Me.lbl_AnlagenVertragsstatus.Name = "lbl_AnlagenVertragsstatus"
        Me.lbl_AnlagenVertragsstatus.Size = New System.Drawing.Size(109, 20)
        Me.lbl_AnlagenVertragsstatus.TabIndex = 21
        Me.lbl_AnlagenVertragsstatus.Text = "Vertragsstatus:"
        Me.lbl_AnlagenVertragsstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AnlagenBemerkungen
        '
        Me.lbl_AnlagenBemerkungen.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenBemerkungen.Location = New System.Drawing.Point(4, 272)
        Me.lbl_AnlagenBemerkungen.Name = "lbl_AnlagenBemerkungen"
        Me.lbl_AnlagenBemerkungen.Size = New System.Drawing.Size(106, 20)
        Me.lbl_AnlagenBemerkungen.TabIndex = 20
        Me.lbl_AnlagenBemerkungen.Text = "Bemerkungen:"
        Me.lbl_AnlagenBemerkungen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenBemerkungen
        '
        Me.tb_AnlagenBemerkungen.AcceptsReturn = True
        Me.tb_AnlagenBemerkungen.AcceptsTab = True
        Me.tb_AnlagenBemerkungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenBemerkungen.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenBemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenBemerkungen.Location = New System.Drawing.Point(116, 268)
        Me.tb_AnlagenBemerkungen.Multiline = True
        Me.tb_AnlagenBemerkungen.Name = "tb_AnlagenBemerkungen"
        Me.tb_AnlagenBemerkungen.ReadOnly = True
        Me.tb_AnlagenBemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenBemerkungen.Size = New System.Drawing.Size(817, 34)
        Me.tb_AnlagenBemerkungen.TabIndex = 19
        '
        'tb_AnlagenBezeichnung
        '
        Me.tb_AnlagenBezeichnung.AcceptsReturn = True
        Me.tb_AnlagenBezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenBezeichnung.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenBezeichnung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenBezeichnung.Location = New System.Drawing.Point(322, 3)
        Me.tb_AnlagenBezeichnung.Multiline = True
        Me.tb_AnlagenBezeichnung.Name = "tb_AnlagenBezeichnung"
        Me.tb_AnlagenBezeichnung.ReadOnly = True
        Me.tb_AnlagenBezeichnung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenBezeichnung.Size = New System.Drawing.Size(664, 81)
        Me.tb_AnlagenBezeichnung.TabIndex = 16
        '
        'lbl_AnlagenArt
        '
        Me.lbl_AnlagenArt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenArt.Location = New System.Drawing.Point(3, 62)
        Me.lbl_AnlagenArt.Name = "lbl_AnlagenArt"
        Me.lbl_AnlagenArt.Size = New System.Drawing.Size(107, 20)
        Me.lbl_AnlagenArt.TabIndex = 15
        Me.lbl_AnlagenArt.Text = "Art:"
        Me.lbl_AnlagenArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AnlagenSelekt
        '
        Me.lbl_AnlagenSelekt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenSelekt.Location = New System.Drawing.Point(7, 33)
        Me.lbl_AnlagenSelekt.Name = "lbl_AnlagenSelekt"
        Me.lbl_AnlagenSelekt.Size = New System.Drawing.Size(103, 20)
        Me.lbl_AnlagenSelekt.TabIndex = 14
        Me.lbl_AnlagenSelekt.Text = "Selekt:"
        Me.lbl_AnlagenSelekt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AnlagenNr
        '
        Me.lbl_AnlagenNr.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenNr.Location = New System.Drawing.Point(7, 4)
        Me.lbl_AnlagenNr.Name = "lbl_AnlagenNr"
        Me.lbl_AnlagenNr.Size = New System.Drawing.Size(103, 20)
        Me.lbl_AnlagenNr.TabIndex = 13
        Me.lbl_AnlagenNr.Text = "Anlagen-Nr.:"
        Me.lbl_AnlagenNr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenArt
        '
        Me.tb_AnlagenArt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenArt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenArt.Location = New System.Drawing.Point(116, 61)
        Me.tb_AnlagenArt.MaxLength = 50
        Me.tb_AnlagenArt.Name = "tb_AnlagenArt"
        Me.tb_AnlagenArt.ReadOnly = True
        Me.tb_AnlagenArt.Size = New System.Drawing.Size(200, 23)
        Me.tb_AnlagenArt.TabIndex = 12
        '
        'tb_AnlagenSelekt
        '
        Me.tb_AnlagenSelekt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenSelekt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenSelekt.Location = New System.Drawing.Point(116, 32)
        Me.tb_AnlagenSelekt.Name = "tb_AnlagenSelekt"
        Me.tb_AnlagenSelekt.ReadOnly = True
        Me.tb_AnlagenSelekt.Size = New System.Drawing.Size(200, 23)
        Me.tb_AnlagenSelekt.TabIndex = 11
        '
        'tb_AnlagenNr
        '
        Me.tb_AnlagenNr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenNr.Location = New System.Drawing.Point(116, 3)
        Me.tb_AnlagenNr.Name = "tb_AnlagenNr"
        Me.tb_AnlagenNr.ReadOnly = True
        Me.tb_AnlagenNr.Size = New System.Drawing.Size(200, 23)
        Me.tb_AnlagenNr.TabIndex = 10
        '
        'TabPage_Standort
        '
        Me.TabPage_Standort.Controls.Add(Me.but_AnlagenOrt)
        Me.TabPage_Standort.Controls.Add(Me.UiAnlagenStandort)
        Me.TabPage_Standort.Controls.Add(Me.tb_AnlagenOrt)
        Me.TabPage_Standort.Controls.Add(Me.lbl_AnlagenOrt)
        Me.TabPage_Standort.Icon = CType(resources.GetObject("TabPage_Standort.Icon"), System.Drawing.Icon)
        Me.TabPage_Standort.Key = "tab_Standort"
        Me.TabPage_Standort.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Standort.Name = "TabPage_Standort"
        Me.TabPage_Standort.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Standort.TabStop = True
        Me.TabPage_Standort.Text = "Standort"
        '
        'but_AnlagenOrt
        '
        Me.but_AnlagenOrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenOrt.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenOrt.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenOrt.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenOrt.Location = New System.Drawing.Point(939, 3)
        Me.but_AnlagenOrt.Name = "but_AnlagenOrt"
        Me.but_AnlagenOrt.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenOrt.TabIndex = 30
        Me.but_AnlagenOrt.ToolTipText = "Anlagenort ändern"
        Me.but_AnlagenOrt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiAnlagenStandort
        '
        Me.UiAnlagenStandort.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiAnlagenStandort.BackColor = System.Drawing.Color.White
        Me.UiAnlagenStandort.FirstTabOffset = 3
        Me.UiAnlagenStandort.Location = New System.Drawing.Point(7, 64)
        Me.UiAnlagenStandort.Name = "UiAnlagenStandort"
        Me.UiAnlagenStandort.Size = New System.Drawing.Size(979, 335)
        Me.UiAnlagenStandort.TabIndex = 21
        Me.UiAnlagenStandort.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2})
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenZuBeachten)
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenSchluesselnummer)
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenZugangTechnik)
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenZugangHaupteingang)
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenParkmöglichkeiten)
        Me.UiTabPage1.Controls.Add(Me.but_AnlagenAnsprechzeiten)
        Me.UiTabPage1.Controls.Add(Me.llbl_AnlagenGeokordinaten)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenZuBeachten)
        Me.UiTabPage1.Controls.Add(Me.Label13)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenSchluesselnummer)
        Me.UiTabPage1.Controls.Add(Me.Label7)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenZugangTechnik)
        Me.UiTabPage1.Controls.Add(Me.Label6)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenZugangHaupteingang)
        Me.UiTabPage1.Controls.Add(Me.Label5)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenParkmöglichkeiten)
        Me.UiTabPage1.Controls.Add(Me.Label4)
        Me.UiTabPage1.Controls.Add(Me.tb_AnlagenAnsprechzeiten)
        Me.UiTabPage1.Controls.Add(Me.Label3)
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 25)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(975, 307)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Zugang"
        '
        'but_AnlagenZuBeachten
        '
        Me.but_AnlagenZuBeachten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenZuBeachten.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenZuBeachten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenZuBeachten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenZuBeachten.Location = New System.Drawing.Point(925, 192)
        Me.but_AnlagenZuBeachten.Name = "but_AnlagenZuBeachten"
        Me.but_AnlagenZuBeachten.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenZuBeachten.TabIndex = 55
        Me.but_AnlagenZuBeachten.ToolTipText = "Infos zu beachten ändern"
        Me.but_AnlagenZuBeachten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenSchluesselnummer
        '
        Me.but_AnlagenSchluesselnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenSchluesselnummer.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenSchluesselnummer.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenSchluesselnummer.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenSchluesselnummer.Location = New System.Drawing.Point(925, 125)
        Me.but_AnlagenSchluesselnummer.Name = "but_AnlagenSchluesselnummer"
        Me.but_AnlagenSchluesselnummer.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenSchluesselnummer.TabIndex = 54
        Me.but_AnlagenSchluesselnummer.ToolTipText = "Schlüsselnummer ändern"
        Me.but_AnlagenSchluesselnummer.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenZugangTechnik
        '
        Me.but_AnlagenZugangTechnik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenZugangTechnik.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenZugangTechnik.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenZugangTechnik.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenZugangTechnik.Location = New System.Drawing.Point(925, 96)
        Me.but_AnlagenZugangTechnik.Name = "but_AnlagenZugangTechnik"
        Me.but_AnlagenZugangTechnik.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenZugangTechnik.TabIndex = 53
        Me.but_AnlagenZugangTechnik.ToolTipText = "Zugang Technik ändern"
        Me.but_AnlagenZugangTechnik.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenZugangHaupteingang
        '
        Me.but_AnlagenZugangHaupteingang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenZugangHaupteingang.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenZugangHaupteingang.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenZugangHaupteingang.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenZugangHaupteingang.Location = New System.Drawing.Point(925, 66)
        Me.but_AnlagenZugangHaupteingang.Name = "but_AnlagenZugangHaupteingang"
        Me.but_AnlagenZugangHaupteingang.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenZugangHaupteingang.TabIndex = 52
        Me.but_AnlagenZugangHaupteingang.ToolTipText = "Zugang Haupteingang ändern"
        Me.but_AnlagenZugangHaupteingang.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenParkmöglichkeiten
        '
        Me.but_AnlagenParkmöglichkeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenParkmöglichkeiten.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenParkmöglichkeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenParkmöglichkeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenParkmöglichkeiten.Location = New System.Drawing.Point(925, 38)
        Me.but_AnlagenParkmöglichkeiten.Name = "but_AnlagenParkmöglichkeiten"
        Me.but_AnlagenParkmöglichkeiten.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenParkmöglichkeiten.TabIndex = 51
        Me.but_AnlagenParkmöglichkeiten.ToolTipText = "Parkmöglichkeiten ändern"
        Me.but_AnlagenParkmöglichkeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenAnsprechzeiten
        '
        Me.but_AnlagenAnsprechzeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechzeiten.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechzeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechzeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechzeiten.Location = New System.Drawing.Point(925, 9)
        Me.but_AnlagenAnsprechzeiten.Name = "but_AnlagenAnsprechzeiten"
        Me.but_AnlagenAnsprechzeiten.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechzeiten.TabIndex = 50
        Me.but_AnlagenAnsprechzeiten.ToolTipText = "Ansprechzeiten ändern"
        Me.but_AnlagenAnsprechzeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'llbl_AnlagenGeokordinaten
        '
        Me.llbl_AnlagenGeokordinaten.AutoSize = True
        Me.llbl_AnlagenGeokordinaten.Enabled = False
        Me.llbl_AnlagenGeokordinaten.Location = New System.Drawing.Point(185, 156)
        Me.llbl_AnlagenGeokordinaten.Name = "llbl_AnlagenGeokordinaten"
        Me.llbl_AnlagenGeokordinaten.Size = New System.Drawing.Size(186, 17)
        Me.llbl_AnlagenGeokordinaten.TabIndex = 49
        Me.llbl_AnlagenGeokordinaten.TabStop = True
        Me.llbl_AnlagenGeokordinaten.Text = "Geokoordinaten nicht gefüllt"
        '
        'tb_AnlagenZuBeachten
        '
        Me.tb_AnlagenZuBeachten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenZuBeachten.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenZuBeachten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenZuBeachten.Location = New System.Drawing.Point(185, 192)
        Me.tb_AnlagenZuBeachten.MaxLength = 50
        Me.tb_AnlagenZuBeachten.Multiline = True
        Me.tb_AnlagenZuBeachten.Name = "tb_AnlagenZuBeachten"
        Me.tb_AnlagenZuBeachten.ReadOnly = True
        Me.tb_AnlagenZuBeachten.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenZuBeachten.Size = New System.Drawing.Size(734, 112)
        Me.tb_AnlagenZuBeachten.TabIndex = 48
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(3, 192)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(176, 20)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Zu Beachten:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenSchluesselnummer
        '
        Me.tb_AnlagenSchluesselnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenSchluesselnummer.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenSchluesselnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenSchluesselnummer.Location = New System.Drawing.Point(185, 126)
        Me.tb_AnlagenSchluesselnummer.MaxLength = 50
        Me.tb_AnlagenSchluesselnummer.Name = "tb_AnlagenSchluesselnummer"
        Me.tb_AnlagenSchluesselnummer.ReadOnly = True
        Me.tb_AnlagenSchluesselnummer.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenSchluesselnummer.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 20)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Schlüsselnummer:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenZugangTechnik
        '
        Me.tb_AnlagenZugangTechnik.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenZugangTechnik.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenZugangTechnik.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenZugangTechnik.Location = New System.Drawing.Point(185, 97)
        Me.tb_AnlagenZugangTechnik.MaxLength = 50
        Me.tb_AnlagenZugangTechnik.Name = "tb_AnlagenZugangTechnik"
        Me.tb_AnlagenZugangTechnik.ReadOnly = True
        Me.tb_AnlagenZugangTechnik.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenZugangTechnik.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(3, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Zugang Technikräume:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenZugangHaupteingang
        '
        Me.tb_AnlagenZugangHaupteingang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenZugangHaupteingang.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenZugangHaupteingang.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenZugangHaupteingang.Location = New System.Drawing.Point(185, 68)
        Me.tb_AnlagenZugangHaupteingang.MaxLength = 50
        Me.tb_AnlagenZugangHaupteingang.Name = "tb_AnlagenZugangHaupteingang"
        Me.tb_AnlagenZugangHaupteingang.ReadOnly = True
        Me.tb_AnlagenZugangHaupteingang.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenZugangHaupteingang.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(176, 20)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Zugang Haupteingang:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenParkmöglichkeiten
        '
        Me.tb_AnlagenParkmöglichkeiten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenParkmöglichkeiten.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenParkmöglichkeiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenParkmöglichkeiten.Location = New System.Drawing.Point(185, 39)
        Me.tb_AnlagenParkmöglichkeiten.MaxLength = 50
        Me.tb_AnlagenParkmöglichkeiten.Name = "tb_AnlagenParkmöglichkeiten"
        Me.tb_AnlagenParkmöglichkeiten.ReadOnly = True
        Me.tb_AnlagenParkmöglichkeiten.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenParkmöglichkeiten.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(3, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 20)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Parkmöglichkeiten:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenAnsprechzeiten
        '
        Me.tb_AnlagenAnsprechzeiten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechzeiten.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechzeiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechzeiten.Location = New System.Drawing.Point(185, 10)
        Me.tb_AnlagenAnsprechzeiten.MaxLength = 50
        Me.tb_AnlagenAnsprechzeiten.Name = "tb_AnlagenAnsprechzeiten"
        Me.tb_AnlagenAnsprechzeiten.ReadOnly = True
        Me.tb_AnlagenAnsprechzeiten.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechzeiten.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 20)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Ansprechzeiten:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.but_AnlagenAnsprechpartnerOrganisation)
        Me.UiTabPage2.Controls.Add(Me.but_AnlagenAnsprechpartnerEmailadresse)
        Me.UiTabPage2.Controls.Add(Me.but_AnlagenAnsprechpartnerRufnummer)
        Me.UiTabPage2.Controls.Add(Me.but_AnlagenAnsprechpartnerPosition)
        Me.UiTabPage2.Controls.Add(Me.but_AnlagenAnsprechpartner)
        Me.UiTabPage2.Controls.Add(Me.tb_AnlagenAnsprechpartnerOrganisation)
        Me.UiTabPage2.Controls.Add(Me.Label8)
        Me.UiTabPage2.Controls.Add(Me.tb_AnlagenAnsprechpartnerEmailadresse)
        Me.UiTabPage2.Controls.Add(Me.Label9)
        Me.UiTabPage2.Controls.Add(Me.tb_AnlagenAnsprechpartnerRufnummer)
        Me.UiTabPage2.Controls.Add(Me.Label10)
        Me.UiTabPage2.Controls.Add(Me.tb_AnlagenAnsprechpartnerPosition)
        Me.UiTabPage2.Controls.Add(Me.Label11)
        Me.UiTabPage2.Controls.Add(Me.tb_AnlagenAnsprechpartner)
        Me.UiTabPage2.Controls.Add(Me.Label12)
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 25)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(975, 242)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Ansprechpartner"
        '
        'but_AnlagenAnsprechpartnerOrganisation
        '
        Me.but_AnlagenAnsprechpartnerOrganisation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechpartnerOrganisation.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechpartnerOrganisation.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechpartnerOrganisation.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechpartnerOrganisation.Location = New System.Drawing.Point(925, 125)
        Me.but_AnlagenAnsprechpartnerOrganisation.Name = "but_AnlagenAnsprechpartnerOrganisation"
        Me.but_AnlagenAnsprechpartnerOrganisation.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechpartnerOrganisation.TabIndex = 51
        Me.but_AnlagenAnsprechpartnerOrganisation.ToolTipText = "Ansprechpartner Organisation ändern"
        Me.but_AnlagenAnsprechpartnerOrganisation.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenAnsprechpartnerEmailadresse
        '
        Me.but_AnlagenAnsprechpartnerEmailadresse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechpartnerEmailadresse.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechpartnerEmailadresse.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechpartnerEmailadresse.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechpartnerEmailadresse.Location = New System.Drawing.Point(925, 96)
        Me.but_AnlagenAnsprechpartnerEmailadresse.Name = "but_AnlagenAnsprechpartnerEmailadresse"
        Me.but_AnlagenAnsprechpartnerEmailadresse.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechpartnerEmailadresse.TabIndex = 50
        Me.but_AnlagenAnsprechpartnerEmailadresse.ToolTipText = "Ansprechpartner Emailadresse ändern"
        Me.but_AnlagenAnsprechpartnerEmailadresse.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenAnsprechpartnerRufnummer
        '
        Me.but_AnlagenAnsprechpartnerRufnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechpartnerRufnummer.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechpartnerRufnummer.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechpartnerRufnummer.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechpartnerRufnummer.Location = New System.Drawing.Point(925, 67)
        Me.but_AnlagenAnsprechpartnerRufnummer.Name = "but_AnlagenAnsprechpartnerRufnummer"
        Me.but_AnlagenAnsprechpartnerRufnummer.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechpartnerRufnummer.TabIndex = 49
        Me.but_AnlagenAnsprechpartnerRufnummer.ToolTipText = "Ansprechpartner Rufnummer ändern"
        Me.but_AnlagenAnsprechpartnerRufnummer.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenAnsprechpartnerPosition
        '
        Me.but_AnlagenAnsprechpartnerPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechpartnerPosition.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechpartnerPosition.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechpartnerPosition.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechpartnerPosition.Location = New System.Drawing.Point(925, 38)
        Me.but_AnlagenAnsprechpartnerPosition.Name = "but_AnlagenAnsprechpartnerPosition"
        Me.but_AnlagenAnsprechpartnerPosition.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechpartnerPosition.TabIndex = 48
        Me.but_AnlagenAnsprechpartnerPosition.ToolTipText = "Ansprechpartner Position ändern"
        Me.but_AnlagenAnsprechpartnerPosition.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_AnlagenAnsprechpartner
        '
        Me.but_AnlagenAnsprechpartner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AnlagenAnsprechpartner.Image = My.Resources.Resources.pen_blue
        Me.but_AnlagenAnsprechpartner.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnlagenAnsprechpartner.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnlagenAnsprechpartner.Location = New System.Drawing.Point(925, 9)
        Me.but_AnlagenAnsprechpartner.Name = "but_AnlagenAnsprechpartner"
        Me.but_AnlagenAnsprechpartner.Size = New System.Drawing.Size(47, 24)
        Me.but_AnlagenAnsprechpartner.TabIndex = 47
        Me.but_AnlagenAnsprechpartner.ToolTipText = "Ansprechpartner ändern"
        Me.but_AnlagenAnsprechpartner.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_AnlagenAnsprechpartnerOrganisation
        '
        Me.tb_AnlagenAnsprechpartnerOrganisation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechpartnerOrganisation.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechpartnerOrganisation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechpartnerOrganisation.Location = New System.Drawing.Point(185, 126)
        Me.tb_AnlagenAnsprechpartnerOrganisation.MaxLength = 50
        Me.tb_AnlagenAnsprechpartnerOrganisation.Name = "tb_AnlagenAnsprechpartnerOrganisation"
        Me.tb_AnlagenAnsprechpartnerOrganisation.ReadOnly = True
        Me.tb_AnlagenAnsprechpartnerOrganisation.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechpartnerOrganisation.TabIndex = 46
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(3, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 20)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Organisation:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenAnsprechpartnerEmailadresse
        '
        Me.tb_AnlagenAnsprechpartnerEmailadresse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechpartnerEmailadresse.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechpartnerEmailadresse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechpartnerEmailadresse.Location = New System.Drawing.Point(185, 97)
        Me.tb_AnlagenAnsprechpartnerEmailadresse.MaxLength = 50
        Me.tb_AnlagenAnsprechpartnerEmailadresse.Name = "tb_AnlagenAnsprechpartnerEmailadresse"
        Me.tb_AnlagenAnsprechpartnerEmailadresse.ReadOnly = True
        Me.tb_AnlagenAnsprechpartnerEmailadresse.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechpartnerEmailadresse.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(3, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(176, 20)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Email Adresse:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenAnsprechpartnerRufnummer
        '
        Me.tb_AnlagenAnsprechpartnerRufnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechpartnerRufnummer.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechpartnerRufnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechpartnerRufnummer.Location = New System.Drawing.Point(185, 68)
        Me.tb_AnlagenAnsprechpartnerRufnummer.MaxLength = 50
        Me.tb_AnlagenAnsprechpartnerRufnummer.Name = "tb_AnlagenAnsprechpartnerRufnummer"
        Me.tb_AnlagenAnsprechpartnerRufnummer.ReadOnly = True
        Me.tb_AnlagenAnsprechpartnerRufnummer.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechpartnerRufnummer.TabIndex = 42
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(3, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 20)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Rufnummer:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenAnsprechpartnerPosition
        '
        Me.tb_AnlagenAnsprechpartnerPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechpartnerPosition.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechpartnerPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechpartnerPosition.Location = New System.Drawing.Point(185, 39)
        Me.tb_AnlagenAnsprechpartnerPosition.MaxLength = 50
        Me.tb_AnlagenAnsprechpartnerPosition.Name = "tb_AnlagenAnsprechpartnerPosition"
        Me.tb_AnlagenAnsprechpartnerPosition.ReadOnly = True
        Me.tb_AnlagenAnsprechpartnerPosition.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechpartnerPosition.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(3, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 20)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Position:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenAnsprechpartner
        '
        Me.tb_AnlagenAnsprechpartner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenAnsprechpartner.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenAnsprechpartner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenAnsprechpartner.Location = New System.Drawing.Point(185, 10)
        Me.tb_AnlagenAnsprechpartner.MaxLength = 50
        Me.tb_AnlagenAnsprechpartner.Name = "tb_AnlagenAnsprechpartner"
        Me.tb_AnlagenAnsprechpartner.ReadOnly = True
        Me.tb_AnlagenAnsprechpartner.Size = New System.Drawing.Size(734, 23)
        Me.tb_AnlagenAnsprechpartner.TabIndex = 38
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(3, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 20)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Ansprechpartner:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AnlagenOrt
        '
        Me.tb_AnlagenOrt.AcceptsReturn = True
        Me.tb_AnlagenOrt.AcceptsTab = True
        Me.tb_AnlagenOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenOrt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenOrt.Location = New System.Drawing.Point(116, 3)
        Me.tb_AnlagenOrt.Multiline = True
        Me.tb_AnlagenOrt.Name = "tb_AnlagenOrt"
        Me.tb_AnlagenOrt.ReadOnly = True
        Me.tb_AnlagenOrt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenOrt.Size = New System.Drawing.Size(817, 55)
        Me.tb_AnlagenOrt.TabIndex = 20
        '
        'lbl_AnlagenOrt
        '
        Me.lbl_AnlagenOrt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenOrt.Location = New System.Drawing.Point(4, 3)
        Me.lbl_AnlagenOrt.Name = "lbl_AnlagenOrt"
        Me.lbl_AnlagenOrt.Size = New System.Drawing.Size(106, 20)
        Me.lbl_AnlagenOrt.TabIndex = 19
        Me.lbl_AnlagenOrt.Text = "Anlagen-Ort:"
        Me.lbl_AnlagenOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage_Zusatzinfos
        '
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_AntrittsPriorität)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Label26)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.gb_AnlagenzusatzinfoAktionen)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Grid_AnlagenZusatzinfos)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BFErklärung)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Label2)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Label1)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.QRCode_Anlagennummer)
        Me.TabPage_Zusatzinfos.Icon = CType(resources.GetObject("TabPage_Zusatzinfos.Icon"), System.Drawing.Icon)
        Me.TabPage_Zusatzinfos.Key = "tab_Zusatzinfos"
        Me.TabPage_Zusatzinfos.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Zusatzinfos.Name = "TabPage_Zusatzinfos"
        Me.TabPage_Zusatzinfos.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Zusatzinfos.TabStop = True
        Me.TabPage_Zusatzinfos.Text = "Zusatzinfos"
        '
        'lbl_AntrittsPriorität
        '
        Me.lbl_AntrittsPriorität.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AntrittsPriorität.Location = New System.Drawing.Point(292, 37)
        Me.lbl_AntrittsPriorität.Name = "lbl_AntrittsPriorität"
        Me.lbl_AntrittsPriorität.Size = New System.Drawing.Size(295, 70)
        Me.lbl_AntrittsPriorität.TabIndex = 41
        Me.lbl_AntrittsPriorität.Text = "-"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(292, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(152, 20)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "Antritts-Priorität:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb_AnlagenzusatzinfoAktionen
        '
        Me.gb_AnlagenzusatzinfoAktionen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_AnlagenzusatzinfoAktionen.BackColor = System.Drawing.SystemColors.Window
        Me.gb_AnlagenzusatzinfoAktionen.Controls.Add(Me.lbl_Anlagenzusatzinfo)
        Me.gb_AnlagenzusatzinfoAktionen.Controls.Add(Me.llbl_AnlagenzusatzinfoLink)
        Me.gb_AnlagenzusatzinfoAktionen.Enabled = False
        Me.gb_AnlagenzusatzinfoAktionen.Location = New System.Drawing.Point(3, 319)
        Me.gb_AnlagenzusatzinfoAktionen.Name = "gb_AnlagenzusatzinfoAktionen"
        Me.gb_AnlagenzusatzinfoAktionen.Size = New System.Drawing.Size(983, 80)
        Me.gb_AnlagenzusatzinfoAktionen.TabIndex = 39
        Me.gb_AnlagenzusatzinfoAktionen.TabStop = False
        Me.gb_AnlagenzusatzinfoAktionen.Text = "Link"
        '
        'lbl_Anlagenzusatzinfo
        '
        Me.lbl_Anlagenzusatzinfo.AutoSize = True
        Me.lbl_Anlagenzusatzinfo.Location = New System.Drawing.Point(6, 28)
        Me.lbl_Anlagenzusatzinfo.Name = "lbl_Anlagenzusatzinfo"
        Me.lbl_Anlagenzusatzinfo.Size = New System.Drawing.Size(13, 17)
        Me.lbl_Anlagenzusatzinfo.TabIndex = 1
        Me.lbl_Anlagenzusatzinfo.Text = "-"
        '
        'llbl_AnlagenzusatzinfoLink
        '
        Me.llbl_AnlagenzusatzinfoLink.AutoSize = True
        Me.llbl_AnlagenzusatzinfoLink.Location = New System.Drawing.Point(6, 60)
        Me.llbl_AnlagenzusatzinfoLink.Name = "llbl_AnlagenzusatzinfoLink"
        Me.llbl_AnlagenzusatzinfoLink.Size = New System.Drawing.Size(148, 17)
        Me.llbl_AnlagenzusatzinfoLink.TabIndex = 0
        Me.llbl_AnlagenzusatzinfoLink.TabStop = True
        Me.llbl_AnlagenzusatzinfoLink.Text = "Link in Browser öffnen"
        '
        'Grid_AnlagenZusatzinfos
        '
        Me.Grid_AnlagenZusatzinfos.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AnlagenZusatzinfos.AllowEditing = False
        Me.Grid_AnlagenZusatzinfos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_AnlagenZusatzinfos.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_AnlagenZusatzinfos.ColumnInfo = resources.GetString("Grid_AnlagenZusatzinfos.ColumnInfo")
        Me.Grid_AnlagenZusatzinfos.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AnlagenZusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_AnlagenZusatzinfos.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_AnlagenZusatzinfos.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_AnlagenZusatzinfos.Location = New System.Drawing.Point(3, 110)
        Me.Grid_AnlagenZusatzinfos.Name = "Grid_AnlagenZusatzinfos"
        Me.Grid_AnlagenZusatzinfos.Rows.Count = 0
        Me.Grid_AnlagenZusatzinfos.Rows.DefaultSize = 22
        Me.Grid_AnlagenZusatzinfos.Rows.Fixed = 0
        Me.Grid_AnlagenZusatzinfos.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AnlagenZusatzinfos.ShowCellLabels = True
        Me.Grid_AnlagenZusatzinfos.Size = New System.Drawing.Size(983, 203)
        Me.Grid_AnlagenZusatzinfos.StyleInfo = resources.GetString("Grid_AnlagenZusatzinfos.StyleInfo")
        Me.Grid_AnlagenZusatzinfos.TabIndex = 38
        '
        'lbl_BFErklärung
        '
        Me.lbl_BFErklärung.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BFErklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BFErklärung.Location = New System.Drawing.Point(565, 7)
        Me.lbl_BFErklärung.Name = "lbl_BFErklärung"
        Me.lbl_BFErklärung.Size = New System.Drawing.Size(225, 100)
        Me.lbl_BFErklärung.TabIndex = 37
        Me.lbl_BFErklärung.Text = "Zusatzinfos können in den Einstellungen" & ChrW(13) & ChrW(10) & "der Wartungsanlagen-Verwaltung frei-" & ChrW(13) & ChrW(10) & "geschaltet werden und stehen dann pro" & ChrW(13) & ChrW(10) & "Anlage zu Verfügung."
        Me.lbl_BFErklärung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_BFErklärung.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 20)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "(für Scan in FotoApp)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Anlagen-Nummer"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'QRCode_Anlagennummer
        '
        Me.QRCode_Anlagennummer.Location = New System.Drawing.Point(165, 7)
        Me.QRCode_Anlagennummer.Name = "QRCode_Anlagennummer"
        Me.QRCode_Anlagennummer.Size = New System.Drawing.Size(121, 100)
        Me.QRCode_Anlagennummer.SymbolSize = 2
        Me.QRCode_Anlagennummer.TabIndex = 34
        Me.QRCode_Anlagennummer.Text = "C1QRCode1"
        '
        'TabPage_Adressen
        '
        Me.TabPage_Adressen.Controls.Add(Me.Label15)
        Me.TabPage_Adressen.Controls.Add(Me.Label14)
        Me.TabPage_Adressen.Controls.Add(Me.Grid_AdressenZusatz)
        Me.TabPage_Adressen.Controls.Add(Me.FlowPanel_Adressen)
        Me.TabPage_Adressen.Controls.Add(Me.Panel_Adressframe)
        Me.TabPage_Adressen.Icon = CType(resources.GetObject("TabPage_Adressen.Icon"), System.Drawing.Icon)
        Me.TabPage_Adressen.Key = "tab_Adressen"
        Me.TabPage_Adressen.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Adressen.Name = "TabPage_Adressen"
        Me.TabPage_Adressen.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Adressen.TabStop = True
        Me.TabPage_Adressen.Text = "Adressen"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(6, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(371, 20)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "Hauptadressen, die mit dieser Anlage verknüpft sind:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(9, 77)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(216, 20)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "weitere Adressen:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid_AdressenZusatz
        '
        Me.Grid_AdressenZusatz.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AdressenZusatz.AllowEditing = False
        Me.Grid_AdressenZusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid_AdressenZusatz.BackColor = System.Drawing.SystemColors.Control
        Me.Grid_AdressenZusatz.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid_AdressenZusatz.ColumnInfo = resources.GetString("Grid_AdressenZusatz.ColumnInfo")
        Me.Grid_AdressenZusatz.ExtendLastCol = True
        Me.Grid_AdressenZusatz.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AdressenZusatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_AdressenZusatz.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.Grid_AdressenZusatz.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_AdressenZusatz.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_AdressenZusatz.Location = New System.Drawing.Point(3, 100)
        Me.Grid_AdressenZusatz.Name = "Grid_AdressenZusatz"
        Me.Grid_AdressenZusatz.Rows.Count = 1
        Me.Grid_AdressenZusatz.Rows.DefaultSize = 22
        Me.Grid_AdressenZusatz.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AdressenZusatz.ShowCellLabels = True
        Me.Grid_AdressenZusatz.Size = New System.Drawing.Size(222, 299)
        Me.Grid_AdressenZusatz.StyleInfo = resources.GetString("Grid_AdressenZusatz.StyleInfo")
        Me.Grid_AdressenZusatz.TabIndex = 39
        '
        'FlowPanel_Adressen
        '
        Me.FlowPanel_Adressen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowPanel_Adressen.BackColor = System.Drawing.SystemColors.Control
        Me.FlowPanel_Adressen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrRechnung)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrAnlage)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrEigentuemer)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrMieter)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrHausverwaltung)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrHausmeister)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrPächter)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrLeistungsempfaenger)
        Me.FlowPanel_Adressen.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowPanel_Adressen.Location = New System.Drawing.Point(2, 30)
        Me.FlowPanel_Adressen.Name = "FlowPanel_Adressen"
        Me.FlowPanel_Adressen.Size = New System.Drawing.Size(984, 44)
        Me.FlowPanel_Adressen.TabIndex = 8
        '
        'll_AdrRechnung
        '
        Me.ll_AdrRechnung.AutoSize = True
        Me.ll_AdrRechnung.Location = New System.Drawing.Point(3, 0)
        Me.ll_AdrRechnung.Name = "ll_AdrRechnung"
        Me.ll_AdrRechnung.Size = New System.Drawing.Size(86, 17)
        Me.ll_AdrRechnung.TabIndex = 2
        Me.ll_AdrRechnung.TabStop = True
        Me.ll_AdrRechnung.Text = "Rechnung: -"
        '
        'll_AdrAnlage
        '
        Me.ll_AdrAnlage.AutoSize = True
        Me.ll_AdrAnlage.Location = New System.Drawing.Point(3, 17)
        Me.ll_AdrAnlage.Name = "ll_AdrAnlage"
        Me.ll_AdrAnlage.Size = New System.Drawing.Size(65, 17)
        Me.ll_AdrAnlage.TabIndex = 1
        Me.ll_AdrAnlage.TabStop = True
        Me.ll_AdrAnlage.Text = "Anlage: -"
        '
        'll_AdrEigentuemer
        '
        Me.ll_AdrEigentuemer.AutoSize = True
        Me.ll_AdrEigentuemer.Location = New System.Drawing.Point(95, 0)
        Me.ll_AdrEigentuemer.Name = "ll_AdrEigentuemer"
        Me.ll_AdrEigentuemer.Size = New System.Drawing.Size(93, 17)
        Me.ll_AdrEigentuemer.TabIndex = 3
        Me.ll_AdrEigentuemer.TabStop = True
        Me.ll_AdrEigentuemer.Text = "Eigentümer: -"
        '
        'll_AdrMieter
        '
        Me.ll_AdrMieter.AutoSize = True
        Me.ll_AdrMieter.Location = New System.Drawing.Point(95, 17)
        Me.ll_AdrMieter.Name = "ll_AdrMieter"
        Me.ll_AdrMieter.Size = New System.Drawing.Size(60, 17)
        Me.ll_AdrMieter.TabIndex = 4
        Me.ll_AdrMieter.TabStop = True
        Me.ll_AdrMieter.Text = "Mieter: -"
        '
        'll_AdrHausverwaltung
        '
        Me.ll_AdrHausverwaltung.AutoSize = True
        Me.ll_AdrHausverwaltung.Location = New System.Drawing.Point(194, 0)
        Me.ll_AdrHausverwaltung.Name = "ll_AdrHausverwaltung"
        Me.ll_AdrHausverwaltung.Size = New System.Drawing.Size(87, 17)
        Me.ll_AdrHausverwaltung.TabIndex = 5
        Me.ll_AdrHausverwaltung.TabStop = True
        Me.ll_AdrHausverwaltung.Text = "Hausverw.: -"
        '
        'll_AdrHausmeister
        '
        Me.ll_AdrHausmeister.AutoSize = True
        Me.ll_AdrHausmeister.Location = New System.Drawing.Point(194, 17)
        Me.ll_AdrHausmeister.Name = "ll_AdrHausmeister"
        Me.ll_AdrHausmeister.Size = New System.Drawing.Size(100, 17)
        Me.ll_AdrHausmeister.TabIndex = 6
        Me.ll_AdrHausmeister.TabStop = True
        Me.ll_AdrHausmeister.Text = "Hausmeister: -"
        '
        'll_AdrPächter
        '
        Me.ll_AdrPächter.AutoSize = True
        Me.ll_AdrPächter.Location = New System.Drawing.Point(300, 0)
        Me.ll_AdrPächter.Name = "ll_AdrPächter"
        Me.ll_AdrPächter.Size = New System.Drawing.Size(74, 17)
        Me.ll_AdrPächter.TabIndex = 7
        Me.ll_AdrPächter.TabStop = True
        Me.ll_AdrPächter.Text = "Pächter.: -"
        '
        'll_AdrLeistungsempfaenger
        '
        Me.ll_AdrLeistungsempfaenger.AutoSize = True
        Me.ll_AdrLeistungsempfaenger.Location = New System.Drawing.Point(300, 17)
        Me.ll_AdrLeistungsempfaenger.Name = "ll_AdrLeistungsempfaenger"
        Me.ll_AdrLeistungsempfaenger.Size = New System.Drawing.Size(154, 17)
        Me.ll_AdrLeistungsempfaenger.TabIndex = 8
        Me.ll_AdrLeistungsempfaenger.TabStop = True
        Me.ll_AdrLeistungsempfaenger.Text = "Leistungsempfänger.: -"
        '
        'Panel_Adressframe
        '
        Me.Panel_Adressframe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Adressframe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Adressframe.Location = New System.Drawing.Point(231, 80)
        Me.Panel_Adressframe.Name = "Panel_Adressframe"
        Me.Panel_Adressframe.Size = New System.Drawing.Size(756, 319)
        Me.Panel_Adressframe.TabIndex = 0
        '
        'TabPage_Auftragshistorie
        '
        Me.TabPage_Auftragshistorie.Controls.Add(Me.TabControl_Auftragsdetails)
        Me.TabPage_Auftragshistorie.Controls.Add(Me.Grid_Auftragshistorie)
        Me.TabPage_Auftragshistorie.Icon = CType(resources.GetObject("TabPage_Auftragshistorie.Icon"), System.Drawing.Icon)
        Me.TabPage_Auftragshistorie.Key = "tab_Auftragshistorie"
        Me.TabPage_Auftragshistorie.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Auftragshistorie.Name = "TabPage_Auftragshistorie"
        Me.TabPage_Auftragshistorie.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Auftragshistorie.TabStop = True
        Me.TabPage_Auftragshistorie.Text = "Auftragshistorie"
        '
        'TabControl_Auftragsdetails
        '
        Me.TabControl_Auftragsdetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Details)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Ausführung)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Folgeauftrag)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Termin)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Bemerkung)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Online)
        Me.TabControl_Auftragsdetails.ItemSize = New System.Drawing.Size(101, 25)
        Me.TabControl_Auftragsdetails.Location = New System.Drawing.Point(3, 178)
        Me.TabControl_Auftragsdetails.Name = "TabControl_Auftragsdetails"
        Me.TabControl_Auftragsdetails.SelectedIndex = 0
        Me.TabControl_Auftragsdetails.Size = New System.Drawing.Size(983, 220)
        Me.TabControl_Auftragsdetails.TabIndex = 10
        '
        'tab_Details
        '
        Me.tab_Details.Controls.Add(Me.Label16)
        Me.tab_Details.Controls.Add(Me.tb_MobHauptmonteur)
        Me.tab_Details.Controls.Add(Me.Label17)
        Me.tab_Details.Controls.Add(Me.tb_ExtAuftragsnr)
        Me.tab_Details.Controls.Add(Me.lbl_Zusatzinfos)
        Me.tab_Details.Controls.Add(Me.Label18)
        Me.tab_Details.Controls.Add(Me.Label19)
        Me.tab_Details.Controls.Add(Me.Label20)
        Me.tab_Details.Controls.Add(Me.Label21)
        Me.tab_Details.Controls.Add(Me.tb_Betreff)
        Me.tab_Details.Controls.Add(Me.tb_Auftraggeber)
        Me.tab_Details.Controls.Add(Me.tb_Vorgang)
        Me.tab_Details.Controls.Add(Me.tb_Montageauftragsnummer)
        Me.tab_Details.Location = New System.Drawing.Point(4, 29)
        Me.tab_Details.Name = "tab_Details"
        Me.tab_Details.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Details.Size = New System.Drawing.Size(975, 187)
        Me.tab_Details.TabIndex = 0
        Me.tab_Details.Text = "Auftragsdetails"
        Me.tab_Details.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 121)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 20)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Mob.M.:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_MobHauptmonteur
        '
        Me.tb_MobHauptmonteur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_MobHauptmonteur.Location = New System.Drawing.Point(91, 120)
        Me.tb_MobHauptmonteur.MaxLength = 50
        Me.tb_MobHauptmonteur.Name = "tb_MobHauptmonteur"
        Me.tb_MobHauptmonteur.ReadOnly = True
        Me.tb_MobHauptmonteur.Size = New System.Drawing.Size(200, 23)
        Me.tb_MobHauptmonteur.TabIndex = 18
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(296, 157)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 20)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Ext.A-Nr.:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_ExtAuftragsnr
        '
        Me.tb_ExtAuftragsnr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ExtAuftragsnr.Location = New System.Drawing.Point(381, 156)
        Me.tb_ExtAuftragsnr.MaxLength = 50
        Me.tb_ExtAuftragsnr.Name = "tb_ExtAuftragsnr"
        Me.tb_ExtAuftragsnr.ReadOnly = True
        Me.tb_ExtAuftragsnr.Size = New System.Drawing.Size(200, 23)
        Me.tb_ExtAuftragsnr.TabIndex = 16
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(591, 156)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(381, 23)
        Me.lbl_Zusatzinfos.TabIndex = 10
        Me.lbl_Zusatzinfos.Text = "-"
        Me.lbl_Zusatzinfos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 92)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 20)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Auftragg.:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(11, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 20)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Vorgang:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 20)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Auftr.Nr.:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(297, 34)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 20)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Betreff:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Betreff
        '
        Me.tb_Betreff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff.Location = New System.Drawing.Point(381, 33)
        Me.tb_Betreff.MaxLength = 255
        Me.tb_Betreff.Multiline = True
        Me.tb_Betreff.Name = "tb_Betreff"
        Me.tb_Betreff.ReadOnly = True
        Me.tb_Betreff.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Betreff.Size = New System.Drawing.Size(532, 117)
        Me.tb_Betreff.TabIndex = 7
        '
        'tb_Auftraggeber
        '
        Me.tb_Auftraggeber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Auftraggeber.Location = New System.Drawing.Point(91, 91)
        Me.tb_Auftraggeber.MaxLength = 50
        Me.tb_Auftraggeber.Name = "tb_Auftraggeber"
        Me.tb_Auftraggeber.ReadOnly = True
        Me.tb_Auftraggeber.Size = New System.Drawing.Size(200, 23)
        Me.tb_Auftraggeber.TabIndex = 5
        '
        'tb_Vorgang
        '
        Me.tb_Vorgang.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Vorgang.Location = New System.Drawing.Point(91, 62)
        Me.tb_Vorgang.Name = "tb_Vorgang"
        Me.tb_Vorgang.ReadOnly = True
        Me.tb_Vorgang.Size = New System.Drawing.Size(200, 23)
        Me.tb_Vorgang.TabIndex = 3
        '
        'tb_Montageauftragsnummer
        '
        Me.tb_Montageauftragsnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Montageauftragsnummer.Location = New System.Drawing.Point(91, 33)
        Me.tb_Montageauftragsnummer.Name = "tb_Montageauftragsnummer"
        Me.tb_Montageauftragsnummer.ReadOnly = True
        Me.tb_Montageauftragsnummer.Size = New System.Drawing.Size(200, 23)
        Me.tb_Montageauftragsnummer.TabIndex = 1
        '
        'tab_Ausführung
        '
        Me.tab_Ausführung.Controls.Add(Me.Label22)
        Me.tab_Ausführung.Controls.Add(Me.tb_AusgefArbeiten)
        Me.tab_Ausführung.Location = New System.Drawing.Point(4, 29)
        Me.tab_Ausführung.Name = "tab_Ausführung"
        Me.tab_Ausführung.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Ausführung.Size = New System.Drawing.Size(975, 187)
        Me.tab_Ausführung.TabIndex = 1
        Me.tab_Ausführung.Text = "Ausführung"
        Me.tab_Ausführung.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(9, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(233, 27)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "Ausgeführte Arbeiten::"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_AusgefArbeiten
        '
        Me.tb_AusgefArbeiten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AusgefArbeiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AusgefArbeiten.Location = New System.Drawing.Point(9, 33)
        Me.tb_AusgefArbeiten.MaxLength = 255
        Me.tb_AusgefArbeiten.Multiline = True
        Me.tb_AusgefArbeiten.Name = "tb_AusgefArbeiten"
        Me.tb_AusgefArbeiten.ReadOnly = True
        Me.tb_AusgefArbeiten.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_AusgefArbeiten.Size = New System.Drawing.Size(961, 147)
        Me.tb_AusgefArbeiten.TabIndex = 32
        '
        'tab_Folgeauftrag
        '
        Me.tab_Folgeauftrag.Controls.Add(Me.ni_PlanStundenFolgeauftrag)
        Me.tab_Folgeauftrag.Controls.Add(Me.tb_Bemerkung_Folgeauftrag)
        Me.tab_Folgeauftrag.Controls.Add(Me.lbl_BemerkungFolgeauftrag)
        Me.tab_Folgeauftrag.Controls.Add(Me.lbl_PlanStunden_Text)
        Me.tab_Folgeauftrag.Controls.Add(Me.tb_Sonst_ErledigtZusatz)
        Me.tab_Folgeauftrag.Controls.Add(Me.rb_Sonst_ErledigtNein)
        Me.tab_Folgeauftrag.Controls.Add(Me.rb_Sonst_ErledigtJa)
        Me.tab_Folgeauftrag.Location = New System.Drawing.Point(4, 29)
        Me.tab_Folgeauftrag.Name = "tab_Folgeauftrag"
        Me.tab_Folgeauftrag.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Folgeauftrag.Size = New System.Drawing.Size(975, 187)
        Me.tab_Folgeauftrag.TabIndex = 5
        Me.tab_Folgeauftrag.Text = "Infos zu Folgeauftrag"
        Me.tab_Folgeauftrag.UseVisualStyleBackColor = True
        '
        'ni_PlanStundenFolgeauftrag
        '
        Me.ni_PlanStundenFolgeauftrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ni_PlanStundenFolgeauftrag.DecimalPlaces = 2
        Me.ni_PlanStundenFolgeauftrag.Location = New System.Drawing.Point(406, 83)
        Me.ni_PlanStundenFolgeauftrag.Name = "ni_PlanStundenFolgeauftrag"
        Me.ni_PlanStundenFolgeauftrag.ReadOnly = True
        Me.ni_PlanStundenFolgeauftrag.Size = New System.Drawing.Size(52, 23)
        Me.ni_PlanStundenFolgeauftrag.TabIndex = 40
        '
        'tb_Bemerkung_Folgeauftrag
        '
        Me.tb_Bemerkung_Folgeauftrag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkung_Folgeauftrag.Location = New System.Drawing.Point(406, 113)
        Me.tb_Bemerkung_Folgeauftrag.Multiline = True
        Me.tb_Bemerkung_Folgeauftrag.Name = "tb_Bemerkung_Folgeauftrag"
        Me.tb_Bemerkung_Folgeauftrag.ReadOnly = True
        Me.tb_Bemerkung_Folgeauftrag.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bemerkung_Folgeauftrag.Size = New System.Drawing.Size(562, 55)
        Me.tb_Bemerkung_Folgeauftrag.TabIndex = 39
        '
        'lbl_BemerkungFolgeauftrag
        '
        Me.lbl_BemerkungFolgeauftrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_BemerkungFolgeauftrag.AutoSize = True
        Me.lbl_BemerkungFolgeauftrag.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BemerkungFolgeauftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_BemerkungFolgeauftrag.Location = New System.Drawing.Point(190, 116)
        Me.lbl_BemerkungFolgeauftrag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_BemerkungFolgeauftrag.Name = "lbl_BemerkungFolgeauftrag"
        Me.lbl_BemerkungFolgeauftrag.Size = New System.Drawing.Size(163, 15)
        Me.lbl_BemerkungFolgeauftrag.TabIndex = 38
        Me.lbl_BemerkungFolgeauftrag.Text = "Bemerkung für Folgeauftrag:"
        '
        'lbl_PlanStunden_Text
        '
        Me.lbl_PlanStunden_Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_PlanStunden_Text.AutoSize = True
        Me.lbl_PlanStunden_Text.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PlanStunden_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_PlanStunden_Text.Location = New System.Drawing.Point(190, 85)
        Me.lbl_PlanStunden_Text.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_PlanStunden_Text.Name = "lbl_PlanStunden_Text"
        Me.lbl_PlanStunden_Text.Size = New System.Drawing.Size(186, 15)
        Me.lbl_PlanStunden_Text.TabIndex = 37
        Me.lbl_PlanStunden_Text.Text = "Plan-Stunden des Folgeauftrags:"
        '
        'tb_Sonst_ErledigtZusatz
        '
        Me.tb_Sonst_ErledigtZusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sonst_ErledigtZusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sonst_ErledigtZusatz.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Sonst_ErledigtZusatz.Location = New System.Drawing.Point(193, 7)
        Me.tb_Sonst_ErledigtZusatz.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Sonst_ErledigtZusatz.MaxLength = 255
        Me.tb_Sonst_ErledigtZusatz.Multiline = True
        Me.tb_Sonst_ErledigtZusatz.Name = "tb_Sonst_ErledigtZusatz"
        Me.tb_Sonst_ErledigtZusatz.ReadOnly = True
        Me.tb_Sonst_ErledigtZusatz.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Sonst_ErledigtZusatz.Size = New System.Drawing.Size(775, 65)
        Me.tb_Sonst_ErledigtZusatz.TabIndex = 36
        '
        'rb_Sonst_ErledigtNein
        '
        Me.rb_Sonst_ErledigtNein.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_Sonst_ErledigtNein.BackColor = System.Drawing.Color.Transparent
        Me.rb_Sonst_ErledigtNein.Enabled = False
        Me.rb_Sonst_ErledigtNein.Location = New System.Drawing.Point(7, 44)
        Me.rb_Sonst_ErledigtNein.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Sonst_ErledigtNein.Name = "rb_Sonst_ErledigtNein"
        Me.rb_Sonst_ErledigtNein.Size = New System.Drawing.Size(190, 28)
        Me.rb_Sonst_ErledigtNein.TabIndex = 35
        Me.rb_Sonst_ErledigtNein.TabStop = True
        Me.rb_Sonst_ErledigtNein.Text = "nicht erledigt, weil ..."
        Me.rb_Sonst_ErledigtNein.UseVisualStyleBackColor = False
        '
        'rb_Sonst_ErledigtJa
        '
        Me.rb_Sonst_ErledigtJa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_Sonst_ErledigtJa.BackColor = System.Drawing.Color.Transparent
        Me.rb_Sonst_ErledigtJa.Enabled = False
        Me.rb_Sonst_ErledigtJa.Location = New System.Drawing.Point(7, 7)
        Me.rb_Sonst_ErledigtJa.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Sonst_ErledigtJa.Name = "rb_Sonst_ErledigtJa"
        Me.rb_Sonst_ErledigtJa.Size = New System.Drawing.Size(190, 28)
        Me.rb_Sonst_ErledigtJa.TabIndex = 34
        Me.rb_Sonst_ErledigtJa.TabStop = True
        Me.rb_Sonst_ErledigtJa.Text = "Arbeiten erledigt "
        Me.rb_Sonst_ErledigtJa.UseVisualStyleBackColor = False
        '
        'tab_Termin
        '
        Me.tab_Termin.Controls.Add(Me.cal_TerminvereinbarungBis)
        Me.tab_Termin.Controls.Add(Me.cal_Terminvereinbarung)
        Me.tab_Termin.Controls.Add(Me.tb_TerminTeilnehmer)
        Me.tab_Termin.Controls.Add(Me.cb_TerminStatus)
        Me.tab_Termin.Controls.Add(Me.lbl_Terminstatus)
        Me.tab_Termin.Controls.Add(Me.Label23)
        Me.tab_Termin.Controls.Add(Me.Label24)
        Me.tab_Termin.Controls.Add(Me.lbl_Terminbeschr)
        Me.tab_Termin.Controls.Add(Me.lbl_Termintext)
        Me.tab_Termin.Controls.Add(Me.tb_Terminbeschreibung)
        Me.tab_Termin.Controls.Add(Me.tb_Termintext)
        Me.tab_Termin.Controls.Add(Me.cb_TerminVereinbart)
        Me.tab_Termin.Controls.Add(Me.lbl_Termin)
        Me.tab_Termin.Location = New System.Drawing.Point(4, 29)
        Me.tab_Termin.Name = "tab_Termin"
        Me.tab_Termin.Size = New System.Drawing.Size(975, 187)
        Me.tab_Termin.TabIndex = 2
        Me.tab_Termin.Text = "Termin"
        Me.tab_Termin.UseVisualStyleBackColor = True
        '
        'cal_TerminvereinbarungBis
        '
        Me.cal_TerminvereinbarungBis.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_TerminvereinbarungBis.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_TerminvereinbarungBis.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_TerminvereinbarungBis.Enabled = False
        Me.cal_TerminvereinbarungBis.Location = New System.Drawing.Point(91, 89)
        Me.cal_TerminvereinbarungBis.MinuteIncrement = 15
        Me.cal_TerminvereinbarungBis.Name = "cal_TerminvereinbarungBis"
        Me.cal_TerminvereinbarungBis.ShowUpDown = True
        Me.cal_TerminvereinbarungBis.Size = New System.Drawing.Size(173, 23)
        Me.cal_TerminvereinbarungBis.TabIndex = 35
        Me.cal_TerminvereinbarungBis.TodayButtonText = "Heute"
        Me.cal_TerminvereinbarungBis.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'cal_Terminvereinbarung
        '
        Me.cal_Terminvereinbarung.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_Terminvereinbarung.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_Terminvereinbarung.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_Terminvereinbarung.Enabled = False
        Me.cal_Terminvereinbarung.Location = New System.Drawing.Point(91, 63)
        Me.cal_Terminvereinbarung.MinuteIncrement = 15
        Me.cal_Terminvereinbarung.Name = "cal_Terminvereinbarung"
        Me.cal_Terminvereinbarung.ShowUpDown = True
        Me.cal_Terminvereinbarung.Size = New System.Drawing.Size(173, 23)
        Me.cal_Terminvereinbarung.TabIndex = 34
        Me.cal_Terminvereinbarung.TodayButtonText = "Heute"
        Me.cal_Terminvereinbarung.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'tb_TerminTeilnehmer
        '
        Me.tb_TerminTeilnehmer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_TerminTeilnehmer.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_TerminTeilnehmer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_TerminTeilnehmer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_TerminTeilnehmer.Location = New System.Drawing.Point(785, 7)
        Me.tb_TerminTeilnehmer.MaxLength = 20000
        Me.tb_TerminTeilnehmer.Multiline = True
        Me.tb_TerminTeilnehmer.Name = "tb_TerminTeilnehmer"
        Me.tb_TerminTeilnehmer.ReadOnly = True
        Me.tb_TerminTeilnehmer.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_TerminTeilnehmer.Size = New System.Drawing.Size(185, 171)
        Me.tb_TerminTeilnehmer.TabIndex = 33
        '
        'cb_TerminStatus
        '
        Me.cb_TerminStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cb_TerminStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_TerminStatus.Enabled = False
        Me.cb_TerminStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_TerminStatus.FormattingEnabled = True
        Me.cb_TerminStatus.Items.AddRange(New Object() {"geplant", "offen", "in Arbeit", "unterbrochen", "erledigt", "abgesagt"})
        Me.cb_TerminStatus.Location = New System.Drawing.Point(389, 6)
        Me.cb_TerminStatus.Name = "cb_TerminStatus"
        Me.cb_TerminStatus.Size = New System.Drawing.Size(174, 24)
        Me.cb_TerminStatus.TabIndex = 2
        Me.cb_TerminStatus.Visible = False
        '
        'lbl_Terminstatus
        '
        Me.lbl_Terminstatus.Location = New System.Drawing.Point(302, 7)
        Me.lbl_Terminstatus.Name = "lbl_Terminstatus"
        Me.lbl_Terminstatus.Size = New System.Drawing.Size(81, 20)
        Me.lbl_Terminstatus.TabIndex = 32
        Me.lbl_Terminstatus.Text = "Status:"
        Me.lbl_Terminstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Terminstatus.Visible = False
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(7, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(78, 20)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Bis:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(7, 63)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(78, 20)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "Von:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Terminbeschr
        '
        Me.lbl_Terminbeschr.Location = New System.Drawing.Point(289, 62)
        Me.lbl_Terminbeschr.Name = "lbl_Terminbeschr"
        Me.lbl_Terminbeschr.Size = New System.Drawing.Size(94, 20)
        Me.lbl_Terminbeschr.TabIndex = 24
        Me.lbl_Terminbeschr.Text = "Zusatz:"
        Me.lbl_Terminbeschr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Terminbeschr.Visible = False
        '
        'lbl_Termintext
        '
        Me.lbl_Termintext.Location = New System.Drawing.Point(302, 35)
        Me.lbl_Termintext.Name = "lbl_Termintext"
        Me.lbl_Termintext.Size = New System.Drawing.Size(81, 20)
        Me.lbl_Termintext.TabIndex = 23
        Me.lbl_Termintext.Text = "Betreff:"
        Me.lbl_Termintext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Termintext.Visible = False
        '
        'tb_Terminbeschreibung
        '
        Me.tb_Terminbeschreibung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Terminbeschreibung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Terminbeschreibung.Location = New System.Drawing.Point(389, 62)
        Me.tb_Terminbeschreibung.MaxLength = 20000
        Me.tb_Terminbeschreibung.Multiline = True
        Me.tb_Terminbeschreibung.Name = "tb_Terminbeschreibung"
        Me.tb_Terminbeschreibung.ReadOnly = True
        Me.tb_Terminbeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Terminbeschreibung.Size = New System.Drawing.Size(390, 117)
        Me.tb_Terminbeschreibung.TabIndex = 4
        Me.tb_Terminbeschreibung.Visible = False
        '
        'tb_Termintext
        '
        Me.tb_Termintext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Termintext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Termintext.Location = New System.Drawing.Point(389, 35)
        Me.tb_Termintext.MaxLength = 250
        Me.tb_Termintext.Name = "tb_Termintext"
        Me.tb_Termintext.ReadOnly = True
        Me.tb_Termintext.Size = New System.Drawing.Size(390, 23)
        Me.tb_Termintext.TabIndex = 3
        Me.tb_Termintext.Visible = False
        '
        'cb_TerminVereinbart
        '
        Me.cb_TerminVereinbart.AutoSize = True
        Me.cb_TerminVereinbart.Enabled = False
        Me.cb_TerminVereinbart.Location = New System.Drawing.Point(91, 37)
        Me.cb_TerminVereinbart.Name = "cb_TerminVereinbart"
        Me.cb_TerminVereinbart.Size = New System.Drawing.Size(133, 21)
        Me.cb_TerminVereinbart.TabIndex = 8
        Me.cb_TerminVereinbart.Text = "wurde vereinbart"
        Me.cb_TerminVereinbart.UseVisualStyleBackColor = True
        '
        'lbl_Termin
        '
        Me.lbl_Termin.Location = New System.Drawing.Point(7, 35)
        Me.lbl_Termin.Name = "lbl_Termin"
        Me.lbl_Termin.Size = New System.Drawing.Size(78, 20)
        Me.lbl_Termin.TabIndex = 7
        Me.lbl_Termin.Text = "Termin:"
        Me.lbl_Termin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tab_Bemerkung
        '
        Me.tab_Bemerkung.Controls.Add(Me.Label25)
        Me.tab_Bemerkung.Controls.Add(Me.tb_Bemerkung)
        Me.tab_Bemerkung.Location = New System.Drawing.Point(4, 29)
        Me.tab_Bemerkung.Name = "tab_Bemerkung"
        Me.tab_Bemerkung.Size = New System.Drawing.Size(975, 187)
        Me.tab_Bemerkung.TabIndex = 4
        Me.tab_Bemerkung.Text = "Bemerkung"
        Me.tab_Bemerkung.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 34)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(77, 20)
        Me.Label25.TabIndex = 31
        Me.Label25.Text = "Int. Bem.:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Bemerkung
        '
        Me.tb_Bemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkung.Location = New System.Drawing.Point(91, 33)
        Me.tb_Bemerkung.MaxLength = 255
        Me.tb_Bemerkung.Multiline = True
        Me.tb_Bemerkung.Name = "tb_Bemerkung"
        Me.tb_Bemerkung.ReadOnly = True
        Me.tb_Bemerkung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Bemerkung.Size = New System.Drawing.Size(879, 147)
        Me.tb_Bemerkung.TabIndex = 0
        '
        'tab_Online
        '
        Me.tab_Online.Controls.Add(Me.llbl_OnlineMontageauftrag)
        Me.tab_Online.Controls.Add(Me.llbl_OnlineAnlage)
        Me.tab_Online.Controls.Add(Me.llbl_OnlineAdresse)
        Me.tab_Online.Controls.Add(Me.llbl_OnlineVorgang)
        Me.tab_Online.Location = New System.Drawing.Point(4, 29)
        Me.tab_Online.Name = "tab_Online"
        Me.tab_Online.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Online.Size = New System.Drawing.Size(975, 187)
        Me.tab_Online.TabIndex = 6
        Me.tab_Online.Text = "Online Dokumentation"
        Me.tab_Online.UseVisualStyleBackColor = True
        '
        'llbl_OnlineMontageauftrag
        '
        Me.llbl_OnlineMontageauftrag.AutoSize = True
        Me.llbl_OnlineMontageauftrag.Location = New System.Drawing.Point(6, 66)
        Me.llbl_OnlineMontageauftrag.Name = "llbl_OnlineMontageauftrag"
        Me.llbl_OnlineMontageauftrag.Size = New System.Drawing.Size(282, 17)
        Me.llbl_OnlineMontageauftrag.TabIndex = 3
        Me.llbl_OnlineMontageauftrag.TabStop = True
        Me.llbl_OnlineMontageauftrag.Text = "Online Dokumentation zum Montageauftrag"
        '
        'llbl_OnlineAnlage
        '
        Me.llbl_OnlineAnlage.AutoSize = True
        Me.llbl_OnlineAnlage.Location = New System.Drawing.Point(452, 66)
        Me.llbl_OnlineAnlage.Name = "llbl_OnlineAnlage"
        Me.llbl_OnlineAnlage.Size = New System.Drawing.Size(220, 17)
        Me.llbl_OnlineAnlage.TabIndex = 2
        Me.llbl_OnlineAnlage.TabStop = True
        Me.llbl_OnlineAnlage.Text = "Online Dokumentation zur Anlage"
        '
        'llbl_OnlineAdresse
        '
        Me.llbl_OnlineAdresse.AutoSize = True
        Me.llbl_OnlineAdresse.Location = New System.Drawing.Point(452, 17)
        Me.llbl_OnlineAdresse.Name = "llbl_OnlineAdresse"
        Me.llbl_OnlineAdresse.Size = New System.Drawing.Size(228, 17)
        Me.llbl_OnlineAdresse.TabIndex = 1
        Me.llbl_OnlineAdresse.TabStop = True
        Me.llbl_OnlineAdresse.Text = "Online Dokumentation zur Adresse"
        '
        'llbl_OnlineVorgang
        '
        Me.llbl_OnlineVorgang.AutoSize = True
        Me.llbl_OnlineVorgang.Location = New System.Drawing.Point(6, 17)
        Me.llbl_OnlineVorgang.Name = "llbl_OnlineVorgang"
        Me.llbl_OnlineVorgang.Size = New System.Drawing.Size(236, 17)
        Me.llbl_OnlineVorgang.TabIndex = 0
        Me.llbl_OnlineVorgang.TabStop = True
        Me.llbl_OnlineVorgang.Text = "Online Dokumentation zum Vorgang"
        '
        'Grid_Auftragshistorie
        '
        Me.Grid_Auftragshistorie.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Auftragshistorie.AllowEditing = False
        Me.Grid_Auftragshistorie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Auftragshistorie.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Auftragshistorie.ColumnInfo = resources.GetString("Grid_Auftragshistorie.ColumnInfo")
        Me.Grid_Auftragshistorie.ExtendLastCol = True
        Me.Grid_Auftragshistorie.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Auftragshistorie.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Auftragshistorie.Location = New System.Drawing.Point(0, 1)
        Me.Grid_Auftragshistorie.Name = "Grid_Auftragshistorie"
        Me.Grid_Auftragshistorie.Rows.Count = 1
        Me.Grid_Auftragshistorie.Rows.DefaultSize = 22
        Me.Grid_Auftragshistorie.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Auftragshistorie.ShowCellLabels = True
        Me.Grid_Auftragshistorie.Size = New System.Drawing.Size(989, 171)
        Me.Grid_Auftragshistorie.StyleInfo = resources.GetString("Grid_Auftragshistorie.StyleInfo")
        Me.Grid_Auftragshistorie.TabIndex = 1
        '
        'TabPage_Intervalle
        '
        Me.TabPage_Intervalle.Controls.Add(Me.cb_IntervallZuordnung)
        Me.TabPage_Intervalle.Controls.Add(Me.lbl_IntervalleVerknüpft)
        Me.TabPage_Intervalle.Controls.Add(Me.TabControl_Intervalle)
        Me.TabPage_Intervalle.Controls.Add(Me.Grid_Intervalle)
        Me.TabPage_Intervalle.Icon = CType(resources.GetObject("TabPage_Intervalle.Icon"), System.Drawing.Icon)
        Me.TabPage_Intervalle.Key = "tab_Intervalle"
        Me.TabPage_Intervalle.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Intervalle.Name = "TabPage_Intervalle"
        Me.TabPage_Intervalle.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Intervalle.TabStop = True
        Me.TabPage_Intervalle.Text = "Intervalle"
        '
        'cb_IntervallZuordnung
        '
        Me.cb_IntervallZuordnung.AutoSize = True
        Me.cb_IntervallZuordnung.BackColor = System.Drawing.Color.Transparent
        Me.cb_IntervallZuordnung.Checked = True
        Me.cb_IntervallZuordnung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_IntervallZuordnung.Location = New System.Drawing.Point(7, 36)
        Me.cb_IntervallZuordnung.Name = "cb_IntervallZuordnung"
        Me.cb_IntervallZuordnung.Size = New System.Drawing.Size(256, 21)
        Me.cb_IntervallZuordnung.TabIndex = 43
        Me.cb_IntervallZuordnung.Text = "Nur zugeordnetes Intervall anzeigen"
        Me.cb_IntervallZuordnung.UseVisualStyleBackColor = False
        Me.cb_IntervallZuordnung.Visible = False
        '
        'lbl_IntervalleVerknüpft
        '
        Me.lbl_IntervalleVerknüpft.BackColor = System.Drawing.Color.Transparent
        Me.lbl_IntervalleVerknüpft.Location = New System.Drawing.Point(6, 4)
        Me.lbl_IntervalleVerknüpft.Name = "lbl_IntervalleVerknüpft"
        Me.lbl_IntervalleVerknüpft.Size = New System.Drawing.Size(668, 20)
        Me.lbl_IntervalleVerknüpft.TabIndex = 42
        Me.lbl_IntervalleVerknüpft.Text = "Dieser Auftrag ist keinem Wartungsintervall zugeordnet."
        Me.lbl_IntervalleVerknüpft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl_Intervalle
        '
        Me.TabControl_Intervalle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Intervalle.Controls.Add(Me.TabPage1)
        Me.TabControl_Intervalle.Controls.Add(Me.TabPage2)
        Me.TabControl_Intervalle.ItemSize = New System.Drawing.Size(101, 25)
        Me.TabControl_Intervalle.Location = New System.Drawing.Point(3, 178)
        Me.TabControl_Intervalle.Name = "TabControl_Intervalle"
        Me.TabControl_Intervalle.SelectedIndex = 0
        Me.TabControl_Intervalle.Size = New System.Drawing.Size(983, 220)
        Me.TabControl_Intervalle.TabIndex = 41
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tb_IntervallDetailbeschreibung)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(975, 187)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Detailbeschreibung"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tb_IntervallDetailbeschreibung
        '
        Me.tb_IntervallDetailbeschreibung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_IntervallDetailbeschreibung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_IntervallDetailbeschreibung.Location = New System.Drawing.Point(9, 33)
        Me.tb_IntervallDetailbeschreibung.MaxLength = 255
        Me.tb_IntervallDetailbeschreibung.Multiline = True
        Me.tb_IntervallDetailbeschreibung.Name = "tb_IntervallDetailbeschreibung"
        Me.tb_IntervallDetailbeschreibung.ReadOnly = True
        Me.tb_IntervallDetailbeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_IntervallDetailbeschreibung.Size = New System.Drawing.Size(961, 147)
        Me.tb_IntervallDetailbeschreibung.TabIndex = 33
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tb_IntervallInfoFuerMonteur)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(975, 187)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Info für Monteur"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tb_IntervallInfoFuerMonteur
        '
        Me.tb_IntervallInfoFuerMonteur.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_IntervallInfoFuerMonteur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_IntervallInfoFuerMonteur.Location = New System.Drawing.Point(9, 33)
        Me.tb_IntervallInfoFuerMonteur.MaxLength = 255
        Me.tb_IntervallInfoFuerMonteur.Multiline = True
        Me.tb_IntervallInfoFuerMonteur.Name = "tb_IntervallInfoFuerMonteur"
        Me.tb_IntervallInfoFuerMonteur.ReadOnly = True
        Me.tb_IntervallInfoFuerMonteur.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_IntervallInfoFuerMonteur.Size = New System.Drawing.Size(961, 147)
        Me.tb_IntervallInfoFuerMonteur.TabIndex = 32
        '
        'Grid_Intervalle
        '
        Me.Grid_Intervalle.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Intervalle.AllowEditing = False
        Me.Grid_Intervalle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Intervalle.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Intervalle.ColumnInfo = resources.GetString("Grid_Intervalle.ColumnInfo")
        Me.Grid_Intervalle.ExtendLastCol = True
        Me.Grid_Intervalle.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Intervalle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Intervalle.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Intervalle.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Intervalle.Location = New System.Drawing.Point(0, 63)
        Me.Grid_Intervalle.Name = "Grid_Intervalle"
        Me.Grid_Intervalle.Rows.Count = 1
        Me.Grid_Intervalle.Rows.DefaultSize = 22
        Me.Grid_Intervalle.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Intervalle.ShowCellLabels = True
        Me.Grid_Intervalle.Size = New System.Drawing.Size(989, 109)
        Me.Grid_Intervalle.StyleInfo = resources.GetString("Grid_Intervalle.StyleInfo")
        Me.Grid_Intervalle.TabIndex = 40
        '
        'TabPage_Anlagenbuch
        '
        Me.TabPage_Anlagenbuch.Controls.Add(Me.Grid_Anlagenbuch)
        Me.TabPage_Anlagenbuch.Icon = CType(resources.GetObject("TabPage_Anlagenbuch.Icon"), System.Drawing.Icon)
        Me.TabPage_Anlagenbuch.Key = "tab_Anlagenbuch"
        Me.TabPage_Anlagenbuch.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Anlagenbuch.Name = "TabPage_Anlagenbuch"
        Me.TabPage_Anlagenbuch.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Anlagenbuch.TabStop = True
        Me.TabPage_Anlagenbuch.Text = "Anlagenbuch"
        '
        'Grid_Anlagenbuch
        '
        Me.Grid_Anlagenbuch.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Anlagenbuch.AllowEditing = False
        Me.Grid_Anlagenbuch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Anlagenbuch.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Anlagenbuch.ColumnInfo = resources.GetString("Grid_Anlagenbuch.ColumnInfo")
        Me.Grid_Anlagenbuch.ExtendLastCol = True
        Me.Grid_Anlagenbuch.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Anlagenbuch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Anlagenbuch.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Anlagenbuch.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Anlagenbuch.Location = New System.Drawing.Point(3, 110)
        Me.Grid_Anlagenbuch.Name = "Grid_Anlagenbuch"
        Me.Grid_Anlagenbuch.Rows.Count = 1
        Me.Grid_Anlagenbuch.Rows.DefaultSize = 22
        Me.Grid_Anlagenbuch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Anlagenbuch.ShowCellLabels = True
        Me.Grid_Anlagenbuch.Size = New System.Drawing.Size(983, 289)
        Me.Grid_Anlagenbuch.StyleInfo = resources.GetString("Grid_Anlagenbuch.StyleInfo")
        Me.Grid_Anlagenbuch.TabIndex = 39
        '
        'TabPage_Messdaten
        '
        Me.TabPage_Messdaten.Controls.Add(Me.lbl_Messdaten_Vorlagen02)
        Me.TabPage_Messdaten.Controls.Add(Me.but_Messdaten_Vorlagen)
        Me.TabPage_Messdaten.Controls.Add(Me.cb_Messdaten_Vorlagen)
        Me.TabPage_Messdaten.Controls.Add(Me.lbl_Messdaten_Vorlagen01)
        Me.TabPage_Messdaten.Controls.Add(Me.Grid_Messdaten_Bestehende)
        Me.TabPage_Messdaten.Icon = CType(resources.GetObject("TabPage_Messdaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Messdaten.Key = "tab_Messdaten"
        Me.TabPage_Messdaten.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Messdaten.Name = "TabPage_Messdaten"
        Me.TabPage_Messdaten.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Messdaten.TabStop = True
        Me.TabPage_Messdaten.Text = "Messdaten"
        '
        'lbl_Messdaten_Vorlagen02
        '
        Me.lbl_Messdaten_Vorlagen02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Messdaten_Vorlagen02.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Messdaten_Vorlagen02.Location = New System.Drawing.Point(430, 4)
        Me.lbl_Messdaten_Vorlagen02.Name = "lbl_Messdaten_Vorlagen02"
        Me.lbl_Messdaten_Vorlagen02.Size = New System.Drawing.Size(503, 20)
        Me.lbl_Messdaten_Vorlagen02.TabIndex = 25
        Me.lbl_Messdaten_Vorlagen02.Text = "(Auswahl einer Vorlage für die erste Zeile nötig)"
        Me.lbl_Messdaten_Vorlagen02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Messdaten_Vorlagen02.Visible = False
        '
        'but_Messdaten_Vorlagen
        '
        Me.but_Messdaten_Vorlagen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Messdaten_Vorlagen.Image = My.Resources.Resources.navigate_plus
        Me.but_Messdaten_Vorlagen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Messdaten_Vorlagen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Messdaten_Vorlagen.Location = New System.Drawing.Point(939, 2)
        Me.but_Messdaten_Vorlagen.Name = "but_Messdaten_Vorlagen"
        Me.but_Messdaten_Vorlagen.Size = New System.Drawing.Size(47, 24)
        Me.but_Messdaten_Vorlagen.TabIndex = 24
        Me.but_Messdaten_Vorlagen.ToolTipText = "Erste Messdatenzeile mit gewählter Vorlage erstellen"
        Me.but_Messdaten_Vorlagen.Visible = False
        Me.but_Messdaten_Vorlagen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_Messdaten_Vorlagen
        '
        Me.cb_Messdaten_Vorlagen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Messdaten_Vorlagen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_Messdaten_Vorlagen.FormattingEnabled = True
        Me.cb_Messdaten_Vorlagen.Location = New System.Drawing.Point(116, 2)
        Me.cb_Messdaten_Vorlagen.Name = "cb_Messdaten_Vorlagen"
        Me.cb_Messdaten_Vorlagen.Size = New System.Drawing.Size(308, 24)
        Me.cb_Messdaten_Vorlagen.TabIndex = 23
        Me.cb_Messdaten_Vorlagen.Visible = False
        '
        'lbl_Messdaten_Vorlagen01
        '
        Me.lbl_Messdaten_Vorlagen01.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Messdaten_Vorlagen01.Location = New System.Drawing.Point(7, 4)
        Me.lbl_Messdaten_Vorlagen01.Name = "lbl_Messdaten_Vorlagen01"
        Me.lbl_Messdaten_Vorlagen01.Size = New System.Drawing.Size(103, 20)
        Me.lbl_Messdaten_Vorlagen01.TabIndex = 22
        Me.lbl_Messdaten_Vorlagen01.Text = "Vorlage:"
        Me.lbl_Messdaten_Vorlagen01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Messdaten_Vorlagen01.Visible = False
        '
        'Grid_Messdaten_Bestehende
        '
        Me.Grid_Messdaten_Bestehende.AllowAddNew = True
        Me.Grid_Messdaten_Bestehende.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Messdaten_Bestehende.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Messdaten_Bestehende.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Messdaten_Bestehende.ColumnInfo = resources.GetString("Grid_Messdaten_Bestehende.ColumnInfo")
        Me.Grid_Messdaten_Bestehende.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Messdaten_Bestehende.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Messdaten_Bestehende.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Messdaten_Bestehende.Location = New System.Drawing.Point(0, 63)
        Me.Grid_Messdaten_Bestehende.Name = "Grid_Messdaten_Bestehende"
        Me.Grid_Messdaten_Bestehende.Rows.Count = 1
        Me.Grid_Messdaten_Bestehende.Rows.DefaultSize = 22
        Me.Grid_Messdaten_Bestehende.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Messdaten_Bestehende.ShowCellLabels = True
        Me.Grid_Messdaten_Bestehende.Size = New System.Drawing.Size(986, 336)
        Me.Grid_Messdaten_Bestehende.StyleInfo = resources.GetString("Grid_Messdaten_Bestehende.StyleInfo")
        Me.Grid_Messdaten_Bestehende.TabIndex = 3
        '
        'TabPage_Geraetedaten
        '
        Me.TabPage_Geraetedaten.Controls.Add(Me.lbl_GerätedatenEbeneAuftrag)
        Me.TabPage_Geraetedaten.Controls.Add(Me.cb_GerätedatenZuordnung)
        Me.TabPage_Geraetedaten.Controls.Add(Me.but_AddEbene)
        Me.TabPage_Geraetedaten.Controls.Add(Me.Grid_Gerätedaten_Bestehende)
        Me.TabPage_Geraetedaten.Controls.Add(Me.cb_Gerätedaten_Gruppe)
        Me.TabPage_Geraetedaten.Controls.Add(Me.tb_Gerätedaten_GruppeBeschr)
        Me.TabPage_Geraetedaten.Controls.Add(Me.lbl_Gerätedaten_Gruppe)
        Me.TabPage_Geraetedaten.Controls.Add(Me.cb_Gerätedaten_Ebene)
        Me.TabPage_Geraetedaten.Controls.Add(Me.tb_Gerätedaten_EbeneBeschr)
        Me.TabPage_Geraetedaten.Controls.Add(Me.lbl_Gerätedaten_Ebene)
        Me.TabPage_Geraetedaten.Icon = CType(resources.GetObject("TabPage_Geraetedaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Geraetedaten.Key = "tab_Gerätedaten"
        Me.TabPage_Geraetedaten.Location = New System.Drawing.Point(1, 59)
        Me.TabPage_Geraetedaten.Name = "TabPage_Geraetedaten"
        Me.TabPage_Geraetedaten.Size = New System.Drawing.Size(989, 402)
        Me.TabPage_Geraetedaten.TabStop = True
        Me.TabPage_Geraetedaten.Text = "Gerätedaten"
        '
        'cb_GerätedatenZuordnung
        '
        Me.cb_GerätedatenZuordnung.AutoSize = True
        Me.cb_GerätedatenZuordnung.BackColor = System.Drawing.Color.Transparent
        Me.cb_GerätedatenZuordnung.Checked = True
        Me.cb_GerätedatenZuordnung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_GerätedatenZuordnung.Location = New System.Drawing.Point(116, 65)
        Me.cb_GerätedatenZuordnung.Name = "cb_GerätedatenZuordnung"
        Me.cb_GerätedatenZuordnung.Size = New System.Drawing.Size(354, 21)
        Me.cb_GerätedatenZuordnung.TabIndex = 44
        Me.cb_GerätedatenZuordnung.Text = "(*) Nur Geräte zum zugeordneten Intervall anzeigen"
        Me.cb_GerätedatenZuordnung.UseVisualStyleBackColor = False
        Me.cb_GerätedatenZuordnung.Visible = False
        '
        'but_AddEbene
        '
        Me.but_AddEbene.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AddEbene.Image = My.Resources.Resources.navigate_plus
        Me.but_AddEbene.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AddEbene.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AddEbene.Location = New System.Drawing.Point(939, 2)
        Me.but_AddEbene.Name = "but_AddEbene"
        Me.but_AddEbene.Size = New System.Drawing.Size(47, 24)
        Me.but_AddEbene.TabIndex = 21
        Me.but_AddEbene.ToolTipText = "Ebene hinzufügen"
        Me.but_AddEbene.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Gerätedaten_Bestehende
        '
        Me.Grid_Gerätedaten_Bestehende.AllowAddNew = True
        Me.Grid_Gerätedaten_Bestehende.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Gerätedaten_Bestehende.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Gerätedaten_Bestehende.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Gerätedaten_Bestehende.ColumnInfo = resources.GetString("Grid_Gerätedaten_Bestehende.ColumnInfo")
        Me.Grid_Gerätedaten_Bestehende.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Gerätedaten_Bestehende.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Gerätedaten_Bestehende.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Gerätedaten_Bestehende.Location = New System.Drawing.Point(0, 92)
        Me.Grid_Gerätedaten_Bestehende.Name = "Grid_Gerätedaten_Bestehende"
        Me.Grid_Gerätedaten_Bestehende.Rows.Count = 1
        Me.Grid_Gerätedaten_Bestehende.Rows.DefaultSize = 22
        Me.Grid_Gerätedaten_Bestehende.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Gerätedaten_Bestehende.ShowCellLabels = True
        Me.Grid_Gerätedaten_Bestehende.Size = New System.Drawing.Size(986, 307)
        Me.Grid_Gerätedaten_Bestehende.StyleInfo = resources.GetString("Grid_Gerätedaten_Bestehende.StyleInfo")
        Me.Grid_Gerätedaten_Bestehende.TabIndex = 20
        '
        'cb_Gerätedaten_Gruppe
        '
        Me.cb_Gerätedaten_Gruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Gerätedaten_Gruppe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_Gerätedaten_Gruppe.FormattingEnabled = True
        Me.cb_Gerätedaten_Gruppe.Location = New System.Drawing.Point(116, 32)
        Me.cb_Gerätedaten_Gruppe.Name = "cb_Gerätedaten_Gruppe"
        Me.cb_Gerätedaten_Gruppe.Size = New System.Drawing.Size(308, 24)
        Me.cb_Gerätedaten_Gruppe.TabIndex = 19
        '
        'tb_Gerätedaten_GruppeBeschr
        '
        Me.tb_Gerätedaten_GruppeBeschr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Gerätedaten_GruppeBeschr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Gerätedaten_GruppeBeschr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Gerätedaten_GruppeBeschr.Location = New System.Drawing.Point(430, 33)
        Me.tb_Gerätedaten_GruppeBeschr.Name = "tb_Gerätedaten_GruppeBeschr"
        Me.tb_Gerätedaten_GruppeBeschr.ReadOnly = True
        Me.tb_Gerätedaten_GruppeBeschr.Size = New System.Drawing.Size(503, 23)
        Me.tb_Gerätedaten_GruppeBeschr.TabIndex = 18
        '
        'lbl_Gerätedaten_Gruppe
        '
        Me.lbl_Gerätedaten_Gruppe.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Gerätedaten_Gruppe.Location = New System.Drawing.Point(7, 34)
        Me.lbl_Gerätedaten_Gruppe.Name = "lbl_Gerätedaten_Gruppe"
        Me.lbl_Gerätedaten_Gruppe.Size = New System.Drawing.Size(103, 20)
        Me.lbl_Gerätedaten_Gruppe.TabIndex = 17
        Me.lbl_Gerätedaten_Gruppe.Text = "Gruppe:"
        Me.lbl_Gerätedaten_Gruppe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_Gerätedaten_Ebene
        '
        Me.cb_Gerätedaten_Ebene.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Gerätedaten_Ebene.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_Gerätedaten_Ebene.FormattingEnabled = True
        Me.cb_Gerätedaten_Ebene.Location = New System.Drawing.Point(116, 2)
        Me.cb_Gerätedaten_Ebene.Name = "cb_Gerätedaten_Ebene"
        Me.cb_Gerätedaten_Ebene.Size = New System.Drawing.Size(308, 24)
        Me.cb_Gerätedaten_Ebene.TabIndex = 16
        '
        'tb_Gerätedaten_EbeneBeschr
        '
        Me.tb_Gerätedaten_EbeneBeschr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Gerätedaten_EbeneBeschr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Gerätedaten_EbeneBeschr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Gerätedaten_EbeneBeschr.Location = New System.Drawing.Point(430, 3)
        Me.tb_Gerätedaten_EbeneBeschr.Name = "tb_Gerätedaten_EbeneBeschr"
        Me.tb_Gerätedaten_EbeneBeschr.ReadOnly = True
        Me.tb_Gerätedaten_EbeneBeschr.Size = New System.Drawing.Size(503, 23)
        Me.tb_Gerätedaten_EbeneBeschr.TabIndex = 15
        '
        'lbl_Gerätedaten_Ebene
        '
        Me.lbl_Gerätedaten_Ebene.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Gerätedaten_Ebene.Location = New System.Drawing.Point(7, 4)
        Me.lbl_Gerätedaten_Ebene.Name = "lbl_Gerätedaten_Ebene"
        Me.lbl_Gerätedaten_Ebene.Size = New System.Drawing.Size(103, 20)
        Me.lbl_Gerätedaten_Ebene.TabIndex = 14
        Me.lbl_Gerätedaten_Ebene.Text = "Ebene:"
        Me.lbl_Gerätedaten_Ebene.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pb_PanelTab
        '
        Me.pb_PanelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_PanelTab.Image = My.Resources.Resources.home
        Me.pb_PanelTab.Location = New System.Drawing.Point(941, 5)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 17
        Me.pb_PanelTab.TabStop = False
        '
        'but_Aktionen
        '
        Me.but_Aktionen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Aktionen.DropDownContextMenu = Me.Cont_Anlagedaten
        Me.but_Aktionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Aktionen.Icon = CType(resources.GetObject("but_Aktionen.Icon"), System.Drawing.Icon)
        Me.but_Aktionen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aktionen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aktionen.Location = New System.Drawing.Point(156, 0)
        Me.but_Aktionen.Name = "but_Aktionen"
        Me.but_Aktionen.Size = New System.Drawing.Size(150, 29)
        Me.but_Aktionen.TabIndex = 18
        Me.but_Aktionen.Text = "Aktionen"
        Me.but_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Cont_Anlagedaten
        '
        Me.Cont_Anlagedaten.CommandManager = Me.UiCommandManager1
        Me.Cont_Anlagedaten.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Anlagedaten_Anlagentausch1, Me.Separator3, Me.Anlagedaten_Rueckgaengig1})
        Me.Cont_Anlagedaten.Key = "Cont_Anlagedaten"
        Me.Cont_Anlagedaten.SmallImageSize = New System.Drawing.Size(24, 24)
        Me.Cont_Anlagedaten.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Anlagedaten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Messdaten_NeueZeile, Me.Messdaten_ZeileLoeschen, Me.Messdaten_Rueckgaengig, Me.Gerätedaten_NeueZeile, Me.Gerätedaten_ZeileLoeschen, Me.Gerätedaten_Rueckgaengig, Me.Anlagedaten_Anlagentausch, Me.Anlagedaten_Rueckgaengig})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.Cont_Messdaten, Me.Cont_Gerätedaten, Me.Cont_Anlagedaten})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("7ca0ec3a-ca2a-4666-b6a3-f623324f4ba9")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 495)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(993, 0)
        '
        'Messdaten_NeueZeile
        '
        Me.Messdaten_NeueZeile.Icon = CType(resources.GetObject("Messdaten_NeueZeile.Icon"), System.Drawing.Icon)
        Me.Messdaten_NeueZeile.Key = "Messdaten_NeueZeile"
        Me.Messdaten_NeueZeile.Name = "Messdaten_NeueZeile"
        Me.Messdaten_NeueZeile.Text = "Neue Messdatenzeile"
        '
        'Messdaten_ZeileLoeschen
        '
        Me.Messdaten_ZeileLoeschen.Icon = CType(resources.GetObject("Messdaten_ZeileLoeschen.Icon"), System.Drawing.Icon)
        Me.Messdaten_ZeileLoeschen.Key = "Messdaten_ZeileLoeschen"
        Me.Messdaten_ZeileLoeschen.Name = "Messdaten_ZeileLoeschen"
        Me.Messdaten_ZeileLoeschen.Text = "Messdatenzeile löschen"
        '
        'Messdaten_Rueckgaengig
        '
        Me.Messdaten_Rueckgaengig.Icon = CType(resources.GetObject("Messdaten_Rueckgaengig.Icon"), System.Drawing.Icon)
        Me.Messdaten_Rueckgaengig.Key = "Messdaten_Rueckgaengig"
        Me.Messdaten_Rueckgaengig.Name = "Messdaten_Rueckgaengig"
        Me.Messdaten_Rueckgaengig.Text = "Änderungen in Messdaten rückgängig machen"
        '
        'Gerätedaten_NeueZeile
        '
        Me.Gerätedaten_NeueZeile.Icon = CType(resources.GetObject("Gerätedaten_NeueZeile.Icon"), System.Drawing.Icon)
        Me.Gerätedaten_NeueZeile.Key = "Gerätedaten_NeueZeile"
        Me.Gerätedaten_NeueZeile.Name = "Gerätedaten_NeueZeile"
        Me.Gerätedaten_NeueZeile.Text = "Neue Gerätedatenzeile"
        '
        'Gerätedaten_ZeileLoeschen
        '
        Me.Gerätedaten_ZeileLoeschen.Icon = CType(resources.GetObject("Gerätedaten_ZeileLoeschen.Icon"), System.Drawing.Icon)
        Me.Gerätedaten_ZeileLoeschen.Key = "Gerätedaten_ZeileLoeschen"
        Me.Gerätedaten_ZeileLoeschen.Name = "Gerätedaten_ZeileLoeschen"
        Me.Gerätedaten_ZeileLoeschen.Text = "Gerätedatenzeile löschen"
        '
        'Gerätedaten_Rueckgaengig
        '
        Me.Gerätedaten_Rueckgaengig.Icon = CType(resources.GetObject("Gerätedaten_Rueckgaengig.Icon"), System.Drawing.Icon)
        Me.Gerätedaten_Rueckgaengig.Key = "Gerätedaten_Rueckgaengig"
        Me.Gerätedaten_Rueckgaengig.Name = "Gerätedaten_Rueckgaengig"
        Me.Gerätedaten_Rueckgaengig.Text = "Änderungen in dieser Ebene/Gruppe rückgängig machen"
        '
        'Anlagedaten_Anlagentausch
        '
        Me.Anlagedaten_Anlagentausch.Icon = CType(resources.GetObject("Anlagedaten_Anlagentausch.Icon"), System.Drawing.Icon)
        Me.Anlagedaten_Anlagentausch.Key = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch.Name = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch.Text = "Anlagenverknüpfung tauschen"
        '
        'Anlagedaten_Rueckgaengig
        '
        Me.Anlagedaten_Rueckgaengig.Icon = CType(resources.GetObject("Anlagedaten_Rueckgaengig.Icon"), System.Drawing.Icon)
        Me.Anlagedaten_Rueckgaengig.Key = "Anlagedaten_Rueckgaengig"
        Me.Anlagedaten_Rueckgaengig.Name = "Anlagedaten_Rueckgaengig"
        Me.Anlagedaten_Rueckgaengig.Text = "Änderungen an Stammdaten rückgängig machen"
        '
        'Cont_Messdaten
        '
        Me.Cont_Messdaten.CommandManager = Me.UiCommandManager1
        Me.Cont_Messdaten.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Messdaten_NeueZeile1, Me.Messdaten_ZeileLoeschen1, Me.Separator2, Me.Messdaten_Rueckgaengig1})
        Me.Cont_Messdaten.Key = "Cont_Messdaten"
        Me.Cont_Messdaten.SmallImageSize = New System.Drawing.Size(24, 24)
        '
        'Messdaten_NeueZeile1
        '
        Me.Messdaten_NeueZeile1.Key = "Messdaten_NeueZeile"
        Me.Messdaten_NeueZeile1.Name = "Messdaten_NeueZeile1"
        '
        'Messdaten_ZeileLoeschen1
        '
        Me.Messdaten_ZeileLoeschen1.Key = "Messdaten_ZeileLoeschen"
        Me.Messdaten_ZeileLoeschen1.Name = "Messdaten_ZeileLoeschen1"
        '
        'Separator2
        '
        Me.Separator2.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator2.Key = "Separator"
        Me.Separator2.Name = "Separator2"
        '
        'Messdaten_Rueckgaengig1
        '
        Me.Messdaten_Rueckgaengig1.Key = "Messdaten_Rueckgaengig"
        Me.Messdaten_Rueckgaengig1.Name = "Messdaten_Rueckgaengig1"
        '
        'Cont_Gerätedaten
        '
        Me.Cont_Gerätedaten.CommandManager = Me.UiCommandManager1
        Me.Cont_Gerätedaten.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Gerätedaten_NeueZeile1, Me.Gerätedaten_ZeileLoeschen1, Me.Separator1, Me.Gerätedaten_Rueckgaengig1})
        Me.Cont_Gerätedaten.Key = "Cont_Gerätedaten"
        Me.Cont_Gerätedaten.SmallImageSize = New System.Drawing.Size(24, 24)
        '
        'Gerätedaten_NeueZeile1
        '
        Me.Gerätedaten_NeueZeile1.Key = "Gerätedaten_NeueZeile"
        Me.Gerätedaten_NeueZeile1.Name = "Gerätedaten_NeueZeile1"
        '
        'Gerätedaten_ZeileLoeschen1
        '
        Me.Gerätedaten_ZeileLoeschen1.Key = "Gerätedaten_ZeileLoeschen"
        Me.Gerätedaten_ZeileLoeschen1.Name = "Gerätedaten_ZeileLoeschen1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'Gerätedaten_Rueckgaengig1
        '
        Me.Gerätedaten_Rueckgaengig1.Key = "Gerätedaten_Rueckgaengig"
        Me.Gerätedaten_Rueckgaengig1.Name = "Gerätedaten_Rueckgaengig1"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 495)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(993, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 495)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(993, 0)
        '
        'Anlagedaten_Anlagentausch1
        '
        Me.Anlagedaten_Anlagentausch1.Key = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch1.Name = "Anlagedaten_Anlagentausch1"
        '
        'Separator3
        '
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        '
        'Anlagedaten_Rueckgaengig1
        '
        Me.Anlagedaten_Rueckgaengig1.Key = "Anlagedaten_Rueckgaengig"
        Me.Anlagedaten_Rueckgaengig1.Name = "Anlagedaten_Rueckgaengig1"
        '
        'lbl_GerätedatenEbeneAuftrag
        '
        Me.lbl_GerätedatenEbeneAuftrag.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_GerätedatenEbeneAuftrag.AutoSize = True
        Me.lbl_GerätedatenEbeneAuftrag.BackColor = System.Drawing.Color.Transparent
        Me.lbl_GerätedatenEbeneAuftrag.Location = New System.Drawing.Point(486, 69)
        Me.lbl_GerätedatenEbeneAuftrag.Name = "lbl_GerätedatenEbeneAuftrag"
        Me.lbl_GerätedatenEbeneAuftrag.Size = New System.Drawing.Size(13, 17)
        Me.lbl_GerätedatenEbeneAuftrag.TabIndex = 45
        Me.lbl_GerätedatenEbeneAuftrag.Text = "-"
        Me.lbl_GerätedatenEbeneAuftrag.Visible = False
        '
        'ctrlWartungV2Offline
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.but_Aktionen)
        Me.Controls.Add(Me.pb_PanelTab)
        Me.Controls.Add(Me.Tab_Wartung)
        Me.Controls.Add(Me.but_Aktualisieren)
        Me.Controls.Add(Me.LeftRebar1)
        Me.Controls.Add(Me.RightRebar1)
        Me.Controls.Add(Me.TopRebar1)
        Me.Controls.Add(Me.BottomRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrlWartungV2Offline"
        Me.Size = New System.Drawing.Size(993, 495)
        CType(Me.Tab_Wartung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Wartung.ResumeLayout(False)
        Me.TabPage_Anlagedaten.ResumeLayout(False)
        Me.TabPage_Anlagedaten.PerformLayout()
        Me.gb_Einsatzinfos.ResumeLayout(False)
        Me.gb_Einsatzinfos.PerformLayout()
        Me.TabPage_Standort.ResumeLayout(False)
        Me.TabPage_Standort.PerformLayout()
        CType(Me.UiAnlagenStandort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiAnlagenStandort.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        Me.TabPage_Zusatzinfos.ResumeLayout(False)
        Me.gb_AnlagenzusatzinfoAktionen.ResumeLayout(False)
        Me.gb_AnlagenzusatzinfoAktionen.PerformLayout()
        CType(Me.Grid_AnlagenZusatzinfos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Adressen.ResumeLayout(False)
        CType(Me.Grid_AdressenZusatz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowPanel_Adressen.ResumeLayout(False)
        Me.FlowPanel_Adressen.PerformLayout()
        Me.TabPage_Auftragshistorie.ResumeLayout(False)
        Me.TabControl_Auftragsdetails.ResumeLayout(False)
        Me.tab_Details.ResumeLayout(False)
        Me.tab_Details.PerformLayout()
        Me.tab_Ausführung.ResumeLayout(False)
        Me.tab_Ausführung.PerformLayout()
        Me.tab_Folgeauftrag.ResumeLayout(False)
        Me.tab_Folgeauftrag.PerformLayout()
        CType(Me.ni_PlanStundenFolgeauftrag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Termin.ResumeLayout(False)
        Me.tab_Termin.PerformLayout()
        Me.tab_Bemerkung.ResumeLayout(False)
        Me.tab_Bemerkung.PerformLayout()
        Me.tab_Online.ResumeLayout(False)
        Me.tab_Online.PerformLayout()
        CType(Me.Grid_Auftragshistorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Intervalle.ResumeLayout(False)
        Me.TabPage_Intervalle.PerformLayout()
        Me.TabControl_Intervalle.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.Grid_Intervalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Anlagenbuch.ResumeLayout(False)
        CType(Me.Grid_Anlagenbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Messdaten.ResumeLayout(False)
        CType(Me.Grid_Messdaten_Bestehende, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Geraetedaten.ResumeLayout(False)
        Me.TabPage_Geraetedaten.PerformLayout()
        CType(Me.Grid_Gerätedaten_Bestehende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Anlagedaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Messdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Gerätedaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
