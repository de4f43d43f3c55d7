<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragNeu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragNeu))
        Me.but_Anlegen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Name = New System.Windows.Forms.TextBox()
        Me.but_AdressRecherche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Auftraggeber = New System.Windows.Forms.Label()
        Me.tb_Auftraggeber = New System.Windows.Forms.TextBox()
        Me.lbl_PLZOrt = New System.Windows.Forms.Label()
        Me.lbl_Strasse = New System.Windows.Forms.Label()
        Me.tb_Ort = New System.Windows.Forms.TextBox()
        Me.tb_PLZ = New System.Windows.Forms.TextBox()
        Me.tb_Strasse = New System.Windows.Forms.TextBox()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.cal_Terminvereinbarung = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cb_Terminvereinbarung = New System.Windows.Forms.CheckBox()
        Me.gb_Auftrag = New System.Windows.Forms.GroupBox()
        Me.lbl_AbtBez = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb_Kategorie = New System.Windows.Forms.TextBox()
        Me.num_AbtNr = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tb_Bemerkungen = New System.Windows.Forms.TextBox()
        Me.tb_Betreff = New System.Windows.Forms.TextBox()
        Me.lbl_Bemerkungen = New System.Windows.Forms.Label()
        Me.lbl_Betreff = New System.Windows.Forms.Label()
        Me.Tab_Zusatzdaten = New System.Windows.Forms.TabControl()
        Me.tab_Adressdaten = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_ExtAuftragsnr = New System.Windows.Forms.TextBox()
        Me.but_AnzeigeLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Kontakt1 = New System.Windows.Forms.Label()
        Me.lbl_Kontakt2 = New System.Windows.Forms.Label()
        Me.lbl_Kontakt3 = New System.Windows.Forms.Label()
        Me.tb_Kontakt3 = New System.Windows.Forms.TextBox()
        Me.tb_Kontakt2 = New System.Windows.Forms.TextBox()
        Me.tb_Kontakt1 = New System.Windows.Forms.TextBox()
        Me.lbl_Zusatz = New System.Windows.Forms.Label()
        Me.tb_Zusatz = New System.Windows.Forms.TextBox()
        Me.lbl_Vorname = New System.Windows.Forms.Label()
        Me.tb_Vorname = New System.Windows.Forms.TextBox()
        Me.lbl_AdrNrGes = New System.Windows.Forms.Label()
        Me.tab_RechAdr = New System.Windows.Forms.TabPage()
        Me.lbl_RechAdrHinweis = New System.Windows.Forms.Label()
        Me.but_RechAnzeigeLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_RechKontakt1 = New System.Windows.Forms.Label()
        Me.lbl_RechKontakt2 = New System.Windows.Forms.Label()
        Me.lbl_RechKontakt3 = New System.Windows.Forms.Label()
        Me.tb_RechKontakt3 = New System.Windows.Forms.TextBox()
        Me.tb_RechKontakt2 = New System.Windows.Forms.TextBox()
        Me.tb_RechKontakt1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_RechZusatz = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb_RechVorname = New System.Windows.Forms.TextBox()
        Me.lbl_RechAdrNrGes = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.but_RechAdressRecherche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_RechName = New System.Windows.Forms.TextBox()
        Me.tb_RechStrasse = New System.Windows.Forms.TextBox()
        Me.tb_RechPLZ = New System.Windows.Forms.TextBox()
        Me.tb_RechOrt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tab_Termindaten = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cal_TerminvereinbarungBis = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.tab_WartAnlagedaten = New System.Windows.Forms.TabPage()
        Me.but_WartAnzeigeLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_WartungRecherche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_AnlagenNr = New System.Windows.Forms.TextBox()
        Me.lbl_AnlagenNr = New System.Windows.Forms.Label()
        Me.pb_Overview = New System.Windows.Forms.PictureBox()
        Me.but_Kopie = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Textbaustein = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Auftrag.SuspendLayout()
        CType(Me.num_AbtNr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Zusatzdaten.SuspendLayout()
        Me.tab_Adressdaten.SuspendLayout()
        Me.tab_RechAdr.SuspendLayout()
        Me.tab_Termindaten.SuspendLayout()
        Me.tab_WartAnlagedaten.SuspendLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Anlegen
        '
        Me.but_Anlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Anlegen.Image = My.Resources.Resources.document_add
        Me.but_Anlegen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Anlegen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Anlegen.Location = New System.Drawing.Point(2, 2)
        Me.but_Anlegen.Name = "but_Anlegen"
        Me.but_Anlegen.Size = New System.Drawing.Size(150, 29)
        Me.but_Anlegen.TabIndex = 2
        Me.but_Anlegen.Text = "Anlegen"
        Me.but_Anlegen.ToolTipText = "Legt den neuen Arbeitsauftrag an und schliesst dieses Fenster"
        Me.but_Anlegen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.document_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Neuanlage ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Name
        '
        Me.tb_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Name.Location = New System.Drawing.Point(104, 39)
        Me.tb_Name.MaxLength = 50
        Me.tb_Name.Name = "tb_Name"
        Me.tb_Name.Size = New System.Drawing.Size(270, 23)
        Me.tb_Name.TabIndex = 0
        '
        'but_AdressRecherche
        '
        Me.but_AdressRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_AdressRecherche.Icon = CType(resources.GetObject("but_AdressRecherche.Icon"), System.Drawing.Icon)
        Me.but_AdressRecherche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AdressRecherche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AdressRecherche.Location = New System.Drawing.Point(3, 3)
        Me.but_AdressRecherche.Name = "but_AdressRecherche"
        Me.but_AdressRecherche.Size = New System.Drawing.Size(43, 29)
        Me.but_AdressRecherche.TabIndex = 12
        Me.but_AdressRecherche.ToolTipText = "Auswahl einer Adresse aus dem Hauptsystem (Verbindung erforderlich)"
        Me.but_AdressRecherche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Auftraggeber
        '
        Me.lbl_Auftraggeber.AutoSize = True
        Me.lbl_Auftraggeber.Location = New System.Drawing.Point(3, 293)
        Me.lbl_Auftraggeber.Name = "lbl_Auftraggeber"
        Me.lbl_Auftraggeber.Size = New System.Drawing.Size(95, 17)
        Me.lbl_Auftraggeber.TabIndex = 18
        Me.lbl_Auftraggeber.Text = "Auftraggeber:"
        Me.lbl_Auftraggeber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Auftraggeber
        '
        Me.tb_Auftraggeber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Auftraggeber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Auftraggeber.Location = New System.Drawing.Point(104, 290)
        Me.tb_Auftraggeber.MaxLength = 50
        Me.tb_Auftraggeber.Name = "tb_Auftraggeber"
        Me.tb_Auftraggeber.Size = New System.Drawing.Size(270, 23)
        Me.tb_Auftraggeber.TabIndex = 9
        '
        'lbl_PLZOrt
        '
        Me.lbl_PLZOrt.AutoSize = True
        Me.lbl_PLZOrt.Location = New System.Drawing.Point(3, 158)
        Me.lbl_PLZOrt.Name = "lbl_PLZOrt"
        Me.lbl_PLZOrt.Size = New System.Drawing.Size(62, 17)
        Me.lbl_PLZOrt.TabIndex = 14
        Me.lbl_PLZOrt.Text = "PLZ/Ort:"
        Me.lbl_PLZOrt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Strasse
        '
        Me.lbl_Strasse.AutoSize = True
        Me.lbl_Strasse.Location = New System.Drawing.Point(3, 129)
        Me.lbl_Strasse.Name = "lbl_Strasse"
        Me.lbl_Strasse.Size = New System.Drawing.Size(60, 17)
        Me.lbl_Strasse.TabIndex = 13
        Me.lbl_Strasse.Text = "Strasse:"
        Me.lbl_Strasse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Ort
        '
        Me.tb_Ort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Ort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Ort.Location = New System.Drawing.Point(171, 155)
        Me.tb_Ort.MaxLength = 50
        Me.tb_Ort.Name = "tb_Ort"
        Me.tb_Ort.Size = New System.Drawing.Size(203, 23)
        Me.tb_Ort.TabIndex = 5
        '
        'tb_PLZ
        '
        Me.tb_PLZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_PLZ.Location = New System.Drawing.Point(104, 155)
        Me.tb_PLZ.MaxLength = 10
        Me.tb_PLZ.Name = "tb_PLZ"
        Me.tb_PLZ.Size = New System.Drawing.Size(60, 23)
        Me.tb_PLZ.TabIndex = 4
        '
        'tb_Strasse
        '
        Me.tb_Strasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Strasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Strasse.Location = New System.Drawing.Point(104, 126)
        Me.tb_Strasse.MaxLength = 50
        Me.tb_Strasse.Name = "tb_Strasse"
        Me.tb_Strasse.Size = New System.Drawing.Size(270, 23)
        Me.tb_Strasse.TabIndex = 3
        '
        'lbl_Name
        '
        Me.lbl_Name.AutoSize = True
        Me.lbl_Name.Location = New System.Drawing.Point(3, 42)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(49, 17)
        Me.lbl_Name.TabIndex = 9
        Me.lbl_Name.Text = "Name:"
        Me.lbl_Name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cal_Terminvereinbarung
        '
        Me.cal_Terminvereinbarung.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_Terminvereinbarung.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_Terminvereinbarung.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_Terminvereinbarung.Enabled = False
        Me.cal_Terminvereinbarung.Location = New System.Drawing.Point(59, 66)
        Me.cal_Terminvereinbarung.MinuteIncrement = 15
        Me.cal_Terminvereinbarung.Name = "cal_Terminvereinbarung"
        Me.cal_Terminvereinbarung.ShowUpDown = True
        Me.cal_Terminvereinbarung.Size = New System.Drawing.Size(200, 23)
        Me.cal_Terminvereinbarung.TabIndex = 1
        Me.cal_Terminvereinbarung.TodayButtonText = "Heute"
        Me.cal_Terminvereinbarung.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'cb_Terminvereinbarung
        '
        Me.cb_Terminvereinbarung.AutoSize = True
        Me.cb_Terminvereinbarung.Location = New System.Drawing.Point(6, 39)
        Me.cb_Terminvereinbarung.Name = "cb_Terminvereinbarung"
        Me.cb_Terminvereinbarung.Size = New System.Drawing.Size(181, 21)
        Me.cb_Terminvereinbarung.TabIndex = 0
        Me.cb_Terminvereinbarung.Text = "Termin wurde vereinbart"
        Me.cb_Terminvereinbarung.UseVisualStyleBackColor = True
        '
        'gb_Auftrag
        '
        Me.gb_Auftrag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Auftrag.Controls.Add(Me.lbl_AbtBez)
        Me.gb_Auftrag.Controls.Add(Me.Label5)
        Me.gb_Auftrag.Controls.Add(Me.tb_Kategorie)
        Me.gb_Auftrag.Controls.Add(Me.num_AbtNr)
        Me.gb_Auftrag.Controls.Add(Me.Label3)
        Me.gb_Auftrag.Controls.Add(Me.tb_Bemerkungen)
        Me.gb_Auftrag.Controls.Add(Me.tb_Betreff)
        Me.gb_Auftrag.Controls.Add(Me.lbl_Bemerkungen)
        Me.gb_Auftrag.Controls.Add(Me.lbl_Betreff)
        Me.gb_Auftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Auftrag.Location = New System.Drawing.Point(2, 33)
        Me.gb_Auftrag.Name = "gb_Auftrag"
        Me.gb_Auftrag.Size = New System.Drawing.Size(379, 422)
        Me.gb_Auftrag.TabIndex = 0
        Me.gb_Auftrag.TabStop = False
        Me.gb_Auftrag.Text = "Auftragsdaten"
        '
        'lbl_AbtBez
        '
        Me.lbl_AbtBez.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_AbtBez.AutoSize = True
        Me.lbl_AbtBez.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AbtBez.Location = New System.Drawing.Point(6, 397)
        Me.lbl_AbtBez.Name = "lbl_AbtBez"
        Me.lbl_AbtBez.Size = New System.Drawing.Size(10, 13)
        Me.lbl_AbtBez.TabIndex = 7
        Me.lbl_AbtBez.Text = "-"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(233, 368)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Kategorie:"
        Me.Label5.Visible = False
        '
        'tb_Kategorie
        '
        Me.tb_Kategorie.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_Kategorie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kategorie.Location = New System.Drawing.Point(313, 366)
        Me.tb_Kategorie.MaxLength = 10
        Me.tb_Kategorie.Name = "tb_Kategorie"
        Me.tb_Kategorie.Size = New System.Drawing.Size(60, 23)
        Me.tb_Kategorie.TabIndex = 5
        Me.tb_Kategorie.Visible = False
        '
        'num_AbtNr
        '
        Me.num_AbtNr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.num_AbtNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.num_AbtNr.Location = New System.Drawing.Point(109, 366)
        Me.num_AbtNr.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.num_AbtNr.Name = "num_AbtNr"
        Me.num_AbtNr.Size = New System.Drawing.Size(93, 23)
        Me.num_AbtNr.TabIndex = 3
        Me.num_AbtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Abteilung Nr.:"
        '
        'tb_Bemerkungen
        '
        Me.tb_Bemerkungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkungen.Location = New System.Drawing.Point(6, 276)
        Me.tb_Bemerkungen.MaxLength = 255
        Me.tb_Bemerkungen.Multiline = True
        Me.tb_Bemerkungen.Name = "tb_Bemerkungen"
        Me.tb_Bemerkungen.Size = New System.Drawing.Size(367, 80)
        Me.tb_Bemerkungen.TabIndex = 1
        '
        'tb_Betreff
        '
        Me.tb_Betreff.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff.Location = New System.Drawing.Point(6, 64)
        Me.tb_Betreff.MaxLength = 255
        Me.tb_Betreff.Multiline = True
        Me.tb_Betreff.Name = "tb_Betreff"
        Me.tb_Betreff.Size = New System.Drawing.Size(367, 184)
        Me.tb_Betreff.TabIndex = 0
        '
        'lbl_Bemerkungen
        '
        Me.lbl_Bemerkungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Bemerkungen.AutoSize = True
        Me.lbl_Bemerkungen.Location = New System.Drawing.Point(6, 251)
        Me.lbl_Bemerkungen.Name = "lbl_Bemerkungen"
        Me.lbl_Bemerkungen.Size = New System.Drawing.Size(210, 17)
        Me.lbl_Bemerkungen.TabIndex = 1
        Me.lbl_Bemerkungen.Text = "Interne Bemerkungen fürs Büro:"
        '
        'lbl_Betreff
        '
        Me.lbl_Betreff.AutoSize = True
        Me.lbl_Betreff.Location = New System.Drawing.Point(6, 35)
        Me.lbl_Betreff.Name = "lbl_Betreff"
        Me.lbl_Betreff.Size = New System.Drawing.Size(169, 17)
        Me.lbl_Betreff.TabIndex = 0
        Me.lbl_Betreff.Text = "Betreff / auszuf. Arbeiten:"
        '
        'Tab_Zusatzdaten
        '
        Me.Tab_Zusatzdaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_Adressdaten)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_RechAdr)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_Termindaten)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_WartAnlagedaten)
        Me.Tab_Zusatzdaten.ItemSize = New System.Drawing.Size(63, 25)
        Me.Tab_Zusatzdaten.Location = New System.Drawing.Point(381, 33)
        Me.Tab_Zusatzdaten.Name = "Tab_Zusatzdaten"
        Me.Tab_Zusatzdaten.SelectedIndex = 0
        Me.Tab_Zusatzdaten.Size = New System.Drawing.Size(390, 422)
        Me.Tab_Zusatzdaten.TabIndex = 0
        '
        'tab_Adressdaten
        '
        Me.tab_Adressdaten.Controls.Add(Me.Label4)
        Me.tab_Adressdaten.Controls.Add(Me.tb_ExtAuftragsnr)
        Me.tab_Adressdaten.Controls.Add(Me.but_AnzeigeLeeren)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Kontakt1)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Kontakt2)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Kontakt3)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Kontakt3)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Kontakt2)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Kontakt1)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Zusatz)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Zusatz)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Vorname)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Vorname)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_AdrNrGes)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Name)
        Me.tab_Adressdaten.Controls.Add(Me.but_AdressRecherche)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Auftraggeber)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Name)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Auftraggeber)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Strasse)
        Me.tab_Adressdaten.Controls.Add(Me.tb_PLZ)
        Me.tab_Adressdaten.Controls.Add(Me.tb_Ort)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_Strasse)
        Me.tab_Adressdaten.Controls.Add(Me.lbl_PLZOrt)
        Me.tab_Adressdaten.Location = New System.Drawing.Point(4, 29)
        Me.tab_Adressdaten.Name = "tab_Adressdaten"
        Me.tab_Adressdaten.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Adressdaten.Size = New System.Drawing.Size(382, 389)
        Me.tab_Adressdaten.TabIndex = 0
        Me.tab_Adressdaten.Text = "Adresse"
        Me.tab_Adressdaten.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 321)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Ext. AuftrNr.:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_ExtAuftragsnr
        '
        Me.tb_ExtAuftragsnr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_ExtAuftragsnr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ExtAuftragsnr.Location = New System.Drawing.Point(104, 319)
        Me.tb_ExtAuftragsnr.MaxLength = 50
        Me.tb_ExtAuftragsnr.Name = "tb_ExtAuftragsnr"
        Me.tb_ExtAuftragsnr.Size = New System.Drawing.Size(270, 23)
        Me.tb_ExtAuftragsnr.TabIndex = 10
        '
        'but_AnzeigeLeeren
        '
        Me.but_AnzeigeLeeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_AnzeigeLeeren.Icon = CType(resources.GetObject("but_AnzeigeLeeren.Icon"), System.Drawing.Icon)
        Me.but_AnzeigeLeeren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AnzeigeLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AnzeigeLeeren.Location = New System.Drawing.Point(52, 3)
        Me.but_AnzeigeLeeren.Name = "but_AnzeigeLeeren"
        Me.but_AnzeigeLeeren.Size = New System.Drawing.Size(43, 29)
        Me.but_AnzeigeLeeren.TabIndex = 11
        Me.but_AnzeigeLeeren.ToolTipText = "Leert die Adressanzeige"
        Me.but_AnzeigeLeeren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Kontakt1
        '
        Me.lbl_Kontakt1.Location = New System.Drawing.Point(3, 203)
        Me.lbl_Kontakt1.Name = "lbl_Kontakt1"
        Me.lbl_Kontakt1.Size = New System.Drawing.Size(95, 23)
        Me.lbl_Kontakt1.TabIndex = 32
        Me.lbl_Kontakt1.Text = "Tel.:"
        Me.lbl_Kontakt1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Kontakt2
        '
        Me.lbl_Kontakt2.Location = New System.Drawing.Point(3, 232)
        Me.lbl_Kontakt2.Name = "lbl_Kontakt2"
        Me.lbl_Kontakt2.Size = New System.Drawing.Size(95, 23)
        Me.lbl_Kontakt2.TabIndex = 31
        Me.lbl_Kontakt2.Text = "Mobil:"
        Me.lbl_Kontakt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Kontakt3
        '
        Me.lbl_Kontakt3.Location = New System.Drawing.Point(3, 261)
        Me.lbl_Kontakt3.Name = "lbl_Kontakt3"
        Me.lbl_Kontakt3.Size = New System.Drawing.Size(95, 23)
        Me.lbl_Kontakt3.TabIndex = 30
        Me.lbl_Kontakt3.Text = "Email:"
        Me.lbl_Kontakt3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Kontakt3
        '
        Me.tb_Kontakt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt3.Location = New System.Drawing.Point(104, 261)
        Me.tb_Kontakt3.MaxLength = 50
        Me.tb_Kontakt3.Name = "tb_Kontakt3"
        Me.tb_Kontakt3.Size = New System.Drawing.Size(270, 23)
        Me.tb_Kontakt3.TabIndex = 8
        '
        'tb_Kontakt2
        '
        Me.tb_Kontakt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt2.Location = New System.Drawing.Point(104, 232)
        Me.tb_Kontakt2.MaxLength = 50
        Me.tb_Kontakt2.Name = "tb_Kontakt2"
        Me.tb_Kontakt2.Size = New System.Drawing.Size(270, 23)
        Me.tb_Kontakt2.TabIndex = 7
        '
        'tb_Kontakt1
        '
        Me.tb_Kontakt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Kontakt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kontakt1.Location = New System.Drawing.Point(104, 203)
        Me.tb_Kontakt1.MaxLength = 50
        Me.tb_Kontakt1.Name = "tb_Kontakt1"
        Me.tb_Kontakt1.Size = New System.Drawing.Size(270, 23)
        Me.tb_Kontakt1.TabIndex = 6
        '
        'lbl_Zusatz
        '
        Me.lbl_Zusatz.AutoSize = True
        Me.lbl_Zusatz.Location = New System.Drawing.Point(3, 100)
        Me.lbl_Zusatz.Name = "lbl_Zusatz"
        Me.lbl_Zusatz.Size = New System.Drawing.Size(55, 17)
        Me.lbl_Zusatz.TabIndex = 24
        Me.lbl_Zusatz.Text = "Zusatz:"
        Me.lbl_Zusatz.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Zusatz
        '
        Me.tb_Zusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Zusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Zusatz.Location = New System.Drawing.Point(104, 97)
        Me.tb_Zusatz.MaxLength = 50
        Me.tb_Zusatz.Name = "tb_Zusatz"
        Me.tb_Zusatz.Size = New System.Drawing.Size(270, 23)
        Me.tb_Zusatz.TabIndex = 2
        '
        'lbl_Vorname
        '
        Me.lbl_Vorname.AutoSize = True
        Me.lbl_Vorname.Location = New System.Drawing.Point(3, 71)
        Me.lbl_Vorname.Name = "lbl_Vorname"
        Me.lbl_Vorname.Size = New System.Drawing.Size(69, 17)
        Me.lbl_Vorname.TabIndex = 22
        Me.lbl_Vorname.Text = "Vorname:"
        Me.lbl_Vorname.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Vorname
        '
        Me.tb_Vorname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Vorname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Vorname.Location = New System.Drawing.Point(104, 68)
        Me.tb_Vorname.MaxLength = 50
        Me.tb_Vorname.Name = "tb_Vorname"
        Me.tb_Vorname.Size = New System.Drawing.Size(270, 23)
        Me.tb_Vorname.TabIndex = 1
        '
        'lbl_AdrNrGes
        '
        Me.lbl_AdrNrGes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_AdrNrGes.Location = New System.Drawing.Point(101, 2)
        Me.lbl_AdrNrGes.Name = "lbl_AdrNrGes"
        Me.lbl_AdrNrGes.Size = New System.Drawing.Size(273, 28)
        Me.lbl_AdrNrGes.TabIndex = 20
        Me.lbl_AdrNrGes.Text = "-"
        Me.lbl_AdrNrGes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tab_RechAdr
        '
        Me.tab_RechAdr.Controls.Add(Me.lbl_RechAdrHinweis)
        Me.tab_RechAdr.Controls.Add(Me.but_RechAnzeigeLeeren)
        Me.tab_RechAdr.Controls.Add(Me.lbl_RechKontakt1)
        Me.tab_RechAdr.Controls.Add(Me.lbl_RechKontakt2)
        Me.tab_RechAdr.Controls.Add(Me.lbl_RechKontakt3)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechKontakt3)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechKontakt2)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechKontakt1)
        Me.tab_RechAdr.Controls.Add(Me.Label8)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechZusatz)
        Me.tab_RechAdr.Controls.Add(Me.Label9)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechVorname)
        Me.tab_RechAdr.Controls.Add(Me.lbl_RechAdrNrGes)
        Me.tab_RechAdr.Controls.Add(Me.Label11)
        Me.tab_RechAdr.Controls.Add(Me.but_RechAdressRecherche)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechName)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechStrasse)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechPLZ)
        Me.tab_RechAdr.Controls.Add(Me.tb_RechOrt)
        Me.tab_RechAdr.Controls.Add(Me.Label12)
        Me.tab_RechAdr.Controls.Add(Me.Label13)
        Me.tab_RechAdr.Location = New System.Drawing.Point(4, 29)
        Me.tab_RechAdr.Name = "tab_RechAdr"
        Me.tab_RechAdr.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_RechAdr.Size = New System.Drawing.Size(382, 389)
        Me.tab_RechAdr.TabIndex = 3
        Me.tab_RechAdr.Text = "Rech.-Adresse"
        Me.tab_RechAdr.UseVisualStyleBackColor = True
        '
        'lbl_RechAdrHinweis
        '
        Me.lbl_RechAdrHinweis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_RechAdrHinweis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RechAdrHinweis.Location = New System.Drawing.Point(7, 292)
        Me.lbl_RechAdrHinweis.Name = "lbl_RechAdrHinweis"
        Me.lbl_RechAdrHinweis.Size = New System.Drawing.Size(367, 65)
        Me.lbl_RechAdrHinweis.TabIndex = 53
        Me.lbl_RechAdrHinweis.Text = "Tragen Sie hier - falls bekannt - die von der Montageadresse abweichende Rechnung" & _
            "sadresse ein."
        Me.lbl_RechAdrHinweis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'but_RechAnzeigeLeeren
        '
        Me.but_RechAnzeigeLeeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_RechAnzeigeLeeren.Icon = CType(resources.GetObject("but_RechAnzeigeLeeren.Icon"), System.Drawing.Icon)
        Me.but_RechAnzeigeLeeren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_RechAnzeigeLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_RechAnzeigeLeeren.Location = New System.Drawing.Point(52, 3)
        Me.but_RechAnzeigeLeeren.Name = "but_RechAnzeigeLeeren"
        Me.but_RechAnzeigeLeeren.Size = New System.Drawing.Size(43, 29)
        Me.but_RechAnzeigeLeeren.TabIndex = 43
        Me.but_RechAnzeigeLeeren.ToolTipText = "Leert die Adressanzeige"
        Me.but_RechAnzeigeLeeren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_RechKontakt1
        '
        Me.lbl_RechKontakt1.Location = New System.Drawing.Point(3, 203)
        Me.lbl_RechKontakt1.Name = "lbl_RechKontakt1"
        Me.lbl_RechKontakt1.Size = New System.Drawing.Size(95, 23)
        Me.lbl_RechKontakt1.TabIndex = 52
        Me.lbl_RechKontakt1.Text = "Tel.:"
        Me.lbl_RechKontakt1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_RechKontakt1.Visible = False
        '
        'lbl_RechKontakt2
        '
        Me.lbl_RechKontakt2.Location = New System.Drawing.Point(3, 232)
        Me.lbl_RechKontakt2.Name = "lbl_RechKontakt2"
        Me.lbl_RechKontakt2.Size = New System.Drawing.Size(95, 23)
        Me.lbl_RechKontakt2.TabIndex = 51
        Me.lbl_RechKontakt2.Text = "Mobil:"
        Me.lbl_RechKontakt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_RechKontakt2.Visible = False
        '
        'lbl_RechKontakt3
        '
        Me.lbl_RechKontakt3.Location = New System.Drawing.Point(3, 261)
        Me.lbl_RechKontakt3.Name = "lbl_RechKontakt3"
        Me.lbl_RechKontakt3.Size = New System.Drawing.Size(95, 23)
        Me.lbl_RechKontakt3.TabIndex = 50
        Me.lbl_RechKontakt3.Text = "Email:"
        Me.lbl_RechKontakt3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_RechKontakt3.Visible = False
        '
        'tb_RechKontakt3
        '
        Me.tb_RechKontakt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechKontakt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechKontakt3.Location = New System.Drawing.Point(104, 261)
        Me.tb_RechKontakt3.MaxLength = 50
        Me.tb_RechKontakt3.Name = "tb_RechKontakt3"
        Me.tb_RechKontakt3.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechKontakt3.TabIndex = 41
        Me.tb_RechKontakt3.Visible = False
        '
        'tb_RechKontakt2
        '
        Me.tb_RechKontakt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechKontakt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechKontakt2.Location = New System.Drawing.Point(104, 232)
        Me.tb_RechKontakt2.MaxLength = 50
        Me.tb_RechKontakt2.Name = "tb_RechKontakt2"
        Me.tb_RechKontakt2.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechKontakt2.TabIndex = 40
        Me.tb_RechKontakt2.Visible = False
        '
        'tb_RechKontakt1
        '
        Me.tb_RechKontakt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechKontakt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechKontakt1.Location = New System.Drawing.Point(104, 203)
        Me.tb_RechKontakt1.MaxLength = 50
        Me.tb_RechKontakt1.Name = "tb_RechKontakt1"
        Me.tb_RechKontakt1.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechKontakt1.TabIndex = 39
        Me.tb_RechKontakt1.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 17)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "Zusatz:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_RechZusatz
        '
        Me.tb_RechZusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechZusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechZusatz.Location = New System.Drawing.Point(104, 97)
        Me.tb_RechZusatz.MaxLength = 50
        Me.tb_RechZusatz.Name = "tb_RechZusatz"
        Me.tb_RechZusatz.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechZusatz.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 17)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "Vorname:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_RechVorname
        '
        Me.tb_RechVorname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechVorname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechVorname.Location = New System.Drawing.Point(104, 68)
        Me.tb_RechVorname.MaxLength = 50
        Me.tb_RechVorname.Name = "tb_RechVorname"
        Me.tb_RechVorname.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechVorname.TabIndex = 1
        '
        'lbl_RechAdrNrGes
        '
        Me.lbl_RechAdrNrGes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_RechAdrNrGes.Location = New System.Drawing.Point(101, 2)
        Me.lbl_RechAdrNrGes.Name = "lbl_RechAdrNrGes"
        Me.lbl_RechAdrNrGes.Size = New System.Drawing.Size(273, 28)
        Me.lbl_RechAdrNrGes.TabIndex = 47
        Me.lbl_RechAdrNrGes.Text = "-"
        Me.lbl_RechAdrNrGes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 17)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Name:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'but_RechAdressRecherche
        '
        Me.but_RechAdressRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_RechAdressRecherche.Icon = CType(resources.GetObject("but_RechAdressRecherche.Icon"), System.Drawing.Icon)
        Me.but_RechAdressRecherche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_RechAdressRecherche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_RechAdressRecherche.Location = New System.Drawing.Point(3, 3)
        Me.but_RechAdressRecherche.Name = "but_RechAdressRecherche"
        Me.but_RechAdressRecherche.Size = New System.Drawing.Size(43, 29)
        Me.but_RechAdressRecherche.TabIndex = 44
        Me.but_RechAdressRecherche.ToolTipText = "Auswahl einer Adresse aus dem Hauptsystem (Verbindung erforderlich)"
        Me.but_RechAdressRecherche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_RechName
        '
        Me.tb_RechName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechName.Location = New System.Drawing.Point(104, 39)
        Me.tb_RechName.MaxLength = 50
        Me.tb_RechName.Name = "tb_RechName"
        Me.tb_RechName.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechName.TabIndex = 0
        '
        'tb_RechStrasse
        '
        Me.tb_RechStrasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechStrasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechStrasse.Location = New System.Drawing.Point(104, 126)
        Me.tb_RechStrasse.MaxLength = 50
        Me.tb_RechStrasse.Name = "tb_RechStrasse"
        Me.tb_RechStrasse.Size = New System.Drawing.Size(270, 23)
        Me.tb_RechStrasse.TabIndex = 3
        '
        'tb_RechPLZ
        '
        Me.tb_RechPLZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechPLZ.Location = New System.Drawing.Point(104, 155)
        Me.tb_RechPLZ.MaxLength = 10
        Me.tb_RechPLZ.Name = "tb_RechPLZ"
        Me.tb_RechPLZ.Size = New System.Drawing.Size(60, 23)
        Me.tb_RechPLZ.TabIndex = 4
        '
        'tb_RechOrt
        '
        Me.tb_RechOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_RechOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_RechOrt.Location = New System.Drawing.Point(171, 155)
        Me.tb_RechOrt.MaxLength = 50
        Me.tb_RechOrt.Name = "tb_RechOrt"
        Me.tb_RechOrt.Size = New System.Drawing.Size(203, 23)
        Me.tb_RechOrt.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 17)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "Strasse:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 17)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "PLZ/Ort:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tab_Termindaten
        '
        Me.tab_Termindaten.Controls.Add(Me.Label2)
        Me.tab_Termindaten.Controls.Add(Me.Label1)
        Me.tab_Termindaten.Controls.Add(Me.cal_TerminvereinbarungBis)
        Me.tab_Termindaten.Controls.Add(Me.cal_Terminvereinbarung)
        Me.tab_Termindaten.Controls.Add(Me.cb_Terminvereinbarung)
        Me.tab_Termindaten.Location = New System.Drawing.Point(4, 29)
        Me.tab_Termindaten.Name = "tab_Termindaten"
        Me.tab_Termindaten.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_Termindaten.Size = New System.Drawing.Size(382, 389)
        Me.tab_Termindaten.TabIndex = 1
        Me.tab_Termindaten.Text = "Termin"
        Me.tab_Termindaten.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Bis:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Von:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cal_TerminvereinbarungBis
        '
        Me.cal_TerminvereinbarungBis.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_TerminvereinbarungBis.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_TerminvereinbarungBis.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        Me.cal_TerminvereinbarungBis.Enabled = False
        Me.cal_TerminvereinbarungBis.Location = New System.Drawing.Point(59, 95)
        Me.cal_TerminvereinbarungBis.MinuteIncrement = 15
        Me.cal_TerminvereinbarungBis.Name = "cal_TerminvereinbarungBis"
        Me.cal_TerminvereinbarungBis.ShowUpDown = True
        Me.cal_TerminvereinbarungBis.Size = New System.Drawing.Size(200, 23)
        Me.cal_TerminvereinbarungBis.TabIndex = 2
        Me.cal_TerminvereinbarungBis.TodayButtonText = "Heute"
        Me.cal_TerminvereinbarungBis.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2010
        '
        'tab_WartAnlagedaten
        '
        Me.tab_WartAnlagedaten.Controls.Add(Me.but_WartAnzeigeLeeren)
        Me.tab_WartAnlagedaten.Controls.Add(Me.but_WartungRecherche)
        Me.tab_WartAnlagedaten.Controls.Add(Me.tb_AnlagenNr)
        Me.tab_WartAnlagedaten.Controls.Add(Me.lbl_AnlagenNr)
        Me.tab_WartAnlagedaten.Location = New System.Drawing.Point(4, 29)
        Me.tab_WartAnlagedaten.Name = "tab_WartAnlagedaten"
        Me.tab_WartAnlagedaten.Size = New System.Drawing.Size(382, 389)
        Me.tab_WartAnlagedaten.TabIndex = 2
        Me.tab_WartAnlagedaten.Text = "Wart.-Anlage"
        Me.tab_WartAnlagedaten.UseVisualStyleBackColor = True
        '
        'but_WartAnzeigeLeeren
        '
        Me.but_WartAnzeigeLeeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_WartAnzeigeLeeren.Icon = CType(resources.GetObject("but_WartAnzeigeLeeren.Icon"), System.Drawing.Icon)
        Me.but_WartAnzeigeLeeren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_WartAnzeigeLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_WartAnzeigeLeeren.Location = New System.Drawing.Point(52, 3)
        Me.but_WartAnzeigeLeeren.Name = "but_WartAnzeigeLeeren"
        Me.but_WartAnzeigeLeeren.Size = New System.Drawing.Size(43, 29)
        Me.but_WartAnzeigeLeeren.TabIndex = 35
        Me.but_WartAnzeigeLeeren.ToolTipText = "Leert die Anlagen-Nr."
        Me.but_WartAnzeigeLeeren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_WartungRecherche
        '
        Me.but_WartungRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_WartungRecherche.Icon = CType(resources.GetObject("but_WartungRecherche.Icon"), System.Drawing.Icon)
        Me.but_WartungRecherche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_WartungRecherche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_WartungRecherche.Location = New System.Drawing.Point(3, 3)
        Me.but_WartungRecherche.Name = "but_WartungRecherche"
        Me.but_WartungRecherche.Size = New System.Drawing.Size(43, 29)
        Me.but_WartungRecherche.TabIndex = 34
        Me.but_WartungRecherche.ToolTipText = "Auswahl einer Wartungsanlage aus dem Hauptsystem (Verbindung erforderlich)"
        Me.but_WartungRecherche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_AnlagenNr
        '
        Me.tb_AnlagenNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AnlagenNr.Location = New System.Drawing.Point(104, 39)
        Me.tb_AnlagenNr.MaxLength = 50
        Me.tb_AnlagenNr.Name = "tb_AnlagenNr"
        Me.tb_AnlagenNr.Size = New System.Drawing.Size(270, 23)
        Me.tb_AnlagenNr.TabIndex = 11
        '
        'lbl_AnlagenNr
        '
        Me.lbl_AnlagenNr.AutoSize = True
        Me.lbl_AnlagenNr.Location = New System.Drawing.Point(4, 42)
        Me.lbl_AnlagenNr.Name = "lbl_AnlagenNr"
        Me.lbl_AnlagenNr.Size = New System.Drawing.Size(88, 17)
        Me.lbl_AnlagenNr.TabIndex = 10
        Me.lbl_AnlagenNr.Text = "Anlagen-Nr.:"
        Me.lbl_AnlagenNr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.document_new
        Me.pb_Overview.Location = New System.Drawing.Point(723, 2)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(48, 48)
        Me.pb_Overview.TabIndex = 3
        Me.pb_Overview.TabStop = False
        '
        'but_Kopie
        '
        Me.but_Kopie.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Kopie.Image = My.Resources.Resources.documents_new
        Me.but_Kopie.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Kopie.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Kopie.Location = New System.Drawing.Point(314, 2)
        Me.but_Kopie.Name = "but_Kopie"
        Me.but_Kopie.Size = New System.Drawing.Size(150, 29)
        Me.but_Kopie.TabIndex = 4
        Me.but_Kopie.Text = "Kopie vorh. A."
        Me.but_Kopie.ToolTipText = "Erstellen Sie eine Kopie eines vorhandenen Auftrags als neuen manuellen Auftrag"
        Me.but_Kopie.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Textbaustein
        '
        Me.but_Textbaustein.Enabled = False
        Me.but_Textbaustein.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Textbaustein.Image = My.Resources.Resources.text_marked
        Me.but_Textbaustein.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Textbaustein.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Textbaustein.Location = New System.Drawing.Point(469, 2)
        Me.but_Textbaustein.Name = "but_Textbaustein"
        Me.but_Textbaustein.Size = New System.Drawing.Size(150, 29)
        Me.but_Textbaustein.TabIndex = 5
        Me.but_Textbaustein.Text = "Textbaustein"
        Me.but_Textbaustein.ToolTipText = "Fügen Sie einen Textbaustein in das aktive Eingabefeld ein"
        Me.but_Textbaustein.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmAuftragNeu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.but_Textbaustein)
        Me.Controls.Add(Me.but_Kopie)
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.Tab_Zusatzdaten)
        Me.Controls.Add(Me.gb_Auftrag)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Anlegen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(788, 466)
        Me.Name = "frmAuftragNeu"
        Me.Text = "neuen, manuellen Auftrag anlegen"
        Me.gb_Auftrag.ResumeLayout(False)
        Me.gb_Auftrag.PerformLayout()
        CType(Me.num_AbtNr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Zusatzdaten.ResumeLayout(False)
        Me.tab_Adressdaten.ResumeLayout(False)
        Me.tab_Adressdaten.PerformLayout()
        Me.tab_RechAdr.ResumeLayout(False)
        Me.tab_RechAdr.PerformLayout()
        Me.tab_Termindaten.ResumeLayout(False)
        Me.tab_Termindaten.PerformLayout()
        Me.tab_WartAnlagedaten.ResumeLayout(False)
        Me.tab_WartAnlagedaten.PerformLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Anlegen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Name As System.Windows.Forms.TextBox
    Friend WithEvents gb_Auftrag As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Auftraggeber As System.Windows.Forms.Label
    Friend WithEvents tb_Auftraggeber As System.Windows.Forms.TextBox
    Friend WithEvents lbl_PLZOrt As System.Windows.Forms.Label
    Friend WithEvents lbl_Strasse As System.Windows.Forms.Label
    Friend WithEvents tb_Ort As System.Windows.Forms.TextBox
    Friend WithEvents tb_PLZ As System.Windows.Forms.TextBox
    Friend WithEvents tb_Strasse As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents cb_Terminvereinbarung As System.Windows.Forms.CheckBox
    Friend WithEvents cal_Terminvereinbarung As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents tb_Betreff As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Bemerkungen As System.Windows.Forms.Label
    Friend WithEvents lbl_Betreff As System.Windows.Forms.Label
    Friend WithEvents tb_Bemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents but_AdressRecherche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Tab_Zusatzdaten As System.Windows.Forms.TabControl
    Friend WithEvents tab_Adressdaten As System.Windows.Forms.TabPage
    Friend WithEvents lbl_AdrNrGes As System.Windows.Forms.Label
    Friend WithEvents tab_Termindaten As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Zusatz As System.Windows.Forms.Label
    Friend WithEvents tb_Zusatz As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Vorname As System.Windows.Forms.Label
    Friend WithEvents tb_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents tb_Kontakt3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Kontakt2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Kontakt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Kontakt1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Kontakt2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Kontakt3 As System.Windows.Forms.Label
    Friend WithEvents but_AnzeigeLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tab_WartAnlagedaten As System.Windows.Forms.TabPage
    Friend WithEvents tb_AnlagenNr As System.Windows.Forms.TextBox
    Friend WithEvents lbl_AnlagenNr As System.Windows.Forms.Label
    Friend WithEvents but_WartAnzeigeLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_WartungRecherche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cal_TerminvereinbarungBis As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
    Friend WithEvents but_Kopie As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Textbaustein As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents num_AbtNr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tb_ExtAuftragsnr As System.Windows.Forms.TextBox
    Friend WithEvents tab_RechAdr As System.Windows.Forms.TabPage
    Friend WithEvents but_RechAnzeigeLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_RechKontakt1 As System.Windows.Forms.Label
    Friend WithEvents lbl_RechKontakt2 As System.Windows.Forms.Label
    Friend WithEvents lbl_RechKontakt3 As System.Windows.Forms.Label
    Friend WithEvents tb_RechKontakt3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_RechKontakt2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_RechKontakt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tb_RechZusatz As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tb_RechVorname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_RechAdrNrGes As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents but_RechAdressRecherche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_RechName As System.Windows.Forms.TextBox
    Friend WithEvents tb_RechStrasse As System.Windows.Forms.TextBox
    Friend WithEvents tb_RechPLZ As System.Windows.Forms.TextBox
    Friend WithEvents tb_RechOrt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbl_RechAdrHinweis As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tb_Kategorie As System.Windows.Forms.TextBox
    Friend WithEvents lbl_AbtBez As System.Windows.Forms.Label
End Class
