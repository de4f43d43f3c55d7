<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAufmassZustatzinfosKonfig
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufmassZustatzinfosKonfig))
        Me.gb_Bestehende = New System.Windows.Forms.GroupBox()
        Me.but_Entfernen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Zusatzinfos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Neue = New System.Windows.Forms.GroupBox()
        Me.lbl_Zeichenbeschränkung = New System.Windows.Forms.Label()
        Me.tb_Kennung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.but_Aufnahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.rb_NurDiesesAufmass = New System.Windows.Forms.RadioButton()
        Me.rb_AlleAufmasse = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_Zusatzinfo = New System.Windows.Forms.TextBox()
        Me.gb_Andere = New System.Windows.Forms.GroupBox()
        Me.Grid_ZusatzinfosAndere = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_AufnahmeAlle = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Bestehende.SuspendLayout()
        CType(Me.Grid_Zusatzinfos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Neue.SuspendLayout()
        Me.gb_Andere.SuspendLayout()
        CType(Me.Grid_ZusatzinfosAndere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_Bestehende
        '
        Me.gb_Bestehende.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Bestehende.Controls.Add(Me.but_Entfernen)
        Me.gb_Bestehende.Controls.Add(Me.Grid_Zusatzinfos)
        Me.gb_Bestehende.Location = New System.Drawing.Point(2, 170)
        Me.gb_Bestehende.Name = "gb_Bestehende"
        Me.gb_Bestehende.Size = New System.Drawing.Size(535, 269)
        Me.gb_Bestehende.TabIndex = 8
        Me.gb_Bestehende.TabStop = False
        Me.gb_Bestehende.Text = "Bestehende Zusatztexte"
        '
        'but_Entfernen
        '
        Me.but_Entfernen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Entfernen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Entfernen.Image = My.Resources.Resources.element_delete
        Me.but_Entfernen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Entfernen.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Entfernen.Location = New System.Drawing.Point(479, 212)
        Me.but_Entfernen.Name = "but_Entfernen"
        Me.but_Entfernen.Size = New System.Drawing.Size(50, 50)
        Me.but_Entfernen.TabIndex = 0
        Me.but_Entfernen.ToolTipText = "Markierten Zusatztext löschen"
        Me.but_Entfernen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Zusatzinfos
        '
        Me.Grid_Zusatzinfos.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Zusatzinfos.AllowEditing = False
        Me.Grid_Zusatzinfos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Zusatzinfos.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Zusatzinfos.ColumnInfo = resources.GetString("Grid_Zusatzinfos.ColumnInfo")
        Me.Grid_Zusatzinfos.ExtendLastCol = True
        Me.Grid_Zusatzinfos.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Zusatzinfos.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.Grid_Zusatzinfos.Location = New System.Drawing.Point(6, 22)
        Me.Grid_Zusatzinfos.Name = "Grid_Zusatzinfos"
        Me.Grid_Zusatzinfos.Rows.Count = 1
        Me.Grid_Zusatzinfos.Rows.DefaultSize = 17
        Me.Grid_Zusatzinfos.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Zusatzinfos.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Zusatzinfos.ShowCellLabels = True
        Me.Grid_Zusatzinfos.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.Grid_Zusatzinfos.Size = New System.Drawing.Size(452, 241)
        Me.Grid_Zusatzinfos.StyleInfo = resources.GetString("Grid_Zusatzinfos.StyleInfo")
        Me.Grid_Zusatzinfos.TabIndex = 9
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 7
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'gb_Neue
        '
        Me.gb_Neue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Neue.Controls.Add(Me.lbl_Zeichenbeschränkung)
        Me.gb_Neue.Controls.Add(Me.tb_Kennung)
        Me.gb_Neue.Controls.Add(Me.Label3)
        Me.gb_Neue.Controls.Add(Me.but_Aufnahme)
        Me.gb_Neue.Controls.Add(Me.rb_NurDiesesAufmass)
        Me.gb_Neue.Controls.Add(Me.rb_AlleAufmasse)
        Me.gb_Neue.Controls.Add(Me.Label2)
        Me.gb_Neue.Controls.Add(Me.Label1)
        Me.gb_Neue.Controls.Add(Me.tb_Zusatzinfo)
        Me.gb_Neue.Location = New System.Drawing.Point(2, 34)
        Me.gb_Neue.Name = "gb_Neue"
        Me.gb_Neue.Size = New System.Drawing.Size(535, 130)
        Me.gb_Neue.TabIndex = 6
        Me.gb_Neue.TabStop = False
        Me.gb_Neue.Text = "Neue Zusatzinfos hinzufügen"
        '
        'lbl_Zeichenbeschränkung
        '
        Me.lbl_Zeichenbeschränkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zeichenbeschränkung.Location = New System.Drawing.Point(359, 19)
        Me.lbl_Zeichenbeschränkung.Name = "lbl_Zeichenbeschränkung"
        Me.lbl_Zeichenbeschränkung.Size = New System.Drawing.Size(167, 23)
        Me.lbl_Zeichenbeschränkung.TabIndex = 7
        Me.lbl_Zeichenbeschränkung.Text = "(max. 10 Zeichen)"
        Me.lbl_Zeichenbeschränkung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Kennung
        '
        Me.tb_Kennung.Location = New System.Drawing.Point(147, 19)
        Me.tb_Kennung.MaxLength = 10
        Me.tb_Kennung.Name = "tb_Kennung"
        Me.tb_Kennung.Size = New System.Drawing.Size(206, 23)
        Me.tb_Kennung.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Kennung:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Aufnahme
        '
        Me.but_Aufnahme.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Aufnahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Aufnahme.Image = My.Resources.Resources.element_add
        Me.but_Aufnahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Aufnahme.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_Aufnahme.Location = New System.Drawing.Point(479, 74)
        Me.but_Aufnahme.Name = "but_Aufnahme"
        Me.but_Aufnahme.Size = New System.Drawing.Size(50, 50)
        Me.but_Aufnahme.TabIndex = 4
        Me.but_Aufnahme.ToolTipText = "Zusatztext hinzufügen"
        Me.but_Aufnahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'rb_NurDiesesAufmass
        '
        Me.rb_NurDiesesAufmass.Location = New System.Drawing.Point(147, 102)
        Me.rb_NurDiesesAufmass.Name = "rb_NurDiesesAufmass"
        Me.rb_NurDiesesAufmass.Size = New System.Drawing.Size(299, 23)
        Me.rb_NurDiesesAufmass.TabIndex = 3
        Me.rb_NurDiesesAufmass.Text = "Nur für dieses Aufmass (Nr.)"
        Me.rb_NurDiesesAufmass.UseVisualStyleBackColor = True
        '
        'rb_AlleAufmasse
        '
        Me.rb_AlleAufmasse.Checked = True
        Me.rb_AlleAufmasse.Location = New System.Drawing.Point(147, 79)
        Me.rb_AlleAufmasse.Name = "rb_AlleAufmasse"
        Me.rb_AlleAufmasse.Size = New System.Drawing.Size(299, 23)
        Me.rb_AlleAufmasse.TabIndex = 2
        Me.rb_AlleAufmasse.TabStop = True
        Me.rb_AlleAufmasse.Text = "Alle Aufmasse dieses Projektes"
        Me.rb_AlleAufmasse.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Gültigkeit:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Zusatztext:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Zusatzinfo
        '
        Me.tb_Zusatzinfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Zusatzinfo.Location = New System.Drawing.Point(147, 48)
        Me.tb_Zusatzinfo.MaxLength = 250
        Me.tb_Zusatzinfo.Name = "tb_Zusatzinfo"
        Me.tb_Zusatzinfo.Size = New System.Drawing.Size(382, 23)
        Me.tb_Zusatzinfo.TabIndex = 1
        '
        'gb_Andere
        '
        Me.gb_Andere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Andere.Controls.Add(Me.but_AufnahmeAlle)
        Me.gb_Andere.Controls.Add(Me.Grid_ZusatzinfosAndere)
        Me.gb_Andere.Location = New System.Drawing.Point(2, 445)
        Me.gb_Andere.Name = "gb_Andere"
        Me.gb_Andere.Size = New System.Drawing.Size(535, 152)
        Me.gb_Andere.TabIndex = 9
        Me.gb_Andere.TabStop = False
        Me.gb_Andere.Text = "Sonstige verwendete Zusatztexte in übertragenen Aufmassen"
        '
        'Grid_ZusatzinfosAndere
        '
        Me.Grid_ZusatzinfosAndere.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_ZusatzinfosAndere.AllowEditing = False
        Me.Grid_ZusatzinfosAndere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_ZusatzinfosAndere.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_ZusatzinfosAndere.ColumnInfo = resources.GetString("Grid_ZusatzinfosAndere.ColumnInfo")
        Me.Grid_ZusatzinfosAndere.ExtendLastCol = True
        Me.Grid_ZusatzinfosAndere.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_ZusatzinfosAndere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_ZusatzinfosAndere.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.Grid_ZusatzinfosAndere.Location = New System.Drawing.Point(6, 22)
        Me.Grid_ZusatzinfosAndere.Name = "Grid_ZusatzinfosAndere"
        Me.Grid_ZusatzinfosAndere.Rows.Count = 1
        Me.Grid_ZusatzinfosAndere.Rows.DefaultSize = 17
        Me.Grid_ZusatzinfosAndere.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid_ZusatzinfosAndere.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_ZusatzinfosAndere.ShowCellLabels = True
        Me.Grid_ZusatzinfosAndere.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.Grid_ZusatzinfosAndere.Size = New System.Drawing.Size(452, 124)
        Me.Grid_ZusatzinfosAndere.StyleInfo = resources.GetString("Grid_ZusatzinfosAndere.StyleInfo")
        Me.Grid_ZusatzinfosAndere.TabIndex = 10
        '
        'but_AufnahmeAlle
        '
        Me.but_AufnahmeAlle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AufnahmeAlle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_AufnahmeAlle.Image = My.Resources.Resources.element_up
        Me.but_AufnahmeAlle.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AufnahmeAlle.ImageSize = New System.Drawing.Size(48, 48)
        Me.but_AufnahmeAlle.Location = New System.Drawing.Point(479, 94)
        Me.but_AufnahmeAlle.Name = "but_AufnahmeAlle"
        Me.but_AufnahmeAlle.Size = New System.Drawing.Size(50, 50)
        Me.but_AufnahmeAlle.TabIndex = 12
        Me.but_AufnahmeAlle.ToolTipText = "Erläuterung hinzufügen"
        Me.but_AufnahmeAlle.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmAufmassZustatzinfosKonfig
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(540, 601)
        Me.Controls.Add(Me.gb_Andere)
        Me.Controls.Add(Me.gb_Bestehende)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.gb_Neue)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAufmassZustatzinfosKonfig"
        Me.Text = "Zusatztexte verwalten"
        Me.gb_Bestehende.ResumeLayout(False)
        CType(Me.Grid_Zusatzinfos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Neue.ResumeLayout(False)
        Me.gb_Neue.PerformLayout()
        Me.gb_Andere.ResumeLayout(False)
        CType(Me.Grid_ZusatzinfosAndere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gb_Bestehende As GroupBox
    Friend WithEvents but_Entfernen As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Zusatzinfos As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Neue As GroupBox
    Friend WithEvents but_Aufnahme As bnMOBButtons.bnMOBButton
    Friend WithEvents rb_NurDiesesAufmass As RadioButton
    Friend WithEvents rb_AlleAufmasse As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents tb_Zusatzinfo As TextBox
    Friend WithEvents tb_Kennung As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lbl_Zeichenbeschränkung As Label
    Friend WithEvents gb_Andere As GroupBox
    Friend WithEvents Grid_ZusatzinfosAndere As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_AufnahmeAlle As bnMOBButtons.bnMOBButton
End Class
