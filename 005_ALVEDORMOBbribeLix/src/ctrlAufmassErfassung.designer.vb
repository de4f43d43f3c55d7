Partial Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlAufmassErfassung))
        Me.split_Aussen = New System.Windows.Forms.SplitContainer()
        Me.but_PositionSammlerEditor = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionsSucheAus = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionSuche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionAnzeigeOption = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionAuswahlLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionMehrfachauswahl = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Positionen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_FilterTextpos = New System.Windows.Forms.CheckBox()
        Me.cb_FilterNachtrag = New System.Windows.Forms.CheckBox()
        Me.cb_FilterOhneEA = New System.Windows.Forms.CheckBox()
        Me.cb_FilterLangtext = New System.Windows.Forms.CheckBox()
        Me.cb_Titel = New System.Windows.Forms.ComboBox()
        Me.lbl_Anzeigeoptionen = New System.Windows.Forms.Label()
        Me.lbl_Suche = New System.Windows.Forms.Label()
        Me.tb_PositionsSuche = New System.Windows.Forms.TextBox()
        Me.but_PositionsSuche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_FilterInclZInfo = New System.Windows.Forms.CheckBox()
        Me.cb_FilterAnzeigeOptionenMerken = New System.Windows.Forms.CheckBox()
        Me.cb_FilterUPos = New System.Windows.Forms.CheckBox()
        Me.split_Innen = New System.Windows.Forms.SplitContainer()
        Me.tb_ErlaeuterungenAnzeigefilter = New System.Windows.Forms.TextBox()
        Me.cb_ErlaeuterungDrehen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ErlaeuterungFilter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ErlaeuterungKonfig = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Erlaeuterungen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl_ZeilenGrids = New System.Windows.Forms.TabControl()
        Me.Tab_GridAlle = New System.Windows.Forms.TabPage()
        Me.Grid_Zeilen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Tab_GridErl = New System.Windows.Forms.TabPage()
        Me.Grid_ZeilenErl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_ZeileBearbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZeileFoto = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Formel = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Eingabehilfe = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZeileLöschen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZeileDuplizieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Erfassung = New System.Windows.Forms.GroupBox()
        Me.but_ÜbernahmeAngebotsmengen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Hinweis = New System.Windows.Forms.Label()
        Me.but_ZusatztextKonfig = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Ergebnis = New System.Windows.Forms.TextBox()
        Me.lbl_HeaderErgebnis = New System.Windows.Forms.Label()
        Me.lbl_HeaderRechenansatz = New System.Windows.Forms.Label()
        Me.tb_Rechenansatz = New System.Windows.Forms.TextBox()
        Me.lbl_HeaderMultiplikator = New System.Windows.Forms.Label()
        Me.lbl_HeaderZusatztext = New System.Windows.Forms.Label()
        Me.num_Multiplikator = New System.Windows.Forms.NumericUpDown()
        Me.cb_Zusatztext = New System.Windows.Forms.ComboBox()
        Me.lbl_Anzeige = New System.Windows.Forms.Label()
        CType(Me.split_Aussen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.split_Aussen.Panel1.SuspendLayout()
        Me.split_Aussen.Panel2.SuspendLayout()
        Me.split_Aussen.SuspendLayout()
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.split_Innen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.split_Innen.Panel1.SuspendLayout()
        Me.split_Innen.Panel2.SuspendLayout()
        Me.split_Innen.SuspendLayout()
        CType(Me.Grid_Erlaeuterungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_ZeilenGrids.SuspendLayout()
        Me.Tab_GridAlle.SuspendLayout()
        CType(Me.Grid_Zeilen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_GridErl.SuspendLayout()
        CType(Me.Grid_ZeilenErl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Erfassung.SuspendLayout()
        CType(Me.num_Multiplikator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'split_Aussen
        '
        Me.split_Aussen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.split_Aussen.Location = New System.Drawing.Point(0, 0)
        Me.split_Aussen.Name = "split_Aussen"
        '
        'split_Aussen.Panel1
        '
        Me.split_Aussen.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionSammlerEditor)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionsSucheAus)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionSuche)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionAnzeigeOption)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionAuswahlLeeren)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionMehrfachauswahl)
        Me.split_Aussen.Panel1.Controls.Add(Me.Grid_Positionen)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterTextpos)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterNachtrag)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterOhneEA)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterLangtext)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_Titel)
        Me.split_Aussen.Panel1.Controls.Add(Me.lbl_Anzeigeoptionen)
        Me.split_Aussen.Panel1.Controls.Add(Me.lbl_Suche)
        Me.split_Aussen.Panel1.Controls.Add(Me.tb_PositionsSuche)
        Me.split_Aussen.Panel1.Controls.Add(Me.but_PositionsSuche)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterInclZInfo)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterAnzeigeOptionenMerken)
        Me.split_Aussen.Panel1.Controls.Add(Me.cb_FilterUPos)
        '
        'split_Aussen.Panel2
        '
        Me.split_Aussen.Panel2.Controls.Add(Me.split_Innen)
        Me.split_Aussen.Size = New System.Drawing.Size(853, 673)
        Me.split_Aussen.SplitterDistance = 283
        Me.split_Aussen.TabIndex = 0
        '
        'but_PositionSammlerEditor
        '
        Me.but_PositionSammlerEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionSammlerEditor.Image = My.Resources.Resources.element_ok
        Me.but_PositionSammlerEditor.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionSammlerEditor.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionSammlerEditor.Location = New System.Drawing.Point(85, 640)
        Me.but_PositionSammlerEditor.Name = "but_PositionSammlerEditor"
        Me.but_PositionSammlerEditor.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionSammlerEditor.TabIndex = 27
        Me.but_PositionSammlerEditor.ToolTipText = "Positions-Sammler verwalten"
        Me.but_PositionSammlerEditor.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PositionsSucheAus
        '
        Me.but_PositionsSucheAus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionsSucheAus.Image = My.Resources.Resources.navigate_left
        Me.but_PositionsSucheAus.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionsSucheAus.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionsSucheAus.Location = New System.Drawing.Point(225, 640)
        Me.but_PositionsSucheAus.Name = "but_PositionsSucheAus"
        Me.but_PositionsSucheAus.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionsSucheAus.TabIndex = 26
        Me.but_PositionsSucheAus.ToolTipText = "Suchergebnis zurücksetzen"
        Me.but_PositionsSucheAus.Visible = False
        Me.but_PositionsSucheAus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PositionSuche
        '
        Me.but_PositionSuche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionSuche.Image = My.Resources.Resources.zoom_in
        Me.but_PositionSuche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionSuche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionSuche.Location = New System.Drawing.Point(167, 640)
        Me.but_PositionSuche.Name = "but_PositionSuche"
        Me.but_PositionSuche.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionSuche.TabIndex = 23
        Me.but_PositionSuche.ToolTipText = "Suche innerhalb von Positionen"
        Me.but_PositionSuche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PositionAnzeigeOption
        '
        Me.but_PositionAnzeigeOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionAnzeigeOption.Image = My.Resources.Resources.gear
        Me.but_PositionAnzeigeOption.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionAnzeigeOption.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionAnzeigeOption.Location = New System.Drawing.Point(126, 640)
        Me.but_PositionAnzeigeOption.Name = "but_PositionAnzeigeOption"
        Me.but_PositionAnzeigeOption.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionAnzeigeOption.TabIndex = 21
        Me.but_PositionAnzeigeOption.ToolTipText = "Anzeigeeinstellungen"
        Me.but_PositionAnzeigeOption.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PositionAuswahlLeeren
        '
        Me.but_PositionAuswahlLeeren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionAuswahlLeeren.Icon = CType(resources.GetObject("but_PositionAuswahlLeeren.Icon"), System.Drawing.Icon)
        Me.but_PositionAuswahlLeeren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionAuswahlLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionAuswahlLeeren.Location = New System.Drawing.Point(44, 640)
        Me.but_PositionAuswahlLeeren.Name = "but_PositionAuswahlLeeren"
        Me.but_PositionAuswahlLeeren.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionAuswahlLeeren.TabIndex = 17
        Me.but_PositionAuswahlLeeren.ToolTipText = "Leert die Selektion"
        Me.but_PositionAuswahlLeeren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PositionMehrfachauswahl
        '
        Me.but_PositionMehrfachauswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionMehrfachauswahl.Image = My.Resources.Resources.elements_selection
        Me.but_PositionMehrfachauswahl.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionMehrfachauswahl.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionMehrfachauswahl.Location = New System.Drawing.Point(3, 640)
        Me.but_PositionMehrfachauswahl.Name = "but_PositionMehrfachauswahl"
        Me.but_PositionMehrfachauswahl.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionMehrfachauswahl.TabIndex = 16
        Me.but_PositionMehrfachauswahl.ToolTipText = "Mehrfach-Selektion ein/ausschalten"
        Me.but_PositionMehrfachauswahl.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Positionen
        '
        Me.Grid_Positionen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Positionen.AllowEditing = False
        Me.Grid_Positionen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Positionen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Positionen.ColumnInfo = resources.GetString("Grid_Positionen.ColumnInfo")
        Me.Grid_Positionen.ExtendLastCol = True
        Me.Grid_Positionen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Positionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Positionen.Location = New System.Drawing.Point(3, 29)
        Me.Grid_Positionen.Name = "Grid_Positionen"
        Me.Grid_Positionen.Rows.Count = 1
        Me.Grid_Positionen.Rows.DefaultSize = 20
        Me.Grid_Positionen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid_Positionen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.Grid_Positionen.ShowCellLabels = True
        Me.Grid_Positionen.Size = New System.Drawing.Size(278, 605)
        Me.Grid_Positionen.StyleInfo = resources.GetString("Grid_Positionen.StyleInfo")
        Me.Grid_Positionen.TabIndex = 7
        '
        'cb_FilterTextpos
        '
        Me.cb_FilterTextpos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterTextpos.AutoSize = True
        Me.cb_FilterTextpos.Location = New System.Drawing.Point(3, 445)
        Me.cb_FilterTextpos.Name = "cb_FilterTextpos"
        Me.cb_FilterTextpos.Size = New System.Drawing.Size(148, 21)
        Me.cb_FilterTextpos.TabIndex = 7
        Me.cb_FilterTextpos.Text = "Incl. Textpositionen"
        Me.cb_FilterTextpos.UseVisualStyleBackColor = True
        '
        'cb_FilterNachtrag
        '
        Me.cb_FilterNachtrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterNachtrag.AutoSize = True
        Me.cb_FilterNachtrag.Enabled = False
        Me.cb_FilterNachtrag.Location = New System.Drawing.Point(3, 498)
        Me.cb_FilterNachtrag.Name = "cb_FilterNachtrag"
        Me.cb_FilterNachtrag.Size = New System.Drawing.Size(112, 21)
        Me.cb_FilterNachtrag.TabIndex = 5
        Me.cb_FilterNachtrag.Text = "Nur Nachtrag"
        Me.cb_FilterNachtrag.UseVisualStyleBackColor = True
        '
        'cb_FilterOhneEA
        '
        Me.cb_FilterOhneEA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterOhneEA.AutoSize = True
        Me.cb_FilterOhneEA.Location = New System.Drawing.Point(3, 472)
        Me.cb_FilterOhneEA.Name = "cb_FilterOhneEA"
        Me.cb_FilterOhneEA.Size = New System.Drawing.Size(143, 21)
        Me.cb_FilterOhneEA.TabIndex = 6
        Me.cb_FilterOhneEA.Text = "Ohne Ev./Alt.-Pos."
        Me.cb_FilterOhneEA.UseVisualStyleBackColor = True
        '
        'cb_FilterLangtext
        '
        Me.cb_FilterLangtext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterLangtext.AutoSize = True
        Me.cb_FilterLangtext.Location = New System.Drawing.Point(3, 418)
        Me.cb_FilterLangtext.Name = "cb_FilterLangtext"
        Me.cb_FilterLangtext.Size = New System.Drawing.Size(118, 21)
        Me.cb_FilterLangtext.TabIndex = 8
        Me.cb_FilterLangtext.Text = "Incl. Langtexte"
        Me.cb_FilterLangtext.UseVisualStyleBackColor = True
        '
        'cb_Titel
        '
        Me.cb_Titel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Titel.DropDownHeight = 500
        Me.cb_Titel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Titel.FormattingEnabled = True
        Me.cb_Titel.IntegralHeight = False
        Me.cb_Titel.ItemHeight = 18
        Me.cb_Titel.Location = New System.Drawing.Point(3, 3)
        Me.cb_Titel.MaxDropDownItems = 99
        Me.cb_Titel.Name = "cb_Titel"
        Me.cb_Titel.Size = New System.Drawing.Size(277, 26)
        Me.cb_Titel.TabIndex = 2
        '
        'lbl_Anzeigeoptionen
        '
        Me.lbl_Anzeigeoptionen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Anzeigeoptionen.AutoSize = True
        Me.lbl_Anzeigeoptionen.Location = New System.Drawing.Point(3, 370)
        Me.lbl_Anzeigeoptionen.Name = "lbl_Anzeigeoptionen"
        Me.lbl_Anzeigeoptionen.Size = New System.Drawing.Size(118, 17)
        Me.lbl_Anzeigeoptionen.TabIndex = 18
        Me.lbl_Anzeigeoptionen.Text = "Anzeigeoptionen:"
        '
        'lbl_Suche
        '
        Me.lbl_Suche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Suche.AutoSize = True
        Me.lbl_Suche.Location = New System.Drawing.Point(3, 589)
        Me.lbl_Suche.Name = "lbl_Suche"
        Me.lbl_Suche.Size = New System.Drawing.Size(52, 17)
        Me.lbl_Suche.TabIndex = 2
        Me.lbl_Suche.Text = "Suche:"
        '
        'tb_PositionsSuche
        '
        Me.tb_PositionsSuche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_PositionsSuche.HideSelection = False
        Me.tb_PositionsSuche.Location = New System.Drawing.Point(4, 609)
        Me.tb_PositionsSuche.Name = "tb_PositionsSuche"
        Me.tb_PositionsSuche.Size = New System.Drawing.Size(179, 23)
        Me.tb_PositionsSuche.TabIndex = 0
        '
        'but_PositionsSuche
        '
        Me.but_PositionsSuche.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_PositionsSuche.Image = My.Resources.Resources.text_view
        Me.but_PositionsSuche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionsSuche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionsSuche.Location = New System.Drawing.Point(187, 602)
        Me.but_PositionsSuche.Name = "but_PositionsSuche"
        Me.but_PositionsSuche.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionsSuche.TabIndex = 1
        Me.but_PositionsSuche.ToolTipText = "Suche starten"
        Me.but_PositionsSuche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_FilterInclZInfo
        '
        Me.cb_FilterInclZInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterInclZInfo.AutoSize = True
        Me.cb_FilterInclZInfo.Checked = True
        Me.cb_FilterInclZInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterInclZInfo.Location = New System.Drawing.Point(3, 525)
        Me.cb_FilterInclZInfo.Name = "cb_FilterInclZInfo"
        Me.cb_FilterInclZInfo.Size = New System.Drawing.Size(182, 21)
        Me.cb_FilterInclZInfo.TabIndex = 4
        Me.cb_FilterInclZInfo.Text = "Zusatz-Info mit anzeigen"
        Me.cb_FilterInclZInfo.UseVisualStyleBackColor = True
        '
        'cb_FilterAnzeigeOptionenMerken
        '
        Me.cb_FilterAnzeigeOptionenMerken.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterAnzeigeOptionenMerken.AutoSize = True
        Me.cb_FilterAnzeigeOptionenMerken.Location = New System.Drawing.Point(25, 552)
        Me.cb_FilterAnzeigeOptionenMerken.Name = "cb_FilterAnzeigeOptionenMerken"
        Me.cb_FilterAnzeigeOptionenMerken.Size = New System.Drawing.Size(147, 21)
        Me.cb_FilterAnzeigeOptionenMerken.TabIndex = 3
        Me.cb_FilterAnzeigeOptionenMerken.Text = "Einstellung merken"
        Me.cb_FilterAnzeigeOptionenMerken.UseVisualStyleBackColor = True
        '
        'cb_FilterUPos
        '
        Me.cb_FilterUPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterUPos.AutoSize = True
        Me.cb_FilterUPos.Location = New System.Drawing.Point(3, 391)
        Me.cb_FilterUPos.Name = "cb_FilterUPos"
        Me.cb_FilterUPos.Size = New System.Drawing.Size(156, 21)
        Me.cb_FilterUPos.TabIndex = 9
        Me.cb_FilterUPos.Text = "Incl. Unterpositionen"
        Me.cb_FilterUPos.UseVisualStyleBackColor = True
        '
        'split_Innen
        '
        Me.split_Innen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.split_Innen.Location = New System.Drawing.Point(0, 0)
        Me.split_Innen.Name = "split_Innen"
        Me.split_Innen.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'split_Innen.Panel1
        '
        Me.split_Innen.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.split_Innen.Panel1.Controls.Add(Me.tb_ErlaeuterungenAnzeigefilter)
        Me.split_Innen.Panel1.Controls.Add(Me.cb_ErlaeuterungDrehen)
        Me.split_Innen.Panel1.Controls.Add(Me.but_ErlaeuterungFilter)
        Me.split_Innen.Panel1.Controls.Add(Me.but_ErlaeuterungKonfig)
        Me.split_Innen.Panel1.Controls.Add(Me.Grid_Erlaeuterungen)
        '
        'split_Innen.Panel2
        '
        Me.split_Innen.Panel2.BackColor = System.Drawing.Color.White
        Me.split_Innen.Panel2.Controls.Add(Me.TabControl_ZeilenGrids)
        Me.split_Innen.Panel2.Controls.Add(Me.but_ZeileBearbeiten)
        Me.split_Innen.Panel2.Controls.Add(Me.but_ZeileFoto)
        Me.split_Innen.Panel2.Controls.Add(Me.but_Formel)
        Me.split_Innen.Panel2.Controls.Add(Me.but_Eingabehilfe)
        Me.split_Innen.Panel2.Controls.Add(Me.but_ZeileLöschen)
        Me.split_Innen.Panel2.Controls.Add(Me.but_ZeileDuplizieren)
        Me.split_Innen.Panel2.Controls.Add(Me.gb_Erfassung)
        Me.split_Innen.Panel2.Controls.Add(Me.lbl_Anzeige)
        Me.split_Innen.Size = New System.Drawing.Size(566, 673)
        Me.split_Innen.SplitterDistance = 164
        Me.split_Innen.TabIndex = 0
        '
        'tb_ErlaeuterungenAnzeigefilter
        '
        Me.tb_ErlaeuterungenAnzeigefilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ErlaeuterungenAnzeigefilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ErlaeuterungenAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_ErlaeuterungenAnzeigefilter.ForeColor = System.Drawing.Color.Gray
        Me.tb_ErlaeuterungenAnzeigefilter.Location = New System.Drawing.Point(412, 111)
        Me.tb_ErlaeuterungenAnzeigefilter.MaxLength = 50
        Me.tb_ErlaeuterungenAnzeigefilter.Name = "tb_ErlaeuterungenAnzeigefilter"
        Me.tb_ErlaeuterungenAnzeigefilter.Size = New System.Drawing.Size(144, 23)
        Me.tb_ErlaeuterungenAnzeigefilter.TabIndex = 11
        Me.tb_ErlaeuterungenAnzeigefilter.Text = "Anzeigefilter ..."
        Me.tb_ErlaeuterungenAnzeigefilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tb_ErlaeuterungenAnzeigefilter.Visible = False
        '
        'cb_ErlaeuterungDrehen
        '
        Me.cb_ErlaeuterungDrehen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_ErlaeuterungDrehen.Image = My.Resources.Resources.element_new_before
        Me.cb_ErlaeuterungDrehen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.cb_ErlaeuterungDrehen.ImageSize = New System.Drawing.Size(24, 24)
        Me.cb_ErlaeuterungDrehen.Location = New System.Drawing.Point(521, 39)
        Me.cb_ErlaeuterungDrehen.Name = "cb_ErlaeuterungDrehen"
        Me.cb_ErlaeuterungDrehen.Size = New System.Drawing.Size(35, 30)
        Me.cb_ErlaeuterungDrehen.TabIndex = 10
        Me.cb_ErlaeuterungDrehen.ToolTipText = "Erläuterungen Anzeige drehen"
        Me.cb_ErlaeuterungDrehen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ErlaeuterungFilter
        '
        Me.but_ErlaeuterungFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ErlaeuterungFilter.Image = My.Resources.Resources.element_view
        Me.but_ErlaeuterungFilter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ErlaeuterungFilter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ErlaeuterungFilter.Location = New System.Drawing.Point(521, 75)
        Me.but_ErlaeuterungFilter.Name = "but_ErlaeuterungFilter"
        Me.but_ErlaeuterungFilter.Size = New System.Drawing.Size(35, 30)
        Me.but_ErlaeuterungFilter.TabIndex = 9
        Me.but_ErlaeuterungFilter.ToolTipText = "Erläuterungen suchen/filtern"
        Me.but_ErlaeuterungFilter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ErlaeuterungKonfig
        '
        Me.but_ErlaeuterungKonfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ErlaeuterungKonfig.Image = My.Resources.Resources.element_add
        Me.but_ErlaeuterungKonfig.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ErlaeuterungKonfig.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ErlaeuterungKonfig.Location = New System.Drawing.Point(521, 3)
        Me.but_ErlaeuterungKonfig.Name = "but_ErlaeuterungKonfig"
        Me.but_ErlaeuterungKonfig.Size = New System.Drawing.Size(35, 30)
        Me.but_ErlaeuterungKonfig.TabIndex = 1
        Me.but_ErlaeuterungKonfig.ToolTipText = "Erläuterungen anpassen"
        Me.but_ErlaeuterungKonfig.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Erlaeuterungen
        '
        Me.Grid_Erlaeuterungen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Erlaeuterungen.AllowEditing = False
        Me.Grid_Erlaeuterungen.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.Grid_Erlaeuterungen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Erlaeuterungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Erlaeuterungen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Erlaeuterungen.ColumnInfo = "1,1,0,0,0,90,Columns:"
        Me.Grid_Erlaeuterungen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Erlaeuterungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Erlaeuterungen.Location = New System.Drawing.Point(3, 3)
        Me.Grid_Erlaeuterungen.Name = "Grid_Erlaeuterungen"
        Me.Grid_Erlaeuterungen.Rows.Count = 1
        Me.Grid_Erlaeuterungen.Rows.DefaultSize = 20
        Me.Grid_Erlaeuterungen.Rows.Fixed = 0
        Me.Grid_Erlaeuterungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
        Me.Grid_Erlaeuterungen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.Grid_Erlaeuterungen.ShowCellLabels = True
        Me.Grid_Erlaeuterungen.Size = New System.Drawing.Size(514, 158)
        Me.Grid_Erlaeuterungen.StyleInfo = resources.GetString("Grid_Erlaeuterungen.StyleInfo")
        Me.Grid_Erlaeuterungen.TabIndex = 8
        '
        'TabControl_ZeilenGrids
        '
        Me.TabControl_ZeilenGrids.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl_ZeilenGrids.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_ZeilenGrids.Controls.Add(Me.Tab_GridAlle)
        Me.TabControl_ZeilenGrids.Controls.Add(Me.Tab_GridErl)
        Me.TabControl_ZeilenGrids.Location = New System.Drawing.Point(4, 195)
        Me.TabControl_ZeilenGrids.Name = "TabControl_ZeilenGrids"
        Me.TabControl_ZeilenGrids.SelectedIndex = 0
        Me.TabControl_ZeilenGrids.Size = New System.Drawing.Size(513, 310)
        Me.TabControl_ZeilenGrids.TabIndex = 18
        '
        'Tab_GridAlle
        '
        Me.Tab_GridAlle.Controls.Add(Me.Grid_Zeilen)
        Me.Tab_GridAlle.Location = New System.Drawing.Point(4, 4)
        Me.Tab_GridAlle.Name = "Tab_GridAlle"
        Me.Tab_GridAlle.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_GridAlle.Size = New System.Drawing.Size(505, 281)
        Me.Tab_GridAlle.TabIndex = 0
        Me.Tab_GridAlle.Text = "Alle: -"
        Me.Tab_GridAlle.UseVisualStyleBackColor = True
        '
        'Grid_Zeilen
        '
        Me.Grid_Zeilen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Zeilen.AllowEditing = False
        Me.Grid_Zeilen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid_Zeilen.ColumnInfo = resources.GetString("Grid_Zeilen.ColumnInfo")
        Me.Grid_Zeilen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_Zeilen.ExtendLastCol = True
        Me.Grid_Zeilen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Zeilen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Zeilen.Location = New System.Drawing.Point(3, 3)
        Me.Grid_Zeilen.Name = "Grid_Zeilen"
        Me.Grid_Zeilen.Rows.Count = 0
        Me.Grid_Zeilen.Rows.DefaultSize = 19
        Me.Grid_Zeilen.Rows.Fixed = 0
        Me.Grid_Zeilen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Zeilen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.Grid_Zeilen.ShowCellLabels = True
        Me.Grid_Zeilen.Size = New System.Drawing.Size(499, 275)
        Me.Grid_Zeilen.StyleInfo = resources.GetString("Grid_Zeilen.StyleInfo")
        Me.Grid_Zeilen.TabIndex = 13
        '
        'Tab_GridErl
        '
        Me.Tab_GridErl.Controls.Add(Me.Grid_ZeilenErl)
        Me.Tab_GridErl.Location = New System.Drawing.Point(4, 4)
        Me.Tab_GridErl.Name = "Tab_GridErl"
        Me.Tab_GridErl.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_GridErl.Size = New System.Drawing.Size(505, 284)
        Me.Tab_GridErl.TabIndex = 1
        Me.Tab_GridErl.Text = "Nur 'ohne Erläuterung': -"
        Me.Tab_GridErl.UseVisualStyleBackColor = True
        '
        'Grid_ZeilenErl
        '
        Me.Grid_ZeilenErl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_ZeilenErl.AllowEditing = False
        Me.Grid_ZeilenErl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid_ZeilenErl.ColumnInfo = resources.GetString("Grid_ZeilenErl.ColumnInfo")
        Me.Grid_ZeilenErl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_ZeilenErl.ExtendLastCol = True
        Me.Grid_ZeilenErl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_ZeilenErl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_ZeilenErl.Location = New System.Drawing.Point(3, 3)
        Me.Grid_ZeilenErl.Name = "Grid_ZeilenErl"
        Me.Grid_ZeilenErl.Rows.Count = 0
        Me.Grid_ZeilenErl.Rows.DefaultSize = 19
        Me.Grid_ZeilenErl.Rows.Fixed = 0
        Me.Grid_ZeilenErl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_ZeilenErl.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.Grid_ZeilenErl.ShowCellLabels = True
        Me.Grid_ZeilenErl.Size = New System.Drawing.Size(499, 278)
        Me.Grid_ZeilenErl.StyleInfo = resources.GetString("Grid_ZeilenErl.StyleInfo")
        Me.Grid_ZeilenErl.TabIndex = 14
        '
        'but_ZeileBearbeiten
        '
        Me.but_ZeileBearbeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ZeileBearbeiten.Enabled = False
        Me.but_ZeileBearbeiten.Image = My.Resources.Resources.element_into_input
        Me.but_ZeileBearbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZeileBearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ZeileBearbeiten.Location = New System.Drawing.Point(521, 367)
        Me.but_ZeileBearbeiten.Name = "but_ZeileBearbeiten"
        Me.but_ZeileBearbeiten.Size = New System.Drawing.Size(35, 30)
        Me.but_ZeileBearbeiten.TabIndex = 17
        Me.but_ZeileBearbeiten.ToolTipText = "Ermöglicht eine Bearbeitung der aktuell markierten Zeile"
        Me.but_ZeileBearbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZeileFoto
        '
        Me.but_ZeileFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ZeileFoto.Enabled = False
        Me.but_ZeileFoto.Image = My.Resources.Resources.camera2
        Me.but_ZeileFoto.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZeileFoto.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ZeileFoto.Location = New System.Drawing.Point(521, 403)
        Me.but_ZeileFoto.Name = "but_ZeileFoto"
        Me.but_ZeileFoto.Size = New System.Drawing.Size(35, 30)
        Me.but_ZeileFoto.TabIndex = 16
        Me.but_ZeileFoto.ToolTipText = "Erstellt ein Bild zur ausgewählten Aufmasszeile"
        Me.but_ZeileFoto.Visible = False
        Me.but_ZeileFoto.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Formel
        '
        Me.but_Formel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Formel.Image = My.Resources.Resources.text_rich_marked
        Me.but_Formel.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Formel.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Formel.Location = New System.Drawing.Point(521, 438)
        Me.but_Formel.Name = "but_Formel"
        Me.but_Formel.Size = New System.Drawing.Size(35, 30)
        Me.but_Formel.TabIndex = 13
        Me.but_Formel.ToolTipText = "Formeleditor"
        Me.but_Formel.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Eingabehilfe
        '
        Me.but_Eingabehilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Eingabehilfe.Icon = CType(resources.GetObject("but_Eingabehilfe.Icon"), System.Drawing.Icon)
        Me.but_Eingabehilfe.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Eingabehilfe.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Eingabehilfe.Location = New System.Drawing.Point(521, 472)
        Me.but_Eingabehilfe.Name = "but_Eingabehilfe"
        Me.but_Eingabehilfe.Size = New System.Drawing.Size(35, 30)
        Me.but_Eingabehilfe.TabIndex = 15
        Me.but_Eingabehilfe.ToolTipText = "Tablet-Eingabehilfe ein/aus"
        Me.but_Eingabehilfe.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZeileLöschen
        '
        Me.but_ZeileLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ZeileLöschen.Enabled = False
        Me.but_ZeileLöschen.Image = My.Resources.Resources.element_delete
        Me.but_ZeileLöschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZeileLöschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ZeileLöschen.Location = New System.Drawing.Point(521, 331)
        Me.but_ZeileLöschen.Name = "but_ZeileLöschen"
        Me.but_ZeileLöschen.Size = New System.Drawing.Size(35, 30)
        Me.but_ZeileLöschen.TabIndex = 14
        Me.but_ZeileLöschen.ToolTipText = "Löscht die markierte Aufmasszeile"
        Me.but_ZeileLöschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZeileDuplizieren
        '
        Me.but_ZeileDuplizieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ZeileDuplizieren.Image = My.Resources.Resources.element_add
        Me.but_ZeileDuplizieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZeileDuplizieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ZeileDuplizieren.Location = New System.Drawing.Point(521, 295)
        Me.but_ZeileDuplizieren.Name = "but_ZeileDuplizieren"
        Me.but_ZeileDuplizieren.Size = New System.Drawing.Size(35, 30)
        Me.but_ZeileDuplizieren.TabIndex = 18
        Me.but_ZeileDuplizieren.ToolTipText = "Dupliziert die markierten Aufmasszeilen"
        Me.but_ZeileDuplizieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'gb_Erfassung
        '
        Me.gb_Erfassung.Controls.Add(Me.but_ÜbernahmeAngebotsmengen)
        Me.gb_Erfassung.Controls.Add(Me.but_Übernahme)
        Me.gb_Erfassung.Controls.Add(Me.lbl_Hinweis)
        Me.gb_Erfassung.Controls.Add(Me.but_ZusatztextKonfig)
        Me.gb_Erfassung.Controls.Add(Me.tb_Ergebnis)
        Me.gb_Erfassung.Controls.Add(Me.lbl_HeaderErgebnis)
        Me.gb_Erfassung.Controls.Add(Me.lbl_HeaderRechenansatz)
        Me.gb_Erfassung.Controls.Add(Me.tb_Rechenansatz)
        Me.gb_Erfassung.Controls.Add(Me.lbl_HeaderMultiplikator)
        Me.gb_Erfassung.Controls.Add(Me.lbl_HeaderZusatztext)
        Me.gb_Erfassung.Controls.Add(Me.num_Multiplikator)
        Me.gb_Erfassung.Controls.Add(Me.cb_Zusatztext)
        Me.gb_Erfassung.Location = New System.Drawing.Point(4, 3)
        Me.gb_Erfassung.Name = "gb_Erfassung"
        Me.gb_Erfassung.Size = New System.Drawing.Size(445, 191)
        Me.gb_Erfassung.TabIndex = 0
        Me.gb_Erfassung.TabStop = False
        Me.gb_Erfassung.Text = "Erfassung"
        '
        'but_ÜbernahmeAngebotsmengen
        '
        Me.but_ÜbernahmeAngebotsmengen.Image = My.Resources.Resources.disk_blue
        Me.but_ÜbernahmeAngebotsmengen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_ÜbernahmeAngebotsmengen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ÜbernahmeAngebotsmengen.Location = New System.Drawing.Point(389, 103)
        Me.but_ÜbernahmeAngebotsmengen.Name = "but_ÜbernahmeAngebotsmengen"
        Me.but_ÜbernahmeAngebotsmengen.Size = New System.Drawing.Size(50, 30)
        Me.but_ÜbernahmeAngebotsmengen.TabIndex = 16
        Me.but_ÜbernahmeAngebotsmengen.Text = "#"
        Me.but_ÜbernahmeAngebotsmengen.ToolTipText = "Übernimmt die ausgewählten Positionen mit den Angebotsmengen"
        Me.but_ÜbernahmeAngebotsmengen.Visible = False
        Me.but_ÜbernahmeAngebotsmengen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Enabled = False
        Me.but_Übernahme.Image = My.Resources.Resources.disk_blue
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_Übernahme.Location = New System.Drawing.Point(389, 136)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(50, 50)
        Me.but_Übernahme.TabIndex = 15
        Me.but_Übernahme.ToolTipText = "Übernimmt die aufgemessene(n) Position(en)"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Hinweis
        '
        Me.lbl_Hinweis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Hinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Hinweis.Location = New System.Drawing.Point(6, 136)
        Me.lbl_Hinweis.Name = "lbl_Hinweis"
        Me.lbl_Hinweis.Size = New System.Drawing.Size(372, 52)
        Me.lbl_Hinweis.TabIndex = 14
        Me.lbl_Hinweis.Text = "-"
        Me.lbl_Hinweis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_ZusatztextKonfig
        '
        Me.but_ZusatztextKonfig.Image = My.Resources.Resources.message_add
        Me.but_ZusatztextKonfig.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZusatztextKonfig.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ZusatztextKonfig.Location = New System.Drawing.Point(404, 16)
        Me.but_ZusatztextKonfig.Name = "but_ZusatztextKonfig"
        Me.but_ZusatztextKonfig.Size = New System.Drawing.Size(35, 30)
        Me.but_ZusatztextKonfig.TabIndex = 9
        Me.but_ZusatztextKonfig.ToolTipText = "Zusatztexte anpassen"
        Me.but_ZusatztextKonfig.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_Ergebnis
        '
        Me.tb_Ergebnis.Location = New System.Drawing.Point(169, 110)
        Me.tb_Ergebnis.Name = "tb_Ergebnis"
        Me.tb_Ergebnis.ReadOnly = True
        Me.tb_Ergebnis.Size = New System.Drawing.Size(123, 23)
        Me.tb_Ergebnis.TabIndex = 3
        Me.tb_Ergebnis.Text = "0,00"
        Me.tb_Ergebnis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_HeaderErgebnis
        '
        Me.lbl_HeaderErgebnis.Location = New System.Drawing.Point(6, 108)
        Me.lbl_HeaderErgebnis.Name = "lbl_HeaderErgebnis"
        Me.lbl_HeaderErgebnis.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderErgebnis.TabIndex = 10
        Me.lbl_HeaderErgebnis.Text = "Ergebnis:"
        Me.lbl_HeaderErgebnis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_HeaderRechenansatz
        '
        Me.lbl_HeaderRechenansatz.Location = New System.Drawing.Point(6, 80)
        Me.lbl_HeaderRechenansatz.Name = "lbl_HeaderRechenansatz"
        Me.lbl_HeaderRechenansatz.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderRechenansatz.TabIndex = 8
        Me.lbl_HeaderRechenansatz.Text = "Rechenansatz:"
        Me.lbl_HeaderRechenansatz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Rechenansatz
        '
        Me.tb_Rechenansatz.HideSelection = False
        Me.tb_Rechenansatz.Location = New System.Drawing.Point(169, 81)
        Me.tb_Rechenansatz.Name = "tb_Rechenansatz"
        Me.tb_Rechenansatz.Size = New System.Drawing.Size(209, 23)
        Me.tb_Rechenansatz.TabIndex = 2
        '
        'lbl_HeaderMultiplikator
        '
        Me.lbl_HeaderMultiplikator.Location = New System.Drawing.Point(6, 51)
        Me.lbl_HeaderMultiplikator.Name = "lbl_HeaderMultiplikator"
        Me.lbl_HeaderMultiplikator.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderMultiplikator.TabIndex = 6
        Me.lbl_HeaderMultiplikator.Text = "Multiplikator:"
        Me.lbl_HeaderMultiplikator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_HeaderZusatztext
        '
        Me.lbl_HeaderZusatztext.Location = New System.Drawing.Point(6, 22)
        Me.lbl_HeaderZusatztext.Name = "lbl_HeaderZusatztext"
        Me.lbl_HeaderZusatztext.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderZusatztext.TabIndex = 5
        Me.lbl_HeaderZusatztext.Text = "Zusatztext:"
        Me.lbl_HeaderZusatztext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'num_Multiplikator
        '
        Me.num_Multiplikator.DecimalPlaces = 2
        Me.num_Multiplikator.Location = New System.Drawing.Point(169, 52)
        Me.num_Multiplikator.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.num_Multiplikator.Name = "num_Multiplikator"
        Me.num_Multiplikator.Size = New System.Drawing.Size(73, 23)
        Me.num_Multiplikator.TabIndex = 1
        Me.num_Multiplikator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_Multiplikator.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cb_Zusatztext
        '
        Me.cb_Zusatztext.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Zusatztext.FormattingEnabled = True
        Me.cb_Zusatztext.Location = New System.Drawing.Point(169, 22)
        Me.cb_Zusatztext.Name = "cb_Zusatztext"
        Me.cb_Zusatztext.Size = New System.Drawing.Size(209, 24)
        Me.cb_Zusatztext.TabIndex = 0
        '
        'lbl_Anzeige
        '
        Me.lbl_Anzeige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Anzeige.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Anzeige.Location = New System.Drawing.Point(452, 12)
        Me.lbl_Anzeige.Name = "lbl_Anzeige"
        Me.lbl_Anzeige.Size = New System.Drawing.Size(108, 177)
        Me.lbl_Anzeige.TabIndex = 12
        '
        'ctrlAufmassErfassung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.split_Aussen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlAufmassErfassung"
        Me.Size = New System.Drawing.Size(853, 673)
        Me.split_Aussen.Panel1.ResumeLayout(False)
        Me.split_Aussen.Panel1.PerformLayout()
        Me.split_Aussen.Panel2.ResumeLayout(False)
        CType(Me.split_Aussen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split_Aussen.ResumeLayout(False)
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split_Innen.Panel1.ResumeLayout(False)
        Me.split_Innen.Panel1.PerformLayout()
        Me.split_Innen.Panel2.ResumeLayout(False)
        CType(Me.split_Innen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.split_Innen.ResumeLayout(False)
        CType(Me.Grid_Erlaeuterungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_ZeilenGrids.ResumeLayout(False)
        Me.Tab_GridAlle.ResumeLayout(False)
        CType(Me.Grid_Zeilen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_GridErl.ResumeLayout(False)
        CType(Me.Grid_ZeilenErl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Erfassung.ResumeLayout(False)
        Me.gb_Erfassung.PerformLayout()
        CType(Me.num_Multiplikator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
