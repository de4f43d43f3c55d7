<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressAuswahl
    Inherits bnMOBForm.bnMOBForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressAuswahl))
        Me.Grid_Adressauswahl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.but_Suche = New bnMOBButtons.bnMOBButton()
        Me.lbl_Kontakt2 = New System.Windows.Forms.Label()
        Me.lbl_Kontakt1 = New System.Windows.Forms.Label()
        Me.lbl_PLZOrt = New System.Windows.Forms.Label()
        Me.lbl_Suche = New System.Windows.Forms.Label()
        Me.tb_Suche = New System.Windows.Forms.TextBox()
        Me.tb_Anrede = New System.Windows.Forms.TextBox()
        Me.tb_Zusatz = New System.Windows.Forms.TextBox()
        Me.tb_Vorname = New System.Windows.Forms.TextBox()
        Me.tb_Name = New System.Windows.Forms.TextBox()
        Me.lbl_Adressart = New System.Windows.Forms.Label()
        Me.lbl_Anrede = New System.Windows.Forms.Label()
        Me.lbl_Vorname = New System.Windows.Forms.Label()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.lbl_Zusatz = New System.Windows.Forms.Label()
        Me.lbl_Kontakt3 = New System.Windows.Forms.Label()
        Me.tb_Kontakt3 = New System.Windows.Forms.TextBox()
        Me.tb_Kontakt2 = New System.Windows.Forms.TextBox()
        Me.tb_Kontakt1 = New System.Windows.Forms.TextBox()
        Me.tb_Ort = New System.Windows.Forms.TextBox()
        Me.tb_PLZ = New System.Windows.Forms.TextBox()
        Me.tb_Strasse = New System.Windows.Forms.TextBox()
        Me.tb_Adressart = New System.Windows.Forms.TextBox()
        Me.tb_Sperrvermerk = New System.Windows.Forms.TextBox()
        Me.tb_StrasseLabel = New System.Windows.Forms.TextBox()
        Me.but_Abbrechen = New bnMOBButtons.bnMOBButton()
        Me.but_Uebernahme = New bnMOBButtons.bnMOBButton()
        Me.pb_Overview = New System.Windows.Forms.PictureBox()
        CType(Me.Grid_Adressauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid_Adressauswahl
        '
        Me.Grid_Adressauswahl.AllowEditing = False
        Me.Grid_Adressauswahl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Adressauswahl.ColumnInfo = resources.GetString("Grid_Adressauswahl.ColumnInfo")
        Me.Grid_Adressauswahl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Adressauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Adressauswahl.Location = New System.Drawing.Point(2, 211)
        Me.Grid_Adressauswahl.Name = "Grid_Adressauswahl"
        Me.Grid_Adressauswahl.Rows.Count = 1
        Me.Grid_Adressauswahl.Rows.DefaultSize = 17
        Me.Grid_Adressauswahl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Adressauswahl.Size = New System.Drawing.Size(769, 216)
        Me.Grid_Adressauswahl.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.but_Suche, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Kontakt2, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Kontakt1, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_PLZOrt, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Suche, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Suche, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Anrede, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Zusatz, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Vorname, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Name, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Adressart, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Anrede, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Vorname, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Name, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Zusatz, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Kontakt3, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Kontakt3, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Kontakt2, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Kontakt1, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Ort, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_PLZ, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Strasse, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Adressart, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_Sperrvermerk, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tb_StrasseLabel, 3, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 44)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(769, 164)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'but_Suche
        '
        Me.but_Suche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Suche.Icon = CType(resources.GetObject("but_Suche.Icon"), System.Drawing.Icon)
        Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Suche.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Center
        Me.but_Suche.Location = New System.Drawing.Point(324, 3)
        Me.but_Suche.Name = "but_Suche"
        Me.but_Suche.Size = New System.Drawing.Size(34, 24)
        Me.but_Suche.TabIndex = 1
        Me.but_Suche.ToolTipText = "Startet die Suche"
        Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Kontakt2
        '
        Me.lbl_Kontakt2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Kontakt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt2.Location = New System.Drawing.Point(364, 111)
        Me.lbl_Kontakt2.Name = "lbl_Kontakt2"
        Me.lbl_Kontakt2.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Kontakt2.TabIndex = 29
        Me.lbl_Kontakt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Kontakt1
        '
        Me.lbl_Kontakt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Kontakt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt1.Location = New System.Drawing.Point(364, 84)
        Me.lbl_Kontakt1.Name = "lbl_Kontakt1"
        Me.lbl_Kontakt1.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Kontakt1.TabIndex = 28
        Me.lbl_Kontakt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PLZOrt
        '
        Me.lbl_PLZOrt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PLZOrt.Location = New System.Drawing.Point(364, 57)
        Me.lbl_PLZOrt.Name = "lbl_PLZOrt"
        Me.lbl_PLZOrt.Size = New System.Drawing.Size(94, 27)
        Me.lbl_PLZOrt.TabIndex = 22
        Me.lbl_PLZOrt.Text = "PLZ/Ort:"
        Me.lbl_PLZOrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Suche
        '
        Me.lbl_Suche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Suche.Location = New System.Drawing.Point(3, 0)
        Me.lbl_Suche.Name = "lbl_Suche"
        Me.lbl_Suche.Size = New System.Drawing.Size(94, 30)
        Me.lbl_Suche.TabIndex = 14
        Me.lbl_Suche.Text = "Suche:"
        Me.lbl_Suche.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Suche
        '
        Me.tb_Suche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Suche.BackColor = System.Drawing.SystemColors.Info
        Me.tb_Suche.Location = New System.Drawing.Point(103, 3)
        Me.tb_Suche.Name = "tb_Suche"
        Me.tb_Suche.Size = New System.Drawing.Size(215, 23)
        Me.tb_Suche.TabIndex = 0
        '
        'tb_Anrede
        '
        Me.tb_Anrede.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Anrede, 2)
        Me.tb_Anrede.Location = New System.Drawing.Point(103, 33)
        Me.tb_Anrede.Name = "tb_Anrede"
        Me.tb_Anrede.Size = New System.Drawing.Size(255, 23)
        Me.tb_Anrede.TabIndex = 2
        '
        'tb_Zusatz
        '
        Me.tb_Zusatz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Zusatz, 2)
        Me.tb_Zusatz.Location = New System.Drawing.Point(103, 114)
        Me.tb_Zusatz.Multiline = True
        Me.tb_Zusatz.Name = "tb_Zusatz"
        Me.TableLayoutPanel1.SetRowSpan(Me.tb_Zusatz, 2)
        Me.tb_Zusatz.Size = New System.Drawing.Size(255, 48)
        Me.tb_Zusatz.TabIndex = 5
        '
        'tb_Vorname
        '
        Me.tb_Vorname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Vorname, 2)
        Me.tb_Vorname.Location = New System.Drawing.Point(103, 60)
        Me.tb_Vorname.Name = "tb_Vorname"
        Me.tb_Vorname.Size = New System.Drawing.Size(255, 23)
        Me.tb_Vorname.TabIndex = 3
        '
        'tb_Name
        '
        Me.tb_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Name, 2)
        Me.tb_Name.Location = New System.Drawing.Point(103, 87)
        Me.tb_Name.Name = "tb_Name"
        Me.tb_Name.Size = New System.Drawing.Size(255, 23)
        Me.tb_Name.TabIndex = 4
        '
        'lbl_Adressart
        '
        Me.lbl_Adressart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Adressart.Location = New System.Drawing.Point(544, 0)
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
        'lbl_Kontakt3
        '
        Me.lbl_Kontakt3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Kontakt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Kontakt3.Location = New System.Drawing.Point(364, 138)
        Me.lbl_Kontakt3.Name = "lbl_Kontakt3"
        Me.lbl_Kontakt3.Size = New System.Drawing.Size(94, 27)
        Me.lbl_Kontakt3.TabIndex = 30
        Me.lbl_Kontakt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Kontakt3
        '
        Me.tb_Kontakt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Kontakt3, 2)
        Me.tb_Kontakt3.Location = New System.Drawing.Point(464, 141)
        Me.tb_Kontakt3.Name = "tb_Kontakt3"
        Me.tb_Kontakt3.Size = New System.Drawing.Size(154, 23)
        Me.tb_Kontakt3.TabIndex = 14
        '
        'tb_Kontakt2
        '
        Me.tb_Kontakt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Kontakt2, 2)
        Me.tb_Kontakt2.Location = New System.Drawing.Point(464, 114)
        Me.tb_Kontakt2.Name = "tb_Kontakt2"
        Me.tb_Kontakt2.Size = New System.Drawing.Size(154, 23)
        Me.tb_Kontakt2.TabIndex = 13
        '
        'tb_Kontakt1
        '
        Me.tb_Kontakt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Kontakt1, 2)
        Me.tb_Kontakt1.Location = New System.Drawing.Point(464, 87)
        Me.tb_Kontakt1.Name = "tb_Kontakt1"
        Me.tb_Kontakt1.Size = New System.Drawing.Size(154, 23)
        Me.tb_Kontakt1.TabIndex = 12
        '
        'tb_Ort
        '
        Me.tb_Ort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Ort, 2)
        Me.tb_Ort.Location = New System.Drawing.Point(544, 60)
        Me.tb_Ort.Name = "tb_Ort"
        Me.tb_Ort.Size = New System.Drawing.Size(222, 23)
        Me.tb_Ort.TabIndex = 11
        '
        'tb_PLZ
        '
        Me.tb_PLZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_PLZ.Location = New System.Drawing.Point(464, 60)
        Me.tb_PLZ.Name = "tb_PLZ"
        Me.tb_PLZ.Size = New System.Drawing.Size(74, 23)
        Me.tb_PLZ.TabIndex = 10
        '
        'tb_Strasse
        '
        Me.tb_Strasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Strasse, 3)
        Me.tb_Strasse.Location = New System.Drawing.Point(464, 33)
        Me.tb_Strasse.Name = "tb_Strasse"
        Me.tb_Strasse.Size = New System.Drawing.Size(302, 23)
        Me.tb_Strasse.TabIndex = 9
        '
        'tb_Adressart
        '
        Me.tb_Adressart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Adressart.Location = New System.Drawing.Point(624, 3)
        Me.tb_Adressart.Name = "tb_Adressart"
        Me.tb_Adressart.Size = New System.Drawing.Size(142, 23)
        Me.tb_Adressart.TabIndex = 7
        '
        'tb_Sperrvermerk
        '
        Me.tb_Sperrvermerk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tb_Sperrvermerk, 2)
        Me.tb_Sperrvermerk.Location = New System.Drawing.Point(364, 3)
        Me.tb_Sperrvermerk.Name = "tb_Sperrvermerk"
        Me.tb_Sperrvermerk.ReadOnly = True
        Me.tb_Sperrvermerk.Size = New System.Drawing.Size(174, 23)
        Me.tb_Sperrvermerk.TabIndex = 6
        '
        'tb_StrasseLabel
        '
        Me.tb_StrasseLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_StrasseLabel.Location = New System.Drawing.Point(364, 33)
        Me.tb_StrasseLabel.Name = "tb_StrasseLabel"
        Me.tb_StrasseLabel.Size = New System.Drawing.Size(94, 23)
        Me.tb_StrasseLabel.TabIndex = 8
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.id_card_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 7
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Adressübernahme ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Uebernahme
        '
        Me.but_Uebernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernahme.Image = My.Resources.Resources.id_card_ok
        Me.but_Uebernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Uebernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernahme.Location = New System.Drawing.Point(2, 2)
        Me.but_Uebernahme.Name = "but_Uebernahme"
        Me.but_Uebernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernahme.TabIndex = 6
        Me.but_Uebernahme.Text = "Übernehmen"
        Me.but_Uebernahme.ToolTipText = "Übernimmt die ausgewählte Adresse"
        Me.but_Uebernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.id_card
        Me.pb_Overview.Location = New System.Drawing.Point(723, -1)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(46, 46)
        Me.pb_Overview.TabIndex = 8
        Me.pb_Overview.TabStop = False
        '
        'frmAdressAuswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.Grid_Adressauswahl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(780, 455)
        Me.Name = "frmAdressAuswahl"
        Me.Text = "Adresse online recherchieren"
        CType(Me.Grid_Adressauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid_Adressauswahl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents but_Suche As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Kontakt2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Kontakt1 As System.Windows.Forms.Label
    Friend WithEvents lbl_PLZOrt As System.Windows.Forms.Label
    Friend WithEvents lbl_Suche As System.Windows.Forms.Label
    Friend WithEvents tb_Suche As System.Windows.Forms.TextBox
    Friend WithEvents tb_Anrede As System.Windows.Forms.TextBox
    Friend WithEvents tb_Zusatz As System.Windows.Forms.TextBox
    Friend WithEvents tb_Vorname As System.Windows.Forms.TextBox
    Friend WithEvents tb_Name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Adressart As System.Windows.Forms.Label
    Friend WithEvents lbl_Anrede As System.Windows.Forms.Label
    Friend WithEvents lbl_Vorname As System.Windows.Forms.Label
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents lbl_Zusatz As System.Windows.Forms.Label
    Friend WithEvents lbl_Kontakt3 As System.Windows.Forms.Label
    Friend WithEvents tb_Kontakt3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Kontakt2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Kontakt1 As System.Windows.Forms.TextBox
    Friend WithEvents tb_Ort As System.Windows.Forms.TextBox
    Friend WithEvents tb_PLZ As System.Windows.Forms.TextBox
    Friend WithEvents tb_Strasse As System.Windows.Forms.TextBox
    Friend WithEvents tb_Adressart As System.Windows.Forms.TextBox
    Friend WithEvents tb_Sperrvermerk As System.Windows.Forms.TextBox
    Friend WithEvents tb_StrasseLabel As System.Windows.Forms.TextBox
    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Uebernahme As bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
End Class
