<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArbZtInPosition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArbZtInPosition))
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Arbeitszeit = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Mat_Titel = New System.Windows.Forms.Label()
        Me.cb_Mat_Titel = New Janus.Windows.EditControls.UIComboBox()
        Me.lbl_Settings = New System.Windows.Forms.Label()
        Me.cb_AZtRunden = New System.Windows.Forms.CheckBox()
        Me.cb_AZtKumulieren = New System.Windows.Forms.CheckBox()
        Me.lbl_Warnhinweis = New System.Windows.Forms.Label()
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(2, 2)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 6
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die ausgewählten Datein in den gewählten Massen"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 7
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Übernahme ab"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Arbeitszeit
        '
        Me.Grid_Arbeitszeit.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Arbeitszeit.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Arbeitszeit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Arbeitszeit.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Arbeitszeit.ColumnInfo = resources.GetString("Grid_Arbeitszeit.ColumnInfo")
        Me.Grid_Arbeitszeit.ExtendLastCol = True
        Me.Grid_Arbeitszeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Arbeitszeit.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Arbeitszeit.Location = New System.Drawing.Point(2, 37)
        Me.Grid_Arbeitszeit.Name = "Grid_Arbeitszeit"
        Me.Grid_Arbeitszeit.Rows.Count = 1
        Me.Grid_Arbeitszeit.Rows.DefaultSize = 19
        Me.Grid_Arbeitszeit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Arbeitszeit.ShowCellLabels = True
        Me.Grid_Arbeitszeit.Size = New System.Drawing.Size(960, 331)
        Me.Grid_Arbeitszeit.StyleInfo = resources.GetString("Grid_Arbeitszeit.StyleInfo")
        Me.Grid_Arbeitszeit.TabIndex = 15
        '
        'lbl_Mat_Titel
        '
        Me.lbl_Mat_Titel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Mat_Titel.Location = New System.Drawing.Point(-1, 378)
        Me.lbl_Mat_Titel.Name = "lbl_Mat_Titel"
        Me.lbl_Mat_Titel.Size = New System.Drawing.Size(199, 23)
        Me.lbl_Mat_Titel.TabIndex = 16
        Me.lbl_Mat_Titel.Text = "Übernahme in Titel:"
        Me.lbl_Mat_Titel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Mat_Titel.Visible = False
        '
        'cb_Mat_Titel
        '
        Me.cb_Mat_Titel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Mat_Titel.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.cb_Mat_Titel.Location = New System.Drawing.Point(204, 374)
        Me.cb_Mat_Titel.Name = "cb_Mat_Titel"
        Me.cb_Mat_Titel.Size = New System.Drawing.Size(758, 23)
        Me.cb_Mat_Titel.TabIndex = 17
        Me.cb_Mat_Titel.Visible = False
        '
        'lbl_Settings
        '
        Me.lbl_Settings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Settings.Location = New System.Drawing.Point(-1, 410)
        Me.lbl_Settings.Name = "lbl_Settings"
        Me.lbl_Settings.Size = New System.Drawing.Size(199, 23)
        Me.lbl_Settings.TabIndex = 18
        Me.lbl_Settings.Text = "Einstellungen:"
        Me.lbl_Settings.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_Settings.Visible = False
        '
        'cb_AZtRunden
        '
        Me.cb_AZtRunden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_AZtRunden.AutoSize = True
        Me.cb_AZtRunden.Enabled = False
        Me.cb_AZtRunden.Location = New System.Drawing.Point(204, 409)
        Me.cb_AZtRunden.Name = "cb_AZtRunden"
        Me.cb_AZtRunden.Size = New System.Drawing.Size(142, 21)
        Me.cb_AZtRunden.TabIndex = 19
        Me.cb_AZtRunden.Text = "Arbeitszeit runden"
        Me.cb_AZtRunden.UseVisualStyleBackColor = True
        '
        'cb_AZtKumulieren
        '
        Me.cb_AZtKumulieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_AZtKumulieren.AutoSize = True
        Me.cb_AZtKumulieren.Location = New System.Drawing.Point(523, 409)
        Me.cb_AZtKumulieren.Name = "cb_AZtKumulieren"
        Me.cb_AZtKumulieren.Size = New System.Drawing.Size(401, 21)
        Me.cb_AZtKumulieren.TabIndex = 20
        Me.cb_AZtKumulieren.Text = "Arbeitszeit in eine Position kumulieren (nach Tag, MA, LoA)"
        Me.cb_AZtKumulieren.UseVisualStyleBackColor = True
        '
        'lbl_Warnhinweis
        '
        Me.lbl_Warnhinweis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Warnhinweis.ForeColor = System.Drawing.Color.Red
        Me.lbl_Warnhinweis.Location = New System.Drawing.Point(314, 8)
        Me.lbl_Warnhinweis.Name = "lbl_Warnhinweis"
        Me.lbl_Warnhinweis.Size = New System.Drawing.Size(648, 23)
        Me.lbl_Warnhinweis.TabIndex = 21
        Me.lbl_Warnhinweis.Text = "Bitte Kataloge aktualisieren! Mind. 1 Artikel nicht gefunden."
        Me.lbl_Warnhinweis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Warnhinweis.Visible = False
        '
        'frmArbZtInPosition
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(963, 442)
        Me.Controls.Add(Me.lbl_Warnhinweis)
        Me.Controls.Add(Me.cb_AZtKumulieren)
        Me.Controls.Add(Me.cb_AZtRunden)
        Me.Controls.Add(Me.lbl_Settings)
        Me.Controls.Add(Me.cb_Mat_Titel)
        Me.Controls.Add(Me.lbl_Mat_Titel)
        Me.Controls.Add(Me.Grid_Arbeitszeit)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 600)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(850, 403)
        Me.Name = "frmArbZtInPosition"
        Me.Text = "Arbeitszeiten in Positionsliste übertragen"
        CType(Me.Grid_Arbeitszeit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Arbeitszeit As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Mat_Titel As System.Windows.Forms.Label
    Friend WithEvents cb_Mat_Titel As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents lbl_Settings As System.Windows.Forms.Label
    Friend WithEvents cb_AZtRunden As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AZtKumulieren As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Warnhinweis As System.Windows.Forms.Label
End Class
