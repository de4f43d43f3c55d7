Partial Class frmKatalogspflege
    Inherits bnMOBForm.bnMOBForm

    'Windows Form-Designer erfordert standardmäßige Zeilen, um mit dem Code zu arbeiten
    'Sie können diese Methode verändern. Jedoch nicht im Code-Editor... 

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKatalogspflege))
        Me.but_Schliessen = New bnMOBButtons.bnMOBButton()
        Me.lbl_LokalVerfügbar = New System.Windows.Forms.Label()
        Me.lbl_HauptVerfügbar = New System.Windows.Forms.Label()
        Me.but_KatAktualisieren = New bnMOBButtons.bnMOBButton()
        Me.rb_UebertragungWAN = New System.Windows.Forms.RadioButton()
        Me.rb_UebertragungLAN = New System.Windows.Forms.RadioButton()
        Me.but_UebertrageKataloge = New bnMOBButtons.bnMOBButton()
        Me.but_LokaleKatLoeschen = New bnMOBButtons.bnMOBButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Grid_OnlineSonst = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_LokalSonst = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_OnlineKataloge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.but_UebertrageStruktur = New bnMOBButtons.bnMOBButton()
        Me.lbl_Kataloge = New System.Windows.Forms.Label()
        Me.but_KatLokalAktualisieren = New bnMOBButtons.bnMOBButton()
        Me.Grid_LokalKataloge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_UebertrageLager = New bnMOBButtons.bnMOBButton()
        Me.but_LokaleLagerLoeschen = New bnMOBButtons.bnMOBButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.gb_Uebertragen = New System.Windows.Forms.GroupBox()
        Me.rb_UebertragungLANSQL = New System.Windows.Forms.RadioButton()
        Me.pb_Katalogspflege = New System.Windows.Forms.PictureBox()
        Me.lbl_Status = New System.Windows.Forms.Label()
        Me.but_Artikelsuche = New bnMOBButtons.bnMOBButton()
        Me.btnKatalogswizar = New bnMOBButtons.bnMOBButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Grid_OnlineSonst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_LokalSonst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_OnlineKataloge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.Grid_LokalKataloge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.gb_Uebertragen.SuspendLayout()
        CType(Me.pb_Katalogspflege, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_LokalVerfügbar
        '
        Me.lbl_LokalVerfügbar.AutoSize = True
        Me.lbl_LokalVerfügbar.Location = New System.Drawing.Point(3, 0)
        Me.lbl_LokalVerfügbar.Name = "lbl_LokalVerfügbar"
        Me.lbl_LokalVerfügbar.Size = New System.Drawing.Size(179, 17)
        Me.lbl_LokalVerfügbar.TabIndex = 0
        Me.lbl_LokalVerfügbar.Text = "Lokal verfügbare Kataloge:"
        '
        'lbl_HauptVerfügbar
        '
        Me.lbl_HauptVerfügbar.AutoSize = True
        Me.lbl_HauptVerfügbar.Location = New System.Drawing.Point(463, 0)
        Me.lbl_HauptVerfügbar.Name = "lbl_HauptVerfügbar"
        Me.lbl_HauptVerfügbar.Size = New System.Drawing.Size(256, 17)
        Me.lbl_HauptVerfügbar.TabIndex = 6
        Me.lbl_HauptVerfügbar.Text = "Im Hauptsystem (unter SQL) verfügbar:"
        '
        'but_KatAktualisieren
        '
        Me.but_KatAktualisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_KatAktualisieren.Icon = CType(resources.GetObject("but_KatAktualisieren.Icon"), System.Drawing.Icon)
        Me.but_KatAktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_KatAktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_KatAktualisieren.Location = New System.Drawing.Point(98, 3)
        Me.but_KatAktualisieren.Name = "but_KatAktualisieren"
        Me.but_KatAktualisieren.Size = New System.Drawing.Size(42, 26)
        Me.but_KatAktualisieren.TabIndex = 1
        Me.but_KatAktualisieren.ToolTipText = "Aktualisiert über Online-Verbindung die verfügbaren Kataloge im Hauptsystem"
        Me.but_KatAktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'rb_UebertragungWAN
        '
        Me.rb_UebertragungWAN.Checked = True
        Me.rb_UebertragungWAN.Location = New System.Drawing.Point(6, 22)
        Me.rb_UebertragungWAN.Name = "rb_UebertragungWAN"
        Me.rb_UebertragungWAN.Size = New System.Drawing.Size(335, 21)
        Me.rb_UebertragungWAN.TabIndex = 3
        Me.rb_UebertragungWAN.TabStop = True
        Me.rb_UebertragungWAN.Text = "Online über Internet"
        Me.rb_UebertragungWAN.UseVisualStyleBackColor = True
        '
        'rb_UebertragungLAN
        '
        Me.rb_UebertragungLAN.Location = New System.Drawing.Point(6, 49)
        Me.rb_UebertragungLAN.Name = "rb_UebertragungLAN"
        Me.rb_UebertragungLAN.Size = New System.Drawing.Size(371, 21)
        Me.rb_UebertragungLAN.TabIndex = 4
        Me.rb_UebertragungLAN.Text = "LAN-Verbindung"
        Me.rb_UebertragungLAN.UseVisualStyleBackColor = True
        '
        'but_UebertrageKataloge
        '
        Me.but_UebertrageKataloge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_UebertrageKataloge.Enabled = False
        Me.but_UebertrageKataloge.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UebertrageKataloge.Icon = CType(resources.GetObject("but_UebertrageKataloge.Icon"), System.Drawing.Icon)
        Me.but_UebertrageKataloge.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_UebertrageKataloge.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UebertrageKataloge.Location = New System.Drawing.Point(51, 61)
        Me.but_UebertrageKataloge.Name = "but_UebertrageKataloge"
        Me.but_UebertrageKataloge.Size = New System.Drawing.Size(41, 25)
        Me.but_UebertrageKataloge.TabIndex = 2
        Me.but_UebertrageKataloge.Text = "<"
        Me.but_UebertrageKataloge.ToolTipText = "Beginne mit der Übertragung der ausgewählten Kataloge"
        Me.but_UebertrageKataloge.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_LokaleKatLoeschen
        '
        Me.but_LokaleKatLoeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_LokaleKatLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokaleKatLoeschen.Icon = CType(resources.GetObject("but_LokaleKatLoeschen.Icon"), System.Drawing.Icon)
        Me.but_LokaleKatLoeschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokaleKatLoeschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_LokaleKatLoeschen.Location = New System.Drawing.Point(50, 92)
        Me.but_LokaleKatLoeschen.Name = "but_LokaleKatLoeschen"
        Me.but_LokaleKatLoeschen.Size = New System.Drawing.Size(41, 25)
        Me.but_LokaleKatLoeschen.TabIndex = 0
        Me.but_LokaleKatLoeschen.Text = ">"
        Me.but_LokaleKatLoeschen.ToolTipText = "Ausgewählte lokale Kataloge löschen"
        Me.but_LokaleKatLoeschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_OnlineSonst, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_LokalSonst, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_OnlineKataloge, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_LokalKataloge, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 84)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 270)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Grid_OnlineSonst
        '
        Me.Grid_OnlineSonst.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_OnlineSonst.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_OnlineSonst.ColumnInfo = resources.GetString("Grid_OnlineSonst.ColumnInfo")
        Me.Grid_OnlineSonst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_OnlineSonst.ExtendLastCol = True
        Me.Grid_OnlineSonst.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_OnlineSonst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_OnlineSonst.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_OnlineSonst.Location = New System.Drawing.Point(463, 183)
        Me.Grid_OnlineSonst.Name = "Grid_OnlineSonst"
        Me.Grid_OnlineSonst.Rows.Count = 1
        Me.Grid_OnlineSonst.Rows.DefaultSize = 20
        Me.Grid_OnlineSonst.Size = New System.Drawing.Size(304, 84)
        Me.Grid_OnlineSonst.StyleInfo = resources.GetString("Grid_OnlineSonst.StyleInfo")
        Me.Grid_OnlineSonst.TabIndex = 10
        '
        'Grid_LokalSonst
        '
        Me.Grid_LokalSonst.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_LokalSonst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalSonst.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalSonst.ColumnInfo = resources.GetString("Grid_LokalSonst.ColumnInfo")
        Me.Grid_LokalSonst.ExtendLastCol = True
        Me.Grid_LokalSonst.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalSonst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_LokalSonst.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_LokalSonst.Location = New System.Drawing.Point(3, 183)
        Me.Grid_LokalSonst.Name = "Grid_LokalSonst"
        Me.Grid_LokalSonst.Rows.Count = 1
        Me.Grid_LokalSonst.Rows.DefaultSize = 20
        Me.Grid_LokalSonst.Size = New System.Drawing.Size(304, 84)
        Me.Grid_LokalSonst.StyleInfo = resources.GetString("Grid_LokalSonst.StyleInfo")
        Me.Grid_LokalSonst.TabIndex = 9
        '
        'Grid_OnlineKataloge
        '
        Me.Grid_OnlineKataloge.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_OnlineKataloge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_OnlineKataloge.ColumnInfo = resources.GetString("Grid_OnlineKataloge.ColumnInfo")
        Me.Grid_OnlineKataloge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_OnlineKataloge.ExtendLastCol = True
        Me.Grid_OnlineKataloge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_OnlineKataloge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_OnlineKataloge.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_OnlineKataloge.Location = New System.Drawing.Point(463, 3)
        Me.Grid_OnlineKataloge.Name = "Grid_OnlineKataloge"
        Me.Grid_OnlineKataloge.Rows.Count = 1
        Me.Grid_OnlineKataloge.Rows.DefaultSize = 20
        Me.Grid_OnlineKataloge.Size = New System.Drawing.Size(304, 174)
        Me.Grid_OnlineKataloge.StyleInfo = resources.GetString("Grid_OnlineKataloge.StyleInfo")
        Me.Grid_OnlineKataloge.TabIndex = 5
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.but_UebertrageStruktur, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.but_LokaleKatLoeschen, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.but_KatAktualisieren, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.but_UebertrageKataloge, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl_Kataloge, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.but_KatLokalAktualisieren, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(313, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 10
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(144, 174)
        Me.TableLayoutPanel4.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 3)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Nur Inhaltsverzeichnis"
        '
        'but_UebertrageStruktur
        '
        Me.but_UebertrageStruktur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_UebertrageStruktur.Enabled = False
        Me.but_UebertrageStruktur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UebertrageStruktur.Icon = CType(resources.GetObject("but_UebertrageStruktur.Icon"), System.Drawing.Icon)
        Me.but_UebertrageStruktur.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_UebertrageStruktur.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UebertrageStruktur.Location = New System.Drawing.Point(51, 136)
        Me.but_UebertrageStruktur.Name = "but_UebertrageStruktur"
        Me.but_UebertrageStruktur.Size = New System.Drawing.Size(41, 25)
        Me.but_UebertrageStruktur.TabIndex = 4
        Me.but_UebertrageStruktur.Text = "<"
        Me.but_UebertrageStruktur.ToolTipText = "Beginne mit der Übertragung der Inhaltsverzeichnisse zu den ausgewählten Katalog" &
    "en"
        Me.but_UebertrageStruktur.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Kataloge
        '
        Me.lbl_Kataloge.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lbl_Kataloge, 3)
        Me.lbl_Kataloge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kataloge.Location = New System.Drawing.Point(3, 32)
        Me.lbl_Kataloge.Name = "lbl_Kataloge"
        Me.lbl_Kataloge.Size = New System.Drawing.Size(109, 26)
        Me.lbl_Kataloge.TabIndex = 3
        Me.lbl_Kataloge.Text = "Katalog u. Inhaltsverzeichnis"
        '
        'but_KatLokalAktualisieren
        '
        Me.but_KatLokalAktualisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_KatLokalAktualisieren.Icon = CType(resources.GetObject("but_KatLokalAktualisieren.Icon"), System.Drawing.Icon)
        Me.but_KatLokalAktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_KatLokalAktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_KatLokalAktualisieren.Location = New System.Drawing.Point(3, 3)
        Me.but_KatLokalAktualisieren.Name = "but_KatLokalAktualisieren"
        Me.but_KatLokalAktualisieren.Size = New System.Drawing.Size(41, 26)
        Me.but_KatLokalAktualisieren.TabIndex = 6
        Me.but_KatLokalAktualisieren.ToolTipText = "Aktualisiert die Anzeige der lokal verfügbaren Kataloge"
        Me.but_KatLokalAktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_LokalKataloge
        '
        Me.Grid_LokalKataloge.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_LokalKataloge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalKataloge.ColumnInfo = resources.GetString("Grid_LokalKataloge.ColumnInfo")
        Me.Grid_LokalKataloge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_LokalKataloge.ExtendLastCol = True
        Me.Grid_LokalKataloge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalKataloge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_LokalKataloge.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_LokalKataloge.Location = New System.Drawing.Point(3, 3)
        Me.Grid_LokalKataloge.Name = "Grid_LokalKataloge"
        Me.Grid_LokalKataloge.Rows.Count = 1
        Me.Grid_LokalKataloge.Rows.DefaultSize = 20
        Me.Grid_LokalKataloge.Size = New System.Drawing.Size(304, 174)
        Me.Grid_LokalKataloge.StyleInfo = resources.GetString("Grid_LokalKataloge.StyleInfo")
        Me.Grid_LokalKataloge.TabIndex = 7
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.but_UebertrageLager, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.but_LokaleLagerLoeschen, 1, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(313, 183)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(144, 84)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Nur Lagerstruktur"
        '
        'but_UebertrageLager
        '
        Me.but_UebertrageLager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_UebertrageLager.Enabled = False
        Me.but_UebertrageLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UebertrageLager.Icon = CType(resources.GetObject("but_UebertrageLager.Icon"), System.Drawing.Icon)
        Me.but_UebertrageLager.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_UebertrageLager.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UebertrageLager.Location = New System.Drawing.Point(50, 16)
        Me.but_UebertrageLager.Name = "but_UebertrageLager"
        Me.but_UebertrageLager.Size = New System.Drawing.Size(41, 25)
        Me.but_UebertrageLager.TabIndex = 8
        Me.but_UebertrageLager.Text = "<"
        Me.but_UebertrageLager.ToolTipText = "Beginne mit der Übertragung der Lager-Strukturen (Lagerorte und Inhalte)"
        Me.but_UebertrageLager.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_LokaleLagerLoeschen
        '
        Me.but_LokaleLagerLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokaleLagerLoeschen.Icon = CType(resources.GetObject("but_LokaleLagerLoeschen.Icon"), System.Drawing.Icon)
        Me.but_LokaleLagerLoeschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokaleLagerLoeschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_LokaleLagerLoeschen.Location = New System.Drawing.Point(50, 47)
        Me.but_LokaleLagerLoeschen.Name = "but_LokaleLagerLoeschen"
        Me.but_LokaleLagerLoeschen.Size = New System.Drawing.Size(41, 25)
        Me.but_LokaleLagerLoeschen.TabIndex = 9
        Me.but_LokaleLagerLoeschen.Text = ">"
        Me.but_LokaleLagerLoeschen.ToolTipText = "Lokale Lager- und Referenzdaten löschen"
        Me.but_LokaleLagerLoeschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_HauptVerfügbar, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lbl_LokalVerfügbar, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(2, 51)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(770, 30)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'gb_Uebertragen
        '
        Me.gb_Uebertragen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Uebertragen.Controls.Add(Me.rb_UebertragungLANSQL)
        Me.gb_Uebertragen.Controls.Add(Me.rb_UebertragungLAN)
        Me.gb_Uebertragen.Controls.Add(Me.rb_UebertragungWAN)
        Me.gb_Uebertragen.Enabled = False
        Me.gb_Uebertragen.Location = New System.Drawing.Point(2, 357)
        Me.gb_Uebertragen.Name = "gb_Uebertragen"
        Me.gb_Uebertragen.Size = New System.Drawing.Size(767, 108)
        Me.gb_Uebertragen.TabIndex = 4
        Me.gb_Uebertragen.TabStop = False
        Me.gb_Uebertragen.Text = "Übertragungsart"
        '
        'rb_UebertragungLANSQL
        '
        Me.rb_UebertragungLANSQL.Location = New System.Drawing.Point(6, 76)
        Me.rb_UebertragungLANSQL.Name = "rb_UebertragungLANSQL"
        Me.rb_UebertragungLANSQL.Size = New System.Drawing.Size(477, 26)
        Me.rb_UebertragungLANSQL.TabIndex = 5
        Me.rb_UebertragungLANSQL.Text = "LAN-Verbindung + direkter SQL-Server-Zugriff"
        Me.rb_UebertragungLANSQL.UseVisualStyleBackColor = True
        '
        'pb_Katalogspflege
        '
        Me.pb_Katalogspflege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Katalogspflege.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.folders
        Me.pb_Katalogspflege.Location = New System.Drawing.Point(721, 2)
        Me.pb_Katalogspflege.Name = "pb_Katalogspflege"
        Me.pb_Katalogspflege.Size = New System.Drawing.Size(48, 48)
        Me.pb_Katalogspflege.TabIndex = 5
        Me.pb_Katalogspflege.TabStop = False
        '
        'lbl_Status
        '
        Me.lbl_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Status.Location = New System.Drawing.Point(314, 7)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(401, 20)
        Me.lbl_Status.TabIndex = 6
        Me.lbl_Status.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Artikelsuche
        '
        Me.but_Artikelsuche.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.text_view
        Me.but_Artikelsuche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Artikelsuche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Artikelsuche.Location = New System.Drawing.Point(158, 2)
        Me.but_Artikelsuche.Name = "but_Artikelsuche"
        Me.but_Artikelsuche.Size = New System.Drawing.Size(150, 29)
        Me.but_Artikelsuche.TabIndex = 7
        Me.but_Artikelsuche.Text = "Artikelsuche"
        Me.but_Artikelsuche.ToolTipText = "Pflege der Artikelsuche"
        Me.but_Artikelsuche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'btnKatalogswizar
        '
        Me.btnKatalogswizar.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.wrench
        Me.btnKatalogswizar.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.btnKatalogswizar.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnKatalogswizar.Location = New System.Drawing.Point(314, 2)
        Me.btnKatalogswizar.Name = "btnKatalogswizar"
        Me.btnKatalogswizar.Size = New System.Drawing.Size(150, 29)
        Me.btnKatalogswizar.TabIndex = 8
        Me.btnKatalogswizar.Text = "Katalogswizard"
        Me.btnKatalogswizar.ToolTipText = "Katalogswizard starten"
        Me.btnKatalogswizar.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmKatalogspflege
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 477)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnKatalogswizar)
        Me.Controls.Add(Me.but_Artikelsuche)
        Me.Controls.Add(Me.lbl_Status)
        Me.Controls.Add(Me.pb_Katalogspflege)
        Me.Controls.Add(Me.gb_Uebertragen)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKatalogspflege"
        Me.ShowInTaskbar = False
        Me.Text = "Katalogspflege"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Grid_OnlineSonst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_LokalSonst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_OnlineKataloge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.Grid_LokalKataloge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.gb_Uebertragen.ResumeLayout(False)
        CType(Me.pb_Katalogspflege, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
