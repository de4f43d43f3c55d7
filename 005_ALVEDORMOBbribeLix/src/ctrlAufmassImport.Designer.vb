<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAufmassImport
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlAufmassImport))
        Me.tab_CSVFunktion = New System.Windows.Forms.TabControl()
        Me.tab_CSVImport = New System.Windows.Forms.TabPage()
        Me.but_CSVImportStart = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_CSVImportValidierung = New System.Windows.Forms.GroupBox()
        Me.TabControl_CSVImportValidierung = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lbl_CSVImportValidierung02 = New System.Windows.Forms.Label()
        Me.lbl_CSVImportValidierung01 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tb_CSVImportValidierungsdetails = New System.Windows.Forms.TextBox()
        Me.gb_CSVImportVorschau = New System.Windows.Forms.GroupBox()
        Me.grid_Zeilen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_CSVImportFile = New System.Windows.Forms.Button()
        Me.tb_CSVImportFile = New System.Windows.Forms.TextBox()
        Me.tab_CSVExport = New System.Windows.Forms.TabPage()
        Me.but_CSVExportStart = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_CSVExportUmfang = New System.Windows.Forms.GroupBox()
        Me.tab_CSVExportOptionen = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cb_CSVExport_PosMinuten = New System.Windows.Forms.CheckBox()
        Me.cb_CSVExport_PosAngMenge = New System.Windows.Forms.CheckBox()
        Me.cb_CSVExport_PosKurztext = New System.Windows.Forms.CheckBox()
        Me.cb_CSVExport_PosEP = New System.Windows.Forms.CheckBox()
        Me.cb_CSVExport_Basis = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.but_CSVExportPath = New System.Windows.Forms.Button()
        Me.tb_CSVExportPath = New System.Windows.Forms.TextBox()
        Me.ofd_CSVImport = New System.Windows.Forms.OpenFileDialog()
        Me.fbd_CSVExport = New System.Windows.Forms.FolderBrowserDialog()
        Me.tab_CSVFunktion.SuspendLayout()
        Me.tab_CSVImport.SuspendLayout()
        Me.gb_CSVImportValidierung.SuspendLayout()
        Me.TabControl_CSVImportValidierung.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gb_CSVImportVorschau.SuspendLayout()
        CType(Me.grid_Zeilen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_CSVExport.SuspendLayout()
        Me.gb_CSVExportUmfang.SuspendLayout()
        Me.tab_CSVExportOptionen.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tab_CSVFunktion
        '
        Me.tab_CSVFunktion.Controls.Add(Me.tab_CSVImport)
        Me.tab_CSVFunktion.Controls.Add(Me.tab_CSVExport)
        Me.tab_CSVFunktion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_CSVFunktion.ItemSize = New System.Drawing.Size(79, 25)
        Me.tab_CSVFunktion.Location = New System.Drawing.Point(0, 0)
        Me.tab_CSVFunktion.Name = "tab_CSVFunktion"
        Me.tab_CSVFunktion.SelectedIndex = 0
        Me.tab_CSVFunktion.Size = New System.Drawing.Size(853, 673)
        Me.tab_CSVFunktion.TabIndex = 0
        '
        'tab_CSVImport
        '
        Me.tab_CSVImport.Controls.Add(Me.but_CSVImportStart)
        Me.tab_CSVImport.Controls.Add(Me.gb_CSVImportValidierung)
        Me.tab_CSVImport.Controls.Add(Me.gb_CSVImportVorschau)
        Me.tab_CSVImport.Controls.Add(Me.but_CSVImportFile)
        Me.tab_CSVImport.Controls.Add(Me.tb_CSVImportFile)
        Me.tab_CSVImport.Location = New System.Drawing.Point(4, 29)
        Me.tab_CSVImport.Name = "tab_CSVImport"
        Me.tab_CSVImport.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_CSVImport.Size = New System.Drawing.Size(845, 640)
        Me.tab_CSVImport.TabIndex = 0
        Me.tab_CSVImport.Text = "CSV Import"
        Me.tab_CSVImport.UseVisualStyleBackColor = True
        '
        'but_CSVImportStart
        '
        Me.but_CSVImportStart.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_CSVImportStart.Enabled = False
        Me.but_CSVImportStart.Image = My.Resources.Resources.document_up
        Me.but_CSVImportStart.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_CSVImportStart.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_CSVImportStart.Location = New System.Drawing.Point(6, 6)
        Me.but_CSVImportStart.Name = "but_CSVImportStart"
        Me.but_CSVImportStart.Size = New System.Drawing.Size(150, 29)
        Me.but_CSVImportStart.TabIndex = 27
        Me.but_CSVImportStart.Text = "Import starten"
        Me.but_CSVImportStart.ToolTipText = "Startet nach erfolgreicher Validierung den Import der Daten"
        Me.but_CSVImportStart.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'gb_CSVImportValidierung
        '
        Me.gb_CSVImportValidierung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_CSVImportValidierung.Controls.Add(Me.TabControl_CSVImportValidierung)
        Me.gb_CSVImportValidierung.Location = New System.Drawing.Point(6, 70)
        Me.gb_CSVImportValidierung.Name = "gb_CSVImportValidierung"
        Me.gb_CSVImportValidierung.Size = New System.Drawing.Size(833, 129)
        Me.gb_CSVImportValidierung.TabIndex = 5
        Me.gb_CSVImportValidierung.TabStop = False
        Me.gb_CSVImportValidierung.Text = "Validierung"
        '
        'TabControl_CSVImportValidierung
        '
        Me.TabControl_CSVImportValidierung.Controls.Add(Me.TabPage1)
        Me.TabControl_CSVImportValidierung.Controls.Add(Me.TabPage2)
        Me.TabControl_CSVImportValidierung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_CSVImportValidierung.Location = New System.Drawing.Point(3, 18)
        Me.TabControl_CSVImportValidierung.Name = "TabControl_CSVImportValidierung"
        Me.TabControl_CSVImportValidierung.SelectedIndex = 0
        Me.TabControl_CSVImportValidierung.Size = New System.Drawing.Size(827, 108)
        Me.TabControl_CSVImportValidierung.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lbl_CSVImportValidierung02)
        Me.TabPage1.Controls.Add(Me.lbl_CSVImportValidierung01)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(819, 79)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zusammenfassung"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lbl_CSVImportValidierung02
        '
        Me.lbl_CSVImportValidierung02.AutoSize = True
        Me.lbl_CSVImportValidierung02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CSVImportValidierung02.Location = New System.Drawing.Point(6, 40)
        Me.lbl_CSVImportValidierung02.Name = "lbl_CSVImportValidierung02"
        Me.lbl_CSVImportValidierung02.Size = New System.Drawing.Size(10, 13)
        Me.lbl_CSVImportValidierung02.TabIndex = 1
        Me.lbl_CSVImportValidierung02.Text = "-"
        '
        'lbl_CSVImportValidierung01
        '
        Me.lbl_CSVImportValidierung01.AutoSize = True
        Me.lbl_CSVImportValidierung01.Location = New System.Drawing.Point(6, 13)
        Me.lbl_CSVImportValidierung01.Name = "lbl_CSVImportValidierung01"
        Me.lbl_CSVImportValidierung01.Size = New System.Drawing.Size(181, 16)
        Me.lbl_CSVImportValidierung01.TabIndex = 0
        Me.lbl_CSVImportValidierung01.Text = "Noch keine Datei ausgewählt"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tb_CSVImportValidierungsdetails)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(819, 84)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Details"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tb_CSVImportValidierungsdetails
        '
        Me.tb_CSVImportValidierungsdetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_CSVImportValidierungsdetails.Location = New System.Drawing.Point(3, 3)
        Me.tb_CSVImportValidierungsdetails.Multiline = True
        Me.tb_CSVImportValidierungsdetails.Name = "tb_CSVImportValidierungsdetails"
        Me.tb_CSVImportValidierungsdetails.ReadOnly = True
        Me.tb_CSVImportValidierungsdetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_CSVImportValidierungsdetails.Size = New System.Drawing.Size(813, 78)
        Me.tb_CSVImportValidierungsdetails.TabIndex = 0
        '
        'gb_CSVImportVorschau
        '
        Me.gb_CSVImportVorschau.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_CSVImportVorschau.Controls.Add(Me.grid_Zeilen)
        Me.gb_CSVImportVorschau.Location = New System.Drawing.Point(6, 205)
        Me.gb_CSVImportVorschau.Name = "gb_CSVImportVorschau"
        Me.gb_CSVImportVorschau.Size = New System.Drawing.Size(833, 411)
        Me.gb_CSVImportVorschau.TabIndex = 4
        Me.gb_CSVImportVorschau.TabStop = False
        Me.gb_CSVImportVorschau.Text = "Vorschau"
        '
        'grid_Zeilen
        '
        Me.grid_Zeilen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grid_Zeilen.AllowEditing = False
        Me.grid_Zeilen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Zeilen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_Zeilen.ColumnInfo = "0,0,0,0,0,110,Columns:"
        Me.grid_Zeilen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grid_Zeilen.ExtendLastCol = True
        Me.grid_Zeilen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.grid_Zeilen.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_Zeilen.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_Zeilen.Language = C1.Util.Localization.Language.German
        Me.grid_Zeilen.Location = New System.Drawing.Point(3, 18)
        Me.grid_Zeilen.Name = "grid_Zeilen"
        Me.grid_Zeilen.NewRowWatermark = "Neue Zeile anfügen"
        Me.grid_Zeilen.Rows.Count = 0
        Me.grid_Zeilen.Rows.DefaultSize = 22
        Me.grid_Zeilen.Rows.Fixed = 0
        Me.grid_Zeilen.Size = New System.Drawing.Size(827, 390)
        Me.grid_Zeilen.StyleInfo = resources.GetString("grid_Zeilen.StyleInfo")
        Me.grid_Zeilen.TabIndex = 3
        '
        'but_CSVImportFile
        '
        Me.but_CSVImportFile.Location = New System.Drawing.Point(605, 40)
        Me.but_CSVImportFile.Name = "but_CSVImportFile"
        Me.but_CSVImportFile.Size = New System.Drawing.Size(157, 24)
        Me.but_CSVImportFile.TabIndex = 2
        Me.but_CSVImportFile.Text = "Datei auswählen"
        Me.but_CSVImportFile.UseVisualStyleBackColor = True
        '
        'tb_CSVImportFile
        '
        Me.tb_CSVImportFile.Enabled = False
        Me.tb_CSVImportFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_CSVImportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_CSVImportFile.Location = New System.Drawing.Point(6, 41)
        Me.tb_CSVImportFile.Name = "tb_CSVImportFile"
        Me.tb_CSVImportFile.ReadOnly = True
        Me.tb_CSVImportFile.Size = New System.Drawing.Size(593, 22)
        Me.tb_CSVImportFile.TabIndex = 1
        Me.tb_CSVImportFile.Text = "... bitte CSV Datei auswählen ..."
        '
        'tab_CSVExport
        '
        Me.tab_CSVExport.Controls.Add(Me.but_CSVExportStart)
        Me.tab_CSVExport.Controls.Add(Me.gb_CSVExportUmfang)
        Me.tab_CSVExport.Controls.Add(Me.but_CSVExportPath)
        Me.tab_CSVExport.Controls.Add(Me.tb_CSVExportPath)
        Me.tab_CSVExport.Location = New System.Drawing.Point(4, 22)
        Me.tab_CSVExport.Name = "tab_CSVExport"
        Me.tab_CSVExport.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_CSVExport.Size = New System.Drawing.Size(845, 647)
        Me.tab_CSVExport.TabIndex = 1
        Me.tab_CSVExport.Text = "CSV Export"
        Me.tab_CSVExport.UseVisualStyleBackColor = True
        '
        'but_CSVExportStart
        '
        Me.but_CSVExportStart.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_CSVExportStart.Enabled = False
        Me.but_CSVExportStart.Image = My.Resources.Resources.document_down
        Me.but_CSVExportStart.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_CSVExportStart.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_CSVExportStart.Location = New System.Drawing.Point(6, 6)
        Me.but_CSVExportStart.Name = "but_CSVExportStart"
        Me.but_CSVExportStart.Size = New System.Drawing.Size(150, 29)
        Me.but_CSVExportStart.TabIndex = 31
        Me.but_CSVExportStart.Text = "Export starten"
        Me.but_CSVExportStart.ToolTipText = "Startet den Export der Daten in eine CSV Datei"
        Me.but_CSVExportStart.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'gb_CSVExportUmfang
        '
        Me.gb_CSVExportUmfang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_CSVExportUmfang.Controls.Add(Me.tab_CSVExportOptionen)
        Me.gb_CSVExportUmfang.Location = New System.Drawing.Point(6, 70)
        Me.gb_CSVExportUmfang.Name = "gb_CSVExportUmfang"
        Me.gb_CSVExportUmfang.Size = New System.Drawing.Size(833, 129)
        Me.gb_CSVExportUmfang.TabIndex = 30
        Me.gb_CSVExportUmfang.TabStop = False
        Me.gb_CSVExportUmfang.Text = "Optionen"
        '
        'tab_CSVExportOptionen
        '
        Me.tab_CSVExportOptionen.Controls.Add(Me.TabPage3)
        Me.tab_CSVExportOptionen.Controls.Add(Me.TabPage4)
        Me.tab_CSVExportOptionen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_CSVExportOptionen.Location = New System.Drawing.Point(3, 18)
        Me.tab_CSVExportOptionen.Name = "tab_CSVExportOptionen"
        Me.tab_CSVExportOptionen.SelectedIndex = 0
        Me.tab_CSVExportOptionen.Size = New System.Drawing.Size(827, 108)
        Me.tab_CSVExportOptionen.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cb_CSVExport_PosMinuten)
        Me.TabPage3.Controls.Add(Me.cb_CSVExport_PosAngMenge)
        Me.TabPage3.Controls.Add(Me.cb_CSVExport_PosKurztext)
        Me.TabPage3.Controls.Add(Me.cb_CSVExport_PosEP)
        Me.TabPage3.Controls.Add(Me.cb_CSVExport_Basis)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(819, 79)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Export-Umfang"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cb_CSVExport_PosMinuten
        '
        Me.cb_CSVExport_PosMinuten.AutoSize = True
        Me.cb_CSVExport_PosMinuten.Location = New System.Drawing.Point(413, 32)
        Me.cb_CSVExport_PosMinuten.Name = "cb_CSVExport_PosMinuten"
        Me.cb_CSVExport_PosMinuten.Size = New System.Drawing.Size(114, 20)
        Me.cb_CSVExport_PosMinuten.TabIndex = 4
        Me.cb_CSVExport_PosMinuten.Text = "kalk. AZ in Min."
        Me.cb_CSVExport_PosMinuten.UseVisualStyleBackColor = True
        '
        'cb_CSVExport_PosAngMenge
        '
        Me.cb_CSVExport_PosAngMenge.AutoSize = True
        Me.cb_CSVExport_PosAngMenge.Location = New System.Drawing.Point(235, 32)
        Me.cb_CSVExport_PosAngMenge.Name = "cb_CSVExport_PosAngMenge"
        Me.cb_CSVExport_PosAngMenge.Size = New System.Drawing.Size(126, 20)
        Me.cb_CSVExport_PosAngMenge.TabIndex = 3
        Me.cb_CSVExport_PosAngMenge.Text = "Angebotsmenge"
        Me.cb_CSVExport_PosAngMenge.UseVisualStyleBackColor = True
        '
        'cb_CSVExport_PosKurztext
        '
        Me.cb_CSVExport_PosKurztext.AutoSize = True
        Me.cb_CSVExport_PosKurztext.Location = New System.Drawing.Point(235, 6)
        Me.cb_CSVExport_PosKurztext.Name = "cb_CSVExport_PosKurztext"
        Me.cb_CSVExport_PosKurztext.Size = New System.Drawing.Size(130, 20)
        Me.cb_CSVExport_PosKurztext.TabIndex = 2
        Me.cb_CSVExport_PosKurztext.Text = "Positions-Kurztext"
        Me.cb_CSVExport_PosKurztext.UseVisualStyleBackColor = True
        '
        'cb_CSVExport_PosEP
        '
        Me.cb_CSVExport_PosEP.AutoSize = True
        Me.cb_CSVExport_PosEP.Location = New System.Drawing.Point(413, 6)
        Me.cb_CSVExport_PosEP.Name = "cb_CSVExport_PosEP"
        Me.cb_CSVExport_PosEP.Size = New System.Drawing.Size(103, 20)
        Me.cb_CSVExport_PosEP.TabIndex = 1
        Me.cb_CSVExport_PosEP.Text = "Positions-EP"
        Me.cb_CSVExport_PosEP.UseVisualStyleBackColor = True
        '
        'cb_CSVExport_Basis
        '
        Me.cb_CSVExport_Basis.AutoSize = True
        Me.cb_CSVExport_Basis.Checked = True
        Me.cb_CSVExport_Basis.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_CSVExport_Basis.Enabled = False
        Me.cb_CSVExport_Basis.Location = New System.Drawing.Point(6, 6)
        Me.cb_CSVExport_Basis.Name = "cb_CSVExport_Basis"
        Me.cb_CSVExport_Basis.Size = New System.Drawing.Size(194, 20)
        Me.cb_CSVExport_Basis.TabIndex = 0
        Me.cb_CSVExport_Basis.Text = "Alle nötigen Aufmass-Felder"
        Me.cb_CSVExport_Basis.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(819, 84)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Details"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(813, 78)
        Me.TextBox1.TabIndex = 0
        '
        'but_CSVExportPath
        '
        Me.but_CSVExportPath.Location = New System.Drawing.Point(605, 40)
        Me.but_CSVExportPath.Name = "but_CSVExportPath"
        Me.but_CSVExportPath.Size = New System.Drawing.Size(157, 24)
        Me.but_CSVExportPath.TabIndex = 29
        Me.but_CSVExportPath.Text = "Ordner auswählen"
        Me.but_CSVExportPath.UseVisualStyleBackColor = True
        '
        'tb_CSVExportPath
        '
        Me.tb_CSVExportPath.Enabled = False
        Me.tb_CSVExportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_CSVExportPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tb_CSVExportPath.Location = New System.Drawing.Point(6, 41)
        Me.tb_CSVExportPath.Name = "tb_CSVExportPath"
        Me.tb_CSVExportPath.ReadOnly = True
        Me.tb_CSVExportPath.Size = New System.Drawing.Size(593, 22)
        Me.tb_CSVExportPath.TabIndex = 28
        Me.tb_CSVExportPath.Text = "... bitte Export-Pfad einstellen ..."
        '
        'ofd_CSVImport
        '
        Me.ofd_CSVImport.DefaultExt = "csv"
        Me.ofd_CSVImport.FileName = "OpenFileDialog1"
        Me.ofd_CSVImport.Filter = "CSV-Dateien|*.csv|AlleDateien|*.*"
        Me.ofd_CSVImport.Title = "Bitte wählen Sie die zu importierende CSV Datei aus"
        '
        'fbd_CSVExport
        '
        Me.fbd_CSVExport.Description = "Pfad zur Ablage der erstellten CSV"
        '
        'ctrlAufmassImport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.tab_CSVFunktion)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlAufmassImport"
        Me.Size = New System.Drawing.Size(853, 673)
        Me.tab_CSVFunktion.ResumeLayout(False)
        Me.tab_CSVImport.ResumeLayout(False)
        Me.tab_CSVImport.PerformLayout()
        Me.gb_CSVImportValidierung.ResumeLayout(False)
        Me.TabControl_CSVImportValidierung.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.gb_CSVImportVorschau.ResumeLayout(False)
        CType(Me.grid_Zeilen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_CSVExport.ResumeLayout(False)
        Me.tab_CSVExport.PerformLayout()
        Me.gb_CSVExportUmfang.ResumeLayout(False)
        Me.tab_CSVExportOptionen.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab_CSVFunktion As System.Windows.Forms.TabControl
    Friend WithEvents tab_CSVImport As System.Windows.Forms.TabPage
    Friend WithEvents tab_CSVExport As System.Windows.Forms.TabPage
    Friend WithEvents ofd_CSVImport As System.Windows.Forms.OpenFileDialog
    Friend WithEvents but_CSVImportFile As System.Windows.Forms.Button
    Friend WithEvents tb_CSVImportFile As System.Windows.Forms.TextBox
    Friend WithEvents gb_CSVImportValidierung As System.Windows.Forms.GroupBox
    Friend WithEvents gb_CSVImportVorschau As System.Windows.Forms.GroupBox
    Friend WithEvents grid_Zeilen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_CSVImportStart As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents TabControl_CSVImportValidierung As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tb_CSVImportValidierungsdetails As System.Windows.Forms.TextBox
    Friend WithEvents lbl_CSVImportValidierung02 As System.Windows.Forms.Label
    Friend WithEvents lbl_CSVImportValidierung01 As System.Windows.Forms.Label
    Friend WithEvents but_CSVExportStart As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents gb_CSVExportUmfang As System.Windows.Forms.GroupBox
    Friend WithEvents tab_CSVExportOptionen As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents but_CSVExportPath As System.Windows.Forms.Button
    Friend WithEvents tb_CSVExportPath As System.Windows.Forms.TextBox
    Friend WithEvents fbd_CSVExport As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cb_CSVExport_PosAngMenge As System.Windows.Forms.CheckBox
    Friend WithEvents cb_CSVExport_PosKurztext As System.Windows.Forms.CheckBox
    Friend WithEvents cb_CSVExport_PosEP As System.Windows.Forms.CheckBox
    Friend WithEvents cb_CSVExport_Basis As System.Windows.Forms.CheckBox
    Friend WithEvents cb_CSVExport_PosMinuten As System.Windows.Forms.CheckBox

End Class
