<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Personal
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Einst_Personal))
        Me.lbl_Angemeldeter_Monteur = New System.Windows.Forms.Label()
        Me.gb_Personal = New Janus.Windows.EditControls.UIGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Grid_AusgewählteMonteure = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_VerfügbareMonteure = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.but_HinzufügenMonteur = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_EntferneMonteur = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_AngemeldeterMonteurValue = New System.Windows.Forms.Label()
        CType(Me.gb_Personal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Personal.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Grid_AusgewählteMonteure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_VerfügbareMonteure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Angemeldeter_Monteur
        '
        Me.lbl_Angemeldeter_Monteur.Location = New System.Drawing.Point(6, 31)
        Me.lbl_Angemeldeter_Monteur.Name = "lbl_Angemeldeter_Monteur"
        Me.lbl_Angemeldeter_Monteur.Size = New System.Drawing.Size(207, 23)
        Me.lbl_Angemeldeter_Monteur.TabIndex = 1
        Me.lbl_Angemeldeter_Monteur.Text = "Angemeldeter Monteur:"
        Me.lbl_Angemeldeter_Monteur.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb_Personal
        '
        Me.gb_Personal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Personal.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Personal.Controls.Add(Me.TableLayoutPanel1)
        Me.gb_Personal.Controls.Add(Me.Label2)
        Me.gb_Personal.Controls.Add(Me.lbl_AngemeldeterMonteurValue)
        Me.gb_Personal.Controls.Add(Me.lbl_Angemeldeter_Monteur)
        Me.gb_Personal.Location = New System.Drawing.Point(0, 0)
        Me.gb_Personal.Name = "gb_Personal"
        Me.gb_Personal.Size = New System.Drawing.Size(550, 361)
        Me.gb_Personal.TabIndex = 4
        Me.gb_Personal.Text = "Personal-Einstellungen"
        Me.gb_Personal.VisualStyle = CType(2, Janus.Windows.UI.Dock.PanelVisualStyle)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_AusgewählteMonteure, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Grid_VerfügbareMonteure, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 80)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(538, 275)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Grid_AusgewählteMonteure
        '
        Me.Grid_AusgewählteMonteure.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AusgewählteMonteure.AllowEditing = False
        Me.Grid_AusgewählteMonteure.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_AusgewählteMonteure.ColumnInfo = resources.GetString("Grid_AusgewählteMonteure.ColumnInfo")
        Me.Grid_AusgewählteMonteure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_AusgewählteMonteure.ExtendLastCol = True
        Me.Grid_AusgewählteMonteure.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AusgewählteMonteure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_AusgewählteMonteure.Location = New System.Drawing.Point(322, 3)
        Me.Grid_AusgewählteMonteure.Name = "Grid_AusgewählteMonteure"
        Me.Grid_AusgewählteMonteure.Rows.Count = 1
        Me.Grid_AusgewählteMonteure.Rows.DefaultSize = 20
        Me.Grid_AusgewählteMonteure.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AusgewählteMonteure.Size = New System.Drawing.Size(213, 269)
        Me.Grid_AusgewählteMonteure.StyleInfo = resources.GetString("Grid_AusgewählteMonteure.StyleInfo")
        Me.Grid_AusgewählteMonteure.TabIndex = 5
        '
        'Grid_VerfügbareMonteure
        '
        Me.Grid_VerfügbareMonteure.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_VerfügbareMonteure.AllowEditing = False
        Me.Grid_VerfügbareMonteure.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_VerfügbareMonteure.ColumnInfo = resources.GetString("Grid_VerfügbareMonteure.ColumnInfo")
        Me.Grid_VerfügbareMonteure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_VerfügbareMonteure.ExtendLastCol = True
        Me.Grid_VerfügbareMonteure.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_VerfügbareMonteure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_VerfügbareMonteure.Location = New System.Drawing.Point(3, 3)
        Me.Grid_VerfügbareMonteure.Name = "Grid_VerfügbareMonteure"
        Me.Grid_VerfügbareMonteure.Rows.Count = 1
        Me.Grid_VerfügbareMonteure.Rows.DefaultSize = 20
        Me.Grid_VerfügbareMonteure.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_VerfügbareMonteure.Size = New System.Drawing.Size(213, 269)
        Me.Grid_VerfügbareMonteure.StyleInfo = resources.GetString("Grid_VerfügbareMonteure.StyleInfo")
        Me.Grid_VerfügbareMonteure.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.but_HinzufügenMonteur, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.but_EntferneMonteur, 1, 2)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(222, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(94, 166)
        Me.TableLayoutPanel4.TabIndex = 6
        '
        'but_HinzufügenMonteur
        '
        Me.but_HinzufügenMonteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_HinzufügenMonteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_HinzufügenMonteur.Icon = CType(resources.GetObject("but_HinzufügenMonteur.Icon"), System.Drawing.Icon)
        Me.but_HinzufügenMonteur.ImageHorizontalAlignment = CType(1, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_HinzufügenMonteur.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_HinzufügenMonteur.Location = New System.Drawing.Point(21, 44)
        Me.but_HinzufügenMonteur.Name = "but_HinzufügenMonteur"
        Me.but_HinzufügenMonteur.Size = New System.Drawing.Size(50, 29)
        Me.but_HinzufügenMonteur.TabIndex = 0
        Me.but_HinzufügenMonteur.ToolTipText = "Ausgewählte lokale Kataloge löschen"
        Me.but_HinzufügenMonteur.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_EntferneMonteur
        '
        Me.but_EntferneMonteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_EntferneMonteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_EntferneMonteur.Icon = CType(resources.GetObject("but_EntferneMonteur.Icon"), System.Drawing.Icon)
        Me.but_EntferneMonteur.ImageHorizontalAlignment = CType(1, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_EntferneMonteur.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EntferneMonteur.Location = New System.Drawing.Point(21, 85)
        Me.but_EntferneMonteur.Name = "but_EntferneMonteur"
        Me.but_EntferneMonteur.Size = New System.Drawing.Size(50, 29)
        Me.but_EntferneMonteur.TabIndex = 2
        Me.but_EntferneMonteur.ToolTipText = "Beginne mit der Übertragung der ausgewählten Kataloge"
        Me.but_EntferneMonteur.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Zusätzliches Personal:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AngemeldeterMonteurValue
        '
        Me.lbl_AngemeldeterMonteurValue.Location = New System.Drawing.Point(219, 31)
        Me.lbl_AngemeldeterMonteurValue.Name = "lbl_AngemeldeterMonteurValue"
        Me.lbl_AngemeldeterMonteurValue.Size = New System.Drawing.Size(321, 23)
        Me.lbl_AngemeldeterMonteurValue.TabIndex = 2
        Me.lbl_AngemeldeterMonteurValue.Text = "-"
        Me.lbl_AngemeldeterMonteurValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Einst_Personal
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Personal)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Personal"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Personal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Personal.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Grid_AusgewählteMonteure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_VerfügbareMonteure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Angemeldeter_Monteur As System.Windows.Forms.Label
    Friend WithEvents gb_Personal As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lbl_AngemeldeterMonteurValue As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Grid_AusgewählteMonteure As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_VerfügbareMonteure As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents but_HinzufügenMonteur As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_EntferneMonteur As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
End Class
