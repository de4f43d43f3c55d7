Partial Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrl_Baustellenlager))
        Me.Tab_Bstlager = New System.Windows.Forms.TabControl()
        Me.tabpage_material = New System.Windows.Forms.TabPage()
        Me.tb_Anzeigefilter = New System.Windows.Forms.TextBox()
        Me.but_Beleg = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_BSLArtikelAnfordern2 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.llbl_BstLagerPosZuordnungsAssistent = New System.Windows.Forms.LinkLabel()
        Me.cb_PosZuordnungFehltFilter = New System.Windows.Forms.CheckBox()
        Me.lbl_RechtFehlt = New System.Windows.Forms.Label()
        Me.cb_Materialfilter = New System.Windows.Forms.CheckBox()
        Me.lbl_InfozeileMaterial = New System.Windows.Forms.Label()
        Me.cb_Belegfilter = New System.Windows.Forms.CheckBox()
        Me.Grid_Materialverzeichnis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabpage_nachBeleg = New System.Windows.Forms.TabPage()
        Me.lbl_InfozeileBelege = New System.Windows.Forms.Label()
        Me.but_Beleginhalt = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Belege = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabpage_kumuliert = New System.Windows.Forms.TabPage()
        Me.but_BSLArtikelAnfordern = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_InUnverbautUebernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Materialbuchungen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_InfozeileKumulierungReferenz = New System.Windows.Forms.Label()
        Me.lbl_InfozeileKumulierung = New System.Windows.Forms.Label()
        Me.Grid_KumuliertesMaterial = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabpage_unverbaut = New System.Windows.Forms.TabPage()
        Me.but_UnverbautDelete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_UnverbautNeu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Header1 = New System.Windows.Forms.Label()
        Me.cal_UnverbautInventurDatum = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Grid_Unverbaut = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabpage_leistungsverzeichnis = New System.Windows.Forms.TabPage()
        Me.cal_FilterBuchungenNach = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cb_FilterLetzteBuchungAm = New System.Windows.Forms.CheckBox()
        Me.lbl_Listeninfo = New System.Windows.Forms.Label()
        Me.but_PositionAufmessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionInfo = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_FilterUPosAusblenden = New System.Windows.Forms.CheckBox()
        Me.cb_FilterOhneEA = New System.Windows.Forms.CheckBox()
        Me.cb_FilterLangtext = New System.Windows.Forms.CheckBox()
        Me.cb_FilterTextpos = New System.Windows.Forms.CheckBox()
        Me.Grid_Positionen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_Titel = New System.Windows.Forms.ComboBox()
        Me.lbl_Titelüberschrift = New System.Windows.Forms.Label()
        Me.Tab_Bstlager.SuspendLayout()
        Me.tabpage_material.SuspendLayout()
        CType(Me.Grid_Materialverzeichnis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpage_nachBeleg.SuspendLayout()
        CType(Me.Grid_Belege, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpage_kumuliert.SuspendLayout()
        CType(Me.Grid_KumuliertesMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpage_unverbaut.SuspendLayout()
        CType(Me.Grid_Unverbaut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpage_leistungsverzeichnis.SuspendLayout()
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Bstlager
        '
        Me.Tab_Bstlager.Controls.Add(Me.tabpage_material)
        Me.Tab_Bstlager.Controls.Add(Me.tabpage_nachBeleg)
        Me.Tab_Bstlager.Controls.Add(Me.tabpage_kumuliert)
        Me.Tab_Bstlager.Controls.Add(Me.tabpage_unverbaut)
        Me.Tab_Bstlager.Controls.Add(Me.tabpage_leistungsverzeichnis)
        Me.Tab_Bstlager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Bstlager.Location = New System.Drawing.Point(0, 0)
        Me.Tab_Bstlager.Name = "Tab_Bstlager"
        Me.Tab_Bstlager.SelectedIndex = 0
        Me.Tab_Bstlager.Size = New System.Drawing.Size(700, 350)
        Me.Tab_Bstlager.TabIndex = 0
        '
        'tabpage_material
        '
        Me.tabpage_material.Controls.Add(Me.tb_Anzeigefilter)
        Me.tabpage_material.Controls.Add(Me.but_Beleg)
        Me.tabpage_material.Controls.Add(Me.but_BSLArtikelAnfordern2)
        Me.tabpage_material.Controls.Add(Me.llbl_BstLagerPosZuordnungsAssistent)
        Me.tabpage_material.Controls.Add(Me.cb_PosZuordnungFehltFilter)
        Me.tabpage_material.Controls.Add(Me.lbl_RechtFehlt)
        Me.tabpage_material.Controls.Add(Me.cb_Materialfilter)
        Me.tabpage_material.Controls.Add(Me.lbl_InfozeileMaterial)
        Me.tabpage_material.Controls.Add(Me.cb_Belegfilter)
        Me.tabpage_material.Controls.Add(Me.Grid_Materialverzeichnis)
        Me.tabpage_material.Location = New System.Drawing.Point(4, 25)
        Me.tabpage_material.Name = "tabpage_material"
        Me.tabpage_material.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpage_material.Size = New System.Drawing.Size(692, 321)
        Me.tabpage_material.TabIndex = 0
        Me.tabpage_material.Text = "Zu-/Abgänge Material"
        Me.tabpage_material.UseVisualStyleBackColor = True
        '
        'tb_Anzeigefilter
        '
        Me.tb_Anzeigefilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Anzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Anzeigefilter.ForeColor = System.Drawing.Color.Gray
        Me.tb_Anzeigefilter.Location = New System.Drawing.Point(318, 6)
        Me.tb_Anzeigefilter.MaxLength = 50
        Me.tb_Anzeigefilter.Name = "tb_Anzeigefilter"
        Me.tb_Anzeigefilter.Size = New System.Drawing.Size(368, 23)
        Me.tb_Anzeigefilter.TabIndex = 43
        Me.tb_Anzeigefilter.Text = "Anzeigefilter ..."
        Me.tb_Anzeigefilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'but_Beleg
        '
        Me.but_Beleg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Beleg.Image = My.Resources.Resources.element_view
        Me.but_Beleg.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Beleg.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Beleg.Location = New System.Drawing.Point(6, 3)
        Me.but_Beleg.Name = "but_Beleg"
        Me.but_Beleg.Size = New System.Drawing.Size(150, 29)
        Me.but_Beleg.TabIndex = 42
        Me.but_Beleg.Text = "zum Beleg"
        Me.but_Beleg.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_BSLArtikelAnfordern2
        '
        Me.but_BSLArtikelAnfordern2.Image = My.Resources.Resources.shoppingcart
        Me.but_BSLArtikelAnfordern2.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_BSLArtikelAnfordern2.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BSLArtikelAnfordern2.Location = New System.Drawing.Point(162, 3)
        Me.but_BSLArtikelAnfordern2.Name = "but_BSLArtikelAnfordern2"
        Me.but_BSLArtikelAnfordern2.Size = New System.Drawing.Size(150, 29)
        Me.but_BSLArtikelAnfordern2.TabIndex = 41
        Me.but_BSLArtikelAnfordern2.Text = "in Bedarf"
        Me.but_BSLArtikelAnfordern2.ToolTipText = "Übernimmt den Artikel in eine Bedarfsmeldung"
        Me.but_BSLArtikelAnfordern2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'llbl_BstLagerPosZuordnungsAssistent
        '
        Me.llbl_BstLagerPosZuordnungsAssistent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llbl_BstLagerPosZuordnungsAssistent.AutoSize = True
        Me.llbl_BstLagerPosZuordnungsAssistent.Location = New System.Drawing.Point(6, 264)
        Me.llbl_BstLagerPosZuordnungsAssistent.Name = "llbl_BstLagerPosZuordnungsAssistent"
        Me.llbl_BstLagerPosZuordnungsAssistent.Size = New System.Drawing.Size(321, 17)
        Me.llbl_BstLagerPosZuordnungsAssistent.TabIndex = 40
        Me.llbl_BstLagerPosZuordnungsAssistent.TabStop = True
        Me.llbl_BstLagerPosZuordnungsAssistent.Text = "Positionszuordnungs-Assistent für markierte Zeile"
        '
        'cb_PosZuordnungFehltFilter
        '
        Me.cb_PosZuordnungFehltFilter.AutoSize = True
        Me.cb_PosZuordnungFehltFilter.Location = New System.Drawing.Point(508, 38)
        Me.cb_PosZuordnungFehltFilter.Name = "cb_PosZuordnungFehltFilter"
        Me.cb_PosZuordnungFehltFilter.Size = New System.Drawing.Size(213, 21)
        Me.cb_PosZuordnungFehltFilter.TabIndex = 39
        Me.cb_PosZuordnungFehltFilter.Text = "nur ohne Positionszuordnung"
        Me.cb_PosZuordnungFehltFilter.UseVisualStyleBackColor = True
        '
        'lbl_RechtFehlt
        '
        Me.lbl_RechtFehlt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_RechtFehlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RechtFehlt.ForeColor = System.Drawing.Color.Red
        Me.lbl_RechtFehlt.Location = New System.Drawing.Point(424, 254)
        Me.lbl_RechtFehlt.Name = "lbl_RechtFehlt"
        Me.lbl_RechtFehlt.Size = New System.Drawing.Size(262, 37)
        Me.lbl_RechtFehlt.TabIndex = 38
        Me.lbl_RechtFehlt.Text = "Für die Anzeige dieser Daten fehlt Ihnen das Online-Recht 'Baustellenlager Daten " &
    "- LESEN'"
        Me.lbl_RechtFehlt.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.lbl_RechtFehlt.Visible = False
        '
        'cb_Materialfilter
        '
        Me.cb_Materialfilter.AutoSize = True
        Me.cb_Materialfilter.Enabled = False
        Me.cb_Materialfilter.Location = New System.Drawing.Point(208, 38)
        Me.cb_Materialfilter.Name = "cb_Materialfilter"
        Me.cb_Materialfilter.Size = New System.Drawing.Size(104, 21)
        Me.cb_Materialfilter.TabIndex = 1
        Me.cb_Materialfilter.Text = "nur Artikel: -"
        Me.cb_Materialfilter.UseVisualStyleBackColor = True
        '
        'lbl_InfozeileMaterial
        '
        Me.lbl_InfozeileMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_InfozeileMaterial.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lbl_InfozeileMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfozeileMaterial.Location = New System.Drawing.Point(3, 235)
        Me.lbl_InfozeileMaterial.Name = "lbl_InfozeileMaterial"
        Me.lbl_InfozeileMaterial.Size = New System.Drawing.Size(686, 19)
        Me.lbl_InfozeileMaterial.TabIndex = 37
        Me.lbl_InfozeileMaterial.Text = "-"
        Me.lbl_InfozeileMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_Belegfilter
        '
        Me.cb_Belegfilter.AutoSize = True
        Me.cb_Belegfilter.Enabled = False
        Me.cb_Belegfilter.Location = New System.Drawing.Point(6, 38)
        Me.cb_Belegfilter.Name = "cb_Belegfilter"
        Me.cb_Belegfilter.Size = New System.Drawing.Size(101, 21)
        Me.cb_Belegfilter.TabIndex = 0
        Me.cb_Belegfilter.Text = "nur Beleg: -"
        Me.cb_Belegfilter.UseVisualStyleBackColor = True
        '
        'Grid_Materialverzeichnis
        '
        Me.Grid_Materialverzeichnis.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Materialverzeichnis.AllowEditing = False
        Me.Grid_Materialverzeichnis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Materialverzeichnis.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Materialverzeichnis.ColumnInfo = resources.GetString("Grid_Materialverzeichnis.ColumnInfo")
        Me.Grid_Materialverzeichnis.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Materialverzeichnis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Materialverzeichnis.Location = New System.Drawing.Point(0, 65)
        Me.Grid_Materialverzeichnis.Name = "Grid_Materialverzeichnis"
        Me.Grid_Materialverzeichnis.Rows.Count = 1
        Me.Grid_Materialverzeichnis.Rows.DefaultSize = 18
        Me.Grid_Materialverzeichnis.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Materialverzeichnis.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Materialverzeichnis.ShowCellLabels = True
        Me.Grid_Materialverzeichnis.Size = New System.Drawing.Size(689, 167)
        Me.Grid_Materialverzeichnis.StyleInfo = resources.GetString("Grid_Materialverzeichnis.StyleInfo")
        Me.Grid_Materialverzeichnis.TabIndex = 2
        '
        'tabpage_nachBeleg
        '
        Me.tabpage_nachBeleg.Controls.Add(Me.lbl_InfozeileBelege)
        Me.tabpage_nachBeleg.Controls.Add(Me.but_Beleginhalt)
        Me.tabpage_nachBeleg.Controls.Add(Me.Grid_Belege)
        Me.tabpage_nachBeleg.Location = New System.Drawing.Point(4, 25)
        Me.tabpage_nachBeleg.Name = "tabpage_nachBeleg"
        Me.tabpage_nachBeleg.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpage_nachBeleg.Size = New System.Drawing.Size(692, 321)
        Me.tabpage_nachBeleg.TabIndex = 1
        Me.tabpage_nachBeleg.Text = "Belegübersicht"
        Me.tabpage_nachBeleg.UseVisualStyleBackColor = True
        '
        'lbl_InfozeileBelege
        '
        Me.lbl_InfozeileBelege.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_InfozeileBelege.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lbl_InfozeileBelege.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfozeileBelege.Location = New System.Drawing.Point(3, 262)
        Me.lbl_InfozeileBelege.Name = "lbl_InfozeileBelege"
        Me.lbl_InfozeileBelege.Size = New System.Drawing.Size(686, 19)
        Me.lbl_InfozeileBelege.TabIndex = 37
        Me.lbl_InfozeileBelege.Text = "-"
        Me.lbl_InfozeileBelege.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Beleginhalt
        '
        Me.but_Beleginhalt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Beleginhalt.Image = My.Resources.Resources.element_view
        Me.but_Beleginhalt.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Beleginhalt.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Beleginhalt.Location = New System.Drawing.Point(6, 3)
        Me.but_Beleginhalt.Name = "but_Beleginhalt"
        Me.but_Beleginhalt.Size = New System.Drawing.Size(150, 29)
        Me.but_Beleginhalt.TabIndex = 0
        Me.but_Beleginhalt.Text = "Beleginhalt"
        Me.but_Beleginhalt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Belege
        '
        Me.Grid_Belege.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Belege.AllowEditing = False
        Me.Grid_Belege.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Belege.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Belege.ColumnInfo = resources.GetString("Grid_Belege.ColumnInfo")
        Me.Grid_Belege.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Belege.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Belege.Location = New System.Drawing.Point(0, 65)
        Me.Grid_Belege.Name = "Grid_Belege"
        Me.Grid_Belege.Rows.Count = 1
        Me.Grid_Belege.Rows.DefaultSize = 18
        Me.Grid_Belege.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Belege.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Belege.ShowCellLabels = True
        Me.Grid_Belege.Size = New System.Drawing.Size(689, 196)
        Me.Grid_Belege.StyleInfo = resources.GetString("Grid_Belege.StyleInfo")
        Me.Grid_Belege.TabIndex = 1
        '
        'tabpage_kumuliert
        '
        Me.tabpage_kumuliert.Controls.Add(Me.but_BSLArtikelAnfordern)
        Me.tabpage_kumuliert.Controls.Add(Me.but_InUnverbautUebernehmen)
        Me.tabpage_kumuliert.Controls.Add(Me.but_Materialbuchungen)
        Me.tabpage_kumuliert.Controls.Add(Me.lbl_InfozeileKumulierungReferenz)
        Me.tabpage_kumuliert.Controls.Add(Me.lbl_InfozeileKumulierung)
        Me.tabpage_kumuliert.Controls.Add(Me.Grid_KumuliertesMaterial)
        Me.tabpage_kumuliert.Location = New System.Drawing.Point(4, 22)
        Me.tabpage_kumuliert.Name = "tabpage_kumuliert"
        Me.tabpage_kumuliert.Size = New System.Drawing.Size(692, 324)
        Me.tabpage_kumuliert.TabIndex = 2
        Me.tabpage_kumuliert.Text = "Materialbestand kumuliert"
        Me.tabpage_kumuliert.UseVisualStyleBackColor = True
        '
        'but_BSLArtikelAnfordern
        '
        Me.but_BSLArtikelAnfordern.Image = My.Resources.Resources.shoppingcart
        Me.but_BSLArtikelAnfordern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_BSLArtikelAnfordern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BSLArtikelAnfordern.Location = New System.Drawing.Point(162, 3)
        Me.but_BSLArtikelAnfordern.Name = "but_BSLArtikelAnfordern"
        Me.but_BSLArtikelAnfordern.Size = New System.Drawing.Size(150, 29)
        Me.but_BSLArtikelAnfordern.TabIndex = 38
        Me.but_BSLArtikelAnfordern.Text = "in Bedarf"
        Me.but_BSLArtikelAnfordern.ToolTipText = "Übernimmt den Artikel in eine Bedarfsmeldung"
        Me.but_BSLArtikelAnfordern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_InUnverbautUebernehmen
        '
        Me.but_InUnverbautUebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_InUnverbautUebernehmen.Image = My.Resources.Resources.element_into
        Me.but_InUnverbautUebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_InUnverbautUebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_InUnverbautUebernehmen.Location = New System.Drawing.Point(318, 3)
        Me.but_InUnverbautUebernehmen.Name = "but_InUnverbautUebernehmen"
        Me.but_InUnverbautUebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_InUnverbautUebernehmen.TabIndex = 1
        Me.but_InUnverbautUebernehmen.Text = "Übernehmen"
        Me.but_InUnverbautUebernehmen.Visible = False
        Me.but_InUnverbautUebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Materialbuchungen
        '
        Me.but_Materialbuchungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Materialbuchungen.Image = My.Resources.Resources.element_view
        Me.but_Materialbuchungen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Materialbuchungen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Materialbuchungen.Location = New System.Drawing.Point(6, 3)
        Me.but_Materialbuchungen.Name = "but_Materialbuchungen"
        Me.but_Materialbuchungen.Size = New System.Drawing.Size(150, 29)
        Me.but_Materialbuchungen.TabIndex = 2
        Me.but_Materialbuchungen.Text = "Buchungsliste"
        Me.but_Materialbuchungen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_InfozeileKumulierungReferenz
        '
        Me.lbl_InfozeileKumulierungReferenz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_InfozeileKumulierungReferenz.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lbl_InfozeileKumulierungReferenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfozeileKumulierungReferenz.Location = New System.Drawing.Point(3, 262)
        Me.lbl_InfozeileKumulierungReferenz.Name = "lbl_InfozeileKumulierungReferenz"
        Me.lbl_InfozeileKumulierungReferenz.Size = New System.Drawing.Size(285, 19)
        Me.lbl_InfozeileKumulierungReferenz.TabIndex = 37
        Me.lbl_InfozeileKumulierungReferenz.Text = "-"
        Me.lbl_InfozeileKumulierungReferenz.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_InfozeileKumulierung
        '
        Me.lbl_InfozeileKumulierung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_InfozeileKumulierung.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lbl_InfozeileKumulierung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_InfozeileKumulierung.Location = New System.Drawing.Point(312, 262)
        Me.lbl_InfozeileKumulierung.Name = "lbl_InfozeileKumulierung"
        Me.lbl_InfozeileKumulierung.Size = New System.Drawing.Size(377, 19)
        Me.lbl_InfozeileKumulierung.TabIndex = 36
        Me.lbl_InfozeileKumulierung.Text = "-"
        Me.lbl_InfozeileKumulierung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Grid_KumuliertesMaterial
        '
        Me.Grid_KumuliertesMaterial.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_KumuliertesMaterial.AllowEditing = False
        Me.Grid_KumuliertesMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_KumuliertesMaterial.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_KumuliertesMaterial.ColumnInfo = resources.GetString("Grid_KumuliertesMaterial.ColumnInfo")
        Me.Grid_KumuliertesMaterial.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_KumuliertesMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_KumuliertesMaterial.Location = New System.Drawing.Point(0, 65)
        Me.Grid_KumuliertesMaterial.Name = "Grid_KumuliertesMaterial"
        Me.Grid_KumuliertesMaterial.Rows.Count = 1
        Me.Grid_KumuliertesMaterial.Rows.DefaultSize = 18
        Me.Grid_KumuliertesMaterial.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_KumuliertesMaterial.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_KumuliertesMaterial.ShowCellLabels = True
        Me.Grid_KumuliertesMaterial.Size = New System.Drawing.Size(689, 193)
        Me.Grid_KumuliertesMaterial.StyleInfo = resources.GetString("Grid_KumuliertesMaterial.StyleInfo")
        Me.Grid_KumuliertesMaterial.TabIndex = 0
        '
        'tabpage_unverbaut
        '
        Me.tabpage_unverbaut.Controls.Add(Me.but_UnverbautDelete)
        Me.tabpage_unverbaut.Controls.Add(Me.but_UnverbautNeu)
        Me.tabpage_unverbaut.Controls.Add(Me.lbl_Header1)
        Me.tabpage_unverbaut.Controls.Add(Me.cal_UnverbautInventurDatum)
        Me.tabpage_unverbaut.Controls.Add(Me.Grid_Unverbaut)
        Me.tabpage_unverbaut.Location = New System.Drawing.Point(4, 22)
        Me.tabpage_unverbaut.Name = "tabpage_unverbaut"
        Me.tabpage_unverbaut.Size = New System.Drawing.Size(692, 324)
        Me.tabpage_unverbaut.TabIndex = 3
        Me.tabpage_unverbaut.Text = "Unverbautes Material"
        Me.tabpage_unverbaut.UseVisualStyleBackColor = True
        '
        'but_UnverbautDelete
        '
        Me.but_UnverbautDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UnverbautDelete.Image = My.Resources.Resources.element_delete
        Me.but_UnverbautDelete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_UnverbautDelete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UnverbautDelete.Location = New System.Drawing.Point(59, 53)
        Me.but_UnverbautDelete.Name = "but_UnverbautDelete"
        Me.but_UnverbautDelete.Size = New System.Drawing.Size(44, 29)
        Me.but_UnverbautDelete.TabIndex = 2
        Me.but_UnverbautDelete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_UnverbautNeu
        '
        Me.but_UnverbautNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UnverbautNeu.Image = My.Resources.Resources.element_add
        Me.but_UnverbautNeu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_UnverbautNeu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UnverbautNeu.Location = New System.Drawing.Point(6, 53)
        Me.but_UnverbautNeu.Name = "but_UnverbautNeu"
        Me.but_UnverbautNeu.Size = New System.Drawing.Size(44, 29)
        Me.but_UnverbautNeu.TabIndex = 1
        Me.but_UnverbautNeu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Header1
        '
        Me.lbl_Header1.Location = New System.Drawing.Point(3, 9)
        Me.lbl_Header1.Name = "lbl_Header1"
        Me.lbl_Header1.Size = New System.Drawing.Size(100, 23)
        Me.lbl_Header1.TabIndex = 4
        Me.lbl_Header1.Text = "Inventur:"
        Me.lbl_Header1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cal_UnverbautInventurDatum
        '
        Me.cal_UnverbautInventurDatum.CustomFormat = "dd.MM.yyyy"
        Me.cal_UnverbautInventurDatum.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_UnverbautInventurDatum.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_UnverbautInventurDatum.IsNullDate = True
        Me.cal_UnverbautInventurDatum.Location = New System.Drawing.Point(109, 9)
        Me.cal_UnverbautInventurDatum.MinuteIncrement = 15
        Me.cal_UnverbautInventurDatum.Name = "cal_UnverbautInventurDatum"
        Me.cal_UnverbautInventurDatum.Nullable = True
        Me.cal_UnverbautInventurDatum.ShowUpDown = True
        Me.cal_UnverbautInventurDatum.Size = New System.Drawing.Size(144, 23)
        Me.cal_UnverbautInventurDatum.TabIndex = 3
        Me.cal_UnverbautInventurDatum.TodayButtonText = "Heute"
        Me.cal_UnverbautInventurDatum.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'Grid_Unverbaut
        '
        Me.Grid_Unverbaut.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Unverbaut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Unverbaut.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Unverbaut.ColumnInfo = resources.GetString("Grid_Unverbaut.ColumnInfo")
        Me.Grid_Unverbaut.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Unverbaut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Unverbaut.Location = New System.Drawing.Point(0, 88)
        Me.Grid_Unverbaut.Name = "Grid_Unverbaut"
        Me.Grid_Unverbaut.Rows.Count = 1
        Me.Grid_Unverbaut.Rows.DefaultSize = 18
        Me.Grid_Unverbaut.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Unverbaut.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Unverbaut.ShowCellLabels = True
        Me.Grid_Unverbaut.Size = New System.Drawing.Size(689, 176)
        Me.Grid_Unverbaut.StyleInfo = resources.GetString("Grid_Unverbaut.StyleInfo")
        Me.Grid_Unverbaut.TabIndex = 0
        '
        'tabpage_leistungsverzeichnis
        '
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cal_FilterBuchungenNach)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_FilterLetzteBuchungAm)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.lbl_Listeninfo)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.but_PositionAufmessen)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.but_PositionInfo)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_FilterUPosAusblenden)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_FilterOhneEA)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_FilterLangtext)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_FilterTextpos)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.Grid_Positionen)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.cb_Titel)
        Me.tabpage_leistungsverzeichnis.Controls.Add(Me.lbl_Titelüberschrift)
        Me.tabpage_leistungsverzeichnis.Location = New System.Drawing.Point(4, 25)
        Me.tabpage_leistungsverzeichnis.Name = "tabpage_leistungsverzeichnis"
        Me.tabpage_leistungsverzeichnis.Size = New System.Drawing.Size(692, 321)
        Me.tabpage_leistungsverzeichnis.TabIndex = 4
        Me.tabpage_leistungsverzeichnis.Text = "LV Zuordnungen / Aufmass"
        Me.tabpage_leistungsverzeichnis.UseVisualStyleBackColor = True
        '
        'cal_FilterBuchungenNach
        '
        Me.cal_FilterBuchungenNach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cal_FilterBuchungenNach.CustomFormat = "dd.MM.yyyy"
        Me.cal_FilterBuchungenNach.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_FilterBuchungenNach.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_FilterBuchungenNach.Location = New System.Drawing.Point(375, 274)
        Me.cal_FilterBuchungenNach.MinuteIncrement = 15
        Me.cal_FilterBuchungenNach.Name = "cal_FilterBuchungenNach"
        Me.cal_FilterBuchungenNach.Nullable = True
        Me.cal_FilterBuchungenNach.ShowUpDown = True
        Me.cal_FilterBuchungenNach.Size = New System.Drawing.Size(115, 23)
        Me.cal_FilterBuchungenNach.TabIndex = 37
        Me.cal_FilterBuchungenNach.TodayButtonText = "Heute"
        Me.cal_FilterBuchungenNach.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'cb_FilterLetzteBuchungAm
        '
        Me.cb_FilterLetzteBuchungAm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterLetzteBuchungAm.AutoSize = True
        Me.cb_FilterLetzteBuchungAm.Location = New System.Drawing.Point(199, 276)
        Me.cb_FilterLetzteBuchungAm.Name = "cb_FilterLetzteBuchungAm"
        Me.cb_FilterLetzteBuchungAm.Size = New System.Drawing.Size(170, 21)
        Me.cb_FilterLetzteBuchungAm.TabIndex = 36
        Me.cb_FilterLetzteBuchungAm.Text = "nur mit Buchungen >= "
        Me.cb_FilterLetzteBuchungAm.UseVisualStyleBackColor = True
        '
        'lbl_Listeninfo
        '
        Me.lbl_Listeninfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Listeninfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Listeninfo.Location = New System.Drawing.Point(549, 246)
        Me.lbl_Listeninfo.Name = "lbl_Listeninfo"
        Me.lbl_Listeninfo.Size = New System.Drawing.Size(140, 18)
        Me.lbl_Listeninfo.TabIndex = 35
        Me.lbl_Listeninfo.Text = "-"
        Me.lbl_Listeninfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'but_PositionAufmessen
        '
        Me.but_PositionAufmessen.Image = My.Resources.Resources.document_edit
        Me.but_PositionAufmessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionAufmessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionAufmessen.Location = New System.Drawing.Point(627, 6)
        Me.but_PositionAufmessen.Name = "but_PositionAufmessen"
        Me.but_PositionAufmessen.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionAufmessen.TabIndex = 34
        Me.but_PositionAufmessen.ToolTipText = "Erstellt eine Aufmasszeile für diese Position"
        Me.but_PositionAufmessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010WhiteGlass
        '
        'but_PositionInfo
        '
        Me.but_PositionInfo.Image = My.Resources.Resources.chart
        Me.but_PositionInfo.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionInfo.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionInfo.Location = New System.Drawing.Point(586, 6)
        Me.but_PositionInfo.Name = "but_PositionInfo"
        Me.but_PositionInfo.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionInfo.TabIndex = 33
        Me.but_PositionInfo.ToolTipText = "Zeigt verfügbare Informationen zu dieser Position"
        Me.but_PositionInfo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010WhiteGlass
        '
        'cb_FilterUPosAusblenden
        '
        Me.cb_FilterUPosAusblenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterUPosAusblenden.AutoSize = True
        Me.cb_FilterUPosAusblenden.Checked = True
        Me.cb_FilterUPosAusblenden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterUPosAusblenden.Location = New System.Drawing.Point(395, 249)
        Me.cb_FilterUPosAusblenden.Name = "cb_FilterUPosAusblenden"
        Me.cb_FilterUPosAusblenden.Size = New System.Drawing.Size(148, 21)
        Me.cb_FilterUPosAusblenden.TabIndex = 32
        Me.cb_FilterUPosAusblenden.Text = "U-Pos. ausblenden"
        Me.cb_FilterUPosAusblenden.UseVisualStyleBackColor = True
        '
        'cb_FilterOhneEA
        '
        Me.cb_FilterOhneEA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterOhneEA.AutoSize = True
        Me.cb_FilterOhneEA.Checked = True
        Me.cb_FilterOhneEA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterOhneEA.Location = New System.Drawing.Point(199, 249)
        Me.cb_FilterOhneEA.Name = "cb_FilterOhneEA"
        Me.cb_FilterOhneEA.Size = New System.Drawing.Size(143, 21)
        Me.cb_FilterOhneEA.TabIndex = 31
        Me.cb_FilterOhneEA.Text = "Ohne Ev./Alt.-Pos."
        Me.cb_FilterOhneEA.UseVisualStyleBackColor = True
        '
        'cb_FilterLangtext
        '
        Me.cb_FilterLangtext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterLangtext.AutoSize = True
        Me.cb_FilterLangtext.Location = New System.Drawing.Point(2, 276)
        Me.cb_FilterLangtext.Name = "cb_FilterLangtext"
        Me.cb_FilterLangtext.Size = New System.Drawing.Size(118, 21)
        Me.cb_FilterLangtext.TabIndex = 30
        Me.cb_FilterLangtext.Text = "Incl. Langtexte"
        Me.cb_FilterLangtext.UseVisualStyleBackColor = True
        '
        'cb_FilterTextpos
        '
        Me.cb_FilterTextpos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterTextpos.AutoSize = True
        Me.cb_FilterTextpos.Location = New System.Drawing.Point(2, 249)
        Me.cb_FilterTextpos.Name = "cb_FilterTextpos"
        Me.cb_FilterTextpos.Size = New System.Drawing.Size(148, 21)
        Me.cb_FilterTextpos.TabIndex = 29
        Me.cb_FilterTextpos.Text = "Incl. Textpositionen"
        Me.cb_FilterTextpos.UseVisualStyleBackColor = True
        '
        'Grid_Positionen
        '
        Me.Grid_Positionen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Positionen.AllowEditing = False
        Me.Grid_Positionen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Positionen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Positionen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Positionen.ColumnInfo = resources.GetString("Grid_Positionen.ColumnInfo")
        Me.Grid_Positionen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Positionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Positionen.Location = New System.Drawing.Point(0, 41)
        Me.Grid_Positionen.Name = "Grid_Positionen"
        Me.Grid_Positionen.Rows.Count = 1
        Me.Grid_Positionen.Rows.DefaultSize = 18
        Me.Grid_Positionen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Positionen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Positionen.ShowCellLabels = True
        Me.Grid_Positionen.Size = New System.Drawing.Size(689, 202)
        Me.Grid_Positionen.StyleInfo = resources.GetString("Grid_Positionen.StyleInfo")
        Me.Grid_Positionen.TabIndex = 7
        '
        'cb_Titel
        '
        Me.cb_Titel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Titel.FormattingEnabled = True
        Me.cb_Titel.Location = New System.Drawing.Point(79, 9)
        Me.cb_Titel.Name = "cb_Titel"
        Me.cb_Titel.Size = New System.Drawing.Size(501, 26)
        Me.cb_Titel.TabIndex = 3
        '
        'lbl_Titelüberschrift
        '
        Me.lbl_Titelüberschrift.Location = New System.Drawing.Point(16, 9)
        Me.lbl_Titelüberschrift.Name = "lbl_Titelüberschrift"
        Me.lbl_Titelüberschrift.Size = New System.Drawing.Size(57, 21)
        Me.lbl_Titelüberschrift.TabIndex = 2
        Me.lbl_Titelüberschrift.Text = "Titel:"
        Me.lbl_Titelüberschrift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctrl_Baustellenlager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Tab_Bstlager)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrl_Baustellenlager"
        Me.Size = New System.Drawing.Size(700, 350)
        Me.Tab_Bstlager.ResumeLayout(False)
        Me.tabpage_material.ResumeLayout(False)
        Me.tabpage_material.PerformLayout()
        CType(Me.Grid_Materialverzeichnis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpage_nachBeleg.ResumeLayout(False)
        CType(Me.Grid_Belege, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpage_kumuliert.ResumeLayout(False)
        CType(Me.Grid_KumuliertesMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpage_unverbaut.ResumeLayout(False)
        Me.tabpage_unverbaut.PerformLayout()
        CType(Me.Grid_Unverbaut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpage_leistungsverzeichnis.ResumeLayout(False)
        Me.tabpage_leistungsverzeichnis.PerformLayout()
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
