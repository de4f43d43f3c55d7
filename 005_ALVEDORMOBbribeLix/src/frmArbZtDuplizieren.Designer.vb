<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArbZtDuplizieren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArbZtDuplizieren))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Settings = New System.Windows.Forms.Label()
        Me.Grid_VerfügbareMonteure = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.rb_AnzeigeAlle = New System.Windows.Forms.RadioButton()
        Me.rb_AnzeigeTeam = New System.Windows.Forms.RadioButton()
        CType(Me.Grid_VerfügbareMonteure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 9
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht das Duplizieren ab"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(2, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 8
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die ausgewählten Mitarbeiter und kopiert sämtliche Zeiten darauf"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Settings
        '
        Me.lbl_Settings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Settings.Location = New System.Drawing.Point(12, 45)
        Me.lbl_Settings.Name = "lbl_Settings"
        Me.lbl_Settings.Size = New System.Drawing.Size(550, 32)
        Me.lbl_Settings.TabIndex = 19
        Me.lbl_Settings.Text = "Alle bisher erfassten Arbeitszeiten werden dupliziert auf diese Mitarbeiter:"
        Me.lbl_Settings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Grid_VerfügbareMonteure
        '
        Me.Grid_VerfügbareMonteure.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_VerfügbareMonteure.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_VerfügbareMonteure.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_VerfügbareMonteure.ColumnInfo = resources.GetString("Grid_VerfügbareMonteure.ColumnInfo")
        Me.Grid_VerfügbareMonteure.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_VerfügbareMonteure.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_VerfügbareMonteure.Location = New System.Drawing.Point(12, 105)
        Me.Grid_VerfügbareMonteure.Name = "Grid_VerfügbareMonteure"
        Me.Grid_VerfügbareMonteure.Rows.Count = 1
        Me.Grid_VerfügbareMonteure.Rows.DefaultSize = 20
        Me.Grid_VerfügbareMonteure.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_VerfügbareMonteure.Size = New System.Drawing.Size(550, 309)
        Me.Grid_VerfügbareMonteure.StyleInfo = resources.GetString("Grid_VerfügbareMonteure.StyleInfo")
        Me.Grid_VerfügbareMonteure.TabIndex = 20
        '
        'rb_AnzeigeAlle
        '
        Me.rb_AnzeigeAlle.AutoSize = True
        Me.rb_AnzeigeAlle.Checked = True
        Me.rb_AnzeigeAlle.Location = New System.Drawing.Point(15, 79)
        Me.rb_AnzeigeAlle.Name = "rb_AnzeigeAlle"
        Me.rb_AnzeigeAlle.Size = New System.Drawing.Size(106, 20)
        Me.rb_AnzeigeAlle.TabIndex = 21
        Me.rb_AnzeigeAlle.TabStop = True
        Me.rb_AnzeigeAlle.Text = "alle anzeigen"
        Me.rb_AnzeigeAlle.UseVisualStyleBackColor = True
        '
        'rb_AnzeigeTeam
        '
        Me.rb_AnzeigeTeam.AutoSize = True
        Me.rb_AnzeigeTeam.Location = New System.Drawing.Point(169, 79)
        Me.rb_AnzeigeTeam.Name = "rb_AnzeigeTeam"
        Me.rb_AnzeigeTeam.Size = New System.Drawing.Size(303, 20)
        Me.rb_AnzeigeTeam.TabIndex = 22
        Me.rb_AnzeigeTeam.Text = "nur Team anzeigen (Definition in Einstellungen)"
        Me.rb_AnzeigeTeam.UseVisualStyleBackColor = True
        '
        'frmArbZtDuplizieren
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(574, 426)
        Me.Controls.Add(Me.rb_AnzeigeTeam)
        Me.Controls.Add(Me.rb_AnzeigeAlle)
        Me.Controls.Add(Me.Grid_VerfügbareMonteure)
        Me.Controls.Add(Me.lbl_Settings)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(590, 1500)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(590, 460)
        Me.Name = "frmArbZtDuplizieren"
        Me.Text = "Erfasste Arbeitszeiten duplizieren"
        CType(Me.Grid_VerfügbareMonteure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Settings As Label
    Friend WithEvents Grid_VerfügbareMonteure As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rb_AnzeigeAlle As RadioButton
    Friend WithEvents rb_AnzeigeTeam As RadioButton
End Class
