Partial Class frmBMbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBMbearbeitung))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage
        Me.cb_BedarfszeitpunktHinweis = New System.Windows.Forms.ComboBox
        Me.rb_BedarfszeitpunktText = New System.Windows.Forms.RadioButton
        Me.rb_BedarfszeitpunktTermin = New System.Windows.Forms.RadioButton
        Me.cal_Bedarfszeitpunkt = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.cb_Bedarfszeitpunkt = New System.Windows.Forms.CheckBox
        Me.cb_Direktlieferung = New System.Windows.Forms.CheckBox
        Me.but_Kopfdaten_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.lbl_Vorgang = New System.Windows.Forms.Label
        Me.lbl_Montageauftragsnummer = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbl_Betreff = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_Montagebericht = New System.Windows.Forms.Label
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage
        Me.llbl_LVPositionLeeren = New System.Windows.Forms.LinkLabel
        Me.llbl_LVPositionZuordnen = New System.Windows.Forms.LinkLabel
        Me.but_Mat_Online = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.Cont_Online_Mat = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.Neu_Mat_AusKatalog = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")
        Me.Neu_Mat_AusLV = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")
        Me.Neu_Mat_AusAuftrag = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusAuftrag")
        Me.Neu_Mat_Manuell = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")
        Me.Bea_Mat_Löschen = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Löschen")
        Me.Onl_Mat_ZurBestellung = New Janus.Windows.UI.CommandBars.UICommand("Onl_Mat_ZurBestellung")
        Me.Abschluss_Druck_MitFormularauswahl = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_MitFormularauswahl")
        Me.Abschluss_Druck_Formulardesigner = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Formulardesigner")
        Me.AZt_Aktion_ArbBeginnen = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeginnen")
        Me.AZt_Aktion_ArbPausieren = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbPausieren")
        Me.AZt_Aktion_ArbBeenden = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeenden")
        Me.Bea_AZt_Löschen = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.Bea_AZt_InPosition = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_InPosition")
        Me.Neu_AZt_Manuell = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.Cont_Neu_Mat = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.Neu_Mat_AusKatalog1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")
        Me.Neu_Mat_AusProjektLV1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")
        Me.Neu_Mat_AusAuftrag1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusAuftrag")
        Me.Neu_Mat_Manuell1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")
        Me.Cont_AZt_Aktionen = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.AZt_Aktion_ArbBeginnen1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeginnen")
        Me.AZt_Aktion_ArbPausieren1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbPausieren")
        Me.AZt_Aktion_ArbBeenden1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeenden")
        Me.Cont_Bearb_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.Bea_AZt_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.Bea_AZt_Löschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_InPosition1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_InPosition")
        Me.Cont_Neu_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.Neu_AZt_Manuell1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.Cont_Bearb_Mat = New Janus.Windows.UI.CommandBars.UIContextMenu
        Me.Bea_Mat_Löschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Löschen")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.Onl_Mat_ZurBestellung1 = New Janus.Windows.UI.CommandBars.UICommand("Onl_Mat_ZurBestellung")
        Me.but_materialverbrauch_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_materialverbrauch_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Mat_Bearbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Mat_Neu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.Grid_Material = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage
        Me.tb_Abschluss_Zusammenfassung = New System.Windows.Forms.TextBox
        Me.but_Abschluss_Abschliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_abschluss_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Sonstiges_Anhänge = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Sonstiges_Notepad = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Sonstiges_ImageGallery = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.Panel_Sonstiges = New System.Windows.Forms.Panel
        Me.but_sonstiges_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_sonstiges_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.pb_PanelTab = New System.Windows.Forms.PictureBox
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.Cont_Online_Mat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_Mat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_AZt_Aktionen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Bearb_Mat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage5.SuspendLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 5
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiTab1
        '
        Me.UiTab1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UiTab1.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.FirstTabOffset = 3
        Me.UiTab1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiTab1.ItemSize = New System.Drawing.Size(0, 25)
        Me.UiTab1.Location = New System.Drawing.Point(3, 33)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(766, 395)
        Me.UiTab1.TabIndex = 6
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage5})
        Me.UiTab1.TabsStateStyles.FormatStyle.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.TabsStateStyles.SelectedFormatStyle.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.TabsStateStyles.SelectedFormatStyle.FontBold = Janus.Windows.UI.TriState.[True]
        Me.UiTab1.TabStripFormatStyle.BackColor = System.Drawing.SystemColors.Control
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UiTabPage1.Controls.Add(Me.cb_BedarfszeitpunktHinweis)
        Me.UiTabPage1.Controls.Add(Me.rb_BedarfszeitpunktText)
        Me.UiTabPage1.Controls.Add(Me.rb_BedarfszeitpunktTermin)
        Me.UiTabPage1.Controls.Add(Me.cal_Bedarfszeitpunkt)
        Me.UiTabPage1.Controls.Add(Me.cb_Bedarfszeitpunkt)
        Me.UiTabPage1.Controls.Add(Me.cb_Direktlieferung)
        Me.UiTabPage1.Controls.Add(Me.but_Kopfdaten_next)
        Me.UiTabPage1.Controls.Add(Me.lbl_Vorgang)
        Me.UiTabPage1.Controls.Add(Me.lbl_Montageauftragsnummer)
        Me.UiTabPage1.Controls.Add(Me.Label7)
        Me.UiTabPage1.Controls.Add(Me.Label6)
        Me.UiTabPage1.Controls.Add(Me.lbl_Betreff)
        Me.UiTabPage1.Controls.Add(Me.Label4)
        Me.UiTabPage1.Controls.Add(Me.Label3)
        Me.UiTabPage1.Controls.Add(Me.lbl_Montagebericht)
        Me.UiTabPage1.Icon = CType(resources.GetObject("UiTabPage1.Icon"), System.Drawing.Icon)
        Me.UiTabPage1.Key = "TabPage_Kopfdaten"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(762, 361)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Kopfdaten"
        '
        'cb_BedarfszeitpunktHinweis
        '
        Me.cb_BedarfszeitpunktHinweis.Enabled = False
        Me.cb_BedarfszeitpunktHinweis.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_BedarfszeitpunktHinweis.FormattingEnabled = True
        Me.cb_BedarfszeitpunktHinweis.Items.AddRange(New Object() {"sofort", "Vormittag", "Nachmittag"})
        Me.cb_BedarfszeitpunktHinweis.Location = New System.Drawing.Point(174, 282)
        Me.cb_BedarfszeitpunktHinweis.MaxLength = 15
        Me.cb_BedarfszeitpunktHinweis.Name = "cb_BedarfszeitpunktHinweis"
        Me.cb_BedarfszeitpunktHinweis.Size = New System.Drawing.Size(180, 24)
        Me.cb_BedarfszeitpunktHinweis.TabIndex = 54
        '
        'rb_BedarfszeitpunktText
        '
        Me.rb_BedarfszeitpunktText.BackColor = System.Drawing.Color.Transparent
        Me.rb_BedarfszeitpunktText.Enabled = False
        Me.rb_BedarfszeitpunktText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_BedarfszeitpunktText.Location = New System.Drawing.Point(174, 257)
        Me.rb_BedarfszeitpunktText.Name = "rb_BedarfszeitpunktText"
        Me.rb_BedarfszeitpunktText.Size = New System.Drawing.Size(90, 20)
        Me.rb_BedarfszeitpunktText.TabIndex = 53
        Me.rb_BedarfszeitpunktText.Text = "Hinweis:"
        Me.rb_BedarfszeitpunktText.UseVisualStyleBackColor = False
        '
        'rb_BedarfszeitpunktTermin
        '
        Me.rb_BedarfszeitpunktTermin.BackColor = System.Drawing.Color.Transparent
        Me.rb_BedarfszeitpunktTermin.Checked = True
        Me.rb_BedarfszeitpunktTermin.Enabled = False
        Me.rb_BedarfszeitpunktTermin.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_BedarfszeitpunktTermin.Location = New System.Drawing.Point(11, 257)
        Me.rb_BedarfszeitpunktTermin.Name = "rb_BedarfszeitpunktTermin"
        Me.rb_BedarfszeitpunktTermin.Size = New System.Drawing.Size(82, 20)
        Me.rb_BedarfszeitpunktTermin.TabIndex = 52
        Me.rb_BedarfszeitpunktTermin.TabStop = True
        Me.rb_BedarfszeitpunktTermin.Text = "Termin:"
        Me.rb_BedarfszeitpunktTermin.UseVisualStyleBackColor = False
        '
        'cal_Bedarfszeitpunkt
        '
        Me.cal_Bedarfszeitpunkt.AutoSize = False
        Me.cal_Bedarfszeitpunkt.CustomFormat = "dd.MM.yyyy"
        Me.cal_Bedarfszeitpunkt.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_Bedarfszeitpunkt.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_Bedarfszeitpunkt.Enabled = False
        Me.cal_Bedarfszeitpunkt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal_Bedarfszeitpunkt.Location = New System.Drawing.Point(11, 284)
        Me.cal_Bedarfszeitpunkt.MinuteIncrement = 15
        Me.cal_Bedarfszeitpunkt.Name = "cal_Bedarfszeitpunkt"
        Me.cal_Bedarfszeitpunkt.ShowUpDown = True
        Me.cal_Bedarfszeitpunkt.Size = New System.Drawing.Size(150, 22)
        Me.cal_Bedarfszeitpunkt.TabIndex = 51
        Me.cal_Bedarfszeitpunkt.TodayButtonText = "Heute"
        Me.cal_Bedarfszeitpunkt.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'cb_Bedarfszeitpunkt
        '
        Me.cb_Bedarfszeitpunkt.BackColor = System.Drawing.Color.Transparent
        Me.cb_Bedarfszeitpunkt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Bedarfszeitpunkt.Location = New System.Drawing.Point(11, 228)
        Me.cb_Bedarfszeitpunkt.Name = "cb_Bedarfszeitpunkt"
        Me.cb_Bedarfszeitpunkt.Size = New System.Drawing.Size(235, 20)
        Me.cb_Bedarfszeitpunkt.TabIndex = 50
        Me.cb_Bedarfszeitpunkt.Text = "Bedarfszeitpunkt festlegen"
        Me.cb_Bedarfszeitpunkt.UseVisualStyleBackColor = False
        '
        'cb_Direktlieferung
        '
        Me.cb_Direktlieferung.BackColor = System.Drawing.Color.Transparent
        Me.cb_Direktlieferung.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Direktlieferung.Location = New System.Drawing.Point(372, 228)
        Me.cb_Direktlieferung.Name = "cb_Direktlieferung"
        Me.cb_Direktlieferung.Size = New System.Drawing.Size(259, 20)
        Me.cb_Direktlieferung.TabIndex = 49
        Me.cb_Direktlieferung.Text = "Direktlieferung zur Baustelle"
        Me.cb_Direktlieferung.UseVisualStyleBackColor = False
        '
        'but_Kopfdaten_next
        '
        Me.but_Kopfdaten_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Kopfdaten_next.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_down
        Me.but_Kopfdaten_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Kopfdaten_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Kopfdaten_next.Location = New System.Drawing.Point(3, 332)
        Me.but_Kopfdaten_next.Name = "but_Kopfdaten_next"
        Me.but_Kopfdaten_next.Size = New System.Drawing.Size(47, 29)
        Me.but_Kopfdaten_next.TabIndex = 10
        Me.but_Kopfdaten_next.ToolTipText = "Nächste Seite"
        Me.but_Kopfdaten_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Vorgang
        '
        Me.lbl_Vorgang.AutoSize = True
        Me.lbl_Vorgang.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Vorgang.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vorgang.Location = New System.Drawing.Point(519, 159)
        Me.lbl_Vorgang.Name = "lbl_Vorgang"
        Me.lbl_Vorgang.Size = New System.Drawing.Size(79, 16)
        Me.lbl_Vorgang.TabIndex = 19
        Me.lbl_Vorgang.Text = "[Vorgang]"
        '
        'lbl_Montageauftragsnummer
        '
        Me.lbl_Montageauftragsnummer.AutoSize = True
        Me.lbl_Montageauftragsnummer.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Montageauftragsnummer.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Montageauftragsnummer.Location = New System.Drawing.Point(519, 132)
        Me.lbl_Montageauftragsnummer.Name = "lbl_Montageauftragsnummer"
        Me.lbl_Montageauftragsnummer.Size = New System.Drawing.Size(71, 16)
        Me.lbl_Montageauftragsnummer.TabIndex = 18
        Me.lbl_Montageauftragsnummer.Text = "[Nummer]"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(369, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Vorgang:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(369, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Bedarfs-Nr.:"
        '
        'lbl_Betreff
        '
        Me.lbl_Betreff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Betreff.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Betreff.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Betreff.Location = New System.Drawing.Point(8, 72)
        Me.lbl_Betreff.Name = "lbl_Betreff"
        Me.lbl_Betreff.Size = New System.Drawing.Size(346, 117)
        Me.lbl_Betreff.TabIndex = 11
        Me.lbl_Betreff.Text = "[Text]"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(369, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Bedarfsdaten:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Betreff:"
        '
        'lbl_Montagebericht
        '
        Me.lbl_Montagebericht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Montagebericht.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Montagebericht.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Montagebericht.Location = New System.Drawing.Point(431, 0)
        Me.lbl_Montagebericht.Name = "lbl_Montagebericht"
        Me.lbl_Montagebericht.Size = New System.Drawing.Size(328, 33)
        Me.lbl_Montagebericht.TabIndex = 0
        Me.lbl_Montagebericht.Text = "Bedarfsmeldung"
        Me.lbl_Montagebericht.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UiTabPage2.Controls.Add(Me.llbl_LVPositionLeeren)
        Me.UiTabPage2.Controls.Add(Me.llbl_LVPositionZuordnen)
        Me.UiTabPage2.Controls.Add(Me.but_Mat_Online)
        Me.UiTabPage2.Controls.Add(Me.but_materialverbrauch_prev)
        Me.UiTabPage2.Controls.Add(Me.but_materialverbrauch_next)
        Me.UiTabPage2.Controls.Add(Me.but_Mat_Bearbeiten)
        Me.UiTabPage2.Controls.Add(Me.but_Mat_Neu)
        Me.UiTabPage2.Controls.Add(Me.Grid_Material)
        Me.UiTabPage2.Icon = CType(resources.GetObject("UiTabPage2.Icon"), System.Drawing.Icon)
        Me.UiTabPage2.Key = "TabPage_Materialverbrauch"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(762, 361)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Materialbedarf"
        '
        'llbl_LVPositionLeeren
        '
        Me.llbl_LVPositionLeeren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llbl_LVPositionLeeren.AutoSize = True
        Me.llbl_LVPositionLeeren.BackColor = System.Drawing.Color.Transparent
        Me.llbl_LVPositionLeeren.Location = New System.Drawing.Point(389, 332)
        Me.llbl_LVPositionLeeren.Name = "llbl_LVPositionLeeren"
        Me.llbl_LVPositionLeeren.Size = New System.Drawing.Size(249, 17)
        Me.llbl_LVPositionLeeren.TabIndex = 18
        Me.llbl_LVPositionLeeren.TabStop = True
        Me.llbl_LVPositionLeeren.Text = "LV Positionsnummer Zuordnung lösen"
        Me.llbl_LVPositionLeeren.Visible = False
        '
        'llbl_LVPositionZuordnen
        '
        Me.llbl_LVPositionZuordnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llbl_LVPositionZuordnen.AutoSize = True
        Me.llbl_LVPositionZuordnen.BackColor = System.Drawing.Color.Transparent
        Me.llbl_LVPositionZuordnen.Location = New System.Drawing.Point(71, 332)
        Me.llbl_LVPositionZuordnen.Name = "llbl_LVPositionZuordnen"
        Me.llbl_LVPositionZuordnen.Size = New System.Drawing.Size(312, 17)
        Me.llbl_LVPositionZuordnen.TabIndex = 17
        Me.llbl_LVPositionZuordnen.TabStop = True
        Me.llbl_LVPositionZuordnen.Text = "Dieser Zeile eine LV Positionsnummer zuordnen"
        Me.llbl_LVPositionZuordnen.Visible = False
        '
        'but_Mat_Online
        '
        Me.but_Mat_Online.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Mat_Online.DropDownContextMenu = Me.Cont_Online_Mat
        Me.but_Mat_Online.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.earth_view
        Me.but_Mat_Online.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Mat_Online.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mat_Online.Location = New System.Drawing.Point(368, 3)
        Me.but_Mat_Online.Name = "but_Mat_Online"
        Me.but_Mat_Online.Size = New System.Drawing.Size(150, 29)
        Me.but_Mat_Online.TabIndex = 16
        Me.but_Mat_Online.Text = "Online"
        Me.but_Mat_Online.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Cont_Online_Mat
        '
        Me.Cont_Online_Mat.CommandManager = Me.UiCommandManager1
        Me.Cont_Online_Mat.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Onl_Mat_ZurBestellung1})
        Me.Cont_Online_Mat.Key = "Cont_Online_Mat"
        Me.Cont_Online_Mat.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Online_Mat.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Online_Mat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_Mat_AusKatalog, Me.Neu_Mat_AusLV, Me.Neu_Mat_AusAuftrag, Me.Neu_Mat_Manuell, Me.Bea_Mat_Löschen, Me.Onl_Mat_ZurBestellung, Me.Abschluss_Druck_MitFormularauswahl, Me.Abschluss_Druck_Formulardesigner, Me.AZt_Aktion_ArbBeginnen, Me.AZt_Aktion_ArbPausieren, Me.AZt_Aktion_ArbBeenden, Me.Bea_AZt_Löschen, Me.Bea_AZt_Kopieren, Me.Bea_AZt_InPosition, Me.Neu_AZt_Manuell})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.Cont_Neu_Mat, Me.Cont_AZt_Aktionen, Me.Cont_Bearb_AZt, Me.Cont_Neu_AZt, Me.Cont_Bearb_Mat, Me.Cont_Online_Mat})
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
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 428)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(772, 0)
        '
        'Neu_Mat_AusKatalog
        '
        Me.Neu_Mat_AusKatalog.Icon = CType(resources.GetObject("Neu_Mat_AusKatalog.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_AusKatalog.Key = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog.Name = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog.Text = "Position aus Katalog"
        '
        'Neu_Mat_AusLV
        '
        Me.Neu_Mat_AusLV.Icon = CType(resources.GetObject("Neu_Mat_AusLV.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_AusLV.Key = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusLV.Name = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusLV.Text = "Position aus Projekt-LV"
        '
        'Neu_Mat_AusAuftrag
        '
        Me.Neu_Mat_AusAuftrag.Icon = CType(resources.GetObject("Neu_Mat_AusAuftrag.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_AusAuftrag.Key = "Neu_Mat_AusAuftrag"
        Me.Neu_Mat_AusAuftrag.Name = "Neu_Mat_AusAuftrag"
        Me.Neu_Mat_AusAuftrag.Text = "Position aus Auftrag"
        '
        'Neu_Mat_Manuell
        '
        Me.Neu_Mat_Manuell.Icon = CType(resources.GetObject("Neu_Mat_Manuell.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_Manuell.Key = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell.Name = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell.Text = "manuelle Position"
        '
        'Bea_Mat_Löschen
        '
        Me.Bea_Mat_Löschen.Icon = CType(resources.GetObject("Bea_Mat_Löschen.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Löschen.Key = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen.Name = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen.Text = "Position löschen"
        '
        'Onl_Mat_ZurBestellung
        '
        Me.Onl_Mat_ZurBestellung.Icon = CType(resources.GetObject("Onl_Mat_ZurBestellung.Icon"), System.Drawing.Icon)
        Me.Onl_Mat_ZurBestellung.Key = "Onl_Mat_ZurBestellung"
        Me.Onl_Mat_ZurBestellung.Name = "Onl_Mat_ZurBestellung"
        Me.Onl_Mat_ZurBestellung.Text = "Zur Online-Ansicht der Bestellung"
        '
        'Abschluss_Druck_MitFormularauswahl
        '
        Me.Abschluss_Druck_MitFormularauswahl.Icon = CType(resources.GetObject("Abschluss_Druck_MitFormularauswahl.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_MitFormularauswahl.Key = "Abschluss_Druck_MitFormularauswahl"
        Me.Abschluss_Druck_MitFormularauswahl.Name = "Abschluss_Druck_MitFormularauswahl"
        Me.Abschluss_Druck_MitFormularauswahl.Text = "Druck mit Auswahl des Formulars"
        '
        'Abschluss_Druck_Formulardesigner
        '
        Me.Abschluss_Druck_Formulardesigner.Icon = CType(resources.GetObject("Abschluss_Druck_Formulardesigner.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_Formulardesigner.Key = "Abschluss_Druck_Formulardesigner"
        Me.Abschluss_Druck_Formulardesigner.Name = "Abschluss_Druck_Formulardesigner"
        Me.Abschluss_Druck_Formulardesigner.Text = "Formular bearbeiten"
        '
        'AZt_Aktion_ArbBeginnen
        '
        Me.AZt_Aktion_ArbBeginnen.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.AZt_Aktion_ArbBeginnen.Icon = CType(resources.GetObject("AZt_Aktion_ArbBeginnen.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbBeginnen.Key = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen.Name = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen.Text = "Arb. beginnen"
        '
        'AZt_Aktion_ArbPausieren
        '
        Me.AZt_Aktion_ArbPausieren.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.AZt_Aktion_ArbPausieren.Icon = CType(resources.GetObject("AZt_Aktion_ArbPausieren.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbPausieren.Key = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren.Name = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren.Text = "Arb. pausieren"
        '
        'AZt_Aktion_ArbBeenden
        '
        Me.AZt_Aktion_ArbBeenden.Enabled = Janus.Windows.UI.InheritableBoolean.[False]
        Me.AZt_Aktion_ArbBeenden.Icon = CType(resources.GetObject("AZt_Aktion_ArbBeenden.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbBeenden.Key = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden.Name = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden.Text = "Arb. beenden"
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
        'Bea_AZt_InPosition
        '
        Me.Bea_AZt_InPosition.Icon = CType(resources.GetObject("Bea_AZt_InPosition.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_InPosition.Key = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition.Name = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition.Text = "Zeiten in Positionsliste übertragen"
        '
        'Neu_AZt_Manuell
        '
        Me.Neu_AZt_Manuell.Icon = CType(resources.GetObject("Neu_AZt_Manuell.Icon"), System.Drawing.Icon)
        Me.Neu_AZt_Manuell.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Name = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Text = "manuelle Zeile"
        '
        'Cont_Neu_Mat
        '
        Me.Cont_Neu_Mat.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_Mat.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_Mat_AusKatalog1, Me.Neu_Mat_AusProjektLV1, Me.Neu_Mat_AusAuftrag1, Me.Neu_Mat_Manuell1})
        Me.Cont_Neu_Mat.Key = "Cont_Neu_Mat"
        Me.Cont_Neu_Mat.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_Mat.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_Mat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Neu_Mat_AusKatalog1
        '
        Me.Neu_Mat_AusKatalog1.Key = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog1.Name = "Neu_Mat_AusKatalog1"
        '
        'Neu_Mat_AusProjektLV1
        '
        Me.Neu_Mat_AusProjektLV1.Key = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusProjektLV1.Name = "Neu_Mat_AusProjektLV1"
        '
        'Neu_Mat_AusAuftrag1
        '
        Me.Neu_Mat_AusAuftrag1.Key = "Neu_Mat_AusAuftrag"
        Me.Neu_Mat_AusAuftrag1.Name = "Neu_Mat_AusAuftrag1"
        '
        'Neu_Mat_Manuell1
        '
        Me.Neu_Mat_Manuell1.Key = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell1.Name = "Neu_Mat_Manuell1"
        '
        'Cont_AZt_Aktionen
        '
        Me.Cont_AZt_Aktionen.CommandManager = Me.UiCommandManager1
        Me.Cont_AZt_Aktionen.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.AZt_Aktion_ArbBeginnen1, Me.AZt_Aktion_ArbPausieren1, Me.AZt_Aktion_ArbBeenden1})
        Me.Cont_AZt_Aktionen.Key = "Cont_AZt_Aktionen"
        Me.Cont_AZt_Aktionen.SmallImageSize = New System.Drawing.Size(24, 24)
        Me.Cont_AZt_Aktionen.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_AZt_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'AZt_Aktion_ArbBeginnen1
        '
        Me.AZt_Aktion_ArbBeginnen1.Key = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen1.Name = "AZt_Aktion_ArbBeginnen1"
        '
        'AZt_Aktion_ArbPausieren1
        '
        Me.AZt_Aktion_ArbPausieren1.Key = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren1.Name = "AZt_Aktion_ArbPausieren1"
        '
        'AZt_Aktion_ArbBeenden1
        '
        Me.AZt_Aktion_ArbBeenden1.Key = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden1.Name = "AZt_Aktion_ArbBeenden1"
        '
        'Cont_Bearb_AZt
        '
        Me.Cont_Bearb_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_AZt_Kopieren1, Me.Bea_AZt_Löschen1, Me.Bea_AZt_InPosition1})
        Me.Cont_Bearb_AZt.Key = "Cont_Bearb_AZt"
        Me.Cont_Bearb_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'Bea_AZt_Kopieren1
        '
        Me.Bea_AZt_Kopieren1.Key = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren1.Name = "Bea_AZt_Kopieren1"
        '
        'Bea_AZt_Löschen1
        '
        Me.Bea_AZt_Löschen1.Key = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen1.Name = "Bea_AZt_Löschen1"
        '
        'Bea_AZt_InPosition1
        '
        Me.Bea_AZt_InPosition1.Key = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition1.Name = "Bea_AZt_InPosition1"
        '
        'Cont_Neu_AZt
        '
        Me.Cont_Neu_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_AZt_Manuell1})
        Me.Cont_Neu_AZt.Key = "Cont_Neu_AZt"
        Me.Cont_Neu_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'Neu_AZt_Manuell1
        '
        Me.Neu_AZt_Manuell1.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell1.Name = "Neu_AZt_Manuell1"
        '
        'Cont_Bearb_Mat
        '
        Me.Cont_Bearb_Mat.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_Mat.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_Mat_Löschen1})
        Me.Cont_Bearb_Mat.Key = "Cont_Bearb_Mat"
        Me.Cont_Bearb_Mat.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_Mat.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_Mat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Bea_Mat_Löschen1
        '
        Me.Bea_Mat_Löschen1.Key = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen1.Name = "Bea_Mat_Löschen1"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 428)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(772, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 428)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(772, 0)
        '
        'Onl_Mat_ZurBestellung1
        '
        Me.Onl_Mat_ZurBestellung1.Key = "Onl_Mat_ZurBestellung"
        Me.Onl_Mat_ZurBestellung1.Name = "Onl_Mat_ZurBestellung1"
        '
        'but_materialverbrauch_prev
        '
        Me.but_materialverbrauch_prev.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_up
        Me.but_materialverbrauch_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_materialverbrauch_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_materialverbrauch_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_materialverbrauch_prev.Name = "but_materialverbrauch_prev"
        Me.but_materialverbrauch_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_materialverbrauch_prev.TabIndex = 15
        Me.but_materialverbrauch_prev.ToolTipText = "Vorherige Seite"
        Me.but_materialverbrauch_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_materialverbrauch_next
        '
        Me.but_materialverbrauch_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_materialverbrauch_next.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_down
        Me.but_materialverbrauch_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_materialverbrauch_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_materialverbrauch_next.Location = New System.Drawing.Point(3, 332)
        Me.but_materialverbrauch_next.Name = "but_materialverbrauch_next"
        Me.but_materialverbrauch_next.Size = New System.Drawing.Size(47, 29)
        Me.but_materialverbrauch_next.TabIndex = 11
        Me.but_materialverbrauch_next.ToolTipText = "Nächste Seite"
        Me.but_materialverbrauch_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Mat_Bearbeiten
        '
        Me.but_Mat_Bearbeiten.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Mat_Bearbeiten.DropDownContextMenu = Me.Cont_Bearb_Mat
        Me.but_Mat_Bearbeiten.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.element_into
        Me.but_Mat_Bearbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Mat_Bearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mat_Bearbeiten.Location = New System.Drawing.Point(212, 3)
        Me.but_Mat_Bearbeiten.Name = "but_Mat_Bearbeiten"
        Me.but_Mat_Bearbeiten.Size = New System.Drawing.Size(150, 29)
        Me.but_Mat_Bearbeiten.TabIndex = 14
        Me.but_Mat_Bearbeiten.Text = "Bearbeiten"
        Me.but_Mat_Bearbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Mat_Neu
        '
        Me.but_Mat_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Mat_Neu.DropDownContextMenu = Me.Cont_Neu_Mat
        Me.but_Mat_Neu.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.element_add
        Me.but_Mat_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Mat_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mat_Neu.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Far
        Me.but_Mat_Neu.Location = New System.Drawing.Point(56, 3)
        Me.but_Mat_Neu.Name = "but_Mat_Neu"
        Me.but_Mat_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Mat_Neu.TabIndex = 7
        Me.but_Mat_Neu.Text = "Neu"
        Me.but_Mat_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Material
        '
        Me.Grid_Material.AllowAddNew = True
        Me.Grid_Material.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Material.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Material.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Material.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Material.ColumnInfo = resources.GetString("Grid_Material.ColumnInfo")
        Me.Grid_Material.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Material.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.Location = New System.Drawing.Point(3, 34)
        Me.Grid_Material.Name = "Grid_Material"
        Me.Grid_Material.Rows.Count = 1
        Me.Grid_Material.Rows.DefaultSize = 19
        Me.Grid_Material.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Material.ShowCellLabels = True
        Me.Grid_Material.Size = New System.Drawing.Size(756, 292)
        Me.Grid_Material.StyleInfo = resources.GetString("Grid_Material.StyleInfo")
        Me.Grid_Material.TabIndex = 13
        '
        'UiTabPage5
        '
        Me.UiTabPage5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UiTabPage5.Controls.Add(Me.tb_Abschluss_Zusammenfassung)
        Me.UiTabPage5.Controls.Add(Me.but_Abschluss_Abschliessen)
        Me.UiTabPage5.Controls.Add(Me.but_abschluss_prev)
        Me.UiTabPage5.Icon = CType(resources.GetObject("UiTabPage5.Icon"), System.Drawing.Icon)
        Me.UiTabPage5.Key = "TabPage_Abschluss"
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(762, 361)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.Text = "Abschluss"
        '
        'tb_Abschluss_Zusammenfassung
        '
        Me.tb_Abschluss_Zusammenfassung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Abschluss_Zusammenfassung.BackColor = System.Drawing.SystemColors.Window
        Me.tb_Abschluss_Zusammenfassung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Abschluss_Zusammenfassung.Cursor = System.Windows.Forms.Cursors.Default
        Me.tb_Abschluss_Zusammenfassung.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Abschluss_Zusammenfassung.Location = New System.Drawing.Point(8, 34)
        Me.tb_Abschluss_Zusammenfassung.Multiline = True
        Me.tb_Abschluss_Zusammenfassung.Name = "tb_Abschluss_Zusammenfassung"
        Me.tb_Abschluss_Zusammenfassung.ReadOnly = True
        Me.tb_Abschluss_Zusammenfassung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Abschluss_Zusammenfassung.Size = New System.Drawing.Size(754, 324)
        Me.tb_Abschluss_Zusammenfassung.TabIndex = 23
        Me.tb_Abschluss_Zusammenfassung.Text = vbCrLf & "*** BEDARFSMELDUNG NOCH NICHT ABGESCHLOSSEN ***"
        '
        'but_Abschluss_Abschliessen
        '
        Me.but_Abschluss_Abschliessen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.CheckButton
        Me.but_Abschluss_Abschliessen.Enabled = False
        Me.but_Abschluss_Abschliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.box_closed
        Me.but_Abschluss_Abschliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abschluss_Abschliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abschluss_Abschliessen.Location = New System.Drawing.Point(56, 3)
        Me.but_Abschluss_Abschliessen.Name = "but_Abschluss_Abschliessen"
        Me.but_Abschluss_Abschliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abschluss_Abschliessen.TabIndex = 18
        Me.but_Abschluss_Abschliessen.Text = "Abschliessen"
        Me.but_Abschluss_Abschliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_abschluss_prev
        '
        Me.but_abschluss_prev.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_up
        Me.but_abschluss_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_abschluss_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_abschluss_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_abschluss_prev.Name = "but_abschluss_prev"
        Me.but_abschluss_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_abschluss_prev.TabIndex = 17
        Me.but_abschluss_prev.ToolTipText = "Vorherige Seite"
        Me.but_abschluss_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Sonstiges_Anhänge
        '
        Me.but_Sonstiges_Anhänge.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.paperclip
        Me.but_Sonstiges_Anhänge.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Sonstiges_Anhänge.ImageSize = New System.Drawing.Size(46, 46)
        Me.but_Sonstiges_Anhänge.Location = New System.Drawing.Point(3, 140)
        Me.but_Sonstiges_Anhänge.Name = "but_Sonstiges_Anhänge"
        Me.but_Sonstiges_Anhänge.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Anhänge.TabIndex = 22
        Me.but_Sonstiges_Anhänge.ToolTipText = "Dateianhänge"
        Me.but_Sonstiges_Anhänge.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'but_Sonstiges_Notepad
        '
        Me.but_Sonstiges_Notepad.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.document_dirty
        Me.but_Sonstiges_Notepad.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Sonstiges_Notepad.ImageSize = New System.Drawing.Size(46, 46)
        Me.but_Sonstiges_Notepad.Location = New System.Drawing.Point(3, 87)
        Me.but_Sonstiges_Notepad.Name = "but_Sonstiges_Notepad"
        Me.but_Sonstiges_Notepad.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Notepad.TabIndex = 21
        Me.but_Sonstiges_Notepad.ToolTipText = "Notizblock"
        Me.but_Sonstiges_Notepad.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'but_Sonstiges_ImageGallery
        '
        Me.but_Sonstiges_ImageGallery.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.camera2
        Me.but_Sonstiges_ImageGallery.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Sonstiges_ImageGallery.ImageSize = New System.Drawing.Size(46, 46)
        Me.but_Sonstiges_ImageGallery.Location = New System.Drawing.Point(3, 34)
        Me.but_Sonstiges_ImageGallery.Name = "but_Sonstiges_ImageGallery"
        Me.but_Sonstiges_ImageGallery.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_ImageGallery.TabIndex = 20
        Me.but_Sonstiges_ImageGallery.ToolTipText = "Baustellenbilder"
        Me.but_Sonstiges_ImageGallery.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'Panel_Sonstiges
        '
        Me.Panel_Sonstiges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Sonstiges.Location = New System.Drawing.Point(56, 3)
        Me.Panel_Sonstiges.Name = "Panel_Sonstiges"
        Me.Panel_Sonstiges.Size = New System.Drawing.Size(703, 348)
        Me.Panel_Sonstiges.TabIndex = 18
        '
        'but_sonstiges_prev
        '
        Me.but_sonstiges_prev.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_up
        Me.but_sonstiges_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_sonstiges_prev.ImageSize = New System.Drawing.Size(25, 25)
        Me.but_sonstiges_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_sonstiges_prev.Name = "but_sonstiges_prev"
        Me.but_sonstiges_prev.Size = New System.Drawing.Size(47, 25)
        Me.but_sonstiges_prev.TabIndex = 17
        Me.but_sonstiges_prev.ToolTipText = "Vorherige Seite"
        Me.but_sonstiges_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'but_sonstiges_next
        '
        Me.but_sonstiges_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_sonstiges_next.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_down
        Me.but_sonstiges_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_sonstiges_next.ImageSize = New System.Drawing.Size(25, 25)
        Me.but_sonstiges_next.Location = New System.Drawing.Point(3, 326)
        Me.but_sonstiges_next.Name = "but_sonstiges_next"
        Me.but_sonstiges_next.Size = New System.Drawing.Size(47, 25)
        Me.but_sonstiges_next.TabIndex = 16
        Me.but_sonstiges_next.ToolTipText = "Nächste Seite"
        Me.but_sonstiges_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'pb_PanelTab
        '
        Me.pb_PanelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_PanelTab.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.box_view
        Me.pb_PanelTab.Location = New System.Drawing.Point(720, 2)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 16
        Me.pb_PanelTab.TabStop = False
        '
        'frmBMbearbeitung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_PanelTab)
        Me.Controls.Add(Me.UiTab1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(640, 455)
        Me.Name = "frmBMbearbeitung"
        Me.Text = "Bearbeitung der Bedarfsmeldung"
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.Cont_Online_Mat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_Mat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_AZt_Aktionen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Bearb_Mat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage5.ResumeLayout(False)
        Me.UiTabPage5.PerformLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
