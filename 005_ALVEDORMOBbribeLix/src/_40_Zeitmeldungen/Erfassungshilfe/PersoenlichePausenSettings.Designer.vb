Namespace _40_Zeitmeldungen.Erfassungshilfe
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PersoenlichePausenSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PersoenlichePausenSettings))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cfgPausenSettings = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_Uebernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cbPausendatensatzErzeugen = New System.Windows.Forms.CheckBox()
        Me.lblMitLohnart = New System.Windows.Forms.Label()
        Me.cbLohnart = New System.Windows.Forms.ComboBox()
        CType(Me.cfgPausenSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(1, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 2
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cfgPausenSettings
        '
        Me.cfgPausenSettings.AllowAddNew = True
        Me.cfgPausenSettings.AllowDelete = True
        Me.cfgPausenSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cfgPausenSettings.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.cfgPausenSettings.ColumnInfo = "1,0,0,0,0,105,Columns:0{Name:""ID"";Caption:""ID"";Visible:False;Style:""DataType:Syst" &
            "em.Int32;TextAlign:RightCenter;"";}" & vbTab
        Me.cfgPausenSettings.ExtendLastCol = True
        Me.cfgPausenSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cfgPausenSettings.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.cfgPausenSettings.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.cfgPausenSettings.Location = New System.Drawing.Point(12, 37)
        Me.cfgPausenSettings.Name = "cfgPausenSettings"
        Me.cfgPausenSettings.Rows.Count = 1
        Me.cfgPausenSettings.Rows.DefaultSize = 21
        Me.cfgPausenSettings.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.cfgPausenSettings.ShowCellLabels = True
        Me.cfgPausenSettings.Size = New System.Drawing.Size(776, 212)
        Me.cfgPausenSettings.StyleInfo = resources.GetString("cfgPausenSettings.StyleInfo")
        Me.cfgPausenSettings.TabIndex = 17
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernehmen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.gear_ok
        Me.but_Uebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Uebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernehmen.Location = New System.Drawing.Point(157, 2)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernehmen.TabIndex = 18
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.ToolTipText = "Geänderte Einstellungen speichern und Fenster schliessen"
        Me.but_Uebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cbPausendatensatzErzeugen
        '
        Me.cbPausendatensatzErzeugen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbPausendatensatzErzeugen.AutoSize = True
        Me.cbPausendatensatzErzeugen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPausendatensatzErzeugen.Location = New System.Drawing.Point(13, 254)
        Me.cbPausendatensatzErzeugen.Name = "cbPausendatensatzErzeugen"
        Me.cbPausendatensatzErzeugen.Size = New System.Drawing.Size(216, 20)
        Me.cbPausendatensatzErzeugen.TabIndex = 19
        Me.cbPausendatensatzErzeugen.Text = "Pausen als Datensatz erzeugen"
        Me.cbPausendatensatzErzeugen.UseVisualStyleBackColor = True
        '
        'lblMitLohnart
        '
        Me.lblMitLohnart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMitLohnart.AutoSize = True
        Me.lblMitLohnart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMitLohnart.Location = New System.Drawing.Point(67, 285)
        Me.lblMitLohnart.Name = "lblMitLohnart"
        Me.lblMitLohnart.Size = New System.Drawing.Size(75, 16)
        Me.lblMitLohnart.TabIndex = 20
        Me.lblMitLohnart.Text = "mit Lohnart:"
        '
        'cbLohnart
        '
        Me.cbLohnart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbLohnart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLohnart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLohnart.FormattingEnabled = True
        Me.cbLohnart.Location = New System.Drawing.Point(157, 282)
        Me.cbLohnart.Name = "cbLohnart"
        Me.cbLohnart.Size = New System.Drawing.Size(210, 24)
        Me.cbLohnart.TabIndex = 21
        '
        'PersoenlichePausenSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 316)
        Me.Controls.Add(Me.cbLohnart)
        Me.Controls.Add(Me.lblMitLohnart)
        Me.Controls.Add(Me.cbPausendatensatzErzeugen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Controls.Add(Me.cfgPausenSettings)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(816, 355)
        Me.MinimumSize = New System.Drawing.Size(816, 355)
        Me.Name = "PersoenlichePausenSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Persönliche Einstellung: Pausenabzug"
        CType(Me.cfgPausenSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cfgPausenSettings As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Uebernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cbPausendatensatzErzeugen As CheckBox
    Friend WithEvents lblMitLohnart As Label
    Friend WithEvents cbLohnart As ComboBox
End Class
End Namespace
