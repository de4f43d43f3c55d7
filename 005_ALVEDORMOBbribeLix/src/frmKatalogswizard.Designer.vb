<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKatalogswizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKatalogswizard))
        Me.tabKatalogswizard = New System.Windows.Forms.TabControl()
        Me.tpKatalogsimport = New System.Windows.Forms.TabPage()
        Me.lblImportInfo = New System.Windows.Forms.Label()
        Me.tbImportInfo = New System.Windows.Forms.TextBox()
        Me.fgImportdateien = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblImportdateien = New System.Windows.Forms.Label()
        Me.btnImportStarten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btnImportquelle = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tbImportquellePfad = New System.Windows.Forms.TextBox()
        Me.lblImportquelle = New System.Windows.Forms.Label()
        Me.coboImportmodus = New System.Windows.Forms.ComboBox()
        Me.lblImportmodus = New System.Windows.Forms.Label()
        Me.tpKatalogsexport = New System.Windows.Forms.TabPage()
        Me.fgExportdateien = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblExportdateien = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.btnExportziel = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tbExportziel = New System.Windows.Forms.TextBox()
        Me.lblExportzielBezeichnung = New System.Windows.Forms.Label()
        Me.btnExportStarten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.coboExportmodus = New System.Windows.Forms.ComboBox()
        Me.lblExportmodus = New System.Windows.Forms.Label()
        Me.tpMinimalausstattung = New System.Windows.Forms.TabPage()
        Me.gb_Minimalausstattung = New System.Windows.Forms.GroupBox()
        Me.combo_Minimal_Katalogeb = New System.Windows.Forms.ComboBox()
        Me.cb_Minimal_05b = New System.Windows.Forms.CheckBox()
        Me.combo_Minimal_Kataloge = New System.Windows.Forms.ComboBox()
        Me.cb_Minimal_06 = New System.Windows.Forms.CheckBox()
        Me.cb_Minimal_05 = New System.Windows.Forms.CheckBox()
        Me.cb_Minimal_04 = New System.Windows.Forms.CheckBox()
        Me.cb_Minimal_03 = New System.Windows.Forms.CheckBox()
        Me.cb_Minimal_02 = New System.Windows.Forms.CheckBox()
        Me.cb_Minimal_01 = New System.Windows.Forms.CheckBox()
        Me.but_MinimalStart = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_MinimalErklärung = New System.Windows.Forms.TextBox()
        Me.sfdKatalogexport = New System.Windows.Forms.SaveFileDialog()
        Me.backgroundWorkerExport = New System.ComponentModel.BackgroundWorker()
        Me.backgroundWorkerImport = New System.ComponentModel.BackgroundWorker()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Katalogswizard = New System.Windows.Forms.PictureBox()
        Me.tabKatalogswizard.SuspendLayout()
        Me.tpKatalogsimport.SuspendLayout()
        CType(Me.fgImportdateien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpKatalogsexport.SuspendLayout()
        CType(Me.fgExportdateien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMinimalausstattung.SuspendLayout()
        Me.gb_Minimalausstattung.SuspendLayout()
        CType(Me.pb_Katalogswizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabKatalogswizard
        '
        Me.tabKatalogswizard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabKatalogswizard.Controls.Add(Me.tpKatalogsimport)
        Me.tabKatalogswizard.Controls.Add(Me.tpKatalogsexport)
        Me.tabKatalogswizard.Controls.Add(Me.tpMinimalausstattung)
        Me.tabKatalogswizard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.tabKatalogswizard.ItemSize = New System.Drawing.Size(102, 25)
        Me.tabKatalogswizard.Location = New System.Drawing.Point(2, 37)
        Me.tabKatalogswizard.Name = "tabKatalogswizard"
        Me.tabKatalogswizard.SelectedIndex = 0
        Me.tabKatalogswizard.Size = New System.Drawing.Size(1103, 391)
        Me.tabKatalogswizard.TabIndex = 0
        '
        'tpKatalogsimport
        '
        Me.tpKatalogsimport.Controls.Add(Me.lblImportInfo)
        Me.tpKatalogsimport.Controls.Add(Me.tbImportInfo)
        Me.tpKatalogsimport.Controls.Add(Me.fgImportdateien)
        Me.tpKatalogsimport.Controls.Add(Me.lblImportdateien)
        Me.tpKatalogsimport.Controls.Add(Me.btnImportStarten)
        Me.tpKatalogsimport.Controls.Add(Me.btnImportquelle)
        Me.tpKatalogsimport.Controls.Add(Me.tbImportquellePfad)
        Me.tpKatalogsimport.Controls.Add(Me.lblImportquelle)
        Me.tpKatalogsimport.Controls.Add(Me.coboImportmodus)
        Me.tpKatalogsimport.Controls.Add(Me.lblImportmodus)
        Me.tpKatalogsimport.Location = New System.Drawing.Point(4, 29)
        Me.tpKatalogsimport.Name = "tpKatalogsimport"
        Me.tpKatalogsimport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKatalogsimport.Size = New System.Drawing.Size(1095, 358)
        Me.tpKatalogsimport.TabIndex = 0
        Me.tpKatalogsimport.Text = "Katalogsimport"
        Me.tpKatalogsimport.UseVisualStyleBackColor = True
        '
        'lblImportInfo
        '
        Me.lblImportInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblImportInfo.AutoSize = True
        Me.lblImportInfo.Location = New System.Drawing.Point(12, 276)
        Me.lblImportInfo.Name = "lblImportInfo"
        Me.lblImportInfo.Size = New System.Drawing.Size(65, 16)
        Me.lblImportInfo.TabIndex = 27
        Me.lblImportInfo.Text = "Importinfo"
        '
        'tbImportInfo
        '
        Me.tbImportInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbImportInfo.Enabled = False
        Me.tbImportInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbImportInfo.Location = New System.Drawing.Point(129, 279)
        Me.tbImportInfo.Multiline = True
        Me.tbImportInfo.Name = "tbImportInfo"
        Me.tbImportInfo.ReadOnly = True
        Me.tbImportInfo.Size = New System.Drawing.Size(786, 75)
        Me.tbImportInfo.TabIndex = 26
        Me.tbImportInfo.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'fgImportdateien
        '
        Me.fgImportdateien.AllowEditing = False
        Me.fgImportdateien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgImportdateien.AutoResize = True
        Me.fgImportdateien.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgImportdateien.ExtendLastCol = True
        Me.fgImportdateien.Location = New System.Drawing.Point(129, 67)
        Me.fgImportdateien.Name = "fgImportdateien"
        Me.fgImportdateien.Rows.DefaultSize = 21
        Me.fgImportdateien.Size = New System.Drawing.Size(960, 206)
        Me.fgImportdateien.TabIndex = 25
        '
        'lblImportdateien
        '
        Me.lblImportdateien.AutoSize = True
        Me.lblImportdateien.Location = New System.Drawing.Point(12, 67)
        Me.lblImportdateien.Name = "lblImportdateien"
        Me.lblImportdateien.Size = New System.Drawing.Size(89, 16)
        Me.lblImportdateien.TabIndex = 24
        Me.lblImportdateien.Text = "Importdateien"
        '
        'btnImportStarten
        '
        Me.btnImportStarten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportStarten.Image = My.Resources.Resources.media_play_green
        Me.btnImportStarten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.btnImportStarten.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnImportStarten.Location = New System.Drawing.Point(939, 279)
        Me.btnImportStarten.Name = "btnImportStarten"
        Me.btnImportStarten.Size = New System.Drawing.Size(150, 29)
        Me.btnImportStarten.TabIndex = 23
        Me.btnImportStarten.Text = "Import starten"
        Me.btnImportStarten.ToolTipText = "Import starten"
        Me.btnImportStarten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btnImportquelle
        '
        Me.btnImportquelle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportquelle.Image = My.Resources.Resources.folder_into
        Me.btnImportquelle.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.btnImportquelle.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnImportquelle.Location = New System.Drawing.Point(939, 18)
        Me.btnImportquelle.Name = "btnImportquelle"
        Me.btnImportquelle.Size = New System.Drawing.Size(150, 29)
        Me.btnImportquelle.TabIndex = 22
        Me.btnImportquelle.Text = "Quelle wählen"
        Me.btnImportquelle.ToolTipText = "Quelle auswählen"
        Me.btnImportquelle.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tbImportquellePfad
        '
        Me.tbImportquellePfad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbImportquellePfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbImportquellePfad.Location = New System.Drawing.Point(414, 21)
        Me.tbImportquellePfad.MaxLength = 50
        Me.tbImportquellePfad.Name = "tbImportquellePfad"
        Me.tbImportquellePfad.ReadOnly = True
        Me.tbImportquellePfad.Size = New System.Drawing.Size(519, 22)
        Me.tbImportquellePfad.TabIndex = 21
        '
        'lblImportquelle
        '
        Me.lblImportquelle.AutoSize = True
        Me.lblImportquelle.Location = New System.Drawing.Point(324, 25)
        Me.lblImportquelle.Name = "lblImportquelle"
        Me.lblImportquelle.Size = New System.Drawing.Size(84, 16)
        Me.lblImportquelle.TabIndex = 20
        Me.lblImportquelle.Text = "Importquelle:"
        '
        'coboImportmodus
        '
        Me.coboImportmodus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.coboImportmodus.FormattingEnabled = True
        Me.coboImportmodus.Location = New System.Drawing.Point(129, 21)
        Me.coboImportmodus.Name = "coboImportmodus"
        Me.coboImportmodus.Size = New System.Drawing.Size(177, 24)
        Me.coboImportmodus.TabIndex = 1
        '
        'lblImportmodus
        '
        Me.lblImportmodus.AutoSize = True
        Me.lblImportmodus.Location = New System.Drawing.Point(12, 25)
        Me.lblImportmodus.Name = "lblImportmodus"
        Me.lblImportmodus.Size = New System.Drawing.Size(88, 16)
        Me.lblImportmodus.TabIndex = 0
        Me.lblImportmodus.Text = "Importmodus:"
        '
        'tpKatalogsexport
        '
        Me.tpKatalogsexport.Controls.Add(Me.fgExportdateien)
        Me.tpKatalogsexport.Controls.Add(Me.lblExportdateien)
        Me.tpKatalogsexport.Controls.Add(Me.TextBox3)
        Me.tpKatalogsexport.Controls.Add(Me.btnExportziel)
        Me.tpKatalogsexport.Controls.Add(Me.tbExportziel)
        Me.tpKatalogsexport.Controls.Add(Me.lblExportzielBezeichnung)
        Me.tpKatalogsexport.Controls.Add(Me.btnExportStarten)
        Me.tpKatalogsexport.Controls.Add(Me.coboExportmodus)
        Me.tpKatalogsexport.Controls.Add(Me.lblExportmodus)
        Me.tpKatalogsexport.Location = New System.Drawing.Point(4, 29)
        Me.tpKatalogsexport.Name = "tpKatalogsexport"
        Me.tpKatalogsexport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKatalogsexport.Size = New System.Drawing.Size(1095, 358)
        Me.tpKatalogsexport.TabIndex = 1
        Me.tpKatalogsexport.Text = "Katalogsexport"
        Me.tpKatalogsexport.UseVisualStyleBackColor = True
        '
        'fgExportdateien
        '
        Me.fgExportdateien.AllowEditing = False
        Me.fgExportdateien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgExportdateien.AutoResize = True
        Me.fgExportdateien.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.fgExportdateien.ExtendLastCol = True
        Me.fgExportdateien.Location = New System.Drawing.Point(129, 67)
        Me.fgExportdateien.Name = "fgExportdateien"
        Me.fgExportdateien.Rows.DefaultSize = 21
        Me.fgExportdateien.Size = New System.Drawing.Size(960, 206)
        Me.fgExportdateien.TabIndex = 22
        '
        'lblExportdateien
        '
        Me.lblExportdateien.AutoSize = True
        Me.lblExportdateien.Location = New System.Drawing.Point(12, 67)
        Me.lblExportdateien.Name = "lblExportdateien"
        Me.lblExportdateien.Size = New System.Drawing.Size(93, 16)
        Me.lblExportdateien.TabIndex = 21
        Me.lblExportdateien.Text = "Exportdateien:"
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(6, 314)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(1083, 41)
        Me.TextBox3.TabIndex = 20
        Me.TextBox3.Text = resources.GetString("TextBox3.Text")
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnExportziel
        '
        Me.btnExportziel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportziel.Image = My.Resources.Resources.folder_into
        Me.btnExportziel.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.btnExportziel.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnExportziel.Location = New System.Drawing.Point(939, 18)
        Me.btnExportziel.Name = "btnExportziel"
        Me.btnExportziel.Size = New System.Drawing.Size(150, 29)
        Me.btnExportziel.TabIndex = 19
        Me.btnExportziel.Text = "Exportziel wählen"
        Me.btnExportziel.ToolTipText = "Exportziel auswählen"
        Me.btnExportziel.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tbExportziel
        '
        Me.tbExportziel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbExportziel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbExportziel.Location = New System.Drawing.Point(414, 21)
        Me.tbExportziel.MaxLength = 50
        Me.tbExportziel.Name = "tbExportziel"
        Me.tbExportziel.ReadOnly = True
        Me.tbExportziel.Size = New System.Drawing.Size(519, 22)
        Me.tbExportziel.TabIndex = 18
        '
        'lblExportzielBezeichnung
        '
        Me.lblExportzielBezeichnung.AutoSize = True
        Me.lblExportzielBezeichnung.Location = New System.Drawing.Point(323, 26)
        Me.lblExportzielBezeichnung.Name = "lblExportzielBezeichnung"
        Me.lblExportzielBezeichnung.Size = New System.Drawing.Size(68, 16)
        Me.lblExportzielBezeichnung.TabIndex = 17
        Me.lblExportzielBezeichnung.Text = "Exportziel:"
        '
        'btnExportStarten
        '
        Me.btnExportStarten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportStarten.Image = My.Resources.Resources.media_play_green
        Me.btnExportStarten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.btnExportStarten.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnExportStarten.Location = New System.Drawing.Point(939, 279)
        Me.btnExportStarten.Name = "btnExportStarten"
        Me.btnExportStarten.Size = New System.Drawing.Size(150, 29)
        Me.btnExportStarten.TabIndex = 16
        Me.btnExportStarten.Text = "Export starten"
        Me.btnExportStarten.ToolTipText = "Export starten"
        Me.btnExportStarten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'coboExportmodus
        '
        Me.coboExportmodus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.coboExportmodus.FormattingEnabled = True
        Me.coboExportmodus.Location = New System.Drawing.Point(129, 21)
        Me.coboExportmodus.Name = "coboExportmodus"
        Me.coboExportmodus.Size = New System.Drawing.Size(177, 24)
        Me.coboExportmodus.TabIndex = 3
        '
        'lblExportmodus
        '
        Me.lblExportmodus.AutoSize = True
        Me.lblExportmodus.Location = New System.Drawing.Point(12, 26)
        Me.lblExportmodus.Name = "lblExportmodus"
        Me.lblExportmodus.Size = New System.Drawing.Size(89, 16)
        Me.lblExportmodus.TabIndex = 2
        Me.lblExportmodus.Text = "Exportmodus:"
        '
        'tpMinimalausstattung
        '
        Me.tpMinimalausstattung.Controls.Add(Me.gb_Minimalausstattung)
        Me.tpMinimalausstattung.Controls.Add(Me.tb_MinimalErklärung)
        Me.tpMinimalausstattung.Location = New System.Drawing.Point(4, 29)
        Me.tpMinimalausstattung.Name = "tpMinimalausstattung"
        Me.tpMinimalausstattung.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMinimalausstattung.Size = New System.Drawing.Size(1095, 358)
        Me.tpMinimalausstattung.TabIndex = 2
        Me.tpMinimalausstattung.Text = "Minimal-Ausstattung"
        Me.tpMinimalausstattung.UseVisualStyleBackColor = True
        '
        'gb_Minimalausstattung
        '
        Me.gb_Minimalausstattung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Minimalausstattung.Controls.Add(Me.combo_Minimal_Katalogeb)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_05b)
        Me.gb_Minimalausstattung.Controls.Add(Me.combo_Minimal_Kataloge)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_06)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_05)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_04)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_03)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_02)
        Me.gb_Minimalausstattung.Controls.Add(Me.cb_Minimal_01)
        Me.gb_Minimalausstattung.Controls.Add(Me.but_MinimalStart)
        Me.gb_Minimalausstattung.Location = New System.Drawing.Point(6, 6)
        Me.gb_Minimalausstattung.Name = "gb_Minimalausstattung"
        Me.gb_Minimalausstattung.Size = New System.Drawing.Size(1083, 286)
        Me.gb_Minimalausstattung.TabIndex = 22
        Me.gb_Minimalausstattung.TabStop = False
        Me.gb_Minimalausstattung.Text = "Umfang auswählen"
        '
        'combo_Minimal_Katalogeb
        '
        Me.combo_Minimal_Katalogeb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_Minimal_Katalogeb.Enabled = False
        Me.combo_Minimal_Katalogeb.FormattingEnabled = True
        Me.combo_Minimal_Katalogeb.Location = New System.Drawing.Point(292, 159)
        Me.combo_Minimal_Katalogeb.Name = "combo_Minimal_Katalogeb"
        Me.combo_Minimal_Katalogeb.Size = New System.Drawing.Size(121, 24)
        Me.combo_Minimal_Katalogeb.TabIndex = 33
        '
        'cb_Minimal_05b
        '
        Me.cb_Minimal_05b.AutoSize = True
        Me.cb_Minimal_05b.Location = New System.Drawing.Point(6, 161)
        Me.cb_Minimal_05b.Name = "cb_Minimal_05b"
        Me.cb_Minimal_05b.Size = New System.Drawing.Size(259, 20)
        Me.cb_Minimal_05b.TabIndex = 32
        Me.cb_Minimal_05b.Text = "Optional: Einen Katalog komplett laden:"
        Me.cb_Minimal_05b.UseVisualStyleBackColor = True
        '
        'combo_Minimal_Kataloge
        '
        Me.combo_Minimal_Kataloge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combo_Minimal_Kataloge.Enabled = False
        Me.combo_Minimal_Kataloge.FormattingEnabled = True
        Me.combo_Minimal_Kataloge.Location = New System.Drawing.Point(292, 133)
        Me.combo_Minimal_Kataloge.Name = "combo_Minimal_Kataloge"
        Me.combo_Minimal_Kataloge.Size = New System.Drawing.Size(121, 24)
        Me.combo_Minimal_Kataloge.TabIndex = 31
        '
        'cb_Minimal_06
        '
        Me.cb_Minimal_06.AutoSize = True
        Me.cb_Minimal_06.Checked = True
        Me.cb_Minimal_06.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Minimal_06.Enabled = False
        Me.cb_Minimal_06.Location = New System.Drawing.Point(6, 187)
        Me.cb_Minimal_06.Name = "cb_Minimal_06"
        Me.cb_Minimal_06.Size = New System.Drawing.Size(183, 20)
        Me.cb_Minimal_06.TabIndex = 30
        Me.cb_Minimal_06.Text = "Neuaufbau des Suchindex"
        Me.cb_Minimal_06.UseVisualStyleBackColor = True
        '
        'cb_Minimal_05
        '
        Me.cb_Minimal_05.AutoSize = True
        Me.cb_Minimal_05.Location = New System.Drawing.Point(6, 135)
        Me.cb_Minimal_05.Name = "cb_Minimal_05"
        Me.cb_Minimal_05.Size = New System.Drawing.Size(259, 20)
        Me.cb_Minimal_05.TabIndex = 29
        Me.cb_Minimal_05.Text = "Optional: Einen Katalog komplett laden:"
        Me.cb_Minimal_05.UseVisualStyleBackColor = True
        '
        'cb_Minimal_04
        '
        Me.cb_Minimal_04.AutoSize = True
        Me.cb_Minimal_04.Checked = True
        Me.cb_Minimal_04.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Minimal_04.Enabled = False
        Me.cb_Minimal_04.Location = New System.Drawing.Point(6, 109)
        Me.cb_Minimal_04.Name = "cb_Minimal_04"
        Me.cb_Minimal_04.Size = New System.Drawing.Size(621, 20)
        Me.cb_Minimal_04.TabIndex = 28
        Me.cb_Minimal_04.Text = "Nur Artikel (aller Kataloge) übertragen die in Favoriten, Lager oder Pauschalartik" & _
    "el verwendet wurden"
        Me.cb_Minimal_04.UseVisualStyleBackColor = True
        '
        'cb_Minimal_03
        '
        Me.cb_Minimal_03.AutoSize = True
        Me.cb_Minimal_03.Checked = True
        Me.cb_Minimal_03.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Minimal_03.Enabled = False
        Me.cb_Minimal_03.Location = New System.Drawing.Point(6, 83)
        Me.cb_Minimal_03.Name = "cb_Minimal_03"
        Me.cb_Minimal_03.Size = New System.Drawing.Size(320, 20)
        Me.cb_Minimal_03.TabIndex = 27
        Me.cb_Minimal_03.Text = "Komplettaktualisierung Lagerstruktur / Referenzen"
        Me.cb_Minimal_03.UseVisualStyleBackColor = True
        '
        'cb_Minimal_02
        '
        Me.cb_Minimal_02.AutoSize = True
        Me.cb_Minimal_02.Checked = True
        Me.cb_Minimal_02.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Minimal_02.Enabled = False
        Me.cb_Minimal_02.Location = New System.Drawing.Point(6, 57)
        Me.cb_Minimal_02.Name = "cb_Minimal_02"
        Me.cb_Minimal_02.Size = New System.Drawing.Size(314, 20)
        Me.cb_Minimal_02.TabIndex = 26
        Me.cb_Minimal_02.Text = "Komplett-Aktualisierung Artikelstruktur / Favoriten"
        Me.cb_Minimal_02.UseVisualStyleBackColor = True
        '
        'cb_Minimal_01
        '
        Me.cb_Minimal_01.AutoSize = True
        Me.cb_Minimal_01.Checked = True
        Me.cb_Minimal_01.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Minimal_01.Enabled = False
        Me.cb_Minimal_01.Location = New System.Drawing.Point(6, 31)
        Me.cb_Minimal_01.Name = "cb_Minimal_01"
        Me.cb_Minimal_01.Size = New System.Drawing.Size(343, 20)
        Me.cb_Minimal_01.TabIndex = 25
        Me.cb_Minimal_01.Text = "Vorlöschen aller lokalen Kataloge und des Suchindex"
        Me.cb_Minimal_01.UseVisualStyleBackColor = True
        '
        'but_MinimalStart
        '
        Me.but_MinimalStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_MinimalStart.Image = My.Resources.Resources.media_play_green
        Me.but_MinimalStart.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_MinimalStart.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_MinimalStart.Location = New System.Drawing.Point(931, 246)
        Me.but_MinimalStart.Name = "but_MinimalStart"
        Me.but_MinimalStart.Size = New System.Drawing.Size(150, 29)
        Me.but_MinimalStart.TabIndex = 24
        Me.but_MinimalStart.Text = "Übertragen"
        Me.but_MinimalStart.ToolTipText = "Übertragen"
        Me.but_MinimalStart.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_MinimalErklärung
        '
        Me.tb_MinimalErklärung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_MinimalErklärung.Enabled = False
        Me.tb_MinimalErklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MinimalErklärung.Location = New System.Drawing.Point(9, 309)
        Me.tb_MinimalErklärung.Multiline = True
        Me.tb_MinimalErklärung.Name = "tb_MinimalErklärung"
        Me.tb_MinimalErklärung.ReadOnly = True
        Me.tb_MinimalErklärung.Size = New System.Drawing.Size(1083, 41)
        Me.tb_MinimalErklärung.TabIndex = 21
        Me.tb_MinimalErklärung.Text = "Dieser Assistent unterstützt Sie beim Übertragen der minimal nötigen Artikelauss" & _
    "tattung." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.tb_MinimalErklärung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'backgroundWorkerExport
        '
        Me.backgroundWorkerExport.WorkerSupportsCancellation = True
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 4
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'pb_Katalogswizard
        '
        Me.pb_Katalogswizard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Katalogswizard.Image = My.Resources.Resources.wrench
        Me.pb_Katalogswizard.Location = New System.Drawing.Point(1057, 2)
        Me.pb_Katalogswizard.Name = "pb_Katalogswizard"
        Me.pb_Katalogswizard.Size = New System.Drawing.Size(48, 48)
        Me.pb_Katalogswizard.TabIndex = 6
        Me.pb_Katalogswizard.TabStop = False
        '
        'frmKatalogswizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1109, 428)
        Me.Controls.Add(Me.pb_Katalogswizard)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.tabKatalogswizard)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKatalogswizard"
        Me.ShowInTaskbar = False
        Me.Text = "Katalogswizard"
        Me.tabKatalogswizard.ResumeLayout(False)
        Me.tpKatalogsimport.ResumeLayout(False)
        Me.tpKatalogsimport.PerformLayout()
        CType(Me.fgImportdateien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpKatalogsexport.ResumeLayout(False)
        Me.tpKatalogsexport.PerformLayout()
        CType(Me.fgExportdateien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMinimalausstattung.ResumeLayout(False)
        Me.tpMinimalausstattung.PerformLayout()
        Me.gb_Minimalausstattung.ResumeLayout(False)
        Me.gb_Minimalausstattung.PerformLayout()
        CType(Me.pb_Katalogswizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabKatalogswizard As System.Windows.Forms.TabControl
    Friend WithEvents tpKatalogsimport As System.Windows.Forms.TabPage
    Friend WithEvents tpKatalogsexport As System.Windows.Forms.TabPage
    Friend WithEvents coboImportmodus As System.Windows.Forms.ComboBox
    Friend WithEvents lblImportmodus As System.Windows.Forms.Label
    Friend WithEvents coboExportmodus As System.Windows.Forms.ComboBox
    Friend WithEvents lblExportmodus As System.Windows.Forms.Label
    Friend WithEvents lblExportzielBezeichnung As System.Windows.Forms.Label
    Friend WithEvents btnExportStarten As bnMOBButtons.bnMOBButton
    Friend WithEvents sfdKatalogexport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbExportziel As System.Windows.Forms.TextBox
    Friend WithEvents btnExportziel As bnMOBButtons.bnMOBButton
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lblExportdateien As System.Windows.Forms.Label
    Friend WithEvents fgExportdateien As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnImportquelle As bnMOBButtons.bnMOBButton
    Friend WithEvents tbImportquellePfad As System.Windows.Forms.TextBox
    Friend WithEvents lblImportquelle As System.Windows.Forms.Label
    Friend WithEvents btnImportStarten As bnMOBButtons.bnMOBButton
    Friend WithEvents fgImportdateien As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblImportdateien As System.Windows.Forms.Label
    Friend WithEvents backgroundWorkerExport As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblImportInfo As System.Windows.Forms.Label
    Friend WithEvents tbImportInfo As System.Windows.Forms.TextBox
    Friend WithEvents backgroundWorkerImport As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpMinimalausstattung As System.Windows.Forms.TabPage
    Friend WithEvents tb_MinimalErklärung As System.Windows.Forms.TextBox
    Friend WithEvents gb_Minimalausstattung As System.Windows.Forms.GroupBox
    Friend WithEvents but_MinimalStart As bnMOBButtons.bnMOBButton
    Friend WithEvents cb_Minimal_06 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Minimal_05 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Minimal_04 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Minimal_03 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Minimal_02 As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Minimal_01 As System.Windows.Forms.CheckBox
    Friend WithEvents combo_Minimal_Kataloge As System.Windows.Forms.ComboBox
    Friend WithEvents combo_Minimal_Katalogeb As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Minimal_05b As System.Windows.Forms.CheckBox
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Katalogswizard As System.Windows.Forms.PictureBox
End Class
