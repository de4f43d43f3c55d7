<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWartungV2Auswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWartungV2Auswahl))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Uebernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Anlagenauswahl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tb_Adresse = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb_Abteilung = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_AnzTreffer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_Suche = New System.Windows.Forms.TextBox()
        Me.but_Suche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_SuchArt = New System.Windows.Forms.ComboBox()
        Me.tb_AnlagenNr = New System.Windows.Forms.TextBox()
        Me.tb_Priorität = New System.Windows.Forms.TextBox()
        Me.tb_Monteur = New System.Windows.Forms.TextBox()
        Me.tb_Selekt = New System.Windows.Forms.TextBox()
        Me.tb_Art = New System.Windows.Forms.TextBox()
        Me.tb_AnlagenOrt = New System.Windows.Forms.TextBox()
        Me.tb_Bemerkungen = New System.Windows.Forms.TextBox()
        Me.cb_Adressübernahme = New System.Windows.Forms.CheckBox()
        Me.cb_Adressart = New System.Windows.Forms.ComboBox()
        Me.pb_Overview = New System.Windows.Forms.PictureBox()
        CType(Me.Grid_Anlagenauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.index_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Anlagenübernahme ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Uebernahme
        '
        Me.but_Uebernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernahme.Image = My.Resources.Resources.index_down
        Me.but_Uebernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Uebernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernahme.Location = New System.Drawing.Point(2, 2)
        Me.but_Uebernahme.Name = "but_Uebernahme"
        Me.but_Uebernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernahme.TabIndex = 2
        Me.but_Uebernahme.Text = "Übernehmen"
        Me.but_Uebernahme.ToolTipText = "Übernimmt die ausgewählte Wartungsanlage"
        Me.but_Uebernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Anlagenauswahl
        '
        Me.Grid_Anlagenauswahl.AllowEditing = False
        Me.Grid_Anlagenauswahl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid_Anlagenauswahl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Anlagenauswahl.ColumnInfo = resources.GetString("Grid_Anlagenauswahl.ColumnInfo")
        Me.Grid_Anlagenauswahl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Anlagenauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Anlagenauswahl.Location = New System.Drawing.Point(2, 248)
        Me.Grid_Anlagenauswahl.Name = "Grid_Anlagenauswahl"
        Me.Grid_Anlagenauswahl.Rows.Count = 1
        Me.Grid_Anlagenauswahl.Rows.DefaultSize = 17
        Me.Grid_Anlagenauswahl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Anlagenauswahl.Size = New System.Drawing.Size(914, 281)
        Me.Grid_Anlagenauswahl.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Adresse, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Abteilung, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cb_AnzTreffer, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Suche, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.but_Suche, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cb_SuchArt, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_AnlagenNr, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Priorität, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Monteur, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Selekt, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Art, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_AnlagenOrt, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Bemerkungen, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cb_Adressübernahme, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cb_Adressart, 3, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 33)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(914, 192)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tb_Adresse
        '
        Me.tb_Adresse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Adresse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Adresse, 2)
        Me.tb_Adresse.Location = New System.Drawing.Point(601, 168)
        Me.tb_Adresse.Name = "tb_Adresse"
        Me.tb_Adresse.ReadOnly = True
        Me.tb_Adresse.Size = New System.Drawing.Size(310, 23)
        Me.tb_Adresse.TabIndex = 15
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(3, 165)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 27)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Adresse:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(481, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 27)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Bemerkungen:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 27)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Anlagen-Ort:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Abteilung
        '
        Me.tb_Abteilung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Abteilung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Abteilung, 2)
        Me.tb_Abteilung.Location = New System.Drawing.Point(601, 87)
        Me.tb_Abteilung.Name = "tb_Abteilung"
        Me.tb_Abteilung.Size = New System.Drawing.Size(310, 23)
        Me.tb_Abteilung.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(481, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(114, 27)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Abteilung:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 27)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Monteur:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(481, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 27)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Art:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 27)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Priorität:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(481, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 27)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Selekt:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 27)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Anlagen-Nr.:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AnzTreffer
        '
        Me.cb_AnzTreffer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_AnzTreffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AnzTreffer.FormattingEnabled = True
        Me.cb_AnzTreffer.Items.AddRange(New Object() {"10", "25", "50"})
        Me.cb_AnzTreffer.Location = New System.Drawing.Point(601, 3)
        Me.cb_AnzTreffer.Name = "cb_AnzTreffer"
        Me.cb_AnzTreffer.Size = New System.Drawing.Size(209, 24)
        Me.cb_AnzTreffer.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(481, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 30)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Treffer:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Suche in:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Suche
        '
        Me.tb_Suche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Suche.BackColor = System.Drawing.SystemColors.Info
        Me.tb_Suche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Suche.Location = New System.Drawing.Point(338, 3)
        Me.tb_Suche.Name = "tb_Suche"
        Me.tb_Suche.Size = New System.Drawing.Size(137, 23)
        Me.tb_Suche.TabIndex = 1
        '
        'but_Suche
        '
        Me.but_Suche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Suche.Icon = CType(resources.GetObject("but_Suche.Icon"), System.Drawing.Icon)
        Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Suche.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Center
        Me.but_Suche.Location = New System.Drawing.Point(816, 3)
        Me.but_Suche.Name = "but_Suche"
        Me.but_Suche.Size = New System.Drawing.Size(34, 24)
        Me.but_Suche.TabIndex = 4
        Me.but_Suche.ToolTipText = "Startet die Suche"
        Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_SuchArt
        '
        Me.cb_SuchArt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_SuchArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SuchArt.FormattingEnabled = True
        Me.cb_SuchArt.Items.AddRange(New Object() {"Adressfelder Anlagenadresse", "allen Felder Wartungsanlage", "Anlagen-Nummer", "Anlagen-Bezeichnung", "Anlagen-Adresskrzl.", "Rechnungs-Adresskrzl.", "Eigentümer-Adresskrzl.", "Mieter-Adresskrzl.", "Hausverw.-Adresskrzl.", "Hausmeister-Adresskrzl.", "Pächter-Adresskrzl.", "Leistungsempfänger-Adresskrzl.", "Anlagen-Selekt", "Anlagen-Monteur", "Art", "Gruppenanlagen-Nummer"})
        Me.cb_SuchArt.Location = New System.Drawing.Point(123, 3)
        Me.cb_SuchArt.Name = "cb_SuchArt"
        Me.cb_SuchArt.Size = New System.Drawing.Size(209, 24)
        Me.cb_SuchArt.TabIndex = 2
        '
        'tb_AnlagenNr
        '
        Me.tb_AnlagenNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AnlagenNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_AnlagenNr, 2)
        Me.tb_AnlagenNr.Location = New System.Drawing.Point(123, 33)
        Me.tb_AnlagenNr.Name = "tb_AnlagenNr"
        Me.tb_AnlagenNr.Size = New System.Drawing.Size(352, 23)
        Me.tb_AnlagenNr.TabIndex = 5
        '
        'tb_Priorität
        '
        Me.tb_Priorität.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Priorität.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Priorität, 2)
        Me.tb_Priorität.Location = New System.Drawing.Point(123, 60)
        Me.tb_Priorität.Name = "tb_Priorität"
        Me.tb_Priorität.Size = New System.Drawing.Size(352, 23)
        Me.tb_Priorität.TabIndex = 6
        '
        'tb_Monteur
        '
        Me.tb_Monteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Monteur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Monteur, 2)
        Me.tb_Monteur.Location = New System.Drawing.Point(123, 87)
        Me.tb_Monteur.Name = "tb_Monteur"
        Me.tb_Monteur.Size = New System.Drawing.Size(352, 23)
        Me.tb_Monteur.TabIndex = 7
        '
        'tb_Selekt
        '
        Me.tb_Selekt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Selekt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Selekt, 2)
        Me.tb_Selekt.Location = New System.Drawing.Point(601, 33)
        Me.tb_Selekt.Name = "tb_Selekt"
        Me.tb_Selekt.Size = New System.Drawing.Size(310, 23)
        Me.tb_Selekt.TabIndex = 10
        '
        'tb_Art
        '
        Me.tb_Art.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Art.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Art, 2)
        Me.tb_Art.Location = New System.Drawing.Point(601, 60)
        Me.tb_Art.Name = "tb_Art"
        Me.tb_Art.Size = New System.Drawing.Size(310, 23)
        Me.tb_Art.TabIndex = 11
        '
        'tb_AnlagenOrt
        '
        Me.tb_AnlagenOrt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_AnlagenOrt, 2)
        Me.tb_AnlagenOrt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_AnlagenOrt.Location = New System.Drawing.Point(123, 114)
        Me.tb_AnlagenOrt.Multiline = True
        Me.tb_AnlagenOrt.Name = "tb_AnlagenOrt"
        Me.TableLayoutPanel1.SetRowSpan(Me.tb_AnlagenOrt, 2)
        Me.tb_AnlagenOrt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AnlagenOrt.Size = New System.Drawing.Size(352, 48)
        Me.tb_AnlagenOrt.TabIndex = 8
        '
        'tb_Bemerkungen
        '
        Me.tb_Bemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Bemerkungen, 2)
        Me.tb_Bemerkungen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Bemerkungen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Bemerkungen.Location = New System.Drawing.Point(601, 114)
        Me.tb_Bemerkungen.Multiline = True
        Me.tb_Bemerkungen.Name = "tb_Bemerkungen"
        Me.TableLayoutPanel1.SetRowSpan(Me.tb_Bemerkungen, 2)
        Me.tb_Bemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bemerkungen.Size = New System.Drawing.Size(310, 48)
        Me.tb_Bemerkungen.TabIndex = 13
        '
        'cb_Adressübernahme
        '
        Me.cb_Adressübernahme.AutoSize = True
        Me.cb_Adressübernahme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cb_Adressübernahme.Location = New System.Drawing.Point(123, 168)
        Me.cb_Adressübernahme.Name = "cb_Adressübernahme"
        Me.cb_Adressübernahme.Size = New System.Drawing.Size(209, 21)
        Me.cb_Adressübernahme.TabIndex = 9
        Me.cb_Adressübernahme.Text = "übernehmen"
        Me.cb_Adressübernahme.UseVisualStyleBackColor = True
        '
        'cb_Adressart
        '
        Me.cb_Adressart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Adressart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Adressart.FormattingEnabled = True
        Me.cb_Adressart.Items.AddRange(New Object() {"Anlage", "Rechnung", "Eigentümer", "Mieter", "Hausverwalter", "Hausmeister", "Pächter", "Leistungsempfänger"})
        Me.cb_Adressart.Location = New System.Drawing.Point(481, 168)
        Me.cb_Adressart.Name = "cb_Adressart"
        Me.cb_Adressart.Size = New System.Drawing.Size(114, 24)
        Me.cb_Adressart.TabIndex = 14
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.index
        Me.pb_Overview.Location = New System.Drawing.Point(870, 2)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(46, 46)
        Me.pb_Overview.TabIndex = 4
        Me.pb_Overview.TabStop = False
        '
        'frmWartungV2Auswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(917, 529)
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Grid_Anlagenauswahl)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(780, 455)
        Me.Name = "frmWartungV2Auswahl"
        Me.Text = "Wartungsanlage (v2) online recherchieren"
        CType(Me.Grid_Anlagenauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Uebernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Anlagenauswahl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Suche As System.Windows.Forms.TextBox
    Friend WithEvents but_Suche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_SuchArt As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AnzTreffer As System.Windows.Forms.ComboBox
    Friend WithEvents tb_Monteur As System.Windows.Forms.TextBox
    Friend WithEvents tb_AnlagenNr As System.Windows.Forms.TextBox
    Friend WithEvents tb_Priorität As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tb_Abteilung As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tb_Selekt As System.Windows.Forms.TextBox
    Friend WithEvents tb_Art As System.Windows.Forms.TextBox
    Friend WithEvents tb_AnlagenOrt As System.Windows.Forms.TextBox
    Friend WithEvents tb_Bemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents tb_Adresse As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cb_Adressübernahme As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Adressart As System.Windows.Forms.ComboBox
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
End Class
