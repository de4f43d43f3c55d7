Partial Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragsbearbeitung))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_Termintext = New System.Windows.Forms.TextBox()
        Me.lbl_TermintextHeader = New System.Windows.Forms.LinkLabel()
        Me.QRCode_Montageauftragsnummer = New C1.Win.C1BarCode.C1QRCode()
        Me.llbl_AdressMontJournHistory = New System.Windows.Forms.LinkLabel()
        Me.lbl_Adresse = New System.Windows.Forms.Label()
        Me.but_Kopfdaten_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Monteur = New System.Windows.Forms.Label()
        Me.lbl_Termin = New System.Windows.Forms.Label()
        Me.lbl_Vorgang = New System.Windows.Forms.Label()
        Me.lbl_Montageauftragsnummer = New System.Windows.Forms.Label()
        Me.lbl_Datum = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_TerminHeader = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_MontageauftragsnummerHeader = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_Betreff = New System.Windows.Forms.Label()
        Me.lbl_AuftragsdatenHeader = New System.Windows.Forms.Label()
        Me.lbl_AuszufArbeitenHeader = New System.Windows.Forms.Label()
        Me.lbl_AdressHeader = New System.Windows.Forms.Label()
        Me.lbl_Montagebericht = New System.Windows.Forms.Label()
        Me.UiTabPage8 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_Aufmass_Raumuebersicht = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Aufmass_CSVImport = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Aufmass_Einstellungen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Aufmass_ErfassungTabelle = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Aufmass_ErfassungTablet = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Panel_Aufmass = New System.Windows.Forms.Panel()
        Me.but_aufmass_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_aufmass_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_PositionAufmassHinweis = New System.Windows.Forms.Label()
        Me.llbl_LTAnzeige = New System.Windows.Forms.LinkLabel()
        Me.lbl_Mat_Titel = New System.Windows.Forms.Label()
        Me.cb_Mat_Titel = New Janus.Windows.EditControls.UIComboBox()
        Me.but_materialverbrauch_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_materialverbrauch_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Mat_Bearbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Cont_Bearb_Mat = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Neu_Mat_AusKatalog = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")
        Me.Neu_Mat_AusLV = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")
        Me.Neu_Mat_Pauschal = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Pauschal")
        Me.Neu_Mat_Manuell = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")
        Me.Neu_Mat_Kopie = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Kopie")
        Me.Neu_Mat_Text = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Text")
        Me.Bea_Mat_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Bearbeiten")
        Me.Bea_Mat_Löschen = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Löschen")
        Me.Bea_Mat_NullSetzen = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_NullSetzen")
        Me.Bea_Mat_Up = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Up")
        Me.Bea_Mat_Down = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Down")
        Me.Abschluss_Druck_MitFormularauswahl = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_MitFormularauswahl")
        Me.Abschluss_Druck_Formulardesigner = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Formulardesigner")
        Me.Abschluss_Druck_Materialschein = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Materialschein")
        Me.Abschluss_Druck_Zusatzdokument = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Zusatzdokument")
        Me.Abschluss_Druck_AufmassTabellarisch = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_AufmassTabellarisch")
        Me.Abschluss_TextSizePlus = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_TextSizePlus")
        Me.Abschluss_TextSizeMinus = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_TextSizeMinus")
        Me.Abschluss_Mail = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Mail")
        Me.AZt_Aktion_ArbBeginnen = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeginnen")
        Me.AZt_Aktion_ArbPausieren = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbPausieren")
        Me.AZt_Aktion_ArbBeenden = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeenden")
        Me.Bea_AZt_Löschen = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_Kopieren = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.Bea_AZt_Duplizieren = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Duplizieren")
        Me.Bea_AZt_InPosition = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_InPosition")
        Me.Neu_AZt_Manuell = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.Bea_Mat_Lagerinfos = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Lagerinfos")
        Me.Bea_Mat_Lagerabgleich = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Lagerabgleich")
        Me.Cont_Neu_Mat = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Neu_Mat_AusKatalog1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusKatalog")
        Me.Neu_Mat_AusLV1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_AusLV")
        Me.Neu_Mat_Kopie1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Kopie")
        Me.Neu_Mat_Pauschal1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Pauschal")
        Me.Neu_Mat_Manuell1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Manuell")
        Me.Neu_Mat_Text1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_Mat_Text")
        Me.Cont_Abschluss_Druck = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Abschluss_Druck_Materialschein1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Materialschein")
        Me.Abschluss_Druck_Zusatzdokument1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_Zusatzdokument")
        Me.Abschluss_Druck_AufmassTabellarisch1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Druck_AufmassTabellarisch")
        Me.Separator4 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Abschluss_Mail1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_Mail")
        Me.Abschluss_TextSizePlus1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_TextSizePlus")
        Me.Abschluss_TextSizeMinus1 = New Janus.Windows.UI.CommandBars.UICommand("Abschluss_TextSizeMinus")
        Me.Cont_AZt_Aktionen = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.AZt_Aktion_ArbBeginnen1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeginnen")
        Me.AZt_Aktion_ArbPausieren1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbPausieren")
        Me.AZt_Aktion_ArbBeenden1 = New Janus.Windows.UI.CommandBars.UICommand("AZt_Aktion_ArbBeenden")
        Me.Cont_Bearb_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Bea_AZt_Kopieren1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Kopieren")
        Me.Bea_AZt_Duplizieren1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Duplizieren")
        Me.Bea_AZt_Löschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_Löschen")
        Me.Bea_AZt_InPosition1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_AZt_InPosition")
        Me.Cont_Neu_AZt = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Neu_AZt_Manuell1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_AZt_Manuell")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Bea_Mat_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Bearbeiten")
        Me.Bea_Mat_Löschen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Löschen")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Bea_Mat_NullSetzen1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_NullSetzen")
        Me.Separator2 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Bea_Mat_Up1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Up")
        Me.Bea_Mat_Down1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Down")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Bea_Mat_Lagerinfos1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Lagerinfos")
        Me.Bea_Mat_Lagerabgleich1 = New Janus.Windows.UI.CommandBars.UICommand("Bea_Mat_Lagerabgleich")
        Me.but_Mat_Neu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Material = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.UiTabPage6 = New Janus.Windows.UI.Tab.UITabPage()
        Me.Panel_Wartung = New System.Windows.Forms.Panel()
        Me.but_wartung_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_wartung_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTabPage9 = New Janus.Windows.UI.Tab.UITabPage()
        Me.Panel_WartungV2 = New System.Windows.Forms.Panel()
        Me.but_wartung2_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_wartung2_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTabPage4 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_Sonstiges_Pinnwand = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_Vorgangsinfo = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_Anhänge = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_Notepad = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_ImageGallery = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Sonstiges_Arbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Panel_Sonstiges = New System.Windows.Forms.Panel()
        Me.but_sonstiges_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_sonstiges_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTabPage7 = New Janus.Windows.UI.Tab.UITabPage()
        Me.but_Bericht_RegiearbeitenImport = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Bericht_Regiearbeiten = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_Bericht_Anordnungen = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb_Bericht_Temperatur = New System.Windows.Forms.TextBox()
        Me.tb_Bericht_Wetter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.but_bericht_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_bericht_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lbl_AZt_Überschneidung = New System.Windows.Forms.Label()
        Me.Grid_Arbeitszeit = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gb_ArbeitszeitErfassungshilfe = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.time_BIS = New ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.TimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.time_VON = New ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.TimePicker()
        Me.but_Erfassungshilfe = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AZt_Aktionen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_arbeitszeit_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_arbeitszeit_next = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Azt_Bearbeiten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Azt_Neu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Aktion_Zusatzpersonal = New System.Windows.Forms.Label()
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage()
        Me.tb_AbschlussUnterzeichner = New System.Windows.Forms.RichTextBox()
        Me.cb_AbschlussZustellungsart = New System.Windows.Forms.ComboBox()
        Me.but_Abschluss_DruckWeitere = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Unterschrift_Kunde = New System.Windows.Forms.GroupBox()
        Me.but_UntKunde_Zoom = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_UntKunde_Unterstrich = New System.Windows.Forms.Label()
        Me.lbl_UntMonteur_Unterstrich = New System.Windows.Forms.Label()
        Me.but_UntKunde_Activate = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_UntMont_Activate = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_UntKunde_delete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_UntMont_delete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Abschluss_Zusammenfassung = New System.Windows.Forms.TextBox()
        Me.but_Abschluss_Drucken = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Unterschrift_Monteur = New System.Windows.Forms.GroupBox()
        Me.but_Abschluss_AZtBeenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Abschluss_Abschliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_abschluss_prev = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_AbschlussZustellung = New System.Windows.Forms.Label()
        Me.pb_PanelTab = New System.Windows.Forms.PictureBox()
        Me.ll_DruckAuftrag = New evrilix.ListLabel25.ListLabel(Me.components)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage8.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.Cont_Bearb_Mat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_Mat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Abschluss_Druck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_AZt_Aktionen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage6.SuspendLayout()
        Me.UiTabPage9.SuspendLayout()
        Me.UiTabPage4.SuspendLayout()
        Me.UiTabPage7.SuspendLayout()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_ArbeitszeitErfassungshilfe.SuspendLayout()
        Me.UiTabPage5.SuspendLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'but_Schliessen
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 0
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTab1
        Me.UiTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTab1.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.FirstTabOffset = 3
        Me.UiTab1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiTab1.ItemSize = New System.Drawing.Size(0, 25)
        Me.UiTab1.Location = New System.Drawing.Point(3, 33)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(766, 428)
        Me.UiTab1.TabIndex = 1
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage8, Me.UiTabPage2, Me.UiTabPage6, Me.UiTabPage9, Me.UiTabPage4, Me.UiTabPage7, Me.UiTabPage3, Me.UiTabPage5})
        Me.UiTab1.TabsStateStyles.FormatStyle.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.TabsStateStyles.SelectedFormatStyle.BackColor = System.Drawing.SystemColors.Control
        Me.UiTab1.TabsStateStyles.SelectedFormatStyle.FontBold = Janus.Windows.UI.TriState.True
        Me.UiTab1.TabStripFormatStyle.BackColor = System.Drawing.SystemColors.Control
        'UiTabPage1
        Me.UiTabPage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage1.Controls.Add(Me.lbl_Termintext)
        Me.UiTabPage1.Controls.Add(Me.lbl_TermintextHeader)
        Me.UiTabPage1.Controls.Add(Me.QRCode_Montageauftragsnummer)
        Me.UiTabPage1.Controls.Add(Me.llbl_AdressMontJournHistory)
        Me.UiTabPage1.Controls.Add(Me.lbl_Adresse)
        Me.UiTabPage1.Controls.Add(Me.but_Kopfdaten_next)
        Me.UiTabPage1.Controls.Add(Me.lbl_Monteur)
        Me.UiTabPage1.Controls.Add(Me.lbl_Termin)
        Me.UiTabPage1.Controls.Add(Me.lbl_Vorgang)
        Me.UiTabPage1.Controls.Add(Me.lbl_Montageauftragsnummer)
        Me.UiTabPage1.Controls.Add(Me.lbl_Datum)
        Me.UiTabPage1.Controls.Add(Me.Label9)
        Me.UiTabPage1.Controls.Add(Me.lbl_TerminHeader)
        Me.UiTabPage1.Controls.Add(Me.Label7)
        Me.UiTabPage1.Controls.Add(Me.lbl_MontageauftragsnummerHeader)
        Me.UiTabPage1.Controls.Add(Me.Label5)
        Me.UiTabPage1.Controls.Add(Me.lbl_Betreff)
        Me.UiTabPage1.Controls.Add(Me.lbl_AuftragsdatenHeader)
        Me.UiTabPage1.Controls.Add(Me.lbl_AuszufArbeitenHeader)
        Me.UiTabPage1.Controls.Add(Me.lbl_AdressHeader)
        Me.UiTabPage1.Controls.Add(Me.lbl_Montagebericht)
        Me.UiTabPage1.Icon = CType(resources.GetObject("UiTabPage1.Icon"), System.Drawing.Icon)
        Me.UiTabPage1.Key = "TabPage_Kopfdaten"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Kopfdaten"
        'lbl_Termintext
        Me.lbl_Termintext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Termintext.BackColor = System.Drawing.SystemColors.Window
        Me.lbl_Termintext.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_Termintext.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Termintext.Location = New System.Drawing.Point(444, 268)
        Me.lbl_Termintext.Multiline = True
        Me.lbl_Termintext.Name = "lbl_Termintext"
        Me.lbl_Termintext.ReadOnly = True
        Me.lbl_Termintext.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.lbl_Termintext.Size = New System.Drawing.Size(315, 123)
        Me.lbl_Termintext.TabIndex = 29
        Me.lbl_Termintext.Text = "[Termintext]"
        'lbl_TermintextHeader
        Me.lbl_TermintextHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_TermintextHeader.AutoSize = True
        Me.lbl_TermintextHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_TermintextHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TermintextHeader.Location = New System.Drawing.Point(291, 268)
        Me.lbl_TermintextHeader.Name = "lbl_TermintextHeader"
        Me.lbl_TermintextHeader.Size = New System.Drawing.Size(95, 16)
        Me.lbl_TermintextHeader.TabIndex = 28
        Me.lbl_TermintextHeader.TabStop = True
        Me.lbl_TermintextHeader.Text = "Termintext:"
        'QRCode_Montageauftragsnummer
        Me.QRCode_Montageauftragsnummer.Location = New System.Drawing.Point(11, 164)
        Me.QRCode_Montageauftragsnummer.Name = "QRCode_Montageauftragsnummer"
        Me.QRCode_Montageauftragsnummer.Size = New System.Drawing.Size(172, 116)
        Me.QRCode_Montageauftragsnummer.SymbolSize = 2
        Me.QRCode_Montageauftragsnummer.TabIndex = 26
        Me.QRCode_Montageauftragsnummer.Text = "C1QRCode1"
        'llbl_AdressMontJournHistory
        Me.llbl_AdressMontJournHistory.AutoSize = True
        Me.llbl_AdressMontJournHistory.BackColor = System.Drawing.Color.Transparent
        Me.llbl_AdressMontJournHistory.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbl_AdressMontJournHistory.LinkColor = System.Drawing.Color.Black
        Me.llbl_AdressMontJournHistory.Location = New System.Drawing.Point(8, 34)
        Me.llbl_AdressMontJournHistory.Name = "llbl_AdressMontJournHistory"
        Me.llbl_AdressMontJournHistory.Size = New System.Drawing.Size(207, 16)
        Me.llbl_AdressMontJournHistory.TabIndex = 25
        Me.llbl_AdressMontJournHistory.TabStop = True
        Me.llbl_AdressMontJournHistory.Text = "[Montagejournal Historie]"
        'lbl_Adresse
        Me.lbl_Adresse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Adresse.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Adresse.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Adresse.Location = New System.Drawing.Point(8, 60)
        Me.lbl_Adresse.Name = "lbl_Adresse"
        Me.lbl_Adresse.Size = New System.Drawing.Size(247, 101)
        Me.lbl_Adresse.TabIndex = 22
        Me.lbl_Adresse.Text = "[Liefer-Adresse]"
        'but_Kopfdaten_next
        Me.but_Kopfdaten_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Kopfdaten_next.Image = My.Resources.Resources.navigate_down
        Me.but_Kopfdaten_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Kopfdaten_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Kopfdaten_next.Location = New System.Drawing.Point(3, 365)
        Me.but_Kopfdaten_next.Name = "but_Kopfdaten_next"
        Me.but_Kopfdaten_next.Size = New System.Drawing.Size(47, 29)
        Me.but_Kopfdaten_next.TabIndex = 10
        Me.but_Kopfdaten_next.ToolTipText = "Nächste Seite"
        Me.but_Kopfdaten_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'lbl_Monteur
        Me.lbl_Monteur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Monteur.AutoSize = True
        Me.lbl_Monteur.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Monteur.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Monteur.Location = New System.Drawing.Point(441, 214)
        Me.lbl_Monteur.Name = "lbl_Monteur"
        Me.lbl_Monteur.Size = New System.Drawing.Size(79, 16)
        Me.lbl_Monteur.TabIndex = 21
        Me.lbl_Monteur.Text = "[Monteur]"
        'lbl_Termin
        Me.lbl_Termin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Termin.AutoSize = True
        Me.lbl_Termin.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Termin.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Termin.Location = New System.Drawing.Point(441, 241)
        Me.lbl_Termin.Name = "lbl_Termin"
        Me.lbl_Termin.Size = New System.Drawing.Size(71, 16)
        Me.lbl_Termin.TabIndex = 20
        Me.lbl_Termin.Text = "[Termin]"
        'lbl_Vorgang
        Me.lbl_Vorgang.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Vorgang.AutoSize = True
        Me.lbl_Vorgang.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Vorgang.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Vorgang.Location = New System.Drawing.Point(441, 187)
        Me.lbl_Vorgang.Name = "lbl_Vorgang"
        Me.lbl_Vorgang.Size = New System.Drawing.Size(79, 16)
        Me.lbl_Vorgang.TabIndex = 19
        Me.lbl_Vorgang.Text = "[Vorgang]"
        'lbl_Montageauftragsnummer
        Me.lbl_Montageauftragsnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Montageauftragsnummer.AutoSize = True
        Me.lbl_Montageauftragsnummer.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Montageauftragsnummer.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Montageauftragsnummer.Location = New System.Drawing.Point(441, 160)
        Me.lbl_Montageauftragsnummer.Name = "lbl_Montageauftragsnummer"
        Me.lbl_Montageauftragsnummer.Size = New System.Drawing.Size(159, 16)
        Me.lbl_Montageauftragsnummer.TabIndex = 18
        Me.lbl_Montageauftragsnummer.Text = "[Montageauftragsnr]"
        'lbl_Datum
        Me.lbl_Datum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Datum.AutoSize = True
        Me.lbl_Datum.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Datum.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Datum.Location = New System.Drawing.Point(441, 134)
        Me.lbl_Datum.Name = "lbl_Datum"
        Me.lbl_Datum.Size = New System.Drawing.Size(63, 16)
        Me.lbl_Datum.TabIndex = 17
        Me.lbl_Datum.Text = "[Datum]"
        'Label9
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(291, 214)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Monteur:"
        'lbl_TerminHeader
        Me.lbl_TerminHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_TerminHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_TerminHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TerminHeader.Location = New System.Drawing.Point(291, 241)
        Me.lbl_TerminHeader.Name = "lbl_TerminHeader"
        Me.lbl_TerminHeader.Size = New System.Drawing.Size(136, 16)
        Me.lbl_TerminHeader.TabIndex = 15
        Me.lbl_TerminHeader.Text = "Vereinb. Termin:"
        'Label7
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(291, 187)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Vorgang:"
        'lbl_MontageauftragsnummerHeader
        Me.lbl_MontageauftragsnummerHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_MontageauftragsnummerHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_MontageauftragsnummerHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MontageauftragsnummerHeader.Location = New System.Drawing.Point(291, 160)
        Me.lbl_MontageauftragsnummerHeader.Name = "lbl_MontageauftragsnummerHeader"
        Me.lbl_MontageauftragsnummerHeader.Size = New System.Drawing.Size(144, 16)
        Me.lbl_MontageauftragsnummerHeader.TabIndex = 13
        Me.lbl_MontageauftragsnummerHeader.Text = "Mont.Auftragsnr.:"
        'Label5
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(291, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Datum:"
        'lbl_Betreff
        Me.lbl_Betreff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Betreff.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Betreff.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Betreff.Location = New System.Drawing.Point(8, 298)
        Me.lbl_Betreff.Name = "lbl_Betreff"
        Me.lbl_Betreff.Size = New System.Drawing.Size(272, 64)
        Me.lbl_Betreff.TabIndex = 11
        Me.lbl_Betreff.Text = "[Betreff]"
        'lbl_AuftragsdatenHeader
        Me.lbl_AuftragsdatenHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_AuftragsdatenHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AuftragsdatenHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AuftragsdatenHeader.Location = New System.Drawing.Point(291, 100)
        Me.lbl_AuftragsdatenHeader.Name = "lbl_AuftragsdatenHeader"
        Me.lbl_AuftragsdatenHeader.Size = New System.Drawing.Size(213, 21)
        Me.lbl_AuftragsdatenHeader.TabIndex = 4
        Me.lbl_AuftragsdatenHeader.Text = "Auftragsdaten:"
        'lbl_AuszufArbeitenHeader
        Me.lbl_AuszufArbeitenHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AuszufArbeitenHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AuszufArbeitenHeader.Location = New System.Drawing.Point(8, 279)
        Me.lbl_AuszufArbeitenHeader.Name = "lbl_AuszufArbeitenHeader"
        Me.lbl_AuszufArbeitenHeader.Size = New System.Drawing.Size(192, 16)
        Me.lbl_AuszufArbeitenHeader.TabIndex = 3
        Me.lbl_AuszufArbeitenHeader.Text = "Auszuführende Arbeiten:"
        'lbl_AdressHeader
        Me.lbl_AdressHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AdressHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AdressHeader.Location = New System.Drawing.Point(8, 9)
        Me.lbl_AdressHeader.Name = "lbl_AdressHeader"
        Me.lbl_AdressHeader.Size = New System.Drawing.Size(207, 24)
        Me.lbl_AdressHeader.TabIndex = 1
        Me.lbl_AdressHeader.Text = "Auftrags-Adresse:"
        'lbl_Montagebericht
        Me.lbl_Montagebericht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Montagebericht.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Montagebericht.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Montagebericht.Location = New System.Drawing.Point(557, 0)
        Me.lbl_Montagebericht.Name = "lbl_Montagebericht"
        Me.lbl_Montagebericht.Size = New System.Drawing.Size(199, 33)
        Me.lbl_Montagebericht.TabIndex = 0
        Me.lbl_Montagebericht.Text = "Montageauftrag"
        Me.lbl_Montagebericht.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'UiTabPage8
        Me.UiTabPage8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage8.Controls.Add(Me.but_Aufmass_Raumuebersicht)
        Me.UiTabPage8.Controls.Add(Me.but_Aufmass_CSVImport)
        Me.UiTabPage8.Controls.Add(Me.but_Aufmass_Einstellungen)
        Me.UiTabPage8.Controls.Add(Me.but_Aufmass_ErfassungTabelle)
        Me.UiTabPage8.Controls.Add(Me.but_Aufmass_ErfassungTablet)
        Me.UiTabPage8.Controls.Add(Me.Panel_Aufmass)
        Me.UiTabPage8.Controls.Add(Me.but_aufmass_prev)
        Me.UiTabPage8.Controls.Add(Me.but_aufmass_next)
        Me.UiTabPage8.Icon = CType(resources.GetObject("UiTabPage8.Icon"), System.Drawing.Icon)
        Me.UiTabPage8.Key = "TabPage_Aufmass"
        Me.UiTabPage8.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage8.Name = "UiTabPage8"
        Me.UiTabPage8.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage8.TabStop = True
        Me.UiTabPage8.Text = "Aufmasserfassung"
        'but_Aufmass_Raumuebersicht
        Me.but_Aufmass_Raumuebersicht.Image = My.Resources.Resources.document_ok
        Me.but_Aufmass_Raumuebersicht.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass_Raumuebersicht.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufmass_Raumuebersicht.Location = New System.Drawing.Point(3, 197)
        Me.but_Aufmass_Raumuebersicht.Name = "but_Aufmass_Raumuebersicht"
        Me.but_Aufmass_Raumuebersicht.Size = New System.Drawing.Size(47, 47)
        Me.but_Aufmass_Raumuebersicht.TabIndex = 29
        Me.but_Aufmass_Raumuebersicht.ToolTipText = "Übersicht aller Aufmasse nach Erläuterung"
        Me.but_Aufmass_Raumuebersicht.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        'but_Aufmass_CSVImport
        Me.but_Aufmass_CSVImport.Image = My.Resources.Resources.document_up
        Me.but_Aufmass_CSVImport.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass_CSVImport.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufmass_CSVImport.Location = New System.Drawing.Point(3, 144)
        Me.but_Aufmass_CSVImport.Name = "but_Aufmass_CSVImport"
        Me.but_Aufmass_CSVImport.Size = New System.Drawing.Size(47, 47)
        Me.but_Aufmass_CSVImport.TabIndex = 28
        Me.but_Aufmass_CSVImport.ToolTipText = "CSV Im-/Export"
        Me.but_Aufmass_CSVImport.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        'but_Aufmass_Einstellungen
        Me.but_Aufmass_Einstellungen.Image = My.Resources.Resources.gear
        Me.but_Aufmass_Einstellungen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass_Einstellungen.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufmass_Einstellungen.Location = New System.Drawing.Point(3, 250)
        Me.but_Aufmass_Einstellungen.Name = "but_Aufmass_Einstellungen"
        Me.but_Aufmass_Einstellungen.Size = New System.Drawing.Size(47, 47)
        Me.but_Aufmass_Einstellungen.TabIndex = 27
        Me.but_Aufmass_Einstellungen.ToolTipText = "Einstellungen zur Aufmass-Erfassung"
        Me.but_Aufmass_Einstellungen.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        'but_Aufmass_ErfassungTabelle
        Me.but_Aufmass_ErfassungTabelle.Image = My.Resources.Resources.text_tree
        Me.but_Aufmass_ErfassungTabelle.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass_ErfassungTabelle.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufmass_ErfassungTabelle.Location = New System.Drawing.Point(3, 91)
        Me.but_Aufmass_ErfassungTabelle.Name = "but_Aufmass_ErfassungTabelle"
        Me.but_Aufmass_ErfassungTabelle.Size = New System.Drawing.Size(47, 47)
        Me.but_Aufmass_ErfassungTabelle.TabIndex = 26
        Me.but_Aufmass_ErfassungTabelle.ToolTipText = "Tabellarische Anzeige"
        Me.but_Aufmass_ErfassungTabelle.VisualStyle = CType(5, Janus.Windows.UI.VisualStyle)
        'but_Aufmass_ErfassungTablet
        Me.but_Aufmass_ErfassungTablet.Enabled = False
        Me.but_Aufmass_ErfassungTablet.Image = My.Resources.Resources.graphics_tablet
        Me.but_Aufmass_ErfassungTablet.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufmass_ErfassungTablet.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufmass_ErfassungTablet.Location = New System.Drawing.Point(3, 38)
        Me.but_Aufmass_ErfassungTablet.Name = "but_Aufmass_ErfassungTablet"
        Me.but_Aufmass_ErfassungTablet.Size = New System.Drawing.Size(47, 47)
        Me.but_Aufmass_ErfassungTablet.TabIndex = 25
        Me.but_Aufmass_ErfassungTablet.ToolTipText = "Tablet-optimierte Erfassung"
        Me.but_Aufmass_ErfassungTablet.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        'Panel_Aufmass
        Me.Panel_Aufmass.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Aufmass.AutoScroll = True
        Me.Panel_Aufmass.Location = New System.Drawing.Point(56, 3)
        Me.Panel_Aufmass.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_Aufmass.Name = "Panel_Aufmass"
        Me.Panel_Aufmass.Size = New System.Drawing.Size(703, 387)
        Me.Panel_Aufmass.TabIndex = 24
        'but_aufmass_prev
        Me.but_aufmass_prev.Image = My.Resources.Resources.navigate_up
        Me.but_aufmass_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_aufmass_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_aufmass_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_aufmass_prev.Name = "but_aufmass_prev"
        Me.but_aufmass_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_aufmass_prev.TabIndex = 23
        Me.but_aufmass_prev.ToolTipText = "Vorherige Seite"
        Me.but_aufmass_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_aufmass_next
        Me.but_aufmass_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_aufmass_next.Image = My.Resources.Resources.navigate_down
        Me.but_aufmass_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_aufmass_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_aufmass_next.Location = New System.Drawing.Point(3, 365)
        Me.but_aufmass_next.Name = "but_aufmass_next"
        Me.but_aufmass_next.Size = New System.Drawing.Size(47, 29)
        Me.but_aufmass_next.TabIndex = 22
        Me.but_aufmass_next.ToolTipText = "Nächste Seite"
        Me.but_aufmass_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTabPage2
        Me.UiTabPage2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage2.Controls.Add(Me.lbl_PositionAufmassHinweis)
        Me.UiTabPage2.Controls.Add(Me.llbl_LTAnzeige)
        Me.UiTabPage2.Controls.Add(Me.lbl_Mat_Titel)
        Me.UiTabPage2.Controls.Add(Me.cb_Mat_Titel)
        Me.UiTabPage2.Controls.Add(Me.but_materialverbrauch_prev)
        Me.UiTabPage2.Controls.Add(Me.but_materialverbrauch_next)
        Me.UiTabPage2.Controls.Add(Me.but_Mat_Bearbeiten)
        Me.UiTabPage2.Controls.Add(Me.but_Mat_Neu)
        Me.UiTabPage2.Controls.Add(Me.Grid_Material)
        Me.UiTabPage2.Icon = CType(resources.GetObject("UiTabPage2.Icon"), System.Drawing.Icon)
        Me.UiTabPage2.Key = "TabPage_Materialverbrauch"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Positionsliste"
        'lbl_PositionAufmassHinweis
        Me.lbl_PositionAufmassHinweis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_PositionAufmassHinweis.BackColor = System.Drawing.SystemColors.Info
        Me.lbl_PositionAufmassHinweis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_PositionAufmassHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PositionAufmassHinweis.Location = New System.Drawing.Point(56, 365)
        Me.lbl_PositionAufmassHinweis.Name = "lbl_PositionAufmassHinweis"
        Me.lbl_PositionAufmassHinweis.Size = New System.Drawing.Size(703, 29)
        Me.lbl_PositionAufmassHinweis.TabIndex = 18
        Me.lbl_PositionAufmassHinweis.Text = "Die hier erfassten Zusatz-Positionen können bzw. müssen in der 'Aufmasserfassung'" & _
            " noch aufgemessen werden. Sie finden diese im Titel 'zusätzlich erfasste Position" & _
            "en'."
        Me.lbl_PositionAufmassHinweis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_PositionAufmassHinweis.Visible = False
        'llbl_LTAnzeige
        Me.llbl_LTAnzeige.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llbl_LTAnzeige.AutoSize = True
        Me.llbl_LTAnzeige.BackColor = System.Drawing.Color.Transparent
        Me.llbl_LTAnzeige.Location = New System.Drawing.Point(56, 371)
        Me.llbl_LTAnzeige.Name = "llbl_LTAnzeige"
        Me.llbl_LTAnzeige.Size = New System.Drawing.Size(297, 17)
        Me.llbl_LTAnzeige.TabIndex = 19
        Me.llbl_LTAnzeige.TabStop = True
        Me.llbl_LTAnzeige.Text = "Langtext vorhanden - hier klicken zur Anzeige"
        Me.llbl_LTAnzeige.Visible = False
        'lbl_Mat_Titel
        Me.lbl_Mat_Titel.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Mat_Titel.Location = New System.Drawing.Point(368, 5)
        Me.lbl_Mat_Titel.Name = "lbl_Mat_Titel"
        Me.lbl_Mat_Titel.Size = New System.Drawing.Size(81, 23)
        Me.lbl_Mat_Titel.TabIndex = 17
        Me.lbl_Mat_Titel.Text = "Titel:"
        Me.lbl_Mat_Titel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cb_Mat_Titel
        Me.cb_Mat_Titel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Mat_Titel.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cb_Mat_Titel.Location = New System.Drawing.Point(455, 5)
        Me.cb_Mat_Titel.Name = "cb_Mat_Titel"
        Me.cb_Mat_Titel.Size = New System.Drawing.Size(304, 23)
        Me.cb_Mat_Titel.TabIndex = 16
        'but_materialverbrauch_prev
        Me.but_materialverbrauch_prev.Image = My.Resources.Resources.navigate_up
        Me.but_materialverbrauch_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_materialverbrauch_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_materialverbrauch_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_materialverbrauch_prev.Name = "but_materialverbrauch_prev"
        Me.but_materialverbrauch_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_materialverbrauch_prev.TabIndex = 15
        Me.but_materialverbrauch_prev.ToolTipText = "Vorherige Seite"
        Me.but_materialverbrauch_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_materialverbrauch_next
        Me.but_materialverbrauch_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_materialverbrauch_next.Image = My.Resources.Resources.navigate_down
        Me.but_materialverbrauch_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_materialverbrauch_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_materialverbrauch_next.Location = New System.Drawing.Point(3, 365)
        Me.but_materialverbrauch_next.Name = "but_materialverbrauch_next"
        Me.but_materialverbrauch_next.Size = New System.Drawing.Size(47, 29)
        Me.but_materialverbrauch_next.TabIndex = 11
        Me.but_materialverbrauch_next.ToolTipText = "Nächste Seite"
        Me.but_materialverbrauch_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Mat_Bearbeiten
        Me.but_Mat_Bearbeiten.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_Mat_Bearbeiten.DropDownContextMenu = Me.Cont_Bearb_Mat
        Me.but_Mat_Bearbeiten.Image = My.Resources.Resources.element_into
        Me.but_Mat_Bearbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Mat_Bearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mat_Bearbeiten.Location = New System.Drawing.Point(212, 3)
        Me.but_Mat_Bearbeiten.Name = "but_Mat_Bearbeiten"
        Me.but_Mat_Bearbeiten.Size = New System.Drawing.Size(150, 29)
        Me.but_Mat_Bearbeiten.TabIndex = 14
        Me.but_Mat_Bearbeiten.Text = "Bearbeiten"
        Me.but_Mat_Bearbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Cont_Bearb_Mat
        Me.Cont_Bearb_Mat.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_Mat.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_Mat_Bearbeiten1, Me.Bea_Mat_Löschen1, Me.Separator1, Me.Bea_Mat_NullSetzen1, Me.Separator2, Me.Bea_Mat_Up1, Me.Bea_Mat_Down1, Me.Separator3, Me.Bea_Mat_Lagerinfos1, Me.Bea_Mat_Lagerabgleich1})
        Me.Cont_Bearb_Mat.Key = "Cont_Bearb_Mat"
        Me.Cont_Bearb_Mat.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_Mat.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_Mat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiCommandManager1
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_Mat_AusKatalog, Me.Neu_Mat_AusLV, Me.Neu_Mat_Pauschal, Me.Neu_Mat_Manuell, Me.Neu_Mat_Kopie, Me.Neu_Mat_Text, Me.Bea_Mat_Bearbeiten, Me.Bea_Mat_Löschen, Me.Bea_Mat_NullSetzen, Me.Bea_Mat_Up, Me.Bea_Mat_Down, Me.Abschluss_Druck_MitFormularauswahl, Me.Abschluss_Druck_Formulardesigner, Me.Abschluss_Druck_Materialschein, Me.Abschluss_Druck_Zusatzdokument, Me.Abschluss_Druck_AufmassTabellarisch, Me.Abschluss_TextSizePlus, Me.Abschluss_TextSizeMinus, Me.Abschluss_Mail, Me.AZt_Aktion_ArbBeginnen, Me.AZt_Aktion_ArbPausieren, Me.AZt_Aktion_ArbBeenden, Me.Bea_AZt_Löschen, Me.Bea_AZt_Kopieren, Me.Bea_AZt_Duplizieren, Me.Bea_AZt_InPosition, Me.Neu_AZt_Manuell, Me.Bea_Mat_Lagerinfos, Me.Bea_Mat_Lagerabgleich})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.Cont_Neu_Mat, Me.Cont_Abschluss_Druck, Me.Cont_AZt_Aktionen, Me.Cont_Bearb_AZt, Me.Cont_Neu_AZt, Me.Cont_Bearb_Mat})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("a74fbf43-83cb-4ffd-84e8-390a21016a64")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        'BottomRebar1
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 428)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(772, 0)
        'Neu_Mat_AusKatalog
        Me.Neu_Mat_AusKatalog.Icon = CType(resources.GetObject("Neu_Mat_AusKatalog.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_AusKatalog.Key = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog.Name = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog.Text = "Position aus Katalog"
        'Neu_Mat_AusLV
        Me.Neu_Mat_AusLV.Icon = CType(resources.GetObject("Neu_Mat_AusLV.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_AusLV.Key = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusLV.Name = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusLV.Text = "Position aus Projekt-LV"
        'Neu_Mat_Pauschal
        Me.Neu_Mat_Pauschal.Icon = CType(resources.GetObject("Neu_Mat_Pauschal.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_Pauschal.Key = "Neu_Mat_Pauschal"
        Me.Neu_Mat_Pauschal.Name = "Neu_Mat_Pauschal"
        Me.Neu_Mat_Pauschal.Text = "Pauschalartikel"
        'Neu_Mat_Manuell
        Me.Neu_Mat_Manuell.Icon = CType(resources.GetObject("Neu_Mat_Manuell.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_Manuell.Key = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell.Name = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell.Text = "manuelle Position"
        'Neu_Mat_Kopie
        Me.Neu_Mat_Kopie.Icon = CType(resources.GetObject("Neu_Mat_Kopie.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_Kopie.Key = "Neu_Mat_Kopie"
        Me.Neu_Mat_Kopie.Name = "Neu_Mat_Kopie"
        Me.Neu_Mat_Kopie.Text = "Kopie aus Auftrag anfügen"
        'Neu_Mat_Text
        Me.Neu_Mat_Text.Icon = CType(resources.GetObject("Neu_Mat_Text.Icon"), System.Drawing.Icon)
        Me.Neu_Mat_Text.Key = "Neu_Mat_Text"
        Me.Neu_Mat_Text.Name = "Neu_Mat_Text"
        Me.Neu_Mat_Text.Text = "Textposition"
        'Bea_Mat_Bearbeiten
        Me.Bea_Mat_Bearbeiten.Icon = CType(resources.GetObject("Bea_Mat_Bearbeiten.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Bearbeiten.Key = "Bea_Mat_Bearbeiten"
        Me.Bea_Mat_Bearbeiten.Name = "Bea_Mat_Bearbeiten"
        Me.Bea_Mat_Bearbeiten.Text = "Position bearbeiten"
        'Bea_Mat_Löschen
        Me.Bea_Mat_Löschen.Icon = CType(resources.GetObject("Bea_Mat_Löschen.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Löschen.Key = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen.Name = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen.Text = "Position löschen"
        'Bea_Mat_NullSetzen
        Me.Bea_Mat_NullSetzen.Icon = CType(resources.GetObject("Bea_Mat_NullSetzen.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_NullSetzen.Key = "Bea_Mat_NullSetzen"
        Me.Bea_Mat_NullSetzen.Name = "Bea_Mat_NullSetzen"
        Me.Bea_Mat_NullSetzen.Text = "Alle Massen auf 0 setzen"
        'Bea_Mat_Up
        Me.Bea_Mat_Up.Icon = CType(resources.GetObject("Bea_Mat_Up.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Up.Key = "Bea_Mat_Up"
        Me.Bea_Mat_Up.Name = "Bea_Mat_Up"
        Me.Bea_Mat_Up.Text = "Position nach oben verschieben"
        'Bea_Mat_Down
        Me.Bea_Mat_Down.Icon = CType(resources.GetObject("Bea_Mat_Down.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Down.Key = "Bea_Mat_Down"
        Me.Bea_Mat_Down.Name = "Bea_Mat_Down"
        Me.Bea_Mat_Down.Text = "Position nach unten verschieben"
        'Abschluss_Druck_MitFormularauswahl
        Me.Abschluss_Druck_MitFormularauswahl.Icon = CType(resources.GetObject("Abschluss_Druck_MitFormularauswahl.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_MitFormularauswahl.Key = "Abschluss_Druck_MitFormularauswahl"
        Me.Abschluss_Druck_MitFormularauswahl.Name = "Abschluss_Druck_MitFormularauswahl"
        Me.Abschluss_Druck_MitFormularauswahl.Text = "Druck mit Auswahl des Formulars"
        'Abschluss_Druck_Formulardesigner
        Me.Abschluss_Druck_Formulardesigner.Icon = CType(resources.GetObject("Abschluss_Druck_Formulardesigner.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_Formulardesigner.Key = "Abschluss_Druck_Formulardesigner"
        Me.Abschluss_Druck_Formulardesigner.Name = "Abschluss_Druck_Formulardesigner"
        Me.Abschluss_Druck_Formulardesigner.Text = "Formular bearbeiten"
        'Abschluss_Druck_Materialschein
        Me.Abschluss_Druck_Materialschein.Icon = CType(resources.GetObject("Abschluss_Druck_Materialschein.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_Materialschein.Key = "Abschluss_Druck_Materialschein"
        Me.Abschluss_Druck_Materialschein.Name = "Abschluss_Druck_Materialschein"
        Me.Abschluss_Druck_Materialschein.Text = "Druck Materialschein"
        'Abschluss_Druck_Zusatzdokument
        Me.Abschluss_Druck_Zusatzdokument.Icon = CType(resources.GetObject("Abschluss_Druck_Zusatzdokument.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_Zusatzdokument.Key = "Abschluss_Druck_Zusatzdokument"
        Me.Abschluss_Druck_Zusatzdokument.Name = "Abschluss_Druck_Zusatzdokument"
        Me.Abschluss_Druck_Zusatzdokument.Text = "Druck Zusatzdokumente"
        'Abschluss_Druck_AufmassTabellarisch
        Me.Abschluss_Druck_AufmassTabellarisch.Icon = CType(resources.GetObject("Abschluss_Druck_AufmassTabellarisch.Icon"), System.Drawing.Icon)
        Me.Abschluss_Druck_AufmassTabellarisch.Key = "Abschluss_Druck_AufmassTabellarisch"
        Me.Abschluss_Druck_AufmassTabellarisch.Name = "Abschluss_Druck_AufmassTabellarisch"
        Me.Abschluss_Druck_AufmassTabellarisch.Text = "Druck Aufmass tabellarisch"
        'Abschluss_TextSizePlus
        Me.Abschluss_TextSizePlus.Icon = CType(resources.GetObject("Abschluss_TextSizePlus.Icon"), System.Drawing.Icon)
        Me.Abschluss_TextSizePlus.Key = "Abschluss_TextSizePlus"
        Me.Abschluss_TextSizePlus.Name = "Abschluss_TextSizePlus"
        Me.Abschluss_TextSizePlus.Text = "Text vergrössern"
        'Abschluss_TextSizeMinus
        Me.Abschluss_TextSizeMinus.Icon = CType(resources.GetObject("Abschluss_TextSizeMinus.Icon"), System.Drawing.Icon)
        Me.Abschluss_TextSizeMinus.Key = "Abschluss_TextSizeMinus"
        Me.Abschluss_TextSizeMinus.Name = "Abschluss_TextSizeMinus"
        Me.Abschluss_TextSizeMinus.Text = "Text verkleinern"
        'Abschluss_Mail
        Me.Abschluss_Mail.Icon = CType(resources.GetObject("Abschluss_Mail.Icon"), System.Drawing.Icon)
        Me.Abschluss_Mail.Key = "Abschluss_Mail"
        Me.Abschluss_Mail.Name = "Abschluss_Mail"
        Me.Abschluss_Mail.Text = "eMail vorbereiten"
        'AZt_Aktion_ArbBeginnen
        Me.AZt_Aktion_ArbBeginnen.Enabled = Janus.Windows.UI.InheritableBoolean.False
        Me.AZt_Aktion_ArbBeginnen.Icon = CType(resources.GetObject("AZt_Aktion_ArbBeginnen.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbBeginnen.Key = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen.Name = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen.Text = "Arb. beginnen"
        'AZt_Aktion_ArbPausieren
        Me.AZt_Aktion_ArbPausieren.Enabled = Janus.Windows.UI.InheritableBoolean.False
        Me.AZt_Aktion_ArbPausieren.Icon = CType(resources.GetObject("AZt_Aktion_ArbPausieren.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbPausieren.Key = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren.Name = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren.Text = "Arb. pausieren"
        'AZt_Aktion_ArbBeenden
        Me.AZt_Aktion_ArbBeenden.Enabled = Janus.Windows.UI.InheritableBoolean.False
        Me.AZt_Aktion_ArbBeenden.Icon = CType(resources.GetObject("AZt_Aktion_ArbBeenden.Icon"), System.Drawing.Icon)
        Me.AZt_Aktion_ArbBeenden.Key = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden.Name = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden.Text = "Arb. beenden"
        'Bea_AZt_Löschen
        Me.Bea_AZt_Löschen.Icon = CType(resources.GetObject("Bea_AZt_Löschen.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_Löschen.Key = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen.Name = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen.Text = "Zeile löschen"
        'Bea_AZt_Kopieren
        Me.Bea_AZt_Kopieren.Icon = CType(resources.GetObject("Bea_AZt_Kopieren.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_Kopieren.Key = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren.Name = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren.Text = "Zeile kopieren"
        'Bea_AZt_Duplizieren
        Me.Bea_AZt_Duplizieren.Icon = CType(resources.GetObject("Bea_AZt_Duplizieren.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_Duplizieren.Key = "Bea_AZt_Duplizieren"
        Me.Bea_AZt_Duplizieren.Name = "Bea_AZt_Duplizieren"
        Me.Bea_AZt_Duplizieren.Text = "Alle Zeilen duplizieren"
        'Bea_AZt_InPosition
        Me.Bea_AZt_InPosition.Icon = CType(resources.GetObject("Bea_AZt_InPosition.Icon"), System.Drawing.Icon)
        Me.Bea_AZt_InPosition.Key = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition.Name = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition.Text = "Zeiten in Positionsliste übertragen"
        'Neu_AZt_Manuell
        Me.Neu_AZt_Manuell.Icon = CType(resources.GetObject("Neu_AZt_Manuell.Icon"), System.Drawing.Icon)
        Me.Neu_AZt_Manuell.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Name = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell.Text = "manuelle Zeile"
        'Bea_Mat_Lagerinfos
        Me.Bea_Mat_Lagerinfos.Icon = CType(resources.GetObject("Bea_Mat_Lagerinfos.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Lagerinfos.Key = "Bea_Mat_Lagerinfos"
        Me.Bea_Mat_Lagerinfos.Name = "Bea_Mat_Lagerinfos"
        Me.Bea_Mat_Lagerinfos.Text = "Position Lagerinfos"
        'Bea_Mat_Lagerabgleich
        Me.Bea_Mat_Lagerabgleich.Icon = CType(resources.GetObject("Bea_Mat_Lagerabgleich.Icon"), System.Drawing.Icon)
        Me.Bea_Mat_Lagerabgleich.Key = "Bea_Mat_Lagerabgleich"
        Me.Bea_Mat_Lagerabgleich.Name = "Bea_Mat_Lagerabgleich"
        Me.Bea_Mat_Lagerabgleich.Text = "Entnommene Lagerware abgleichen"
        'Cont_Neu_Mat
        Me.Cont_Neu_Mat.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_Mat.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_Mat_AusKatalog1, Me.Neu_Mat_AusLV1, Me.Neu_Mat_Kopie1, Me.Neu_Mat_Pauschal1, Me.Neu_Mat_Manuell1, Me.Neu_Mat_Text1})
        Me.Cont_Neu_Mat.Key = "Cont_Neu_Mat"
        Me.Cont_Neu_Mat.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_Mat.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_Mat.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Neu_Mat_AusKatalog1
        Me.Neu_Mat_AusKatalog1.Key = "Neu_Mat_AusKatalog"
        Me.Neu_Mat_AusKatalog1.Name = "Neu_Mat_AusKatalog1"
        'Neu_Mat_AusLV1
        Me.Neu_Mat_AusLV1.Key = "Neu_Mat_AusLV"
        Me.Neu_Mat_AusLV1.Name = "Neu_Mat_AusLV1"
        'Neu_Mat_Kopie1
        Me.Neu_Mat_Kopie1.Key = "Neu_Mat_Kopie"
        Me.Neu_Mat_Kopie1.Name = "Neu_Mat_Kopie1"
        'Neu_Mat_Pauschal1
        Me.Neu_Mat_Pauschal1.Key = "Neu_Mat_Pauschal"
        Me.Neu_Mat_Pauschal1.Name = "Neu_Mat_Pauschal1"
        'Neu_Mat_Manuell1
        Me.Neu_Mat_Manuell1.Key = "Neu_Mat_Manuell"
        Me.Neu_Mat_Manuell1.Name = "Neu_Mat_Manuell1"
        'Neu_Mat_Text1
        Me.Neu_Mat_Text1.Key = "Neu_Mat_Text"
        Me.Neu_Mat_Text1.Name = "Neu_Mat_Text1"
        'Cont_Abschluss_Druck
        Me.Cont_Abschluss_Druck.CommandManager = Me.UiCommandManager1
        Me.Cont_Abschluss_Druck.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Abschluss_Druck_Materialschein1, Me.Abschluss_Druck_Zusatzdokument1, Me.Abschluss_Druck_AufmassTabellarisch1, Me.Separator4, Me.Abschluss_Mail1, Me.Abschluss_TextSizePlus1, Me.Abschluss_TextSizeMinus1})
        Me.Cont_Abschluss_Druck.Key = "Cont_Abschluss_Druck"
        Me.Cont_Abschluss_Druck.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Abschluss_Druck.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Abschluss_Druck.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Abschluss_Druck_Materialschein1
        Me.Abschluss_Druck_Materialschein1.Key = "Abschluss_Druck_Materialschein"
        Me.Abschluss_Druck_Materialschein1.Name = "Abschluss_Druck_Materialschein1"
        'Abschluss_Druck_Zusatzdokument1
        Me.Abschluss_Druck_Zusatzdokument1.Key = "Abschluss_Druck_Zusatzdokument"
        Me.Abschluss_Druck_Zusatzdokument1.Name = "Abschluss_Druck_Zusatzdokument1"
        'Abschluss_Druck_AufmassTabellarisch1
        Me.Abschluss_Druck_AufmassTabellarisch1.Key = "Abschluss_Druck_AufmassTabellarisch"
        Me.Abschluss_Druck_AufmassTabellarisch1.Name = "Abschluss_Druck_AufmassTabellarisch1"
        'Separator4
        Me.Separator4.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator4.Key = "Separator"
        Me.Separator4.Name = "Separator4"
        'Abschluss_Mail1
        Me.Abschluss_Mail1.Key = "Abschluss_Mail"
        Me.Abschluss_Mail1.Name = "Abschluss_Mail1"
        'Abschluss_TextSizePlus1
        Me.Abschluss_TextSizePlus1.Key = "Abschluss_TextSizePlus"
        Me.Abschluss_TextSizePlus1.Name = "Abschluss_TextSizePlus1"
        'Abschluss_TextSizeMinus1
        Me.Abschluss_TextSizeMinus1.Key = "Abschluss_TextSizeMinus"
        Me.Abschluss_TextSizeMinus1.Name = "Abschluss_TextSizeMinus1"
        'Cont_AZt_Aktionen
        Me.Cont_AZt_Aktionen.CommandManager = Me.UiCommandManager1
        Me.Cont_AZt_Aktionen.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.AZt_Aktion_ArbBeginnen1, Me.AZt_Aktion_ArbPausieren1, Me.AZt_Aktion_ArbBeenden1})
        Me.Cont_AZt_Aktionen.Key = "Cont_AZt_Aktionen"
        Me.Cont_AZt_Aktionen.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_AZt_Aktionen.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_AZt_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'AZt_Aktion_ArbBeginnen1
        Me.AZt_Aktion_ArbBeginnen1.Key = "AZt_Aktion_ArbBeginnen"
        Me.AZt_Aktion_ArbBeginnen1.Name = "AZt_Aktion_ArbBeginnen1"
        'AZt_Aktion_ArbPausieren1
        Me.AZt_Aktion_ArbPausieren1.Key = "AZt_Aktion_ArbPausieren"
        Me.AZt_Aktion_ArbPausieren1.Name = "AZt_Aktion_ArbPausieren1"
        'AZt_Aktion_ArbBeenden1
        Me.AZt_Aktion_ArbBeenden1.Key = "AZt_Aktion_ArbBeenden"
        Me.AZt_Aktion_ArbBeenden1.Name = "AZt_Aktion_ArbBeenden1"
        'Cont_Bearb_AZt
        Me.Cont_Bearb_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Bearb_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Bea_AZt_Kopieren1, Me.Bea_AZt_Duplizieren1, Me.Bea_AZt_Löschen1, Me.Bea_AZt_InPosition1})
        Me.Cont_Bearb_AZt.Key = "Cont_Bearb_AZt"
        Me.Cont_Bearb_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Bearb_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Bearb_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Bea_AZt_Kopieren1
        Me.Bea_AZt_Kopieren1.Key = "Bea_AZt_Kopieren"
        Me.Bea_AZt_Kopieren1.Name = "Bea_AZt_Kopieren1"
        'Bea_AZt_Duplizieren1
        Me.Bea_AZt_Duplizieren1.Key = "Bea_AZt_Duplizieren"
        Me.Bea_AZt_Duplizieren1.Name = "Bea_AZt_Duplizieren1"
        'Bea_AZt_Löschen1
        Me.Bea_AZt_Löschen1.Key = "Bea_AZt_Löschen"
        Me.Bea_AZt_Löschen1.Name = "Bea_AZt_Löschen1"
        'Bea_AZt_InPosition1
        Me.Bea_AZt_InPosition1.Key = "Bea_AZt_InPosition"
        Me.Bea_AZt_InPosition1.Name = "Bea_AZt_InPosition1"
        'Cont_Neu_AZt
        Me.Cont_Neu_AZt.CommandManager = Me.UiCommandManager1
        Me.Cont_Neu_AZt.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_AZt_Manuell1})
        Me.Cont_Neu_AZt.Key = "Cont_Neu_AZt"
        Me.Cont_Neu_AZt.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.Cont_Neu_AZt.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Neu_AZt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Neu_AZt_Manuell1
        Me.Neu_AZt_Manuell1.Key = "Neu_AZt_Manuell"
        Me.Neu_AZt_Manuell1.Name = "Neu_AZt_Manuell1"
        'LeftRebar1
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 428)
        'RightRebar1
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(772, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 428)
        'TopRebar1
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(772, 0)
        'Bea_Mat_Bearbeiten1
        Me.Bea_Mat_Bearbeiten1.Key = "Bea_Mat_Bearbeiten"
        Me.Bea_Mat_Bearbeiten1.Name = "Bea_Mat_Bearbeiten1"
        'Bea_Mat_Löschen1
        Me.Bea_Mat_Löschen1.Key = "Bea_Mat_Löschen"
        Me.Bea_Mat_Löschen1.Name = "Bea_Mat_Löschen1"
        'Separator1
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        'Bea_Mat_NullSetzen1
        Me.Bea_Mat_NullSetzen1.Key = "Bea_Mat_NullSetzen"
        Me.Bea_Mat_NullSetzen1.Name = "Bea_Mat_NullSetzen1"
        'Separator2
        Me.Separator2.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator2.Key = "Separator"
        Me.Separator2.Name = "Separator2"
        'Bea_Mat_Up1
        Me.Bea_Mat_Up1.Key = "Bea_Mat_Up"
        Me.Bea_Mat_Up1.Name = "Bea_Mat_Up1"
        'Bea_Mat_Down1
        Me.Bea_Mat_Down1.Key = "Bea_Mat_Down"
        Me.Bea_Mat_Down1.Name = "Bea_Mat_Down1"
        'Separator3
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        'Bea_Mat_Lagerinfos1
        Me.Bea_Mat_Lagerinfos1.Key = "Bea_Mat_Lagerinfos"
        Me.Bea_Mat_Lagerinfos1.Name = "Bea_Mat_Lagerinfos1"
        'Bea_Mat_Lagerabgleich1
        Me.Bea_Mat_Lagerabgleich1.Key = "Bea_Mat_Lagerabgleich"
        Me.Bea_Mat_Lagerabgleich1.Name = "Bea_Mat_Lagerabgleich1"
        'but_Mat_Neu
        Me.but_Mat_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_Mat_Neu.DropDownContextMenu = Me.Cont_Neu_Mat
        Me.but_Mat_Neu.Image = My.Resources.Resources.element_add
        Me.but_Mat_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Mat_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mat_Neu.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Bottom
        Me.but_Mat_Neu.Location = New System.Drawing.Point(56, 3)
        Me.but_Mat_Neu.Name = "but_Mat_Neu"
        Me.but_Mat_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Mat_Neu.TabIndex = 7
        Me.but_Mat_Neu.Text = "Neu"
        Me.but_Mat_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Grid_Material
        Me.Grid_Material.AllowAddNew = True
        Me.Grid_Material.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Material.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Material.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Material.AutoGenerateColumns = False
        Me.Grid_Material.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Material.ColumnInfo = resources.GetString("Grid_Material.ColumnInfo")
        Me.Grid_Material.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Material.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.Location = New System.Drawing.Point(0, 38)
        Me.Grid_Material.Name = "Grid_Material"
        Me.Grid_Material.Rows.Count = 1
        Me.Grid_Material.Rows.DefaultSize = 19
        Me.Grid_Material.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Material.ShowCellLabels = True
        Me.Grid_Material.Size = New System.Drawing.Size(759, 324)
        Me.Grid_Material.StyleInfo = resources.GetString("Grid_Material.StyleInfo")
        Me.Grid_Material.TabIndex = 13
        'UiTabPage6
        Me.UiTabPage6.Controls.Add(Me.Panel_Wartung)
        Me.UiTabPage6.Controls.Add(Me.but_wartung_prev)
        Me.UiTabPage6.Controls.Add(Me.but_wartung_next)
        Me.UiTabPage6.Icon = CType(resources.GetObject("UiTabPage6.Icon"), System.Drawing.Icon)
        Me.UiTabPage6.Key = "TabPage_Wartung"
        Me.UiTabPage6.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage6.Name = "UiTabPage6"
        Me.UiTabPage6.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage6.TabStop = True
        Me.UiTabPage6.Text = "Wartungs-Anlage"
        'Panel_Wartung
        Me.Panel_Wartung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Wartung.AutoScroll = True
        Me.Panel_Wartung.Location = New System.Drawing.Point(56, 3)
        Me.Panel_Wartung.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_Wartung.Name = "Panel_Wartung"
        Me.Panel_Wartung.Size = New System.Drawing.Size(703, 387)
        Me.Panel_Wartung.TabIndex = 21
        'but_wartung_prev
        Me.but_wartung_prev.Image = My.Resources.Resources.navigate_up
        Me.but_wartung_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_wartung_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_wartung_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_wartung_prev.Name = "but_wartung_prev"
        Me.but_wartung_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_wartung_prev.TabIndex = 20
        Me.but_wartung_prev.ToolTipText = "Vorherige Seite"
        Me.but_wartung_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_wartung_next
        Me.but_wartung_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_wartung_next.Image = My.Resources.Resources.navigate_down
        Me.but_wartung_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_wartung_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_wartung_next.Location = New System.Drawing.Point(3, 365)
        Me.but_wartung_next.Name = "but_wartung_next"
        Me.but_wartung_next.Size = New System.Drawing.Size(47, 29)
        Me.but_wartung_next.TabIndex = 19
        Me.but_wartung_next.ToolTipText = "Nächste Seite"
        Me.but_wartung_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTabPage9
        Me.UiTabPage9.Controls.Add(Me.Panel_WartungV2)
        Me.UiTabPage9.Controls.Add(Me.but_wartung2_prev)
        Me.UiTabPage9.Controls.Add(Me.but_wartung2_next)
        Me.UiTabPage9.Icon = CType(resources.GetObject("UiTabPage9.Icon"), System.Drawing.Icon)
        Me.UiTabPage9.Key = "TabPage_WartungV2"
        Me.UiTabPage9.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage9.Name = "UiTabPage9"
        Me.UiTabPage9.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage9.TabStop = True
        Me.UiTabPage9.Text = "Anlagedaten"
        'Panel_WartungV2
        Me.Panel_WartungV2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_WartungV2.AutoScroll = True
        Me.Panel_WartungV2.Location = New System.Drawing.Point(56, 3)
        Me.Panel_WartungV2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_WartungV2.Name = "Panel_WartungV2"
        Me.Panel_WartungV2.Size = New System.Drawing.Size(703, 387)
        Me.Panel_WartungV2.TabIndex = 23
        'but_wartung2_prev
        Me.but_wartung2_prev.Image = My.Resources.Resources.navigate_up
        Me.but_wartung2_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_wartung2_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_wartung2_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_wartung2_prev.Name = "but_wartung2_prev"
        Me.but_wartung2_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_wartung2_prev.TabIndex = 22
        Me.but_wartung2_prev.ToolTipText = "Vorherige Seite"
        Me.but_wartung2_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_wartung2_next
        Me.but_wartung2_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_wartung2_next.Image = My.Resources.Resources.navigate_down
        Me.but_wartung2_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_wartung2_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_wartung2_next.Location = New System.Drawing.Point(3, 365)
        Me.but_wartung2_next.Name = "but_wartung2_next"
        Me.but_wartung2_next.Size = New System.Drawing.Size(47, 29)
        Me.but_wartung2_next.TabIndex = 21
        Me.but_wartung2_next.ToolTipText = "Nächste Seite"
        Me.but_wartung2_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTabPage4
        Me.UiTabPage4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_Pinnwand)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_Vorgangsinfo)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_Anhänge)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_Notepad)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_ImageGallery)
        Me.UiTabPage4.Controls.Add(Me.but_Sonstiges_Arbeiten)
        Me.UiTabPage4.Controls.Add(Me.Panel_Sonstiges)
        Me.UiTabPage4.Controls.Add(Me.but_sonstiges_prev)
        Me.UiTabPage4.Controls.Add(Me.but_sonstiges_next)
        Me.UiTabPage4.Icon = CType(resources.GetObject("UiTabPage4.Icon"), System.Drawing.Icon)
        Me.UiTabPage4.Key = "TabPage_Sonstiges"
        Me.UiTabPage4.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage4.Name = "UiTabPage4"
        Me.UiTabPage4.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage4.TabStop = True
        Me.UiTabPage4.Text = "Sonstiges"
        'but_Sonstiges_Pinnwand
        Me.but_Sonstiges_Pinnwand.Image = My.Resources.Resources.pin_green
        Me.but_Sonstiges_Pinnwand.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Pinnwand.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_Pinnwand.Location = New System.Drawing.Point(3, 303)
        Me.but_Sonstiges_Pinnwand.Name = "but_Sonstiges_Pinnwand"
        Me.but_Sonstiges_Pinnwand.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Pinnwand.TabIndex = 24
        Me.but_Sonstiges_Pinnwand.ToolTipText = "Pinnwand (mobil | online)"
        Me.but_Sonstiges_Pinnwand.Visible = False
        Me.but_Sonstiges_Pinnwand.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Sonstiges_Vorgangsinfo
        Me.but_Sonstiges_Vorgangsinfo.Image = My.Resources.Resources.earth_view
        Me.but_Sonstiges_Vorgangsinfo.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Vorgangsinfo.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_Vorgangsinfo.Location = New System.Drawing.Point(3, 250)
        Me.but_Sonstiges_Vorgangsinfo.Name = "but_Sonstiges_Vorgangsinfo"
        Me.but_Sonstiges_Vorgangsinfo.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Vorgangsinfo.TabIndex = 23
        Me.but_Sonstiges_Vorgangsinfo.ToolTipText = "Informationen zum Vorgang"
        Me.but_Sonstiges_Vorgangsinfo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Sonstiges_Anhänge
        Me.but_Sonstiges_Anhänge.Image = My.Resources.Resources.paperclip
        Me.but_Sonstiges_Anhänge.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Anhänge.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_Anhänge.Location = New System.Drawing.Point(3, 197)
        Me.but_Sonstiges_Anhänge.Name = "but_Sonstiges_Anhänge"
        Me.but_Sonstiges_Anhänge.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Anhänge.TabIndex = 22
        Me.but_Sonstiges_Anhänge.ToolTipText = "Dateianhänge"
        Me.but_Sonstiges_Anhänge.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Sonstiges_Notepad
        Me.but_Sonstiges_Notepad.Image = My.Resources.Resources.document_dirty
        Me.but_Sonstiges_Notepad.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Notepad.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_Notepad.Location = New System.Drawing.Point(3, 144)
        Me.but_Sonstiges_Notepad.Name = "but_Sonstiges_Notepad"
        Me.but_Sonstiges_Notepad.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Notepad.TabIndex = 21
        Me.but_Sonstiges_Notepad.ToolTipText = "Notizblock"
        Me.but_Sonstiges_Notepad.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Sonstiges_ImageGallery
        Me.but_Sonstiges_ImageGallery.Image = My.Resources.Resources.camera2
        Me.but_Sonstiges_ImageGallery.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_ImageGallery.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_ImageGallery.Location = New System.Drawing.Point(3, 91)
        Me.but_Sonstiges_ImageGallery.Name = "but_Sonstiges_ImageGallery"
        Me.but_Sonstiges_ImageGallery.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_ImageGallery.TabIndex = 20
        Me.but_Sonstiges_ImageGallery.ToolTipText = "Baustellenbilder"
        Me.but_Sonstiges_ImageGallery.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Sonstiges_Arbeiten
        Me.but_Sonstiges_Arbeiten.Image = My.Resources.Resources.document_edit
        Me.but_Sonstiges_Arbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Sonstiges_Arbeiten.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Sonstiges_Arbeiten.Location = New System.Drawing.Point(3, 38)
        Me.but_Sonstiges_Arbeiten.Name = "but_Sonstiges_Arbeiten"
        Me.but_Sonstiges_Arbeiten.Size = New System.Drawing.Size(47, 47)
        Me.but_Sonstiges_Arbeiten.TabIndex = 19
        Me.but_Sonstiges_Arbeiten.ToolTipText = "Bemerkungen zu ausgeführten Arbeiten"
        Me.but_Sonstiges_Arbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'Panel_Sonstiges
        Me.Panel_Sonstiges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Sonstiges.Location = New System.Drawing.Point(56, 3)
        Me.Panel_Sonstiges.Name = "Panel_Sonstiges"
        Me.Panel_Sonstiges.Size = New System.Drawing.Size(703, 387)
        Me.Panel_Sonstiges.TabIndex = 18
        'but_sonstiges_prev
        Me.but_sonstiges_prev.Image = My.Resources.Resources.navigate_up
        Me.but_sonstiges_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_sonstiges_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_sonstiges_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_sonstiges_prev.Name = "but_sonstiges_prev"
        Me.but_sonstiges_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_sonstiges_prev.TabIndex = 17
        Me.but_sonstiges_prev.ToolTipText = "Vorherige Seite"
        Me.but_sonstiges_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_sonstiges_next
        Me.but_sonstiges_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_sonstiges_next.Image = My.Resources.Resources.navigate_down
        Me.but_sonstiges_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_sonstiges_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_sonstiges_next.Location = New System.Drawing.Point(3, 365)
        Me.but_sonstiges_next.Name = "but_sonstiges_next"
        Me.but_sonstiges_next.Size = New System.Drawing.Size(47, 29)
        Me.but_sonstiges_next.TabIndex = 16
        Me.but_sonstiges_next.ToolTipText = "Nächste Seite"
        Me.but_sonstiges_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTabPage7
        Me.UiTabPage7.Controls.Add(Me.but_Bericht_RegiearbeitenImport)
        Me.UiTabPage7.Controls.Add(Me.tb_Bericht_Regiearbeiten)
        Me.UiTabPage7.Controls.Add(Me.Label4)
        Me.UiTabPage7.Controls.Add(Me.tb_Bericht_Anordnungen)
        Me.UiTabPage7.Controls.Add(Me.Label1)
        Me.UiTabPage7.Controls.Add(Me.Label3)
        Me.UiTabPage7.Controls.Add(Me.tb_Bericht_Temperatur)
        Me.UiTabPage7.Controls.Add(Me.tb_Bericht_Wetter)
        Me.UiTabPage7.Controls.Add(Me.Label2)
        Me.UiTabPage7.Controls.Add(Me.but_bericht_prev)
        Me.UiTabPage7.Controls.Add(Me.but_bericht_next)
        Me.UiTabPage7.Icon = CType(resources.GetObject("UiTabPage7.Icon"), System.Drawing.Icon)
        Me.UiTabPage7.Key = "TabPage_Bericht"
        Me.UiTabPage7.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage7.Name = "UiTabPage7"
        Me.UiTabPage7.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage7.TabStop = True
        Me.UiTabPage7.Text = "Zusatzinfos"
        'but_Bericht_RegiearbeitenImport
        Me.but_Bericht_RegiearbeitenImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Bericht_RegiearbeitenImport.Image = My.Resources.Resources.element_into_input
        Me.but_Bericht_RegiearbeitenImport.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Bericht_RegiearbeitenImport.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_Bericht_RegiearbeitenImport.Location = New System.Drawing.Point(702, 261)
        Me.but_Bericht_RegiearbeitenImport.Name = "but_Bericht_RegiearbeitenImport"
        Me.but_Bericht_RegiearbeitenImport.Size = New System.Drawing.Size(53, 54)
        Me.but_Bericht_RegiearbeitenImport.TabIndex = 32
        Me.but_Bericht_RegiearbeitenImport.ToolTipText = "Übernehmen Sie die Infos zu Regiearbeiten aus fertigen Regieberichten"
        Me.but_Bericht_RegiearbeitenImport.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'tb_Bericht_Regiearbeiten
        Me.tb_Bericht_Regiearbeiten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bericht_Regiearbeiten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bericht_Regiearbeiten.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Bericht_Regiearbeiten.Location = New System.Drawing.Point(195, 261)
        Me.tb_Bericht_Regiearbeiten.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Bericht_Regiearbeiten.MaxLength = 64000
        Me.tb_Bericht_Regiearbeiten.Multiline = True
        Me.tb_Bericht_Regiearbeiten.Name = "tb_Bericht_Regiearbeiten"
        Me.tb_Bericht_Regiearbeiten.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bericht_Regiearbeiten.Size = New System.Drawing.Size(500, 54)
        Me.tb_Bericht_Regiearbeiten.TabIndex = 31
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(195, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(564, 25)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Regiearbeiten:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tb_Bericht_Anordnungen
        Me.tb_Bericht_Anordnungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bericht_Anordnungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bericht_Anordnungen.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Bericht_Anordnungen.Location = New System.Drawing.Point(195, 163)
        Me.tb_Bericht_Anordnungen.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Bericht_Anordnungen.MaxLength = 64000
        Me.tb_Bericht_Anordnungen.Multiline = True
        Me.tb_Bericht_Anordnungen.Name = "tb_Bericht_Anordnungen"
        Me.tb_Bericht_Anordnungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bericht_Anordnungen.Size = New System.Drawing.Size(560, 54)
        Me.tb_Bericht_Anordnungen.TabIndex = 29
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(59, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 25)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Temperatur:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label3
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(192, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(564, 25)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Besondere Anordnungen der Fachbauleitung:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'tb_Bericht_Temperatur
        Me.tb_Bericht_Temperatur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bericht_Temperatur.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Bericht_Temperatur.Location = New System.Drawing.Point(195, 85)
        Me.tb_Bericht_Temperatur.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Bericht_Temperatur.MaxLength = 255
        Me.tb_Bericht_Temperatur.Name = "tb_Bericht_Temperatur"
        Me.tb_Bericht_Temperatur.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bericht_Temperatur.Size = New System.Drawing.Size(195, 23)
        Me.tb_Bericht_Temperatur.TabIndex = 26
        'tb_Bericht_Wetter
        Me.tb_Bericht_Wetter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bericht_Wetter.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Bericht_Wetter.Location = New System.Drawing.Point(195, 54)
        Me.tb_Bericht_Wetter.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Bericht_Wetter.MaxLength = 255
        Me.tb_Bericht_Wetter.Name = "tb_Bericht_Wetter"
        Me.tb_Bericht_Wetter.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bericht_Wetter.Size = New System.Drawing.Size(409, 23)
        Me.tb_Bericht_Wetter.TabIndex = 25
        'Label2
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(59, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 25)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Wetter:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'but_bericht_prev
        Me.but_bericht_prev.Image = My.Resources.Resources.navigate_up
        Me.but_bericht_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_bericht_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_bericht_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_bericht_prev.Name = "but_bericht_prev"
        Me.but_bericht_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_bericht_prev.TabIndex = 22
        Me.but_bericht_prev.ToolTipText = "Vorherige Seite"
        Me.but_bericht_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_bericht_next
        Me.but_bericht_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_bericht_next.Image = My.Resources.Resources.navigate_down
        Me.but_bericht_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_bericht_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_bericht_next.Location = New System.Drawing.Point(3, 365)
        Me.but_bericht_next.Name = "but_bericht_next"
        Me.but_bericht_next.Size = New System.Drawing.Size(47, 29)
        Me.but_bericht_next.TabIndex = 21
        Me.but_bericht_next.ToolTipText = "Nächste Seite"
        Me.but_bericht_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'UiTabPage3
        Me.UiTabPage3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage3.Controls.Add(Me.lbl_AZt_Überschneidung)
        Me.UiTabPage3.Controls.Add(Me.Grid_Arbeitszeit)
        Me.UiTabPage3.Controls.Add(Me.gb_ArbeitszeitErfassungshilfe)
        Me.UiTabPage3.Controls.Add(Me.but_Erfassungshilfe)
        Me.UiTabPage3.Controls.Add(Me.but_AZt_Aktionen)
        Me.UiTabPage3.Controls.Add(Me.but_arbeitszeit_prev)
        Me.UiTabPage3.Controls.Add(Me.but_arbeitszeit_next)
        Me.UiTabPage3.Controls.Add(Me.but_Azt_Bearbeiten)
        Me.UiTabPage3.Controls.Add(Me.but_Azt_Neu)
        Me.UiTabPage3.Controls.Add(Me.lbl_Aktion_Zusatzpersonal)
        Me.UiTabPage3.Icon = CType(resources.GetObject("UiTabPage3.Icon"), System.Drawing.Icon)
        Me.UiTabPage3.Key = "TabPage_Arbeitszeit"
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Text = "Arbeitszeit"
        'lbl_AZt_Überschneidung
        Me.lbl_AZt_Überschneidung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_AZt_Überschneidung.BackColor = System.Drawing.Color.Yellow
        Me.lbl_AZt_Überschneidung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_AZt_Überschneidung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AZt_Überschneidung.Location = New System.Drawing.Point(623, 362)
        Me.lbl_AZt_Überschneidung.MaximumSize = New System.Drawing.Size(250, 27)
        Me.lbl_AZt_Überschneidung.Name = "lbl_AZt_Überschneidung"
        Me.lbl_AZt_Überschneidung.Size = New System.Drawing.Size(136, 27)
        Me.lbl_AZt_Überschneidung.TabIndex = 24
        Me.lbl_AZt_Überschneidung.Text = "Zeitüberschneidung"
        Me.lbl_AZt_Überschneidung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_AZt_Überschneidung.Visible = False
        'Grid_Arbeitszeit
        Me.Grid_Arbeitszeit.AllowAddNew = True
        Me.Grid_Arbeitszeit.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Arbeitszeit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Arbeitszeit.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Arbeitszeit.ColumnInfo = resources.GetString("Grid_Arbeitszeit.ColumnInfo")
        Me.Grid_Arbeitszeit.ExtendLastCol = True
        Me.Grid_Arbeitszeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Arbeitszeit.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.Location = New System.Drawing.Point(0, 34)
        Me.Grid_Arbeitszeit.Name = "Grid_Arbeitszeit"
        Me.Grid_Arbeitszeit.Rows.Count = 1
        Me.Grid_Arbeitszeit.Rows.DefaultSize = 19
        Me.Grid_Arbeitszeit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Arbeitszeit.Size = New System.Drawing.Size(759, 325)
        Me.Grid_Arbeitszeit.StyleInfo = resources.GetString("Grid_Arbeitszeit.StyleInfo")
        Me.Grid_Arbeitszeit.TabIndex = 14
        'gb_ArbeitszeitErfassungshilfe
        Me.gb_ArbeitszeitErfassungshilfe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.Label8)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.time_BIS)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.Label6)
        Me.gb_ArbeitszeitErfassungshilfe.Controls.Add(Me.time_VON)
        Me.gb_ArbeitszeitErfassungshilfe.Enabled = False
        Me.gb_ArbeitszeitErfassungshilfe.Location = New System.Drawing.Point(3, 158)
        Me.gb_ArbeitszeitErfassungshilfe.Name = "gb_ArbeitszeitErfassungshilfe"
        Me.gb_ArbeitszeitErfassungshilfe.Size = New System.Drawing.Size(756, 201)
        Me.gb_ArbeitszeitErfassungshilfe.TabIndex = 23
        Me.gb_ArbeitszeitErfassungshilfe.TabStop = False
        Me.gb_ArbeitszeitErfassungshilfe.Text = "Erfassungshilfe"
        Me.gb_ArbeitszeitErfassungshilfe.Visible = False
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(302, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Bis:"
        'time_BIS
        Me.time_BIS.Location = New System.Drawing.Point(305, 49)
        Me.time_BIS.Name = "time_BIS"
        Me.time_BIS.Size = New System.Drawing.Size(294, 144)
        Me.time_BIS.TabIndex = 24
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 17)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Von:"
        'time_VON
        Me.time_VON.Location = New System.Drawing.Point(5, 49)
        Me.time_VON.Name = "time_VON"
        Me.time_VON.Size = New System.Drawing.Size(294, 144)
        Me.time_VON.TabIndex = 22
        'but_Erfassungshilfe
        Me.but_Erfassungshilfe.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButton
        Me.but_Erfassungshilfe.Image = My.Resources.Resources.document_time
        Me.but_Erfassungshilfe.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Erfassungshilfe.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Erfassungshilfe.Location = New System.Drawing.Point(524, 3)
        Me.but_Erfassungshilfe.Name = "but_Erfassungshilfe"
        Me.but_Erfassungshilfe.Size = New System.Drawing.Size(150, 29)
        Me.but_Erfassungshilfe.TabIndex = 20
        Me.but_Erfassungshilfe.Text = "Erfassungshilfe"
        Me.but_Erfassungshilfe.ToolTipText = "Erfassungshilfe öffnen"
        Me.but_Erfassungshilfe.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_AZt_Aktionen
        Me.but_AZt_Aktionen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_AZt_Aktionen.DropDownContextMenu = Me.Cont_AZt_Aktionen
        Me.but_AZt_Aktionen.Image = My.Resources.Resources.clock_reset
        Me.but_AZt_Aktionen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AZt_Aktionen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AZt_Aktionen.Location = New System.Drawing.Point(368, 3)
        Me.but_AZt_Aktionen.Name = "but_AZt_Aktionen"
        Me.but_AZt_Aktionen.Size = New System.Drawing.Size(150, 29)
        Me.but_AZt_Aktionen.TabIndex = 19
        Me.but_AZt_Aktionen.Text = "Aktionen"
        Me.but_AZt_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_arbeitszeit_prev
        Me.but_arbeitszeit_prev.Image = My.Resources.Resources.navigate_up
        Me.but_arbeitszeit_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_arbeitszeit_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_arbeitszeit_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_arbeitszeit_prev.Name = "but_arbeitszeit_prev"
        Me.but_arbeitszeit_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_arbeitszeit_prev.TabIndex = 18
        Me.but_arbeitszeit_prev.ToolTipText = "Vorherige Seite"
        Me.but_arbeitszeit_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_arbeitszeit_next
        Me.but_arbeitszeit_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_arbeitszeit_next.Image = My.Resources.Resources.navigate_down
        Me.but_arbeitszeit_next.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_arbeitszeit_next.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_arbeitszeit_next.Location = New System.Drawing.Point(3, 365)
        Me.but_arbeitszeit_next.Name = "but_arbeitszeit_next"
        Me.but_arbeitszeit_next.Size = New System.Drawing.Size(47, 29)
        Me.but_arbeitszeit_next.TabIndex = 17
        Me.but_arbeitszeit_next.ToolTipText = "Nächste Seite"
        Me.but_arbeitszeit_next.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Azt_Bearbeiten
        Me.but_Azt_Bearbeiten.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_Azt_Bearbeiten.DropDownContextMenu = Me.Cont_Bearb_AZt
        Me.but_Azt_Bearbeiten.Image = My.Resources.Resources.element_into
        Me.but_Azt_Bearbeiten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Azt_Bearbeiten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_Bearbeiten.Location = New System.Drawing.Point(212, 3)
        Me.but_Azt_Bearbeiten.Name = "but_Azt_Bearbeiten"
        Me.but_Azt_Bearbeiten.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_Bearbeiten.TabIndex = 16
        Me.but_Azt_Bearbeiten.Text = "Bearbeiten"
        Me.but_Azt_Bearbeiten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Azt_Neu
        Me.but_Azt_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_Azt_Neu.DropDownContextMenu = Me.Cont_Neu_AZt
        Me.but_Azt_Neu.Image = My.Resources.Resources.element_add
        Me.but_Azt_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Azt_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Azt_Neu.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Bottom
        Me.but_Azt_Neu.Location = New System.Drawing.Point(56, 3)
        Me.but_Azt_Neu.Name = "but_Azt_Neu"
        Me.but_Azt_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Azt_Neu.TabIndex = 15
        Me.but_Azt_Neu.Text = "Neu"
        Me.but_Azt_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'lbl_Aktion_Zusatzpersonal
        Me.lbl_Aktion_Zusatzpersonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Aktion_Zusatzpersonal.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_Aktion_Zusatzpersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aktion_Zusatzpersonal.ForeColor = System.Drawing.Color.Red
        Me.lbl_Aktion_Zusatzpersonal.Location = New System.Drawing.Point(53, 370)
        Me.lbl_Aktion_Zusatzpersonal.Name = "lbl_Aktion_Zusatzpersonal"
        Me.lbl_Aktion_Zusatzpersonal.Size = New System.Drawing.Size(703, 19)
        Me.lbl_Aktion_Zusatzpersonal.TabIndex = 21
        Me.lbl_Aktion_Zusatzpersonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'UiTabPage5
        Me.UiTabPage5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiTabPage5.Controls.Add(Me.tb_AbschlussUnterzeichner)
        Me.UiTabPage5.Controls.Add(Me.cb_AbschlussZustellungsart)
        Me.UiTabPage5.Controls.Add(Me.but_Abschluss_DruckWeitere)
        Me.UiTabPage5.Controls.Add(Me.gb_Unterschrift_Kunde)
        Me.UiTabPage5.Controls.Add(Me.but_UntKunde_Zoom)
        Me.UiTabPage5.Controls.Add(Me.lbl_UntKunde_Unterstrich)
        Me.UiTabPage5.Controls.Add(Me.lbl_UntMonteur_Unterstrich)
        Me.UiTabPage5.Controls.Add(Me.but_UntKunde_Activate)
        Me.UiTabPage5.Controls.Add(Me.but_UntMont_Activate)
        Me.UiTabPage5.Controls.Add(Me.but_UntKunde_delete)
        Me.UiTabPage5.Controls.Add(Me.but_UntMont_delete)
        Me.UiTabPage5.Controls.Add(Me.tb_Abschluss_Zusammenfassung)
        Me.UiTabPage5.Controls.Add(Me.but_Abschluss_Drucken)
        Me.UiTabPage5.Controls.Add(Me.gb_Unterschrift_Monteur)
        Me.UiTabPage5.Controls.Add(Me.but_Abschluss_AZtBeenden)
        Me.UiTabPage5.Controls.Add(Me.but_Abschluss_Abschliessen)
        Me.UiTabPage5.Controls.Add(Me.but_abschluss_prev)
        Me.UiTabPage5.Controls.Add(Me.lbl_AbschlussZustellung)
        Me.UiTabPage5.Icon = CType(resources.GetObject("UiTabPage5.Icon"), System.Drawing.Icon)
        Me.UiTabPage5.Key = "TabPage_Abschluss"
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 31)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(762, 394)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.Text = "Abschluss"
        'tb_AbschlussUnterzeichner
        Me.tb_AbschlussUnterzeichner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_AbschlussUnterzeichner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AbschlussUnterzeichner.Location = New System.Drawing.Point(547, 361)
        Me.tb_AbschlussUnterzeichner.MaxLength = 250
        Me.tb_AbschlussUnterzeichner.Multiline = False
        Me.tb_AbschlussUnterzeichner.Name = "tb_AbschlussUnterzeichner"
        Me.tb_AbschlussUnterzeichner.Size = New System.Drawing.Size(209, 29)
        Me.tb_AbschlussUnterzeichner.TabIndex = 28
        Me.tb_AbschlussUnterzeichner.Text = ""
        'cb_AbschlussZustellungsart
        Me.cb_AbschlussZustellungsart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_AbschlussZustellungsart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AbschlussZustellungsart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AbschlussZustellungsart.FormattingEnabled = True
        Me.cb_AbschlussZustellungsart.Items.AddRange(New Object() {"keine Vereinbarung zur Zustellung", "Zustellung per e-Mail gewünscht", "Zustellung per Fax gewünscht", "Zustellung per Post gewünscht", "Exemplar wurde hinterlassen", "keine Zustellung nötig"})
        Me.cb_AbschlussZustellungsart.Location = New System.Drawing.Point(241, 362)
        Me.cb_AbschlussZustellungsart.Name = "cb_AbschlussZustellungsart"
        Me.cb_AbschlussZustellungsart.Size = New System.Drawing.Size(300, 28)
        Me.cb_AbschlussZustellungsart.TabIndex = 27
        'but_Abschluss_DruckWeitere
        Me.but_Abschluss_DruckWeitere.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ToggleButton
        Me.but_Abschluss_DruckWeitere.DropDownContextMenu = Me.Cont_Abschluss_Druck
        Me.but_Abschluss_DruckWeitere.Image = My.Resources.Resources.document
        Me.but_Abschluss_DruckWeitere.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Abschluss_DruckWeitere.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abschluss_DruckWeitere.Location = New System.Drawing.Point(524, 3)
        Me.but_Abschluss_DruckWeitere.Name = "but_Abschluss_DruckWeitere"
        Me.but_Abschluss_DruckWeitere.Size = New System.Drawing.Size(150, 29)
        Me.but_Abschluss_DruckWeitere.TabIndex = 21
        Me.but_Abschluss_DruckWeitere.Text = "Weitere ..."
        Me.but_Abschluss_DruckWeitere.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'gb_Unterschrift_Kunde
        Me.gb_Unterschrift_Kunde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gb_Unterschrift_Kunde.BackColor = System.Drawing.Color.Transparent
        Me.gb_Unterschrift_Kunde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gb_Unterschrift_Kunde.Location = New System.Drawing.Point(387, 263)
        Me.gb_Unterschrift_Kunde.Name = "gb_Unterschrift_Kunde"
        Me.gb_Unterschrift_Kunde.Size = New System.Drawing.Size(320, 88)
        Me.gb_Unterschrift_Kunde.TabIndex = 7
        Me.gb_Unterschrift_Kunde.TabStop = False
        Me.gb_Unterschrift_Kunde.Text = "Unterschrift Kunde"
        'but_UntKunde_Zoom
        Me.but_UntKunde_Zoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_UntKunde_Zoom.Enabled = False
        Me.but_UntKunde_Zoom.Image = My.Resources.Resources.zoom_in
        Me.but_UntKunde_Zoom.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_UntKunde_Zoom.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UntKunde_Zoom.Location = New System.Drawing.Point(713, 264)
        Me.but_UntKunde_Zoom.Name = "but_UntKunde_Zoom"
        Me.but_UntKunde_Zoom.Size = New System.Drawing.Size(47, 29)
        Me.but_UntKunde_Zoom.TabIndex = 20
        Me.but_UntKunde_Zoom.ToolTipText = "Vergrössern des Unterschriftenfeldes für den Kunden"
        Me.but_UntKunde_Zoom.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'lbl_UntKunde_Unterstrich
        Me.lbl_UntKunde_Unterstrich.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_UntKunde_Unterstrich.BackColor = System.Drawing.Color.Red
        Me.lbl_UntKunde_Unterstrich.Location = New System.Drawing.Point(388, 354)
        Me.lbl_UntKunde_Unterstrich.Name = "lbl_UntKunde_Unterstrich"
        Me.lbl_UntKunde_Unterstrich.Size = New System.Drawing.Size(319, 5)
        Me.lbl_UntKunde_Unterstrich.TabIndex = 19
        Me.lbl_UntKunde_Unterstrich.Visible = False
        'lbl_UntMonteur_Unterstrich
        Me.lbl_UntMonteur_Unterstrich.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_UntMonteur_Unterstrich.BackColor = System.Drawing.Color.Red
        Me.lbl_UntMonteur_Unterstrich.Location = New System.Drawing.Point(8, 354)
        Me.lbl_UntMonteur_Unterstrich.Name = "lbl_UntMonteur_Unterstrich"
        Me.lbl_UntMonteur_Unterstrich.Size = New System.Drawing.Size(319, 5)
        Me.lbl_UntMonteur_Unterstrich.TabIndex = 18
        Me.lbl_UntMonteur_Unterstrich.Visible = False
        'but_UntKunde_Activate
        Me.but_UntKunde_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_UntKunde_Activate.Enabled = False
        Me.but_UntKunde_Activate.Image = My.Resources.Resources.pen_blue
        Me.but_UntKunde_Activate.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_UntKunde_Activate.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UntKunde_Activate.Location = New System.Drawing.Point(713, 295)
        Me.but_UntKunde_Activate.Name = "but_UntKunde_Activate"
        Me.but_UntKunde_Activate.Size = New System.Drawing.Size(47, 29)
        Me.but_UntKunde_Activate.TabIndex = 8
        Me.but_UntKunde_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Kunde"
        Me.but_UntKunde_Activate.Visible = False
        Me.but_UntKunde_Activate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_UntMont_Activate
        Me.but_UntMont_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_UntMont_Activate.Enabled = False
        Me.but_UntMont_Activate.Image = My.Resources.Resources.pen_blue
        Me.but_UntMont_Activate.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_UntMont_Activate.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UntMont_Activate.Location = New System.Drawing.Point(334, 295)
        Me.but_UntMont_Activate.Name = "but_UntMont_Activate"
        Me.but_UntMont_Activate.Size = New System.Drawing.Size(47, 29)
        Me.but_UntMont_Activate.TabIndex = 5
        Me.but_UntMont_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Monteur"
        Me.but_UntMont_Activate.Visible = False
        Me.but_UntMont_Activate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_UntKunde_delete
        Me.but_UntKunde_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_UntKunde_delete.Image = My.Resources.Resources.delete2
        Me.but_UntKunde_delete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_UntKunde_delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UntKunde_delete.Location = New System.Drawing.Point(713, 326)
        Me.but_UntKunde_delete.Name = "but_UntKunde_delete"
        Me.but_UntKunde_delete.Size = New System.Drawing.Size(47, 29)
        Me.but_UntKunde_delete.TabIndex = 9
        Me.but_UntKunde_delete.ToolTipText = "Löschen der Unterschrift Kunde"
        Me.but_UntKunde_delete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_UntMont_delete
        Me.but_UntMont_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_UntMont_delete.Image = My.Resources.Resources.delete2
        Me.but_UntMont_delete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_UntMont_delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_UntMont_delete.Location = New System.Drawing.Point(334, 326)
        Me.but_UntMont_delete.Name = "but_UntMont_delete"
        Me.but_UntMont_delete.Size = New System.Drawing.Size(47, 29)
        Me.but_UntMont_delete.TabIndex = 6
        Me.but_UntMont_delete.ToolTipText = "Löschen der Unterschrift Monteur"
        Me.but_UntMont_delete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'tb_Abschluss_Zusammenfassung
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
        Me.tb_Abschluss_Zusammenfassung.Size = New System.Drawing.Size(754, 223)
        Me.tb_Abschluss_Zusammenfassung.TabIndex = 3
        Me.tb_Abschluss_Zusammenfassung.Text = vbCrLf & "... Informationen werden geladen ..."
        'but_Abschluss_Drucken
        Me.but_Abschluss_Drucken.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButton
        Me.but_Abschluss_Drucken.DropDownContextMenu = Me.Cont_Abschluss_Druck
        Me.but_Abschluss_Drucken.Image = My.Resources.Resources.printer_1
        Me.but_Abschluss_Drucken.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Abschluss_Drucken.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abschluss_Drucken.Location = New System.Drawing.Point(368, 3)
        Me.but_Abschluss_Drucken.Name = "but_Abschluss_Drucken"
        Me.but_Abschluss_Drucken.Size = New System.Drawing.Size(150, 29)
        Me.but_Abschluss_Drucken.TabIndex = 2
        Me.but_Abschluss_Drucken.Text = "Drucken"
        Me.but_Abschluss_Drucken.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'gb_Unterschrift_Monteur
        Me.gb_Unterschrift_Monteur.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gb_Unterschrift_Monteur.BackColor = System.Drawing.Color.Transparent
        Me.gb_Unterschrift_Monteur.Location = New System.Drawing.Point(8, 263)
        Me.gb_Unterschrift_Monteur.Name = "gb_Unterschrift_Monteur"
        Me.gb_Unterschrift_Monteur.Size = New System.Drawing.Size(320, 88)
        Me.gb_Unterschrift_Monteur.TabIndex = 4
        Me.gb_Unterschrift_Monteur.TabStop = False
        Me.gb_Unterschrift_Monteur.Text = "Unterschrift Monteur"
        'but_Abschluss_AZtBeenden
        Me.but_Abschluss_AZtBeenden.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButton
        Me.but_Abschluss_AZtBeenden.Enabled = False
        Me.but_Abschluss_AZtBeenden.Image = My.Resources.Resources.clock_stop
        Me.but_Abschluss_AZtBeenden.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Abschluss_AZtBeenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abschluss_AZtBeenden.Location = New System.Drawing.Point(56, 3)
        Me.but_Abschluss_AZtBeenden.Name = "but_Abschluss_AZtBeenden"
        Me.but_Abschluss_AZtBeenden.Size = New System.Drawing.Size(150, 29)
        Me.but_Abschluss_AZtBeenden.TabIndex = 0
        Me.but_Abschluss_AZtBeenden.Text = "Arbeit beenden"
        Me.but_Abschluss_AZtBeenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_Abschluss_Abschliessen
        Me.but_Abschluss_Abschliessen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButton
        Me.but_Abschluss_Abschliessen.Enabled = False
        Me.but_Abschluss_Abschliessen.Image = My.Resources.Resources.lock_ok
        Me.but_Abschluss_Abschliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Abschluss_Abschliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abschluss_Abschliessen.Location = New System.Drawing.Point(212, 3)
        Me.but_Abschluss_Abschliessen.Name = "but_Abschluss_Abschliessen"
        Me.but_Abschluss_Abschliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abschluss_Abschliessen.TabIndex = 1
        Me.but_Abschluss_Abschliessen.Text = "Abschliessen"
        Me.but_Abschluss_Abschliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'but_abschluss_prev
        Me.but_abschluss_prev.Image = My.Resources.Resources.navigate_up
        Me.but_abschluss_prev.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_abschluss_prev.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_abschluss_prev.Location = New System.Drawing.Point(3, 3)
        Me.but_abschluss_prev.Name = "but_abschluss_prev"
        Me.but_abschluss_prev.Size = New System.Drawing.Size(47, 29)
        Me.but_abschluss_prev.TabIndex = 17
        Me.but_abschluss_prev.ToolTipText = "Vorherige Seite"
        Me.but_abschluss_prev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        'lbl_AbschlussZustellung
        Me.lbl_AbschlussZustellung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_AbschlussZustellung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_AbschlussZustellung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AbschlussZustellung.Location = New System.Drawing.Point(8, 359)
        Me.lbl_AbschlussZustellung.Name = "lbl_AbschlussZustellung"
        Me.lbl_AbschlussZustellung.Size = New System.Drawing.Size(751, 35)
        Me.lbl_AbschlussZustellung.TabIndex = 24
        Me.lbl_AbschlussZustellung.Text = "Zustellung Kundenexemplar / Unterzeichner:"
        Me.lbl_AbschlussZustellung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'pb_PanelTab
        Me.pb_PanelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_PanelTab.Image = My.Resources.Resources.document
        Me.pb_PanelTab.Location = New System.Drawing.Point(720, 2)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 16
        Me.pb_PanelTab.TabStop = False
        'll_DruckAuftrag
        Me.ll_DruckAuftrag.AutoPrinterSettingsStream = Nothing
        Me.ll_DruckAuftrag.AutoProjectStream = Nothing
        Me.ll_DruckAuftrag.DataBindingMode = evrilix.ListLabel25.DataBindingMode.BusinessObjects
        Me.ll_DruckAuftrag.DrilldownAvailable = True
        Me.ll_DruckAuftrag.EMFResolution = 100
        Me.ll_DruckAuftrag.FileRepository = Nothing
        Me.ll_DruckAuftrag.GenericMaximumRecordCount = -1
        Me.ll_DruckAuftrag.LicensingInfo = "YOUR_LICENSING_INFO"
        Me.ll_DruckAuftrag.LockNextChar = Microsoft.VisualBasic.ChrW(8288)
        Me.ll_DruckAuftrag.MaxRTFVersion = 65280
        Me.ll_DruckAuftrag.PhantomSpace = Microsoft.VisualBasic.ChrW(8203)
        Me.ll_DruckAuftrag.PreviewControl = Nothing
        Me.ll_DruckAuftrag.Unit = evrilix.ListLabel25.LlUnits.Pixels
        Me.ll_DruckAuftrag.UseHardwareCopiesForLabels = False
        Me.ll_DruckAuftrag.UseTableSchemaForDesignMode = False
        'frmAuftragsbearbeitung
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 473)
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_PanelTab)
        Me.Controls.Add(Me.UiTab1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(640, 455)
        Me.Name = "frmAuftragsbearbeitung"
        Me.Text = "Auftragsbearbeitung"
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage1.PerformLayout()
        Me.UiTabPage8.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage2.PerformLayout()
        CType(Me.Cont_Bearb_Mat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_Mat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Abschluss_Druck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_AZt_Aktionen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Bearb_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cont_Neu_AZt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage6.ResumeLayout(False)
        Me.UiTabPage9.ResumeLayout(False)
        Me.UiTabPage4.ResumeLayout(False)
        Me.UiTabPage7.ResumeLayout(False)
        Me.UiTabPage7.PerformLayout()
        Me.UiTabPage3.ResumeLayout(False)
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_ArbeitszeitErfassungshilfe.ResumeLayout(False)
        Me.gb_ArbeitszeitErfassungshilfe.PerformLayout()
        Me.UiTabPage5.ResumeLayout(False)
        Me.UiTabPage5.PerformLayout()
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
