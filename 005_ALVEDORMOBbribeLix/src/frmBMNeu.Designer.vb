<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBMNeu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBMNeu))
        Me.but_Anlegen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.gb_Meldungsdaten = New System.Windows.Forms.GroupBox
        Me.tb_Bemerkungen = New System.Windows.Forms.TextBox
        Me.tb_Betreff = New System.Windows.Forms.TextBox
        Me.lbl_Bemerkungen = New System.Windows.Forms.Label
        Me.lbl_Betreff = New System.Windows.Forms.Label
        Me.Tab_Zusatzdaten = New System.Windows.Forms.TabControl
        Me.tab_Baustelle = New System.Windows.Forms.TabPage
        Me.tb_Sachbearbeiter = New System.Windows.Forms.TextBox
        Me.tb_AbtNr = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tb_Wartungsanlagennummer = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tb_Montageauftragsnummer = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb_BedarfszeitpunktHinweis = New System.Windows.Forms.ComboBox
        Me.rb_BedarfszeitpunktText = New System.Windows.Forms.RadioButton
        Me.rb_BedarfszeitpunktTermin = New System.Windows.Forms.RadioButton
        Me.cb_Direktlieferung = New System.Windows.Forms.CheckBox
        Me.cal_Terminvereinbarung = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.cb_Terminvereinbarung = New System.Windows.Forms.CheckBox
        Me.cb_Vorgang = New System.Windows.Forms.ComboBox
        Me.lbl_Vorgang = New System.Windows.Forms.Label
        Me.but_ProjektAnzeigeLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_ProjektRecherche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.tb_VorgangsNr = New System.Windows.Forms.TextBox
        Me.lbl_VorgangsNr = New System.Windows.Forms.Label
        Me.pb_Overview = New System.Windows.Forms.PictureBox
        Me.but_KopieBM = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_AusMontauftrag = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.gb_Meldungsdaten.SuspendLayout()
        Me.Tab_Zusatzdaten.SuspendLayout()
        Me.tab_Baustelle.SuspendLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Anlegen
        '
        Me.but_Anlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Anlegen.Image = My.Resources.Resources.box_add
        Me.but_Anlegen.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_Anlegen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Anlegen.Location = New System.Drawing.Point(2, 2)
        Me.but_Anlegen.Name = "but_Anlegen"
        Me.but_Anlegen.Size = New System.Drawing.Size(150, 29)
        Me.but_Anlegen.TabIndex = 1
        Me.but_Anlegen.Text = "Anlegen"
        Me.but_Anlegen.ToolTipText = "Legt die neue Bedarfsmeldung an und schliesst dieses Fenster"
        Me.but_Anlegen.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.box_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 2
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Neuanlage ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'gb_Meldungsdaten
        '
        Me.gb_Meldungsdaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Meldungsdaten.Controls.Add(Me.tb_Bemerkungen)
        Me.gb_Meldungsdaten.Controls.Add(Me.tb_Betreff)
        Me.gb_Meldungsdaten.Controls.Add(Me.lbl_Bemerkungen)
        Me.gb_Meldungsdaten.Controls.Add(Me.lbl_Betreff)
        Me.gb_Meldungsdaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Meldungsdaten.Location = New System.Drawing.Point(2, 33)
        Me.gb_Meldungsdaten.Name = "gb_Meldungsdaten"
        Me.gb_Meldungsdaten.Size = New System.Drawing.Size(457, 394)
        Me.gb_Meldungsdaten.TabIndex = 0
        Me.gb_Meldungsdaten.TabStop = False
        Me.gb_Meldungsdaten.Text = "Daten zur Bedarfsmeldung"
        '
        'tb_Bemerkungen
        '
        Me.tb_Bemerkungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkungen.Location = New System.Drawing.Point(6, 150)
        Me.tb_Bemerkungen.MaxLength = 255
        Me.tb_Bemerkungen.Multiline = True
        Me.tb_Bemerkungen.Name = "tb_Bemerkungen"
        Me.tb_Bemerkungen.Size = New System.Drawing.Size(445, 238)
        Me.tb_Bemerkungen.TabIndex = 1
        '
        'tb_Betreff
        '
        Me.tb_Betreff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff.Location = New System.Drawing.Point(6, 64)
        Me.tb_Betreff.MaxLength = 40
        Me.tb_Betreff.Multiline = True
        Me.tb_Betreff.Name = "tb_Betreff"
        Me.tb_Betreff.Size = New System.Drawing.Size(445, 53)
        Me.tb_Betreff.TabIndex = 0
        '
        'lbl_Bemerkungen
        '
        Me.lbl_Bemerkungen.AutoSize = True
        Me.lbl_Bemerkungen.Location = New System.Drawing.Point(6, 120)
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
        Me.lbl_Betreff.Size = New System.Drawing.Size(54, 17)
        Me.lbl_Betreff.TabIndex = 0
        Me.lbl_Betreff.Text = "Betreff:"
        '
        'Tab_Zusatzdaten
        '
        Me.Tab_Zusatzdaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_Baustelle)
        Me.Tab_Zusatzdaten.ItemSize = New System.Drawing.Size(68, 25)
        Me.Tab_Zusatzdaten.Location = New System.Drawing.Point(465, 33)
        Me.Tab_Zusatzdaten.Name = "Tab_Zusatzdaten"
        Me.Tab_Zusatzdaten.SelectedIndex = 0
        Me.Tab_Zusatzdaten.Size = New System.Drawing.Size(306, 394)
        Me.Tab_Zusatzdaten.TabIndex = 0
        '
        'tab_Baustelle
        '
        Me.tab_Baustelle.Controls.Add(Me.tb_Sachbearbeiter)
        Me.tab_Baustelle.Controls.Add(Me.tb_AbtNr)
        Me.tab_Baustelle.Controls.Add(Me.Label3)
        Me.tab_Baustelle.Controls.Add(Me.tb_Wartungsanlagennummer)
        Me.tab_Baustelle.Controls.Add(Me.Label2)
        Me.tab_Baustelle.Controls.Add(Me.tb_Montageauftragsnummer)
        Me.tab_Baustelle.Controls.Add(Me.Label1)
        Me.tab_Baustelle.Controls.Add(Me.cb_BedarfszeitpunktHinweis)
        Me.tab_Baustelle.Controls.Add(Me.rb_BedarfszeitpunktText)
        Me.tab_Baustelle.Controls.Add(Me.rb_BedarfszeitpunktTermin)
        Me.tab_Baustelle.Controls.Add(Me.cb_Direktlieferung)
        Me.tab_Baustelle.Controls.Add(Me.cal_Terminvereinbarung)
        Me.tab_Baustelle.Controls.Add(Me.cb_Terminvereinbarung)
        Me.tab_Baustelle.Controls.Add(Me.cb_Vorgang)
        Me.tab_Baustelle.Controls.Add(Me.lbl_Vorgang)
        Me.tab_Baustelle.Controls.Add(Me.but_ProjektAnzeigeLeeren)
        Me.tab_Baustelle.Controls.Add(Me.but_ProjektRecherche)
        Me.tab_Baustelle.Controls.Add(Me.tb_VorgangsNr)
        Me.tab_Baustelle.Controls.Add(Me.lbl_VorgangsNr)
        Me.tab_Baustelle.Location = New System.Drawing.Point(4, 29)
        Me.tab_Baustelle.Name = "tab_Baustelle"
        Me.tab_Baustelle.Size = New System.Drawing.Size(298, 361)
        Me.tab_Baustelle.TabIndex = 2
        Me.tab_Baustelle.Text = "Baustelle"
        Me.tab_Baustelle.UseVisualStyleBackColor = True
        '
        'tb_Sachbearbeiter
        '
        Me.tb_Sachbearbeiter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sachbearbeiter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sachbearbeiter.Location = New System.Drawing.Point(207, 156)
        Me.tb_Sachbearbeiter.MaxLength = 10
        Me.tb_Sachbearbeiter.Name = "tb_Sachbearbeiter"
        Me.tb_Sachbearbeiter.ReadOnly = True
        Me.tb_Sachbearbeiter.Size = New System.Drawing.Size(83, 23)
        Me.tb_Sachbearbeiter.TabIndex = 50
        '
        'tb_AbtNr
        '
        Me.tb_AbtNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AbtNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AbtNr.Location = New System.Drawing.Point(118, 156)
        Me.tb_AbtNr.MaxLength = 10
        Me.tb_AbtNr.Name = "tb_AbtNr"
        Me.tb_AbtNr.ReadOnly = True
        Me.tb_AbtNr.Size = New System.Drawing.Size(83, 23)
        Me.tb_AbtNr.TabIndex = 49
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 17)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Abt./Sachb.:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Wartungsanlagennummer
        '
        Me.tb_Wartungsanlagennummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Wartungsanlagennummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Wartungsanlagennummer.Location = New System.Drawing.Point(118, 98)
        Me.tb_Wartungsanlagennummer.MaxLength = 50
        Me.tb_Wartungsanlagennummer.Name = "tb_Wartungsanlagennummer"
        Me.tb_Wartungsanlagennummer.ReadOnly = True
        Me.tb_Wartungsanlagennummer.Size = New System.Drawing.Size(173, 23)
        Me.tb_Wartungsanlagennummer.TabIndex = 47
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 17)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Wart.-Anlage.:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Montageauftragsnummer
        '
        Me.tb_Montageauftragsnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Montageauftragsnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Montageauftragsnummer.Location = New System.Drawing.Point(118, 127)
        Me.tb_Montageauftragsnummer.MaxLength = 50
        Me.tb_Montageauftragsnummer.Name = "tb_Montageauftragsnummer"
        Me.tb_Montageauftragsnummer.ReadOnly = True
        Me.tb_Montageauftragsnummer.Size = New System.Drawing.Size(173, 23)
        Me.tb_Montageauftragsnummer.TabIndex = 45
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Montageauftr.:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cb_BedarfszeitpunktHinweis
        '
        Me.cb_BedarfszeitpunktHinweis.Enabled = False
        Me.cb_BedarfszeitpunktHinweis.FormattingEnabled = True
        Me.cb_BedarfszeitpunktHinweis.Items.AddRange(New Object() {"sofort", "Vormittag", "Nachmittag"})
        Me.cb_BedarfszeitpunktHinweis.Location = New System.Drawing.Point(30, 301)
        Me.cb_BedarfszeitpunktHinweis.MaxLength = 15
        Me.cb_BedarfszeitpunktHinweis.Name = "cb_BedarfszeitpunktHinweis"
        Me.cb_BedarfszeitpunktHinweis.Size = New System.Drawing.Size(186, 24)
        Me.cb_BedarfszeitpunktHinweis.TabIndex = 43
        '
        'rb_BedarfszeitpunktText
        '
        Me.rb_BedarfszeitpunktText.AutoSize = True
        Me.rb_BedarfszeitpunktText.Enabled = False
        Me.rb_BedarfszeitpunktText.Location = New System.Drawing.Point(30, 274)
        Me.rb_BedarfszeitpunktText.Name = "rb_BedarfszeitpunktText"
        Me.rb_BedarfszeitpunktText.Size = New System.Drawing.Size(78, 21)
        Me.rb_BedarfszeitpunktText.TabIndex = 42
        Me.rb_BedarfszeitpunktText.Text = "Hinweis:"
        Me.rb_BedarfszeitpunktText.UseVisualStyleBackColor = True
        '
        'rb_BedarfszeitpunktTermin
        '
        Me.rb_BedarfszeitpunktTermin.AutoSize = True
        Me.rb_BedarfszeitpunktTermin.Checked = True
        Me.rb_BedarfszeitpunktTermin.Enabled = False
        Me.rb_BedarfszeitpunktTermin.Location = New System.Drawing.Point(30, 218)
        Me.rb_BedarfszeitpunktTermin.Name = "rb_BedarfszeitpunktTermin"
        Me.rb_BedarfszeitpunktTermin.Size = New System.Drawing.Size(74, 21)
        Me.rb_BedarfszeitpunktTermin.TabIndex = 41
        Me.rb_BedarfszeitpunktTermin.TabStop = True
        Me.rb_BedarfszeitpunktTermin.Text = "Termin:"
        Me.rb_BedarfszeitpunktTermin.UseVisualStyleBackColor = True
        '
        'cb_Direktlieferung
        '
        Me.cb_Direktlieferung.AutoSize = True
        Me.cb_Direktlieferung.Location = New System.Drawing.Point(6, 331)
        Me.cb_Direktlieferung.Name = "cb_Direktlieferung"
        Me.cb_Direktlieferung.Size = New System.Drawing.Size(205, 21)
        Me.cb_Direktlieferung.TabIndex = 40
        Me.cb_Direktlieferung.Text = "Direktlieferung auf Baustelle"
        Me.cb_Direktlieferung.UseVisualStyleBackColor = True
        '
        'cal_Terminvereinbarung
        '
        Me.cal_Terminvereinbarung.CustomFormat = "dd.MM.yyyy"
        Me.cal_Terminvereinbarung.DateFormat = CType(4, Janus.Windows.CalendarCombo.DateFormat)
        Me.cal_Terminvereinbarung.DropDownCalendar.VisualStyle = CType(4, Janus.Windows.CalendarCombo.VisualStyle)
        Me.cal_Terminvereinbarung.Enabled = False
        Me.cal_Terminvereinbarung.Location = New System.Drawing.Point(30, 245)
        Me.cal_Terminvereinbarung.MinuteIncrement = 15
        Me.cal_Terminvereinbarung.Name = "cal_Terminvereinbarung"
        Me.cal_Terminvereinbarung.ShowUpDown = True
        Me.cal_Terminvereinbarung.Size = New System.Drawing.Size(186, 23)
        Me.cal_Terminvereinbarung.TabIndex = 39
        Me.cal_Terminvereinbarung.TodayButtonText = "Heute"
        Me.cal_Terminvereinbarung.VisualStyle = CType(4, Janus.Windows.CalendarCombo.VisualStyle)
        '
        'cb_Terminvereinbarung
        '
        Me.cb_Terminvereinbarung.AutoSize = True
        Me.cb_Terminvereinbarung.Location = New System.Drawing.Point(6, 191)
        Me.cb_Terminvereinbarung.Name = "cb_Terminvereinbarung"
        Me.cb_Terminvereinbarung.Size = New System.Drawing.Size(195, 21)
        Me.cb_Terminvereinbarung.TabIndex = 38
        Me.cb_Terminvereinbarung.Text = "Bedarfszeitpunkt festlegen"
        Me.cb_Terminvereinbarung.UseVisualStyleBackColor = True
        '
        'cb_Vorgang
        '
        Me.cb_Vorgang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Vorgang.FormattingEnabled = True
        Me.cb_Vorgang.Items.AddRange(New Object() {"Projekt", "Regie", "Wartung", "Lager", "Sonstiges"})
        Me.cb_Vorgang.Location = New System.Drawing.Point(118, 39)
        Me.cb_Vorgang.Name = "cb_Vorgang"
        Me.cb_Vorgang.Size = New System.Drawing.Size(173, 24)
        Me.cb_Vorgang.TabIndex = 37
        '
        'lbl_Vorgang
        '
        Me.lbl_Vorgang.AutoSize = True
        Me.lbl_Vorgang.Location = New System.Drawing.Point(3, 42)
        Me.lbl_Vorgang.Name = "lbl_Vorgang"
        Me.lbl_Vorgang.Size = New System.Drawing.Size(29, 17)
        Me.lbl_Vorgang.TabIndex = 36
        Me.lbl_Vorgang.Text = "für:"
        Me.lbl_Vorgang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'but_ProjektAnzeigeLeeren
        '
        Me.but_ProjektAnzeigeLeeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ProjektAnzeigeLeeren.Icon = CType(resources.GetObject("but_ProjektAnzeigeLeeren.Icon"), System.Drawing.Icon)
        Me.but_ProjektAnzeigeLeeren.ImageHorizontalAlignment = CType(1, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_ProjektAnzeigeLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektAnzeigeLeeren.Location = New System.Drawing.Point(52, 3)
        Me.but_ProjektAnzeigeLeeren.Name = "but_ProjektAnzeigeLeeren"
        Me.but_ProjektAnzeigeLeeren.Size = New System.Drawing.Size(43, 29)
        Me.but_ProjektAnzeigeLeeren.TabIndex = 35
        Me.but_ProjektAnzeigeLeeren.ToolTipText = "Leert die Vorgangsanzeige"
        Me.but_ProjektAnzeigeLeeren.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'but_ProjektRecherche
        '
        Me.but_ProjektRecherche.Enabled = False
        Me.but_ProjektRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ProjektRecherche.Icon = CType(resources.GetObject("but_ProjektRecherche.Icon"), System.Drawing.Icon)
        Me.but_ProjektRecherche.ImageHorizontalAlignment = CType(1, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_ProjektRecherche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektRecherche.Location = New System.Drawing.Point(3, 3)
        Me.but_ProjektRecherche.Name = "but_ProjektRecherche"
        Me.but_ProjektRecherche.Size = New System.Drawing.Size(43, 29)
        Me.but_ProjektRecherche.TabIndex = 34
        Me.but_ProjektRecherche.ToolTipText = "Auswahl eines Vorgangs aus dem Hauptsystem (Verbindung erforderlich)"
        Me.but_ProjektRecherche.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'tb_VorgangsNr
        '
        Me.tb_VorgangsNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_VorgangsNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_VorgangsNr.Location = New System.Drawing.Point(118, 69)
        Me.tb_VorgangsNr.MaxLength = 50
        Me.tb_VorgangsNr.Name = "tb_VorgangsNr"
        Me.tb_VorgangsNr.ReadOnly = True
        Me.tb_VorgangsNr.Size = New System.Drawing.Size(173, 23)
        Me.tb_VorgangsNr.TabIndex = 11
        '
        'lbl_VorgangsNr
        '
        Me.lbl_VorgangsNr.AutoSize = True
        Me.lbl_VorgangsNr.Location = New System.Drawing.Point(3, 71)
        Me.lbl_VorgangsNr.Name = "lbl_VorgangsNr"
        Me.lbl_VorgangsNr.Size = New System.Drawing.Size(97, 17)
        Me.lbl_VorgangsNr.TabIndex = 10
        Me.lbl_VorgangsNr.Text = "Vorgangs-Nr.:"
        Me.lbl_VorgangsNr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.box_new
        Me.pb_Overview.Location = New System.Drawing.Point(723, 2)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(48, 48)
        Me.pb_Overview.TabIndex = 3
        Me.pb_Overview.TabStop = False
        '
        'but_KopieBM
        '
        Me.but_KopieBM.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_KopieBM.Image = My.Resources.Resources.box_view
        Me.but_KopieBM.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_KopieBM.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_KopieBM.Location = New System.Drawing.Point(314, 2)
        Me.but_KopieBM.Name = "but_KopieBM"
        Me.but_KopieBM.Size = New System.Drawing.Size(150, 29)
        Me.but_KopieBM.TabIndex = 4
        Me.but_KopieBM.Tag = ""
        Me.but_KopieBM.Text = "Kopie vorh. Bed."
        Me.but_KopieBM.ToolTipText = "Kopie einer vorhanden Bedarfsmeldung"
        Me.but_KopieBM.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'but_AusMontauftrag
        '
        Me.but_AusMontauftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_AusMontauftrag.Image = My.Resources.Resources.document_view
        Me.but_AusMontauftrag.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_AusMontauftrag.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AusMontauftrag.Location = New System.Drawing.Point(470, 2)
        Me.but_AusMontauftrag.Name = "but_AusMontauftrag"
        Me.but_AusMontauftrag.Size = New System.Drawing.Size(150, 29)
        Me.but_AusMontauftrag.TabIndex = 5
        Me.but_AusMontauftrag.Tag = ""
        Me.but_AusMontauftrag.Text = "aus Mont.auftrag"
        Me.but_AusMontauftrag.ToolTipText = "aus einem vorhandenen Montageauftrag erzeugen"
        Me.but_AusMontauftrag.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'frmBMNeu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.but_AusMontauftrag)
        Me.Controls.Add(Me.but_KopieBM)
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.Tab_Zusatzdaten)
        Me.Controls.Add(Me.gb_Meldungsdaten)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Anlegen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(788, 466)
        Me.Name = "frmBMNeu"
        Me.Text = "neue Bedarfsmeldung anlegen"
        Me.gb_Meldungsdaten.ResumeLayout(False)
        Me.gb_Meldungsdaten.PerformLayout()
        Me.Tab_Zusatzdaten.ResumeLayout(False)
        Me.tab_Baustelle.ResumeLayout(False)
        Me.tab_Baustelle.PerformLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Anlegen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Meldungsdaten As System.Windows.Forms.GroupBox
    Friend WithEvents tb_Betreff As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Bemerkungen As System.Windows.Forms.Label
    Friend WithEvents lbl_Betreff As System.Windows.Forms.Label
    Friend WithEvents tb_Bemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents Tab_Zusatzdaten As System.Windows.Forms.TabControl
    Friend WithEvents tab_Baustelle As System.Windows.Forms.TabPage
    Friend WithEvents tb_VorgangsNr As System.Windows.Forms.TextBox
    Friend WithEvents lbl_VorgangsNr As System.Windows.Forms.Label
    Friend WithEvents but_ProjektAnzeigeLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ProjektRecherche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Vorgang As System.Windows.Forms.Label
    Friend WithEvents cb_Vorgang As System.Windows.Forms.ComboBox
    Friend WithEvents cal_Terminvereinbarung As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cb_Terminvereinbarung As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Direktlieferung As System.Windows.Forms.CheckBox
    Friend WithEvents but_KopieBM As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_AusMontauftrag As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_BedarfszeitpunktHinweis As System.Windows.Forms.ComboBox
    Friend WithEvents rb_BedarfszeitpunktText As System.Windows.Forms.RadioButton
    Friend WithEvents rb_BedarfszeitpunktTermin As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb_Wartungsanlagennummer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Montageauftragsnummer As System.Windows.Forms.TextBox
    Friend WithEvents tb_AbtNr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tb_Sachbearbeiter As System.Windows.Forms.TextBox
End Class
