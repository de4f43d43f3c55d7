Partial Class frmZeitmeldung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Hinweis: Die folgende Prozedur wird vom Windows Form-Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZeitmeldung))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_PanelTab = New System.Windows.Forms.PictureBox()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_UebersichtSummeAZt = New System.Windows.Forms.Label()
        Me.tb_Ueb_LetztePrüfung = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.but_Ueb_Aktionen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Cont_Aktionen_Ueb = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Neu_AZt_Manuell = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.Bea_AZt_Löschen = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.AKt_AZt_Prüfen = New Janus.Windows.UI.CommandBars.UICommand("AKt_AZt_Prüfen")
        Me.Akt_AZt_Versenden = New Janus.Windows.UI.CommandBars.UICommand("Akt_AZt_Versenden")
        Me.Akt_AZt_Erfassen = New Janus.Windows.UI.CommandBars.UICommand("Akt_AZt_Erfassen")
        Me.Ueb_AZt_Prüfen = New Janus.Windows.UI.CommandBars.UICommand("Ueb_AZt_Prüfen")
        Me.Neu_AZt_ManuellBelege = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_ManuellBelege")
        Me.Bea_AZt_LöschenBelege = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_LöschenBelege")
        Me.Bea_AZt_KopierenBelege = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_KopierenBelege")
        Me.Cont_Neu_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Neu_AZt_Manuell1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.Cont_Bearb_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Bea_AZt_Löschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.Cont_Aktionen_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.AKt_AZt_Prüfen1 = New Janus.Windows.UI.CommandBars.UICommand("AKt_AZt_Prüfen")
        Me.Akt_AZt_Versenden1 = New Janus.Windows.UI.CommandBars.UICommand("Akt_AZt_Versenden")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Akt_AZt_Erfassen1 = New Janus.Windows.UI.CommandBars.UICommand("Akt_AZt_Erfassen")
        Me.Cont_Neu_AZtBelege = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Neu_AZt_ManuellBelege1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_ManuellBelege")
        Me.Cont_Bearb_AZtBelege = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Bea_AZt_LöschenBelege1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_LöschenBelege")
        Me.Bea_AZt_KopierenBelege1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_KopierenBelege")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Ueb_AZt_Prüfen1 = New Janus.Windows.UI.CommandBars.UICommand("Ueb_AZt_Prüfen")
        Me.num_Ueb_Jahr = New System.Windows.Forms.NumericUpDown()
        Me.cb_Ueb_Monat = New System.Windows.Forms.ComboBox()
        Me.ZeitmeldungUebersicht = New ALVEDOR.MOB.bribeLix.ctrlZeitmeldungUebersicht()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.Grid_Arbeitszeit = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gb_ArbeitszeitErfassungshilfe = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.time_BIS = New ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.TimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.time_VON = New ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.TimePicker()
        Me.but_Erfassungshilfe = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Erf_DatumWeiter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Erf_DatumZurück = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Erf_LetzterVersand = New System.Windows.Forms.TextBox()
        Me.tb_Erf_LetztePrüfung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.but_AZt_Aktionen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_ErfassungSummeAzt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_Azt_Bearbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Azt_Neu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.dt_ErfassungTag = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiTabPage4 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_AZt_AktionenBelege = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Azt_BearbeitenBelege = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Azt_NeuBelege = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_ArbeitszeitBelege = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tb_Erf_LetzterVersandBelege = New System.Windows.Forms.TextBox()
        Me.tb_Erf_LetztePrüfungBelege = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.but_Erf_DatumWeiterBelege = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Erf_DatumZurückBelege = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.dt_ErfassungTagBelege = New System.Windows.Forms.DateTimePicker()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_DruckVorschauSummeAzt = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.but_DruckVorschauMonat = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_DruckVorschauWoche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_DruckVorschauTag = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_ArbeitszeitDruck = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_DruckenMonat = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_DruckMonat = New System.Windows.Forms.Label()
        Me.lbl_DruckWoche = New System.Windows.Forms.Label()
        Me.but_DruckenWoche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Drucken = New System.Windows.Forms.Label()
        Me.but_Druck_DatumWeiter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Druck_DatumZurück = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Druck_LetzterVersand = New System.Windows.Forms.TextBox()
        Me.tb_Druck_LetztePrüfung = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.but_Drucken = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.dt_DruckTag = New System.Windows.Forms.DateTimePicker()
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_Sonstiges_DetailsGleitzeit = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_DetailsUrlaub = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Sonst_Gleitzeit = New System.Windows.Forms.GroupBox()
        Me.tb_Sonst_Gleitzeit = New System.Windows.Forms.TextBox()
        Me.tb_Sonst_LetztePruefung = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.but_Sonstiges_Aktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gb_Sonst_Urlaub = New System.Windows.Forms.GroupBox()
        Me.tb_Sonst_Urlaub = New System.Windows.Forms.TextBox()
        Me.Grid_Sonst_Details = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tb_ErfassungFür = New System.Windows.Forms.TextBox()
        Me.but_ErfassungFuer = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_ErfassungFürProjBez = New System.Windows.Forms.TextBox()
        Me.ll_DruckMeldung = New evrilix.ListLabel25.ListLabel(Me.components)
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.Cont_Aktionen_Ueb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Aktionen_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_AZtBelege, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Bearb_AZtBelege, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_Ueb_Jahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_ArbeitszeitErfassungshilfe.SuspendLayout()
        Me.UiTabPage4.SuspendLayout()
        CType(Me.Grid_ArbeitszeitBelege, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.Grid_ArbeitszeitDruck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage5.SuspendLayout()
        Me.gb_Sonst_Gleitzeit.SuspendLayout()
        Me.gb_Sonst_Urlaub.SuspendLayout()
        CType(Me.Grid_Sonst_Details, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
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
        'pb_PanelTab
        '
        Me.pb_PanelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_PanelTab.Image = My.Resources.Resources.document_time
        Me.pb_PanelTab.Location = New System.Drawing.Point(1017, 2)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 17
        Me.pb_PanelTab.TabStop = False
        '
        'UiTab1
        '
        Me.UiTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTab1.FirstTabOffset = 3
        Me.UiTab1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiTab1.ItemSize = New System.Drawing.Size(0, 25)
        Me.UiTab1.Location = New System.Drawing.Point(3, 34)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(1063, 517)
        Me.UiTab1.TabIndex = 18
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage4, Me.UiTabPage3, Me.UiTabPage5})
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.lbl_UebersichtSummeAZt)
        Me.UiTabPage1.Controls.Add(Me.tb_Ueb_LetztePrüfung)
        Me.UiTabPage1.Controls.Add(Me.Label5)
        Me.UiTabPage1.Controls.Add(Me.Label7)
        Me.UiTabPage1.Controls.Add(Me.Label8)
        Me.UiTabPage1.Controls.Add(Me.but_Ueb_Aktionen)
        Me.UiTabPage1.Controls.Add(Me.num_Ueb_Jahr)
        Me.UiTabPage1.Controls.Add(Me.cb_Ueb_Monat)
        Me.UiTabPage1.Controls.Add(Me.ZeitmeldungUebersicht)
        Me.UiTabPage1.Icon = CType(resources.GetObject("UiTabPage1.Icon"), System.Drawing.Icon)
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(1059, 483)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Übersicht"
        '
        'lbl_UebersichtSummeAZt
        '
        Me.lbl_UebersichtSummeAZt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_UebersichtSummeAZt.Location = New System.Drawing.Point(233, 450)
        Me.lbl_UebersichtSummeAZt.Name = "lbl_UebersichtSummeAZt"
        Me.lbl_UebersichtSummeAZt.Size = New System.Drawing.Size(103, 28)
        Me.lbl_UebersichtSummeAZt.TabIndex = 34
        Me.lbl_UebersichtSummeAZt.Text = "0"
        Me.lbl_UebersichtSummeAZt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Ueb_LetztePrüfung
        '
        Me.tb_Ueb_LetztePrüfung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Ueb_LetztePrüfung.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Ueb_LetztePrüfung.Location = New System.Drawing.Point(875, 427)
        Me.tb_Ueb_LetztePrüfung.Name = "tb_Ueb_LetztePrüfung"
        Me.tb_Ueb_LetztePrüfung.ReadOnly = True
        Me.tb_Ueb_LetztePrüfung.Size = New System.Drawing.Size(178, 23)
        Me.tb_Ueb_LetztePrüfung.TabIndex = 32
        Me.tb_Ueb_LetztePrüfung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(639, 424)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 28)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Älteste Prüfung:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(8, 450)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 28)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Summe Arb.Zeit (Std):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(2, 423)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1054, 56)
        Me.Label8.TabIndex = 31
        '
        'but_Ueb_Aktionen
        '
        Me.but_Ueb_Aktionen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Ueb_Aktionen.DropDownContextMenu = Me.Cont_Aktionen_Ueb
        Me.but_Ueb_Aktionen.Image = My.Resources.Resources.replace2
        Me.but_Ueb_Aktionen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Ueb_Aktionen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Ueb_Aktionen.Location = New System.Drawing.Point(8, 3)
        Me.but_Ueb_Aktionen.Name = "but_Ueb_Aktionen"
        Me.but_Ueb_Aktionen.Size = New System.Drawing.Size(150, 29)
        Me.but_Ueb_Aktionen.TabIndex = 23
        Me.but_Ueb_Aktionen.Text = "Aktionen"
        Me.but_Ueb_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Cont_Aktionen_Ueb
        '
        Me.Cont_Aktionen_Ueb.CommandManager = Me.UiCommandManager1
        Me.Cont_Aktionen_Ueb.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Ueb_AZt_Prüfen1})
        Me.Cont_Aktionen_Ueb.Key = "Cont_Aktionen_Ueb"
        Me.Cont_Aktionen_Ueb.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Aktionen_Ueb.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Aktionen_Ueb.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_AZt_Manuell, Me.Bea_AZt_Löschen, Me.Bea_AZt_Kopieren, Me.AKt_AZt_Prüfen, Me.Akt_AZt_Versenden, Me.Akt_AZt_Erfassen, Me.Ueb_AZt_Prüfen, Me.Neu_AZt_ManuellBelege, Me.Bea_AZt_LöschenBelege, Me.Bea_AZt_KopierenBelege})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.Cont_Neu_AZt, Me.Cont_Bearb_AZt, Me.Cont_Aktionen_AZt, Me.Cont_Neu_AZtBelege, Me.Cont_Bearb_AZtBelege, Me.Cont_Aktionen_Ueb})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("a74fbf43-83cb-4ffd-84e8-390a21016a64")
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
        'Neu_AZt_Manuell
        '
        Me.Neu_AZt_Manuell.Icon = CType(resources.GetObject("Neu_AZt_Manuell.Icon"), System.Drawing.Icon)
        Me.Neu_AZt_Manuell.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Name = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Text = "Neue Zeile"
        '
        'Bea_AZt_Löschen
        '
        Me.Bea_AZt_Löschen.Icon = CType(resources.GetObject("Bea_AZt_Löschen.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_Löschen.Key = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen.Name = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen.Text = "Zeile löschen"
        '
        'Bea_AZt_Kopieren
        '
        Me.Bea_AZt_Kopieren.Icon = CType(resources.GetObject("Bea_AZt_Kopieren.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_Kopieren.Key = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren.Name = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren.Text = "Zeile kopieren"
        '
        'AKt_AZt_Prüfen
        '
        Me.AKt_AZt_Prüfen.Icon = CType(resources.GetObject("AKt_AZt_Prüfen.Icon"), System.Drawing.Icon)
        Me.AKt_AZt_Prüfen.Key = "AKt_AZt_Prüfen"
        Me.AKt_AZt_Prüfen.Name = "AKt_AZt_Prüfen"
        Me.AKt_AZt_Prüfen.Text = "Zeitmeldung prüfen (online)"
        '
        'Akt_AZt_Versenden
        '
        Me.Akt_AZt_Versenden.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.Akt_AZt_Versenden.Icon = CType(resources.GetObject("Akt_AZt_Versenden.Icon"), System.Drawing.Icon)
        Me.Akt_AZt_Versenden.Key = "Akt_AZt_Versenden"
        Me.Akt_AZt_Versenden.Name = "Akt_AZt_Versenden"
        Me.Akt_AZt_Versenden.Text = "Zeitmeldung versenden (online)"
        '
        'Akt_AZt_Erfassen
        '
        Me.Akt_AZt_Erfassen.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.Akt_AZt_Erfassen.Icon = CType(resources.GetObject("Akt_AZt_Erfassen.Icon"), System.Drawing.Icon)
        Me.Akt_AZt_Erfassen.Key = "Akt_AZt_Erfassen"
        Me.Akt_AZt_Erfassen.Name = "Akt_AZt_Erfassen"
        Me.Akt_AZt_Erfassen.Text = "Weitere Erfassung"
        '
        'Ueb_AZt_Prüfen
        '
        Me.Ueb_AZt_Prüfen.Icon = CType(resources.GetObject("Ueb_AZt_Prüfen.Icon"), System.Drawing.Icon)
        Me.Ueb_AZt_Prüfen.Key = "Ueb_AZt_Prüfen"
        Me.Ueb_AZt_Prüfen.Name = "Ueb_AZt_Prüfen"
        Me.Ueb_AZt_Prüfen.Text = "Zeitmeldungen prüfen (online)"
        '
        'Neu_AZt_ManuellBelege
        '
        Me.Neu_AZt_ManuellBelege.Icon = CType(resources.GetObject("Neu_AZt_ManuellBelege.Icon"), System.Drawing.Icon)
        Me.Neu_AZt_ManuellBelege.Key = "Neu_AZt_ManuellBelege"
        Me.Neu_AZt_ManuellBelege.Name = "Neu_AZt_ManuellBelege"
        Me.Neu_AZt_ManuellBelege.Text = "Neue Belegzeile"
        '
        'Bea_AZt_LöschenBelege
        '
        Me.Bea_AZt_LöschenBelege.Icon = CType(resources.GetObject("Bea_AZt_LöschenBelege.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_LöschenBelege.Key = "Bea_AZt_LöschenBelege"
        Me.Bea_AZt_LöschenBelege.Name = "Bea_AZt_LöschenBelege"
        Me.Bea_AZt_LöschenBelege.Text = "Belegzeile löschen"
        '
        'Bea_AZt_KopierenBelege
        '
        Me.Bea_AZt_KopierenBelege.Icon = CType(resources.GetObject("Bea_AZt_KopierenBelege.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_KopierenBelege.Key = "Bea_AZt_KopierenBelege"
        Me.Bea_AZt_KopierenBelege.Name = "Bea_AZt_KopierenBelege"
        Me.Bea_AZt_KopierenBelege.Text = "Belegzeile kopieren"
        '
        'Cont_Neu_AZt
        '
        Me.Cont_Neu_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_AZt_Manuell1})
        Me.Cont_Neu_AZt.Key = "Cont_Neu_AZt"
        Me.Cont_Neu_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Neu_AZt_Manuell1
        '
        Me.Neu_AZt_Manuell1.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell1.Name = "Neu_AZt_Manuell1"
        '
        'Cont_Bearb_AZt
        '
        Me.Cont_Bearb_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_AZt_Löschen1, Me.Bea_AZt_Kopieren1})
        Me.Cont_Bearb_AZt.Key = "Cont_Bearb_AZt"
        Me.Cont_Bearb_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Bea_AZt_Löschen1
        '
        Me.Bea_AZt_Löschen1.Key = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen1.Name = "Bea_AZt_Löschen1"
        '
        'Bea_AZt_Kopieren1
        '
        Me.Bea_AZt_Kopieren1.Key = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren1.Name = "Bea_AZt_Kopieren1"
        '
        'Cont_Aktionen_AZt
        '
        Me.Cont_Aktionen_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Aktionen_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.AKt_AZt_Prüfen1, Me.Akt_AZt_Versenden1, Me.Separator1, Me.Akt_AZt_Erfassen1})
        Me.Cont_Aktionen_AZt.Key = "Cont_Aktionen_AZt"
        Me.Cont_Aktionen_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Aktionen_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Aktionen_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'AKt_AZt_Prüfen1
        '
        Me.AKt_AZt_Prüfen1.Key = "AKt_AZt_Prüfen"
        Me.AKt_AZt_Prüfen1.Name = "AKt_AZt_Prüfen1"
        '
        'Akt_AZt_Versenden1
        '
        Me.Akt_AZt_Versenden1.Key = "Akt_AZt_Versenden"
        Me.Akt_AZt_Versenden1.Name = "Akt_AZt_Versenden1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'Akt_AZt_Erfassen1
        '
        Me.Akt_AZt_Erfassen1.Key = "Akt_AZt_Erfassen"
        Me.Akt_AZt_Erfassen1.Name = "Akt_AZt_Erfassen1"
        '
        'Cont_Neu_AZtBelege
        '
        Me.Cont_Neu_AZtBelege.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_AZtBelege.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_AZt_ManuellBelege1})
        Me.Cont_Neu_AZtBelege.Key = "Cont_Neu_AZtBelege"
        Me.Cont_Neu_AZtBelege.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_AZtBelege.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_AZtBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Neu_AZt_ManuellBelege1
        '
        Me.Neu_AZt_ManuellBelege1.Key = "Neu_AZt_ManuellBelege"
        Me.Neu_AZt_ManuellBelege1.Name = "Neu_AZt_ManuellBelege1"
        '
        'Cont_Bearb_AZtBelege
        '
        Me.Cont_Bearb_AZtBelege.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_AZtBelege.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_AZt_LöschenBelege1, Me.Bea_AZt_KopierenBelege1})
        Me.Cont_Bearb_AZtBelege.Key = "Cont_Bearb_AZtBelege"
        Me.Cont_Bearb_AZtBelege.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_AZtBelege.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_AZtBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Bea_AZt_LöschenBelege1
        '
        Me.Bea_AZt_LöschenBelege1.Key = "Bea_AZt_LöschenBelege"
        Me.Bea_AZt_LöschenBelege1.Name = "Bea_AZt_LöschenBelege1"
        '
        'Bea_AZt_KopierenBelege1
        '
        Me.Bea_AZt_KopierenBelege1.Key = "Bea_AZt_KopierenBelege"
        Me.Bea_AZt_KopierenBelege1.Name = "Bea_AZt_KopierenBelege1"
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
        Me.TopRebar1.Size = New System.Drawing.Size(1069, 0)
        '
        'Ueb_AZt_Prüfen1
        '
        Me.Ueb_AZt_Prüfen1.Key = "Ueb_AZt_Prüfen"
        Me.Ueb_AZt_Prüfen1.Name = "Ueb_AZt_Prüfen1"
        '
        'num_Ueb_Jahr
        '
        Me.num_Ueb_Jahr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.num_Ueb_Jahr.Location = New System.Drawing.Point(978, 7)
        Me.num_Ueb_Jahr.Maximum = New Decimal(New Integer() {2999, 0, 0, 0})
        Me.num_Ueb_Jahr.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.num_Ueb_Jahr.Name = "num_Ueb_Jahr"
        Me.num_Ueb_Jahr.Size = New System.Drawing.Size(78, 23)
        Me.num_Ueb_Jahr.TabIndex = 2
        Me.num_Ueb_Jahr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_Ueb_Jahr.Value = New Decimal(New Integer() {2011, 0, 0, 0})
        '
        'cb_Ueb_Monat
        '
        Me.cb_Ueb_Monat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Ueb_Monat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Ueb_Monat.FormattingEnabled = True
        Me.cb_Ueb_Monat.Items.AddRange(New Object() {"Januar", "Februar", "März", "April", "Mai", "Juni", "Juli", "August", "September", "Oktober", "November", "Dezember"})
        Me.cb_Ueb_Monat.Location = New System.Drawing.Point(834, 6)
        Me.cb_Ueb_Monat.MaxDropDownItems = 12
        Me.cb_Ueb_Monat.Name = "cb_Ueb_Monat"
        Me.cb_Ueb_Monat.Size = New System.Drawing.Size(140, 24)
        Me.cb_Ueb_Monat.TabIndex = 1
        '
        'ZeitmeldungUebersicht
        '
        Me.ZeitmeldungUebersicht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZeitmeldungUebersicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZeitmeldungUebersicht.Location = New System.Drawing.Point(2, 34)
        Me.ZeitmeldungUebersicht.Name = "ZeitmeldungUebersicht"
        Me.ZeitmeldungUebersicht.Size = New System.Drawing.Size(1056, 386)
        Me.ZeitmeldungUebersicht.TabIndex = 0
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.Grid_Arbeitszeit)
        Me.UiTabPage2.Controls.Add(Me.gb_ArbeitszeitErfassungshilfe)
        Me.UiTabPage2.Controls.Add(Me.but_Erfassungshilfe)
        Me.UiTabPage2.Controls.Add(Me.but_Erf_DatumWeiter)
        Me.UiTabPage2.Controls.Add(Me.but_Erf_DatumZurück)
        Me.UiTabPage2.Controls.Add(Me.tb_Erf_LetzterVersand)
        Me.UiTabPage2.Controls.Add(Me.tb_Erf_LetztePrüfung)
        Me.UiTabPage2.Controls.Add(Me.Label3)
        Me.UiTabPage2.Controls.Add(Me.Label2)
        Me.UiTabPage2.Controls.Add(Me.but_AZt_Aktionen)
        Me.UiTabPage2.Controls.Add(Me.lbl_ErfassungSummeAzt)
        Me.UiTabPage2.Controls.Add(Me.Label1)
        Me.UiTabPage2.Controls.Add(Me.but_Azt_Bearbeiten)
        Me.UiTabPage2.Controls.Add(Me.but_Azt_Neu)
        Me.UiTabPage2.Controls.Add(Me.dt_ErfassungTag)
        Me.UiTabPage2.Controls.Add(Me.Label4)
        Me.UiTabPage2.Icon = CType(resources.GetObject("UiTabPage2.Icon"), System.Drawing.Icon)
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(1059, 483)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Erfassung Zeiten"
        '
        'Grid_Arbeitszeit
        '
        Me.Grid_Arbeitszeit.AllowAddNew = True
        Me.Grid_Arbeitszeit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Arbeitszeit.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Arbeitszeit.ColumnInfo = resources.GetString("Grid_Arbeitszeit.ColumnInfo")
        Me.Grid_Arbeitszeit.ExtendLastCol = True
        Me.Grid_Arbeitszeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Arbeitszeit.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.Location = New System.Drawing.Point(2, 34)
        Me.Grid_Arbeitszeit.Name = "Grid_Arbeitszeit"
        Me.Grid_Arbeitszeit.Rows.Count = 1
        Me.Grid_Arbeitszeit.Rows.DefaultSize = 19
        Me.Grid_Arbeitszeit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Arbeitszeit.ShowCellLabels = True
        Me.Grid_Arbeitszeit.Size = New System.Drawing.Size(1056, 386)
        Me.Grid_Arbeitszeit.StyleInfo = resources.GetString("Grid_Arbeitszeit.StyleInfo")
        Me.Grid_Arbeitszeit.TabIndex = 16
        '
        'gb_ArbeitszeitErfassungshilfe
        '
        Me.gb_ArbeitszeitErfassungshilfe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.Label16)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.time_BIS)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.Label18)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.time_VON)
        Me.gb_ArbeitszeitErfassungshilfe.Enabled = False
        Me.gb_ArbeitszeitErfassungshilfe.Location = New System.Drawing.Point(3, 219)
        Me.gb_ArbeitszeitErfassungshilfe.Name = "gb_ArbeitszeitErfassungshilfe"
        Me.gb_ArbeitszeitErfassungshilfe.Size = New System.Drawing.Size(1055, 201)
        Me.gb_ArbeitszeitErfassungshilfe.TabIndex = 31
        Me.gb_ArbeitszeitErfassungshilfe.TabStop = False
        Me.gb_ArbeitszeitErfassungshilfe.Text = "Erfassungshilfe"
        Me.gb_ArbeitszeitErfassungshilfe.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(302, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 17)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Bis:"
        '
        'time_BIS
        '
        Me.time_BIS.Location = New System.Drawing.Point(305, 49)
        Me.time_BIS.Name = "time_BIS"
        Me.time_BIS.Size = New System.Drawing.Size(294, 144)
        Me.time_BIS.TabIndex = 24
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 29)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 17)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Von:"
        '
        'time_VON
        '
        Me.time_VON.Location = New System.Drawing.Point(5, 49)
        Me.time_VON.Name = "time_VON"
        Me.time_VON.Size = New System.Drawing.Size(294, 144)
        Me.time_VON.TabIndex = 22
        '
        'but_Erfassungshilfe
        '
        Me.but_Erfassungshilfe.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Erfassungshilfe.Image = My.Resources.Resources.document_time
        Me.but_Erfassungshilfe.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Erfassungshilfe.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erfassungshilfe.Location = New System.Drawing.Point(476, 3)
        Me.but_Erfassungshilfe.Name = "but_Erfassungshilfe"
        Me.but_Erfassungshilfe.Size = New System.Drawing.Size(150, 29)
        Me.but_Erfassungshilfe.TabIndex = 30
        Me.but_Erfassungshilfe.Text = "Erfassungshilfe"
        Me.but_Erfassungshilfe.ToolTipText = "Erfassungshilfe öffnen"
        Me.but_Erfassungshilfe.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Erf_DatumWeiter
        '
        Me.but_Erf_DatumWeiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Erf_DatumWeiter.Image = My.Resources.Resources.navigate_right
        Me.but_Erf_DatumWeiter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Erf_DatumWeiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erf_DatumWeiter.Location = New System.Drawing.Point(1031, 3)
        Me.but_Erf_DatumWeiter.Name = "but_Erf_DatumWeiter"
        Me.but_Erf_DatumWeiter.Size = New System.Drawing.Size(25, 29)
        Me.but_Erf_DatumWeiter.TabIndex = 29
        Me.but_Erf_DatumWeiter.ToolTipText = "Einen Tag weiter"
        Me.but_Erf_DatumWeiter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Erf_DatumZurück
        '
        Me.but_Erf_DatumZurück.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Erf_DatumZurück.Image = My.Resources.Resources.navigate_left
        Me.but_Erf_DatumZurück.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Erf_DatumZurück.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erf_DatumZurück.Location = New System.Drawing.Point(786, 3)
        Me.but_Erf_DatumZurück.Name = "but_Erf_DatumZurück"
        Me.but_Erf_DatumZurück.Size = New System.Drawing.Size(25, 29)
        Me.but_Erf_DatumZurück.TabIndex = 28
        Me.but_Erf_DatumZurück.ToolTipText = "Einen Tag zurück"
        Me.but_Erf_DatumZurück.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Erf_LetzterVersand
        '
        Me.tb_Erf_LetzterVersand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Erf_LetzterVersand.Location = New System.Drawing.Point(875, 452)
        Me.tb_Erf_LetzterVersand.Name = "tb_Erf_LetzterVersand"
        Me.tb_Erf_LetzterVersand.ReadOnly = True
        Me.tb_Erf_LetzterVersand.Size = New System.Drawing.Size(178, 23)
        Me.tb_Erf_LetzterVersand.TabIndex = 27
        '
        'tb_Erf_LetztePrüfung
        '
        Me.tb_Erf_LetztePrüfung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Erf_LetztePrüfung.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Erf_LetztePrüfung.Location = New System.Drawing.Point(875, 427)
        Me.tb_Erf_LetztePrüfung.Name = "tb_Erf_LetztePrüfung"
        Me.tb_Erf_LetztePrüfung.ReadOnly = True
        Me.tb_Erf_LetztePrüfung.Size = New System.Drawing.Size(178, 23)
        Me.tb_Erf_LetztePrüfung.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(639, 424)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 28)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Letzte erfolgreiche Prüfung:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(639, 450)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 28)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Letzter Versand:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_AZt_Aktionen
        '
        Me.but_AZt_Aktionen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_AZt_Aktionen.DropDownContextMenu = Me.Cont_Aktionen_AZt
        Me.but_AZt_Aktionen.Image = My.Resources.Resources.replace2
        Me.but_AZt_Aktionen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AZt_Aktionen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AZt_Aktionen.Location = New System.Drawing.Point(320, 3)
        Me.but_AZt_Aktionen.Name = "but_AZt_Aktionen"
        Me.but_AZt_Aktionen.Size = New System.Drawing.Size(150, 29)
        Me.but_AZt_Aktionen.TabIndex = 22
        Me.but_AZt_Aktionen.Text = "Aktionen"
        Me.but_AZt_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_ErfassungSummeAzt
        '
        Me.lbl_ErfassungSummeAzt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_ErfassungSummeAzt.Location = New System.Drawing.Point(233, 450)
        Me.lbl_ErfassungSummeAzt.Name = "lbl_ErfassungSummeAzt"
        Me.lbl_ErfassungSummeAzt.Size = New System.Drawing.Size(103, 28)
        Me.lbl_ErfassungSummeAzt.TabIndex = 21
        Me.lbl_ErfassungSummeAzt.Text = "0"
        Me.lbl_ErfassungSummeAzt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(8, 450)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(219, 28)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Summe Arb.Zeit (Std):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Azt_Bearbeiten
        '
        Me.but_Azt_Bearbeiten.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Azt_Bearbeiten.DropDownContextMenu = Me.Cont_Bearb_AZt
        Me.but_Azt_Bearbeiten.Image = My.Resources.Resources.element_into
        Me.but_Azt_Bearbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Azt_Bearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_Bearbeiten.Location = New System.Drawing.Point(164, 3)
        Me.but_Azt_Bearbeiten.Name = "but_Azt_Bearbeiten"
        Me.but_Azt_Bearbeiten.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_Bearbeiten.TabIndex = 19
        Me.but_Azt_Bearbeiten.Text = "Bearbeiten"
        Me.but_Azt_Bearbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Azt_Neu
        '
        Me.but_Azt_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Azt_Neu.DropDownContextMenu = Me.Cont_Neu_AZt
        Me.but_Azt_Neu.Image = My.Resources.Resources.element_add
        Me.but_Azt_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Azt_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_Neu.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Azt_Neu.Location = New System.Drawing.Point(8, 3)
        Me.but_Azt_Neu.Name = "but_Azt_Neu"
        Me.but_Azt_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_Neu.TabIndex = 18
        Me.but_Azt_Neu.Text = "Neu"
        Me.but_Azt_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'dt_ErfassungTag
        '
        Me.dt_ErfassungTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dt_ErfassungTag.Location = New System.Drawing.Point(812, 6)
        Me.dt_ErfassungTag.MaxDate = New Date(3000, 12, 31, 0, 0, 0, 0)
        Me.dt_ErfassungTag.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dt_ErfassungTag.Name = "dt_ErfassungTag"
        Me.dt_ErfassungTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dt_ErfassungTag.Size = New System.Drawing.Size(218, 23)
        Me.dt_ErfassungTag.TabIndex = 17
        Me.dt_ErfassungTag.Value = New Date(2011, 7, 5, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(2, 423)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1054, 56)
        Me.Label4.TabIndex = 25
        '
        'UiTabPage4
        '
        Me.UiTabPage4.Controls.Add(Me.but_AZt_AktionenBelege)
        Me.UiTabPage4.Controls.Add(Me.but_Azt_BearbeitenBelege)
        Me.UiTabPage4.Controls.Add(Me.but_Azt_NeuBelege)
        Me.UiTabPage4.Controls.Add(Me.Grid_ArbeitszeitBelege)
        Me.UiTabPage4.Controls.Add(Me.tb_Erf_LetzterVersandBelege)
        Me.UiTabPage4.Controls.Add(Me.tb_Erf_LetztePrüfungBelege)
        Me.UiTabPage4.Controls.Add(Me.Label11)
        Me.UiTabPage4.Controls.Add(Me.Label12)
        Me.UiTabPage4.Controls.Add(Me.Label15)
        Me.UiTabPage4.Controls.Add(Me.but_Erf_DatumWeiterBelege)
        Me.UiTabPage4.Controls.Add(Me.but_Erf_DatumZurückBelege)
        Me.UiTabPage4.Controls.Add(Me.dt_ErfassungTagBelege)
        Me.UiTabPage4.Icon = CType(resources.GetObject("UiTabPage4.Icon"), System.Drawing.Icon)
        Me.UiTabPage4.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage4.Name = "UiTabPage4"
        Me.UiTabPage4.Size = New System.Drawing.Size(762, 483)
        Me.UiTabPage4.TabStop = True
        Me.UiTabPage4.Text = "Erfassung Belege (0)"
        '
        'but_AZt_AktionenBelege
        '
        Me.but_AZt_AktionenBelege.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_AZt_AktionenBelege.DropDownContextMenu = Me.Cont_Aktionen_AZt
        Me.but_AZt_AktionenBelege.Image = My.Resources.Resources.replace2
        Me.but_AZt_AktionenBelege.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AZt_AktionenBelege.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AZt_AktionenBelege.Location = New System.Drawing.Point(320, 3)
        Me.but_AZt_AktionenBelege.Name = "but_AZt_AktionenBelege"
        Me.but_AZt_AktionenBelege.Size = New System.Drawing.Size(150, 29)
        Me.but_AZt_AktionenBelege.TabIndex = 43
        Me.but_AZt_AktionenBelege.Text = "Aktionen"
        Me.but_AZt_AktionenBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Azt_BearbeitenBelege
        '
        Me.but_Azt_BearbeitenBelege.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Azt_BearbeitenBelege.DropDownContextMenu = Me.Cont_Bearb_AZtBelege
        Me.but_Azt_BearbeitenBelege.Image = My.Resources.Resources.element_into
        Me.but_Azt_BearbeitenBelege.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Azt_BearbeitenBelege.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_BearbeitenBelege.Location = New System.Drawing.Point(164, 3)
        Me.but_Azt_BearbeitenBelege.Name = "but_Azt_BearbeitenBelege"
        Me.but_Azt_BearbeitenBelege.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_BearbeitenBelege.TabIndex = 42
        Me.but_Azt_BearbeitenBelege.Text = "Bearbeiten"
        Me.but_Azt_BearbeitenBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Azt_NeuBelege
        '
        Me.but_Azt_NeuBelege.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Azt_NeuBelege.DropDownContextMenu = Me.Cont_Neu_AZtBelege
        Me.but_Azt_NeuBelege.Image = My.Resources.Resources.element_add
        Me.but_Azt_NeuBelege.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Azt_NeuBelege.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_NeuBelege.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Azt_NeuBelege.Location = New System.Drawing.Point(8, 3)
        Me.but_Azt_NeuBelege.Name = "but_Azt_NeuBelege"
        Me.but_Azt_NeuBelege.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_NeuBelege.TabIndex = 41
        Me.but_Azt_NeuBelege.Text = "Neu"
        Me.but_Azt_NeuBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_ArbeitszeitBelege
        '
        Me.Grid_ArbeitszeitBelege.AllowAddNew = True
        Me.Grid_ArbeitszeitBelege.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_ArbeitszeitBelege.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_ArbeitszeitBelege.ColumnInfo = resources.GetString("Grid_ArbeitszeitBelege.ColumnInfo")
        Me.Grid_ArbeitszeitBelege.ExtendLastCol = True
        Me.Grid_ArbeitszeitBelege.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_ArbeitszeitBelege.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_ArbeitszeitBelege.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_ArbeitszeitBelege.Location = New System.Drawing.Point(2, 34)
        Me.Grid_ArbeitszeitBelege.Name = "Grid_ArbeitszeitBelege"
        Me.Grid_ArbeitszeitBelege.Rows.Count = 1
        Me.Grid_ArbeitszeitBelege.Rows.DefaultSize = 19
        Me.Grid_ArbeitszeitBelege.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_ArbeitszeitBelege.ShowCellLabels = True
        Me.Grid_ArbeitszeitBelege.Size = New System.Drawing.Size(759, 386)
        Me.Grid_ArbeitszeitBelege.StyleInfo = resources.GetString("Grid_ArbeitszeitBelege.StyleInfo")
        Me.Grid_ArbeitszeitBelege.TabIndex = 40
        '
        'tb_Erf_LetzterVersandBelege
        '
        Me.tb_Erf_LetzterVersandBelege.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Erf_LetzterVersandBelege.Location = New System.Drawing.Point(578, 452)
        Me.tb_Erf_LetzterVersandBelege.Name = "tb_Erf_LetzterVersandBelege"
        Me.tb_Erf_LetzterVersandBelege.ReadOnly = True
        Me.tb_Erf_LetzterVersandBelege.Size = New System.Drawing.Size(178, 23)
        Me.tb_Erf_LetzterVersandBelege.TabIndex = 39
        '
        'tb_Erf_LetztePrüfungBelege
        '
        Me.tb_Erf_LetztePrüfungBelege.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Erf_LetztePrüfungBelege.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Erf_LetztePrüfungBelege.Location = New System.Drawing.Point(578, 427)
        Me.tb_Erf_LetztePrüfungBelege.Name = "tb_Erf_LetztePrüfungBelege"
        Me.tb_Erf_LetztePrüfungBelege.ReadOnly = True
        Me.tb_Erf_LetztePrüfungBelege.Size = New System.Drawing.Size(178, 23)
        Me.tb_Erf_LetztePrüfungBelege.TabIndex = 38
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(342, 424)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(230, 28)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Letzte erfolgreiche Prüfung:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(342, 450)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(230, 28)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Letzter Versand:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(2, 423)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(757, 56)
        Me.Label15.TabIndex = 37
        '
        'but_Erf_DatumWeiterBelege
        '
        Me.but_Erf_DatumWeiterBelege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Erf_DatumWeiterBelege.Image = My.Resources.Resources.navigate_right
        Me.but_Erf_DatumWeiterBelege.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Erf_DatumWeiterBelege.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erf_DatumWeiterBelege.Location = New System.Drawing.Point(734, 3)
        Me.but_Erf_DatumWeiterBelege.Name = "but_Erf_DatumWeiterBelege"
        Me.but_Erf_DatumWeiterBelege.Size = New System.Drawing.Size(25, 29)
        Me.but_Erf_DatumWeiterBelege.TabIndex = 32
        Me.but_Erf_DatumWeiterBelege.ToolTipText = "Einen Tag weiter"
        Me.but_Erf_DatumWeiterBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Erf_DatumZurückBelege
        '
        Me.but_Erf_DatumZurückBelege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Erf_DatumZurückBelege.Image = My.Resources.Resources.navigate_left
        Me.but_Erf_DatumZurückBelege.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Erf_DatumZurückBelege.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erf_DatumZurückBelege.Location = New System.Drawing.Point(489, 3)
        Me.but_Erf_DatumZurückBelege.Name = "but_Erf_DatumZurückBelege"
        Me.but_Erf_DatumZurückBelege.Size = New System.Drawing.Size(25, 29)
        Me.but_Erf_DatumZurückBelege.TabIndex = 31
        Me.but_Erf_DatumZurückBelege.ToolTipText = "Einen Tag zurück"
        Me.but_Erf_DatumZurückBelege.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'dt_ErfassungTagBelege
        '
        Me.dt_ErfassungTagBelege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dt_ErfassungTagBelege.Location = New System.Drawing.Point(515, 6)
        Me.dt_ErfassungTagBelege.MaxDate = New Date(3000, 12, 31, 0, 0, 0, 0)
        Me.dt_ErfassungTagBelege.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dt_ErfassungTagBelege.Name = "dt_ErfassungTagBelege"
        Me.dt_ErfassungTagBelege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dt_ErfassungTagBelege.Size = New System.Drawing.Size(218, 23)
        Me.dt_ErfassungTagBelege.TabIndex = 30
        Me.dt_ErfassungTagBelege.Value = New Date(2011, 7, 5, 0, 0, 0, 0)
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.lbl_DruckVorschauSummeAzt)
        Me.UiTabPage3.Controls.Add(Me.Label17)
        Me.UiTabPage3.Controls.Add(Me.but_DruckVorschauMonat)
        Me.UiTabPage3.Controls.Add(Me.but_DruckVorschauWoche)
        Me.UiTabPage3.Controls.Add(Me.but_DruckVorschauTag)
        Me.UiTabPage3.Controls.Add(Me.Grid_ArbeitszeitDruck)
        Me.UiTabPage3.Controls.Add(Me.but_DruckenMonat)
        Me.UiTabPage3.Controls.Add(Me.lbl_DruckMonat)
        Me.UiTabPage3.Controls.Add(Me.lbl_DruckWoche)
        Me.UiTabPage3.Controls.Add(Me.but_DruckenWoche)
        Me.UiTabPage3.Controls.Add(Me.lbl_Drucken)
        Me.UiTabPage3.Controls.Add(Me.but_Druck_DatumWeiter)
        Me.UiTabPage3.Controls.Add(Me.but_Druck_DatumZurück)
        Me.UiTabPage3.Controls.Add(Me.tb_Druck_LetzterVersand)
        Me.UiTabPage3.Controls.Add(Me.tb_Druck_LetztePrüfung)
        Me.UiTabPage3.Controls.Add(Me.Label9)
        Me.UiTabPage3.Controls.Add(Me.Label10)
        Me.UiTabPage3.Controls.Add(Me.Label6)
        Me.UiTabPage3.Controls.Add(Me.but_Drucken)
        Me.UiTabPage3.Controls.Add(Me.dt_DruckTag)
        Me.UiTabPage3.Icon = CType(resources.GetObject("UiTabPage3.Icon"), System.Drawing.Icon)
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(762, 483)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Text = "Druck / Zusammenfassung"
        '
        'lbl_DruckVorschauSummeAzt
        '
        Me.lbl_DruckVorschauSummeAzt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DruckVorschauSummeAzt.Location = New System.Drawing.Point(233, 450)
        Me.lbl_DruckVorschauSummeAzt.Name = "lbl_DruckVorschauSummeAzt"
        Me.lbl_DruckVorschauSummeAzt.Size = New System.Drawing.Size(103, 28)
        Me.lbl_DruckVorschauSummeAzt.TabIndex = 46
        Me.lbl_DruckVorschauSummeAzt.Text = "0"
        Me.lbl_DruckVorschauSummeAzt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(8, 450)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(219, 28)
        Me.Label17.TabIndex = 45
        Me.Label17.Text = "Summe Arb.Zeit (Std):"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_DruckVorschauMonat
        '
        Me.but_DruckVorschauMonat.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_DruckVorschauMonat.Image = My.Resources.Resources.replace2
        Me.but_DruckVorschauMonat.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_DruckVorschauMonat.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DruckVorschauMonat.Location = New System.Drawing.Point(164, 73)
        Me.but_DruckVorschauMonat.Name = "but_DruckVorschauMonat"
        Me.but_DruckVorschauMonat.Size = New System.Drawing.Size(69, 29)
        Me.but_DruckVorschauMonat.TabIndex = 44
        Me.but_DruckVorschauMonat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_DruckVorschauWoche
        '
        Me.but_DruckVorschauWoche.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_DruckVorschauWoche.Image = My.Resources.Resources.replace2
        Me.but_DruckVorschauWoche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_DruckVorschauWoche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DruckVorschauWoche.Location = New System.Drawing.Point(164, 38)
        Me.but_DruckVorschauWoche.Name = "but_DruckVorschauWoche"
        Me.but_DruckVorschauWoche.Size = New System.Drawing.Size(69, 29)
        Me.but_DruckVorschauWoche.TabIndex = 43
        Me.but_DruckVorschauWoche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_DruckVorschauTag
        '
        Me.but_DruckVorschauTag.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_DruckVorschauTag.Image = My.Resources.Resources.replace2
        Me.but_DruckVorschauTag.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_DruckVorschauTag.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DruckVorschauTag.Location = New System.Drawing.Point(164, 3)
        Me.but_DruckVorschauTag.Name = "but_DruckVorschauTag"
        Me.but_DruckVorschauTag.Size = New System.Drawing.Size(69, 29)
        Me.but_DruckVorschauTag.TabIndex = 42
        Me.but_DruckVorschauTag.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_ArbeitszeitDruck
        '
        Me.Grid_ArbeitszeitDruck.AllowEditing = False
        Me.Grid_ArbeitszeitDruck.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_ArbeitszeitDruck.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_ArbeitszeitDruck.ColumnInfo = resources.GetString("Grid_ArbeitszeitDruck.ColumnInfo")
        Me.Grid_ArbeitszeitDruck.ExtendLastCol = True
        Me.Grid_ArbeitszeitDruck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_ArbeitszeitDruck.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_ArbeitszeitDruck.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_ArbeitszeitDruck.Location = New System.Drawing.Point(2, 108)
        Me.Grid_ArbeitszeitDruck.Name = "Grid_ArbeitszeitDruck"
        Me.Grid_ArbeitszeitDruck.Rows.Count = 1
        Me.Grid_ArbeitszeitDruck.Rows.DefaultSize = 19
        Me.Grid_ArbeitszeitDruck.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_ArbeitszeitDruck.ShowCellLabels = True
        Me.Grid_ArbeitszeitDruck.Size = New System.Drawing.Size(759, 312)
        Me.Grid_ArbeitszeitDruck.StyleInfo = resources.GetString("Grid_ArbeitszeitDruck.StyleInfo")
        Me.Grid_ArbeitszeitDruck.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.Grid_ArbeitszeitDruck.TabIndex = 41
        '
        'but_DruckenMonat
        '
        Me.but_DruckenMonat.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_DruckenMonat.Image = My.Resources.Resources.printer_1
        Me.but_DruckenMonat.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_DruckenMonat.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DruckenMonat.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_DruckenMonat.Location = New System.Drawing.Point(8, 73)
        Me.but_DruckenMonat.Name = "but_DruckenMonat"
        Me.but_DruckenMonat.Size = New System.Drawing.Size(150, 29)
        Me.but_DruckenMonat.TabIndex = 40
        Me.but_DruckenMonat.Text = "Druck Monat"
        Me.but_DruckenMonat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_DruckMonat
        '
        Me.lbl_DruckMonat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_DruckMonat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_DruckMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DruckMonat.Location = New System.Drawing.Point(489, 78)
        Me.lbl_DruckMonat.Name = "lbl_DruckMonat"
        Me.lbl_DruckMonat.Size = New System.Drawing.Size(270, 25)
        Me.lbl_DruckMonat.TabIndex = 39
        Me.lbl_DruckMonat.Text = "Monat: -"
        Me.lbl_DruckMonat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_DruckWoche
        '
        Me.lbl_DruckWoche.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_DruckWoche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_DruckWoche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DruckWoche.Location = New System.Drawing.Point(489, 42)
        Me.lbl_DruckWoche.Name = "lbl_DruckWoche"
        Me.lbl_DruckWoche.Size = New System.Drawing.Size(270, 25)
        Me.lbl_DruckWoche.TabIndex = 38
        Me.lbl_DruckWoche.Text = "KW: -"
        Me.lbl_DruckWoche.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'but_DruckenWoche
        '
        Me.but_DruckenWoche.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_DruckenWoche.Image = My.Resources.Resources.printer_1
        Me.but_DruckenWoche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_DruckenWoche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DruckenWoche.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_DruckenWoche.Location = New System.Drawing.Point(8, 38)
        Me.but_DruckenWoche.Name = "but_DruckenWoche"
        Me.but_DruckenWoche.Size = New System.Drawing.Size(150, 29)
        Me.but_DruckenWoche.TabIndex = 37
        Me.but_DruckenWoche.Text = "Druck Woche"
        Me.but_DruckenWoche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Drucken
        '
        Me.lbl_Drucken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Drucken.Location = New System.Drawing.Point(249, 3)
        Me.lbl_Drucken.Name = "lbl_Drucken"
        Me.lbl_Drucken.Size = New System.Drawing.Size(215, 99)
        Me.lbl_Drucken.TabIndex = 36
        Me.lbl_Drucken.Text = "Vor dem Druck der Zeitmeldung für einen Tag, sollte der Versand der Meldung erfol" &
    "gt sein."
        Me.lbl_Drucken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'but_Druck_DatumWeiter
        '
        Me.but_Druck_DatumWeiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Druck_DatumWeiter.Image = My.Resources.Resources.navigate_right
        Me.but_Druck_DatumWeiter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Druck_DatumWeiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Druck_DatumWeiter.Location = New System.Drawing.Point(734, 3)
        Me.but_Druck_DatumWeiter.Name = "but_Druck_DatumWeiter"
        Me.but_Druck_DatumWeiter.Size = New System.Drawing.Size(25, 29)
        Me.but_Druck_DatumWeiter.TabIndex = 35
        Me.but_Druck_DatumWeiter.ToolTipText = "Einen Tag weiter"
        Me.but_Druck_DatumWeiter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Druck_DatumZurück
        '
        Me.but_Druck_DatumZurück.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Druck_DatumZurück.Image = My.Resources.Resources.navigate_left
        Me.but_Druck_DatumZurück.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Druck_DatumZurück.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Druck_DatumZurück.Location = New System.Drawing.Point(489, 3)
        Me.but_Druck_DatumZurück.Name = "but_Druck_DatumZurück"
        Me.but_Druck_DatumZurück.Size = New System.Drawing.Size(25, 29)
        Me.but_Druck_DatumZurück.TabIndex = 34
        Me.but_Druck_DatumZurück.ToolTipText = "Einen Tag zurück"
        Me.but_Druck_DatumZurück.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Druck_LetzterVersand
        '
        Me.tb_Druck_LetzterVersand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Druck_LetzterVersand.Location = New System.Drawing.Point(578, 452)
        Me.tb_Druck_LetzterVersand.Name = "tb_Druck_LetzterVersand"
        Me.tb_Druck_LetzterVersand.ReadOnly = True
        Me.tb_Druck_LetzterVersand.Size = New System.Drawing.Size(178, 23)
        Me.tb_Druck_LetzterVersand.TabIndex = 31
        '
        'tb_Druck_LetztePrüfung
        '
        Me.tb_Druck_LetztePrüfung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Druck_LetztePrüfung.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Druck_LetztePrüfung.Location = New System.Drawing.Point(578, 427)
        Me.tb_Druck_LetztePrüfung.Name = "tb_Druck_LetztePrüfung"
        Me.tb_Druck_LetztePrüfung.ReadOnly = True
        Me.tb_Druck_LetztePrüfung.Size = New System.Drawing.Size(178, 23)
        Me.tb_Druck_LetztePrüfung.TabIndex = 30
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(342, 424)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(230, 28)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Letzte erfolgreiche Prüfung:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(342, 450)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(230, 28)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Letzter Versand:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(2, 423)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(757, 56)
        Me.Label6.TabIndex = 26
        '
        'but_Drucken
        '
        Me.but_Drucken.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Drucken.Image = My.Resources.Resources.printer_1
        Me.but_Drucken.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Drucken.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Drucken.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Drucken.Location = New System.Drawing.Point(8, 3)
        Me.but_Drucken.Name = "but_Drucken"
        Me.but_Drucken.Size = New System.Drawing.Size(150, 29)
        Me.but_Drucken.TabIndex = 19
        Me.but_Drucken.Text = "Druck Tag"
        Me.but_Drucken.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'dt_DruckTag
        '
        Me.dt_DruckTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dt_DruckTag.Location = New System.Drawing.Point(515, 6)
        Me.dt_DruckTag.MaxDate = New Date(3000, 12, 31, 0, 0, 0, 0)
        Me.dt_DruckTag.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dt_DruckTag.Name = "dt_DruckTag"
        Me.dt_DruckTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dt_DruckTag.Size = New System.Drawing.Size(218, 23)
        Me.dt_DruckTag.TabIndex = 18
        Me.dt_DruckTag.Value = New Date(2011, 7, 5, 0, 0, 0, 0)
        '
        'UiTabPage5
        '
        Me.UiTabPage5.Controls.Add(Me.but_Sonstiges_DetailsGleitzeit)
        Me.UiTabPage5.Controls.Add(Me.but_Sonstiges_DetailsUrlaub)
        Me.UiTabPage5.Controls.Add(Me.gb_Sonst_Gleitzeit)
        Me.UiTabPage5.Controls.Add(Me.tb_Sonst_LetztePruefung)
        Me.UiTabPage5.Controls.Add(Me.Label13)
        Me.UiTabPage5.Controls.Add(Me.but_Sonstiges_Aktualisieren)
        Me.UiTabPage5.Controls.Add(Me.Label14)
        Me.UiTabPage5.Controls.Add(Me.gb_Sonst_Urlaub)
        Me.UiTabPage5.Controls.Add(Me.Grid_Sonst_Details)
        Me.UiTabPage5.Icon = CType(resources.GetObject("UiTabPage5.Icon"), System.Drawing.Icon)
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(762, 483)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.Text = "Zeitkonten"
        '
        'but_Sonstiges_DetailsGleitzeit
        '
        Me.but_Sonstiges_DetailsGleitzeit.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Sonstiges_DetailsGleitzeit.Image = My.Resources.Resources.document_view
        Me.but_Sonstiges_DetailsGleitzeit.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_DetailsGleitzeit.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Sonstiges_DetailsGleitzeit.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Sonstiges_DetailsGleitzeit.Location = New System.Drawing.Point(320, 3)
        Me.but_Sonstiges_DetailsGleitzeit.Name = "but_Sonstiges_DetailsGleitzeit"
        Me.but_Sonstiges_DetailsGleitzeit.Size = New System.Drawing.Size(150, 29)
        Me.but_Sonstiges_DetailsGleitzeit.TabIndex = 37
        Me.but_Sonstiges_DetailsGleitzeit.Text = "Details Gleitz."
        Me.but_Sonstiges_DetailsGleitzeit.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Sonstiges_DetailsUrlaub
        '
        Me.but_Sonstiges_DetailsUrlaub.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Sonstiges_DetailsUrlaub.Image = My.Resources.Resources.document_view
        Me.but_Sonstiges_DetailsUrlaub.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_DetailsUrlaub.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Sonstiges_DetailsUrlaub.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Sonstiges_DetailsUrlaub.Location = New System.Drawing.Point(164, 3)
        Me.but_Sonstiges_DetailsUrlaub.Name = "but_Sonstiges_DetailsUrlaub"
        Me.but_Sonstiges_DetailsUrlaub.Size = New System.Drawing.Size(150, 29)
        Me.but_Sonstiges_DetailsUrlaub.TabIndex = 36
        Me.but_Sonstiges_DetailsUrlaub.Text = "Details Urlaub"
        Me.but_Sonstiges_DetailsUrlaub.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'gb_Sonst_Gleitzeit
        '
        Me.gb_Sonst_Gleitzeit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Sonst_Gleitzeit.BackColor = System.Drawing.Color.Transparent
        Me.gb_Sonst_Gleitzeit.Controls.Add(Me.tb_Sonst_Gleitzeit)
        Me.gb_Sonst_Gleitzeit.Location = New System.Drawing.Point(11, 150)
        Me.gb_Sonst_Gleitzeit.Name = "gb_Sonst_Gleitzeit"
        Me.gb_Sonst_Gleitzeit.Size = New System.Drawing.Size(745, 106)
        Me.gb_Sonst_Gleitzeit.TabIndex = 34
        Me.gb_Sonst_Gleitzeit.TabStop = False
        Me.gb_Sonst_Gleitzeit.Text = "Gleitzeitkonto"
        '
        'tb_Sonst_Gleitzeit
        '
        Me.tb_Sonst_Gleitzeit.BackColor = System.Drawing.Color.White
        Me.tb_Sonst_Gleitzeit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_Sonst_Gleitzeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Sonst_Gleitzeit.Location = New System.Drawing.Point(3, 19)
        Me.tb_Sonst_Gleitzeit.Multiline = True
        Me.tb_Sonst_Gleitzeit.Name = "tb_Sonst_Gleitzeit"
        Me.tb_Sonst_Gleitzeit.ReadOnly = True
        Me.tb_Sonst_Gleitzeit.Size = New System.Drawing.Size(739, 84)
        Me.tb_Sonst_Gleitzeit.TabIndex = 1
        '
        'tb_Sonst_LetztePruefung
        '
        Me.tb_Sonst_LetztePruefung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sonst_LetztePruefung.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Sonst_LetztePruefung.Location = New System.Drawing.Point(578, 427)
        Me.tb_Sonst_LetztePruefung.Name = "tb_Sonst_LetztePruefung"
        Me.tb_Sonst_LetztePruefung.ReadOnly = True
        Me.tb_Sonst_LetztePruefung.Size = New System.Drawing.Size(178, 23)
        Me.tb_Sonst_LetztePruefung.TabIndex = 32
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(197, 424)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(375, 28)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Letzte Aktualisierung der Kontostände:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Sonstiges_Aktualisieren
        '
        Me.but_Sonstiges_Aktualisieren.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Sonstiges_Aktualisieren.Image = My.Resources.Resources.replace2
        Me.but_Sonstiges_Aktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Aktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Sonstiges_Aktualisieren.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Near
        Me.but_Sonstiges_Aktualisieren.Location = New System.Drawing.Point(8, 3)
        Me.but_Sonstiges_Aktualisieren.Name = "but_Sonstiges_Aktualisieren"
        Me.but_Sonstiges_Aktualisieren.Size = New System.Drawing.Size(150, 29)
        Me.but_Sonstiges_Aktualisieren.TabIndex = 33
        Me.but_Sonstiges_Aktualisieren.Text = "Aktualisieren"
        Me.but_Sonstiges_Aktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(2, 423)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(757, 56)
        Me.Label14.TabIndex = 27
        '
        'gb_Sonst_Urlaub
        '
        Me.gb_Sonst_Urlaub.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Sonst_Urlaub.BackColor = System.Drawing.Color.Transparent
        Me.gb_Sonst_Urlaub.Controls.Add(Me.tb_Sonst_Urlaub)
        Me.gb_Sonst_Urlaub.Location = New System.Drawing.Point(11, 38)
        Me.gb_Sonst_Urlaub.Name = "gb_Sonst_Urlaub"
        Me.gb_Sonst_Urlaub.Size = New System.Drawing.Size(748, 106)
        Me.gb_Sonst_Urlaub.TabIndex = 0
        Me.gb_Sonst_Urlaub.TabStop = False
        Me.gb_Sonst_Urlaub.Text = "Urlaubskonto"
        '
        'tb_Sonst_Urlaub
        '
        Me.tb_Sonst_Urlaub.BackColor = System.Drawing.Color.White
        Me.tb_Sonst_Urlaub.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tb_Sonst_Urlaub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Sonst_Urlaub.Location = New System.Drawing.Point(3, 19)
        Me.tb_Sonst_Urlaub.Multiline = True
        Me.tb_Sonst_Urlaub.Name = "tb_Sonst_Urlaub"
        Me.tb_Sonst_Urlaub.ReadOnly = True
        Me.tb_Sonst_Urlaub.Size = New System.Drawing.Size(742, 84)
        Me.tb_Sonst_Urlaub.TabIndex = 0
        '
        'Grid_Sonst_Details
        '
        Me.Grid_Sonst_Details.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Sonst_Details.AllowEditing = False
        Me.Grid_Sonst_Details.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Sonst_Details.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Sonst_Details.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Sonst_Details.ColumnInfo = resources.GetString("Grid_Sonst_Details.ColumnInfo")
        Me.Grid_Sonst_Details.ExtendLastCol = True
        Me.Grid_Sonst_Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Sonst_Details.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Sonst_Details.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Sonst_Details.Location = New System.Drawing.Point(3, 150)
        Me.Grid_Sonst_Details.Name = "Grid_Sonst_Details"
        Me.Grid_Sonst_Details.Rows.Count = 1
        Me.Grid_Sonst_Details.Rows.DefaultSize = 19
        Me.Grid_Sonst_Details.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Sonst_Details.ShowCellLabels = True
        Me.Grid_Sonst_Details.Size = New System.Drawing.Size(758, 270)
        Me.Grid_Sonst_Details.StyleInfo = resources.GetString("Grid_Sonst_Details.StyleInfo")
        Me.Grid_Sonst_Details.TabIndex = 35
        Me.Grid_Sonst_Details.Visible = False
        '
        'tb_ErfassungFür
        '
        Me.tb_ErfassungFür.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ErfassungFür.Location = New System.Drawing.Point(790, 4)
        Me.tb_ErfassungFür.Name = "tb_ErfassungFür"
        Me.tb_ErfassungFür.ReadOnly = True
        Me.tb_ErfassungFür.Size = New System.Drawing.Size(188, 23)
        Me.tb_ErfassungFür.TabIndex = 19
        '
        'but_ErfassungFuer
        '
        Me.but_ErfassungFuer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ErfassungFuer.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_ErfassungFuer.ImageSize = New System.Drawing.Size(20, 20)
        Me.but_ErfassungFuer.Location = New System.Drawing.Point(982, 3)
        Me.but_ErfassungFuer.Name = "but_ErfassungFuer"
        Me.but_ErfassungFuer.Size = New System.Drawing.Size(31, 25)
        Me.but_ErfassungFuer.TabIndex = 21
        Me.but_ErfassungFuer.Text = "..."
        Me.but_ErfassungFuer.ToolTipText = "Auswahl ändern"
        Me.but_ErfassungFuer.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_ErfassungFürProjBez
        '
        Me.tb_ErfassungFürProjBez.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ErfassungFürProjBez.Location = New System.Drawing.Point(185, 4)
        Me.tb_ErfassungFürProjBez.Name = "tb_ErfassungFürProjBez"
        Me.tb_ErfassungFürProjBez.ReadOnly = True
        Me.tb_ErfassungFürProjBez.Size = New System.Drawing.Size(599, 23)
        Me.tb_ErfassungFürProjBez.TabIndex = 22
        '
        'll_DruckMeldung
        '
        Me.ll_DruckMeldung.AutoPrinterSettingsStream = Nothing
        Me.ll_DruckMeldung.AutoProjectStream = Nothing
        Me.ll_DruckMeldung.DataBindingMode = evrilix.ListLabel25.DataBindingMode.DelayLoad
        Me.ll_DruckMeldung.DrilldownAvailable = True
        Me.ll_DruckMeldung.EMFResolution = 100
        Me.ll_DruckMeldung.FileRepository = Nothing
        Me.ll_DruckMeldung.GenericMaximumRecordCount = -1
        Me.ll_DruckMeldung.LicensingInfo = "<LISTLABEL_LICENSING_INFO>"
        Me.ll_DruckMeldung.LockNextChar = 8288
        Me.ll_DruckMeldung.MaxRTFVersion = 65280
        Me.ll_DruckMeldung.PhantomSpace = 8203
        Me.ll_DruckMeldung.PreviewControl = Nothing
        Me.ll_DruckMeldung.Unit = evrilix.ListLabel25.LlUnits.Millimeter_1_1000
        Me.ll_DruckMeldung.UseHardwareCopiesForLabels = False
        Me.ll_DruckMeldung.UseTableSchemaForDesignMode = False
        '
        'frmZeitmeldung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1069, 563)
        Me.ControlBox = False
        Me.Controls.Add(Me.tb_ErfassungFürProjBez)
        Me.Controls.Add(Me.but_ErfassungFuer)
        Me.Controls.Add(Me.tb_ErfassungFür)
        Me.Controls.Add(Me.pb_PanelTab)
        Me.Controls.Add(Me.UiTab1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(640, 455)
        Me.Name = "frmZeitmeldung"
        Me.Text = "Zeitmeldung"
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        CType(Me.Cont_Aktionen_Ueb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Aktionen_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_AZtBelege, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Bearb_AZtBelege, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Ueb_Jahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_ArbeitszeitErfassungshilfe.ResumeLayout(False)
        Me.gb_ArbeitszeitErfassungshilfe.PerformLayout()
        Me.UiTabPage4.ResumeLayout(False)
        Me.UiTabPage4.PerformLayout()
        CType(Me.Grid_ArbeitszeitBelege, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage3.ResumeLayout(False)
        Me.UiTabPage3.PerformLayout()
        CType(Me.Grid_ArbeitszeitDruck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage5.ResumeLayout(False)
        Me.UiTabPage5.PerformLayout()
        Me.gb_Sonst_Gleitzeit.ResumeLayout(False)
        Me.gb_Sonst_Gleitzeit.PerformLayout()
        Me.gb_Sonst_Urlaub.ResumeLayout(False)
        Me.gb_Sonst_Urlaub.PerformLayout()
        CType(Me.Grid_Sonst_Details, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
