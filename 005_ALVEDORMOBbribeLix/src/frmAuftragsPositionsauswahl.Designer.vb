<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragsPositionsauswahl
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragsPositionsauswahl))
        Me.pb_Artikelauswahl = New System.Windows.Forms.PictureBox()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Material = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Mat_Titel = New System.Windows.Forms.Label()
        Me.cb_Mat_Titel = New Janus.Windows.EditControls.UIComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grid_LokalAufträge = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_Artikelauswahl
        '
        Me.pb_Artikelauswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Artikelauswahl.Image = My.Resources.element_view
        Me.pb_Artikelauswahl.Location = New System.Drawing.Point(750, 3)
        Me.pb_Artikelauswahl.Name = "pb_Artikelauswahl"
        Me.pb_Artikelauswahl.Size = New System.Drawing.Size(48, 48)
        Me.pb_Artikelauswahl.TabIndex = 38
        Me.pb_Artikelauswahl.TabStop = False
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernahme.Image = My.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(159, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 37
        Me.but_Übernahme.Text = "Übernahme"
        Me.but_Übernahme.ToolTipText = "Übernimmt die ausgewählte Position"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(3, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 36
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Material
        '
        Me.Grid_Material.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Material.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Material.AutoGenerateColumns = False
        Me.Grid_Material.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Material.ColumnInfo = resources.GetString("Grid_Material.ColumnInfo")
        Me.Grid_Material.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_Material.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Material.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Material.Location = New System.Drawing.Point(3, 3)
        Me.Grid_Material.Name = "Grid_Material"
        Me.Grid_Material.Rows.Count = 1
        Me.Grid_Material.Rows.DefaultSize = 19
        Me.Grid_Material.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid_Material.ShowCellLabels = True
        Me.Grid_Material.Size = New System.Drawing.Size(781, 369)
        Me.Grid_Material.StyleInfo = resources.GetString("Grid_Material.StyleInfo")
        Me.Grid_Material.TabIndex = 39
        '
        'lbl_Mat_Titel
        '
        Me.lbl_Mat_Titel.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Mat_Titel.Location = New System.Drawing.Point(321, 7)
        Me.lbl_Mat_Titel.Name = "lbl_Mat_Titel"
        Me.lbl_Mat_Titel.Size = New System.Drawing.Size(81, 23)
        Me.lbl_Mat_Titel.TabIndex = 41
        Me.lbl_Mat_Titel.Text = "Titel:"
        Me.lbl_Mat_Titel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_Mat_Titel
        '
        Me.cb_Mat_Titel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Mat_Titel.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cb_Mat_Titel.Location = New System.Drawing.Point(408, 7)
        Me.cb_Mat_Titel.Name = "cb_Mat_Titel"
        Me.cb_Mat_Titel.Size = New System.Drawing.Size(304, 22)
        Me.cb_Mat_Titel.TabIndex = 40
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.ItemSize = New System.Drawing.Size(75, 25)
        Me.TabControl1.Location = New System.Drawing.Point(3, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(795, 408)
        Me.TabControl1.TabIndex = 42
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid_Material)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(787, 375)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Positionen"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Grid_LokalAufträge)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(787, 382)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Auftrag wählen"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Grid_LokalAufträge
        '
        Me.Grid_LokalAufträge.AllowEditing = False
        Me.Grid_LokalAufträge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalAufträge.ColumnInfo = resources.GetString("Grid_LokalAufträge.ColumnInfo")
        Me.Grid_LokalAufträge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_LokalAufträge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_LokalAufträge.Location = New System.Drawing.Point(3, 3)
        Me.Grid_LokalAufträge.Name = "Grid_LokalAufträge"
        Me.Grid_LokalAufträge.Rows.Count = 1
        Me.Grid_LokalAufträge.Rows.DefaultSize = 19
        Me.Grid_LokalAufträge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalAufträge.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_LokalAufträge.ShowCellLabels = True
        Me.Grid_LokalAufträge.Size = New System.Drawing.Size(781, 376)
        Me.Grid_LokalAufträge.StyleInfo = resources.GetString("Grid_LokalAufträge.StyleInfo")
        Me.Grid_LokalAufträge.TabIndex = 6
        '
        'frmAuftragsPositionsauswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.pb_Artikelauswahl)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lbl_Mat_Titel)
        Me.Controls.Add(Me.cb_Mat_Titel)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(788, 466)
        Me.Name = "frmAuftragsPositionsauswahl"
        Me.Text = "Positionsübernahme aus Montageauftrag"
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Material, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Grid_LokalAufträge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pb_Artikelauswahl As System.Windows.Forms.PictureBox
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Material As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Mat_Titel As System.Windows.Forms.Label
    Friend WithEvents cb_Mat_Titel As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Grid_LokalAufträge As C1.Win.C1FlexGrid.C1FlexGrid
End Class
