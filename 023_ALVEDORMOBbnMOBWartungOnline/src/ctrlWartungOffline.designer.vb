Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.bnMOBTextbausteine
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.melriTix
Imports C1.Win.C1FlexGrid
Imports System.Web.Services.Protocols

Partial Class ctrlWartungOffline
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlWartungOffline))
        Me.but_Aktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_Wartung = New Janus.Windows.UI.Tab.UITab()
        Me.TabPage_Anlagendaten = New Janus.Windows.UI.Tab.UITabPage()
        Me.llbl_AnlagenbemerkungLinks = New System.Windows.Forms.LinkLabel()
        Me.tb_AnlagenVertragsstatus = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenVertragsstatus = New System.Windows.Forms.Label()
        Me.lbl_AnlagenBemerkungen = New System.Windows.Forms.Label()
        Me.tb_AnlagenBemerkungen = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenOrt = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenOrt = New System.Windows.Forms.Label()
        Me.tb_AnlagenBezeichnung = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenArt = New System.Windows.Forms.Label()
        Me.lbl_AnlagenSelekt = New System.Windows.Forms.Label()
        Me.lbl_AnlagenNr = New System.Windows.Forms.Label()
        Me.tb_AnlagenArt = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenSelekt = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenNr = New System.Windows.Forms.TextBox()
        Me.TabPage_Zusatzinfos = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_BF10 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF9 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF8 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF7 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF6 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF5 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF4 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF3 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF2 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BF1 = New System.Windows.Forms.LinkLabel()
        Me.lbl_BFErklärung = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.QRCode_Anlagennummer = New C1.Win.C1BarCode.C1QRCode()
        Me.tb_BF10 = New System.Windows.Forms.TextBox()
        Me.tb_BF9 = New System.Windows.Forms.TextBox()
        Me.tb_BF8 = New System.Windows.Forms.TextBox()
        Me.tb_BF7 = New System.Windows.Forms.TextBox()
        Me.tb_BF6 = New System.Windows.Forms.TextBox()
        Me.tb_BF5 = New System.Windows.Forms.TextBox()
        Me.tb_BF4 = New System.Windows.Forms.TextBox()
        Me.tb_BF3 = New System.Windows.Forms.TextBox()
        Me.tb_BF2 = New System.Windows.Forms.TextBox()
        Me.tb_BF1 = New System.Windows.Forms.TextBox()
        Me.TabPage_Adressen = New Janus.Windows.UI.Tab.UITabPage()
        Me.FlowPanel_Adressen = New System.Windows.Forms.FlowLayoutPanel()
        Me.ll_AdrRechnung = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrAnlage = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrEigentuemer = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrMieter = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrHausverwaltung = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrHausmeister = New System.Windows.Forms.LinkLabel()
        Me.ll_AdrPächter = New System.Windows.Forms.LinkLabel()
        Me.Panel_Adressframe = New System.Windows.Forms.Panel()
        Me.TabPage_Auftragshistorie = New Janus.Windows.UI.Tab.UITabPage()
        Me.Grid_Auftragshistorie = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Messdaten = New Janus.Windows.UI.Tab.UITabPage()
        Me.TabPage_Geraetedaten = New Janus.Windows.UI.Tab.UITabPage()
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
        Me.Grid_Gerätedaten_Bestehende = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_Messdaten_Bestehende = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.Tab_Wartung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Wartung.SuspendLayout()
        Me.TabPage_Anlagendaten.SuspendLayout()
        Me.TabPage_Zusatzinfos.SuspendLayout()
        Me.TabPage_Adressen.SuspendLayout()
        Me.FlowPanel_Adressen.SuspendLayout()
        Me.TabPage_Auftragshistorie.SuspendLayout()
        CType(Me.Grid_Auftragshistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Messdaten.SuspendLayout()
        Me.TabPage_Geraetedaten.SuspendLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Anlagedaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Messdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Gerätedaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Gerätedaten_Bestehende, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Messdaten_Bestehende, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Tab_Wartung.Name = "Tab_Wartung"
        Me.Tab_Wartung.Size = New System.Drawing.Size(815, 319)
        Me.Tab_Wartung.TabIndex = 5
        Me.Tab_Wartung.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.TabPage_Anlagendaten, Me.TabPage_Zusatzinfos, Me.TabPage_Adressen, Me.TabPage_Auftragshistorie, Me.TabPage_Messdaten, Me.TabPage_Geraetedaten})
        Me.Tab_Wartung.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2003
        '
        'TabPage_Anlagendaten
        '
        Me.TabPage_Anlagendaten.Controls.Add(Me.llbl_AnlagenbemerkungLinks)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenVertragsstatus)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenVertragsstatus)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenBemerkungen)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenBemerkungen)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenOrt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenOrt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenBezeichnung)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenArt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenSelekt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.lbl_AnlagenNr)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenArt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenSelekt)
        Me.TabPage_Anlagendaten.Controls.Add(Me.tb_AnlagenNr)
        Me.TabPage_Anlagendaten.Icon = CType(resources.GetObject("TabPage_Anlagendaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Anlagendaten.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Anlagendaten.Name = "TabPage_Anlagendaten"
        Me.TabPage_Anlagendaten.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Anlagendaten.TabStop = True
        Me.TabPage_Anlagendaten.Text = "Anlagendaten"
        '
        'llbl_AnlagenbemerkungLinks
        '
        Me.llbl_AnlagenbemerkungLinks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llbl_AnlagenbemerkungLinks.BackColor = System.Drawing.Color.Transparent
        Me.llbl_AnlagenbemerkungLinks.Enabled = False
        Me.llbl_AnlagenbemerkungLinks.Location = New System.Drawing.Point(116, 208)
        Me.llbl_AnlagenbemerkungLinks.Name = "llbl_AnlagenbemerkungLinks"
        Me.llbl_AnlagenbemerkungLinks.Size = New System.Drawing.Size(692, 28)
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
        Me.tb_AnlagenVertragsstatus.Location = New System.Drawing.Point(116, 242)
        Me.tb_AnlagenVertragsstatus.Multiline = True
        Me.tb_AnlagenVertragsstatus.Name = "tb_AnlagenVertragsstatus"
        Me.tb_AnlagenVertragsstatus.ReadOnly = True
        Me.tb_AnlagenVertragsstatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenVertragsstatus.Size = New System.Drawing.Size(692, 40)
        Me.tb_AnlagenVertragsstatus.TabIndex = 22
        '
        'lbl_AnlagenVertragsstatus
        '
        Me.lbl_AnlagenVertragsstatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_AnlagenVertragsstatus.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenVertragsstatus.Location = New System.Drawing.Point(-1, 242)
        Me.lbl_AnlagenVertragsstatus.Name = "lbl_AnlagenVertragsstatus"
        Me.lbl_AnlagenVertragsstatus.Size = New System.Drawing.Size(114, 20)
        Me.lbl_AnlagenVertragsstatus.TabIndex = 21
        Me.lbl_AnlagenVertragsstatus.Text = "Vertragsstatus:"
        Me.lbl_AnlagenVertragsstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AnlagenBemerkungen
        '
        Me.lbl_AnlagenBemerkungen.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenBemerkungen.Location = New System.Drawing.Point(7, 165)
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
        Me.tb_AnlagenBemerkungen.Location = New System.Drawing.Point(116, 165)
        Me.tb_AnlagenBemerkungen.Multiline = True
        Me.tb_AnlagenBemerkungen.Name = "tb_AnlagenBemerkungen"
        Me.tb_AnlagenBemerkungen.ReadOnly = True
        Me.tb_AnlagenBemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenBemerkungen.Size = New System.Drawing.Size(692, 40)
        Me.tb_AnlagenBemerkungen.TabIndex = 19
        '
        'tb_AnlagenOrt
        '
        Me.tb_AnlagenOrt.AcceptsReturn = True
        Me.tb_AnlagenOrt.AcceptsTab = True
        Me.tb_AnlagenOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenOrt.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_AnlagenOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenOrt.Location = New System.Drawing.Point(116, 90)
        Me.tb_AnlagenOrt.Multiline = True
        Me.tb_AnlagenOrt.Name = "tb_AnlagenOrt"
        Me.tb_AnlagenOrt.ReadOnly = True
        Me.tb_AnlagenOrt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenOrt.Size = New System.Drawing.Size(692, 69)
        Me.tb_AnlagenOrt.TabIndex = 18
        '
        'lbl_AnlagenOrt
        '
        Me.lbl_AnlagenOrt.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AnlagenOrt.Location = New System.Drawing.Point(7, 90)
        Me.lbl_AnlagenOrt.Name = "lbl_AnlagenOrt"
        Me.lbl_AnlagenOrt.Size = New System.Drawing.Size(106, 20)
        Me.lbl_AnlagenOrt.TabIndex = 17
        Me.lbl_AnlagenOrt.Text = "Anlagen-Ort:"
        Me.lbl_AnlagenOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.tb_AnlagenBezeichnung.Size = New System.Drawing.Size(486, 81)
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
        'TabPage_Zusatzinfos
        '
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF10)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF9)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF8)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF7)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF6)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF5)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF4)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF3)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF2)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BF1)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.lbl_BFErklärung)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Label2)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.Label1)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.QRCode_Anlagennummer)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF10)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF9)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF8)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF7)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF6)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF5)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF4)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF3)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF2)
        Me.TabPage_Zusatzinfos.Controls.Add(Me.tb_BF1)
        Me.TabPage_Zusatzinfos.Icon = CType(resources.GetObject("TabPage_Zusatzinfos.Icon"), System.Drawing.Icon)
        Me.TabPage_Zusatzinfos.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Zusatzinfos.Name = "TabPage_Zusatzinfos"
        Me.TabPage_Zusatzinfos.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Zusatzinfos.TabStop = True
        Me.TabPage_Zusatzinfos.Text = "Zusatzinfos"
        '
        'lbl_BF10
        '
        Me.lbl_BF10.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF10.Enabled = False
        Me.lbl_BF10.Location = New System.Drawing.Point(407, 229)
        Me.lbl_BF10.Name = "lbl_BF10"
        Me.lbl_BF10.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF10.TabIndex = 47
        Me.lbl_BF10.TabStop = True
        Me.lbl_BF10.Text = "-"
        Me.lbl_BF10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF9
        '
        Me.lbl_BF9.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF9.Enabled = False
        Me.lbl_BF9.Location = New System.Drawing.Point(407, 200)
        Me.lbl_BF9.Name = "lbl_BF9"
        Me.lbl_BF9.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF9.TabIndex = 46
        Me.lbl_BF9.TabStop = True
        Me.lbl_BF9.Text = "-"
        Me.lbl_BF9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF8
        '
        Me.lbl_BF8.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF8.Enabled = False
        Me.lbl_BF8.Location = New System.Drawing.Point(407, 171)
        Me.lbl_BF8.Name = "lbl_BF8"
        Me.lbl_BF8.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF8.TabIndex = 45
        Me.lbl_BF8.TabStop = True
        Me.lbl_BF8.Text = "-"
        Me.lbl_BF8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF7
        '
        Me.lbl_BF7.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF7.Enabled = False
        Me.lbl_BF7.Location = New System.Drawing.Point(407, 142)
        Me.lbl_BF7.Name = "lbl_BF7"
        Me.lbl_BF7.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF7.TabIndex = 44
        Me.lbl_BF7.TabStop = True
        Me.lbl_BF7.Text = "-"
        Me.lbl_BF7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF6
        '
        Me.lbl_BF6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF6.Enabled = False
        Me.lbl_BF6.Location = New System.Drawing.Point(407, 113)
        Me.lbl_BF6.Name = "lbl_BF6"
        Me.lbl_BF6.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF6.TabIndex = 43
        Me.lbl_BF6.TabStop = True
        Me.lbl_BF6.Text = "-"
        Me.lbl_BF6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF5
        '
        Me.lbl_BF5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF5.Enabled = False
        Me.lbl_BF5.Location = New System.Drawing.Point(7, 229)
        Me.lbl_BF5.Name = "lbl_BF5"
        Me.lbl_BF5.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF5.TabIndex = 42
        Me.lbl_BF5.TabStop = True
        Me.lbl_BF5.Text = "-"
        Me.lbl_BF5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF4
        '
        Me.lbl_BF4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF4.Enabled = False
        Me.lbl_BF4.Location = New System.Drawing.Point(7, 200)
        Me.lbl_BF4.Name = "lbl_BF4"
        Me.lbl_BF4.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF4.TabIndex = 41
        Me.lbl_BF4.TabStop = True
        Me.lbl_BF4.Text = "-"
        Me.lbl_BF4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF3
        '
        Me.lbl_BF3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF3.Enabled = False
        Me.lbl_BF3.Location = New System.Drawing.Point(7, 171)
        Me.lbl_BF3.Name = "lbl_BF3"
        Me.lbl_BF3.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF3.TabIndex = 40
        Me.lbl_BF3.TabStop = True
        Me.lbl_BF3.Text = "-"
        Me.lbl_BF3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF2
        '
        Me.lbl_BF2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF2.Enabled = False
        Me.lbl_BF2.Location = New System.Drawing.Point(7, 142)
        Me.lbl_BF2.Name = "lbl_BF2"
        Me.lbl_BF2.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF2.TabIndex = 39
        Me.lbl_BF2.TabStop = True
        Me.lbl_BF2.Text = "-"
        Me.lbl_BF2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BF1
        '
        Me.lbl_BF1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BF1.Enabled = False
        Me.lbl_BF1.Location = New System.Drawing.Point(7, 113)
        Me.lbl_BF1.Name = "lbl_BF1"
        Me.lbl_BF1.Size = New System.Drawing.Size(152, 20)
        Me.lbl_BF1.TabIndex = 38
        Me.lbl_BF1.TabStop = True
        Me.lbl_BF1.Text = "-"
        Me.lbl_BF1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_BFErklärung
        '
        Me.lbl_BFErklärung.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BFErklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BFErklärung.Location = New System.Drawing.Point(565, 7)
        Me.lbl_BFErklärung.Name = "lbl_BFErklärung"
        Me.lbl_BFErklärung.Size = New System.Drawing.Size(225, 100)
        Me.lbl_BFErklärung.TabIndex = 37
        Me.lbl_BFErklärung.Text = "Zusatzinfos können in den Einstellungen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "der Wartungsanlagen-Ve" & _
            "rwaltung frei-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "geschaltet werden und stehen dann pro" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Anlage" & _
            " zu Verfügung."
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
        'tb_BF10
        '
        Me.tb_BF10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF10.Location = New System.Drawing.Point(565, 229)
        Me.tb_BF10.Name = "tb_BF10"
        Me.tb_BF10.ReadOnly = True
        Me.tb_BF10.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF10.TabIndex = 32
        '
        'tb_BF9
        '
        Me.tb_BF9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF9.Location = New System.Drawing.Point(565, 200)
        Me.tb_BF9.Name = "tb_BF9"
        Me.tb_BF9.ReadOnly = True
        Me.tb_BF9.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF9.TabIndex = 30
        '
        'tb_BF8
        '
        Me.tb_BF8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF8.Location = New System.Drawing.Point(565, 171)
        Me.tb_BF8.Name = "tb_BF8"
        Me.tb_BF8.ReadOnly = True
        Me.tb_BF8.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF8.TabIndex = 28
        '
        'tb_BF7
        '
        Me.tb_BF7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF7.Location = New System.Drawing.Point(565, 142)
        Me.tb_BF7.Name = "tb_BF7"
        Me.tb_BF7.ReadOnly = True
        Me.tb_BF7.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF7.TabIndex = 26
        '
        'tb_BF6
        '
        Me.tb_BF6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF6.Location = New System.Drawing.Point(565, 113)
        Me.tb_BF6.Name = "tb_BF6"
        Me.tb_BF6.ReadOnly = True
        Me.tb_BF6.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF6.TabIndex = 24
        '
        'tb_BF5
        '
        Me.tb_BF5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF5.Location = New System.Drawing.Point(165, 229)
        Me.tb_BF5.Name = "tb_BF5"
        Me.tb_BF5.ReadOnly = True
        Me.tb_BF5.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF5.TabIndex = 22
        '
        'tb_BF4
        '
        Me.tb_BF4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF4.Location = New System.Drawing.Point(165, 200)
        Me.tb_BF4.Name = "tb_BF4"
        Me.tb_BF4.ReadOnly = True
        Me.tb_BF4.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF4.TabIndex = 20
        '
        'tb_BF3
        '
        Me.tb_BF3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF3.Location = New System.Drawing.Point(165, 171)
        Me.tb_BF3.Name = "tb_BF3"
        Me.tb_BF3.ReadOnly = True
        Me.tb_BF3.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF3.TabIndex = 18
        '
        'tb_BF2
        '
        Me.tb_BF2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF2.Location = New System.Drawing.Point(165, 142)
        Me.tb_BF2.Name = "tb_BF2"
        Me.tb_BF2.ReadOnly = True
        Me.tb_BF2.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF2.TabIndex = 16
        '
        'tb_BF1
        '
        Me.tb_BF1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_BF1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BF1.Location = New System.Drawing.Point(165, 113)
        Me.tb_BF1.Name = "tb_BF1"
        Me.tb_BF1.ReadOnly = True
        Me.tb_BF1.Size = New System.Drawing.Size(225, 23)
        Me.tb_BF1.TabIndex = 14
        '
        'TabPage_Adressen
        '
        Me.TabPage_Adressen.Controls.Add(Me.FlowPanel_Adressen)
        Me.TabPage_Adressen.Controls.Add(Me.Panel_Adressframe)
        Me.TabPage_Adressen.Icon = CType(resources.GetObject("TabPage_Adressen.Icon"), System.Drawing.Icon)
        Me.TabPage_Adressen.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Adressen.Name = "TabPage_Adressen"
        Me.TabPage_Adressen.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Adressen.TabStop = True
        Me.TabPage_Adressen.Text = "Adressen"
        '
        'FlowPanel_Adressen
        '
        Me.FlowPanel_Adressen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowPanel_Adressen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrRechnung)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrAnlage)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrEigentuemer)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrMieter)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrHausverwaltung)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrHausmeister)
        Me.FlowPanel_Adressen.Controls.Add(Me.ll_AdrPächter)
        Me.FlowPanel_Adressen.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowPanel_Adressen.Location = New System.Drawing.Point(3, 3)
        Me.FlowPanel_Adressen.Name = "FlowPanel_Adressen"
        Me.FlowPanel_Adressen.Size = New System.Drawing.Size(806, 44)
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
        'Panel_Adressframe
        '
        Me.Panel_Adressframe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Adressframe.Location = New System.Drawing.Point(3, 47)
        Me.Panel_Adressframe.Name = "Panel_Adressframe"
        Me.Panel_Adressframe.Size = New System.Drawing.Size(806, 235)
        Me.Panel_Adressframe.TabIndex = 0
        '
        'TabPage_Auftragshistorie
        '
        Me.TabPage_Auftragshistorie.Controls.Add(Me.Grid_Auftragshistorie)
        Me.TabPage_Auftragshistorie.Icon = CType(resources.GetObject("TabPage_Auftragshistorie.Icon"), System.Drawing.Icon)
        Me.TabPage_Auftragshistorie.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Auftragshistorie.Name = "TabPage_Auftragshistorie"
        Me.TabPage_Auftragshistorie.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Auftragshistorie.TabStop = True
        Me.TabPage_Auftragshistorie.Text = "Auftragshistorie"
        '
        'Grid_Auftragshistorie
        '
        Me.Grid_Auftragshistorie.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Auftragshistorie.AllowEditing = False
        Me.Grid_Auftragshistorie.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Auftragshistorie.ColumnInfo = resources.GetString("Grid_Auftragshistorie.ColumnInfo")
        Me.Grid_Auftragshistorie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_Auftragshistorie.ExtendLastCol = True
        Me.Grid_Auftragshistorie.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Auftragshistorie.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Auftragshistorie.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_Auftragshistorie.Location = New System.Drawing.Point(0, 0)
        Me.Grid_Auftragshistorie.Name = "Grid_Auftragshistorie"
        Me.Grid_Auftragshistorie.Rows.Count = 1
        Me.Grid_Auftragshistorie.Rows.DefaultSize = 22
        Me.Grid_Auftragshistorie.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Auftragshistorie.ShowCellLabels = True
        Me.Grid_Auftragshistorie.Size = New System.Drawing.Size(811, 285)
        Me.Grid_Auftragshistorie.StyleInfo = resources.GetString("Grid_Auftragshistorie.StyleInfo")
        Me.Grid_Auftragshistorie.TabIndex = 1
        '
        'TabPage_Messdaten
        '
        Me.TabPage_Messdaten.Controls.Add(Me.Grid_Messdaten_Bestehende)
        Me.TabPage_Messdaten.Icon = CType(resources.GetObject("TabPage_Messdaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Messdaten.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Messdaten.Name = "TabPage_Messdaten"
        Me.TabPage_Messdaten.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Messdaten.TabStop = True
        Me.TabPage_Messdaten.Text = "Messdaten"
        '
        'TabPage_Geraetedaten
        '
        Me.TabPage_Geraetedaten.Controls.Add(Me.Grid_Gerätedaten_Bestehende)
        Me.TabPage_Geraetedaten.Controls.Add(Me.cb_Gerätedaten_Ebene)
        Me.TabPage_Geraetedaten.Controls.Add(Me.tb_Gerätedaten_EbeneBeschr)
        Me.TabPage_Geraetedaten.Controls.Add(Me.lbl_Gerätedaten_Ebene)
        Me.TabPage_Geraetedaten.Icon = CType(resources.GetObject("TabPage_Geraetedaten.Icon"), System.Drawing.Icon)
        Me.TabPage_Geraetedaten.Location = New System.Drawing.Point(1, 31)
        Me.TabPage_Geraetedaten.Name = "TabPage_Geraetedaten"
        Me.TabPage_Geraetedaten.Size = New System.Drawing.Size(811, 285)
        Me.TabPage_Geraetedaten.TabStop = True
        Me.TabPage_Geraetedaten.Text = "Gerätedaten"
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
        Me.tb_Gerätedaten_EbeneBeschr.Size = New System.Drawing.Size(378, 23)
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
        Me.pb_PanelTab.Location = New System.Drawing.Point(763, 5)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 17
        Me.pb_PanelTab.TabStop = False
        '
        'but_Aktionen
        '
        Me.but_Aktionen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDownButton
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
        Me.Cont_Anlagedaten.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Anlagedaten_Anlagentausch1})
        Me.Cont_Anlagedaten.Key = "Cont_Anlagedaten"
        Me.Cont_Anlagedaten.SmallImageSize = New System.Drawing.Size(24, 24)
        Me.Cont_Anlagedaten.UseThemes = Janus.Windows.UI.InheritableBoolean.True
        Me.Cont_Anlagedaten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Messdaten_NeueZeile, Me.Messdaten_ZeileLoeschen, Me.Messdaten_Rueckgaengig, Me.Gerätedaten_NeueZeile, Me.Gerätedaten_ZeileLoeschen, Me.Gerätedaten_Rueckgaengig, Me.Anlagedaten_Anlagentausch})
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
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 350)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(815, 0)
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
        Me.Gerätedaten_Rueckgaengig.Text = "Änderungen in dieser Ebene rückgängig machen"
        '
        'Anlagedaten_Anlagentausch
        '
        Me.Anlagedaten_Anlagentausch.Icon = CType(resources.GetObject("Anlagedaten_Anlagentausch.Icon"), System.Drawing.Icon)
        Me.Anlagedaten_Anlagentausch.Key = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch.Name = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch.Text = "Anlagenverknüpfung tauschen"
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
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 350)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(815, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 350)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(815, 0)
        '
        'Anlagedaten_Anlagentausch1
        '
        Me.Anlagedaten_Anlagentausch1.Key = "Anlagedaten_Anlagentausch"
        Me.Anlagedaten_Anlagentausch1.Name = "Anlagedaten_Anlagentausch1"
        '
        'Grid_Gerätedaten_Bestehende
        '
        Me.Grid_Gerätedaten_Bestehende.AllowAddNew = True
        Me.Grid_Gerätedaten_Bestehende.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Gerätedaten_Bestehende.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Gerätedaten_Bestehende.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Gerätedaten_Bestehende.ColumnInfo = "0,0,0,0,0,100,Columns:"
        Me.Grid_Gerätedaten_Bestehende.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Gerätedaten_Bestehende.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Gerätedaten_Bestehende.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Gerätedaten_Bestehende.Location = New System.Drawing.Point(0, 32)
        Me.Grid_Gerätedaten_Bestehende.Name = "Grid_Gerätedaten_Bestehende"
        Me.Grid_Gerätedaten_Bestehende.Rows.Count = 1
        Me.Grid_Gerätedaten_Bestehende.Rows.DefaultSize = 22
        Me.Grid_Gerätedaten_Bestehende.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Gerätedaten_Bestehende.ShowCellLabels = True
        Me.Grid_Gerätedaten_Bestehende.Size = New System.Drawing.Size(811, 250)
        Me.Grid_Gerätedaten_Bestehende.StyleInfo = resources.GetString("Grid_Gerätedaten_Bestehende.StyleInfo")
        Me.Grid_Gerätedaten_Bestehende.TabIndex = 17
        '
        'Grid_Messdaten_Bestehende
        '
        Me.Grid_Messdaten_Bestehende.AllowAddNew = True
        Me.Grid_Messdaten_Bestehende.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Messdaten_Bestehende.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Messdaten_Bestehende.ColumnInfo = "0,0,0,0,0,100,Columns:"
        Me.Grid_Messdaten_Bestehende.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_Messdaten_Bestehende.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_Messdaten_Bestehende.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Messdaten_Bestehende.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Messdaten_Bestehende.Location = New System.Drawing.Point(0, 0)
        Me.Grid_Messdaten_Bestehende.Name = "Grid_Messdaten_Bestehende"
        Me.Grid_Messdaten_Bestehende.Rows.Count = 1
        Me.Grid_Messdaten_Bestehende.Rows.DefaultSize = 22
        Me.Grid_Messdaten_Bestehende.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Messdaten_Bestehende.ShowCellLabels = True
        Me.Grid_Messdaten_Bestehende.Size = New System.Drawing.Size(811, 285)
        Me.Grid_Messdaten_Bestehende.StyleInfo = resources.GetString("Grid_Messdaten_Bestehende.StyleInfo")
        Me.Grid_Messdaten_Bestehende.TabIndex = 3
        '
        'ctrlWartungOffline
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
        Me.Name = "ctrlWartungOffline"
        Me.Size = New System.Drawing.Size(815, 350)
        CType(Me.Tab_Wartung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Wartung.ResumeLayout(False)
        Me.TabPage_Anlagendaten.ResumeLayout(False)
        Me.TabPage_Anlagendaten.PerformLayout()
        Me.TabPage_Zusatzinfos.ResumeLayout(False)
        Me.TabPage_Zusatzinfos.PerformLayout()
        Me.TabPage_Adressen.ResumeLayout(False)
        Me.FlowPanel_Adressen.ResumeLayout(False)
        Me.FlowPanel_Adressen.PerformLayout()
        Me.TabPage_Auftragshistorie.ResumeLayout(False)
        CType(Me.Grid_Auftragshistorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Messdaten.ResumeLayout(False)
        Me.TabPage_Geraetedaten.ResumeLayout(False)
        Me.TabPage_Geraetedaten.PerformLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Anlagedaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Messdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Gerätedaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Gerätedaten_Bestehende, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Messdaten_Bestehende, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
