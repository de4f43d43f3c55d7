<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPauschalartikelInPosition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPauschalartikelInPosition))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_ArtikelMengeDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_ArtikelMengeUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.pb_Artikelauswahl = New System.Windows.Forms.PictureBox
        Me.Grid_Artikel = New C1.Win.C1FlexGrid.C1FlexGrid
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.navigate_cross
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(2, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 12
        Me.but_Abbrechen.Text = "Schliessen"
        Me.but_Abbrechen.ToolTipText = "Schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(158, 2)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 11
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die ausgewählten Datein in den gewählten Massen"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ArtikelMengeDown
        '
        Me.but_ArtikelMengeDown.Image = My.Resources.Resources.navigate_minus
        Me.but_ArtikelMengeDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ArtikelMengeDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArtikelMengeDown.Location = New System.Drawing.Point(367, 2)
        Me.but_ArtikelMengeDown.Name = "but_ArtikelMengeDown"
        Me.but_ArtikelMengeDown.Size = New System.Drawing.Size(47, 29)
        Me.but_ArtikelMengeDown.TabIndex = 23
        Me.but_ArtikelMengeDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ArtikelMengeUp
        '
        Me.but_ArtikelMengeUp.Image = My.Resources.Resources.navigate_plus
        Me.but_ArtikelMengeUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ArtikelMengeUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArtikelMengeUp.Location = New System.Drawing.Point(314, 2)
        Me.but_ArtikelMengeUp.Name = "but_ArtikelMengeUp"
        Me.but_ArtikelMengeUp.Size = New System.Drawing.Size(47, 29)
        Me.but_ArtikelMengeUp.TabIndex = 22
        Me.but_ArtikelMengeUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pb_Artikelauswahl
        '
        Me.pb_Artikelauswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Artikelauswahl.Image = My.Resources.Resources.element_new_before
        Me.pb_Artikelauswahl.Location = New System.Drawing.Point(783, 2)
        Me.pb_Artikelauswahl.Name = "pb_Artikelauswahl"
        Me.pb_Artikelauswahl.Size = New System.Drawing.Size(48, 48)
        Me.pb_Artikelauswahl.TabIndex = 24
        Me.pb_Artikelauswahl.TabStop = False
        '
        'Grid_Artikel
        '
        Me.Grid_Artikel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Artikel.BackColor = System.Drawing.Color.White
        Me.Grid_Artikel.ColumnInfo = resources.GetString("Grid_Artikel.ColumnInfo")
        Me.Grid_Artikel.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Artikel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Artikel.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Artikel.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Artikel.Location = New System.Drawing.Point(2, 56)
        Me.Grid_Artikel.Name = "Grid_Artikel"
        Me.Grid_Artikel.Rows.Count = 1
        Me.Grid_Artikel.Rows.DefaultSize = 19
        Me.Grid_Artikel.Rows.MaxSize = 40
        Me.Grid_Artikel.Rows.MinSize = 36
        Me.Grid_Artikel.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Artikel.ShowCellLabels = True
        Me.Grid_Artikel.Size = New System.Drawing.Size(829, 400)
        Me.Grid_Artikel.StyleInfo = resources.GetString("Grid_Artikel.StyleInfo")
        Me.Grid_Artikel.TabIndex = 25
        '
        'frmPauschalartikelInPosition
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(834, 512)
        Me.Controls.Add(Me.Grid_Artikel)
        Me.Controls.Add(Me.pb_Artikelauswahl)
        Me.Controls.Add(Me.but_ArtikelMengeDown)
        Me.Controls.Add(Me.but_ArtikelMengeUp)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(850, 550)
        Me.Name = "frmPauschalartikelInPosition"
        Me.Text = "Pauschalartikel - Auswahlassistent"
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ArtikelMengeDown As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ArtikelMengeUp As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Artikelauswahl As System.Windows.Forms.PictureBox
    Friend WithEvents Grid_Artikel As C1.Win.C1FlexGrid.C1FlexGrid
End Class
