<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextbausteinpflege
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextbausteinpflege))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Textbausteinpflege = New System.Windows.Forms.PictureBox()
        Me.gb_Uebertragen = New System.Windows.Forms.GroupBox()
        Me.rb_UebertragungLAN = New System.Windows.Forms.RadioButton()
        Me.rb_UebertragungWAN = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.but_LokaleTxtLoeschen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_TxtAktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_UebertrageTextbausteine = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Textbausteine = New System.Windows.Forms.Label()
        Me.but_TxtLokalAktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_TxtLokal = New System.Windows.Forms.GroupBox()
        Me.lbl_TxtBeschränkung = New System.Windows.Forms.Label()
        Me.lbl_AnzLokalTxtBst = New System.Windows.Forms.Label()
        Me.lbl_AnzLokalVerz = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gb_TxtHauptsystem = New System.Windows.Forms.GroupBox()
        Me.lbl_AnzHauptTxtBst = New System.Windows.Forms.Label()
        Me.lbl_AnzHauptVerz = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        CType(Me.pb_Textbausteinpflege, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Uebertragen.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.gb_TxtLokal.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_TxtHauptsystem.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'pb_Textbausteinpflege
        '
        Me.pb_Textbausteinpflege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Textbausteinpflege.Image = My.Resources.Resources.text
        Me.pb_Textbausteinpflege.Location = New System.Drawing.Point(721, 2)
        Me.pb_Textbausteinpflege.Name = "pb_Textbausteinpflege"
        Me.pb_Textbausteinpflege.Size = New System.Drawing.Size(48, 48)
        Me.pb_Textbausteinpflege.TabIndex = 6
        Me.pb_Textbausteinpflege.TabStop = False
        '
        'gb_Uebertragen
        '
        Me.gb_Uebertragen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Uebertragen.Controls.Add(Me.rb_UebertragungLAN)
        Me.gb_Uebertragen.Controls.Add(Me.rb_UebertragungWAN)
        Me.gb_Uebertragen.Location = New System.Drawing.Point(2, 339)
        Me.gb_Uebertragen.Name = "gb_Uebertragen"
        Me.gb_Uebertragen.Size = New System.Drawing.Size(767, 77)
        Me.gb_Uebertragen.TabIndex = 7
        Me.gb_Uebertragen.TabStop = False
        Me.gb_Uebertragen.Text = "Übertragungsweg"
        '
        'rb_UebertragungLAN
        '
        Me.rb_UebertragungLAN.AutoSize = True
        Me.rb_UebertragungLAN.Location = New System.Drawing.Point(6, 45)
        Me.rb_UebertragungLAN.Name = "rb_UebertragungLAN"
        Me.rb_UebertragungLAN.Size = New System.Drawing.Size(131, 21)
        Me.rb_UebertragungLAN.TabIndex = 4
        Me.rb_UebertragungLAN.Text = "LAN-Verbindung"
        Me.rb_UebertragungLAN.UseVisualStyleBackColor = True
        '
        'rb_UebertragungWAN
        '
        Me.rb_UebertragungWAN.AutoSize = True
        Me.rb_UebertragungWAN.Checked = True
        Me.rb_UebertragungWAN.Location = New System.Drawing.Point(6, 22)
        Me.rb_UebertragungWAN.Name = "rb_UebertragungWAN"
        Me.rb_UebertragungWAN.Size = New System.Drawing.Size(152, 21)
        Me.rb_UebertragungWAN.TabIndex = 3
        Me.rb_UebertragungWAN.TabStop = True
        Me.rb_UebertragungWAN.Text = "Online über Internet"
        Me.rb_UebertragungWAN.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(2, 51)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(770, 30)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gb_TxtLokal, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gb_TxtHauptsystem, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 84)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(770, 249)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel4.Controls.Add(Me.but_LokaleTxtLoeschen, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.but_TxtAktualisieren, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.but_UebertrageTextbausteine, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl_Textbausteine, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.but_TxtLokalAktualisieren, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(313, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(144, 243)
        Me.TableLayoutPanel4.TabIndex = 6
        '
        'but_LokaleTxtLoeschen
        '
        Me.but_LokaleTxtLoeschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_LokaleTxtLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_LokaleTxtLoeschen.Icon = CType(resources.GetObject("but_LokaleTxtLoeschen.Icon"), System.Drawing.Icon)
        Me.but_LokaleTxtLoeschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LokaleTxtLoeschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_LokaleTxtLoeschen.Location = New System.Drawing.Point(50, 79)
        Me.but_LokaleTxtLoeschen.Name = "but_LokaleTxtLoeschen"
        Me.but_LokaleTxtLoeschen.Size = New System.Drawing.Size(41, 25)
        Me.but_LokaleTxtLoeschen.TabIndex = 0
        Me.but_LokaleTxtLoeschen.Text = ">"
        Me.but_LokaleTxtLoeschen.ToolTipText = "Alle lokalen Verzeichnisse und Textbausteine löschen"
        Me.but_LokaleTxtLoeschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_TxtAktualisieren
        '
        Me.but_TxtAktualisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_TxtAktualisieren.Icon = CType(resources.GetObject("but_TxtAktualisieren.Icon"), System.Drawing.Icon)
        Me.but_TxtAktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_TxtAktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_TxtAktualisieren.Location = New System.Drawing.Point(98, 3)
        Me.but_TxtAktualisieren.Name = "but_TxtAktualisieren"
        Me.but_TxtAktualisieren.Size = New System.Drawing.Size(42, 26)
        Me.but_TxtAktualisieren.TabIndex = 1
        Me.but_TxtAktualisieren.ToolTipText = "Aktualisiert über Online-Verbindung die verfügbaren Textbausteine im Hauptsystem"
        Me.but_TxtAktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_UebertrageTextbausteine
        '
        Me.but_UebertrageTextbausteine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_UebertrageTextbausteine.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_UebertrageTextbausteine.Icon = CType(resources.GetObject("but_UebertrageTextbausteine.Icon"), System.Drawing.Icon)
        Me.but_UebertrageTextbausteine.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_UebertrageTextbausteine.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UebertrageTextbausteine.Location = New System.Drawing.Point(51, 48)
        Me.but_UebertrageTextbausteine.Name = "but_UebertrageTextbausteine"
        Me.but_UebertrageTextbausteine.Size = New System.Drawing.Size(41, 25)
        Me.but_UebertrageTextbausteine.TabIndex = 2
        Me.but_UebertrageTextbausteine.Text = "<"
        Me.but_UebertrageTextbausteine.ToolTipText = "Beginne mit der Übertragung der Verzeichnisse und Textbausteine"
        Me.but_UebertrageTextbausteine.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Textbausteine
        '
        Me.lbl_Textbausteine.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lbl_Textbausteine, 3)
        Me.lbl_Textbausteine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Textbausteine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Textbausteine.Location = New System.Drawing.Point(3, 32)
        Me.lbl_Textbausteine.Name = "lbl_Textbausteine"
        Me.lbl_Textbausteine.Size = New System.Drawing.Size(138, 13)
        Me.lbl_Textbausteine.TabIndex = 3
        Me.lbl_Textbausteine.Text = "Textbausteine"
        Me.lbl_Textbausteine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'but_TxtLokalAktualisieren
        '
        Me.but_TxtLokalAktualisieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_TxtLokalAktualisieren.Icon = CType(resources.GetObject("but_TxtLokalAktualisieren.Icon"), System.Drawing.Icon)
        Me.but_TxtLokalAktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_TxtLokalAktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_TxtLokalAktualisieren.Location = New System.Drawing.Point(3, 3)
        Me.but_TxtLokalAktualisieren.Name = "but_TxtLokalAktualisieren"
        Me.but_TxtLokalAktualisieren.Size = New System.Drawing.Size(41, 26)
        Me.but_TxtLokalAktualisieren.TabIndex = 6
        Me.but_TxtLokalAktualisieren.ToolTipText = "Aktualisiert die Anzeige der lokal verfügbaren Textbausteine"
        Me.but_TxtLokalAktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'gb_TxtLokal
        '
        Me.gb_TxtLokal.Controls.Add(Me.lbl_TxtBeschränkung)
        Me.gb_TxtLokal.Controls.Add(Me.lbl_AnzLokalTxtBst)
        Me.gb_TxtLokal.Controls.Add(Me.lbl_AnzLokalVerz)
        Me.gb_TxtLokal.Controls.Add(Me.PictureBox2)
        Me.gb_TxtLokal.Controls.Add(Me.PictureBox1)
        Me.gb_TxtLokal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_TxtLokal.Location = New System.Drawing.Point(3, 3)
        Me.gb_TxtLokal.Name = "gb_TxtLokal"
        Me.gb_TxtLokal.Size = New System.Drawing.Size(304, 243)
        Me.gb_TxtLokal.TabIndex = 7
        Me.gb_TxtLokal.TabStop = False
        Me.gb_TxtLokal.Text = "Lokal verfügbar:"
        '
        'lbl_TxtBeschränkung
        '
        Me.lbl_TxtBeschränkung.AutoSize = True
        Me.lbl_TxtBeschränkung.Location = New System.Drawing.Point(7, 179)
        Me.lbl_TxtBeschränkung.Name = "lbl_TxtBeschränkung"
        Me.lbl_TxtBeschränkung.Size = New System.Drawing.Size(176, 17)
        Me.lbl_TxtBeschränkung.TabIndex = 11
        Me.lbl_TxtBeschränkung.Text = "Keine Beschränkung aktiv."
        Me.lbl_TxtBeschränkung.Visible = False
        '
        'lbl_AnzLokalTxtBst
        '
        Me.lbl_AnzLokalTxtBst.AutoSize = True
        Me.lbl_AnzLokalTxtBst.Location = New System.Drawing.Point(61, 124)
        Me.lbl_AnzLokalTxtBst.Name = "lbl_AnzLokalTxtBst"
        Me.lbl_AnzLokalTxtBst.Size = New System.Drawing.Size(109, 17)
        Me.lbl_AnzLokalTxtBst.TabIndex = 10
        Me.lbl_AnzLokalTxtBst.Text = "0 Textbausteine"
        '
        'lbl_AnzLokalVerz
        '
        Me.lbl_AnzLokalVerz.AutoSize = True
        Me.lbl_AnzLokalVerz.Location = New System.Drawing.Point(61, 48)
        Me.lbl_AnzLokalVerz.Name = "lbl_AnzLokalVerz"
        Me.lbl_AnzLokalVerz.Size = New System.Drawing.Size(194, 17)
        Me.lbl_AnzLokalVerz.TabIndex = 9
        Me.lbl_AnzLokalVerz.Text = "0 Textbaustein-Verzeichnisse"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.text_rich_marked
        Me.PictureBox2.Location = New System.Drawing.Point(7, 103)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.text_tree
        Me.PictureBox1.Location = New System.Drawing.Point(7, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'gb_TxtHauptsystem
        '
        Me.gb_TxtHauptsystem.Controls.Add(Me.lbl_AnzHauptTxtBst)
        Me.gb_TxtHauptsystem.Controls.Add(Me.lbl_AnzHauptVerz)
        Me.gb_TxtHauptsystem.Controls.Add(Me.PictureBox4)
        Me.gb_TxtHauptsystem.Controls.Add(Me.PictureBox3)
        Me.gb_TxtHauptsystem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_TxtHauptsystem.Location = New System.Drawing.Point(463, 3)
        Me.gb_TxtHauptsystem.Name = "gb_TxtHauptsystem"
        Me.gb_TxtHauptsystem.Size = New System.Drawing.Size(304, 243)
        Me.gb_TxtHauptsystem.TabIndex = 8
        Me.gb_TxtHauptsystem.TabStop = False
        Me.gb_TxtHauptsystem.Text = "Im Hauptsystem verfügbar:"
        '
        'lbl_AnzHauptTxtBst
        '
        Me.lbl_AnzHauptTxtBst.AutoSize = True
        Me.lbl_AnzHauptTxtBst.Location = New System.Drawing.Point(60, 124)
        Me.lbl_AnzHauptTxtBst.Name = "lbl_AnzHauptTxtBst"
        Me.lbl_AnzHauptTxtBst.Size = New System.Drawing.Size(32, 17)
        Me.lbl_AnzHauptTxtBst.TabIndex = 11
        Me.lbl_AnzHauptTxtBst.Text = "k.A."
        '
        'lbl_AnzHauptVerz
        '
        Me.lbl_AnzHauptVerz.AutoSize = True
        Me.lbl_AnzHauptVerz.Location = New System.Drawing.Point(60, 48)
        Me.lbl_AnzHauptVerz.Name = "lbl_AnzHauptVerz"
        Me.lbl_AnzHauptVerz.Size = New System.Drawing.Size(32, 17)
        Me.lbl_AnzHauptVerz.TabIndex = 10
        Me.lbl_AnzHauptVerz.Text = "k.A."
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.text_rich_marked
        Me.PictureBox4.Location = New System.Drawing.Point(6, 103)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.TabIndex = 9
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.text_tree
        Me.PictureBox3.Location = New System.Drawing.Point(6, 25)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'frmTextbausteinpflege
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.gb_Uebertragen)
        Me.Controls.Add(Me.pb_Textbausteinpflege)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTextbausteinpflege"
        Me.ShowInTaskbar = False
        Me.Text = "Textbausteinpflege"
        CType(Me.pb_Textbausteinpflege, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Uebertragen.ResumeLayout(False)
        Me.gb_Uebertragen.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.gb_TxtLokal.ResumeLayout(False)
        Me.gb_TxtLokal.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_TxtHauptsystem.ResumeLayout(False)
        Me.gb_TxtHauptsystem.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Textbausteinpflege As System.Windows.Forms.PictureBox
    Friend WithEvents gb_Uebertragen As System.Windows.Forms.GroupBox
    Friend WithEvents rb_UebertragungLAN As System.Windows.Forms.RadioButton
    Friend WithEvents rb_UebertragungWAN As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents but_LokaleTxtLoeschen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_TxtAktualisieren As bnMOBButtons.bnMOBButton
    Friend WithEvents but_UebertrageTextbausteine As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Textbausteine As System.Windows.Forms.Label
    Friend WithEvents but_TxtLokalAktualisieren As bnMOBButtons.bnMOBButton
    Friend WithEvents gb_TxtLokal As System.Windows.Forms.GroupBox
    Friend WithEvents gb_TxtHauptsystem As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_AnzLokalVerz As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_AnzLokalTxtBst As System.Windows.Forms.Label
    Friend WithEvents lbl_AnzHauptTxtBst As System.Windows.Forms.Label
    Friend WithEvents lbl_AnzHauptVerz As System.Windows.Forms.Label
    Friend WithEvents lbl_TxtBeschränkung As System.Windows.Forms.Label
End Class
