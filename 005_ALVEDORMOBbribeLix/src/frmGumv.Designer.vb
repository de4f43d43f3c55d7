Imports ALVEDOR.MOB.bribeLix
Namespace Global.ALVEDOR.MOB.bribeLix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGumv
	Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGumv))
      Me.Tab_Details = New System.Windows.Forms.TabControl()
      Me.TabPage_Geräte = New System.Windows.Forms.TabPage()
      Me.Grid_Geräte = New C1.Win.C1FlexGrid.C1FlexGrid()
      Me.TabPage_AnstehendePrüfungen = New System.Windows.Forms.TabPage()
      Me.Grid_Prüfungen = New C1.Win.C1FlexGrid.C1FlexGrid()
      Me.Grid_Gruppen = New C1.Win.C1FlexGrid.C1FlexGrid()
      Me.llbl_Gruppenauswahl = New System.Windows.Forms.LinkLabel()
      Me.lbl_Hinweise = New System.Windows.Forms.Label()
      Me.Panel1 = New System.Windows.Forms.Panel()
      Me.but_Suche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
      Me.but_Aktionen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
      Me.but_Details = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
      Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
      Me.Tab_Details.SuspendLayout()
      Me.TabPage_Geräte.SuspendLayout()
      CType(Me.Grid_Geräte, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.TabPage_AnstehendePrüfungen.SuspendLayout()
      CType(Me.Grid_Prüfungen, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Grid_Gruppen, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Panel1.SuspendLayout()
      Me.SuspendLayout()
      '
      'Tab_Details
      '
      Me.Tab_Details.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Tab_Details.Controls.Add(Me.TabPage_Geräte)
      Me.Tab_Details.Controls.Add(Me.TabPage_AnstehendePrüfungen)
      Me.Tab_Details.Location = New System.Drawing.Point(164, 90)
      Me.Tab_Details.Name = "Tab_Details"
      Me.Tab_Details.SelectedIndex = 0
      Me.Tab_Details.Size = New System.Drawing.Size(612, 440)
      Me.Tab_Details.TabIndex = 21
      '
      'TabPage_Geräte
      '
      Me.TabPage_Geräte.Controls.Add(Me.Grid_Geräte)
      Me.TabPage_Geräte.Location = New System.Drawing.Point(4, 25)
      Me.TabPage_Geräte.Name = "TabPage_Geräte"
      Me.TabPage_Geräte.Padding = New System.Windows.Forms.Padding(3)
      Me.TabPage_Geräte.Size = New System.Drawing.Size(604, 411)
      Me.TabPage_Geräte.TabIndex = 0
      Me.TabPage_Geräte.Text = "Meine Geräte"
      Me.TabPage_Geräte.UseVisualStyleBackColor = True
      '
      'Grid_Geräte
      '
      Me.Grid_Geräte.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
      Me.Grid_Geräte.AllowEditing = False
      Me.Grid_Geräte.BackColor = System.Drawing.Color.White
      Me.Grid_Geräte.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
      Me.Grid_Geräte.ColumnInfo = resources.GetString("Grid_Geräte.ColumnInfo")
      Me.Grid_Geräte.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Grid_Geräte.ExtendLastCol = True
      Me.Grid_Geräte.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
      Me.Grid_Geräte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.Grid_Geräte.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Geräte.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Geräte.Location = New System.Drawing.Point(3, 3)
      Me.Grid_Geräte.Name = "Grid_Geräte"
      Me.Grid_Geräte.Rows.Count = 1
      Me.Grid_Geräte.Rows.DefaultSize = 19
      Me.Grid_Geräte.Rows.MaxSize = 40
      Me.Grid_Geräte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      Me.Grid_Geräte.ShowCellLabels = True
      Me.Grid_Geräte.Size = New System.Drawing.Size(598, 405)
      Me.Grid_Geräte.StyleInfo = resources.GetString("Grid_Geräte.StyleInfo")
      Me.Grid_Geräte.TabIndex = 22
      '
      'TabPage_AnstehendePrüfungen
      '
      Me.TabPage_AnstehendePrüfungen.Controls.Add(Me.Grid_Prüfungen)
      Me.TabPage_AnstehendePrüfungen.Location = New System.Drawing.Point(4, 25)
      Me.TabPage_AnstehendePrüfungen.Name = "TabPage_AnstehendePrüfungen"
      Me.TabPage_AnstehendePrüfungen.Padding = New System.Windows.Forms.Padding(3)
      Me.TabPage_AnstehendePrüfungen.Size = New System.Drawing.Size(604, 411)
      Me.TabPage_AnstehendePrüfungen.TabIndex = 1
      Me.TabPage_AnstehendePrüfungen.Text = "Anstehende Prüfungen"
      Me.TabPage_AnstehendePrüfungen.UseVisualStyleBackColor = True
      '
      'Grid_Prüfungen
      '
      Me.Grid_Prüfungen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
      Me.Grid_Prüfungen.AllowEditing = False
      Me.Grid_Prüfungen.BackColor = System.Drawing.Color.White
      Me.Grid_Prüfungen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
      Me.Grid_Prüfungen.ColumnInfo = resources.GetString("Grid_Prüfungen.ColumnInfo")
      Me.Grid_Prüfungen.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Grid_Prüfungen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
      Me.Grid_Prüfungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.Grid_Prüfungen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
      Me.Grid_Prüfungen.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Prüfungen.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Prüfungen.Location = New System.Drawing.Point(3, 3)
      Me.Grid_Prüfungen.Name = "Grid_Prüfungen"
      Me.Grid_Prüfungen.Rows.Count = 1
      Me.Grid_Prüfungen.Rows.DefaultSize = 19
      Me.Grid_Prüfungen.Rows.MaxSize = 40
      Me.Grid_Prüfungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      Me.Grid_Prüfungen.ShowCellLabels = True
      Me.Grid_Prüfungen.Size = New System.Drawing.Size(598, 405)
      Me.Grid_Prüfungen.StyleInfo = resources.GetString("Grid_Prüfungen.StyleInfo")
      Me.Grid_Prüfungen.TabIndex = 23
      '
      'Grid_Gruppen
      '
      Me.Grid_Gruppen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
      Me.Grid_Gruppen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.Grid_Gruppen.BackColor = System.Drawing.Color.Transparent
      Me.Grid_Gruppen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
      Me.Grid_Gruppen.ColumnInfo = resources.GetString("Grid_Gruppen.ColumnInfo")
      Me.Grid_Gruppen.ExtendLastCol = True
      Me.Grid_Gruppen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
      Me.Grid_Gruppen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.Grid_Gruppen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
      Me.Grid_Gruppen.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Gruppen.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
      Me.Grid_Gruppen.Location = New System.Drawing.Point(10, 118)
      Me.Grid_Gruppen.Name = "Grid_Gruppen"
      Me.Grid_Gruppen.Rows.Count = 0
      Me.Grid_Gruppen.Rows.DefaultSize = 19
      Me.Grid_Gruppen.Rows.Fixed = 0
      Me.Grid_Gruppen.Rows.MaxSize = 40
      Me.Grid_Gruppen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
      Me.Grid_Gruppen.ShowCellLabels = True
      Me.Grid_Gruppen.Size = New System.Drawing.Size(152, 405)
      Me.Grid_Gruppen.StyleInfo = resources.GetString("Grid_Gruppen.StyleInfo")
      Me.Grid_Gruppen.TabIndex = 23
      '
      'llbl_Gruppenauswahl
      '
      Me.llbl_Gruppenauswahl.AutoSize = True
      Me.llbl_Gruppenauswahl.Location = New System.Drawing.Point(12, 90)
      Me.llbl_Gruppenauswahl.Name = "llbl_Gruppenauswahl"
      Me.llbl_Gruppenauswahl.Size = New System.Drawing.Size(129, 17)
      Me.llbl_Gruppenauswahl.TabIndex = 24
      Me.llbl_Gruppenauswahl.TabStop = True
      Me.llbl_Gruppenauswahl.Text = "keine auswählen ..."
      '
      'lbl_Hinweise
      '
      Me.lbl_Hinweise.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_Hinweise.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.lbl_Hinweise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lbl_Hinweise.Location = New System.Drawing.Point(164, 64)
      Me.lbl_Hinweise.Name = "lbl_Hinweise"
      Me.lbl_Hinweise.Size = New System.Drawing.Size(608, 23)
      Me.lbl_Hinweise.TabIndex = 25
      Me.lbl_Hinweise.Text = "-"
      Me.lbl_Hinweise.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.lbl_Hinweise.Visible = False
      '
      'Panel1
      '
      Me.Panel1.Controls.Add(Me.lbl_Hinweise)
      Me.Panel1.Controls.Add(Me.but_Suche)
      Me.Panel1.Controls.Add(Me.Tab_Details)
      Me.Panel1.Controls.Add(Me.but_Aktionen)
      Me.Panel1.Controls.Add(Me.Grid_Gruppen)
      Me.Panel1.Controls.Add(Me.but_Details)
      Me.Panel1.Controls.Add(Me.but_Schliessen)
      Me.Panel1.Controls.Add(Me.llbl_Gruppenauswahl)
      Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Panel1.Location = New System.Drawing.Point(0, 0)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(784, 532)
      Me.Panel1.TabIndex = 29
      '
      'but_Suche
      '
      Me.but_Suche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.but_Suche.Image = My.Resources.Resources.earth_view
      Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
      Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
      Me.but_Suche.Location = New System.Drawing.Point(469, 2)
      Me.but_Suche.Name = "but_Suche"
      Me.but_Suche.Size = New System.Drawing.Size(150, 29)
      Me.but_Suche.TabIndex = 28
      Me.but_Suche.Text = "Gerät suchen"
      Me.but_Suche.ToolTipText = "Bestimmtes Gerät suchen"
      Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
      '
      'but_Aktionen
      '
      Me.but_Aktionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.but_Aktionen.Image = My.Resources.Resources.gear_replace
      Me.but_Aktionen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
      Me.but_Aktionen.ImageSize = New System.Drawing.Size(24, 24)
      Me.but_Aktionen.Location = New System.Drawing.Point(313, 2)
      Me.but_Aktionen.Name = "but_Aktionen"
      Me.but_Aktionen.Size = New System.Drawing.Size(150, 29)
      Me.but_Aktionen.TabIndex = 27
      Me.but_Aktionen.Text = "Aktionen"
      Me.but_Aktionen.ToolTipText = "Aktionen zum ausgewählten Gerät"
      Me.but_Aktionen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
      '
      'but_Details
      '
      Me.but_Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.but_Details.Image = My.Resources.Resources.id_card_view
      Me.but_Details.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
      Me.but_Details.ImageSize = New System.Drawing.Size(24, 24)
      Me.but_Details.Location = New System.Drawing.Point(157, 2)
      Me.but_Details.Name = "but_Details"
      Me.but_Details.Size = New System.Drawing.Size(150, 29)
      Me.but_Details.TabIndex = 26
      Me.but_Details.Text = "Details"
      Me.but_Details.ToolTipText = "Details zum ausgewählten Gerät"
      Me.but_Details.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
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
      Me.but_Schliessen.TabIndex = 2
      Me.but_Schliessen.Text = "Schliessen"
      Me.but_Schliessen.ToolTipText = "Fenster schliessen"
      Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
      '
      'frmGumv
      '
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
      Me.ClientSize = New System.Drawing.Size(784, 532)
      Me.ControlBox = False
      Me.Controls.Add(Me.Panel1)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.KeyPreview = True
      Me.MinimumSize = New System.Drawing.Size(800, 570)
      Me.Name = "frmGumv"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.Text = "Geräte- und Maschinen"
      Me.Tab_Details.ResumeLayout(False)
      Me.TabPage_Geräte.ResumeLayout(False)
      CType(Me.Grid_Geräte, System.ComponentModel.ISupportInitialize).EndInit()
      Me.TabPage_AnstehendePrüfungen.ResumeLayout(False)
      CType(Me.Grid_Prüfungen, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Grid_Gruppen, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Panel1.ResumeLayout(False)
      Me.Panel1.PerformLayout()
      Me.ResumeLayout(False)

  End Sub
  Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
  Friend WithEvents Tab_Details As System.Windows.Forms.TabControl
  Friend WithEvents TabPage_Geräte As System.Windows.Forms.TabPage
	Friend WithEvents Grid_Geräte As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents TabPage_AnstehendePrüfungen As System.Windows.Forms.TabPage
	Friend WithEvents Grid_Gruppen As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents Grid_Prüfungen As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents llbl_Gruppenauswahl As System.Windows.Forms.LinkLabel
	Friend WithEvents lbl_Hinweise As System.Windows.Forms.Label
  Friend WithEvents but_Details As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
  Friend WithEvents but_Aktionen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
  Friend WithEvents but_Suche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
  Friend WithEvents Panel1 As Panel
#End Region
End Class
End Namespace
