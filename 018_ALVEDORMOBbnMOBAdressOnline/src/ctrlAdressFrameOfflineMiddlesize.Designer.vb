<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAdressFrameOfflineMiddlesize
    Inherits System.Windows.Forms.UserControl

    'Das UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlAdressFrameOfflineMiddlesize))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.but_Suche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_AdrNrGes = New System.Windows.Forms.Label()
        Me.tb_AdrNrGes = New System.Windows.Forms.TextBox()
        Me.tb_Anrede = New System.Windows.Forms.TextBox()
        Me.tb_Zusatz = New System.Windows.Forms.TextBox()
        Me.tb_Vorname = New System.Windows.Forms.TextBox()
        Me.tb_Name = New System.Windows.Forms.TextBox()
        Me.lbl_Adressart = New System.Windows.Forms.Label()
        Me.lbl_Anrede = New System.Windows.Forms.Label()
        Me.lbl_Vorname = New System.Windows.Forms.Label()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.lbl_Zusatz = New System.Windows.Forms.Label()
        Me.tb_Adressart = New System.Windows.Forms.TextBox()
        Me.tb_Sperrvermerk = New System.Windows.Forms.TextBox()
        Me.Tab_AdressZusatzinfos = New System.Windows.Forms.TabControl()
        Me.Tab_Adresse = New System.Windows.Forms.TabPage()
        Me.tb_StrasseLabel = New System.Windows.Forms.TextBox()
        Me.tb_Strasse = New System.Windows.Forms.TextBox()
        Me.tb_PLZ = New System.Windows.Forms.TextBox()
        Me.tb_Ort = New System.Windows.Forms.TextBox()
        Me.Tab_Kontakte = New System.Windows.Forms.TabPage()
        Me.llbl_AlleKontakteAnzeigen = New System.Windows.Forms.LinkLabel()
        Me.Grid_Kontakte = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Tab_Personen = New System.Windows.Forms.TabPage()
        Me.tb_PersonDaten = New System.Windows.Forms.TextBox()
        Me.llbl_KontakteZuPerson = New System.Windows.Forms.LinkLabel()
        Me.Grid_Ansprechpartner = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Tab_Zusatzinfos = New System.Windows.Forms.TabPage()
        Me.lbl_Benutzerfeld5 = New System.Windows.Forms.Label()
        Me.lbl_Benutzerfeld4 = New System.Windows.Forms.Label()
        Me.lbl_Benutzerfeld3 = New System.Windows.Forms.Label()
        Me.lbl_Benutzerfeld2 = New System.Windows.Forms.Label()
        Me.lbl_Benutzerfeld1 = New System.Windows.Forms.Label()
        Me.tb_Benutzerfeld5 = New System.Windows.Forms.TextBox()
        Me.tb_Benutzerfeld4 = New System.Windows.Forms.TextBox()
        Me.tb_Benutzerfeld3 = New System.Windows.Forms.TextBox()
        Me.tb_Benutzerfeld2 = New System.Windows.Forms.TextBox()
        Me.tb_Benutzerfeld1 = New System.Windows.Forms.TextBox()
        Me.Tab_Selekts = New System.Windows.Forms.TabPage()
        Me.lbl_Abteilung = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_Abteilung = New System.Windows.Forms.TextBox()
        Me.tb_Selekt2 = New System.Windows.Forms.TextBox()
        Me.tb_Selekt1 = New System.Windows.Forms.TextBox()
        Me.gb_AnsprechpartnerFocus = New System.Windows.Forms.GroupBox()
        Me.llbl_Ansprechpartner = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tab_AdressZusatzinfos.SuspendLayout()
        Me.Tab_Adresse.SuspendLayout()
        Me.Tab_Kontakte.SuspendLayout()
        CType(Me.Grid_Kontakte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Personen.SuspendLayout()
        CType(Me.Grid_Ansprechpartner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Zusatzinfos.SuspendLayout()
        Me.Tab_Selekts.SuspendLayout()
        Me.gb_AnsprechpartnerFocus.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.but_Suche, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_AdrNrGes, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_AdrNrGes, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Anrede, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Zusatz, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Vorname, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Name, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Adressart, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Anrede, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Vorname, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Name, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Zusatz, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Adressart, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Sperrvermerk, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_AdressZusatzinfos, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gb_AnsprechpartnerFocus, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(690, 300)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'but_Suche
        '
        Me.but_Suche.Enabled = False
        Me.but_Suche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Suche.Icon = CType(resources.GetObject("but_Suche.Icon"), System.Drawing.Icon)
        Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Suche.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Center
        Me.but_Suche.Location = New System.Drawing.Point(277, 3)
        Me.but_Suche.Name = "but_Suche"
        Me.but_Suche.Size = New System.Drawing.Size(34, 24)
        Me.but_Suche.TabIndex = 1
        Me.but_Suche.ToolTipText = "Startet die Suche"
        Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_AdrNrGes
        '
        Me.lbl_AdrNrGes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_AdrNrGes.Location = New System.Drawing.Point(3, 0)
        Me.lbl_AdrNrGes.Name = "lbl_AdrNrGes"
        Me.lbl_AdrNrGes.Size = New System.Drawing.Size(94, 30)
        Me.lbl_AdrNrGes.TabIndex = 14
        Me.lbl_AdrNrGes.Text = "Adr.-Kürzel:"
        Me.lbl_AdrNrGes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_AdrNrGes
        '
        Me.tb_AdrNrGes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AdrNrGes.BackColor = System.Drawing.SystemColors.Info
        Me.tb_AdrNrGes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AdrNrGes.Location = New System.Drawing.Point(103, 3)
        Me.tb_AdrNrGes.Name = "tb_AdrNrGes"
        Me.tb_AdrNrGes.ReadOnly = True
        Me.tb_AdrNrGes.Size = New System.Drawing.Size(168, 23)
        Me.tb_AdrNrGes.TabIndex = 0
        '
        'tb_Anrede
        '
        Me.tb_Anrede.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Anrede.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Anrede.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Anrede, 2)
        Me.tb_Anrede.Location = New System.Drawing.Point(103, 33)
        Me.tb_Anrede.Name = "tb_Anrede"
        Me.tb_Anrede.ReadOnly = True
        Me.tb_Anrede.Size = New System.Drawing.Size(208, 23)
        Me.tb_Anrede.TabIndex = 2
        '
        'tb_Zusatz
        '
        Me.tb_Zusatz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Zusatz.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Zusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Zusatz, 2)
        Me.tb_Zusatz.Location = New System.Drawing.Point(103, 114)
        Me.tb_Zusatz.Multiline = True
        Me.tb_Zusatz.Name = "tb_Zusatz"
        Me.tb_Zusatz.ReadOnly = True
        Me.TableLayoutPanel1.SetRowSpan(Me.tb_Zusatz, 2)
        Me.tb_Zusatz.Size = New System.Drawing.Size(208, 48)
        Me.tb_Zusatz.TabIndex = 5
        '
        'tb_Vorname
        '
        Me.tb_Vorname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Vorname.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Vorname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Vorname, 2)
        Me.tb_Vorname.Location = New System.Drawing.Point(103, 60)
        Me.tb_Vorname.Name = "tb_Vorname"
        Me.tb_Vorname.ReadOnly = True
        Me.tb_Vorname.Size = New System.Drawing.Size(208, 23)
        Me.tb_Vorname.TabIndex = 3
        '
        'tb_Name
        '
        Me.tb_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Name.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Name, 2)
        Me.tb_Name.Location = New System.Drawing.Point(103, 87)
        Me.tb_Name.Name = "tb_Name"
        Me.tb_Name.ReadOnly = True
        Me.tb_Name.Size = New System.Drawing.Size(208, 23)
        Me.tb_Name.TabIndex = 4
        '
        'lbl_Adressart
        '
        Me.lbl_Adressart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Adressart.Location = New System.Drawing.Point(497, 0)
        Me.lbl_Adressart.Name = "lbl_Adressart"
        Me.lbl_Adressart.Size = New System.Drawing.Size(74, 30)
        Me.lbl_Adressart.TabIndex = 13
        Me.lbl_Adressart.Text = "Adressart:"
        Me.lbl_Adressart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Anrede
        '
        Me.lbl_Anrede.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Anrede.Location = New System.Drawing.Point(3, 30)
        Me.lbl_Anrede.Name = "lbl_Anrede"
        Me.lbl_Anrede.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Anrede.TabIndex = 15
        Me.lbl_Anrede.Text = "Anrede:"
        Me.lbl_Anrede.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Vorname
        '
        Me.lbl_Vorname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Vorname.Location = New System.Drawing.Point(3, 57)
        Me.lbl_Vorname.Name = "lbl_Vorname"
        Me.lbl_Vorname.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Vorname.TabIndex = 16
        Me.lbl_Vorname.Text = "Vorname:"
        Me.lbl_Vorname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Name
        '
        Me.lbl_Name.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Name.Location = New System.Drawing.Point(3, 84)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Name.TabIndex = 17
        Me.lbl_Name.Text = "Name:"
        Me.lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Zusatz
        '
        Me.lbl_Zusatz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Zusatz.Location = New System.Drawing.Point(3, 111)
        Me.lbl_Zusatz.Name = "lbl_Zusatz"
        Me.lbl_Zusatz.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Zusatz.TabIndex = 18
        Me.lbl_Zusatz.Text = "Zusatz:"
        Me.lbl_Zusatz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Adressart
        '
        Me.tb_Adressart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Adressart.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Adressart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Adressart.Location = New System.Drawing.Point(577, 3)
        Me.tb_Adressart.Name = "tb_Adressart"
        Me.tb_Adressart.ReadOnly = True
        Me.tb_Adressart.Size = New System.Drawing.Size(110, 23)
        Me.tb_Adressart.TabIndex = 7
        '
        'tb_Sperrvermerk
        '
        Me.tb_Sperrvermerk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Sperrvermerk, 2)
        Me.tb_Sperrvermerk.Location = New System.Drawing.Point(317, 3)
        Me.tb_Sperrvermerk.Name = "tb_Sperrvermerk"
        Me.tb_Sperrvermerk.ReadOnly = True
        Me.tb_Sperrvermerk.Size = New System.Drawing.Size(174, 23)
        Me.tb_Sperrvermerk.TabIndex = 6
        '
        'Tab_AdressZusatzinfos
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Tab_AdressZusatzinfos, 4)
        Me.Tab_AdressZusatzinfos.Controls.Add(Me.Tab_Adresse)
        Me.Tab_AdressZusatzinfos.Controls.Add(Me.Tab_Kontakte)
        Me.Tab_AdressZusatzinfos.Controls.Add(Me.Tab_Personen)
        Me.Tab_AdressZusatzinfos.Controls.Add(Me.Tab_Zusatzinfos)
        Me.Tab_AdressZusatzinfos.Controls.Add(Me.Tab_Selekts)
        Me.Tab_AdressZusatzinfos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_AdressZusatzinfos.Location = New System.Drawing.Point(317, 33)
        Me.Tab_AdressZusatzinfos.Name = "Tab_AdressZusatzinfos"
        Me.TableLayoutPanel1.SetRowSpan(Me.Tab_AdressZusatzinfos, 6)
        Me.Tab_AdressZusatzinfos.SelectedIndex = 0
        Me.Tab_AdressZusatzinfos.Size = New System.Drawing.Size(370, 264)
        Me.Tab_AdressZusatzinfos.TabIndex = 19
        '
        'Tab_Adresse
        '
        Me.Tab_Adresse.Controls.Add(Me.tb_StrasseLabel)
        Me.Tab_Adresse.Controls.Add(Me.tb_Strasse)
        Me.Tab_Adresse.Controls.Add(Me.tb_PLZ)
        Me.Tab_Adresse.Controls.Add(Me.tb_Ort)
        Me.Tab_Adresse.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Adresse.Name = "Tab_Adresse"
        Me.Tab_Adresse.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Adresse.Size = New System.Drawing.Size(362, 235)
        Me.Tab_Adresse.TabIndex = 0
        Me.Tab_Adresse.Text = "Adresse"
        Me.Tab_Adresse.UseVisualStyleBackColor = True
        '
        'tb_StrasseLabel
        '
        Me.tb_StrasseLabel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_StrasseLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_StrasseLabel.Location = New System.Drawing.Point(6, 3)
        Me.tb_StrasseLabel.Name = "tb_StrasseLabel"
        Me.tb_StrasseLabel.ReadOnly = True
        Me.tb_StrasseLabel.Size = New System.Drawing.Size(94, 23)
        Me.tb_StrasseLabel.TabIndex = 8
        '
        'tb_Strasse
        '
        Me.tb_Strasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Strasse.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Strasse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Strasse.Location = New System.Drawing.Point(106, 3)
        Me.tb_Strasse.Name = "tb_Strasse"
        Me.tb_Strasse.ReadOnly = True
        Me.tb_Strasse.Size = New System.Drawing.Size(253, 23)
        Me.tb_Strasse.TabIndex = 9
        '
        'tb_PLZ
        '
        Me.tb_PLZ.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_PLZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_PLZ.Location = New System.Drawing.Point(6, 29)
        Me.tb_PLZ.Name = "tb_PLZ"
        Me.tb_PLZ.ReadOnly = True
        Me.tb_PLZ.Size = New System.Drawing.Size(94, 23)
        Me.tb_PLZ.TabIndex = 10
        '
        'tb_Ort
        '
        Me.tb_Ort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Ort.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Ort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Ort.Location = New System.Drawing.Point(106, 29)
        Me.tb_Ort.Name = "tb_Ort"
        Me.tb_Ort.ReadOnly = True
        Me.tb_Ort.Size = New System.Drawing.Size(253, 23)
        Me.tb_Ort.TabIndex = 11
        '
        'Tab_Kontakte
        '
        Me.Tab_Kontakte.Controls.Add(Me.llbl_AlleKontakteAnzeigen)
        Me.Tab_Kontakte.Controls.Add(Me.Grid_Kontakte)
        Me.Tab_Kontakte.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Kontakte.Name = "Tab_Kontakte"
        Me.Tab_Kontakte.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Kontakte.Size = New System.Drawing.Size(362, 235)
        Me.Tab_Kontakte.TabIndex = 1
        Me.Tab_Kontakte.Text = "Kontakte"
        Me.Tab_Kontakte.UseVisualStyleBackColor = True
        '
        'llbl_AlleKontakteAnzeigen
        '
        Me.llbl_AlleKontakteAnzeigen.AutoSize = True
        Me.llbl_AlleKontakteAnzeigen.Enabled = False
        Me.llbl_AlleKontakteAnzeigen.Location = New System.Drawing.Point(6, 9)
        Me.llbl_AlleKontakteAnzeigen.Name = "llbl_AlleKontakteAnzeigen"
        Me.llbl_AlleKontakteAnzeigen.Size = New System.Drawing.Size(153, 17)
        Me.llbl_AlleKontakteAnzeigen.TabIndex = 25
        Me.llbl_AlleKontakteAnzeigen.TabStop = True
        Me.llbl_AlleKontakteAnzeigen.Text = "Alle Kontakte anzeigen"
        '
        'Grid_Kontakte
        '
        Me.Grid_Kontakte.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Kontakte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Kontakte.AutoClipboard = True
        Me.Grid_Kontakte.ColumnInfo = resources.GetString("Grid_Kontakte.ColumnInfo")
        Me.Grid_Kontakte.ExtendLastCol = True
        Me.Grid_Kontakte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Kontakte.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.Grid_Kontakte.Location = New System.Drawing.Point(3, 39)
        Me.Grid_Kontakte.Name = "Grid_Kontakte"
        Me.Grid_Kontakte.Rows.Count = 1
        Me.Grid_Kontakte.Rows.DefaultSize = 17
        Me.Grid_Kontakte.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll
        Me.Grid_Kontakte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.Grid_Kontakte.ShowCellLabels = True
        Me.Grid_Kontakte.Size = New System.Drawing.Size(356, 190)
        Me.Grid_Kontakte.TabIndex = 24
        '
        'Tab_Personen
        '
        Me.Tab_Personen.Controls.Add(Me.tb_PersonDaten)
        Me.Tab_Personen.Controls.Add(Me.llbl_KontakteZuPerson)
        Me.Tab_Personen.Controls.Add(Me.Grid_Ansprechpartner)
        Me.Tab_Personen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tab_Personen.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Personen.Name = "Tab_Personen"
        Me.Tab_Personen.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Personen.Size = New System.Drawing.Size(362, 238)
        Me.Tab_Personen.TabIndex = 4
        Me.Tab_Personen.Text = "Personen"
        Me.Tab_Personen.UseVisualStyleBackColor = True
        '
        'tb_PersonDaten
        '
        Me.tb_PersonDaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_PersonDaten.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_PersonDaten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_PersonDaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_PersonDaten.Location = New System.Drawing.Point(3, 32)
        Me.tb_PersonDaten.Multiline = True
        Me.tb_PersonDaten.Name = "tb_PersonDaten"
        Me.tb_PersonDaten.ReadOnly = True
        Me.tb_PersonDaten.Size = New System.Drawing.Size(353, 97)
        Me.tb_PersonDaten.TabIndex = 27
        '
        'llbl_KontakteZuPerson
        '
        Me.llbl_KontakteZuPerson.AutoSize = True
        Me.llbl_KontakteZuPerson.Enabled = False
        Me.llbl_KontakteZuPerson.Location = New System.Drawing.Point(6, 9)
        Me.llbl_KontakteZuPerson.Name = "llbl_KontakteZuPerson"
        Me.llbl_KontakteZuPerson.Size = New System.Drawing.Size(0, 16)
        Me.llbl_KontakteZuPerson.TabIndex = 26
        '
        'Grid_Ansprechpartner
        '
        Me.Grid_Ansprechpartner.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Ansprechpartner.AllowEditing = False
        Me.Grid_Ansprechpartner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Ansprechpartner.AutoClipboard = True
        Me.Grid_Ansprechpartner.ColumnInfo = resources.GetString("Grid_Ansprechpartner.ColumnInfo")
        Me.Grid_Ansprechpartner.ExtendLastCol = True
        Me.Grid_Ansprechpartner.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Ansprechpartner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Ansprechpartner.Location = New System.Drawing.Point(3, 135)
        Me.Grid_Ansprechpartner.Name = "Grid_Ansprechpartner"
        Me.Grid_Ansprechpartner.Rows.Count = 1
        Me.Grid_Ansprechpartner.Rows.DefaultSize = 17
        Me.Grid_Ansprechpartner.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll
        Me.Grid_Ansprechpartner.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Ansprechpartner.ShowCellLabels = True
        Me.Grid_Ansprechpartner.Size = New System.Drawing.Size(356, 97)
        Me.Grid_Ansprechpartner.TabIndex = 25
        '
        'Tab_Zusatzinfos
        '
        Me.Tab_Zusatzinfos.Controls.Add(Me.lbl_Benutzerfeld5)
        Me.Tab_Zusatzinfos.Controls.Add(Me.lbl_Benutzerfeld4)
        Me.Tab_Zusatzinfos.Controls.Add(Me.lbl_Benutzerfeld3)
        Me.Tab_Zusatzinfos.Controls.Add(Me.lbl_Benutzerfeld2)
        Me.Tab_Zusatzinfos.Controls.Add(Me.lbl_Benutzerfeld1)
        Me.Tab_Zusatzinfos.Controls.Add(Me.tb_Benutzerfeld5)
        Me.Tab_Zusatzinfos.Controls.Add(Me.tb_Benutzerfeld4)
        Me.Tab_Zusatzinfos.Controls.Add(Me.tb_Benutzerfeld3)
        Me.Tab_Zusatzinfos.Controls.Add(Me.tb_Benutzerfeld2)
        Me.Tab_Zusatzinfos.Controls.Add(Me.tb_Benutzerfeld1)
        Me.Tab_Zusatzinfos.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Zusatzinfos.Name = "Tab_Zusatzinfos"
        Me.Tab_Zusatzinfos.Size = New System.Drawing.Size(362, 238)
        Me.Tab_Zusatzinfos.TabIndex = 2
        Me.Tab_Zusatzinfos.Text = "Zusatzinfos"
        Me.Tab_Zusatzinfos.UseVisualStyleBackColor = True
        '
        'lbl_Benutzerfeld5
        '
        Me.lbl_Benutzerfeld5.Location = New System.Drawing.Point(3, 106)
        Me.lbl_Benutzerfeld5.Name = "lbl_Benutzerfeld5"
        Me.lbl_Benutzerfeld5.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Benutzerfeld5.TabIndex = 19
        Me.lbl_Benutzerfeld5.Text = "5:"
        Me.lbl_Benutzerfeld5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Benutzerfeld4
        '
        Me.lbl_Benutzerfeld4.Location = New System.Drawing.Point(3, 80)
        Me.lbl_Benutzerfeld4.Name = "lbl_Benutzerfeld4"
        Me.lbl_Benutzerfeld4.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Benutzerfeld4.TabIndex = 18
        Me.lbl_Benutzerfeld4.Text = "4:"
        Me.lbl_Benutzerfeld4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Benutzerfeld3
        '
        Me.lbl_Benutzerfeld3.Location = New System.Drawing.Point(3, 54)
        Me.lbl_Benutzerfeld3.Name = "lbl_Benutzerfeld3"
        Me.lbl_Benutzerfeld3.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Benutzerfeld3.TabIndex = 17
        Me.lbl_Benutzerfeld3.Text = "3:"
        Me.lbl_Benutzerfeld3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Benutzerfeld2
        '
        Me.lbl_Benutzerfeld2.Location = New System.Drawing.Point(3, 29)
        Me.lbl_Benutzerfeld2.Name = "lbl_Benutzerfeld2"
        Me.lbl_Benutzerfeld2.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Benutzerfeld2.TabIndex = 16
        Me.lbl_Benutzerfeld2.Text = "2:"
        Me.lbl_Benutzerfeld2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Benutzerfeld1
        '
        Me.lbl_Benutzerfeld1.Location = New System.Drawing.Point(3, 3)
        Me.lbl_Benutzerfeld1.Name = "lbl_Benutzerfeld1"
        Me.lbl_Benutzerfeld1.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Benutzerfeld1.TabIndex = 15
        Me.lbl_Benutzerfeld1.Text = "1:"
        Me.lbl_Benutzerfeld1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Benutzerfeld5
        '
        Me.tb_Benutzerfeld5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Benutzerfeld5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Benutzerfeld5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzerfeld5.Location = New System.Drawing.Point(106, 107)
        Me.tb_Benutzerfeld5.Name = "tb_Benutzerfeld5"
        Me.tb_Benutzerfeld5.ReadOnly = True
        Me.tb_Benutzerfeld5.Size = New System.Drawing.Size(253, 23)
        Me.tb_Benutzerfeld5.TabIndex = 14
        '
        'tb_Benutzerfeld4
        '
        Me.tb_Benutzerfeld4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Benutzerfeld4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Benutzerfeld4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzerfeld4.Location = New System.Drawing.Point(106, 81)
        Me.tb_Benutzerfeld4.Name = "tb_Benutzerfeld4"
        Me.tb_Benutzerfeld4.ReadOnly = True
        Me.tb_Benutzerfeld4.Size = New System.Drawing.Size(253, 23)
        Me.tb_Benutzerfeld4.TabIndex = 13
        '
        'tb_Benutzerfeld3
        '
        Me.tb_Benutzerfeld3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Benutzerfeld3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Benutzerfeld3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzerfeld3.Location = New System.Drawing.Point(106, 55)
        Me.tb_Benutzerfeld3.Name = "tb_Benutzerfeld3"
        Me.tb_Benutzerfeld3.ReadOnly = True
        Me.tb_Benutzerfeld3.Size = New System.Drawing.Size(253, 23)
        Me.tb_Benutzerfeld3.TabIndex = 12
        '
        'tb_Benutzerfeld2
        '
        Me.tb_Benutzerfeld2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Benutzerfeld2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Benutzerfeld2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzerfeld2.Location = New System.Drawing.Point(106, 29)
        Me.tb_Benutzerfeld2.Name = "tb_Benutzerfeld2"
        Me.tb_Benutzerfeld2.ReadOnly = True
        Me.tb_Benutzerfeld2.Size = New System.Drawing.Size(253, 23)
        Me.tb_Benutzerfeld2.TabIndex = 11
        '
        'tb_Benutzerfeld1
        '
        Me.tb_Benutzerfeld1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Benutzerfeld1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Benutzerfeld1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzerfeld1.Location = New System.Drawing.Point(106, 3)
        Me.tb_Benutzerfeld1.Name = "tb_Benutzerfeld1"
        Me.tb_Benutzerfeld1.ReadOnly = True
        Me.tb_Benutzerfeld1.Size = New System.Drawing.Size(253, 23)
        Me.tb_Benutzerfeld1.TabIndex = 10
        '
        'Tab_Selekts
        '
        Me.Tab_Selekts.Controls.Add(Me.lbl_Abteilung)
        Me.Tab_Selekts.Controls.Add(Me.Label1)
        Me.Tab_Selekts.Controls.Add(Me.Label2)
        Me.Tab_Selekts.Controls.Add(Me.tb_Abteilung)
        Me.Tab_Selekts.Controls.Add(Me.tb_Selekt2)
        Me.Tab_Selekts.Controls.Add(Me.tb_Selekt1)
        Me.Tab_Selekts.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Selekts.Name = "Tab_Selekts"
        Me.Tab_Selekts.Size = New System.Drawing.Size(362, 238)
        Me.Tab_Selekts.TabIndex = 3
        Me.Tab_Selekts.Text = "Sonstiges"
        Me.Tab_Selekts.UseVisualStyleBackColor = True
        '
        'lbl_Abteilung
        '
        Me.lbl_Abteilung.Location = New System.Drawing.Point(3, 54)
        Me.lbl_Abteilung.Name = "lbl_Abteilung"
        Me.lbl_Abteilung.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Abteilung.TabIndex = 22
        Me.lbl_Abteilung.Text = "Abt.:"
        Me.lbl_Abteilung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 23)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Sel. 2:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 23)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Sel. 1:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Abteilung
        '
        Me.tb_Abteilung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Abteilung.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Abteilung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Abteilung.Location = New System.Drawing.Point(106, 55)
        Me.tb_Abteilung.Name = "tb_Abteilung"
        Me.tb_Abteilung.ReadOnly = True
        Me.tb_Abteilung.Size = New System.Drawing.Size(253, 23)
        Me.tb_Abteilung.TabIndex = 19
        '
        'tb_Selekt2
        '
        Me.tb_Selekt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Selekt2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Selekt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Selekt2.Location = New System.Drawing.Point(106, 29)
        Me.tb_Selekt2.Name = "tb_Selekt2"
        Me.tb_Selekt2.ReadOnly = True
        Me.tb_Selekt2.Size = New System.Drawing.Size(253, 23)
        Me.tb_Selekt2.TabIndex = 18
        '
        'tb_Selekt1
        '
        Me.tb_Selekt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Selekt1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Selekt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Selekt1.Location = New System.Drawing.Point(106, 3)
        Me.tb_Selekt1.Name = "tb_Selekt1"
        Me.tb_Selekt1.ReadOnly = True
        Me.tb_Selekt1.Size = New System.Drawing.Size(253, 23)
        Me.tb_Selekt1.TabIndex = 17
        '
        'gb_AnsprechpartnerFocus
        '
        Me.gb_AnsprechpartnerFocus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.gb_AnsprechpartnerFocus, 2)
        Me.gb_AnsprechpartnerFocus.Controls.Add(Me.llbl_Ansprechpartner)
        Me.gb_AnsprechpartnerFocus.Location = New System.Drawing.Point(103, 168)
        Me.gb_AnsprechpartnerFocus.Name = "gb_AnsprechpartnerFocus"
        Me.gb_AnsprechpartnerFocus.Size = New System.Drawing.Size(208, 81)
        Me.gb_AnsprechpartnerFocus.TabIndex = 20
        Me.gb_AnsprechpartnerFocus.TabStop = False
        Me.gb_AnsprechpartnerFocus.Text = "Ansprechpartner primär:"
        Me.gb_AnsprechpartnerFocus.Visible = False
        '
        'llbl_Ansprechpartner
        '
        Me.llbl_Ansprechpartner.AutoSize = True
        Me.llbl_Ansprechpartner.Location = New System.Drawing.Point(6, 32)
        Me.llbl_Ansprechpartner.Name = "llbl_Ansprechpartner"
        Me.llbl_Ansprechpartner.Size = New System.Drawing.Size(13, 17)
        Me.llbl_Ansprechpartner.TabIndex = 0
        Me.llbl_Ansprechpartner.TabStop = True
        Me.llbl_Ansprechpartner.Text = "-"
        '
        'ctrlAdressFrameOfflineMiddlesize
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlAdressFrameOfflineMiddlesize"
        Me.Size = New System.Drawing.Size(690, 300)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Tab_AdressZusatzinfos.ResumeLayout(False)
        Me.Tab_Adresse.ResumeLayout(False)
        Me.Tab_Adresse.PerformLayout()
        Me.Tab_Kontakte.ResumeLayout(False)
        Me.Tab_Kontakte.PerformLayout()
        CType(Me.Grid_Kontakte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Personen.ResumeLayout(False)
        Me.Tab_Personen.PerformLayout()
        CType(Me.Grid_Ansprechpartner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Zusatzinfos.ResumeLayout(False)
        Me.Tab_Zusatzinfos.PerformLayout()
        Me.Tab_Selekts.ResumeLayout(False)
        Me.Tab_Selekts.PerformLayout()
        Me.gb_AnsprechpartnerFocus.ResumeLayout(False)
        Me.gb_AnsprechpartnerFocus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents but_Suche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AdrNrGes As System.Windows.Forms.Label
    Friend WithEvents tb_AdrNrGes As System.Windows.Forms.TextBox
    Friend WithEvents tb_Anrede As System.Windows.Forms.TextBox
    Friend WithEvents tb_Zusatz As System.Windows.Forms.TextBox
    Friend WithEvents tb_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents tb_Name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Adressart As System.Windows.Forms.Label
    Friend WithEvents lbl_Anrede As System.Windows.Forms.Label
    Friend WithEvents lbl_Vorname As System.Windows.Forms.Label
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents lbl_Zusatz As System.Windows.Forms.Label
    Friend WithEvents tb_Ort As System.Windows.Forms.TextBox
    Friend WithEvents tb_PLZ As System.Windows.Forms.TextBox
    Friend WithEvents tb_Strasse As System.Windows.Forms.TextBox
    Friend WithEvents tb_Adressart As System.Windows.Forms.TextBox
    Friend WithEvents tb_Sperrvermerk As System.Windows.Forms.TextBox
    Friend WithEvents tb_StrasseLabel As System.Windows.Forms.TextBox
    Friend WithEvents Grid_Kontakte As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Tab_AdressZusatzinfos As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Adresse As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Kontakte As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Zusatzinfos As System.Windows.Forms.TabPage
    Friend WithEvents tb_Benutzerfeld5 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Benutzerfeld4 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Benutzerfeld3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Benutzerfeld2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Benutzerfeld1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Benutzerfeld5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerfeld4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerfeld3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerfeld2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerfeld1 As System.Windows.Forms.Label
    Friend WithEvents Tab_Selekts As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Abteilung As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Abteilung As System.Windows.Forms.TextBox
    Friend WithEvents tb_Selekt2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Selekt1 As System.Windows.Forms.TextBox
    Friend WithEvents gb_AnsprechpartnerFocus As System.Windows.Forms.GroupBox
    Friend WithEvents llbl_Ansprechpartner As System.Windows.Forms.LinkLabel
    Friend WithEvents llbl_AlleKontakteAnzeigen As System.Windows.Forms.LinkLabel
    Friend WithEvents Tab_Personen As System.Windows.Forms.TabPage
    Friend WithEvents Grid_Ansprechpartner As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents llbl_KontakteZuPerson As System.Windows.Forms.LinkLabel
    Friend WithEvents tb_PersonDaten As System.Windows.Forms.TextBox

End Class
