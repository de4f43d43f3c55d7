<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrl_Leistungsverzeichnis
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrl_Leistungsverzeichnis))
        Me.lbl_Titelüberschrift = New System.Windows.Forms.Label()
        Me.cb_Titel = New System.Windows.Forms.ComboBox()
        Me.Grid_Positionen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_FilterTextpos = New System.Windows.Forms.CheckBox()
        Me.cb_FilterLangtext = New System.Windows.Forms.CheckBox()
        Me.cb_FilterNachtrag = New System.Windows.Forms.CheckBox()
        Me.cb_FilterOhneEA = New System.Windows.Forms.CheckBox()
        Me.but_PositionSuche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PositionInfo = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_Ansicht = New System.Windows.Forms.ComboBox()
        Me.cb_FilterUPosAusblenden = New System.Windows.Forms.CheckBox()
        Me.cb_FilterAufmassErlaeuterung = New System.Windows.Forms.CheckBox()
        Me.but_PositionAufmassFilter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Titelüberschrift
        '
        Me.lbl_Titelüberschrift.Location = New System.Drawing.Point(15, 5)
        Me.lbl_Titelüberschrift.Name = "lbl_Titelüberschrift"
        Me.lbl_Titelüberschrift.Size = New System.Drawing.Size(57, 21)
        Me.lbl_Titelüberschrift.TabIndex = 0
        Me.lbl_Titelüberschrift.Text = "Titel:"
        Me.lbl_Titelüberschrift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_Titel
        '
        Me.cb_Titel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Titel.FormattingEnabled = True
        Me.cb_Titel.Location = New System.Drawing.Point(78, 5)
        Me.cb_Titel.Name = "cb_Titel"
        Me.cb_Titel.Size = New System.Drawing.Size(537, 26)
        Me.cb_Titel.TabIndex = 1
        '
        'Grid_Positionen
        '
        Me.Grid_Positionen.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Positionen.AllowEditing = False
        Me.Grid_Positionen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid_Positionen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Positionen.ColumnInfo = resources.GetString("Grid_Positionen.ColumnInfo")
        Me.Grid_Positionen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Positionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Grid_Positionen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.Grid_Positionen.Location = New System.Drawing.Point(0, 34)
        Me.Grid_Positionen.Name = "Grid_Positionen"
        Me.Grid_Positionen.Rows.Count = 1
        Me.Grid_Positionen.Rows.DefaultSize = 18
        Me.Grid_Positionen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Positionen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Default
        Me.Grid_Positionen.ShowCellLabels = True
        Me.Grid_Positionen.Size = New System.Drawing.Size(827, 252)
        Me.Grid_Positionen.StyleInfo = resources.GetString("Grid_Positionen.StyleInfo")
        Me.Grid_Positionen.TabIndex = 6
        '
        'cb_FilterTextpos
        '
        Me.cb_FilterTextpos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterTextpos.AutoSize = True
        Me.cb_FilterTextpos.Checked = True
        Me.cb_FilterTextpos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterTextpos.Location = New System.Drawing.Point(3, 292)
        Me.cb_FilterTextpos.Name = "cb_FilterTextpos"
        Me.cb_FilterTextpos.Size = New System.Drawing.Size(148, 21)
        Me.cb_FilterTextpos.TabIndex = 7
        Me.cb_FilterTextpos.Text = "Incl. Textpositionen"
        Me.cb_FilterTextpos.UseVisualStyleBackColor = True
        '
        'cb_FilterLangtext
        '
        Me.cb_FilterLangtext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterLangtext.AutoSize = True
        Me.cb_FilterLangtext.Location = New System.Drawing.Point(3, 319)
        Me.cb_FilterLangtext.Name = "cb_FilterLangtext"
        Me.cb_FilterLangtext.Size = New System.Drawing.Size(118, 21)
        Me.cb_FilterLangtext.TabIndex = 8
        Me.cb_FilterLangtext.Text = "Incl. Langtexte"
        Me.cb_FilterLangtext.UseVisualStyleBackColor = True
        '
        'cb_FilterNachtrag
        '
        Me.cb_FilterNachtrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterNachtrag.AutoSize = True
        Me.cb_FilterNachtrag.Enabled = False
        Me.cb_FilterNachtrag.Location = New System.Drawing.Point(200, 319)
        Me.cb_FilterNachtrag.Name = "cb_FilterNachtrag"
        Me.cb_FilterNachtrag.Size = New System.Drawing.Size(112, 21)
        Me.cb_FilterNachtrag.TabIndex = 9
        Me.cb_FilterNachtrag.Text = "Nur Nachtrag"
        Me.cb_FilterNachtrag.UseVisualStyleBackColor = True
        '
        'cb_FilterOhneEA
        '
        Me.cb_FilterOhneEA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterOhneEA.AutoSize = True
        Me.cb_FilterOhneEA.Checked = True
        Me.cb_FilterOhneEA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterOhneEA.Location = New System.Drawing.Point(200, 292)
        Me.cb_FilterOhneEA.Name = "cb_FilterOhneEA"
        Me.cb_FilterOhneEA.Size = New System.Drawing.Size(143, 21)
        Me.cb_FilterOhneEA.TabIndex = 10
        Me.cb_FilterOhneEA.Text = "Ohne Ev./Alt.-Pos."
        Me.cb_FilterOhneEA.UseVisualStyleBackColor = True
        '
        'but_PositionSuche
        '
        Me.but_PositionSuche.Image = My.Resources.Resources.zoom_in
        Me.but_PositionSuche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionSuche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionSuche.Location = New System.Drawing.Point(621, 2)
        Me.but_PositionSuche.Name = "but_PositionSuche"
        Me.but_PositionSuche.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionSuche.TabIndex = 25
        Me.but_PositionSuche.ToolTipText = "Suche innerhalb von Positionen"
        Me.but_PositionSuche.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'but_PositionInfo
        '
        Me.but_PositionInfo.Image = My.Resources.Resources.chart
        Me.but_PositionInfo.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionInfo.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionInfo.Location = New System.Drawing.Point(662, 2)
        Me.but_PositionInfo.Name = "but_PositionInfo"
        Me.but_PositionInfo.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionInfo.TabIndex = 26
        Me.but_PositionInfo.ToolTipText = "Zeigt verfügbare Informationen zu dieser Position"
        Me.but_PositionInfo.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'cb_Ansicht
        '
        Me.cb_Ansicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_Ansicht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Ansicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Ansicht.FormattingEnabled = True
        Me.cb_Ansicht.Items.AddRange(New Object() {"Standardansicht (schnell)", "Erw. Ansicht mit Aufmass", "Erw. Ansicht mit BstLager", "Komplettansicht Vergleich"})
        Me.cb_Ansicht.Location = New System.Drawing.Point(396, 315)
        Me.cb_Ansicht.Name = "cb_Ansicht"
        Me.cb_Ansicht.Size = New System.Drawing.Size(301, 26)
        Me.cb_Ansicht.TabIndex = 27
        '
        'cb_FilterUPosAusblenden
        '
        Me.cb_FilterUPosAusblenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterUPosAusblenden.AutoSize = True
        Me.cb_FilterUPosAusblenden.Location = New System.Drawing.Point(396, 292)
        Me.cb_FilterUPosAusblenden.Name = "cb_FilterUPosAusblenden"
        Me.cb_FilterUPosAusblenden.Size = New System.Drawing.Size(148, 21)
        Me.cb_FilterUPosAusblenden.TabIndex = 28
        Me.cb_FilterUPosAusblenden.Text = "U-Pos. ausblenden"
        Me.cb_FilterUPosAusblenden.UseVisualStyleBackColor = True
        '
        'cb_FilterAufmassErlaeuterung
        '
        Me.cb_FilterAufmassErlaeuterung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_FilterAufmassErlaeuterung.AutoSize = True
        Me.cb_FilterAufmassErlaeuterung.Checked = True
        Me.cb_FilterAufmassErlaeuterung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_FilterAufmassErlaeuterung.Enabled = False
        Me.cb_FilterAufmassErlaeuterung.Location = New System.Drawing.Point(585, 292)
        Me.cb_FilterAufmassErlaeuterung.Name = "cb_FilterAufmassErlaeuterung"
        Me.cb_FilterAufmassErlaeuterung.Size = New System.Drawing.Size(101, 21)
        Me.cb_FilterAufmassErlaeuterung.TabIndex = 29
        Me.cb_FilterAufmassErlaeuterung.Text = "Erläuterung"
        Me.cb_FilterAufmassErlaeuterung.UseVisualStyleBackColor = True
        Me.cb_FilterAufmassErlaeuterung.Visible = False
        '
        'but_PositionAufmassFilter
        '
        Me.but_PositionAufmassFilter.Image = My.Resources.Resources.document_ok
        Me.but_PositionAufmassFilter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PositionAufmassFilter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_PositionAufmassFilter.Location = New System.Drawing.Point(703, 2)
        Me.but_PositionAufmassFilter.Name = "but_PositionAufmassFilter"
        Me.but_PositionAufmassFilter.Size = New System.Drawing.Size(35, 30)
        Me.but_PositionAufmassFilter.TabIndex = 30
        Me.but_PositionAufmassFilter.ToolTipText = "Aktiviert Filterung nach Aufmass-Erläuterungen"
        Me.but_PositionAufmassFilter.Visible = False
        Me.but_PositionAufmassFilter.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'ctrl_Leistungsverzeichnis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.but_PositionAufmassFilter)
        Me.Controls.Add(Me.cb_FilterAufmassErlaeuterung)
        Me.Controls.Add(Me.cb_FilterUPosAusblenden)
        Me.Controls.Add(Me.cb_Ansicht)
        Me.Controls.Add(Me.but_PositionInfo)
        Me.Controls.Add(Me.but_PositionSuche)
        Me.Controls.Add(Me.cb_FilterOhneEA)
        Me.Controls.Add(Me.cb_FilterNachtrag)
        Me.Controls.Add(Me.cb_FilterLangtext)
        Me.Controls.Add(Me.cb_FilterTextpos)
        Me.Controls.Add(Me.Grid_Positionen)
        Me.Controls.Add(Me.cb_Titel)
        Me.Controls.Add(Me.lbl_Titelüberschrift)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrl_Leistungsverzeichnis"
        Me.Size = New System.Drawing.Size(827, 350)
        CType(Me.Grid_Positionen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Titelüberschrift As System.Windows.Forms.Label
    Friend WithEvents cb_Titel As System.Windows.Forms.ComboBox
    Friend WithEvents Grid_Positionen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_FilterTextpos As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterLangtext As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterNachtrag As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterOhneEA As System.Windows.Forms.CheckBox
    Friend WithEvents but_PositionSuche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_PositionInfo As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_Ansicht As System.Windows.Forms.ComboBox
    Friend WithEvents cb_FilterUPosAusblenden As System.Windows.Forms.CheckBox
    Friend WithEvents cb_FilterAufmassErlaeuterung As System.Windows.Forms.CheckBox
    Friend WithEvents but_PositionAufmassFilter As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

End Class
