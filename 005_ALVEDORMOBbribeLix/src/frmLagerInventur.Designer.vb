<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLagerInventur
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLagerInventur))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_Allgemein = New System.Windows.Forms.TabControl()
        Me.TabPage_AuswahlLagerorte = New System.Windows.Forms.TabPage()
        Me.but_Weiter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_Hauptlager = New System.Windows.Forms.ComboBox()
        Me.tv_Struktur = New System.Windows.Forms.TreeView()
        Me.lbl_Schritt1Beschreibung = New System.Windows.Forms.Label()
        Me.TabPage_Inventur = New System.Windows.Forms.TabPage()
        Me.gb_Warenkorbdetails = New System.Windows.Forms.GroupBox()
        Me.gb_Zeilendetails = New System.Windows.Forms.GroupBox()
        Me.but_WKSenden = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Inventur = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Tab_Allgemein.SuspendLayout()
        Me.TabPage_AuswahlLagerorte.SuspendLayout()
        Me.TabPage_Inventur.SuspendLayout()
        CType(Me.Grid_Inventur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Tab_Allgemein
        '
        Me.Tab_Allgemein.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Tab_Allgemein.Controls.Add(Me.TabPage_AuswahlLagerorte)
        Me.Tab_Allgemein.Controls.Add(Me.TabPage_Inventur)
        Me.Tab_Allgemein.Location = New System.Drawing.Point(3, 38)
        Me.Tab_Allgemein.Name = "Tab_Allgemein"
        Me.Tab_Allgemein.SelectedIndex = 0
        Me.Tab_Allgemein.Size = New System.Drawing.Size(778, 491)
        Me.Tab_Allgemein.TabIndex = 22
        '
        'TabPage_AuswahlLagerorte
        '
        Me.TabPage_AuswahlLagerorte.Controls.Add(Me.but_Weiter)
        Me.TabPage_AuswahlLagerorte.Controls.Add(Me.cb_Hauptlager)
        Me.TabPage_AuswahlLagerorte.Controls.Add(Me.tv_Struktur)
        Me.TabPage_AuswahlLagerorte.Controls.Add(Me.lbl_Schritt1Beschreibung)
        Me.TabPage_AuswahlLagerorte.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_AuswahlLagerorte.Name = "TabPage_AuswahlLagerorte"
        Me.TabPage_AuswahlLagerorte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AuswahlLagerorte.Size = New System.Drawing.Size(770, 462)
        Me.TabPage_AuswahlLagerorte.TabIndex = 0
        Me.TabPage_AuswahlLagerorte.Text = "Auswahl Lager(orte)"
        Me.TabPage_AuswahlLagerorte.UseVisualStyleBackColor = True
        '
        'but_Weiter
        '
        Me.but_Weiter.Enabled = False
        Me.but_Weiter.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.media_play_green
        Me.but_Weiter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Weiter.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_Weiter.Location = New System.Drawing.Point(381, 85)
        Me.but_Weiter.Name = "but_Weiter"
        Me.but_Weiter.Size = New System.Drawing.Size(50, 50)
        Me.but_Weiter.TabIndex = 30
        Me.but_Weiter.ToolTipText = "Weiter zur Inventurerfassung"
        Me.but_Weiter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_Hauptlager
        '
        Me.cb_Hauptlager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Hauptlager.FormattingEnabled = True
        Me.cb_Hauptlager.Location = New System.Drawing.Point(9, 55)
        Me.cb_Hauptlager.Name = "cb_Hauptlager"
        Me.cb_Hauptlager.Size = New System.Drawing.Size(366, 24)
        Me.cb_Hauptlager.TabIndex = 2
        '
        'tv_Struktur
        '
        Me.tv_Struktur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tv_Struktur.BackColor = System.Drawing.SystemColors.Control
        Me.tv_Struktur.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv_Struktur.CheckBoxes = True
        Me.tv_Struktur.HotTracking = True
        Me.tv_Struktur.Location = New System.Drawing.Point(7, 85)
        Me.tv_Struktur.Name = "tv_Struktur"
        Me.tv_Struktur.Size = New System.Drawing.Size(368, 355)
        Me.tv_Struktur.TabIndex = 1
        '
        'lbl_Schritt1Beschreibung
        '
        Me.lbl_Schritt1Beschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Schritt1Beschreibung.Location = New System.Drawing.Point(6, 15)
        Me.lbl_Schritt1Beschreibung.Name = "lbl_Schritt1Beschreibung"
        Me.lbl_Schritt1Beschreibung.Size = New System.Drawing.Size(758, 37)
        Me.lbl_Schritt1Beschreibung.TabIndex = 0
        Me.lbl_Schritt1Beschreibung.Text = "Bitte wählen sie im ersten Schritt aus, für welches Lager, bzw. welchen Lagerbere" & _
            "ich Sie die Inventur durchführen möchten."
        '
        'TabPage_Inventur
        '
        Me.TabPage_Inventur.Controls.Add(Me.gb_Warenkorbdetails)
        Me.TabPage_Inventur.Controls.Add(Me.gb_Zeilendetails)
        Me.TabPage_Inventur.Controls.Add(Me.but_WKSenden)
        Me.TabPage_Inventur.Controls.Add(Me.Grid_Inventur)
        Me.TabPage_Inventur.Location = New System.Drawing.Point(4, 25)
        Me.TabPage_Inventur.Name = "TabPage_Inventur"
        Me.TabPage_Inventur.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Inventur.Size = New System.Drawing.Size(770, 462)
        Me.TabPage_Inventur.TabIndex = 1
        Me.TabPage_Inventur.Text = "Inventur"
        Me.TabPage_Inventur.UseVisualStyleBackColor = True
        '
        'gb_Warenkorbdetails
        '
        Me.gb_Warenkorbdetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Warenkorbdetails.Location = New System.Drawing.Point(504, 163)
        Me.gb_Warenkorbdetails.Name = "gb_Warenkorbdetails"
        Me.gb_Warenkorbdetails.Size = New System.Drawing.Size(260, 124)
        Me.gb_Warenkorbdetails.TabIndex = 34
        Me.gb_Warenkorbdetails.TabStop = False
        Me.gb_Warenkorbdetails.Text = "Details zur Erfassung"
        '
        'gb_Zeilendetails
        '
        Me.gb_Zeilendetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Zeilendetails.Location = New System.Drawing.Point(504, 6)
        Me.gb_Zeilendetails.Name = "gb_Zeilendetails"
        Me.gb_Zeilendetails.Size = New System.Drawing.Size(260, 151)
        Me.gb_Zeilendetails.TabIndex = 33
        Me.gb_Zeilendetails.TabStop = False
        Me.gb_Zeilendetails.Text = "Details zur Zeile"
        '
        'but_WKSenden
        '
        Me.but_WKSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_WKSenden.Enabled = False
        Me.but_WKSenden.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.box_closed
        Me.but_WKSenden.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_WKSenden.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_WKSenden.Location = New System.Drawing.Point(504, 293)
        Me.but_WKSenden.Name = "but_WKSenden"
        Me.but_WKSenden.Size = New System.Drawing.Size(260, 50)
        Me.but_WKSenden.TabIndex = 32
        Me.but_WKSenden.Text = "Inventurerfassung absenden"
        Me.but_WKSenden.ToolTipText = "Versendet den aktuellen Warenkorb (online)"
        Me.but_WKSenden.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Inventur
        '
        Me.Grid_Inventur.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Inventur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid_Inventur.BackColor = System.Drawing.Color.White
        Me.Grid_Inventur.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Inventur.ColumnInfo = resources.GetString("Grid_Inventur.ColumnInfo")
        Me.Grid_Inventur.ExtendLastCol = True
        Me.Grid_Inventur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Inventur.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Inventur.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Inventur.Location = New System.Drawing.Point(3, 3)
        Me.Grid_Inventur.Name = "Grid_Inventur"
        Me.Grid_Inventur.Rows.Count = 1
        Me.Grid_Inventur.Rows.DefaultSize = 19
        Me.Grid_Inventur.Rows.MaxSize = 40
        Me.Grid_Inventur.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Inventur.ShowCellLabels = True
        Me.Grid_Inventur.Size = New System.Drawing.Size(495, 450)
        Me.Grid_Inventur.StyleInfo = resources.GetString("Grid_Inventur.StyleInfo")
        Me.Grid_Inventur.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.but_Schliessen)
        Me.Panel1.Controls.Add(Me.Tab_Allgemein)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 532)
        Me.Panel1.TabIndex = 23
        '
        'frmLagerInventur
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 532)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLagerInventur"
        Me.Text = "Inventur-Assistent"
        Me.Tab_Allgemein.ResumeLayout(False)
        Me.TabPage_AuswahlLagerorte.ResumeLayout(False)
        Me.TabPage_Inventur.ResumeLayout(False)
        CType(Me.Grid_Inventur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Tab_Allgemein As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_AuswahlLagerorte As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Inventur As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Schritt1Beschreibung As System.Windows.Forms.Label
    Friend WithEvents tv_Struktur As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cb_Hauptlager As System.Windows.Forms.ComboBox
    Friend WithEvents Grid_Inventur As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Weiter As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_WKSenden As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Warenkorbdetails As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Zeilendetails As System.Windows.Forms.GroupBox
End Class
