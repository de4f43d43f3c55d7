Partial Class frmProjektdetails
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjektdetails))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_ProjBezeichnung = New System.Windows.Forms.TextBox()
        Me.tb_ProjNr = New System.Windows.Forms.TextBox()
        Me.pb_ProjektBild = New System.Windows.Forms.PictureBox()
        Me.TabControl_Projektdetails = New System.Windows.Forms.TabControl()
        Me.tab_Aktionen = New System.Windows.Forms.TabPage()
        Me.TabControl_Aktionen = New System.Windows.Forms.TabControl()
        Me.TabAktion_Erklärung = New System.Windows.Forms.TabPage()
        Me.Panel_Datenstand = New System.Windows.Forms.Panel()
        Me.lbl_Datenstand = New System.Windows.Forms.LinkLabel()
        Me.lbl_UebersichtErklärung = New System.Windows.Forms.Label()
        Me.Panel_Lieferungen = New System.Windows.Forms.Panel()
        Me.pb_Lieferungen = New System.Windows.Forms.PictureBox()
        Me.lbl_Lieferungen = New System.Windows.Forms.Label()
        Me.lbl_Lieferungen_Header2 = New System.Windows.Forms.Label()
        Me.lbl_LieferungenValue = New System.Windows.Forms.Label()
        Me.Panel_Aufmasse = New System.Windows.Forms.Panel()
        Me.pb_Aufmasse = New System.Windows.Forms.PictureBox()
        Me.lbl_Aufmasse = New System.Windows.Forms.Label()
        Me.lbl_Aufmasse_Header2 = New System.Windows.Forms.Label()
        Me.lbl_AufmasseValue = New System.Windows.Forms.Label()
        Me.Panel_Tagesberichte = New System.Windows.Forms.Panel()
        Me.pb_Tagesberichte = New System.Windows.Forms.PictureBox()
        Me.lbl_Tagesberichte = New System.Windows.Forms.Label()
        Me.lbl_Tagesberichte_Header2 = New System.Windows.Forms.Label()
        Me.lbl_TagesberichteValue = New System.Windows.Forms.Label()
        Me.Panel_MobService = New System.Windows.Forms.Panel()
        Me.pb_MobService = New System.Windows.Forms.PictureBox()
        Me.lbl_MobService = New System.Windows.Forms.Label()
        Me.lbl_MobService_Header2 = New System.Windows.Forms.Label()
        Me.lbl_MobServiceValue = New System.Windows.Forms.Label()
        Me.Panel_Bedarfsmeldungen = New System.Windows.Forms.Panel()
        Me.pb_Bedarfsmeldungen = New System.Windows.Forms.PictureBox()
        Me.lbl_Bedarfsmeldungen = New System.Windows.Forms.Label()
        Me.lbl_Bedarfsmeldungen_Header2 = New System.Windows.Forms.Label()
        Me.lbl_BedarfsmeldungenValue = New System.Windows.Forms.Label()
        Me.QRCode_Projektnummer = New C1.Win.C1BarCode.C1QRCode()
        Me.TabAktion_Montageaufträge = New System.Windows.Forms.TabPage()
        Me.but_LokalAufträgeÖffnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_AufträgeAnzeigefilter = New System.Windows.Forms.ComboBox()
        Me.but_Auftrag = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.ContMen_Auftrag = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Abgleich_NurSenden = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurSenden")
        Me.Auftrag_Neu = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Neu")
        Me.Auftrag_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Bearbeiten")
        Me.Auftrag_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Loeschen")
        Me.BM_Neu = New Janus.Windows.UI.CommandBars.UICommand("BM_Neu")
        Me.BM_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("BM_Kopieren")
        Me.BM_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("BM_Bearbeiten")
        Me.BM_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("BM_Loeschen")
        Me.BM_Ausblenden = New Janus.Windows.UI.CommandBars.UICommand("BM_Ausblenden")
        Me.Bericht_Abgleich_NurSenden = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Abgleich_NurSenden")
        Me.Bericht_Neu = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Neu")
        Me.Bericht_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Kopieren")
        Me.Bericht_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Bearbeiten")
        Me.Bericht_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Loeschen")
        Me.Aufmass_Abgleich_NurSenden = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Abgleich_NurSenden")
        Me.Aufmass_Neu = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Neu")
        Me.Aufmass_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Kopieren")
        Me.Aufmass_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Bearbeiten")
        Me.Aufmass_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Loeschen")
        Me.OnlineProjekt = New Janus.Windows.UI.CommandBars.UICommand("OnlineProjekt")
        Me.OnlineAdrLiefer = New Janus.Windows.UI.CommandBars.UICommand("OnlineAdrLiefer")
        Me.UiCommand1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineAdrRech")
        Me.OnlineArchiv = New Janus.Windows.UI.CommandBars.UICommand("OnlineArchiv")
        Me.OnlineBestellungen = New Janus.Windows.UI.CommandBars.UICommand("OnlineBestellungen")
        Me.OnlineGeräte = New Janus.Windows.UI.CommandBars.UICommand("OnlineGeräte")
        Me.OnlineAktivitäten = New Janus.Windows.UI.CommandBars.UICommand("OnlineAktivitäten")
        Me.ContMen_Abgleich = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Abgleich_NurSenden1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurSenden")
        Me.ContMen_BM_Bedarfsmeldung = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.BM_Neu1 = New Janus.Windows.UI.CommandBars.UICommand("BM_Neu")
        Me.BM_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("BM_Kopieren")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.BM_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("BM_Bearbeiten")
        Me.Separator2 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.BM_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("BM_Loeschen")
        Me.Separator9 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.BM_Ausblenden1 = New Janus.Windows.UI.CommandBars.UICommand("BM_Ausblenden")
        Me.ContMen_Bericht_Abgleich = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Bericht_Abgleich_NurSenden1 = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Abgleich_NurSenden")
        Me.ContMen_Bericht = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Bericht_Neu1 = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Neu")
        Me.Bericht_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Kopieren")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Bericht_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Bearbeiten")
        Me.Separator4 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Bericht_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bericht_Loeschen")
        Me.ContMen_Aufmass_Abg = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Aufmass_Abgleich_NurSenden1 = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Abgleich_NurSenden")
        Me.ContMen_Aufmass = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Aufmass_Neu1 = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Neu")
        Me.Aufmass_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Kopieren")
        Me.Separator7 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Aufmass_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Bearbeiten")
        Me.Separator8 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Aufmass_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Aufmass_Loeschen")
        Me.ContMen_Online = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.OnlineProjekt1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineProjekt")
        Me.Separator10 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.OnlineAdrLiefer1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineAdrLiefer")
        Me.OnlineAdrRech1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineAdrRech")
        Me.Separator11 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.OnlineArchiv1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineArchiv")
        Me.OnlineAktivitäten1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineAktivitäten")
        Me.Separator12 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.OnlineBestellungen1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineBestellungen")
        Me.Separator13 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.OnlineGeräte1 = New Janus.Windows.UI.CommandBars.UICommand("OnlineGeräte")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Auftrag_Neu1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Neu")
        Me.Separator5 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Auftrag_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Bearbeiten")
        Me.Separator6 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Auftrag_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Loeschen")
        Me.but_Datenabgleich = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_LokalAufträge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabAktion_Tagesberichte = New System.Windows.Forms.TabPage()
        Me.but_LokalBerichteÖffnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_BerichteAnzeigefilter = New System.Windows.Forms.ComboBox()
        Me.but_Bericht = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_BerichtDatenabgleich = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_LokalBerichte = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabAktion_Bedarfsmeldung = New System.Windows.Forms.TabPage()
        Me.but_LokalBMÖffnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_BMDatenabgleich = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_BMBedarfsmeldung = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_BMAnzeigefilter = New System.Windows.Forms.ComboBox()
        Me.Grid_LokalBM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabAktion_Lieferbuchung = New System.Windows.Forms.TabPage()
        Me.TabControl_Lieferungen = New System.Windows.Forms.TabControl()
        Me.tab_Lieferungen_Verbuchen = New System.Windows.Forms.TabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tab_Lieferungen_Uebersicht = New System.Windows.Forms.TabPage()
        Me.TabAktion_Aufmasse = New System.Windows.Forms.TabPage()
        Me.but_LokalAufmasseÖffnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AufmassHistoryReset = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_AufmassAnzeigefilter = New System.Windows.Forms.ComboBox()
        Me.but_Aufmass = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AufmassDatenabgleich = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_LokalAufmasse = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tab_Adresse = New System.Windows.Forms.TabPage()
        Me.Grid_AdressenZusatz = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.llbl_Architekt = New System.Windows.Forms.LinkLabel()
        Me.llbl_Bauherr = New System.Windows.Forms.LinkLabel()
        Me.llbl_RechAdr = New System.Windows.Forms.LinkLabel()
        Me.llbl_ProjAdr = New System.Windows.Forms.LinkLabel()
        Me.Panel_Adressframe = New System.Windows.Forms.Panel()
        Me.tab_Bemerkungen = New System.Windows.Forms.TabPage()
        Me.RTF_Bemerkungen = New System.Windows.Forms.RichTextBox()
        Me.tab_LV = New System.Windows.Forms.TabPage()
        Me.Ctrl_Leistungsverzeichnis1 = New ALVEDOR.MOB.bribeLix.ctrl_Leistungsverzeichnis()
        Me.tab_Nachträge = New System.Windows.Forms.TabPage()
        Me.lbl_NachtragErklärungen = New System.Windows.Forms.Label()
        Me.Grid_Nachträge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tab_Baustellenlager = New System.Windows.Forms.TabPage()
        Me.Ctrl_Baustellenlager1 = New ALVEDOR.MOB.bribeLix.ctrl_Baustellenlager()
        Me.tab_Pinnwand = New System.Windows.Forms.TabPage()
        Me.Ctrl_Pinnwand1 = New ALVEDOR.MOB.bribeLix.ctrl_Pinnwand()
        Me.tab_Projektstand = New System.Windows.Forms.TabPage()
        Me.TabControl_Projektstand = New System.Windows.Forms.TabControl()
        Me.TabProjektstand_Übersicht = New System.Windows.Forms.TabPage()
        Me.CtrlProjektBegleitkalkulationZeit1 = New ALVEDOR.MOB.bribeLix.ctrlProjektBegleitkalkulationZeit()
        Me.TabProjektstand_Aufmasse = New System.Windows.Forms.TabPage()
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1 = New ALVEDOR.MOB.bribeLix.ctrlProjektBegleitkalkulationAufmassÜbersicht()
        Me.tab_Projektmappe = New System.Windows.Forms.TabPage()
        Me.tab_Projekt = New System.Windows.Forms.TabPage()
        Me.but_ProjektOnline = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ProjektAktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_ProjektInfos123 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tb_SyncKopfdaten = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb_SyncAustauschDB = New System.Windows.Forms.TextBox()
        Me.tb_SyncZeitmeldungen = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tb_SyncArchiv = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_Zeitraum = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb_Auftraggeber = New System.Windows.Forms.TextBox()
        Me.tb_SachBearb = New System.Windows.Forms.TextBox()
        Me.tb_ProjAdr = New System.Windows.Forms.TextBox()
        Me.ImageListAuftragsdetails = New System.Windows.Forms.ImageList(Me.components)
        Me.bgw_frmUebersicht_AktAnzeige = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip_ProjektBezeichnung = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pb_ProjektBild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Projektdetails.SuspendLayout()
        Me.tab_Aktionen.SuspendLayout()
        Me.TabControl_Aktionen.SuspendLayout()
        Me.TabAktion_Erklärung.SuspendLayout()
        Me.Panel_Datenstand.SuspendLayout()
        Me.Panel_Lieferungen.SuspendLayout()
        CType(Me.pb_Lieferungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Aufmasse.SuspendLayout()
        CType(Me.pb_Aufmasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Tagesberichte.SuspendLayout()
        CType(Me.pb_Tagesberichte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_MobService.SuspendLayout()
        CType(Me.pb_MobService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Bedarfsmeldungen.SuspendLayout()
        CType(Me.pb_Bedarfsmeldungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAktion_Montageaufträge.SuspendLayout()
        CType(Me.ContMen_Auftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Abgleich, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_BM_Bedarfsmeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Bericht_Abgleich, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Bericht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Aufmass_Abg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Aufmass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Online, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAktion_Tagesberichte.SuspendLayout()
        CType(Me.Grid_LokalBerichte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAktion_Bedarfsmeldung.SuspendLayout()
        CType(Me.Grid_LokalBM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabAktion_Lieferbuchung.SuspendLayout()
        Me.TabControl_Lieferungen.SuspendLayout()
        Me.tab_Lieferungen_Verbuchen.SuspendLayout()
        Me.TabAktion_Aufmasse.SuspendLayout()
        CType(Me.Grid_LokalAufmasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Adresse.SuspendLayout()
        CType(Me.Grid_AdressenZusatz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Bemerkungen.SuspendLayout()
        Me.tab_LV.SuspendLayout()
        Me.tab_Nachträge.SuspendLayout()
        CType(Me.Grid_Nachträge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Baustellenlager.SuspendLayout()
        Me.tab_Pinnwand.SuspendLayout()
        Me.tab_Projektstand.SuspendLayout()
        Me.TabControl_Projektstand.SuspendLayout()
        Me.TabProjektstand_Übersicht.SuspendLayout()
        Me.TabProjektstand_Aufmasse.SuspendLayout()
        Me.tab_Projekt.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 1
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_ProjBezeichnung
        '
        Me.tb_ProjBezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ProjBezeichnung.BackColor = System.Drawing.Color.White
        Me.tb_ProjBezeichnung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ProjBezeichnung.Location = New System.Drawing.Point(8, 3)
        Me.tb_ProjBezeichnung.MaxLength = 255
        Me.tb_ProjBezeichnung.Multiline = True
        Me.tb_ProjBezeichnung.Name = "tb_ProjBezeichnung"
        Me.tb_ProjBezeichnung.ReadOnly = True
        Me.tb_ProjBezeichnung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_ProjBezeichnung.Size = New System.Drawing.Size(940, 61)
        Me.tb_ProjBezeichnung.TabIndex = 11
        '
        'tb_ProjNr
        '
        Me.tb_ProjNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ProjNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ProjNr.Location = New System.Drawing.Point(158, 6)
        Me.tb_ProjNr.Name = "tb_ProjNr"
        Me.tb_ProjNr.ReadOnly = True
        Me.tb_ProjNr.Size = New System.Drawing.Size(153, 22)
        Me.tb_ProjNr.TabIndex = 9
        Me.tb_ProjNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pb_ProjektBild
        '
        Me.pb_ProjektBild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_ProjektBild.Image = My.Resources.Resources.no_pic
        Me.pb_ProjektBild.Location = New System.Drawing.Point(741, 216)
        Me.pb_ProjektBild.Name = "pb_ProjektBild"
        Me.pb_ProjektBild.Size = New System.Drawing.Size(208, 179)
        Me.pb_ProjektBild.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_ProjektBild.TabIndex = 12
        Me.pb_ProjektBild.TabStop = False
        '
        'TabControl_Projektdetails
        '
        Me.TabControl_Projektdetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Aktionen)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Adresse)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Bemerkungen)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_LV)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Nachträge)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Baustellenlager)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Pinnwand)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Projektstand)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Projektmappe)
        Me.TabControl_Projektdetails.Controls.Add(Me.tab_Projekt)
        Me.TabControl_Projektdetails.ItemSize = New System.Drawing.Size(101, 25)
        Me.TabControl_Projektdetails.Location = New System.Drawing.Point(2, 37)
        Me.TabControl_Projektdetails.Multiline = True
        Me.TabControl_Projektdetails.Name = "TabControl_Projektdetails"
        Me.TabControl_Projektdetails.SelectedIndex = 0
        Me.TabControl_Projektdetails.Size = New System.Drawing.Size(969, 489)
        Me.TabControl_Projektdetails.TabIndex = 13
        '
        'tab_Aktionen
        '
        Me.tab_Aktionen.Controls.Add(Me.TabControl_Aktionen)
        Me.tab_Aktionen.Location = New System.Drawing.Point(4, 54)
        Me.tab_Aktionen.Name = "tab_Aktionen"
        Me.tab_Aktionen.Size = New System.Drawing.Size(961, 431)
        Me.tab_Aktionen.TabIndex = 11
        Me.tab_Aktionen.Text = "Aktionen"
        Me.tab_Aktionen.UseVisualStyleBackColor = True
        '
        'TabControl_Aktionen
        '
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Erklärung)
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Montageaufträge)
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Tagesberichte)
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Bedarfsmeldung)
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Lieferbuchung)
        Me.TabControl_Aktionen.Controls.Add(Me.TabAktion_Aufmasse)
        Me.TabControl_Aktionen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Aktionen.ItemSize = New System.Drawing.Size(77, 25)
        Me.TabControl_Aktionen.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Aktionen.Name = "TabControl_Aktionen"
        Me.TabControl_Aktionen.SelectedIndex = 0
        Me.TabControl_Aktionen.Size = New System.Drawing.Size(961, 431)
        Me.TabControl_Aktionen.TabIndex = 0
        '
        'TabAktion_Erklärung
        '
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_Datenstand)
        Me.TabAktion_Erklärung.Controls.Add(Me.lbl_UebersichtErklärung)
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_Lieferungen)
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_Aufmasse)
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_Tagesberichte)
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_MobService)
        Me.TabAktion_Erklärung.Controls.Add(Me.Panel_Bedarfsmeldungen)
        Me.TabAktion_Erklärung.Controls.Add(Me.pb_ProjektBild)
        Me.TabAktion_Erklärung.Controls.Add(Me.tb_ProjBezeichnung)
        Me.TabAktion_Erklärung.Controls.Add(Me.QRCode_Projektnummer)
        Me.TabAktion_Erklärung.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Erklärung.Name = "TabAktion_Erklärung"
        Me.TabAktion_Erklärung.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Erklärung.TabIndex = 2
        Me.TabAktion_Erklärung.Text = "Übersicht"
        Me.TabAktion_Erklärung.UseVisualStyleBackColor = True
        '
        'Panel_Datenstand
        '
        Me.Panel_Datenstand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Datenstand.BackColor = System.Drawing.Color.Yellow
        Me.Panel_Datenstand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Datenstand.Controls.Add(Me.lbl_Datenstand)
        Me.Panel_Datenstand.Location = New System.Drawing.Point(8, 70)
        Me.Panel_Datenstand.Name = "Panel_Datenstand"
        Me.Panel_Datenstand.Size = New System.Drawing.Size(940, 25)
        Me.Panel_Datenstand.TabIndex = 44
        '
        'lbl_Datenstand
        '
        Me.lbl_Datenstand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Datenstand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Datenstand.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Datenstand.Name = "lbl_Datenstand"
        Me.lbl_Datenstand.Size = New System.Drawing.Size(938, 23)
        Me.lbl_Datenstand.TabIndex = 0
        Me.lbl_Datenstand.TabStop = True
        Me.lbl_Datenstand.Text = "Datenstand veraltet - bitte Projekt aktualsieren."
        Me.lbl_Datenstand.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_UebersichtErklärung
        '
        Me.lbl_UebersichtErklärung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_UebersichtErklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_UebersichtErklärung.Location = New System.Drawing.Point(560, 201)
        Me.lbl_UebersichtErklärung.Name = "lbl_UebersichtErklärung"
        Me.lbl_UebersichtErklärung.Size = New System.Drawing.Size(175, 194)
        Me.lbl_UebersichtErklärung.TabIndex = 43
        Me.lbl_UebersichtErklärung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_Lieferungen
        '
        Me.Panel_Lieferungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Lieferungen.BackColor = System.Drawing.Color.DarkCyan
        Me.Panel_Lieferungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Lieferungen.Controls.Add(Me.pb_Lieferungen)
        Me.Panel_Lieferungen.Controls.Add(Me.lbl_Lieferungen)
        Me.Panel_Lieferungen.Controls.Add(Me.lbl_Lieferungen_Header2)
        Me.Panel_Lieferungen.Controls.Add(Me.lbl_LieferungenValue)
        Me.Panel_Lieferungen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Lieferungen.Location = New System.Drawing.Point(284, 301)
        Me.Panel_Lieferungen.Name = "Panel_Lieferungen"
        Me.Panel_Lieferungen.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Lieferungen.TabIndex = 42
        '
        'pb_Lieferungen
        '
        Me.pb_Lieferungen.Image = My.Resources.Resources.shoppingcart_full
        Me.pb_Lieferungen.Location = New System.Drawing.Point(4, 25)
        Me.pb_Lieferungen.Name = "pb_Lieferungen"
        Me.pb_Lieferungen.Size = New System.Drawing.Size(57, 56)
        Me.pb_Lieferungen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Lieferungen.TabIndex = 0
        Me.pb_Lieferungen.TabStop = False
        '
        'lbl_Lieferungen
        '
        Me.lbl_Lieferungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Lieferungen.ForeColor = System.Drawing.Color.White
        Me.lbl_Lieferungen.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Lieferungen.Name = "lbl_Lieferungen"
        Me.lbl_Lieferungen.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Lieferungen.TabIndex = 1
        Me.lbl_Lieferungen.Text = "Lieferungen:"
        '
        'lbl_Lieferungen_Header2
        '
        Me.lbl_Lieferungen_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Lieferungen_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_Lieferungen_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_Lieferungen_Header2.Name = "lbl_Lieferungen_Header2"
        Me.lbl_Lieferungen_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Lieferungen_Header2.TabIndex = 2
        Me.lbl_Lieferungen_Header2.Text = "( nur online )"
        Me.lbl_Lieferungen_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_LieferungenValue
        '
        Me.lbl_LieferungenValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_LieferungenValue.ForeColor = System.Drawing.Color.White
        Me.lbl_LieferungenValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_LieferungenValue.Name = "lbl_LieferungenValue"
        Me.lbl_LieferungenValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_LieferungenValue.TabIndex = 3
        Me.lbl_LieferungenValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Aufmasse
        '
        Me.Panel_Aufmasse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Aufmasse.BackColor = System.Drawing.Color.DimGray
        Me.Panel_Aufmasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Aufmasse.Controls.Add(Me.pb_Aufmasse)
        Me.Panel_Aufmasse.Controls.Add(Me.lbl_Aufmasse)
        Me.Panel_Aufmasse.Controls.Add(Me.lbl_Aufmasse_Header2)
        Me.Panel_Aufmasse.Controls.Add(Me.lbl_AufmasseValue)
        Me.Panel_Aufmasse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Aufmasse.Location = New System.Drawing.Point(284, 201)
        Me.Panel_Aufmasse.Name = "Panel_Aufmasse"
        Me.Panel_Aufmasse.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Aufmasse.TabIndex = 41
        '
        'pb_Aufmasse
        '
        Me.pb_Aufmasse.Image = My.Resources.Resources.document_edit
        Me.pb_Aufmasse.Location = New System.Drawing.Point(4, 25)
        Me.pb_Aufmasse.Name = "pb_Aufmasse"
        Me.pb_Aufmasse.Size = New System.Drawing.Size(57, 56)
        Me.pb_Aufmasse.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Aufmasse.TabIndex = 0
        Me.pb_Aufmasse.TabStop = False
        '
        'lbl_Aufmasse
        '
        Me.lbl_Aufmasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aufmasse.ForeColor = System.Drawing.Color.White
        Me.lbl_Aufmasse.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Aufmasse.Name = "lbl_Aufmasse"
        Me.lbl_Aufmasse.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Aufmasse.TabIndex = 1
        Me.lbl_Aufmasse.Text = "Aufmasse:"
        '
        'lbl_Aufmasse_Header2
        '
        Me.lbl_Aufmasse_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aufmasse_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_Aufmasse_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_Aufmasse_Header2.Name = "lbl_Aufmasse_Header2"
        Me.lbl_Aufmasse_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Aufmasse_Header2.TabIndex = 2
        Me.lbl_Aufmasse_Header2.Text = "( in Bearbeitung / letzte Nr. )"
        Me.lbl_Aufmasse_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_AufmasseValue
        '
        Me.lbl_AufmasseValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AufmasseValue.ForeColor = System.Drawing.Color.White
        Me.lbl_AufmasseValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_AufmasseValue.Name = "lbl_AufmasseValue"
        Me.lbl_AufmasseValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_AufmasseValue.TabIndex = 3
        Me.lbl_AufmasseValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Tagesberichte
        '
        Me.Panel_Tagesberichte.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Tagesberichte.BackColor = System.Drawing.Color.OliveDrab
        Me.Panel_Tagesberichte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Tagesberichte.Controls.Add(Me.pb_Tagesberichte)
        Me.Panel_Tagesberichte.Controls.Add(Me.lbl_Tagesberichte)
        Me.Panel_Tagesberichte.Controls.Add(Me.lbl_Tagesberichte_Header2)
        Me.Panel_Tagesberichte.Controls.Add(Me.lbl_TagesberichteValue)
        Me.Panel_Tagesberichte.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Tagesberichte.Location = New System.Drawing.Point(8, 201)
        Me.Panel_Tagesberichte.Name = "Panel_Tagesberichte"
        Me.Panel_Tagesberichte.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Tagesberichte.TabIndex = 40
        '
        'pb_Tagesberichte
        '
        Me.pb_Tagesberichte.Image = My.Resources.Resources.calendar
        Me.pb_Tagesberichte.Location = New System.Drawing.Point(4, 25)
        Me.pb_Tagesberichte.Name = "pb_Tagesberichte"
        Me.pb_Tagesberichte.Size = New System.Drawing.Size(57, 56)
        Me.pb_Tagesberichte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Tagesberichte.TabIndex = 0
        Me.pb_Tagesberichte.TabStop = False
        '
        'lbl_Tagesberichte
        '
        Me.lbl_Tagesberichte.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Tagesberichte.ForeColor = System.Drawing.Color.White
        Me.lbl_Tagesberichte.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Tagesberichte.Name = "lbl_Tagesberichte"
        Me.lbl_Tagesberichte.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Tagesberichte.TabIndex = 1
        Me.lbl_Tagesberichte.Text = "Tagesberichte:"
        '
        'lbl_Tagesberichte_Header2
        '
        Me.lbl_Tagesberichte_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Tagesberichte_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_Tagesberichte_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_Tagesberichte_Header2.Name = "lbl_Tagesberichte_Header2"
        Me.lbl_Tagesberichte_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Tagesberichte_Header2.TabIndex = 2
        Me.lbl_Tagesberichte_Header2.Text = "( in Bearbeitung / heute )"
        Me.lbl_Tagesberichte_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_TagesberichteValue
        '
        Me.lbl_TagesberichteValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TagesberichteValue.ForeColor = System.Drawing.Color.White
        Me.lbl_TagesberichteValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_TagesberichteValue.Name = "lbl_TagesberichteValue"
        Me.lbl_TagesberichteValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_TagesberichteValue.TabIndex = 3
        Me.lbl_TagesberichteValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_MobService
        '
        Me.Panel_MobService.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_MobService.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel_MobService.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_MobService.Controls.Add(Me.pb_MobService)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobService)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobService_Header2)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobServiceValue)
        Me.Panel_MobService.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_MobService.Location = New System.Drawing.Point(8, 101)
        Me.Panel_MobService.Name = "Panel_MobService"
        Me.Panel_MobService.Size = New System.Drawing.Size(270, 94)
        Me.Panel_MobService.TabIndex = 39
        '
        'pb_MobService
        '
        Me.pb_MobService.Image = My.Resources.Resources.documents
        Me.pb_MobService.Location = New System.Drawing.Point(4, 25)
        Me.pb_MobService.Name = "pb_MobService"
        Me.pb_MobService.Size = New System.Drawing.Size(57, 56)
        Me.pb_MobService.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_MobService.TabIndex = 0
        Me.pb_MobService.TabStop = False
        '
        'lbl_MobService
        '
        Me.lbl_MobService.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobService.ForeColor = System.Drawing.Color.White
        Me.lbl_MobService.Location = New System.Drawing.Point(67, 4)
        Me.lbl_MobService.Name = "lbl_MobService"
        Me.lbl_MobService.Size = New System.Drawing.Size(198, 21)
        Me.lbl_MobService.TabIndex = 1
        Me.lbl_MobService.Text = "Montageaufträge:"
        '
        'lbl_MobService_Header2
        '
        Me.lbl_MobService_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobService_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_MobService_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_MobService_Header2.Name = "lbl_MobService_Header2"
        Me.lbl_MobService_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_MobService_Header2.TabIndex = 2
        Me.lbl_MobService_Header2.Text = "( gesamt / offen bis heute )"
        Me.lbl_MobService_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_MobServiceValue
        '
        Me.lbl_MobServiceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobServiceValue.ForeColor = System.Drawing.Color.White
        Me.lbl_MobServiceValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_MobServiceValue.Name = "lbl_MobServiceValue"
        Me.lbl_MobServiceValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_MobServiceValue.TabIndex = 3
        Me.lbl_MobServiceValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Bedarfsmeldungen
        '
        Me.Panel_Bedarfsmeldungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Bedarfsmeldungen.BackColor = System.Drawing.Color.Chocolate
        Me.Panel_Bedarfsmeldungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.pb_Bedarfsmeldungen)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_Bedarfsmeldungen)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_Bedarfsmeldungen_Header2)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_BedarfsmeldungenValue)
        Me.Panel_Bedarfsmeldungen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Bedarfsmeldungen.Location = New System.Drawing.Point(8, 301)
        Me.Panel_Bedarfsmeldungen.Name = "Panel_Bedarfsmeldungen"
        Me.Panel_Bedarfsmeldungen.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Bedarfsmeldungen.TabIndex = 38
        '
        'pb_Bedarfsmeldungen
        '
        Me.pb_Bedarfsmeldungen.Image = My.Resources.Resources.box
        Me.pb_Bedarfsmeldungen.Location = New System.Drawing.Point(4, 25)
        Me.pb_Bedarfsmeldungen.Name = "pb_Bedarfsmeldungen"
        Me.pb_Bedarfsmeldungen.Size = New System.Drawing.Size(57, 56)
        Me.pb_Bedarfsmeldungen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Bedarfsmeldungen.TabIndex = 0
        Me.pb_Bedarfsmeldungen.TabStop = False
        '
        'lbl_Bedarfsmeldungen
        '
        Me.lbl_Bedarfsmeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bedarfsmeldungen.ForeColor = System.Drawing.Color.White
        Me.lbl_Bedarfsmeldungen.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Bedarfsmeldungen.Name = "lbl_Bedarfsmeldungen"
        Me.lbl_Bedarfsmeldungen.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Bedarfsmeldungen.TabIndex = 1
        Me.lbl_Bedarfsmeldungen.Text = "Bedarfsmeldungen:"
        '
        'lbl_Bedarfsmeldungen_Header2
        '
        Me.lbl_Bedarfsmeldungen_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bedarfsmeldungen_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_Bedarfsmeldungen_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_Bedarfsmeldungen_Header2.Name = "lbl_Bedarfsmeldungen_Header2"
        Me.lbl_Bedarfsmeldungen_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Bedarfsmeldungen_Header2.TabIndex = 2
        Me.lbl_Bedarfsmeldungen_Header2.Text = "( erfasst / mit Lieferung )"
        Me.lbl_Bedarfsmeldungen_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_BedarfsmeldungenValue
        '
        Me.lbl_BedarfsmeldungenValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BedarfsmeldungenValue.ForeColor = System.Drawing.Color.White
        Me.lbl_BedarfsmeldungenValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_BedarfsmeldungenValue.Name = "lbl_BedarfsmeldungenValue"
        Me.lbl_BedarfsmeldungenValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_BedarfsmeldungenValue.TabIndex = 3
        Me.lbl_BedarfsmeldungenValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'QRCode_Projektnummer
        '
        Me.QRCode_Projektnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QRCode_Projektnummer.BackColor = System.Drawing.Color.Transparent
        Me.QRCode_Projektnummer.Location = New System.Drawing.Point(784, 101)
        Me.QRCode_Projektnummer.Name = "QRCode_Projektnummer"
        Me.QRCode_Projektnummer.Size = New System.Drawing.Size(164, 109)
        Me.QRCode_Projektnummer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.QRCode_Projektnummer.SymbolSize = 2
        Me.QRCode_Projektnummer.TabIndex = 27
        Me.QRCode_Projektnummer.Text = "C1QRCode1"
        '
        'TabAktion_Montageaufträge
        '
        Me.TabAktion_Montageaufträge.Controls.Add(Me.but_LokalAufträgeÖffnen)
        Me.TabAktion_Montageaufträge.Controls.Add(Me.cb_AufträgeAnzeigefilter)
        Me.TabAktion_Montageaufträge.Controls.Add(Me.but_Auftrag)
        Me.TabAktion_Montageaufträge.Controls.Add(Me.but_Datenabgleich)
        Me.TabAktion_Montageaufträge.Controls.Add(Me.Grid_LokalAufträge)
        Me.TabAktion_Montageaufträge.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Montageaufträge.Name = "TabAktion_Montageaufträge"
        Me.TabAktion_Montageaufträge.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAktion_Montageaufträge.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Montageaufträge.TabIndex = 1
        Me.TabAktion_Montageaufträge.Text = "Montageaufträge"
        Me.TabAktion_Montageaufträge.UseVisualStyleBackColor = True
        '
        'but_LokalAufträgeÖffnen
        '
        Me.but_LokalAufträgeÖffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_LokalAufträgeÖffnen.Enabled = False
        Me.but_LokalAufträgeÖffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokalAufträgeÖffnen.Image = My.Resources.Resources.element_into
        Me.but_LokalAufträgeÖffnen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokalAufträgeÖffnen.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_LokalAufträgeÖffnen.Location = New System.Drawing.Point(900, 347)
        Me.but_LokalAufträgeÖffnen.Name = "but_LokalAufträgeÖffnen"
        Me.but_LokalAufträgeÖffnen.Size = New System.Drawing.Size(50, 50)
        Me.but_LokalAufträgeÖffnen.TabIndex = 54
        Me.but_LokalAufträgeÖffnen.TextVerticalAlignment = Janus.Windows.EditControls.TextAlignment.Far
        Me.but_LokalAufträgeÖffnen.ToolTipText = "Öffnet den markierten Montageauftrag"
        Me.but_LokalAufträgeÖffnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_AufträgeAnzeigefilter
        '
        Me.cb_AufträgeAnzeigefilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AufträgeAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AufträgeAnzeigefilter.FormattingEnabled = True
        Me.cb_AufträgeAnzeigefilter.Items.AddRange(New Object() {"Noch nicht übertragene Aufträge", "Bereits übertragene Aufträge"})
        Me.cb_AufträgeAnzeigefilter.Location = New System.Drawing.Point(318, 4)
        Me.cb_AufträgeAnzeigefilter.MaxLength = 20
        Me.cb_AufträgeAnzeigefilter.Name = "cb_AufträgeAnzeigefilter"
        Me.cb_AufträgeAnzeigefilter.Size = New System.Drawing.Size(280, 28)
        Me.cb_AufträgeAnzeigefilter.TabIndex = 53
        '
        'but_Auftrag
        '
        Me.but_Auftrag.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_Auftrag.DropDownContextMenu = Me.ContMen_Auftrag
        Me.but_Auftrag.Image = My.Resources.Resources.document
        Me.but_Auftrag.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Auftrag.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Auftrag.Location = New System.Drawing.Point(162, 4)
        Me.but_Auftrag.Name = "but_Auftrag"
        Me.but_Auftrag.Size = New System.Drawing.Size(150, 29)
        Me.but_Auftrag.TabIndex = 6
        Me.but_Auftrag.Text = "Auftrag"
        Me.but_Auftrag.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'ContMen_Auftrag
        '
        Me.ContMen_Auftrag.CommandManager = Me.UiCommandManager1
        Me.ContMen_Auftrag.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Auftrag_Neu1, Me.Separator5, Me.Auftrag_Bearbeiten1, Me.Separator6, Me.Auftrag_Loeschen1})
        Me.ContMen_Auftrag.Key = "ContMen_Auftrag"
        Me.ContMen_Auftrag.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Auftrag.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Auftrag.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Abgleich_NurSenden, Me.Auftrag_Neu, Me.Auftrag_Bearbeiten, Me.Auftrag_Loeschen, Me.BM_Neu, Me.BM_Kopieren, Me.BM_Bearbeiten, Me.BM_Loeschen, Me.BM_Ausblenden, Me.Bericht_Abgleich_NurSenden, Me.Bericht_Neu, Me.Bericht_Kopieren, Me.Bericht_Bearbeiten, Me.Bericht_Loeschen, Me.Aufmass_Abgleich_NurSenden, Me.Aufmass_Neu, Me.Aufmass_Kopieren, Me.Aufmass_Bearbeiten, Me.Aufmass_Loeschen, Me.OnlineProjekt, Me.OnlineAdrLiefer, Me.UiCommand1, Me.OnlineArchiv, Me.OnlineBestellungen, Me.OnlineGeräte, Me.OnlineAktivitäten})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.ContMen_Abgleich, Me.ContMen_BM_Bedarfsmeldung, Me.ContMen_Bericht_Abgleich, Me.ContMen_Bericht, Me.ContMen_Aufmass_Abg, Me.ContMen_Aufmass, Me.ContMen_Online, Me.ContMen_Auftrag})
        CType(Me.UiCommandManager1.EditContextMenu, Janus.Windows.UI.CommandBars.UIContextMenu).Key = ""
        Me.UiCommandManager1.Id = New System.Guid("edd858bc-e9bb-43da-818c-e25ffad83d01")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'Abgleich_NurSenden
        '
        Me.Abgleich_NurSenden.Image = CType(resources.GetObject("Abgleich_NurSenden.Image"), System.Drawing.Image)
        Me.Abgleich_NurSenden.Key = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden.Name = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden.Text = "Abgeschlossene Aufträge versenden"
        '
        'Auftrag_Neu
        '
        Me.Auftrag_Neu.Image = CType(resources.GetObject("Auftrag_Neu.Image"), System.Drawing.Image)
        Me.Auftrag_Neu.Key = "Auftrag_Neu"
        Me.Auftrag_Neu.Name = "Auftrag_Neu"
        Me.Auftrag_Neu.Text = "Neuen Auftrag erstellen"
        '
        'Auftrag_Bearbeiten
        '
        Me.Auftrag_Bearbeiten.Image = CType(resources.GetObject("Auftrag_Bearbeiten.Image"), System.Drawing.Image)
        Me.Auftrag_Bearbeiten.Key = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten.Name = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten.Text = "Markierten Auftrag öffnen"
        '
        'Auftrag_Loeschen
        '
        Me.Auftrag_Loeschen.Image = CType(resources.GetObject("Auftrag_Loeschen.Image"), System.Drawing.Image)
        Me.Auftrag_Loeschen.Key = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen.Name = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen.Text = "Markierten Auftrag löschen"
        '
        'BM_Neu
        '
        Me.BM_Neu.Image = CType(resources.GetObject("BM_Neu.Image"), System.Drawing.Image)
        Me.BM_Neu.Key = "BM_Neu"
        Me.BM_Neu.Name = "BM_Neu"
        Me.BM_Neu.Text = "Neue Bedarfsmeldung"
        '
        'BM_Kopieren
        '
        Me.BM_Kopieren.Image = CType(resources.GetObject("BM_Kopieren.Image"), System.Drawing.Image)
        Me.BM_Kopieren.Key = "BM_Kopieren"
        Me.BM_Kopieren.Name = "BM_Kopieren"
        Me.BM_Kopieren.Text = "Meldung kopieren (incl. Pos.)"
        '
        'BM_Bearbeiten
        '
        Me.BM_Bearbeiten.Image = CType(resources.GetObject("BM_Bearbeiten.Image"), System.Drawing.Image)
        Me.BM_Bearbeiten.Key = "BM_Bearbeiten"
        Me.BM_Bearbeiten.Name = "BM_Bearbeiten"
        Me.BM_Bearbeiten.Text = "Meldung bearbeiten"
        '
        'BM_Loeschen
        '
        Me.BM_Loeschen.Image = CType(resources.GetObject("BM_Loeschen.Image"), System.Drawing.Image)
        Me.BM_Loeschen.Key = "BM_Loeschen"
        Me.BM_Loeschen.Name = "BM_Loeschen"
        Me.BM_Loeschen.Text = "Meldung löschen"
        '
        'BM_Ausblenden
        '
        Me.BM_Ausblenden.Icon = CType(resources.GetObject("BM_Ausblenden.Icon"), System.Drawing.Icon)
        Me.BM_Ausblenden.Key = "BM_Ausblenden"
        Me.BM_Ausblenden.Name = "BM_Ausblenden"
        Me.BM_Ausblenden.Text = "Meldung ausblenden"
        '
        'Bericht_Abgleich_NurSenden
        '
        Me.Bericht_Abgleich_NurSenden.Icon = CType(resources.GetObject("Bericht_Abgleich_NurSenden.Icon"), System.Drawing.Icon)
        Me.Bericht_Abgleich_NurSenden.Key = "Bericht_Abgleich_NurSenden"
        Me.Bericht_Abgleich_NurSenden.Name = "Bericht_Abgleich_NurSenden"
        Me.Bericht_Abgleich_NurSenden.Text = "Abgeschlossene Berichte zurückübertragen"
        '
        'Bericht_Neu
        '
        Me.Bericht_Neu.Icon = CType(resources.GetObject("Bericht_Neu.Icon"), System.Drawing.Icon)
        Me.Bericht_Neu.Key = "Bericht_Neu"
        Me.Bericht_Neu.Name = "Bericht_Neu"
        Me.Bericht_Neu.Text = "Neuer Tagesbericht"
        '
        'Bericht_Kopieren
        '
        Me.Bericht_Kopieren.Icon = CType(resources.GetObject("Bericht_Kopieren.Icon"), System.Drawing.Icon)
        Me.Bericht_Kopieren.Key = "Bericht_Kopieren"
        Me.Bericht_Kopieren.Name = "Bericht_Kopieren"
        Me.Bericht_Kopieren.Text = "Markierten Tagesbericht kopieren"
        '
        'Bericht_Bearbeiten
        '
        Me.Bericht_Bearbeiten.Icon = CType(resources.GetObject("Bericht_Bearbeiten.Icon"), System.Drawing.Icon)
        Me.Bericht_Bearbeiten.Key = "Bericht_Bearbeiten"
        Me.Bericht_Bearbeiten.Name = "Bericht_Bearbeiten"
        Me.Bericht_Bearbeiten.Text = "Markierten Tagesbericht öffnen"
        '
        'Bericht_Loeschen
        '
        Me.Bericht_Loeschen.Icon = CType(resources.GetObject("Bericht_Loeschen.Icon"), System.Drawing.Icon)
        Me.Bericht_Loeschen.Key = "Bericht_Loeschen"
        Me.Bericht_Loeschen.Name = "Bericht_Loeschen"
        Me.Bericht_Loeschen.Text = "Markierten Tagesbericht löschen"
        '
        'Aufmass_Abgleich_NurSenden
        '
        Me.Aufmass_Abgleich_NurSenden.Icon = CType(resources.GetObject("Aufmass_Abgleich_NurSenden.Icon"), System.Drawing.Icon)
        Me.Aufmass_Abgleich_NurSenden.Key = "Aufmass_Abgleich_NurSenden"
        Me.Aufmass_Abgleich_NurSenden.Name = "Aufmass_Abgleich_NurSenden"
        Me.Aufmass_Abgleich_NurSenden.Text = "Abgeschlossene Aufmasse zurückübertragen"
        '
        'Aufmass_Neu
        '
        Me.Aufmass_Neu.Icon = CType(resources.GetObject("Aufmass_Neu.Icon"), System.Drawing.Icon)
        Me.Aufmass_Neu.Key = "Aufmass_Neu"
        Me.Aufmass_Neu.Name = "Aufmass_Neu"
        Me.Aufmass_Neu.Text = "Neues Aufmass erstellen"
        '
        'Aufmass_Kopieren
        '
        Me.Aufmass_Kopieren.Icon = CType(resources.GetObject("Aufmass_Kopieren.Icon"), System.Drawing.Icon)
        Me.Aufmass_Kopieren.Key = "Aufmass_Kopieren"
        Me.Aufmass_Kopieren.Name = "Aufmass_Kopieren"
        Me.Aufmass_Kopieren.Text = "Markiertes Aufmass kopieren"
        '
        'Aufmass_Bearbeiten
        '
        Me.Aufmass_Bearbeiten.Icon = CType(resources.GetObject("Aufmass_Bearbeiten.Icon"), System.Drawing.Icon)
        Me.Aufmass_Bearbeiten.Key = "Aufmass_Bearbeiten"
        Me.Aufmass_Bearbeiten.Name = "Aufmass_Bearbeiten"
        Me.Aufmass_Bearbeiten.Text = "Markiertes Aufmass bearbeiten"
        '
        'Aufmass_Loeschen
        '
        Me.Aufmass_Loeschen.Icon = CType(resources.GetObject("Aufmass_Loeschen.Icon"), System.Drawing.Icon)
        Me.Aufmass_Loeschen.Key = "Aufmass_Loeschen"
        Me.Aufmass_Loeschen.Name = "Aufmass_Loeschen"
        Me.Aufmass_Loeschen.Text = "Markiertes Aufmass löschen"
        '
        'OnlineProjekt
        '
        Me.OnlineProjekt.Icon = CType(resources.GetObject("OnlineProjekt.Icon"), System.Drawing.Icon)
        Me.OnlineProjekt.Key = "OnlineProjekt"
        Me.OnlineProjekt.Name = "OnlineProjekt"
        Me.OnlineProjekt.Text = "Zum Projekt"
        '
        'OnlineAdrLiefer
        '
        Me.OnlineAdrLiefer.Icon = CType(resources.GetObject("OnlineAdrLiefer.Icon"), System.Drawing.Icon)
        Me.OnlineAdrLiefer.Key = "OnlineAdrLiefer"
        Me.OnlineAdrLiefer.Name = "OnlineAdrLiefer"
        Me.OnlineAdrLiefer.Text = "Zur Projekt-Adresse"
        '
        'UiCommand1
        '
        Me.UiCommand1.Icon = CType(resources.GetObject("UiCommand1.Icon"), System.Drawing.Icon)
        Me.UiCommand1.Key = "OnlineAdrRech"
        Me.UiCommand1.Name = "UiCommand1"
        Me.UiCommand1.Text = "Zur Rechnungs-Adresse"
        '
        'OnlineArchiv
        '
        Me.OnlineArchiv.Icon = CType(resources.GetObject("OnlineArchiv.Icon"), System.Drawing.Icon)
        Me.OnlineArchiv.Key = "OnlineArchiv"
        Me.OnlineArchiv.Name = "OnlineArchiv"
        Me.OnlineArchiv.Text = "Zum Archiv"
        '
        'OnlineBestellungen
        '
        Me.OnlineBestellungen.Icon = CType(resources.GetObject("OnlineBestellungen.Icon"), System.Drawing.Icon)
        Me.OnlineBestellungen.Key = "OnlineBestellungen"
        Me.OnlineBestellungen.Name = "OnlineBestellungen"
        Me.OnlineBestellungen.Text = "Zu den Bestellungen"
        '
        'OnlineGeräte
        '
        Me.OnlineGeräte.Icon = CType(resources.GetObject("OnlineGeräte.Icon"), System.Drawing.Icon)
        Me.OnlineGeräte.Key = "OnlineGeräte"
        Me.OnlineGeräte.Name = "OnlineGeräte"
        Me.OnlineGeräte.Text = "Geräte- und Maschinen"
        '
        'OnlineAktivitäten
        '
        Me.OnlineAktivitäten.Icon = CType(resources.GetObject("OnlineAktivitäten.Icon"), System.Drawing.Icon)
        Me.OnlineAktivitäten.Key = "OnlineAktivitäten"
        Me.OnlineAktivitäten.Name = "OnlineAktivitäten"
        Me.OnlineAktivitäten.Text = "Zu den Aktivitäten"
        '
        'ContMen_Abgleich
        '
        Me.ContMen_Abgleich.CommandManager = Me.UiCommandManager1
        Me.ContMen_Abgleich.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Abgleich_NurSenden1})
        Me.ContMen_Abgleich.Key = "ContMen_Abgleich"
        Me.ContMen_Abgleich.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Abgleich.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Abgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Abgleich_NurSenden1
        '
        Me.Abgleich_NurSenden1.Key = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden1.Name = "Abgleich_NurSenden1"
        '
        'ContMen_BM_Bedarfsmeldung
        '
        Me.ContMen_BM_Bedarfsmeldung.CommandManager = Me.UiCommandManager1
        Me.ContMen_BM_Bedarfsmeldung.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.BM_Neu1, Me.BM_Kopieren1, Me.Separator1, Me.BM_Bearbeiten1, Me.Separator2, Me.BM_Loeschen1, Me.Separator9, Me.BM_Ausblenden1})
        Me.ContMen_BM_Bedarfsmeldung.Key = "ContMen_BM_Bedarfsmeldung"
        Me.ContMen_BM_Bedarfsmeldung.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_BM_Bedarfsmeldung.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_BM_Bedarfsmeldung.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'BM_Neu1
        '
        Me.BM_Neu1.Key = "BM_Neu"
        Me.BM_Neu1.Name = "BM_Neu1"
        '
        'BM_Kopieren1
        '
        Me.BM_Kopieren1.Key = "BM_Kopieren"
        Me.BM_Kopieren1.Name = "BM_Kopieren1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'BM_Bearbeiten1
        '
        Me.BM_Bearbeiten1.Key = "BM_Bearbeiten"
        Me.BM_Bearbeiten1.Name = "BM_Bearbeiten1"
        '
        'Separator2
        '
        Me.Separator2.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator2.Key = "Separator"
        Me.Separator2.Name = "Separator2"
        '
        'BM_Loeschen1
        '
        Me.BM_Loeschen1.Key = "BM_Loeschen"
        Me.BM_Loeschen1.Name = "BM_Loeschen1"
        '
        'Separator9
        '
        Me.Separator9.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator9.Key = "Separator"
        Me.Separator9.Name = "Separator9"
        '
        'BM_Ausblenden1
        '
        Me.BM_Ausblenden1.Key = "BM_Ausblenden"
        Me.BM_Ausblenden1.Name = "BM_Ausblenden1"
        '
        'ContMen_Bericht_Abgleich
        '
        Me.ContMen_Bericht_Abgleich.CommandManager = Me.UiCommandManager1
        Me.ContMen_Bericht_Abgleich.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bericht_Abgleich_NurSenden1})
        Me.ContMen_Bericht_Abgleich.Key = "ContMen_Bericht_Abgleich"
        Me.ContMen_Bericht_Abgleich.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Bericht_Abgleich.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Bericht_Abgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Bericht_Abgleich_NurSenden1
        '
        Me.Bericht_Abgleich_NurSenden1.Key = "Bericht_Abgleich_NurSenden"
        Me.Bericht_Abgleich_NurSenden1.Name = "Bericht_Abgleich_NurSenden1"
        '
        'ContMen_Bericht
        '
        Me.ContMen_Bericht.CommandManager = Me.UiCommandManager1
        Me.ContMen_Bericht.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bericht_Neu1, Me.Bericht_Kopieren1, Me.Separator3, Me.Bericht_Bearbeiten1, Me.Separator4, Me.Bericht_Loeschen1})
        Me.ContMen_Bericht.Key = "ContMen_Bericht"
        Me.ContMen_Bericht.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Bericht.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Bericht.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Bericht_Neu1
        '
        Me.Bericht_Neu1.Key = "Bericht_Neu"
        Me.Bericht_Neu1.Name = "Bericht_Neu1"
        '
        'Bericht_Kopieren1
        '
        Me.Bericht_Kopieren1.Key = "Bericht_Kopieren"
        Me.Bericht_Kopieren1.Name = "Bericht_Kopieren1"
        '
        'Separator3
        '
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        '
        'Bericht_Bearbeiten1
        '
        Me.Bericht_Bearbeiten1.Key = "Bericht_Bearbeiten"
        Me.Bericht_Bearbeiten1.Name = "Bericht_Bearbeiten1"
        '
        'Separator4
        '
        Me.Separator4.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator4.Key = "Separator"
        Me.Separator4.Name = "Separator4"
        '
        'Bericht_Loeschen1
        '
        Me.Bericht_Loeschen1.Key = "Bericht_Loeschen"
        Me.Bericht_Loeschen1.Name = "Bericht_Loeschen1"
        '
        'ContMen_Aufmass_Abg
        '
        Me.ContMen_Aufmass_Abg.CommandManager = Me.UiCommandManager1
        Me.ContMen_Aufmass_Abg.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Aufmass_Abgleich_NurSenden1})
        Me.ContMen_Aufmass_Abg.Key = "ContMen_Aufmass_Abg"
        Me.ContMen_Aufmass_Abg.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Aufmass_Abg.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Aufmass_Abg.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Aufmass_Abgleich_NurSenden1
        '
        Me.Aufmass_Abgleich_NurSenden1.Key = "Aufmass_Abgleich_NurSenden"
        Me.Aufmass_Abgleich_NurSenden1.Name = "Aufmass_Abgleich_NurSenden1"
        '
        'ContMen_Aufmass
        '
        Me.ContMen_Aufmass.CommandManager = Me.UiCommandManager1
        Me.ContMen_Aufmass.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Aufmass_Neu1, Me.Aufmass_Kopieren1, Me.Separator7, Me.Aufmass_Bearbeiten1, Me.Separator8, Me.Aufmass_Loeschen1})
        Me.ContMen_Aufmass.Key = "ContMen_Aufmass"
        Me.ContMen_Aufmass.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Aufmass.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Aufmass.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Aufmass_Neu1
        '
        Me.Aufmass_Neu1.Key = "Aufmass_Neu"
        Me.Aufmass_Neu1.Name = "Aufmass_Neu1"
        '
        'Aufmass_Kopieren1
        '
        Me.Aufmass_Kopieren1.Key = "Aufmass_Kopieren"
        Me.Aufmass_Kopieren1.Name = "Aufmass_Kopieren1"
        '
        'Separator7
        '
        Me.Separator7.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator7.Key = "Separator"
        Me.Separator7.Name = "Separator7"
        '
        'Aufmass_Bearbeiten1
        '
        Me.Aufmass_Bearbeiten1.Key = "Aufmass_Bearbeiten"
        Me.Aufmass_Bearbeiten1.Name = "Aufmass_Bearbeiten1"
        '
        'Separator8
        '
        Me.Separator8.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator8.Key = "Separator"
        Me.Separator8.Name = "Separator8"
        '
        'Aufmass_Loeschen1
        '
        Me.Aufmass_Loeschen1.Key = "Aufmass_Loeschen"
        Me.Aufmass_Loeschen1.Name = "Aufmass_Loeschen1"
        '
        'ContMen_Online
        '
        Me.ContMen_Online.CommandManager = Me.UiCommandManager1
        Me.ContMen_Online.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.OnlineProjekt1, Me.Separator10, Me.OnlineAdrLiefer1, Me.OnlineAdrRech1, Me.Separator11, Me.OnlineArchiv1, Me.OnlineAktivitäten1, Me.Separator12, Me.OnlineBestellungen1, Me.Separator13, Me.OnlineGeräte1})
        Me.ContMen_Online.Key = "ContMen_Online"
        Me.ContMen_Online.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Online.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Online.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'OnlineProjekt1
        '
        Me.OnlineProjekt1.Key = "OnlineProjekt"
        Me.OnlineProjekt1.Name = "OnlineProjekt1"
        '
        'Separator10
        '
        Me.Separator10.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator10.Key = "Separator"
        Me.Separator10.Name = "Separator10"
        '
        'OnlineAdrLiefer1
        '
        Me.OnlineAdrLiefer1.Key = "OnlineAdrLiefer"
        Me.OnlineAdrLiefer1.Name = "OnlineAdrLiefer1"
        '
        'OnlineAdrRech1
        '
        Me.OnlineAdrRech1.Key = "OnlineAdrRech"
        Me.OnlineAdrRech1.Name = "OnlineAdrRech1"
        '
        'Separator11
        '
        Me.Separator11.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator11.Key = "Separator"
        Me.Separator11.Name = "Separator11"
        '
        'OnlineArchiv1
        '
        Me.OnlineArchiv1.Key = "OnlineArchiv"
        Me.OnlineArchiv1.Name = "OnlineArchiv1"
        '
        'OnlineAktivitäten1
        '
        Me.OnlineAktivitäten1.Key = "OnlineAktivitäten"
        Me.OnlineAktivitäten1.Name = "OnlineAktivitäten1"
        '
        'Separator12
        '
        Me.Separator12.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator12.Key = "Separator"
        Me.Separator12.Name = "Separator12"
        '
        'OnlineBestellungen1
        '
        Me.OnlineBestellungen1.Key = "OnlineBestellungen"
        Me.OnlineBestellungen1.Name = "OnlineBestellungen1"
        '
        'Separator13
        '
        Me.Separator13.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator13.Key = "Separator"
        Me.Separator13.Name = "Separator13"
        '
        'OnlineGeräte1
        '
        Me.OnlineGeräte1.Key = "OnlineGeräte"
        Me.OnlineGeräte1.Name = "OnlineGeräte1"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(971, 0)
        '
        'Auftrag_Neu1
        '
        Me.Auftrag_Neu1.Key = "Auftrag_Neu"
        Me.Auftrag_Neu1.Name = "Auftrag_Neu1"
        '
        'Separator5
        '
        Me.Separator5.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator5.Key = "Separator"
        Me.Separator5.Name = "Separator5"
        '
        'Auftrag_Bearbeiten1
        '
        Me.Auftrag_Bearbeiten1.Key = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten1.Name = "Auftrag_Bearbeiten1"
        '
        'Separator6
        '
        Me.Separator6.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator6.Key = "Separator"
        Me.Separator6.Name = "Separator6"
        '
        'Auftrag_Loeschen1
        '
        Me.Auftrag_Loeschen1.Key = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen1.Name = "Auftrag_Loeschen1"
        '
        'but_Datenabgleich
        '
        Me.but_Datenabgleich.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_Datenabgleich.DropDownContextMenu = Me.ContMen_Abgleich
        Me.but_Datenabgleich.Image = My.Resources.Resources.document_exchange
        Me.but_Datenabgleich.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Datenabgleich.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Datenabgleich.Location = New System.Drawing.Point(6, 4)
        Me.but_Datenabgleich.Name = "but_Datenabgleich"
        Me.but_Datenabgleich.Size = New System.Drawing.Size(150, 29)
        Me.but_Datenabgleich.TabIndex = 5
        Me.but_Datenabgleich.Text = "Datenabgleich"
        Me.but_Datenabgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_LokalAufträge
        '
        Me.Grid_LokalAufträge.AllowEditing = False
        Me.Grid_LokalAufträge.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalAufträge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_LokalAufträge.ColumnInfo = resources.GetString("Grid_LokalAufträge.ColumnInfo")
        Me.Grid_LokalAufträge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalAufträge.Location = New System.Drawing.Point(3, 37)
        Me.Grid_LokalAufträge.Name = "Grid_LokalAufträge"
        Me.Grid_LokalAufträge.Rows.Count = 1
        Me.Grid_LokalAufträge.Rows.DefaultSize = 17
        Me.Grid_LokalAufträge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalAufträge.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_LokalAufträge.ShowCellLabels = True
        Me.Grid_LokalAufträge.Size = New System.Drawing.Size(947, 307)
        Me.Grid_LokalAufträge.StyleInfo = resources.GetString("Grid_LokalAufträge.StyleInfo")
        Me.Grid_LokalAufträge.TabIndex = 4
        '
        'TabAktion_Tagesberichte
        '
        Me.TabAktion_Tagesberichte.Controls.Add(Me.but_LokalBerichteÖffnen)
        Me.TabAktion_Tagesberichte.Controls.Add(Me.cb_BerichteAnzeigefilter)
        Me.TabAktion_Tagesberichte.Controls.Add(Me.but_Bericht)
        Me.TabAktion_Tagesberichte.Controls.Add(Me.but_BerichtDatenabgleich)
        Me.TabAktion_Tagesberichte.Controls.Add(Me.Grid_LokalBerichte)
        Me.TabAktion_Tagesberichte.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Tagesberichte.Name = "TabAktion_Tagesberichte"
        Me.TabAktion_Tagesberichte.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Tagesberichte.TabIndex = 4
        Me.TabAktion_Tagesberichte.Text = "Tagesberichte"
        Me.TabAktion_Tagesberichte.UseVisualStyleBackColor = True
        '
        'but_LokalBerichteÖffnen
        '
        Me.but_LokalBerichteÖffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_LokalBerichteÖffnen.Enabled = False
        Me.but_LokalBerichteÖffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokalBerichteÖffnen.Image = My.Resources.Resources.element_into
        Me.but_LokalBerichteÖffnen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokalBerichteÖffnen.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_LokalBerichteÖffnen.Location = New System.Drawing.Point(900, 347)
        Me.but_LokalBerichteÖffnen.Name = "but_LokalBerichteÖffnen"
        Me.but_LokalBerichteÖffnen.Size = New System.Drawing.Size(50, 50)
        Me.but_LokalBerichteÖffnen.TabIndex = 55
        Me.but_LokalBerichteÖffnen.TextVerticalAlignment = Janus.Windows.EditControls.TextAlignment.Far
        Me.but_LokalBerichteÖffnen.ToolTipText = "Öffnet den markierten Tagesbericht"
        Me.but_LokalBerichteÖffnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_BerichteAnzeigefilter
        '
        Me.cb_BerichteAnzeigefilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_BerichteAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_BerichteAnzeigefilter.FormattingEnabled = True
        Me.cb_BerichteAnzeigefilter.Items.AddRange(New Object() {"Noch nicht übertragene Berichte", "Bereits übertragene Berichte"})
        Me.cb_BerichteAnzeigefilter.Location = New System.Drawing.Point(318, 4)
        Me.cb_BerichteAnzeigefilter.MaxLength = 20
        Me.cb_BerichteAnzeigefilter.Name = "cb_BerichteAnzeigefilter"
        Me.cb_BerichteAnzeigefilter.Size = New System.Drawing.Size(280, 28)
        Me.cb_BerichteAnzeigefilter.TabIndex = 52
        '
        'but_Bericht
        '
        Me.but_Bericht.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_Bericht.DropDownContextMenu = Me.ContMen_Bericht
        Me.but_Bericht.Image = My.Resources.Resources.document
        Me.but_Bericht.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Bericht.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Bericht.Location = New System.Drawing.Point(162, 4)
        Me.but_Bericht.Name = "but_Bericht"
        Me.but_Bericht.Size = New System.Drawing.Size(150, 29)
        Me.but_Bericht.TabIndex = 8
        Me.but_Bericht.Text = "Tagesbericht"
        Me.but_Bericht.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_BerichtDatenabgleich
        '
        Me.but_BerichtDatenabgleich.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_BerichtDatenabgleich.DropDownContextMenu = Me.ContMen_Bericht_Abgleich
        Me.but_BerichtDatenabgleich.Image = My.Resources.Resources.document_exchange
        Me.but_BerichtDatenabgleich.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_BerichtDatenabgleich.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BerichtDatenabgleich.Location = New System.Drawing.Point(6, 4)
        Me.but_BerichtDatenabgleich.Name = "but_BerichtDatenabgleich"
        Me.but_BerichtDatenabgleich.Size = New System.Drawing.Size(150, 29)
        Me.but_BerichtDatenabgleich.TabIndex = 7
        Me.but_BerichtDatenabgleich.Text = "Datenabgleich"
        Me.but_BerichtDatenabgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_LokalBerichte
        '
        Me.Grid_LokalBerichte.AllowEditing = False
        Me.Grid_LokalBerichte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalBerichte.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_LokalBerichte.ColumnInfo = resources.GetString("Grid_LokalBerichte.ColumnInfo")
        Me.Grid_LokalBerichte.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalBerichte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalBerichte.Location = New System.Drawing.Point(3, 37)
        Me.Grid_LokalBerichte.Name = "Grid_LokalBerichte"
        Me.Grid_LokalBerichte.Rows.Count = 1
        Me.Grid_LokalBerichte.Rows.DefaultSize = 17
        Me.Grid_LokalBerichte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalBerichte.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_LokalBerichte.ShowCellLabels = True
        Me.Grid_LokalBerichte.Size = New System.Drawing.Size(947, 307)
        Me.Grid_LokalBerichte.StyleInfo = resources.GetString("Grid_LokalBerichte.StyleInfo")
        Me.Grid_LokalBerichte.TabIndex = 5
        '
        'TabAktion_Bedarfsmeldung
        '
        Me.TabAktion_Bedarfsmeldung.Controls.Add(Me.but_LokalBMÖffnen)
        Me.TabAktion_Bedarfsmeldung.Controls.Add(Me.but_BMDatenabgleich)
        Me.TabAktion_Bedarfsmeldung.Controls.Add(Me.but_BMBedarfsmeldung)
        Me.TabAktion_Bedarfsmeldung.Controls.Add(Me.cb_BMAnzeigefilter)
        Me.TabAktion_Bedarfsmeldung.Controls.Add(Me.Grid_LokalBM)
        Me.TabAktion_Bedarfsmeldung.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Bedarfsmeldung.Name = "TabAktion_Bedarfsmeldung"
        Me.TabAktion_Bedarfsmeldung.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAktion_Bedarfsmeldung.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Bedarfsmeldung.TabIndex = 0
        Me.TabAktion_Bedarfsmeldung.Text = "Bedarfsmeldungen"
        Me.TabAktion_Bedarfsmeldung.UseVisualStyleBackColor = True
        '
        'but_LokalBMÖffnen
        '
        Me.but_LokalBMÖffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_LokalBMÖffnen.Enabled = False
        Me.but_LokalBMÖffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokalBMÖffnen.Image = My.Resources.Resources.element_into
        Me.but_LokalBMÖffnen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokalBMÖffnen.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_LokalBMÖffnen.Location = New System.Drawing.Point(900, 347)
        Me.but_LokalBMÖffnen.Name = "but_LokalBMÖffnen"
        Me.but_LokalBMÖffnen.Size = New System.Drawing.Size(50, 50)
        Me.but_LokalBMÖffnen.TabIndex = 55
        Me.but_LokalBMÖffnen.TextVerticalAlignment = Janus.Windows.EditControls.TextAlignment.Far
        Me.but_LokalBMÖffnen.ToolTipText = "Öffnet die markierte Bedarfsmeldung"
        Me.but_LokalBMÖffnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_BMDatenabgleich
        '
        Me.but_BMDatenabgleich.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_BMDatenabgleich.DropDownContextMenu = Me.ContMen_Abgleich
        Me.but_BMDatenabgleich.Image = My.Resources.Resources.box_out
        Me.but_BMDatenabgleich.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_BMDatenabgleich.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BMDatenabgleich.Location = New System.Drawing.Point(6, 4)
        Me.but_BMDatenabgleich.Name = "but_BMDatenabgleich"
        Me.but_BMDatenabgleich.Size = New System.Drawing.Size(150, 29)
        Me.but_BMDatenabgleich.TabIndex = 53
        Me.but_BMDatenabgleich.Text = "Datenabgleich"
        Me.but_BMDatenabgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_BMBedarfsmeldung
        '
        Me.but_BMBedarfsmeldung.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_BMBedarfsmeldung.DropDownContextMenu = Me.ContMen_BM_Bedarfsmeldung
        Me.but_BMBedarfsmeldung.Image = My.Resources.Resources.box
        Me.but_BMBedarfsmeldung.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_BMBedarfsmeldung.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BMBedarfsmeldung.Location = New System.Drawing.Point(162, 4)
        Me.but_BMBedarfsmeldung.Name = "but_BMBedarfsmeldung"
        Me.but_BMBedarfsmeldung.Size = New System.Drawing.Size(150, 29)
        Me.but_BMBedarfsmeldung.TabIndex = 52
        Me.but_BMBedarfsmeldung.Text = "Bedarfsmeldung"
        Me.but_BMBedarfsmeldung.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_BMAnzeigefilter
        '
        Me.cb_BMAnzeigefilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_BMAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_BMAnzeigefilter.FormattingEnabled = True
        Me.cb_BMAnzeigefilter.Items.AddRange(New Object() {"Erfasst, mit Lieferung", "ohne Lieferung", "Alle anzeigen", "Alle (auch ausgeblendete)"})
        Me.cb_BMAnzeigefilter.Location = New System.Drawing.Point(318, 4)
        Me.cb_BMAnzeigefilter.MaxLength = 20
        Me.cb_BMAnzeigefilter.Name = "cb_BMAnzeigefilter"
        Me.cb_BMAnzeigefilter.Size = New System.Drawing.Size(280, 28)
        Me.cb_BMAnzeigefilter.TabIndex = 51
        '
        'Grid_LokalBM
        '
        Me.Grid_LokalBM.AllowEditing = False
        Me.Grid_LokalBM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalBM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_LokalBM.ColumnInfo = resources.GetString("Grid_LokalBM.ColumnInfo")
        Me.Grid_LokalBM.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalBM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalBM.Location = New System.Drawing.Point(3, 37)
        Me.Grid_LokalBM.Name = "Grid_LokalBM"
        Me.Grid_LokalBM.Rows.Count = 1
        Me.Grid_LokalBM.Rows.DefaultSize = 17
        Me.Grid_LokalBM.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalBM.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_LokalBM.Size = New System.Drawing.Size(947, 307)
        Me.Grid_LokalBM.StyleInfo = resources.GetString("Grid_LokalBM.StyleInfo")
        Me.Grid_LokalBM.TabIndex = 50
        '
        'TabAktion_Lieferbuchung
        '
        Me.TabAktion_Lieferbuchung.Controls.Add(Me.TabControl_Lieferungen)
        Me.TabAktion_Lieferbuchung.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Lieferbuchung.Name = "TabAktion_Lieferbuchung"
        Me.TabAktion_Lieferbuchung.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Lieferbuchung.TabIndex = 5
        Me.TabAktion_Lieferbuchung.Text = "Lieferungen"
        Me.TabAktion_Lieferbuchung.UseVisualStyleBackColor = True
        '
        'TabControl_Lieferungen
        '
        Me.TabControl_Lieferungen.Controls.Add(Me.tab_Lieferungen_Verbuchen)
        Me.TabControl_Lieferungen.Controls.Add(Me.tab_Lieferungen_Uebersicht)
        Me.TabControl_Lieferungen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Lieferungen.ItemSize = New System.Drawing.Size(148, 25)
        Me.TabControl_Lieferungen.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Lieferungen.Name = "TabControl_Lieferungen"
        Me.TabControl_Lieferungen.SelectedIndex = 0
        Me.TabControl_Lieferungen.Size = New System.Drawing.Size(953, 398)
        Me.TabControl_Lieferungen.TabIndex = 1
        '
        'tab_Lieferungen_Verbuchen
        '
        Me.tab_Lieferungen_Verbuchen.Controls.Add(Me.Label14)
        Me.tab_Lieferungen_Verbuchen.Location = New System.Drawing.Point(4, 29)
        Me.tab_Lieferungen_Verbuchen.Name = "tab_Lieferungen_Verbuchen"
        Me.tab_Lieferungen_Verbuchen.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Lieferungen_Verbuchen.Size = New System.Drawing.Size(945, 365)
        Me.tab_Lieferungen_Verbuchen.TabIndex = 0
        Me.tab_Lieferungen_Verbuchen.Text = "Lieferungen verbuchen"
        Me.tab_Lieferungen_Verbuchen.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(6, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(933, 221)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Die Funktion der Lieferscheinverbuchung ist über die bnApp direkt über Ihr Smartph" &
    "one, Tablet oder eine Browseroberfläche möglich."
        '
        'tab_Lieferungen_Uebersicht
        '
        Me.tab_Lieferungen_Uebersicht.Location = New System.Drawing.Point(4, 29)
        Me.tab_Lieferungen_Uebersicht.Name = "tab_Lieferungen_Uebersicht"
        Me.tab_Lieferungen_Uebersicht.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Lieferungen_Uebersicht.Size = New System.Drawing.Size(945, 365)
        Me.tab_Lieferungen_Uebersicht.TabIndex = 1
        Me.tab_Lieferungen_Uebersicht.Text = "Geplante Lieferungen (online)"
        Me.tab_Lieferungen_Uebersicht.UseVisualStyleBackColor = True
        '
        'TabAktion_Aufmasse
        '
        Me.TabAktion_Aufmasse.Controls.Add(Me.but_LokalAufmasseÖffnen)
        Me.TabAktion_Aufmasse.Controls.Add(Me.but_AufmassHistoryReset)
        Me.TabAktion_Aufmasse.Controls.Add(Me.cb_AufmassAnzeigefilter)
        Me.TabAktion_Aufmasse.Controls.Add(Me.but_Aufmass)
        Me.TabAktion_Aufmasse.Controls.Add(Me.but_AufmassDatenabgleich)
        Me.TabAktion_Aufmasse.Controls.Add(Me.Grid_LokalAufmasse)
        Me.TabAktion_Aufmasse.Location = New System.Drawing.Point(4, 29)
        Me.TabAktion_Aufmasse.Name = "TabAktion_Aufmasse"
        Me.TabAktion_Aufmasse.Size = New System.Drawing.Size(953, 398)
        Me.TabAktion_Aufmasse.TabIndex = 3
        Me.TabAktion_Aufmasse.Text = "Aufmasse"
        Me.TabAktion_Aufmasse.UseVisualStyleBackColor = True
        '
        'but_LokalAufmasseÖffnen
        '
        Me.but_LokalAufmasseÖffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_LokalAufmasseÖffnen.Enabled = False
        Me.but_LokalAufmasseÖffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokalAufmasseÖffnen.Image = My.Resources.Resources.element_into
        Me.but_LokalAufmasseÖffnen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokalAufmasseÖffnen.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_LokalAufmasseÖffnen.Location = New System.Drawing.Point(900, 347)
        Me.but_LokalAufmasseÖffnen.Name = "but_LokalAufmasseÖffnen"
        Me.but_LokalAufmasseÖffnen.Size = New System.Drawing.Size(50, 50)
        Me.but_LokalAufmasseÖffnen.TabIndex = 57
        Me.but_LokalAufmasseÖffnen.TextVerticalAlignment = Janus.Windows.EditControls.TextAlignment.Far
        Me.but_LokalAufmasseÖffnen.ToolTipText = "Öffnet das markierte Aufmass"
        Me.but_LokalAufmasseÖffnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AufmassHistoryReset
        '
        Me.but_AufmassHistoryReset.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_AufmassHistoryReset.Image = My.Resources.Resources.document_delete
        Me.but_AufmassHistoryReset.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AufmassHistoryReset.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AufmassHistoryReset.Location = New System.Drawing.Point(604, 4)
        Me.but_AufmassHistoryReset.Name = "but_AufmassHistoryReset"
        Me.but_AufmassHistoryReset.Size = New System.Drawing.Size(150, 29)
        Me.but_AufmassHistoryReset.TabIndex = 56
        Me.but_AufmassHistoryReset.Text = "Zurücksetzen"
        Me.but_AufmassHistoryReset.Visible = False
        Me.but_AufmassHistoryReset.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_AufmassAnzeigefilter
        '
        Me.cb_AufmassAnzeigefilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AufmassAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AufmassAnzeigefilter.FormattingEnabled = True
        Me.cb_AufmassAnzeigefilter.ItemHeight = 20
        Me.cb_AufmassAnzeigefilter.Items.AddRange(New Object() {"Noch nicht übertragene Aufmasse", "Bereits übertragene Aufmasse", "Bereits verbuchte Aufmasse"})
        Me.cb_AufmassAnzeigefilter.Location = New System.Drawing.Point(318, 4)
        Me.cb_AufmassAnzeigefilter.MaxLength = 20
        Me.cb_AufmassAnzeigefilter.Name = "cb_AufmassAnzeigefilter"
        Me.cb_AufmassAnzeigefilter.Size = New System.Drawing.Size(280, 28)
        Me.cb_AufmassAnzeigefilter.TabIndex = 55
        '
        'but_Aufmass
        '
        Me.but_Aufmass.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_Aufmass.DropDownContextMenu = Me.ContMen_Aufmass
        Me.but_Aufmass.Image = My.Resources.Resources.document_edit
        Me.but_Aufmass.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aufmass.Location = New System.Drawing.Point(162, 4)
        Me.but_Aufmass.Name = "but_Aufmass"
        Me.but_Aufmass.Size = New System.Drawing.Size(150, 29)
        Me.but_Aufmass.TabIndex = 54
        Me.but_Aufmass.Text = "Aufmass"
        Me.but_Aufmass.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AufmassDatenabgleich
        '
        Me.but_AufmassDatenabgleich.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_AufmassDatenabgleich.DropDownContextMenu = Me.ContMen_Aufmass_Abg
        Me.but_AufmassDatenabgleich.Image = My.Resources.Resources.document_exchange
        Me.but_AufmassDatenabgleich.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AufmassDatenabgleich.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AufmassDatenabgleich.Location = New System.Drawing.Point(6, 4)
        Me.but_AufmassDatenabgleich.Name = "but_AufmassDatenabgleich"
        Me.but_AufmassDatenabgleich.Size = New System.Drawing.Size(150, 29)
        Me.but_AufmassDatenabgleich.TabIndex = 53
        Me.but_AufmassDatenabgleich.Text = "Datenabgleich"
        Me.but_AufmassDatenabgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_LokalAufmasse
        '
        Me.Grid_LokalAufmasse.AllowEditing = False
        Me.Grid_LokalAufmasse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalAufmasse.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_LokalAufmasse.ColumnInfo = resources.GetString("Grid_LokalAufmasse.ColumnInfo")
        Me.Grid_LokalAufmasse.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalAufmasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalAufmasse.Location = New System.Drawing.Point(3, 37)
        Me.Grid_LokalAufmasse.Name = "Grid_LokalAufmasse"
        Me.Grid_LokalAufmasse.Rows.Count = 1
        Me.Grid_LokalAufmasse.Rows.DefaultSize = 17
        Me.Grid_LokalAufmasse.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalAufmasse.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_LokalAufmasse.ShowCellLabels = True
        Me.Grid_LokalAufmasse.Size = New System.Drawing.Size(947, 307)
        Me.Grid_LokalAufmasse.StyleInfo = resources.GetString("Grid_LokalAufmasse.StyleInfo")
        Me.Grid_LokalAufmasse.TabIndex = 6
        '
        'tab_Adresse
        '
        Me.tab_Adresse.Controls.Add(Me.Grid_AdressenZusatz)
        Me.tab_Adresse.Controls.Add(Me.llbl_Architekt)
        Me.tab_Adresse.Controls.Add(Me.llbl_Bauherr)
        Me.tab_Adresse.Controls.Add(Me.llbl_RechAdr)
        Me.tab_Adresse.Controls.Add(Me.llbl_ProjAdr)
        Me.tab_Adresse.Controls.Add(Me.Panel_Adressframe)
        Me.tab_Adresse.Location = New System.Drawing.Point(4, 29)
        Me.tab_Adresse.Name = "tab_Adresse"
        Me.tab_Adresse.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Adresse.Size = New System.Drawing.Size(961, 456)
        Me.tab_Adresse.TabIndex = 1
        Me.tab_Adresse.Text = "Adressen"
        Me.tab_Adresse.UseVisualStyleBackColor = True
        '
        'Grid_AdressenZusatz
        '
        Me.Grid_AdressenZusatz.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AdressenZusatz.AllowEditing = False
        Me.Grid_AdressenZusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_AdressenZusatz.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_AdressenZusatz.ColumnInfo = resources.GetString("Grid_AdressenZusatz.ColumnInfo")
        Me.Grid_AdressenZusatz.ExtendLastCol = True
        Me.Grid_AdressenZusatz.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AdressenZusatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_AdressenZusatz.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.Grid_AdressenZusatz.Location = New System.Drawing.Point(505, 3)
        Me.Grid_AdressenZusatz.Name = "Grid_AdressenZusatz"
        Me.Grid_AdressenZusatz.Rows.Count = 0
        Me.Grid_AdressenZusatz.Rows.DefaultSize = 17
        Me.Grid_AdressenZusatz.Rows.Fixed = 0
        Me.Grid_AdressenZusatz.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AdressenZusatz.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_AdressenZusatz.ShowCellLabels = True
        Me.Grid_AdressenZusatz.Size = New System.Drawing.Size(264, 76)
        Me.Grid_AdressenZusatz.StyleInfo = resources.GetString("Grid_AdressenZusatz.StyleInfo")
        Me.Grid_AdressenZusatz.TabIndex = 6
        '
        'llbl_Architekt
        '
        Me.llbl_Architekt.AutoSize = True
        Me.llbl_Architekt.Location = New System.Drawing.Point(268, 33)
        Me.llbl_Architekt.Name = "llbl_Architekt"
        Me.llbl_Architekt.Size = New System.Drawing.Size(68, 16)
        Me.llbl_Architekt.TabIndex = 4
        Me.llbl_Architekt.TabStop = True
        Me.llbl_Architekt.Text = "Architekt: -"
        '
        'llbl_Bauherr
        '
        Me.llbl_Bauherr.AutoSize = True
        Me.llbl_Bauherr.Location = New System.Drawing.Point(268, 12)
        Me.llbl_Bauherr.Name = "llbl_Bauherr"
        Me.llbl_Bauherr.Size = New System.Drawing.Size(64, 16)
        Me.llbl_Bauherr.TabIndex = 3
        Me.llbl_Bauherr.TabStop = True
        Me.llbl_Bauherr.Text = "Bauherr: -"
        '
        'llbl_RechAdr
        '
        Me.llbl_RechAdr.AutoSize = True
        Me.llbl_RechAdr.Location = New System.Drawing.Point(6, 33)
        Me.llbl_RechAdr.Name = "llbl_RechAdr"
        Me.llbl_RechAdr.Size = New System.Drawing.Size(78, 16)
        Me.llbl_RechAdr.TabIndex = 2
        Me.llbl_RechAdr.TabStop = True
        Me.llbl_RechAdr.Text = "Rechnung: -"
        '
        'llbl_ProjAdr
        '
        Me.llbl_ProjAdr.AutoSize = True
        Me.llbl_ProjAdr.Location = New System.Drawing.Point(6, 12)
        Me.llbl_ProjAdr.Name = "llbl_ProjAdr"
        Me.llbl_ProjAdr.Size = New System.Drawing.Size(59, 16)
        Me.llbl_ProjAdr.TabIndex = 1
        Me.llbl_ProjAdr.TabStop = True
        Me.llbl_ProjAdr.Text = "Projekt: -"
        '
        'Panel_Adressframe
        '
        Me.Panel_Adressframe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Adressframe.Location = New System.Drawing.Point(4, 81)
        Me.Panel_Adressframe.Name = "Panel_Adressframe"
        Me.Panel_Adressframe.Size = New System.Drawing.Size(765, 228)
        Me.Panel_Adressframe.TabIndex = 0
        '
        'tab_Bemerkungen
        '
        Me.tab_Bemerkungen.Controls.Add(Me.RTF_Bemerkungen)
        Me.tab_Bemerkungen.Location = New System.Drawing.Point(4, 29)
        Me.tab_Bemerkungen.Name = "tab_Bemerkungen"
        Me.tab_Bemerkungen.Size = New System.Drawing.Size(961, 456)
        Me.tab_Bemerkungen.TabIndex = 3
        Me.tab_Bemerkungen.Text = "Bemerkungen"
        Me.tab_Bemerkungen.UseVisualStyleBackColor = True
        '
        'RTF_Bemerkungen
        '
        Me.RTF_Bemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTF_Bemerkungen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RTF_Bemerkungen.Location = New System.Drawing.Point(0, 0)
        Me.RTF_Bemerkungen.Name = "RTF_Bemerkungen"
        Me.RTF_Bemerkungen.ReadOnly = True
        Me.RTF_Bemerkungen.Size = New System.Drawing.Size(961, 456)
        Me.RTF_Bemerkungen.TabIndex = 1
        Me.RTF_Bemerkungen.Text = ""
        '
        'tab_LV
        '
        Me.tab_LV.Controls.Add(Me.Ctrl_Leistungsverzeichnis1)
        Me.tab_LV.Location = New System.Drawing.Point(4, 29)
        Me.tab_LV.Name = "tab_LV"
        Me.tab_LV.Size = New System.Drawing.Size(961, 456)
        Me.tab_LV.TabIndex = 2
        Me.tab_LV.Text = "Leistungsverzeichnis"
        Me.tab_LV.UseVisualStyleBackColor = True
        '
        'Ctrl_Leistungsverzeichnis1
        '
        Me.Ctrl_Leistungsverzeichnis1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ctrl_Leistungsverzeichnis1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctrl_Leistungsverzeichnis1.Location = New System.Drawing.Point(0, 0)
        Me.Ctrl_Leistungsverzeichnis1.Name = "Ctrl_Leistungsverzeichnis1"
        Me.Ctrl_Leistungsverzeichnis1.Size = New System.Drawing.Size(961, 456)
        Me.Ctrl_Leistungsverzeichnis1.TabIndex = 0
        '
        'tab_Nachträge
        '
        Me.tab_Nachträge.Controls.Add(Me.lbl_NachtragErklärungen)
        Me.tab_Nachträge.Controls.Add(Me.Grid_Nachträge)
        Me.tab_Nachträge.Location = New System.Drawing.Point(4, 29)
        Me.tab_Nachträge.Name = "tab_Nachträge"
        Me.tab_Nachträge.Size = New System.Drawing.Size(961, 456)
        Me.tab_Nachträge.TabIndex = 7
        Me.tab_Nachträge.Text = "Nachträge"
        Me.tab_Nachträge.UseVisualStyleBackColor = True
        '
        'lbl_NachtragErklärungen
        '
        Me.lbl_NachtragErklärungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NachtragErklärungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_NachtragErklärungen.Location = New System.Drawing.Point(3, 384)
        Me.lbl_NachtragErklärungen.Name = "lbl_NachtragErklärungen"
        Me.lbl_NachtragErklärungen.Size = New System.Drawing.Size(958, 21)
        Me.lbl_NachtragErklärungen.TabIndex = 6
        Me.lbl_NachtragErklärungen.Text = "-"
        Me.lbl_NachtragErklärungen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid_Nachträge
        '
        Me.Grid_Nachträge.AllowEditing = False
        Me.Grid_Nachträge.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Nachträge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Solid
        Me.Grid_Nachträge.ColumnInfo = resources.GetString("Grid_Nachträge.ColumnInfo")
        Me.Grid_Nachträge.ExtendLastCol = True
        Me.Grid_Nachträge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Nachträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Nachträge.Location = New System.Drawing.Point(0, 3)
        Me.Grid_Nachträge.Name = "Grid_Nachträge"
        Me.Grid_Nachträge.Rows.Count = 1
        Me.Grid_Nachträge.Rows.DefaultSize = 17
        Me.Grid_Nachträge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Nachträge.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenFocused
        Me.Grid_Nachträge.ShowCellLabels = True
        Me.Grid_Nachträge.Size = New System.Drawing.Size(961, 378)
        Me.Grid_Nachträge.StyleInfo = resources.GetString("Grid_Nachträge.StyleInfo")
        Me.Grid_Nachträge.TabIndex = 5
        '
        'tab_Baustellenlager
        '
        Me.tab_Baustellenlager.Controls.Add(Me.Ctrl_Baustellenlager1)
        Me.tab_Baustellenlager.Location = New System.Drawing.Point(4, 54)
        Me.tab_Baustellenlager.Name = "tab_Baustellenlager"
        Me.tab_Baustellenlager.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Baustellenlager.Size = New System.Drawing.Size(961, 431)
        Me.tab_Baustellenlager.TabIndex = 12
        Me.tab_Baustellenlager.Text = "Baustellenlager"
        Me.tab_Baustellenlager.UseVisualStyleBackColor = True
        '
        'Ctrl_Baustellenlager1
        '
        Me.Ctrl_Baustellenlager1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ctrl_Baustellenlager1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctrl_Baustellenlager1.Location = New System.Drawing.Point(3, 3)
        Me.Ctrl_Baustellenlager1.Name = "Ctrl_Baustellenlager1"
        Me.Ctrl_Baustellenlager1.Size = New System.Drawing.Size(955, 425)
        Me.Ctrl_Baustellenlager1.TabIndex = 0
        '
        'tab_Pinnwand
        '
        Me.tab_Pinnwand.Controls.Add(Me.Ctrl_Pinnwand1)
        Me.tab_Pinnwand.Location = New System.Drawing.Point(4, 29)
        Me.tab_Pinnwand.Name = "tab_Pinnwand"
        Me.tab_Pinnwand.Size = New System.Drawing.Size(961, 456)
        Me.tab_Pinnwand.TabIndex = 13
        Me.tab_Pinnwand.Text = "Pinnwand (mobil | online)"
        Me.tab_Pinnwand.UseVisualStyleBackColor = True
        '
        'Ctrl_Pinnwand1
        '
        Me.Ctrl_Pinnwand1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ctrl_Pinnwand1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctrl_Pinnwand1.Location = New System.Drawing.Point(0, 0)
        Me.Ctrl_Pinnwand1.Margin = New System.Windows.Forms.Padding(4)
        Me.Ctrl_Pinnwand1.Name = "Ctrl_Pinnwand1"
        Me.Ctrl_Pinnwand1.Size = New System.Drawing.Size(961, 456)
        Me.Ctrl_Pinnwand1.TabIndex = 0
        '
        'tab_Projektstand
        '
        Me.tab_Projektstand.Controls.Add(Me.TabControl_Projektstand)
        Me.tab_Projektstand.Location = New System.Drawing.Point(4, 29)
        Me.tab_Projektstand.Name = "tab_Projektstand"
        Me.tab_Projektstand.Size = New System.Drawing.Size(961, 456)
        Me.tab_Projektstand.TabIndex = 8
        Me.tab_Projektstand.Text = "Baustellen-Controlling"
        Me.tab_Projektstand.UseVisualStyleBackColor = True
        '
        'TabControl_Projektstand
        '
        Me.TabControl_Projektstand.Controls.Add(Me.TabProjektstand_Übersicht)
        Me.TabControl_Projektstand.Controls.Add(Me.TabProjektstand_Aufmasse)
        Me.TabControl_Projektstand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Projektstand.ItemSize = New System.Drawing.Size(77, 25)
        Me.TabControl_Projektstand.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Projektstand.Name = "TabControl_Projektstand"
        Me.TabControl_Projektstand.SelectedIndex = 0
        Me.TabControl_Projektstand.Size = New System.Drawing.Size(961, 456)
        Me.TabControl_Projektstand.TabIndex = 0
        '
        'TabProjektstand_Übersicht
        '
        Me.TabProjektstand_Übersicht.Controls.Add(Me.CtrlProjektBegleitkalkulationZeit1)
        Me.TabProjektstand_Übersicht.Location = New System.Drawing.Point(4, 29)
        Me.TabProjektstand_Übersicht.Name = "TabProjektstand_Übersicht"
        Me.TabProjektstand_Übersicht.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProjektstand_Übersicht.Size = New System.Drawing.Size(953, 423)
        Me.TabProjektstand_Übersicht.TabIndex = 0
        Me.TabProjektstand_Übersicht.Text = "Vergleich Aufmass / Ist-Zeiten"
        Me.TabProjektstand_Übersicht.UseVisualStyleBackColor = True
        '
        'CtrlProjektBegleitkalkulationZeit1
        '
        Me.CtrlProjektBegleitkalkulationZeit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlProjektBegleitkalkulationZeit1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlProjektBegleitkalkulationZeit1.Location = New System.Drawing.Point(3, 3)
        Me.CtrlProjektBegleitkalkulationZeit1.Margin = New System.Windows.Forms.Padding(4)
        Me.CtrlProjektBegleitkalkulationZeit1.Name = "CtrlProjektBegleitkalkulationZeit1"
        Me.CtrlProjektBegleitkalkulationZeit1.Size = New System.Drawing.Size(947, 417)
        Me.CtrlProjektBegleitkalkulationZeit1.TabIndex = 0
        '
        'TabProjektstand_Aufmasse
        '
        Me.TabProjektstand_Aufmasse.Controls.Add(Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1)
        Me.TabProjektstand_Aufmasse.Location = New System.Drawing.Point(4, 29)
        Me.TabProjektstand_Aufmasse.Name = "TabProjektstand_Aufmasse"
        Me.TabProjektstand_Aufmasse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabProjektstand_Aufmasse.Size = New System.Drawing.Size(953, 423)
        Me.TabProjektstand_Aufmasse.TabIndex = 1
        Me.TabProjektstand_Aufmasse.Text = "Aufmass-Übersicht"
        Me.TabProjektstand_Aufmasse.UseVisualStyleBackColor = True
        '
        'CtrlProjektBegleitkalkulationAufmassÜbersicht1
        '
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.Location = New System.Drawing.Point(3, 3)
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.Name = "CtrlProjektBegleitkalkulationAufmassÜbersicht1"
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.Size = New System.Drawing.Size(947, 417)
        Me.CtrlProjektBegleitkalkulationAufmassÜbersicht1.TabIndex = 0
        '
        'tab_Projektmappe
        '
        Me.tab_Projektmappe.Location = New System.Drawing.Point(4, 29)
        Me.tab_Projektmappe.Name = "tab_Projektmappe"
        Me.tab_Projektmappe.Size = New System.Drawing.Size(961, 456)
        Me.tab_Projektmappe.TabIndex = 10
        Me.tab_Projektmappe.Text = "Baustellen-Unterlagen"
        Me.tab_Projektmappe.UseVisualStyleBackColor = True
        '
        'tab_Projekt
        '
        Me.tab_Projekt.Controls.Add(Me.but_ProjektOnline)
        Me.tab_Projekt.Controls.Add(Me.but_ProjektAktualisieren)
        Me.tab_Projekt.Controls.Add(Me.lbl_ProjektInfos123)
        Me.tab_Projekt.Controls.Add(Me.GroupBox1)
        Me.tab_Projekt.Controls.Add(Me.Label8)
        Me.tab_Projekt.Controls.Add(Me.tb_Zeitraum)
        Me.tab_Projekt.Controls.Add(Me.Label5)
        Me.tab_Projekt.Controls.Add(Me.Label3)
        Me.tab_Projekt.Controls.Add(Me.tb_Auftraggeber)
        Me.tab_Projekt.Controls.Add(Me.tb_SachBearb)
        Me.tab_Projekt.Location = New System.Drawing.Point(4, 29)
        Me.tab_Projekt.Name = "tab_Projekt"
        Me.tab_Projekt.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Projekt.Size = New System.Drawing.Size(961, 456)
        Me.tab_Projekt.TabIndex = 0
        Me.tab_Projekt.Text = "Projekt / Online"
        Me.tab_Projekt.UseVisualStyleBackColor = True
        '
        'but_ProjektOnline
        '
        Me.but_ProjektOnline.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonDropDown
        Me.but_ProjektOnline.DropDownContextMenu = Me.ContMen_Online
        Me.but_ProjektOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ProjektOnline.Icon = CType(resources.GetObject("but_ProjektOnline.Icon"), System.Drawing.Icon)
        Me.but_ProjektOnline.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_ProjektOnline.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektOnline.Location = New System.Drawing.Point(162, 6)
        Me.but_ProjektOnline.Name = "but_ProjektOnline"
        Me.but_ProjektOnline.Size = New System.Drawing.Size(150, 29)
        Me.but_ProjektOnline.TabIndex = 22
        Me.but_ProjektOnline.Text = "Online"
        Me.but_ProjektOnline.ToolTipText = "Online-Anzeige verknüpfter Informationen"
        Me.but_ProjektOnline.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_ProjektAktualisieren
        '
        Me.but_ProjektAktualisieren.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_ProjektAktualisieren.Image = My.Resources.Resources.replace2
        Me.but_ProjektAktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_ProjektAktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektAktualisieren.Location = New System.Drawing.Point(6, 6)
        Me.but_ProjektAktualisieren.Name = "but_ProjektAktualisieren"
        Me.but_ProjektAktualisieren.Size = New System.Drawing.Size(150, 29)
        Me.but_ProjektAktualisieren.TabIndex = 21
        Me.but_ProjektAktualisieren.Text = "Aktualisieren"
        Me.but_ProjektAktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_ProjektInfos123
        '
        Me.lbl_ProjektInfos123.Location = New System.Drawing.Point(89, 201)
        Me.lbl_ProjektInfos123.Name = "lbl_ProjektInfos123"
        Me.lbl_ProjektInfos123.Size = New System.Drawing.Size(569, 29)
        Me.lbl_ProjektInfos123.TabIndex = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tb_SyncKopfdaten)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.tb_SyncAustauschDB)
        Me.GroupBox1.Controls.Add(Me.tb_SyncZeitmeldungen)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.tb_SyncArchiv)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(355, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 128)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Letzter Datenabgleich"
        '
        'tb_SyncKopfdaten
        '
        Me.tb_SyncKopfdaten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_SyncKopfdaten.Location = New System.Drawing.Point(88, 21)
        Me.tb_SyncKopfdaten.Name = "tb_SyncKopfdaten"
        Me.tb_SyncKopfdaten.ReadOnly = True
        Me.tb_SyncKopfdaten.Size = New System.Drawing.Size(200, 22)
        Me.tb_SyncKopfdaten.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(5, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 20)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Stunden:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_SyncAustauschDB
        '
        Me.tb_SyncAustauschDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_SyncAustauschDB.Location = New System.Drawing.Point(88, 45)
        Me.tb_SyncAustauschDB.Name = "tb_SyncAustauschDB"
        Me.tb_SyncAustauschDB.ReadOnly = True
        Me.tb_SyncAustauschDB.Size = New System.Drawing.Size(200, 22)
        Me.tb_SyncAustauschDB.TabIndex = 9
        '
        'tb_SyncZeitmeldungen
        '
        Me.tb_SyncZeitmeldungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_SyncZeitmeldungen.Location = New System.Drawing.Point(88, 69)
        Me.tb_SyncZeitmeldungen.Name = "tb_SyncZeitmeldungen"
        Me.tb_SyncZeitmeldungen.ReadOnly = True
        Me.tb_SyncZeitmeldungen.Size = New System.Drawing.Size(200, 22)
        Me.tb_SyncZeitmeldungen.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Kopfd..:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(5, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 20)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Details:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_SyncArchiv
        '
        Me.tb_SyncArchiv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_SyncArchiv.Location = New System.Drawing.Point(88, 93)
        Me.tb_SyncArchiv.Name = "tb_SyncArchiv"
        Me.tb_SyncArchiv.ReadOnly = True
        Me.tb_SyncArchiv.Size = New System.Drawing.Size(200, 22)
        Me.tb_SyncArchiv.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 20)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Archiv:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Zeitraum:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Zeitraum
        '
        Me.tb_Zeitraum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Zeitraum.Location = New System.Drawing.Point(92, 101)
        Me.tb_Zeitraum.Name = "tb_Zeitraum"
        Me.tb_Zeitraum.ReadOnly = True
        Me.tb_Zeitraum.Size = New System.Drawing.Size(200, 22)
        Me.tb_Zeitraum.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Auftragg.:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Sachbe.:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Auftraggeber
        '
        Me.tb_Auftraggeber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Auftraggeber.Location = New System.Drawing.Point(92, 53)
        Me.tb_Auftraggeber.MaxLength = 50
        Me.tb_Auftraggeber.Name = "tb_Auftraggeber"
        Me.tb_Auftraggeber.ReadOnly = True
        Me.tb_Auftraggeber.Size = New System.Drawing.Size(200, 22)
        Me.tb_Auftraggeber.TabIndex = 5
        '
        'tb_SachBearb
        '
        Me.tb_SachBearb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_SachBearb.Location = New System.Drawing.Point(92, 77)
        Me.tb_SachBearb.Name = "tb_SachBearb"
        Me.tb_SachBearb.ReadOnly = True
        Me.tb_SachBearb.Size = New System.Drawing.Size(200, 22)
        Me.tb_SachBearb.TabIndex = 3
        '
        'tb_ProjAdr
        '
        Me.tb_ProjAdr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ProjAdr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ProjAdr.Location = New System.Drawing.Point(317, 6)
        Me.tb_ProjAdr.Name = "tb_ProjAdr"
        Me.tb_ProjAdr.ReadOnly = True
        Me.tb_ProjAdr.Size = New System.Drawing.Size(443, 22)
        Me.tb_ProjAdr.TabIndex = 14
        '
        'ImageListAuftragsdetails
        '
        Me.ImageListAuftragsdetails.ImageStream = CType(resources.GetObject("ImageListAuftragsdetails.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAuftragsdetails.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAuftragsdetails.Images.SetKeyName(0, "message.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(1, "media_play_green.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(2, "media_pause.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(3, "media_stop_red.ico")
        '
        'bgw_frmUebersicht_AktAnzeige
        '
        '
        'frmProjektdetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(971, 530)
        Me.ControlBox = False
        Me.Controls.Add(Me.tb_ProjAdr)
        Me.Controls.Add(Me.TabControl_Projektdetails)
        Me.Controls.Add(Me.tb_ProjNr)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmProjektdetails"
        Me.Text = "Projekt"
        CType(Me.pb_ProjektBild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Projektdetails.ResumeLayout(False)
        Me.tab_Aktionen.ResumeLayout(False)
        Me.TabControl_Aktionen.ResumeLayout(False)
        Me.TabAktion_Erklärung.ResumeLayout(False)
        Me.TabAktion_Erklärung.PerformLayout()
        Me.Panel_Datenstand.ResumeLayout(False)
        Me.Panel_Lieferungen.ResumeLayout(False)
        CType(Me.pb_Lieferungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Aufmasse.ResumeLayout(False)
        CType(Me.pb_Aufmasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Tagesberichte.ResumeLayout(False)
        CType(Me.pb_Tagesberichte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MobService.ResumeLayout(False)
        CType(Me.pb_MobService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Bedarfsmeldungen.ResumeLayout(False)
        CType(Me.pb_Bedarfsmeldungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAktion_Montageaufträge.ResumeLayout(False)
        CType(Me.ContMen_Auftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Abgleich, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_BM_Bedarfsmeldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Bericht_Abgleich, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Bericht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Aufmass_Abg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Aufmass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Online, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAktion_Tagesberichte.ResumeLayout(False)
        CType(Me.Grid_LokalBerichte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAktion_Bedarfsmeldung.ResumeLayout(False)
        CType(Me.Grid_LokalBM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabAktion_Lieferbuchung.ResumeLayout(False)
        Me.TabControl_Lieferungen.ResumeLayout(False)
        Me.tab_Lieferungen_Verbuchen.ResumeLayout(False)
        Me.TabAktion_Aufmasse.ResumeLayout(False)
        CType(Me.Grid_LokalAufmasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Adresse.ResumeLayout(False)
        Me.tab_Adresse.PerformLayout()
        CType(Me.Grid_AdressenZusatz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Bemerkungen.ResumeLayout(False)
        Me.tab_LV.ResumeLayout(False)
        Me.tab_Nachträge.ResumeLayout(False)
        CType(Me.Grid_Nachträge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_Baustellenlager.ResumeLayout(False)
        Me.tab_Pinnwand.ResumeLayout(False)
        Me.tab_Projektstand.ResumeLayout(False)
        Me.TabControl_Projektstand.ResumeLayout(False)
        Me.TabProjektstand_Übersicht.ResumeLayout(False)
        Me.TabProjektstand_Aufmasse.ResumeLayout(False)
        Me.tab_Projekt.ResumeLayout(False)
        Me.tab_Projekt.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
