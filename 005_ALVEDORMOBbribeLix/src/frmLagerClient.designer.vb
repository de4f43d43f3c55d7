<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLagerClient
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLagerClient))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pan_Warenkorb = New System.Windows.Forms.Panel()
        Me.but_WKSenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_WKLager2 = New System.Windows.Forms.ComboBox()
        Me.but_WKVerwerfen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZeileLöschen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_WKLager1 = New System.Windows.Forms.ComboBox()
        Me.grid_WKBuchungen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gb_WKVorgang = New System.Windows.Forms.GroupBox()
        Me.llbl_WKVorgangAusMA = New System.Windows.Forms.LinkLabel()
        Me.tb_WKVorgangsNummer = New System.Windows.Forms.TextBox()
        Me.cb_WKTyp = New System.Windows.Forms.ComboBox()
        Me.lbl_AktuellerWarenkorb = New System.Windows.Forms.Label()
        Me.lbl_SuchArt = New System.Windows.Forms.Label()
        Me.tb_Suche = New System.Windows.Forms.TextBox()
        Me.but_Suche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_Details = New System.Windows.Forms.TabControl()
        Me.TabPage_LagerorteUndBestände = New System.Windows.Forms.TabPage()
        Me.Grid_OrtBestand = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_Artikel = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Suchart2 = New System.Windows.Forms.Label()
        Me.cb_LagerauswahlSuche = New System.Windows.Forms.ComboBox()
        Me.lbl_AnzSuchtreffer = New System.Windows.Forms.Label()
        Me.lbl_BestandGesamt = New System.Windows.Forms.Label()
        Me.lbl_BestandLagerauswahl = New System.Windows.Forms.Label()
        Me.lbl_Einheit = New System.Windows.Forms.Label()
        Me.Tab_Aktionen = New System.Windows.Forms.TabControl()
        Me.TabPage_Aktionen = New System.Windows.Forms.TabPage()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_AktionenMenge = New System.Windows.Forms.Label()
        Me.tb_Rechenansatz = New System.Windows.Forms.TextBox()
        Me.but_Eingabehilfe = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Neu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.con_WKNeu = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.MaterialAusgabe = New Janus.Windows.UI.CommandBars.UICommand("MaterialAusgabe")
        Me.MaterialRuecknahme = New Janus.Windows.UI.CommandBars.UICommand("MaterialRuecknahme")
        Me.LagerUmbuchung = New Janus.Windows.UI.CommandBars.UICommand("LagerUmbuchung")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.MaterialAusgabe1 = New Janus.Windows.UI.CommandBars.UICommand("MaterialAusgabe")
        Me.MaterialRuecknahme1 = New Janus.Windows.UI.CommandBars.UICommand("MaterialRuecknahme")
        Me.LagerUmbuchung1 = New Janus.Windows.UI.CommandBars.UICommand("LagerUmbuchung")
        Me.InventurBuchung = New Janus.Windows.UI.CommandBars.UICommand("InventurBuchung")
        Me.InventurBuchung1 = New Janus.Windows.UI.CommandBars.UICommand("InventurBuchung")
        Me.pan_Warenkorb.SuspendLayout()
        CType(Me.grid_WKBuchungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_WKVorgang.SuspendLayout()
        Me.Tab_Details.SuspendLayout()
        Me.TabPage_LagerorteUndBestände.SuspendLayout()
        CType(Me.Grid_OrtBestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Aktionen.SuspendLayout()
        Me.TabPage_Aktionen.SuspendLayout()
        CType(Me.con_WKNeu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'pan_Warenkorb
        '
        Me.pan_Warenkorb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pan_Warenkorb.BackColor = System.Drawing.SystemColors.Control
        Me.pan_Warenkorb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Warenkorb.Controls.Add(Me.but_WKSenden)
        Me.pan_Warenkorb.Controls.Add(Me.cb_WKLager2)
        Me.pan_Warenkorb.Controls.Add(Me.but_WKVerwerfen)
        Me.pan_Warenkorb.Controls.Add(Me.but_ZeileLöschen)
        Me.pan_Warenkorb.Controls.Add(Me.cb_WKLager1)
        Me.pan_Warenkorb.Controls.Add(Me.grid_WKBuchungen)
        Me.pan_Warenkorb.Controls.Add(Me.gb_WKVorgang)
        Me.pan_Warenkorb.Controls.Add(Me.cb_WKTyp)
        Me.pan_Warenkorb.Controls.Add(Me.lbl_AktuellerWarenkorb)
        Me.pan_Warenkorb.Location = New System.Drawing.Point(581, 2)
        Me.pan_Warenkorb.Name = "pan_Warenkorb"
        Me.pan_Warenkorb.Size = New System.Drawing.Size(200, 425)
        Me.pan_Warenkorb.TabIndex = 2
        Me.pan_Warenkorb.Visible = False
        '
        'but_WKSenden
        '
        Me.but_WKSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_WKSenden.Enabled = False
        Me.but_WKSenden.Image = My.Resources.Resources.box_closed
        Me.but_WKSenden.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_WKSenden.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_WKSenden.Location = New System.Drawing.Point(139, 370)
        Me.but_WKSenden.Name = "but_WKSenden"
        Me.but_WKSenden.Size = New System.Drawing.Size(50, 50)
        Me.but_WKSenden.TabIndex = 29
        Me.but_WKSenden.ToolTipText = "Versendet den aktuellen Warenkorb (online)"
        Me.but_WKSenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_WKLager2
        '
        Me.cb_WKLager2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_WKLager2.FormattingEnabled = True
        Me.cb_WKLager2.Items.AddRange(New Object() {"* kein Lager festgelegt *"})
        Me.cb_WKLager2.Location = New System.Drawing.Point(3, 94)
        Me.cb_WKLager2.Name = "cb_WKLager2"
        Me.cb_WKLager2.Size = New System.Drawing.Size(192, 24)
        Me.cb_WKLager2.TabIndex = 30
        Me.cb_WKLager2.Visible = False
        '
        'but_WKVerwerfen
        '
        Me.but_WKVerwerfen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_WKVerwerfen.Enabled = False
        Me.but_WKVerwerfen.Image = My.Resources.Resources.box_delete
        Me.but_WKVerwerfen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_WKVerwerfen.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_WKVerwerfen.Location = New System.Drawing.Point(83, 370)
        Me.but_WKVerwerfen.Name = "but_WKVerwerfen"
        Me.but_WKVerwerfen.Size = New System.Drawing.Size(50, 50)
        Me.but_WKVerwerfen.TabIndex = 30
        Me.but_WKVerwerfen.ToolTipText = "Verwirft den aktuellen Warenkorb und setzt alle Werte zurück"
        Me.but_WKVerwerfen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_ZeileLöschen
        '
        Me.but_ZeileLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ZeileLöschen.Enabled = False
        Me.but_ZeileLöschen.Image = My.Resources.Resources.element_delete
        Me.but_ZeileLöschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZeileLöschen.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_ZeileLöschen.Location = New System.Drawing.Point(27, 370)
        Me.but_ZeileLöschen.Name = "but_ZeileLöschen"
        Me.but_ZeileLöschen.Size = New System.Drawing.Size(50, 50)
        Me.but_ZeileLöschen.TabIndex = 28
        Me.but_ZeileLöschen.ToolTipText = "Löscht die markierte Aufmasszeile"
        Me.but_ZeileLöschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_WKLager1
        '
        Me.cb_WKLager1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_WKLager1.FormattingEnabled = True
        Me.cb_WKLager1.Items.AddRange(New Object() {"* kein Lager festgelegt *"})
        Me.cb_WKLager1.Location = New System.Drawing.Point(3, 64)
        Me.cb_WKLager1.Name = "cb_WKLager1"
        Me.cb_WKLager1.Size = New System.Drawing.Size(192, 24)
        Me.cb_WKLager1.TabIndex = 27
        '
        'grid_WKBuchungen
        '
        Me.grid_WKBuchungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grid_WKBuchungen.BackColor = System.Drawing.Color.White
        Me.grid_WKBuchungen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_WKBuchungen.ColumnInfo = resources.GetString("grid_WKBuchungen.ColumnInfo")
        Me.grid_WKBuchungen.ExtendLastCol = True
        Me.grid_WKBuchungen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grid_WKBuchungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grid_WKBuchungen.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_WKBuchungen.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_WKBuchungen.Location = New System.Drawing.Point(3, 210)
        Me.grid_WKBuchungen.Name = "grid_WKBuchungen"
        Me.grid_WKBuchungen.Rows.Count = 1
        Me.grid_WKBuchungen.Rows.DefaultSize = 19
        Me.grid_WKBuchungen.Rows.MaxSize = 40
        Me.grid_WKBuchungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid_WKBuchungen.ShowCellLabels = True
        Me.grid_WKBuchungen.Size = New System.Drawing.Size(192, 154)
        Me.grid_WKBuchungen.StyleInfo = resources.GetString("grid_WKBuchungen.StyleInfo")
        Me.grid_WKBuchungen.TabIndex = 26
        '
        'gb_WKVorgang
        '
        Me.gb_WKVorgang.Controls.Add(Me.llbl_WKVorgangAusMA)
        Me.gb_WKVorgang.Controls.Add(Me.tb_WKVorgangsNummer)
        Me.gb_WKVorgang.Location = New System.Drawing.Point(3, 124)
        Me.gb_WKVorgang.Name = "gb_WKVorgang"
        Me.gb_WKVorgang.Size = New System.Drawing.Size(192, 82)
        Me.gb_WKVorgang.TabIndex = 25
        Me.gb_WKVorgang.TabStop = False
        Me.gb_WKVorgang.Text = "Vorgang / Baustelle"
        '
        'llbl_WKVorgangAusMA
        '
        Me.llbl_WKVorgangAusMA.AutoSize = True
        Me.llbl_WKVorgangAusMA.Location = New System.Drawing.Point(6, 46)
        Me.llbl_WKVorgangAusMA.Name = "llbl_WKVorgangAusMA"
        Me.llbl_WKVorgangAusMA.Size = New System.Drawing.Size(167, 16)
        Me.llbl_WKVorgangAusMA.TabIndex = 20
        Me.llbl_WKVorgangAusMA.TabStop = True
        Me.llbl_WKVorgangAusMA.Text = "aus Montageauftrag übern."
        '
        'tb_WKVorgangsNummer
        '
        Me.tb_WKVorgangsNummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_WKVorgangsNummer.BackColor = System.Drawing.Color.White
        Me.tb_WKVorgangsNummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_WKVorgangsNummer.Location = New System.Drawing.Point(6, 21)
        Me.tb_WKVorgangsNummer.MaxLength = 100
        Me.tb_WKVorgangsNummer.Name = "tb_WKVorgangsNummer"
        Me.tb_WKVorgangsNummer.Size = New System.Drawing.Size(180, 22)
        Me.tb_WKVorgangsNummer.TabIndex = 19
        '
        'cb_WKTyp
        '
        Me.cb_WKTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_WKTyp.FormattingEnabled = True
        Me.cb_WKTyp.Items.AddRange(New Object() {"* kein Typ festgelegt *", "Material-Ausgabe", "Material-Rücknahme", "Lager-Umbuchung", "Inventur-Buchung"})
        Me.cb_WKTyp.Location = New System.Drawing.Point(3, 34)
        Me.cb_WKTyp.Name = "cb_WKTyp"
        Me.cb_WKTyp.Size = New System.Drawing.Size(192, 24)
        Me.cb_WKTyp.TabIndex = 24
        '
        'lbl_AktuellerWarenkorb
        '
        Me.lbl_AktuellerWarenkorb.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_AktuellerWarenkorb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_AktuellerWarenkorb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AktuellerWarenkorb.Location = New System.Drawing.Point(3, 2)
        Me.lbl_AktuellerWarenkorb.Name = "lbl_AktuellerWarenkorb"
        Me.lbl_AktuellerWarenkorb.Size = New System.Drawing.Size(192, 22)
        Me.lbl_AktuellerWarenkorb.TabIndex = 0
        Me.lbl_AktuellerWarenkorb.Text = "Aktueller Warenkorb"
        Me.lbl_AktuellerWarenkorb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_SuchArt
        '
        Me.lbl_SuchArt.AutoSize = True
        Me.lbl_SuchArt.Location = New System.Drawing.Point(12, 44)
        Me.lbl_SuchArt.Name = "lbl_SuchArt"
        Me.lbl_SuchArt.Size = New System.Drawing.Size(49, 16)
        Me.lbl_SuchArt.TabIndex = 17
        Me.lbl_SuchArt.Text = "Suche:"
        '
        'tb_Suche
        '
        Me.tb_Suche.BackColor = System.Drawing.Color.White
        Me.tb_Suche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Suche.Location = New System.Drawing.Point(67, 42)
        Me.tb_Suche.MaxLength = 200
        Me.tb_Suche.Name = "tb_Suche"
        Me.tb_Suche.Size = New System.Drawing.Size(238, 22)
        Me.tb_Suche.TabIndex = 18
        '
        'but_Suche
        '
        Me.but_Suche.Icon = CType(resources.GetObject("but_Suche.Icon"), System.Drawing.Icon)
        Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Suche.Location = New System.Drawing.Point(311, 39)
        Me.but_Suche.Name = "but_Suche"
        Me.but_Suche.Size = New System.Drawing.Size(42, 29)
        Me.but_Suche.TabIndex = 19
        Me.but_Suche.ToolTipText = "Suche starten"
        Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Tab_Details
        '
        Me.Tab_Details.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Details.Controls.Add(Me.TabPage_LagerorteUndBestände)
        Me.Tab_Details.Location = New System.Drawing.Point(2, 340)
        Me.Tab_Details.Name = "Tab_Details"
        Me.Tab_Details.SelectedIndex = 0
        Me.Tab_Details.Size = New System.Drawing.Size(569, 191)
        Me.Tab_Details.TabIndex = 20
        '
        'TabPage_LagerorteUndBestände
        '
        Me.TabPage_LagerorteUndBestände.Controls.Add(Me.Grid_OrtBestand)
        Me.TabPage_LagerorteUndBestände.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_LagerorteUndBestände.Name = "TabPage_LagerorteUndBestände"
        Me.TabPage_LagerorteUndBestände.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_LagerorteUndBestände.Size = New System.Drawing.Size(561, 162)
        Me.TabPage_LagerorteUndBestände.TabIndex = 0
        Me.TabPage_LagerorteUndBestände.Text = "Lagerorte & Bestände"
        Me.TabPage_LagerorteUndBestände.UseVisualStyleBackColor = True
        '
        'Grid_OrtBestand
        '
        Me.Grid_OrtBestand.BackColor = System.Drawing.Color.White
        Me.Grid_OrtBestand.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_OrtBestand.ColumnInfo = resources.GetString("Grid_OrtBestand.ColumnInfo")
        Me.Grid_OrtBestand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_OrtBestand.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_OrtBestand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_OrtBestand.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_OrtBestand.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_OrtBestand.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_OrtBestand.Location = New System.Drawing.Point(3, 3)
        Me.Grid_OrtBestand.Name = "Grid_OrtBestand"
        Me.Grid_OrtBestand.Rows.Count = 1
        Me.Grid_OrtBestand.Rows.DefaultSize = 19
        Me.Grid_OrtBestand.Rows.MaxSize = 40
        Me.Grid_OrtBestand.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_OrtBestand.ShowCellLabels = True
        Me.Grid_OrtBestand.Size = New System.Drawing.Size(555, 156)
        Me.Grid_OrtBestand.StyleInfo = resources.GetString("Grid_OrtBestand.StyleInfo")
        Me.Grid_OrtBestand.TabIndex = 22
        '
        'Grid_Artikel
        '
        Me.Grid_Artikel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Artikel.BackColor = System.Drawing.Color.White
        Me.Grid_Artikel.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Artikel.ColumnInfo = resources.GetString("Grid_Artikel.ColumnInfo")
        Me.Grid_Artikel.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Artikel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Artikel.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Artikel.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Artikel.Location = New System.Drawing.Point(2, 74)
        Me.Grid_Artikel.Name = "Grid_Artikel"
        Me.Grid_Artikel.Rows.Count = 1
        Me.Grid_Artikel.Rows.DefaultSize = 19
        Me.Grid_Artikel.Rows.MaxSize = 40
        Me.Grid_Artikel.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Artikel.ShowCellLabels = True
        Me.Grid_Artikel.Size = New System.Drawing.Size(569, 238)
        Me.Grid_Artikel.StyleInfo = resources.GetString("Grid_Artikel.StyleInfo")
        Me.Grid_Artikel.TabIndex = 21
        '
        'lbl_Suchart2
        '
        Me.lbl_Suchart2.AutoSize = True
        Me.lbl_Suchart2.Location = New System.Drawing.Point(359, 44)
        Me.lbl_Suchart2.Name = "lbl_Suchart2"
        Me.lbl_Suchart2.Size = New System.Drawing.Size(21, 16)
        Me.lbl_Suchart2.TabIndex = 22
        Me.lbl_Suchart2.Text = "in:"
        '
        'cb_LagerauswahlSuche
        '
        Me.cb_LagerauswahlSuche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_LagerauswahlSuche.FormattingEnabled = True
        Me.cb_LagerauswahlSuche.Items.AddRange(New Object() {"* allen Lägern *"})
        Me.cb_LagerauswahlSuche.Location = New System.Drawing.Point(386, 41)
        Me.cb_LagerauswahlSuche.Name = "cb_LagerauswahlSuche"
        Me.cb_LagerauswahlSuche.Size = New System.Drawing.Size(185, 24)
        Me.cb_LagerauswahlSuche.TabIndex = 23
        '
        'lbl_AnzSuchtreffer
        '
        Me.lbl_AnzSuchtreffer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_AnzSuchtreffer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AnzSuchtreffer.Location = New System.Drawing.Point(426, 315)
        Me.lbl_AnzSuchtreffer.Name = "lbl_AnzSuchtreffer"
        Me.lbl_AnzSuchtreffer.Size = New System.Drawing.Size(145, 22)
        Me.lbl_AnzSuchtreffer.TabIndex = 24
        Me.lbl_AnzSuchtreffer.Text = "z Suchtreffer"
        Me.lbl_AnzSuchtreffer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_AnzSuchtreffer.Visible = False
        '
        'lbl_BestandGesamt
        '
        Me.lbl_BestandGesamt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_BestandGesamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BestandGesamt.Location = New System.Drawing.Point(3, 315)
        Me.lbl_BestandGesamt.Name = "lbl_BestandGesamt"
        Me.lbl_BestandGesamt.Size = New System.Drawing.Size(173, 22)
        Me.lbl_BestandGesamt.TabIndex = 25
        Me.lbl_BestandGesamt.Text = "Lagerbestand gesamt: x"
        Me.lbl_BestandGesamt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_BestandGesamt.Visible = False
        '
        'lbl_BestandLagerauswahl
        '
        Me.lbl_BestandLagerauswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_BestandLagerauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BestandLagerauswahl.Location = New System.Drawing.Point(182, 315)
        Me.lbl_BestandLagerauswahl.Name = "lbl_BestandLagerauswahl"
        Me.lbl_BestandLagerauswahl.Size = New System.Drawing.Size(173, 22)
        Me.lbl_BestandLagerauswahl.TabIndex = 26
        Me.lbl_BestandLagerauswahl.Text = "nur -: x"
        Me.lbl_BestandLagerauswahl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_BestandLagerauswahl.Visible = False
        '
        'lbl_Einheit
        '
        Me.lbl_Einheit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Einheit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Einheit.Location = New System.Drawing.Point(361, 315)
        Me.lbl_Einheit.Name = "lbl_Einheit"
        Me.lbl_Einheit.Size = New System.Drawing.Size(59, 22)
        Me.lbl_Einheit.TabIndex = 27
        Me.lbl_Einheit.Text = "Einh."
        Me.lbl_Einheit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Einheit.Visible = False
        '
        'Tab_Aktionen
        '
        Me.Tab_Aktionen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Aktionen.Controls.Add(Me.TabPage_Aktionen)
        Me.Tab_Aktionen.Location = New System.Drawing.Point(581, 433)
        Me.Tab_Aktionen.Name = "Tab_Aktionen"
        Me.Tab_Aktionen.SelectedIndex = 0
        Me.Tab_Aktionen.Size = New System.Drawing.Size(200, 98)
        Me.Tab_Aktionen.TabIndex = 28
        Me.Tab_Aktionen.Visible = False
        '
        'TabPage_Aktionen
        '
        Me.TabPage_Aktionen.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Aktionen.Controls.Add(Me.but_Übernahme)
        Me.TabPage_Aktionen.Controls.Add(Me.lbl_AktionenMenge)
        Me.TabPage_Aktionen.Controls.Add(Me.tb_Rechenansatz)
        Me.TabPage_Aktionen.Controls.Add(Me.but_Eingabehilfe)
        Me.TabPage_Aktionen.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Aktionen.Name = "TabPage_Aktionen"
        Me.TabPage_Aktionen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Aktionen.Size = New System.Drawing.Size(192, 69)
        Me.TabPage_Aktionen.TabIndex = 0
        Me.TabPage_Aktionen.Text = "Aktionen"
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Übernahme.Enabled = False
        Me.but_Übernahme.Image = My.Resources.Resources.box_add
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_Übernahme.Location = New System.Drawing.Point(95, 12)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(50, 50)
        Me.but_Übernahme.TabIndex = 19
        Me.but_Übernahme.ToolTipText = "Übernimmt den aktuellen Lagerartikel mit der eingetragenen Menge in den aktiven W" & _
            "arenkorb"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_AktionenMenge
        '
        Me.lbl_AktionenMenge.AutoSize = True
        Me.lbl_AktionenMenge.Location = New System.Drawing.Point(6, 18)
        Me.lbl_AktionenMenge.Name = "lbl_AktionenMenge"
        Me.lbl_AktionenMenge.Size = New System.Drawing.Size(53, 16)
        Me.lbl_AktionenMenge.TabIndex = 18
        Me.lbl_AktionenMenge.Text = "Menge:"
        '
        'tb_Rechenansatz
        '
        Me.tb_Rechenansatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Rechenansatz.HideSelection = False
        Me.tb_Rechenansatz.Location = New System.Drawing.Point(6, 40)
        Me.tb_Rechenansatz.Name = "tb_Rechenansatz"
        Me.tb_Rechenansatz.Size = New System.Drawing.Size(83, 22)
        Me.tb_Rechenansatz.TabIndex = 17
        '
        'but_Eingabehilfe
        '
        Me.but_Eingabehilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Eingabehilfe.Icon = CType(resources.GetObject("but_Eingabehilfe.Icon"), System.Drawing.Icon)
        Me.but_Eingabehilfe.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Eingabehilfe.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Eingabehilfe.Location = New System.Drawing.Point(151, 32)
        Me.but_Eingabehilfe.Name = "but_Eingabehilfe"
        Me.but_Eingabehilfe.Size = New System.Drawing.Size(35, 30)
        Me.but_Eingabehilfe.TabIndex = 16
        Me.but_Eingabehilfe.ToolTipText = "Tablet-Eingabehilfe ein/aus"
        Me.but_Eingabehilfe.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Neu
        '
        Me.but_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Neu.DropDownContextMenu = Me.con_WKNeu
        Me.but_Neu.Image = My.Resources.Resources.box_new
        Me.but_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Neu.Location = New System.Drawing.Point(158, 2)
        Me.but_Neu.Name = "but_Neu"
        Me.but_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Neu.TabIndex = 31
        Me.but_Neu.Text = "Neu"
        Me.but_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'con_WKNeu
        '
        Me.con_WKNeu.CommandManager = Me.UiCommandManager1
        Me.con_WKNeu.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.MaterialAusgabe1, Me.MaterialRuecknahme1, Me.LagerUmbuchung1, Me.InventurBuchung1})
        Me.con_WKNeu.Key = "ContextMenu1"
        Me.con_WKNeu.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.con_WKNeu.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.con_WKNeu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.MaterialAusgabe, Me.MaterialRuecknahme, Me.LagerUmbuchung, Me.InventurBuchung})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.con_WKNeu})
        Me.UiCommandManager1.EditContextMenu.Key = ""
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
        'MaterialAusgabe
        '
        Me.MaterialAusgabe.Image = CType(resources.GetObject("MaterialAusgabe.Image"), System.Drawing.Image)
        Me.MaterialAusgabe.Key = "MaterialAusgabe"
        Me.MaterialAusgabe.Name = "MaterialAusgabe"
        Me.MaterialAusgabe.Text = "Material Ausgabe"
        '
        'MaterialRuecknahme
        '
        Me.MaterialRuecknahme.Image = CType(resources.GetObject("MaterialRuecknahme.Image"), System.Drawing.Image)
        Me.MaterialRuecknahme.Key = "MaterialRuecknahme"
        Me.MaterialRuecknahme.Name = "MaterialRuecknahme"
        Me.MaterialRuecknahme.Text = "Material Rücknahme"
        '
        'LagerUmbuchung
        '
        Me.LagerUmbuchung.Image = CType(resources.GetObject("LagerUmbuchung.Image"), System.Drawing.Image)
        Me.LagerUmbuchung.Key = "LagerUmbuchung"
        Me.LagerUmbuchung.Name = "LagerUmbuchung"
        Me.LagerUmbuchung.Text = "Lager Umbuchung"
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
        Me.TopRebar1.Size = New System.Drawing.Size(784, 0)
        '
        'MaterialAusgabe1
        '
        Me.MaterialAusgabe1.Key = "MaterialAusgabe"
        Me.MaterialAusgabe1.Name = "MaterialAusgabe1"
        '
        'MaterialRuecknahme1
        '
        Me.MaterialRuecknahme1.Key = "MaterialRuecknahme"
        Me.MaterialRuecknahme1.Name = "MaterialRuecknahme1"
        '
        'LagerUmbuchung1
        '
        Me.LagerUmbuchung1.Key = "LagerUmbuchung"
        Me.LagerUmbuchung1.Name = "LagerUmbuchung1"
        '
        'InventurBuchung
        '
        Me.InventurBuchung.Image = CType(resources.GetObject("InventurBuchung.Image"), System.Drawing.Image)
        Me.InventurBuchung.Key = "InventurBuchung"
        Me.InventurBuchung.Name = "InventurBuchung"
        Me.InventurBuchung.Text = "Inventur Buchung"
        '
        'InventurBuchung1
        '
        Me.InventurBuchung1.Key = "InventurBuchung"
        Me.InventurBuchung1.Name = "InventurBuchung1"
        '
        'frmLagerClient
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 532)
        Me.Controls.Add(Me.but_Neu)
        Me.Controls.Add(Me.Tab_Aktionen)
        Me.Controls.Add(Me.lbl_Einheit)
        Me.Controls.Add(Me.lbl_BestandLagerauswahl)
        Me.Controls.Add(Me.lbl_BestandGesamt)
        Me.Controls.Add(Me.lbl_AnzSuchtreffer)
        Me.Controls.Add(Me.cb_LagerauswahlSuche)
        Me.Controls.Add(Me.lbl_Suchart2)
        Me.Controls.Add(Me.Grid_Artikel)
        Me.Controls.Add(Me.Tab_Details)
        Me.Controls.Add(Me.but_Suche)
        Me.Controls.Add(Me.tb_Suche)
        Me.Controls.Add(Me.lbl_SuchArt)
        Me.Controls.Add(Me.pan_Warenkorb)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "frmLagerClient"
        Me.Text = "Lager-Info"
        Me.pan_Warenkorb.ResumeLayout(False)
        CType(Me.grid_WKBuchungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_WKVorgang.ResumeLayout(False)
        Me.gb_WKVorgang.PerformLayout()
        Me.Tab_Details.ResumeLayout(False)
        Me.TabPage_LagerorteUndBestände.ResumeLayout(False)
        CType(Me.Grid_OrtBestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Aktionen.ResumeLayout(False)
        Me.TabPage_Aktionen.ResumeLayout(False)
        Me.TabPage_Aktionen.PerformLayout()
        CType(Me.con_WKNeu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pan_Warenkorb As System.Windows.Forms.Panel
    Friend WithEvents lbl_SuchArt As System.Windows.Forms.Label
    Friend WithEvents tb_Suche As System.Windows.Forms.TextBox
    Friend WithEvents but_Suche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Tab_Details As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_LagerorteUndBestände As System.Windows.Forms.TabPage
    Friend WithEvents lbl_AktuellerWarenkorb As System.Windows.Forms.Label
    Friend WithEvents Grid_Artikel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Suchart2 As System.Windows.Forms.Label
    Friend WithEvents cb_LagerauswahlSuche As System.Windows.Forms.ComboBox
    Friend WithEvents Grid_OrtBestand As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_AnzSuchtreffer As System.Windows.Forms.Label
    Friend WithEvents lbl_BestandGesamt As System.Windows.Forms.Label
    Friend WithEvents lbl_BestandLagerauswahl As System.Windows.Forms.Label
    Friend WithEvents lbl_Einheit As System.Windows.Forms.Label
    Friend WithEvents cb_WKTyp As System.Windows.Forms.ComboBox
    Friend WithEvents gb_WKVorgang As System.Windows.Forms.GroupBox
    Friend WithEvents grid_WKBuchungen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Tab_Aktionen As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Aktionen As System.Windows.Forms.TabPage
    Friend WithEvents cb_WKLager1 As System.Windows.Forms.ComboBox
    Friend WithEvents but_Eingabehilfe As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZeileLöschen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AktionenMenge As System.Windows.Forms.Label
    Friend WithEvents tb_Rechenansatz As System.Windows.Forms.TextBox
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_WKSenden As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_WKLager2 As System.Windows.Forms.ComboBox
    Friend WithEvents but_WKVerwerfen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Neu As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents MaterialAusgabe As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MaterialRuecknahme As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents con_WKNeu As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents MaterialAusgabe1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents MaterialRuecknahme1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents tb_WKVorgangsNummer As System.Windows.Forms.TextBox
    Friend WithEvents llbl_WKVorgangAusMA As System.Windows.Forms.LinkLabel
    Friend WithEvents LagerUmbuchung As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LagerUmbuchung1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents InventurBuchung As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents InventurBuchung1 As Janus.Windows.UI.CommandBars.UICommand
End Class
