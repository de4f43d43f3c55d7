Partial Class frmAuftragsuebersicht
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragsuebersicht))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_LokalAufträge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContMen_Auftrag = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Auftrag_Neu = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Neu")
        Me.Auftrag_Bearbeiten = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Bearbeiten")
        Me.Auftrag_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Loeschen")
        Me.Filter_Alle = New Janus.Windows.UI.CommandBars.UICommand("Filter_Alle")
        Me.Filter_Terminiert = New Janus.Windows.UI.CommandBars.UICommand("Filter_Terminiert")
        Me.Filter_Unterminiert = New Janus.Windows.UI.CommandBars.UICommand("Filter_Unterminiert")
        Me.Filter_Vergangenheit = New Janus.Windows.UI.CommandBars.UICommand("Filter_Vergangenheit")
        Me.Filter_Heute = New Janus.Windows.UI.CommandBars.UICommand("Filter_Heute")
        Me.Filter_Morgen = New Janus.Windows.UI.CommandBars.UICommand("Filter_Morgen")
        Me.Filter_DieseWoche = New Janus.Windows.UI.CommandBars.UICommand("Filter_DieseWoche")
        Me.Filter_NaechsteWoche = New Janus.Windows.UI.CommandBars.UICommand("Filter_NaechsteWoche")
        Me.Filter_NichtBegonnen = New Janus.Windows.UI.CommandBars.UICommand("Filter_NichtBegonnen")
        Me.Filter_Archiviert = New Janus.Windows.UI.CommandBars.UICommand("Filter_Archiviert")
        Me.Abgleich_NurHolen = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurHolen")
        Me.Abgleich_NurSenden = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurSenden")
        Me.Abgleich_NurStatusabgleich = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurStatusabgleich")
        Me.Abgleich_Delegieren = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Delegieren")
        Me.Abgleich_Markiert = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Markiert")
        Me.Abgleich_Arbeitsvorrat = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Arbeitsvorrat")
        Me.ContMen_Filter = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Filter_Alle1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Alle")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Filter_Terminiert1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Terminiert")
        Me.Filter_Unterminiert1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Unterminiert")
        Me.Separator4 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Filter_Vergangenheit1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Vergangenheit")
        Me.Filter_Heute1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Heute")
        Me.Filter_Morgen1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Morgen")
        Me.Filter_DieseWoche1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_DieseWoche")
        Me.Filter_NaechsteWoche1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_NaechsteWoche")
        Me.Separator5 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Filter_NichtBegonnen1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_NichtBegonnen")
        Me.Separator7 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Separator8 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Filter_Archiviert1 = New Janus.Windows.UI.CommandBars.UICommand("Filter_Archiviert")
        Me.ContMen_Abgleich = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Ablgeich_NurHolen1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurHolen")
        Me.Abgleich_NurSenden1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurSenden")
        Me.Abgleich_NurStatusabgleich1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_NurStatusabgleich")
        Me.Separator6 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Abgleich_Delegieren1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Delegieren")
        Me.Abgleich_Markiert1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Markiert")
        Me.Separator9 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Abgleich_Arbeitsvorrat1 = New Janus.Windows.UI.CommandBars.UICommand("Abgleich_Arbeitsvorrat")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Neu_ManuellerAuftrag1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Neu")
        Me.Separator2 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Auftrag_Bearbeiten1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Bearbeiten")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Auftrag_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Auftrag_Loeschen")
        Me.TabControl_Auftragsdetails = New System.Windows.Forms.TabControl()
        Me.tab_Details = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_ExtAuftragsnr = New System.Windows.Forms.TextBox()
        Me.but_Öffnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AuftragsdetailsSpeichern = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_Betreff = New System.Windows.Forms.TextBox()
        Me.tb_AuftrGeber = New System.Windows.Forms.TextBox()
        Me.tb_Vorgang = New System.Windows.Forms.TextBox()
        Me.tb_Montageauftragsnummer = New System.Windows.Forms.TextBox()
        Me.tab_Adresse = New System.Windows.Forms.TabPage()
        Me.llbl_AdrNrGesAP = New System.Windows.Forms.LinkLabel()
        Me.cb_AdresseArt = New System.Windows.Forms.ComboBox()
        Me.but_AdresseSpeichern = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AdresseKarte = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Kontakt3 = New System.Windows.Forms.TextBox()
        Me.tb_Kontakt2 = New System.Windows.Forms.TextBox()
        Me.lbl_Kontakt3 = New System.Windows.Forms.Label()
        Me.lbl_Kontakt2 = New System.Windows.Forms.Label()
        Me.lbl_Kontakt1 = New System.Windows.Forms.Label()
        Me.tb_Kontakt1 = New System.Windows.Forms.TextBox()
        Me.tb_Zusatz = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_Vorname = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.llbl_AdrNrGes = New System.Windows.Forms.LinkLabel()
        Me.lbl_PLZOrt = New System.Windows.Forms.Label()
        Me.tb_Ort = New System.Windows.Forms.TextBox()
        Me.lbl_Strasse = New System.Windows.Forms.Label()
        Me.tb_PLZ = New System.Windows.Forms.TextBox()
        Me.tb_Strasse = New System.Windows.Forms.TextBox()
        Me.tb_Name = New System.Windows.Forms.TextBox()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.tab_Termin = New System.Windows.Forms.TabPage()
        Me.lbl_TerminFixTermin = New System.Windows.Forms.Label()
        Me.cb_TerminStatus = New System.Windows.Forms.ComboBox()
        Me.lbl_Terminstatus = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cal_TerminvereinbarungBis = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.but_TerminSpeichern = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Terminbeschr = New System.Windows.Forms.Label()
        Me.lbl_Termintext = New System.Windows.Forms.Label()
        Me.tb_Terminbeschreibung = New System.Windows.Forms.TextBox()
        Me.tb_Termintext = New System.Windows.Forms.TextBox()
        Me.cal_Terminvereinbarung = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cb_TerminVereinbart = New System.Windows.Forms.CheckBox()
        Me.lbl_Termin = New System.Windows.Forms.Label()
        Me.tab_Bemerkung = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tb_Bemerkung = New System.Windows.Forms.TextBox()
        Me.but_BemerkungSpeichern = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tab_Einsatzinfos = New System.Windows.Forms.TabPage()
        Me.lbl_AmpelkennzeichenErklärung = New System.Windows.Forms.Label()
        Me.but_AmpelkennzeichenBestätigen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Ampelkennzeichen = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tb_InfosZumEinsatz = New System.Windows.Forms.TextBox()
        Me.tab_AktionIndividuell1 = New System.Windows.Forms.TabPage()
        Me.lbl_AktionInd1_Zusatzpersonal = New System.Windows.Forms.Label()
        Me.lbl_AktionInd1LetzteAktion = New System.Windows.Forms.Label()
        Me.but_AktionInd1Beenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AktionInd1Pause = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AktionInd1Start = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tab_AktionIndividuell2 = New System.Windows.Forms.TabPage()
        Me.lbl_AktionInd2_Zusatzpersonal = New System.Windows.Forms.Label()
        Me.lbl_AktionInd2LetzteAktion = New System.Windows.Forms.Label()
        Me.but_AktionInd2Beenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AktionInd2Pause = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AktionInd2Start = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tab_Aktionen = New System.Windows.Forms.TabPage()
        Me.lbl_Aktion_Zusatzpersonal = New System.Windows.Forms.Label()
        Me.but_AuftragParken = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AuftragAbschliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_LetzteAktion = New System.Windows.Forms.Label()
        Me.but_ArbeitBeenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ArbeitPausieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ArbeitBeginnen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.ImageListAuftragsdetails = New System.Windows.Forms.ImageList(Me.components)
        Me.but_Auftrag = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Anzeigefilter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Datenabgleich = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Anzeigefilter = New System.Windows.Forms.TextBox()
        Me.but_Datenabgleich_Kontext = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_HistoryDBs = New System.Windows.Forms.Label()
        Me.cb_HistoryDBs = New System.Windows.Forms.ComboBox()
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Auftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContMen_Abgleich, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Auftragsdetails.SuspendLayout()
        Me.tab_Details.SuspendLayout()
        Me.tab_Adresse.SuspendLayout()
        Me.tab_Termin.SuspendLayout()
        Me.tab_Bemerkung.SuspendLayout()
        Me.tab_Einsatzinfos.SuspendLayout()
        CType(Me.pb_Ampelkennzeichen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_AktionIndividuell1.SuspendLayout()
        Me.tab_AktionIndividuell2.SuspendLayout()
        Me.tab_Aktionen.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 0
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_LokalAufträge
        '
        Me.Grid_LokalAufträge.AllowEditing = False
        Me.Grid_LokalAufträge.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalAufträge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalAufträge.ColumnInfo = resources.GetString("Grid_LokalAufträge.ColumnInfo")
        Me.Grid_LokalAufträge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalAufträge.Location = New System.Drawing.Point(1, 33)
        Me.Grid_LokalAufträge.Name = "Grid_LokalAufträge"
        Me.Grid_LokalAufträge.Rows.Count = 1
        Me.Grid_LokalAufträge.Rows.DefaultSize = 19
        Me.Grid_LokalAufträge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalAufträge.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_LokalAufträge.ShowCellLabels = True
        Me.Grid_LokalAufträge.Size = New System.Drawing.Size(780, 241)
        Me.Grid_LokalAufträge.StyleInfo = resources.GetString("Grid_LokalAufträge.StyleInfo")
        Me.Grid_LokalAufträge.TabIndex = 5
        '
        'ContMen_Auftrag
        '
        Me.ContMen_Auftrag.CommandManager = Me.UiCommandManager1
        Me.ContMen_Auftrag.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_ManuellerAuftrag1, Me.Separator2, Me.Auftrag_Bearbeiten1, Me.Separator3, Me.Auftrag_Loeschen1})
        Me.ContMen_Auftrag.Key = "ContMen_Auftrag"
        Me.ContMen_Auftrag.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Auftrag.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Auftrag.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Auftrag_Neu, Me.Auftrag_Bearbeiten, Me.Auftrag_Loeschen, Me.Filter_Alle, Me.Filter_Terminiert, Me.Filter_Unterminiert, Me.Filter_Vergangenheit, Me.Filter_Heute, Me.Filter_Morgen, Me.Filter_DieseWoche, Me.Filter_NaechsteWoche, Me.Filter_NichtBegonnen, Me.Filter_Archiviert, Me.Abgleich_NurHolen, Me.Abgleich_NurSenden, Me.Abgleich_NurStatusabgleich, Me.Abgleich_Delegieren, Me.Abgleich_Markiert, Me.Abgleich_Arbeitsvorrat})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.ContMen_Filter, Me.ContMen_Abgleich, Me.ContMen_Auftrag})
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
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 428)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(782, 0)
        '
        'Auftrag_Neu
        '
        Me.Auftrag_Neu.Icon = CType(resources.GetObject("Auftrag_Neu.Icon"), System.Drawing.Icon)
        Me.Auftrag_Neu.Key = "Auftrag_Neu"
        Me.Auftrag_Neu.Name = "Auftrag_Neu"
        Me.Auftrag_Neu.Text = "Neu"
        '
        'Auftrag_Bearbeiten
        '
        Me.Auftrag_Bearbeiten.Icon = CType(resources.GetObject("Auftrag_Bearbeiten.Icon"), System.Drawing.Icon)
        Me.Auftrag_Bearbeiten.Key = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten.Name = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten.Text = "Bearbeiten"
        '
        'Auftrag_Loeschen
        '
        Me.Auftrag_Loeschen.Icon = CType(resources.GetObject("Auftrag_Loeschen.Icon"), System.Drawing.Icon)
        Me.Auftrag_Loeschen.Key = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen.Name = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen.Text = "Löschen"
        '
        'Filter_Alle
        '
        Me.Filter_Alle.Key = "Filter_Alle"
        Me.Filter_Alle.Name = "Filter_Alle"
        Me.Filter_Alle.Text = "Alle anzeigen"
        '
        'Filter_Terminiert
        '
        Me.Filter_Terminiert.Key = "Filter_Terminiert"
        Me.Filter_Terminiert.Name = "Filter_Terminiert"
        Me.Filter_Terminiert.Text = "Alle mit Termin"
        '
        'Filter_Unterminiert
        '
        Me.Filter_Unterminiert.Key = "Filter_Unterminiert"
        Me.Filter_Unterminiert.Name = "Filter_Unterminiert"
        Me.Filter_Unterminiert.Text = "Alle ohne Termin"
        '
        'Filter_Vergangenheit
        '
        Me.Filter_Vergangenheit.Key = "Filter_Vergangenheit"
        Me.Filter_Vergangenheit.Name = "Filter_Vergangenheit"
        Me.Filter_Vergangenheit.Text = "Mit Termin in Vergangenheit"
        '
        'Filter_Heute
        '
        Me.Filter_Heute.Key = "Filter_Heute"
        Me.Filter_Heute.Name = "Filter_Heute"
        Me.Filter_Heute.Text = "Mit Termin heute"
        '
        'Filter_Morgen
        '
        Me.Filter_Morgen.Key = "Filter_Morgen"
        Me.Filter_Morgen.Name = "Filter_Morgen"
        Me.Filter_Morgen.Text = "Mit Termin morgen"
        '
        'Filter_DieseWoche
        '
        Me.Filter_DieseWoche.Key = "Filter_DieseWoche"
        Me.Filter_DieseWoche.Name = "Filter_DieseWoche"
        Me.Filter_DieseWoche.Text = "Mit Termin diese Woche"
        '
        'Filter_NaechsteWoche
        '
        Me.Filter_NaechsteWoche.Key = "Filter_NaechsteWoche"
        Me.Filter_NaechsteWoche.Name = "Filter_NaechsteWoche"
        Me.Filter_NaechsteWoche.Text = "Mit Termin nächste Woche"
        '
        'Filter_NichtBegonnen
        '
        Me.Filter_NichtBegonnen.Key = "Filter_NichtBegonnen"
        Me.Filter_NichtBegonnen.Name = "Filter_NichtBegonnen"
        Me.Filter_NichtBegonnen.Text = "Nur nicht begonnene"
        '
        'Filter_Archiviert
        '
        Me.Filter_Archiviert.Key = "Filter_Archiviert"
        Me.Filter_Archiviert.Name = "Filter_Archiviert"
        Me.Filter_Archiviert.Text = "Rückübertragen und Archiviert"
        '
        'Abgleich_NurHolen
        '
        Me.Abgleich_NurHolen.Icon = CType(resources.GetObject("Abgleich_NurHolen.Icon"), System.Drawing.Icon)
        Me.Abgleich_NurHolen.Key = "Abgleich_NurHolen"
        Me.Abgleich_NurHolen.Name = "Abgleich_NurHolen"
        Me.Abgleich_NurHolen.Text = "Nur neue Aufträge abholen"
        '
        'Abgleich_NurSenden
        '
        Me.Abgleich_NurSenden.Icon = CType(resources.GetObject("Abgleich_NurSenden.Icon"), System.Drawing.Icon)
        Me.Abgleich_NurSenden.Key = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden.Name = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden.Text = "Nur abg. Aufträge zurückübertragen"
        '
        'Abgleich_NurStatusabgleich
        '
        Me.Abgleich_NurStatusabgleich.Icon = CType(resources.GetObject("Abgleich_NurStatusabgleich.Icon"), System.Drawing.Icon)
        Me.Abgleich_NurStatusabgleich.Key = "Abgleich_NurStatusabgleich"
        Me.Abgleich_NurStatusabgleich.Name = "Abgleich_NurStatusabgleich"
        Me.Abgleich_NurStatusabgleich.Text = "Nur Status abgleichen"
        '
        'Abgleich_Delegieren
        '
        Me.Abgleich_Delegieren.Icon = CType(resources.GetObject("Abgleich_Delegieren.Icon"), System.Drawing.Icon)
        Me.Abgleich_Delegieren.Key = "Abgleich_Delegieren"
        Me.Abgleich_Delegieren.Name = "Abgleich_Delegieren"
        Me.Abgleich_Delegieren.Text = "Markierten Auftrag delegieren"
        '
        'Abgleich_Markiert
        '
        Me.Abgleich_Markiert.Icon = CType(resources.GetObject("Abgleich_Markiert.Icon"), System.Drawing.Icon)
        Me.Abgleich_Markiert.Key = "Abgleich_Markiert"
        Me.Abgleich_Markiert.Name = "Abgleich_Markiert"
        Me.Abgleich_Markiert.Text = "Markierten Auftrag zurückübertragen"
        '
        'Abgleich_Arbeitsvorrat
        '
        Me.Abgleich_Arbeitsvorrat.Icon = CType(resources.GetObject("Abgleich_Arbeitsvorrat.Icon"), System.Drawing.Icon)
        Me.Abgleich_Arbeitsvorrat.Key = "Abgleich_Arbeitsvorrat"
        Me.Abgleich_Arbeitsvorrat.Name = "Abgleich_Arbeitsvorrat"
        Me.Abgleich_Arbeitsvorrat.Text = "Arbeitsvorrat (online)"
        '
        'ContMen_Filter
        '
        Me.ContMen_Filter.CommandManager = Me.UiCommandManager1
        Me.ContMen_Filter.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Filter_Alle1, Me.Separator1, Me.Filter_Terminiert1, Me.Filter_Unterminiert1, Me.Separator4, Me.Filter_Vergangenheit1, Me.Filter_Heute1, Me.Filter_Morgen1, Me.Filter_DieseWoche1, Me.Filter_NaechsteWoche1, Me.Separator5, Me.Filter_NichtBegonnen1, Me.Separator7, Me.Separator8, Me.Filter_Archiviert1})
        Me.ContMen_Filter.Key = "ContMen_Filter"
        Me.ContMen_Filter.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Filter.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Filter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Filter_Alle1
        '
        Me.Filter_Alle1.Key = "Filter_Alle"
        Me.Filter_Alle1.Name = "Filter_Alle1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'Filter_Terminiert1
        '
        Me.Filter_Terminiert1.Key = "Filter_Terminiert"
        Me.Filter_Terminiert1.Name = "Filter_Terminiert1"
        '
        'Filter_Unterminiert1
        '
        Me.Filter_Unterminiert1.Key = "Filter_Unterminiert"
        Me.Filter_Unterminiert1.Name = "Filter_Unterminiert1"
        '
        'Separator4
        '
        Me.Separator4.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator4.Key = "Separator"
        Me.Separator4.Name = "Separator4"
        '
        'Filter_Vergangenheit1
        '
        Me.Filter_Vergangenheit1.Key = "Filter_Vergangenheit"
        Me.Filter_Vergangenheit1.Name = "Filter_Vergangenheit1"
        '
        'Filter_Heute1
        '
        Me.Filter_Heute1.Key = "Filter_Heute"
        Me.Filter_Heute1.Name = "Filter_Heute1"
        '
        'Filter_Morgen1
        '
        Me.Filter_Morgen1.Key = "Filter_Morgen"
        Me.Filter_Morgen1.Name = "Filter_Morgen1"
        '
        'Filter_DieseWoche1
        '
        Me.Filter_DieseWoche1.Key = "Filter_DieseWoche"
        Me.Filter_DieseWoche1.Name = "Filter_DieseWoche1"
        '
        'Filter_NaechsteWoche1
        '
        Me.Filter_NaechsteWoche1.Key = "Filter_NaechsteWoche"
        Me.Filter_NaechsteWoche1.Name = "Filter_NaechsteWoche1"
        '
        'Separator5
        '
        Me.Separator5.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator5.Key = "Separator"
        Me.Separator5.Name = "Separator5"
        '
        'Filter_NichtBegonnen1
        '
        Me.Filter_NichtBegonnen1.Key = "Filter_NichtBegonnen"
        Me.Filter_NichtBegonnen1.Name = "Filter_NichtBegonnen1"
        '
        'Separator7
        '
        Me.Separator7.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator7.Key = "Separator"
        Me.Separator7.Name = "Separator7"
        '
        'Separator8
        '
        Me.Separator8.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator8.Key = "Separator"
        Me.Separator8.Name = "Separator8"
        '
        'Filter_Archiviert1
        '
        Me.Filter_Archiviert1.Key = "Filter_Archiviert"
        Me.Filter_Archiviert1.Name = "Filter_Archiviert1"
        '
        'ContMen_Abgleich
        '
        Me.ContMen_Abgleich.CommandManager = Me.UiCommandManager1
        Me.ContMen_Abgleich.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Ablgeich_NurHolen1, Me.Abgleich_NurSenden1, Me.Abgleich_NurStatusabgleich1, Me.Separator6, Me.Abgleich_Delegieren1, Me.Abgleich_Markiert1, Me.Separator9, Me.Abgleich_Arbeitsvorrat1})
        Me.ContMen_Abgleich.Key = "ContMen_Abgleich"
        Me.ContMen_Abgleich.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.ContMen_Abgleich.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.ContMen_Abgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Ablgeich_NurHolen1
        '
        Me.Ablgeich_NurHolen1.Key = "Abgleich_NurHolen"
        Me.Ablgeich_NurHolen1.Name = "Ablgeich_NurHolen1"
        '
        'Abgleich_NurSenden1
        '
        Me.Abgleich_NurSenden1.Key = "Abgleich_NurSenden"
        Me.Abgleich_NurSenden1.Name = "Abgleich_NurSenden1"
        '
        'Abgleich_NurStatusabgleich1
        '
        Me.Abgleich_NurStatusabgleich1.Key = "Abgleich_NurStatusabgleich"
        Me.Abgleich_NurStatusabgleich1.Name = "Abgleich_NurStatusabgleich1"
        '
        'Separator6
        '
        Me.Separator6.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator6.Key = "Separator"
        Me.Separator6.Name = "Separator6"
        '
        'Abgleich_Delegieren1
        '
        Me.Abgleich_Delegieren1.Key = "Abgleich_Delegieren"
        Me.Abgleich_Delegieren1.Name = "Abgleich_Delegieren1"
        '
        'Abgleich_Markiert1
        '
        Me.Abgleich_Markiert1.Key = "Abgleich_Markiert"
        Me.Abgleich_Markiert1.Name = "Abgleich_Markiert1"
        '
        'Separator9
        '
        Me.Separator9.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator9.Key = "Separator"
        Me.Separator9.Name = "Separator9"
        '
        'Abgleich_Arbeitsvorrat1
        '
        Me.Abgleich_Arbeitsvorrat1.Key = "Abgleich_Arbeitsvorrat"
        Me.Abgleich_Arbeitsvorrat1.Name = "Abgleich_Arbeitsvorrat1"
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
        Me.RightRebar1.Location = New System.Drawing.Point(782, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 428)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(782, 0)
        '
        'Neu_ManuellerAuftrag1
        '
        Me.Neu_ManuellerAuftrag1.Key = "Auftrag_Neu"
        Me.Neu_ManuellerAuftrag1.Name = "Neu_ManuellerAuftrag1"
        '
        'Separator2
        '
        Me.Separator2.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator2.Key = "Separator"
        Me.Separator2.Name = "Separator2"
        '
        'Auftrag_Bearbeiten1
        '
        Me.Auftrag_Bearbeiten1.Key = "Auftrag_Bearbeiten"
        Me.Auftrag_Bearbeiten1.Name = "Auftrag_Bearbeiten1"
        '
        'Separator3
        '
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        '
        'Auftrag_Loeschen1
        '
        Me.Auftrag_Loeschen1.Key = "Auftrag_Loeschen"
        Me.Auftrag_Loeschen1.Name = "Auftrag_Loeschen1"
        '
        'TabControl_Auftragsdetails
        '
        Me.TabControl_Auftragsdetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Details)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Adresse)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Termin)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Bemerkung)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Einsatzinfos)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_AktionIndividuell1)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_AktionIndividuell2)
        Me.TabControl_Auftragsdetails.Controls.Add(Me.tab_Aktionen)
        Me.TabControl_Auftragsdetails.ImageList = Me.ImageListAuftragsdetails
        Me.TabControl_Auftragsdetails.ItemSize = New System.Drawing.Size(101, 25)
        Me.TabControl_Auftragsdetails.Location = New System.Drawing.Point(-1, 280)
        Me.TabControl_Auftragsdetails.Name = "TabControl_Auftragsdetails"
        Me.TabControl_Auftragsdetails.SelectedIndex = 0
        Me.TabControl_Auftragsdetails.Size = New System.Drawing.Size(780, 150)
        Me.TabControl_Auftragsdetails.TabIndex = 6
        '
        'tab_Details
        '
        Me.tab_Details.Controls.Add(Me.Label4)
        Me.tab_Details.Controls.Add(Me.tb_ExtAuftragsnr)
        Me.tab_Details.Controls.Add(Me.but_Öffnen)
        Me.tab_Details.Controls.Add(Me.but_AuftragsdetailsSpeichern)
        Me.tab_Details.Controls.Add(Me.lbl_Zusatzinfos)
        Me.tab_Details.Controls.Add(Me.Label5)
        Me.tab_Details.Controls.Add(Me.Label3)
        Me.tab_Details.Controls.Add(Me.Label2)
        Me.tab_Details.Controls.Add(Me.Label1)
        Me.tab_Details.Controls.Add(Me.tb_Betreff)
        Me.tab_Details.Controls.Add(Me.tb_AuftrGeber)
        Me.tab_Details.Controls.Add(Me.tb_Vorgang)
        Me.tab_Details.Controls.Add(Me.tb_Montageauftragsnummer)
        Me.tab_Details.Location = New System.Drawing.Point(4, 29)
        Me.tab_Details.Name = "tab_Details"
        Me.tab_Details.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Details.Size = New System.Drawing.Size(772, 117)
        Me.tab_Details.TabIndex = 0
        Me.tab_Details.Text = "Auftragsdetails"
        Me.tab_Details.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(297, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Ext.A-Nr.:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_ExtAuftragsnr
        '
        Me.tb_ExtAuftragsnr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ExtAuftragsnr.Location = New System.Drawing.Point(382, 91)
        Me.tb_ExtAuftragsnr.MaxLength = 50
        Me.tb_ExtAuftragsnr.Name = "tb_ExtAuftragsnr"
        Me.tb_ExtAuftragsnr.Size = New System.Drawing.Size(200, 23)
        Me.tb_ExtAuftragsnr.TabIndex = 16
        '
        'but_Öffnen
        '
        Me.but_Öffnen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Öffnen.Enabled = False
        Me.but_Öffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Öffnen.Image = My.Resources.Resources.element_into
        Me.but_Öffnen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Öffnen.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_Öffnen.Location = New System.Drawing.Point(716, 33)
        Me.but_Öffnen.Name = "but_Öffnen"
        Me.but_Öffnen.Size = New System.Drawing.Size(50, 50)
        Me.but_Öffnen.TabIndex = 14
        Me.but_Öffnen.TextVerticalAlignment = Janus.Windows.EditControls.TextAlignment.Near
        Me.but_Öffnen.ToolTipText = "Öffnet den markierten Montageauftrag"
        Me.but_Öffnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AuftragsdetailsSpeichern
        '
        Me.but_AuftragsdetailsSpeichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AuftragsdetailsSpeichern.Image = My.Resources.Resources.disk_blue
        Me.but_AuftragsdetailsSpeichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AuftragsdetailsSpeichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AuftragsdetailsSpeichern.Location = New System.Drawing.Point(41, 3)
        Me.but_AuftragsdetailsSpeichern.Name = "but_AuftragsdetailsSpeichern"
        Me.but_AuftragsdetailsSpeichern.Size = New System.Drawing.Size(150, 29)
        Me.but_AuftragsdetailsSpeichern.TabIndex = 8
        Me.but_AuftragsdetailsSpeichern.Text = "Speichern"
        Me.but_AuftragsdetailsSpeichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(588, 90)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(178, 23)
        Me.lbl_Zusatzinfos.TabIndex = 10
        Me.lbl_Zusatzinfos.Text = "-"
        Me.lbl_Zusatzinfos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Auftragg.:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Vorgang:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Auftr.Nr.:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(297, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Betreff:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Betreff
        '
        Me.tb_Betreff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff.Location = New System.Drawing.Point(381, 33)
        Me.tb_Betreff.MaxLength = 255
        Me.tb_Betreff.Multiline = True
        Me.tb_Betreff.Name = "tb_Betreff"
        Me.tb_Betreff.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Betreff.Size = New System.Drawing.Size(329, 52)
        Me.tb_Betreff.TabIndex = 7
        '
        'tb_AuftrGeber
        '
        Me.tb_AuftrGeber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AuftrGeber.Location = New System.Drawing.Point(91, 91)
        Me.tb_AuftrGeber.MaxLength = 50
        Me.tb_AuftrGeber.Name = "tb_AuftrGeber"
        Me.tb_AuftrGeber.Size = New System.Drawing.Size(200, 23)
        Me.tb_AuftrGeber.TabIndex = 5
        '
        'tb_Vorgang
        '
        Me.tb_Vorgang.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Vorgang.Location = New System.Drawing.Point(91, 62)
        Me.tb_Vorgang.Name = "tb_Vorgang"
        Me.tb_Vorgang.ReadOnly = True
        Me.tb_Vorgang.Size = New System.Drawing.Size(200, 23)
        Me.tb_Vorgang.TabIndex = 3
        '
        'tb_Montageauftragsnummer
        '
        Me.tb_Montageauftragsnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Montageauftragsnummer.Location = New System.Drawing.Point(91, 33)
        Me.tb_Montageauftragsnummer.Name = "tb_Montageauftragsnummer"
        Me.tb_Montageauftragsnummer.ReadOnly = True
        Me.tb_Montageauftragsnummer.Size = New System.Drawing.Size(200, 23)
        Me.tb_Montageauftragsnummer.TabIndex = 1
        '
        'tab_Adresse
        '
        Me.tab_Adresse.Controls.Add(Me.llbl_AdrNrGesAP)
        Me.tab_Adresse.Controls.Add(Me.cb_AdresseArt)
        Me.tab_Adresse.Controls.Add(Me.but_AdresseSpeichern)
        Me.tab_Adresse.Controls.Add(Me.but_AdresseKarte)
        Me.tab_Adresse.Controls.Add(Me.tb_Kontakt3)
        Me.tab_Adresse.Controls.Add(Me.tb_Kontakt2)
        Me.tab_Adresse.Controls.Add(Me.lbl_Kontakt3)
        Me.tab_Adresse.Controls.Add(Me.lbl_Kontakt2)
        Me.tab_Adresse.Controls.Add(Me.lbl_Kontakt1)
        Me.tab_Adresse.Controls.Add(Me.tb_Kontakt1)
        Me.tab_Adresse.Controls.Add(Me.tb_Zusatz)
        Me.tab_Adresse.Controls.Add(Me.Label8)
        Me.tab_Adresse.Controls.Add(Me.tb_Vorname)
        Me.tab_Adresse.Controls.Add(Me.Label7)
        Me.tab_Adresse.Controls.Add(Me.llbl_AdrNrGes)
        Me.tab_Adresse.Controls.Add(Me.lbl_PLZOrt)
        Me.tab_Adresse.Controls.Add(Me.tb_Ort)
        Me.tab_Adresse.Controls.Add(Me.lbl_Strasse)
        Me.tab_Adresse.Controls.Add(Me.tb_PLZ)
        Me.tab_Adresse.Controls.Add(Me.tb_Strasse)
        Me.tab_Adresse.Controls.Add(Me.tb_Name)
        Me.tab_Adresse.Controls.Add(Me.lbl_Name)
        Me.tab_Adresse.Location = New System.Drawing.Point(4, 29)
        Me.tab_Adresse.Name = "tab_Adresse"
        Me.tab_Adresse.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Adresse.Size = New System.Drawing.Size(772, 117)
        Me.tab_Adresse.TabIndex = 1
        Me.tab_Adresse.Text = "Adresse"
        Me.tab_Adresse.UseVisualStyleBackColor = True
        '
        'llbl_AdrNrGesAP
        '
        Me.llbl_AdrNrGesAP.AutoSize = True
        Me.llbl_AdrNrGesAP.Enabled = False
        Me.llbl_AdrNrGesAP.Location = New System.Drawing.Point(631, 12)
        Me.llbl_AdrNrGesAP.Name = "llbl_AdrNrGesAP"
        Me.llbl_AdrNrGesAP.Size = New System.Drawing.Size(13, 17)
        Me.llbl_AdrNrGesAP.TabIndex = 25
        Me.llbl_AdrNrGesAP.TabStop = True
        Me.llbl_AdrNrGesAP.Text = "-"
        '
        'cb_AdresseArt
        '
        Me.cb_AdresseArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AdresseArt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AdresseArt.FormattingEnabled = True
        Me.cb_AdresseArt.ItemHeight = 20
        Me.cb_AdresseArt.Items.AddRange(New Object() {"Montage", "Rechnung"})
        Me.cb_AdresseArt.Location = New System.Drawing.Point(197, 4)
        Me.cb_AdresseArt.Name = "cb_AdresseArt"
        Me.cb_AdresseArt.Size = New System.Drawing.Size(150, 28)
        Me.cb_AdresseArt.TabIndex = 24
        '
        'but_AdresseSpeichern
        '
        Me.but_AdresseSpeichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AdresseSpeichern.Image = My.Resources.Resources.disk_blue
        Me.but_AdresseSpeichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AdresseSpeichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AdresseSpeichern.Location = New System.Drawing.Point(41, 3)
        Me.but_AdresseSpeichern.Name = "but_AdresseSpeichern"
        Me.but_AdresseSpeichern.Size = New System.Drawing.Size(150, 29)
        Me.but_AdresseSpeichern.TabIndex = 10
        Me.but_AdresseSpeichern.Text = "Speichern"
        Me.but_AdresseSpeichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AdresseKarte
        '
        Me.but_AdresseKarte.Image = My.Resources.Resources.strassenkarte
        Me.but_AdresseKarte.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AdresseKarte.ImageSize = New System.Drawing.Size(30, 23)
        Me.but_AdresseKarte.Location = New System.Drawing.Point(3, 3)
        Me.but_AdresseKarte.Name = "but_AdresseKarte"
        Me.but_AdresseKarte.Size = New System.Drawing.Size(32, 25)
        Me.but_AdresseKarte.TabIndex = 0
        Me.but_AdresseKarte.ToolTipText = "Zeigt die Adresse in Online-Landkarte"
        Me.but_AdresseKarte.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Kontakt3
        '
        Me.tb_Kontakt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt3.Location = New System.Drawing.Point(634, 89)
        Me.tb_Kontakt3.MaxLength = 50
        Me.tb_Kontakt3.Name = "tb_Kontakt3"
        Me.tb_Kontakt3.Size = New System.Drawing.Size(135, 23)
        Me.tb_Kontakt3.TabIndex = 9
        '
        'tb_Kontakt2
        '
        Me.tb_Kontakt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt2.Location = New System.Drawing.Point(634, 62)
        Me.tb_Kontakt2.MaxLength = 50
        Me.tb_Kontakt2.Name = "tb_Kontakt2"
        Me.tb_Kontakt2.Size = New System.Drawing.Size(135, 23)
        Me.tb_Kontakt2.TabIndex = 8
        '
        'lbl_Kontakt3
        '
        Me.lbl_Kontakt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt3.Location = New System.Drawing.Point(534, 90)
        Me.lbl_Kontakt3.Name = "lbl_Kontakt3"
        Me.lbl_Kontakt3.Size = New System.Drawing.Size(94, 20)
        Me.lbl_Kontakt3.TabIndex = 23
        Me.lbl_Kontakt3.Text = "-"
        Me.lbl_Kontakt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Kontakt2
        '
        Me.lbl_Kontakt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt2.Location = New System.Drawing.Point(534, 63)
        Me.lbl_Kontakt2.Name = "lbl_Kontakt2"
        Me.lbl_Kontakt2.Size = New System.Drawing.Size(94, 20)
        Me.lbl_Kontakt2.TabIndex = 22
        Me.lbl_Kontakt2.Text = "-"
        Me.lbl_Kontakt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Kontakt1
        '
        Me.lbl_Kontakt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt1.Location = New System.Drawing.Point(534, 37)
        Me.lbl_Kontakt1.Name = "lbl_Kontakt1"
        Me.lbl_Kontakt1.Size = New System.Drawing.Size(94, 20)
        Me.lbl_Kontakt1.TabIndex = 21
        Me.lbl_Kontakt1.Text = "-"
        Me.lbl_Kontakt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Kontakt1
        '
        Me.tb_Kontakt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt1.Location = New System.Drawing.Point(634, 36)
        Me.tb_Kontakt1.MaxLength = 50
        Me.tb_Kontakt1.Name = "tb_Kontakt1"
        Me.tb_Kontakt1.Size = New System.Drawing.Size(135, 23)
        Me.tb_Kontakt1.TabIndex = 7
        '
        'tb_Zusatz
        '
        Me.tb_Zusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Zusatz.Location = New System.Drawing.Point(384, 61)
        Me.tb_Zusatz.MaxLength = 50
        Me.tb_Zusatz.Name = "tb_Zusatz"
        Me.tb_Zusatz.Size = New System.Drawing.Size(144, 23)
        Me.tb_Zusatz.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(296, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 20)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Zusatz:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Vorname
        '
        Me.tb_Vorname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Vorname.Location = New System.Drawing.Point(384, 34)
        Me.tb_Vorname.MaxLength = 50
        Me.tb_Vorname.Name = "tb_Vorname"
        Me.tb_Vorname.Size = New System.Drawing.Size(144, 23)
        Me.tb_Vorname.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(297, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 20)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Vorname:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llbl_AdrNrGes
        '
        Me.llbl_AdrNrGes.AutoSize = True
        Me.llbl_AdrNrGes.Enabled = False
        Me.llbl_AdrNrGes.Location = New System.Drawing.Point(381, 10)
        Me.llbl_AdrNrGes.Name = "llbl_AdrNrGes"
        Me.llbl_AdrNrGes.Size = New System.Drawing.Size(13, 17)
        Me.llbl_AdrNrGes.TabIndex = 15
        Me.llbl_AdrNrGes.TabStop = True
        Me.llbl_AdrNrGes.Text = "-"
        '
        'lbl_PLZOrt
        '
        Me.lbl_PLZOrt.Location = New System.Drawing.Point(6, 92)
        Me.lbl_PLZOrt.Name = "lbl_PLZOrt"
        Me.lbl_PLZOrt.Size = New System.Drawing.Size(79, 20)
        Me.lbl_PLZOrt.TabIndex = 14
        Me.lbl_PLZOrt.Text = "PLZ/Ort:"
        Me.lbl_PLZOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Ort
        '
        Me.tb_Ort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Ort.Location = New System.Drawing.Point(147, 91)
        Me.tb_Ort.MaxLength = 50
        Me.tb_Ort.Name = "tb_Ort"
        Me.tb_Ort.Size = New System.Drawing.Size(144, 23)
        Me.tb_Ort.TabIndex = 4
        '
        'lbl_Strasse
        '
        Me.lbl_Strasse.Location = New System.Drawing.Point(6, 63)
        Me.lbl_Strasse.Name = "lbl_Strasse"
        Me.lbl_Strasse.Size = New System.Drawing.Size(79, 20)
        Me.lbl_Strasse.TabIndex = 12
        Me.lbl_Strasse.Text = "Strasse:"
        Me.lbl_Strasse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_PLZ
        '
        Me.tb_PLZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_PLZ.Location = New System.Drawing.Point(91, 91)
        Me.tb_PLZ.MaxLength = 10
        Me.tb_PLZ.Name = "tb_PLZ"
        Me.tb_PLZ.Size = New System.Drawing.Size(50, 23)
        Me.tb_PLZ.TabIndex = 3
        '
        'tb_Strasse
        '
        Me.tb_Strasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Strasse.Location = New System.Drawing.Point(91, 62)
        Me.tb_Strasse.MaxLength = 50
        Me.tb_Strasse.Name = "tb_Strasse"
        Me.tb_Strasse.Size = New System.Drawing.Size(200, 23)
        Me.tb_Strasse.TabIndex = 2
        '
        'tb_Name
        '
        Me.tb_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Name.Location = New System.Drawing.Point(91, 33)
        Me.tb_Name.MaxLength = 50
        Me.tb_Name.Name = "tb_Name"
        Me.tb_Name.Size = New System.Drawing.Size(200, 23)
        Me.tb_Name.TabIndex = 1
        '
        'lbl_Name
        '
        Me.lbl_Name.Location = New System.Drawing.Point(6, 34)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(79, 20)
        Me.lbl_Name.TabIndex = 7
        Me.lbl_Name.Text = "Name:"
        Me.lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tab_Termin
        '
        Me.tab_Termin.Controls.Add(Me.lbl_TerminFixTermin)
        Me.tab_Termin.Controls.Add(Me.cb_TerminStatus)
        Me.tab_Termin.Controls.Add(Me.lbl_Terminstatus)
        Me.tab_Termin.Controls.Add(Me.Label10)
        Me.tab_Termin.Controls.Add(Me.cal_TerminvereinbarungBis)
        Me.tab_Termin.Controls.Add(Me.Label9)
        Me.tab_Termin.Controls.Add(Me.but_TerminSpeichern)
        Me.tab_Termin.Controls.Add(Me.lbl_Terminbeschr)
        Me.tab_Termin.Controls.Add(Me.lbl_Termintext)
        Me.tab_Termin.Controls.Add(Me.tb_Terminbeschreibung)
        Me.tab_Termin.Controls.Add(Me.tb_Termintext)
        Me.tab_Termin.Controls.Add(Me.cal_Terminvereinbarung)
        Me.tab_Termin.Controls.Add(Me.cb_TerminVereinbart)
        Me.tab_Termin.Controls.Add(Me.lbl_Termin)
        Me.tab_Termin.Location = New System.Drawing.Point(4, 29)
        Me.tab_Termin.Name = "tab_Termin"
        Me.tab_Termin.Size = New System.Drawing.Size(772, 117)
        Me.tab_Termin.TabIndex = 2
        Me.tab_Termin.Text = "Termin"
        Me.tab_Termin.UseVisualStyleBackColor = True
        '
        'lbl_TerminFixTermin
        '
        Me.lbl_TerminFixTermin.Location = New System.Drawing.Point(569, 7)
        Me.lbl_TerminFixTermin.Name = "lbl_TerminFixTermin"
        Me.lbl_TerminFixTermin.Size = New System.Drawing.Size(185, 20)
        Me.lbl_TerminFixTermin.TabIndex = 33
        Me.lbl_TerminFixTermin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_TerminFixTermin.Visible = False
        '
        'cb_TerminStatus
        '
        Me.cb_TerminStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cb_TerminStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_TerminStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_TerminStatus.FormattingEnabled = True
        Me.cb_TerminStatus.Items.AddRange(New Object() {"geplant", "offen", "in Arbeit", "unterbrochen", "erledigt", "abgesagt"})
        Me.cb_TerminStatus.Location = New System.Drawing.Point(389, 6)
        Me.cb_TerminStatus.Name = "cb_TerminStatus"
        Me.cb_TerminStatus.Size = New System.Drawing.Size(174, 24)
        Me.cb_TerminStatus.TabIndex = 2
        Me.cb_TerminStatus.Visible = False
        '
        'lbl_Terminstatus
        '
        Me.lbl_Terminstatus.Location = New System.Drawing.Point(302, 7)
        Me.lbl_Terminstatus.Name = "lbl_Terminstatus"
        Me.lbl_Terminstatus.Size = New System.Drawing.Size(81, 20)
        Me.lbl_Terminstatus.TabIndex = 32
        Me.lbl_Terminstatus.Text = "Status:"
        Me.lbl_Terminstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Terminstatus.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 20)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Bis:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cal_TerminvereinbarungBis
        '
        Me.cal_TerminvereinbarungBis.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_TerminvereinbarungBis.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_TerminvereinbarungBis.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_TerminvereinbarungBis.Enabled = False
        Me.cal_TerminvereinbarungBis.Location = New System.Drawing.Point(91, 88)
        Me.cal_TerminvereinbarungBis.MinuteIncrement = 15
        Me.cal_TerminvereinbarungBis.Name = "cal_TerminvereinbarungBis"
        Me.cal_TerminvereinbarungBis.ShowUpDown = True
        Me.cal_TerminvereinbarungBis.Size = New System.Drawing.Size(173, 23)
        Me.cal_TerminvereinbarungBis.TabIndex = 1
        Me.cal_TerminvereinbarungBis.TodayButtonText = "Heute"
        Me.cal_TerminvereinbarungBis.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 20)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Von:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_TerminSpeichern
        '
        Me.but_TerminSpeichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_TerminSpeichern.Enabled = False
        Me.but_TerminSpeichern.Image = My.Resources.Resources.disk_blue
        Me.but_TerminSpeichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_TerminSpeichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_TerminSpeichern.Location = New System.Drawing.Point(41, 3)
        Me.but_TerminSpeichern.Name = "but_TerminSpeichern"
        Me.but_TerminSpeichern.Size = New System.Drawing.Size(150, 29)
        Me.but_TerminSpeichern.TabIndex = 5
        Me.but_TerminSpeichern.Text = "Speichern"
        Me.but_TerminSpeichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Terminbeschr
        '
        Me.lbl_Terminbeschr.Location = New System.Drawing.Point(289, 62)
        Me.lbl_Terminbeschr.Name = "lbl_Terminbeschr"
        Me.lbl_Terminbeschr.Size = New System.Drawing.Size(94, 20)
        Me.lbl_Terminbeschr.TabIndex = 24
        Me.lbl_Terminbeschr.Text = "Zusatz:"
        Me.lbl_Terminbeschr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Terminbeschr.Visible = False
        '
        'lbl_Termintext
        '
        Me.lbl_Termintext.Location = New System.Drawing.Point(302, 35)
        Me.lbl_Termintext.Name = "lbl_Termintext"
        Me.lbl_Termintext.Size = New System.Drawing.Size(81, 20)
        Me.lbl_Termintext.TabIndex = 23
        Me.lbl_Termintext.Text = "Betreff:"
        Me.lbl_Termintext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_Termintext.Visible = False
        '
        'tb_Terminbeschreibung
        '
        Me.tb_Terminbeschreibung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Terminbeschreibung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Terminbeschreibung.Location = New System.Drawing.Point(389, 62)
        Me.tb_Terminbeschreibung.MaxLength = 20000
        Me.tb_Terminbeschreibung.Multiline = True
        Me.tb_Terminbeschreibung.Name = "tb_Terminbeschreibung"
        Me.tb_Terminbeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Terminbeschreibung.Size = New System.Drawing.Size(365, 47)
        Me.tb_Terminbeschreibung.TabIndex = 4
        Me.tb_Terminbeschreibung.Visible = False
        '
        'tb_Termintext
        '
        Me.tb_Termintext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Termintext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Termintext.Location = New System.Drawing.Point(389, 35)
        Me.tb_Termintext.MaxLength = 250
        Me.tb_Termintext.Name = "tb_Termintext"
        Me.tb_Termintext.Size = New System.Drawing.Size(365, 23)
        Me.tb_Termintext.TabIndex = 3
        Me.tb_Termintext.Visible = False
        '
        'cal_Terminvereinbarung
        '
        Me.cal_Terminvereinbarung.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_Terminvereinbarung.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_Terminvereinbarung.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_Terminvereinbarung.Enabled = False
        Me.cal_Terminvereinbarung.Location = New System.Drawing.Point(91, 62)
        Me.cal_Terminvereinbarung.MinuteIncrement = 15
        Me.cal_Terminvereinbarung.Name = "cal_Terminvereinbarung"
        Me.cal_Terminvereinbarung.ShowUpDown = True
        Me.cal_Terminvereinbarung.Size = New System.Drawing.Size(173, 23)
        Me.cal_Terminvereinbarung.TabIndex = 0
        Me.cal_Terminvereinbarung.TodayButtonText = "Heute"
        Me.cal_Terminvereinbarung.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'cb_TerminVereinbart
        '
        Me.cb_TerminVereinbart.AutoSize = True
        Me.cb_TerminVereinbart.Enabled = False
        Me.cb_TerminVereinbart.Location = New System.Drawing.Point(91, 37)
        Me.cb_TerminVereinbart.Name = "cb_TerminVereinbart"
        Me.cb_TerminVereinbart.Size = New System.Drawing.Size(133, 21)
        Me.cb_TerminVereinbart.TabIndex = 8
        Me.cb_TerminVereinbart.Text = "wurde vereinbart"
        Me.cb_TerminVereinbart.UseVisualStyleBackColor = True
        '
        'lbl_Termin
        '
        Me.lbl_Termin.Location = New System.Drawing.Point(7, 35)
        Me.lbl_Termin.Name = "lbl_Termin"
        Me.lbl_Termin.Size = New System.Drawing.Size(78, 20)
        Me.lbl_Termin.TabIndex = 7
        Me.lbl_Termin.Text = "Termin:"
        Me.lbl_Termin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tab_Bemerkung
        '
        Me.tab_Bemerkung.Controls.Add(Me.Label11)
        Me.tab_Bemerkung.Controls.Add(Me.tb_Bemerkung)
        Me.tab_Bemerkung.Controls.Add(Me.but_BemerkungSpeichern)
        Me.tab_Bemerkung.Location = New System.Drawing.Point(4, 29)
        Me.tab_Bemerkung.Name = "tab_Bemerkung"
        Me.tab_Bemerkung.Size = New System.Drawing.Size(772, 117)
        Me.tab_Bemerkung.TabIndex = 4
        Me.tab_Bemerkung.Text = "Bemerkung"
        Me.tab_Bemerkung.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 20)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Int. Bem.:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Bemerkung
        '
        Me.tb_Bemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkung.Location = New System.Drawing.Point(91, 38)
        Me.tb_Bemerkung.MaxLength = 255
        Me.tb_Bemerkung.Multiline = True
        Me.tb_Bemerkung.Name = "tb_Bemerkung"
        Me.tb_Bemerkung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_Bemerkung.Size = New System.Drawing.Size(676, 55)
        Me.tb_Bemerkung.TabIndex = 0
        '
        'but_BemerkungSpeichern
        '
        Me.but_BemerkungSpeichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_BemerkungSpeichern.Image = My.Resources.Resources.disk_blue
        Me.but_BemerkungSpeichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_BemerkungSpeichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BemerkungSpeichern.Location = New System.Drawing.Point(41, 3)
        Me.but_BemerkungSpeichern.Name = "but_BemerkungSpeichern"
        Me.but_BemerkungSpeichern.Size = New System.Drawing.Size(150, 29)
        Me.but_BemerkungSpeichern.TabIndex = 1
        Me.but_BemerkungSpeichern.Text = "Speichern"
        Me.but_BemerkungSpeichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tab_Einsatzinfos
        '
        Me.tab_Einsatzinfos.Controls.Add(Me.lbl_AmpelkennzeichenErklärung)
        Me.tab_Einsatzinfos.Controls.Add(Me.but_AmpelkennzeichenBestätigen)
        Me.tab_Einsatzinfos.Controls.Add(Me.pb_Ampelkennzeichen)
        Me.tab_Einsatzinfos.Controls.Add(Me.Label6)
        Me.tab_Einsatzinfos.Controls.Add(Me.tb_InfosZumEinsatz)
        Me.tab_Einsatzinfos.Location = New System.Drawing.Point(4, 29)
        Me.tab_Einsatzinfos.Name = "tab_Einsatzinfos"
        Me.tab_Einsatzinfos.Size = New System.Drawing.Size(772, 117)
        Me.tab_Einsatzinfos.TabIndex = 7
        Me.tab_Einsatzinfos.Text = "Infos zum Einsatz"
        Me.tab_Einsatzinfos.UseVisualStyleBackColor = True
        '
        'lbl_AmpelkennzeichenErklärung
        '
        Me.lbl_AmpelkennzeichenErklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AmpelkennzeichenErklärung.Location = New System.Drawing.Point(197, 11)
        Me.lbl_AmpelkennzeichenErklärung.Name = "lbl_AmpelkennzeichenErklärung"
        Me.lbl_AmpelkennzeichenErklärung.Size = New System.Drawing.Size(570, 19)
        Me.lbl_AmpelkennzeichenErklärung.TabIndex = 36
        Me.lbl_AmpelkennzeichenErklärung.Text = "Das sog. Ampelkennzeichen wurde im Hauptsystem gesetzt. Sie können es bestätigen u" &
    "nd dadurch ausblenden."
        Me.lbl_AmpelkennzeichenErklärung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_AmpelkennzeichenErklärung.Visible = False
        '
        'but_AmpelkennzeichenBestätigen
        '
        Me.but_AmpelkennzeichenBestätigen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AmpelkennzeichenBestätigen.Image = My.Resources.Resources.window_preferences
        Me.but_AmpelkennzeichenBestätigen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AmpelkennzeichenBestätigen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AmpelkennzeichenBestätigen.Location = New System.Drawing.Point(41, 3)
        Me.but_AmpelkennzeichenBestätigen.Name = "but_AmpelkennzeichenBestätigen"
        Me.but_AmpelkennzeichenBestätigen.Size = New System.Drawing.Size(150, 29)
        Me.but_AmpelkennzeichenBestätigen.TabIndex = 35
        Me.but_AmpelkennzeichenBestätigen.Text = "Bestätigen"
        Me.but_AmpelkennzeichenBestätigen.Visible = False
        Me.but_AmpelkennzeichenBestätigen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'pb_Ampelkennzeichen
        '
        Me.pb_Ampelkennzeichen.Image = My.Resources.Resources.star_red_32
        Me.pb_Ampelkennzeichen.Location = New System.Drawing.Point(3, 3)
        Me.pb_Ampelkennzeichen.Name = "pb_Ampelkennzeichen"
        Me.pb_Ampelkennzeichen.Size = New System.Drawing.Size(32, 32)
        Me.pb_Ampelkennzeichen.TabIndex = 34
        Me.pb_Ampelkennzeichen.TabStop = False
        Me.pb_Ampelkennzeichen.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 54)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Infos zum Einsatz:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_InfosZumEinsatz
        '
        Me.tb_InfosZumEinsatz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_InfosZumEinsatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_InfosZumEinsatz.Location = New System.Drawing.Point(91, 38)
        Me.tb_InfosZumEinsatz.MaxLength = 255
        Me.tb_InfosZumEinsatz.Multiline = True
        Me.tb_InfosZumEinsatz.Name = "tb_InfosZumEinsatz"
        Me.tb_InfosZumEinsatz.ReadOnly = True
        Me.tb_InfosZumEinsatz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_InfosZumEinsatz.Size = New System.Drawing.Size(676, 55)
        Me.tb_InfosZumEinsatz.TabIndex = 32
        '
        'tab_AktionIndividuell1
        '
        Me.tab_AktionIndividuell1.Controls.Add(Me.lbl_AktionInd1_Zusatzpersonal)
        Me.tab_AktionIndividuell1.Controls.Add(Me.lbl_AktionInd1LetzteAktion)
        Me.tab_AktionIndividuell1.Controls.Add(Me.but_AktionInd1Beenden)
        Me.tab_AktionIndividuell1.Controls.Add(Me.but_AktionInd1Pause)
        Me.tab_AktionIndividuell1.Controls.Add(Me.but_AktionInd1Start)
        Me.tab_AktionIndividuell1.Location = New System.Drawing.Point(4, 29)
        Me.tab_AktionIndividuell1.Name = "tab_AktionIndividuell1"
        Me.tab_AktionIndividuell1.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_AktionIndividuell1.Size = New System.Drawing.Size(772, 117)
        Me.tab_AktionIndividuell1.TabIndex = 5
        Me.tab_AktionIndividuell1.Text = "tab_AktionIndividuell1"
        Me.tab_AktionIndividuell1.UseVisualStyleBackColor = True
        '
        'lbl_AktionInd1_Zusatzpersonal
        '
        Me.lbl_AktionInd1_Zusatzpersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AktionInd1_Zusatzpersonal.ForeColor = System.Drawing.Color.Red
        Me.lbl_AktionInd1_Zusatzpersonal.Location = New System.Drawing.Point(6, 65)
        Me.lbl_AktionInd1_Zusatzpersonal.Name = "lbl_AktionInd1_Zusatzpersonal"
        Me.lbl_AktionInd1_Zusatzpersonal.Size = New System.Drawing.Size(592, 19)
        Me.lbl_AktionInd1_Zusatzpersonal.TabIndex = 9
        Me.lbl_AktionInd1_Zusatzpersonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_AktionInd1LetzteAktion
        '
        Me.lbl_AktionInd1LetzteAktion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AktionInd1LetzteAktion.Location = New System.Drawing.Point(6, 87)
        Me.lbl_AktionInd1LetzteAktion.Name = "lbl_AktionInd1LetzteAktion"
        Me.lbl_AktionInd1LetzteAktion.Size = New System.Drawing.Size(592, 19)
        Me.lbl_AktionInd1LetzteAktion.TabIndex = 7
        Me.lbl_AktionInd1LetzteAktion.Text = "Letzte Aktion:"
        Me.lbl_AktionInd1LetzteAktion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_AktionInd1Beenden
        '
        Me.but_AktionInd1Beenden.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd1Beenden.Enabled = False
        Me.but_AktionInd1Beenden.Image = My.Resources.Resources.media_stop_red
        Me.but_AktionInd1Beenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd1Beenden.Location = New System.Drawing.Point(318, 16)
        Me.but_AktionInd1Beenden.Name = "but_AktionInd1Beenden"
        Me.but_AktionInd1Beenden.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd1Beenden.TabIndex = 6
        Me.but_AktionInd1Beenden.Text = "Beenden"
        Me.but_AktionInd1Beenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AktionInd1Pause
        '
        Me.but_AktionInd1Pause.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd1Pause.Enabled = False
        Me.but_AktionInd1Pause.Image = My.Resources.Resources.media_pause
        Me.but_AktionInd1Pause.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd1Pause.Location = New System.Drawing.Point(162, 16)
        Me.but_AktionInd1Pause.Name = "but_AktionInd1Pause"
        Me.but_AktionInd1Pause.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd1Pause.TabIndex = 5
        Me.but_AktionInd1Pause.Text = "Pause"
        Me.but_AktionInd1Pause.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AktionInd1Start
        '
        Me.but_AktionInd1Start.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd1Start.Enabled = False
        Me.but_AktionInd1Start.Image = My.Resources.Resources.media_play_green
        Me.but_AktionInd1Start.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd1Start.Location = New System.Drawing.Point(6, 16)
        Me.but_AktionInd1Start.Name = "but_AktionInd1Start"
        Me.but_AktionInd1Start.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd1Start.TabIndex = 4
        Me.but_AktionInd1Start.Text = "Beginnen"
        Me.but_AktionInd1Start.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tab_AktionIndividuell2
        '
        Me.tab_AktionIndividuell2.Controls.Add(Me.lbl_AktionInd2_Zusatzpersonal)
        Me.tab_AktionIndividuell2.Controls.Add(Me.lbl_AktionInd2LetzteAktion)
        Me.tab_AktionIndividuell2.Controls.Add(Me.but_AktionInd2Beenden)
        Me.tab_AktionIndividuell2.Controls.Add(Me.but_AktionInd2Pause)
        Me.tab_AktionIndividuell2.Controls.Add(Me.but_AktionInd2Start)
        Me.tab_AktionIndividuell2.Location = New System.Drawing.Point(4, 29)
        Me.tab_AktionIndividuell2.Name = "tab_AktionIndividuell2"
        Me.tab_AktionIndividuell2.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_AktionIndividuell2.Size = New System.Drawing.Size(772, 117)
        Me.tab_AktionIndividuell2.TabIndex = 6
        Me.tab_AktionIndividuell2.Text = "tab_AktionIndividuell2"
        Me.tab_AktionIndividuell2.UseVisualStyleBackColor = True
        '
        'lbl_AktionInd2_Zusatzpersonal
        '
        Me.lbl_AktionInd2_Zusatzpersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AktionInd2_Zusatzpersonal.ForeColor = System.Drawing.Color.Red
        Me.lbl_AktionInd2_Zusatzpersonal.Location = New System.Drawing.Point(6, 65)
        Me.lbl_AktionInd2_Zusatzpersonal.Name = "lbl_AktionInd2_Zusatzpersonal"
        Me.lbl_AktionInd2_Zusatzpersonal.Size = New System.Drawing.Size(592, 19)
        Me.lbl_AktionInd2_Zusatzpersonal.TabIndex = 8
        Me.lbl_AktionInd2_Zusatzpersonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_AktionInd2LetzteAktion
        '
        Me.lbl_AktionInd2LetzteAktion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AktionInd2LetzteAktion.Location = New System.Drawing.Point(6, 87)
        Me.lbl_AktionInd2LetzteAktion.Name = "lbl_AktionInd2LetzteAktion"
        Me.lbl_AktionInd2LetzteAktion.Size = New System.Drawing.Size(592, 19)
        Me.lbl_AktionInd2LetzteAktion.TabIndex = 7
        Me.lbl_AktionInd2LetzteAktion.Text = "Letzte Aktion:"
        Me.lbl_AktionInd2LetzteAktion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_AktionInd2Beenden
        '
        Me.but_AktionInd2Beenden.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd2Beenden.Enabled = False
        Me.but_AktionInd2Beenden.Image = My.Resources.Resources.media_stop_red
        Me.but_AktionInd2Beenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd2Beenden.Location = New System.Drawing.Point(318, 16)
        Me.but_AktionInd2Beenden.Name = "but_AktionInd2Beenden"
        Me.but_AktionInd2Beenden.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd2Beenden.TabIndex = 6
        Me.but_AktionInd2Beenden.Text = "Beenden"
        Me.but_AktionInd2Beenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AktionInd2Pause
        '
        Me.but_AktionInd2Pause.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd2Pause.Enabled = False
        Me.but_AktionInd2Pause.Image = My.Resources.Resources.media_pause
        Me.but_AktionInd2Pause.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd2Pause.Location = New System.Drawing.Point(162, 16)
        Me.but_AktionInd2Pause.Name = "but_AktionInd2Pause"
        Me.but_AktionInd2Pause.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd2Pause.TabIndex = 5
        Me.but_AktionInd2Pause.Text = "Pause"
        Me.but_AktionInd2Pause.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AktionInd2Start
        '
        Me.but_AktionInd2Start.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AktionInd2Start.Enabled = False
        Me.but_AktionInd2Start.Image = My.Resources.Resources.media_play_green
        Me.but_AktionInd2Start.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AktionInd2Start.Location = New System.Drawing.Point(6, 16)
        Me.but_AktionInd2Start.Name = "but_AktionInd2Start"
        Me.but_AktionInd2Start.Size = New System.Drawing.Size(150, 43)
        Me.but_AktionInd2Start.TabIndex = 4
        Me.but_AktionInd2Start.Text = "Beginnen"
        Me.but_AktionInd2Start.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tab_Aktionen
        '
        Me.tab_Aktionen.Controls.Add(Me.lbl_Aktion_Zusatzpersonal)
        Me.tab_Aktionen.Controls.Add(Me.but_AuftragParken)
        Me.tab_Aktionen.Controls.Add(Me.but_AuftragAbschliessen)
        Me.tab_Aktionen.Controls.Add(Me.lbl_LetzteAktion)
        Me.tab_Aktionen.Controls.Add(Me.but_ArbeitBeenden)
        Me.tab_Aktionen.Controls.Add(Me.but_ArbeitPausieren)
        Me.tab_Aktionen.Controls.Add(Me.but_ArbeitBeginnen)
        Me.tab_Aktionen.Location = New System.Drawing.Point(4, 29)
        Me.tab_Aktionen.Name = "tab_Aktionen"
        Me.tab_Aktionen.Size = New System.Drawing.Size(772, 117)
        Me.tab_Aktionen.TabIndex = 3
        Me.tab_Aktionen.Text = "Aktionen"
        Me.tab_Aktionen.UseVisualStyleBackColor = True
        '
        'lbl_Aktion_Zusatzpersonal
        '
        Me.lbl_Aktion_Zusatzpersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aktion_Zusatzpersonal.ForeColor = System.Drawing.Color.Red
        Me.lbl_Aktion_Zusatzpersonal.Location = New System.Drawing.Point(6, 65)
        Me.lbl_Aktion_Zusatzpersonal.Name = "lbl_Aktion_Zusatzpersonal"
        Me.lbl_Aktion_Zusatzpersonal.Size = New System.Drawing.Size(592, 19)
        Me.lbl_Aktion_Zusatzpersonal.TabIndex = 5
        Me.lbl_Aktion_Zusatzpersonal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_AuftragParken
        '
        Me.but_AuftragParken.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AuftragParken.Enabled = False
        Me.but_AuftragParken.Image = My.Resources.Resources.lock_warning
        Me.but_AuftragParken.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AuftragParken.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AuftragParken.Location = New System.Drawing.Point(604, 65)
        Me.but_AuftragParken.Name = "but_AuftragParken"
        Me.but_AuftragParken.Size = New System.Drawing.Size(150, 43)
        Me.but_AuftragParken.TabIndex = 4
        Me.but_AuftragParken.Text = "Auftrag parken"
        Me.but_AuftragParken.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AuftragAbschliessen
        '
        Me.but_AuftragAbschliessen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_AuftragAbschliessen.Enabled = False
        Me.but_AuftragAbschliessen.Image = My.Resources.Resources.lock_ok
        Me.but_AuftragAbschliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AuftragAbschliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AuftragAbschliessen.Location = New System.Drawing.Point(604, 16)
        Me.but_AuftragAbschliessen.Name = "but_AuftragAbschliessen"
        Me.but_AuftragAbschliessen.Size = New System.Drawing.Size(150, 43)
        Me.but_AuftragAbschliessen.TabIndex = 3
        Me.but_AuftragAbschliessen.Text = "Auftrag abschliessen"
        Me.but_AuftragAbschliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_LetzteAktion
        '
        Me.lbl_LetzteAktion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_LetzteAktion.Location = New System.Drawing.Point(6, 87)
        Me.lbl_LetzteAktion.Name = "lbl_LetzteAktion"
        Me.lbl_LetzteAktion.Size = New System.Drawing.Size(592, 19)
        Me.lbl_LetzteAktion.TabIndex = 3
        Me.lbl_LetzteAktion.Text = "Letzte Aktion:"
        Me.lbl_LetzteAktion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_ArbeitBeenden
        '
        Me.but_ArbeitBeenden.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_ArbeitBeenden.Enabled = False
        Me.but_ArbeitBeenden.Image = My.Resources.Resources.media_stop_red
        Me.but_ArbeitBeenden.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArbeitBeenden.Location = New System.Drawing.Point(318, 16)
        Me.but_ArbeitBeenden.Name = "but_ArbeitBeenden"
        Me.but_ArbeitBeenden.Size = New System.Drawing.Size(150, 43)
        Me.but_ArbeitBeenden.TabIndex = 2
        Me.but_ArbeitBeenden.Text = "Arb. beenden"
        Me.but_ArbeitBeenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_ArbeitPausieren
        '
        Me.but_ArbeitPausieren.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_ArbeitPausieren.Enabled = False
        Me.but_ArbeitPausieren.Image = My.Resources.Resources.media_pause
        Me.but_ArbeitPausieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArbeitPausieren.Location = New System.Drawing.Point(162, 16)
        Me.but_ArbeitPausieren.Name = "but_ArbeitPausieren"
        Me.but_ArbeitPausieren.Size = New System.Drawing.Size(150, 43)
        Me.but_ArbeitPausieren.TabIndex = 1
        Me.but_ArbeitPausieren.Text = "Arb. pausieren"
        Me.but_ArbeitPausieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_ArbeitBeginnen
        '
        Me.but_ArbeitBeginnen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_ArbeitBeginnen.Enabled = False
        Me.but_ArbeitBeginnen.Image = My.Resources.Resources.media_play_green
        Me.but_ArbeitBeginnen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArbeitBeginnen.Location = New System.Drawing.Point(6, 16)
        Me.but_ArbeitBeginnen.Name = "but_ArbeitBeginnen"
        Me.but_ArbeitBeginnen.Size = New System.Drawing.Size(150, 43)
        Me.but_ArbeitBeginnen.TabIndex = 0
        Me.but_ArbeitBeginnen.Text = "Arb. beginnen"
        Me.but_ArbeitBeginnen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'ImageListAuftragsdetails
        '
        Me.ImageListAuftragsdetails.ImageStream = CType(resources.GetObject("ImageListAuftragsdetails.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAuftragsdetails.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAuftragsdetails.Images.SetKeyName(0, "message.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(1, "media_play_green.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(2, "media_pause.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(3, "media_stop_red.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(4, "star_red.ico")
        Me.ImageListAuftragsdetails.Images.SetKeyName(5, "note_pinned.ico")
        '
        'but_Auftrag
        '
        Me.but_Auftrag.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Auftrag.DropDownContextMenu = Me.ContMen_Auftrag
        Me.but_Auftrag.Image = My.Resources.Resources.document
        Me.but_Auftrag.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Auftrag.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Auftrag.Location = New System.Drawing.Point(323, 2)
        Me.but_Auftrag.Name = "but_Auftrag"
        Me.but_Auftrag.Size = New System.Drawing.Size(150, 29)
        Me.but_Auftrag.TabIndex = 2
        Me.but_Auftrag.Text = "Auftrag"
        Me.but_Auftrag.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Anzeigefilter
        '
        Me.but_Anzeigefilter.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Anzeigefilter.DropDownContextMenu = Me.ContMen_Filter
        Me.but_Anzeigefilter.Image = My.Resources.Resources.document_view
        Me.but_Anzeigefilter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Anzeigefilter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Anzeigefilter.Location = New System.Drawing.Point(479, 2)
        Me.but_Anzeigefilter.Name = "but_Anzeigefilter"
        Me.but_Anzeigefilter.Size = New System.Drawing.Size(150, 29)
        Me.but_Anzeigefilter.TabIndex = 3
        Me.but_Anzeigefilter.Text = "Alle anzeigen"
        Me.but_Anzeigefilter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Datenabgleich
        '
        Me.but_Datenabgleich.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Office2003
        Me.but_Datenabgleich.DropDownContextMenu = Me.ContMen_Abgleich
        Me.but_Datenabgleich.Image = My.Resources.Resources.document_exchange
        Me.but_Datenabgleich.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Datenabgleich.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Datenabgleich.Location = New System.Drawing.Point(158, 2)
        Me.but_Datenabgleich.Name = "but_Datenabgleich"
        Me.but_Datenabgleich.Size = New System.Drawing.Size(125, 29)
        Me.but_Datenabgleich.TabIndex = 1
        Me.but_Datenabgleich.Text = "Datenabgleich"
        Me.but_Datenabgleich.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Anzeigefilter
        '
        Me.tb_Anzeigefilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Anzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Anzeigefilter.ForeColor = System.Drawing.Color.Gray
        Me.tb_Anzeigefilter.Location = New System.Drawing.Point(635, 4)
        Me.tb_Anzeigefilter.MaxLength = 50
        Me.tb_Anzeigefilter.Name = "tb_Anzeigefilter"
        Me.tb_Anzeigefilter.Size = New System.Drawing.Size(144, 23)
        Me.tb_Anzeigefilter.TabIndex = 4
        Me.tb_Anzeigefilter.Text = "Anzeigefilter ..."
        Me.tb_Anzeigefilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tb_Anzeigefilter.Visible = False
        '
        'but_Datenabgleich_Kontext
        '
        Me.but_Datenabgleich_Kontext.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Datenabgleich_Kontext.DropDownContextMenu = Me.ContMen_Abgleich
        Me.but_Datenabgleich_Kontext.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Datenabgleich_Kontext.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Datenabgleich_Kontext.Location = New System.Drawing.Point(282, 2)
        Me.but_Datenabgleich_Kontext.Name = "but_Datenabgleich_Kontext"
        Me.but_Datenabgleich_Kontext.Size = New System.Drawing.Size(35, 29)
        Me.but_Datenabgleich_Kontext.TabIndex = 7
        Me.but_Datenabgleich_Kontext.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_HistoryDBs
        '
        Me.lbl_HistoryDBs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_HistoryDBs.Location = New System.Drawing.Point(3, 248)
        Me.lbl_HistoryDBs.Name = "lbl_HistoryDBs"
        Me.lbl_HistoryDBs.Size = New System.Drawing.Size(394, 27)
        Me.lbl_HistoryDBs.TabIndex = 8
        Me.lbl_HistoryDBs.Text = "Es sind noch ältere archivierte Daten vorhanden:"
        Me.lbl_HistoryDBs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_HistoryDBs.Visible = False
        '
        'cb_HistoryDBs
        '
        Me.cb_HistoryDBs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_HistoryDBs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_HistoryDBs.FormattingEnabled = True
        Me.cb_HistoryDBs.Items.AddRange(New Object() {"Aktive History Datenbank"})
        Me.cb_HistoryDBs.Location = New System.Drawing.Point(403, 250)
        Me.cb_HistoryDBs.Name = "cb_HistoryDBs"
        Me.cb_HistoryDBs.Size = New System.Drawing.Size(366, 24)
        Me.cb_HistoryDBs.TabIndex = 9
        Me.cb_HistoryDBs.Visible = False
        '
        'frmAuftragsuebersicht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(782, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.Grid_LokalAufträge)
        Me.Controls.Add(Me.but_Datenabgleich_Kontext)
        Me.Controls.Add(Me.tb_Anzeigefilter)
        Me.Controls.Add(Me.but_Datenabgleich)
        Me.Controls.Add(Me.but_Anzeigefilter)
        Me.Controls.Add(Me.but_Auftrag)
        Me.Controls.Add(Me.TabControl_Auftragsdetails)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.cb_HistoryDBs)
        Me.Controls.Add(Me.lbl_HistoryDBs)
        Me.Controls.Add(Me.TopRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAuftragsuebersicht"
        Me.Text = "Übersicht Montageaufträge"
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Auftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Filter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContMen_Abgleich, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Auftragsdetails.ResumeLayout(False)
        Me.tab_Details.ResumeLayout(False)
        Me.tab_Details.PerformLayout()
        Me.tab_Adresse.ResumeLayout(False)
        Me.tab_Adresse.PerformLayout()
        Me.tab_Termin.ResumeLayout(False)
        Me.tab_Termin.PerformLayout()
        Me.tab_Bemerkung.ResumeLayout(False)
        Me.tab_Bemerkung.PerformLayout()
        Me.tab_Einsatzinfos.ResumeLayout(False)
        Me.tab_Einsatzinfos.PerformLayout()
        CType(Me.pb_Ampelkennzeichen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_AktionIndividuell1.ResumeLayout(False)
        Me.tab_AktionIndividuell2.ResumeLayout(False)
        Me.tab_Aktionen.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
