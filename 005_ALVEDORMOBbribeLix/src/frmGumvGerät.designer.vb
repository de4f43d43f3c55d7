<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGumvGerät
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGumvGerät))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_Details = New System.Windows.Forms.TabControl()
        Me.TabPage_Details = New System.Windows.Forms.TabPage()
        Me.gb_Status = New System.Windows.Forms.GroupBox()
        Me.lbl_DetailStatus = New System.Windows.Forms.Label()
        Me.TabPage_Aktionen = New System.Windows.Forms.TabPage()
        Me.gb_AktionÜbergeben = New System.Windows.Forms.GroupBox()
        Me.cb_Aktion1Zustand = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.llbl_Aktion1Vorgangswahl = New System.Windows.Forms.LinkLabel()
        Me.tb_Aktion1VorgangsNr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_Aktion1GerätInBesitz = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion1GruppenRecht = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion1OnlineUmbuchenAn = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion1OnlineAllg = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.but_ÜbergabeSenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_NurMM = New System.Windows.Forms.CheckBox()
        Me.Grid_AusgewählterMonteur = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage_Aktionen2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_Aktion2_EigenerName = New System.Windows.Forms.Label()
        Me.cb_Aktion2Zustand = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.llbl_Aktion2Vorgangswahl = New System.Windows.Forms.LinkLabel()
        Me.tb_Aktion2VorgangsNr = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_Aktion2GerätInFremdenBesitz = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion2GruppenRecht = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion2OnlineUmbuchenVon = New System.Windows.Forms.CheckBox()
        Me.cb_Aktion2OnlineAllg = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.but_ÜbernahmeSenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_GeräteNummer = New System.Windows.Forms.Label()
        Me.lbl_Gerätetext = New System.Windows.Forms.Label()
        Me.Tab_Details.SuspendLayout()
        Me.TabPage_Details.SuspendLayout()
        Me.gb_Status.SuspendLayout()
        Me.TabPage_Aktionen.SuspendLayout()
        Me.gb_AktionÜbergeben.SuspendLayout()
        CType(Me.Grid_AusgewählterMonteur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Aktionen2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'Tab_Details
        '
        Me.Tab_Details.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Details.Controls.Add(Me.TabPage_Details)
        Me.Tab_Details.Controls.Add(Me.TabPage_Aktionen)
        Me.Tab_Details.Controls.Add(Me.TabPage_Aktionen2)
        Me.Tab_Details.Location = New System.Drawing.Point(2, 90)
        Me.Tab_Details.Name = "Tab_Details"
        Me.Tab_Details.SelectedIndex = 0
        Me.Tab_Details.Size = New System.Drawing.Size(780, 405)
        Me.Tab_Details.TabIndex = 22
        '
        'TabPage_Details
        '
        Me.TabPage_Details.Controls.Add(Me.gb_Status)
        Me.TabPage_Details.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Details.Name = "TabPage_Details"
        Me.TabPage_Details.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Details.Size = New System.Drawing.Size(772, 376)
        Me.TabPage_Details.TabIndex = 0
        Me.TabPage_Details.Text = "Detailinformationen"
        Me.TabPage_Details.UseVisualStyleBackColor = True
        '
        'gb_Status
        '
        Me.gb_Status.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Status.Controls.Add(Me.lbl_DetailStatus)
        Me.gb_Status.Location = New System.Drawing.Point(6, 6)
        Me.gb_Status.Name = "gb_Status"
        Me.gb_Status.Size = New System.Drawing.Size(757, 176)
        Me.gb_Status.TabIndex = 1
        Me.gb_Status.TabStop = False
        Me.gb_Status.Text = "Status"
        '
        'lbl_DetailStatus
        '
        Me.lbl_DetailStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_DetailStatus.Location = New System.Drawing.Point(6, 18)
        Me.lbl_DetailStatus.Name = "lbl_DetailStatus"
        Me.lbl_DetailStatus.Size = New System.Drawing.Size(745, 74)
        Me.lbl_DetailStatus.TabIndex = 25
        Me.lbl_DetailStatus.Text = "-"
        '
        'TabPage_Aktionen
        '
        Me.TabPage_Aktionen.Controls.Add(Me.gb_AktionÜbergeben)
        Me.TabPage_Aktionen.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Aktionen.Name = "TabPage_Aktionen"
        Me.TabPage_Aktionen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Aktionen.Size = New System.Drawing.Size(772, 379)
        Me.TabPage_Aktionen.TabIndex = 1
        Me.TabPage_Aktionen.Text = "Aktion: Gerät übergeben"
        Me.TabPage_Aktionen.UseVisualStyleBackColor = True
        '
        'gb_AktionÜbergeben
        '
        Me.gb_AktionÜbergeben.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_Aktion1Zustand)
        Me.gb_AktionÜbergeben.Controls.Add(Me.Label3)
        Me.gb_AktionÜbergeben.Controls.Add(Me.llbl_Aktion1Vorgangswahl)
        Me.gb_AktionÜbergeben.Controls.Add(Me.tb_Aktion1VorgangsNr)
        Me.gb_AktionÜbergeben.Controls.Add(Me.Label2)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_Aktion1GerätInBesitz)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_Aktion1GruppenRecht)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_Aktion1OnlineUmbuchenAn)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_Aktion1OnlineAllg)
        Me.gb_AktionÜbergeben.Controls.Add(Me.Label1)
        Me.gb_AktionÜbergeben.Controls.Add(Me.but_ÜbergabeSenden)
        Me.gb_AktionÜbergeben.Controls.Add(Me.cb_NurMM)
        Me.gb_AktionÜbergeben.Controls.Add(Me.Grid_AusgewählterMonteur)
        Me.gb_AktionÜbergeben.Location = New System.Drawing.Point(6, 6)
        Me.gb_AktionÜbergeben.Name = "gb_AktionÜbergeben"
        Me.gb_AktionÜbergeben.Size = New System.Drawing.Size(760, 349)
        Me.gb_AktionÜbergeben.TabIndex = 0
        Me.gb_AktionÜbergeben.TabStop = False
        Me.gb_AktionÜbergeben.Text = "Gerät übergeben"
        '
        'cb_Aktion1Zustand
        '
        Me.cb_Aktion1Zustand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Aktion1Zustand.FormattingEnabled = True
        Me.cb_Aktion1Zustand.Items.AddRange(New Object() {"neu", "gebraucht", "leicht verschmutzt", "stark verschmutzt", "Zubehör fehlt", "leicht defekt", "reparaturbedürftig", "entwendet", "nicht definiert", "nicht repariert"})
        Me.cb_Aktion1Zustand.Location = New System.Drawing.Point(247, 287)
        Me.cb_Aktion1Zustand.Name = "cb_Aktion1Zustand"
        Me.cb_Aktion1Zustand.Size = New System.Drawing.Size(180, 24)
        Me.cb_Aktion1Zustand.TabIndex = 59
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(244, 261)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 23)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Zustand bei Übergabe:"
        '
        'llbl_Aktion1Vorgangswahl
        '
        Me.llbl_Aktion1Vorgangswahl.AutoSize = True
        Me.llbl_Aktion1Vorgangswahl.Location = New System.Drawing.Point(433, 221)
        Me.llbl_Aktion1Vorgangswahl.Name = "llbl_Aktion1Vorgangswahl"
        Me.llbl_Aktion1Vorgangswahl.Size = New System.Drawing.Size(139, 16)
        Me.llbl_Aktion1Vorgangswahl.TabIndex = 57
        Me.llbl_Aktion1Vorgangswahl.TabStop = True
        Me.llbl_Aktion1Vorgangswahl.Text = "Vorgang auswählen ..."
        '
        'tb_Aktion1VorgangsNr
        '
        Me.tb_Aktion1VorgangsNr.Enabled = False
        Me.tb_Aktion1VorgangsNr.Location = New System.Drawing.Point(247, 218)
        Me.tb_Aktion1VorgangsNr.Name = "tb_Aktion1VorgangsNr"
        Me.tb_Aktion1VorgangsNr.Size = New System.Drawing.Size(180, 22)
        Me.tb_Aktion1VorgangsNr.TabIndex = 56
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(244, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 23)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Für Baustelle / Vorgang:"
        '
        'cb_Aktion1GerätInBesitz
        '
        Me.cb_Aktion1GerätInBesitz.Enabled = False
        Me.cb_Aktion1GerätInBesitz.Location = New System.Drawing.Point(247, 146)
        Me.cb_Aktion1GerätInBesitz.Name = "cb_Aktion1GerätInBesitz"
        Me.cb_Aktion1GerätInBesitz.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion1GerätInBesitz.TabIndex = 54
        Me.cb_Aktion1GerätInBesitz.Text = "Gerät in eigenem Besitz"
        Me.cb_Aktion1GerätInBesitz.UseVisualStyleBackColor = True
        '
        'cb_Aktion1GruppenRecht
        '
        Me.cb_Aktion1GruppenRecht.Enabled = False
        Me.cb_Aktion1GruppenRecht.Location = New System.Drawing.Point(247, 113)
        Me.cb_Aktion1GruppenRecht.Name = "cb_Aktion1GruppenRecht"
        Me.cb_Aktion1GruppenRecht.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion1GruppenRecht.TabIndex = 53
        Me.cb_Aktion1GruppenRecht.Text = "Gruppen-Recht: 'für diese Gerätegruppe (schreiben)'"
        Me.cb_Aktion1GruppenRecht.UseVisualStyleBackColor = True
        '
        'cb_Aktion1OnlineUmbuchenAn
        '
        Me.cb_Aktion1OnlineUmbuchenAn.Enabled = False
        Me.cb_Aktion1OnlineUmbuchenAn.Location = New System.Drawing.Point(247, 80)
        Me.cb_Aktion1OnlineUmbuchenAn.Name = "cb_Aktion1OnlineUmbuchenAn"
        Me.cb_Aktion1OnlineUmbuchenAn.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion1OnlineUmbuchenAn.TabIndex = 52
        Me.cb_Aktion1OnlineUmbuchenAn.Text = "Online-Recht: 'Geräte umbuchen an (schreiben)'"
        Me.cb_Aktion1OnlineUmbuchenAn.UseVisualStyleBackColor = True
        '
        'cb_Aktion1OnlineAllg
        '
        Me.cb_Aktion1OnlineAllg.Enabled = False
        Me.cb_Aktion1OnlineAllg.Location = New System.Drawing.Point(247, 47)
        Me.cb_Aktion1OnlineAllg.Name = "cb_Aktion1OnlineAllg"
        Me.cb_Aktion1OnlineAllg.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion1OnlineAllg.TabIndex = 51
        Me.cb_Aktion1OnlineAllg.Text = "Online-Recht: 'GuMV allg. (schreiben)'"
        Me.cb_Aktion1OnlineAllg.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(244, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 23)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Voraussetzungen:"
        '
        'but_ÜbergabeSenden
        '
        Me.but_ÜbergabeSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ÜbergabeSenden.Image = My.Resources.Resources.element_up
        Me.but_ÜbergabeSenden.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ÜbergabeSenden.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_ÜbergabeSenden.Location = New System.Drawing.Point(704, 293)
        Me.but_ÜbergabeSenden.Name = "but_ÜbergabeSenden"
        Me.but_ÜbergabeSenden.Size = New System.Drawing.Size(50, 50)
        Me.but_ÜbergabeSenden.TabIndex = 49
        Me.but_ÜbergabeSenden.ToolTipText = "Sendet die Übergabe an den Buchungsautomaten (online)"
        Me.but_ÜbergabeSenden.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cb_NurMM
        '
        Me.cb_NurMM.Checked = True
        Me.cb_NurMM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_NurMM.Location = New System.Drawing.Point(9, 19)
        Me.cb_NurMM.Name = "cb_NurMM"
        Me.cb_NurMM.Size = New System.Drawing.Size(216, 27)
        Me.cb_NurMM.TabIndex = 47
        Me.cb_NurMM.Text = "nur Mobile Monteure"
        Me.cb_NurMM.UseVisualStyleBackColor = True
        '
        'Grid_AusgewählterMonteur
        '
        Me.Grid_AusgewählterMonteur.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AusgewählterMonteur.AllowEditing = False
        Me.Grid_AusgewählterMonteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid_AusgewählterMonteur.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_AusgewählterMonteur.ColumnInfo = resources.GetString("Grid_AusgewählterMonteur.ColumnInfo")
        Me.Grid_AusgewählterMonteur.ExtendLastCol = True
        Me.Grid_AusgewählterMonteur.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AusgewählterMonteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_AusgewählterMonteur.Location = New System.Drawing.Point(6, 47)
        Me.Grid_AusgewählterMonteur.Name = "Grid_AusgewählterMonteur"
        Me.Grid_AusgewählterMonteur.Rows.Count = 1
        Me.Grid_AusgewählterMonteur.Rows.DefaultSize = 22
        Me.Grid_AusgewählterMonteur.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AusgewählterMonteur.Size = New System.Drawing.Size(219, 296)
        Me.Grid_AusgewählterMonteur.StyleInfo = resources.GetString("Grid_AusgewählterMonteur.StyleInfo")
        Me.Grid_AusgewählterMonteur.TabIndex = 46
        '
        'TabPage_Aktionen2
        '
        Me.TabPage_Aktionen2.Controls.Add(Me.GroupBox1)
        Me.TabPage_Aktionen2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Aktionen2.Name = "TabPage_Aktionen2"
        Me.TabPage_Aktionen2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Aktionen2.Size = New System.Drawing.Size(772, 376)
        Me.TabPage_Aktionen2.TabIndex = 2
        Me.TabPage_Aktionen2.Text = "Aktion: Gerät übernehmen"
        Me.TabPage_Aktionen2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lbl_Aktion2_EigenerName)
        Me.GroupBox1.Controls.Add(Me.cb_Aktion2Zustand)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.llbl_Aktion2Vorgangswahl)
        Me.GroupBox1.Controls.Add(Me.tb_Aktion2VorgangsNr)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cb_Aktion2GerätInFremdenBesitz)
        Me.GroupBox1.Controls.Add(Me.cb_Aktion2GruppenRecht)
        Me.GroupBox1.Controls.Add(Me.cb_Aktion2OnlineUmbuchenVon)
        Me.GroupBox1.Controls.Add(Me.cb_Aktion2OnlineAllg)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.but_ÜbernahmeSenden)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 346)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gerät übernehmen"
        '
        'lbl_Aktion2_EigenerName
        '
        Me.lbl_Aktion2_EigenerName.Location = New System.Drawing.Point(9, 23)
        Me.lbl_Aktion2_EigenerName.Name = "lbl_Aktion2_EigenerName"
        Me.lbl_Aktion2_EigenerName.Size = New System.Drawing.Size(212, 217)
        Me.lbl_Aktion2_EigenerName.TabIndex = 60
        Me.lbl_Aktion2_EigenerName.Text = "-"
        '
        'cb_Aktion2Zustand
        '
        Me.cb_Aktion2Zustand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Aktion2Zustand.FormattingEnabled = True
        Me.cb_Aktion2Zustand.Items.AddRange(New Object() {"neu", "gebraucht", "leicht verschmutzt", "stark verschmutzt", "Zubehör fehlt", "leicht defekt", "reparaturbedürftig", "entwendet", "nicht definiert", "nicht repariert"})
        Me.cb_Aktion2Zustand.Location = New System.Drawing.Point(247, 287)
        Me.cb_Aktion2Zustand.Name = "cb_Aktion2Zustand"
        Me.cb_Aktion2Zustand.Size = New System.Drawing.Size(180, 24)
        Me.cb_Aktion2Zustand.TabIndex = 59
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(244, 261)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 23)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Zustand bei Übernahme:"
        '
        'llbl_Aktion2Vorgangswahl
        '
        Me.llbl_Aktion2Vorgangswahl.AutoSize = True
        Me.llbl_Aktion2Vorgangswahl.Location = New System.Drawing.Point(433, 221)
        Me.llbl_Aktion2Vorgangswahl.Name = "llbl_Aktion2Vorgangswahl"
        Me.llbl_Aktion2Vorgangswahl.Size = New System.Drawing.Size(139, 16)
        Me.llbl_Aktion2Vorgangswahl.TabIndex = 57
        Me.llbl_Aktion2Vorgangswahl.TabStop = True
        Me.llbl_Aktion2Vorgangswahl.Text = "Vorgang auswählen ..."
        '
        'tb_Aktion2VorgangsNr
        '
        Me.tb_Aktion2VorgangsNr.Enabled = False
        Me.tb_Aktion2VorgangsNr.Location = New System.Drawing.Point(247, 218)
        Me.tb_Aktion2VorgangsNr.Name = "tb_Aktion2VorgangsNr"
        Me.tb_Aktion2VorgangsNr.Size = New System.Drawing.Size(180, 22)
        Me.tb_Aktion2VorgangsNr.TabIndex = 56
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(244, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 23)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Für Baustelle / Vorgang:"
        '
        'cb_Aktion2GerätInFremdenBesitz
        '
        Me.cb_Aktion2GerätInFremdenBesitz.Enabled = False
        Me.cb_Aktion2GerätInFremdenBesitz.Location = New System.Drawing.Point(247, 146)
        Me.cb_Aktion2GerätInFremdenBesitz.Name = "cb_Aktion2GerätInFremdenBesitz"
        Me.cb_Aktion2GerätInFremdenBesitz.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion2GerätInFremdenBesitz.TabIndex = 54
        Me.cb_Aktion2GerätInFremdenBesitz.Text = "Gerät in fremden Besitz"
        Me.cb_Aktion2GerätInFremdenBesitz.UseVisualStyleBackColor = True
        '
        'cb_Aktion2GruppenRecht
        '
        Me.cb_Aktion2GruppenRecht.Enabled = False
        Me.cb_Aktion2GruppenRecht.Location = New System.Drawing.Point(247, 113)
        Me.cb_Aktion2GruppenRecht.Name = "cb_Aktion2GruppenRecht"
        Me.cb_Aktion2GruppenRecht.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion2GruppenRecht.TabIndex = 53
        Me.cb_Aktion2GruppenRecht.Text = "Gruppen-Recht: 'für diese Gerätegruppe (schreiben)'"
        Me.cb_Aktion2GruppenRecht.UseVisualStyleBackColor = True
        '
        'cb_Aktion2OnlineUmbuchenVon
        '
        Me.cb_Aktion2OnlineUmbuchenVon.Enabled = False
        Me.cb_Aktion2OnlineUmbuchenVon.Location = New System.Drawing.Point(247, 80)
        Me.cb_Aktion2OnlineUmbuchenVon.Name = "cb_Aktion2OnlineUmbuchenVon"
        Me.cb_Aktion2OnlineUmbuchenVon.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion2OnlineUmbuchenVon.TabIndex = 52
        Me.cb_Aktion2OnlineUmbuchenVon.Text = "Online-Recht: 'Geräte umbuchen von (schreiben)'"
        Me.cb_Aktion2OnlineUmbuchenVon.UseVisualStyleBackColor = True
        '
        'cb_Aktion2OnlineAllg
        '
        Me.cb_Aktion2OnlineAllg.Enabled = False
        Me.cb_Aktion2OnlineAllg.Location = New System.Drawing.Point(247, 47)
        Me.cb_Aktion2OnlineAllg.Name = "cb_Aktion2OnlineAllg"
        Me.cb_Aktion2OnlineAllg.Size = New System.Drawing.Size(424, 27)
        Me.cb_Aktion2OnlineAllg.TabIndex = 51
        Me.cb_Aktion2OnlineAllg.Text = "Online-Recht: 'GuMV allg. (schreiben)'"
        Me.cb_Aktion2OnlineAllg.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(244, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 23)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Voraussetzungen:"
        '
        'but_ÜbernahmeSenden
        '
        Me.but_ÜbernahmeSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_ÜbernahmeSenden.Image = My.Resources.Resources.element_up
        Me.but_ÜbernahmeSenden.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ÜbernahmeSenden.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_ÜbernahmeSenden.Location = New System.Drawing.Point(704, 290)
        Me.but_ÜbernahmeSenden.Name = "but_ÜbernahmeSenden"
        Me.but_ÜbernahmeSenden.Size = New System.Drawing.Size(50, 50)
        Me.but_ÜbernahmeSenden.TabIndex = 49
        Me.but_ÜbernahmeSenden.ToolTipText = "Sendet die Übernahme an den Buchungsautomaten (online)"
        Me.but_ÜbernahmeSenden.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'lbl_GeräteNummer
        '
        Me.lbl_GeräteNummer.Location = New System.Drawing.Point(12, 44)
        Me.lbl_GeräteNummer.Name = "lbl_GeräteNummer"
        Me.lbl_GeräteNummer.Size = New System.Drawing.Size(180, 23)
        Me.lbl_GeräteNummer.TabIndex = 23
        Me.lbl_GeräteNummer.Text = "-"
        '
        'lbl_Gerätetext
        '
        Me.lbl_Gerätetext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Gerätetext.Location = New System.Drawing.Point(198, 44)
        Me.lbl_Gerätetext.Name = "lbl_Gerätetext"
        Me.lbl_Gerätetext.Size = New System.Drawing.Size(366, 43)
        Me.lbl_Gerätetext.TabIndex = 24
        Me.lbl_Gerätetext.Text = "-"
        '
        'frmGumvGerät
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 532)
        Me.Controls.Add(Me.lbl_Gerätetext)
        Me.Controls.Add(Me.lbl_GeräteNummer)
        Me.Controls.Add(Me.Tab_Details)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 570)
        Me.Name = "frmGumvGerät"
        Me.Text = "Geräte-Details"
        Me.Tab_Details.ResumeLayout(False)
        Me.TabPage_Details.ResumeLayout(False)
        Me.gb_Status.ResumeLayout(False)
        Me.TabPage_Aktionen.ResumeLayout(False)
        Me.gb_AktionÜbergeben.ResumeLayout(False)
        Me.gb_AktionÜbergeben.PerformLayout()
        CType(Me.Grid_AusgewählterMonteur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Aktionen2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Tab_Details As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Details As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Aktionen As System.Windows.Forms.TabPage
    Friend WithEvents lbl_GeräteNummer As System.Windows.Forms.Label
    Friend WithEvents lbl_Gerätetext As System.Windows.Forms.Label
    Friend WithEvents gb_AktionÜbergeben As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Status As System.Windows.Forms.GroupBox
    Friend WithEvents cb_NurMM As System.Windows.Forms.CheckBox
    Friend WithEvents Grid_AusgewählterMonteur As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_ÜbergabeSenden As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_Aktion1OnlineUmbuchenAn As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion1OnlineAllg As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion1GerätInBesitz As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion1GruppenRecht As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Aktion1VorgangsNr As System.Windows.Forms.TextBox
    Friend WithEvents llbl_Aktion1Vorgangswahl As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_Aktion1Zustand As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_DetailStatus As System.Windows.Forms.Label
    Friend WithEvents TabPage_Aktionen2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_Aktion2Zustand As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents llbl_Aktion2Vorgangswahl As System.Windows.Forms.LinkLabel
    Friend WithEvents tb_Aktion2VorgangsNr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cb_Aktion2GerätInFremdenBesitz As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion2GruppenRecht As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion2OnlineUmbuchenVon As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Aktion2OnlineAllg As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents but_ÜbernahmeSenden As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Aktion2_EigenerName As System.Windows.Forms.Label
End Class
