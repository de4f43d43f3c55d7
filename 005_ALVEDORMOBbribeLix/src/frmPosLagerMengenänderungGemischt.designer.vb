<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosLagerMengenänderungGemischt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPosLagerMengenänderungGemischt))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.rb_10_Baustellenlager = New System.Windows.Forms.RadioButton()
        Me.rb_40_Hauptlager = New System.Windows.Forms.RadioButton()
        Me.rb_30_KFZ = New System.Windows.Forms.RadioButton()
        Me.tb_Menge = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_PosDifferenzAktuell = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_PosLagerMengeAktuell = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_PosKText2 = New System.Windows.Forms.Label()
        Me.lbl_PosKText1 = New System.Windows.Forms.Label()
        Me.lbl_PosMenge = New System.Windows.Forms.Label()
        Me.lbl_PosNr = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grid_PosLager = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.rb_00_Bestehende = New System.Windows.Forms.RadioButton()
        CType(Me.Grid_PosLager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 63
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Übernahme ab"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(2, 2)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 62
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die ausgewählten Datein in den gewählten Massen"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'rb_10_Baustellenlager
        '
        Me.rb_10_Baustellenlager.AutoSize = True
        Me.rb_10_Baustellenlager.Location = New System.Drawing.Point(250, 513)
        Me.rb_10_Baustellenlager.Name = "rb_10_Baustellenlager"
        Me.rb_10_Baustellenlager.Size = New System.Drawing.Size(205, 21)
        Me.rb_10_Baustellenlager.TabIndex = 61
        Me.rb_10_Baustellenlager.Text = "verbleibt am Baustellenlager"
        Me.rb_10_Baustellenlager.UseVisualStyleBackColor = True
        '
        'rb_40_Hauptlager
        '
        Me.rb_40_Hauptlager.AutoSize = True
        Me.rb_40_Hauptlager.Location = New System.Drawing.Point(250, 486)
        Me.rb_40_Hauptlager.Name = "rb_40_Hauptlager"
        Me.rb_40_Hauptlager.Size = New System.Drawing.Size(245, 21)
        Me.rb_40_Hauptlager.TabIndex = 60
        Me.rb_40_Hauptlager.Text = "wird im Hauptlager zurückgegeben"
        Me.rb_40_Hauptlager.UseVisualStyleBackColor = True
        '
        'rb_30_KFZ
        '
        Me.rb_30_KFZ.AutoSize = True
        Me.rb_30_KFZ.Location = New System.Drawing.Point(250, 459)
        Me.rb_30_KFZ.Name = "rb_30_KFZ"
        Me.rb_30_KFZ.Size = New System.Drawing.Size(128, 21)
        Me.rb_30_KFZ.TabIndex = 59
        Me.rb_30_KFZ.Text = "verbleibt im KFZ"
        Me.rb_30_KFZ.UseVisualStyleBackColor = True
        '
        'tb_Menge
        '
        Me.tb_Menge.Location = New System.Drawing.Point(250, 241)
        Me.tb_Menge.Name = "tb_Menge"
        Me.tb_Menge.ReadOnly = True
        Me.tb_Menge.Size = New System.Drawing.Size(100, 23)
        Me.tb_Menge.TabIndex = 58
        Me.tb_Menge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 241)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 22)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Menge:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PosDifferenzAktuell
        '
        Me.lbl_PosDifferenzAktuell.Location = New System.Drawing.Point(250, 151)
        Me.lbl_PosDifferenzAktuell.Name = "lbl_PosDifferenzAktuell"
        Me.lbl_PosDifferenzAktuell.Size = New System.Drawing.Size(232, 22)
        Me.lbl_PosDifferenzAktuell.TabIndex = 56
        Me.lbl_PosDifferenzAktuell.Text = "-"
        Me.lbl_PosDifferenzAktuell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 151)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 22)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Differenz:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PosLagerMengeAktuell
        '
        Me.lbl_PosLagerMengeAktuell.Location = New System.Drawing.Point(250, 115)
        Me.lbl_PosLagerMengeAktuell.Name = "lbl_PosLagerMengeAktuell"
        Me.lbl_PosLagerMengeAktuell.Size = New System.Drawing.Size(232, 22)
        Me.lbl_PosLagerMengeAktuell.TabIndex = 54
        Me.lbl_PosLagerMengeAktuell.Text = "-"
        Me.lbl_PosLagerMengeAktuell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 22)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Lagerbuchungs-Menge:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(12, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(838, 54)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Sie haben eine Mengenänderung an der bestehenden Position vorgenommen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wie soll die Differenzm" & _
    "enge berücksichtigt werden ?"
        '
        'lbl_PosKText2
        '
        Me.lbl_PosKText2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_PosKText2.Location = New System.Drawing.Point(488, 80)
        Me.lbl_PosKText2.Name = "lbl_PosKText2"
        Me.lbl_PosKText2.Size = New System.Drawing.Size(352, 22)
        Me.lbl_PosKText2.TabIndex = 51
        Me.lbl_PosKText2.Text = "-"
        Me.lbl_PosKText2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_PosKText1
        '
        Me.lbl_PosKText1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_PosKText1.Location = New System.Drawing.Point(488, 58)
        Me.lbl_PosKText1.Name = "lbl_PosKText1"
        Me.lbl_PosKText1.Size = New System.Drawing.Size(352, 22)
        Me.lbl_PosKText1.TabIndex = 50
        Me.lbl_PosKText1.Text = "-"
        Me.lbl_PosKText1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_PosMenge
        '
        Me.lbl_PosMenge.Location = New System.Drawing.Point(250, 80)
        Me.lbl_PosMenge.Name = "lbl_PosMenge"
        Me.lbl_PosMenge.Size = New System.Drawing.Size(232, 22)
        Me.lbl_PosMenge.TabIndex = 49
        Me.lbl_PosMenge.Text = "-"
        Me.lbl_PosMenge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_PosNr
        '
        Me.lbl_PosNr.Location = New System.Drawing.Point(250, 58)
        Me.lbl_PosNr.Name = "lbl_PosNr"
        Me.lbl_PosNr.Size = New System.Drawing.Size(232, 22)
        Me.lbl_PosNr.TabIndex = 48
        Me.lbl_PosNr.Text = "-"
        Me.lbl_PosNr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 22)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "neue Positions-Menge:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 22)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Position:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Grid_PosLager
        '
        Me.Grid_PosLager.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_PosLager.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_PosLager.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_PosLager.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_PosLager.ColumnInfo = resources.GetString("Grid_PosLager.ColumnInfo")
        Me.Grid_PosLager.ExtendLastCol = True
        Me.Grid_PosLager.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_PosLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_PosLager.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_PosLager.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_PosLager.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_PosLager.Location = New System.Drawing.Point(12, 313)
        Me.Grid_PosLager.Name = "Grid_PosLager"
        Me.Grid_PosLager.Rows.Count = 1
        Me.Grid_PosLager.Rows.DefaultSize = 17
        Me.Grid_PosLager.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_PosLager.Size = New System.Drawing.Size(841, 140)
        Me.Grid_PosLager.StyleInfo = resources.GetString("Grid_PosLager.StyleInfo")
        Me.Grid_PosLager.TabIndex = 64
        '
        'rb_00_Bestehende
        '
        Me.rb_00_Bestehende.AutoSize = True
        Me.rb_00_Bestehende.Checked = True
        Me.rb_00_Bestehende.Location = New System.Drawing.Point(253, 270)
        Me.rb_00_Bestehende.Name = "rb_00_Bestehende"
        Me.rb_00_Bestehende.Size = New System.Drawing.Size(230, 21)
        Me.rb_00_Bestehende.TabIndex = 65
        Me.rb_00_Bestehende.TabStop = True
        Me.rb_00_Bestehende.Text = "bestehende Buchung abändern:"
        Me.rb_00_Bestehende.UseVisualStyleBackColor = True
        '
        'frmPosLagerMengenänderungGemischt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(862, 556)
        Me.Controls.Add(Me.rb_00_Bestehende)
        Me.Controls.Add(Me.Grid_PosLager)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Controls.Add(Me.rb_10_Baustellenlager)
        Me.Controls.Add(Me.rb_40_Hauptlager)
        Me.Controls.Add(Me.rb_30_KFZ)
        Me.Controls.Add(Me.tb_Menge)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbl_PosDifferenzAktuell)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_PosLagerMengeAktuell)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_PosKText2)
        Me.Controls.Add(Me.lbl_PosKText1)
        Me.Controls.Add(Me.lbl_PosMenge)
        Me.Controls.Add(Me.lbl_PosNr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(870, 590)
        Me.Name = "frmPosLagerMengenänderungGemischt"
        Me.Text = "Mengenänderung bei Lagerberücksichtigung"
        CType(Me.Grid_PosLager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents rb_10_Baustellenlager As System.Windows.Forms.RadioButton
    Friend WithEvents rb_40_Hauptlager As System.Windows.Forms.RadioButton
    Friend WithEvents rb_30_KFZ As System.Windows.Forms.RadioButton
    Friend WithEvents tb_Menge As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl_PosDifferenzAktuell As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_PosLagerMengeAktuell As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_PosKText2 As System.Windows.Forms.Label
    Friend WithEvents lbl_PosKText1 As System.Windows.Forms.Label
    Friend WithEvents lbl_PosMenge As System.Windows.Forms.Label
    Friend WithEvents lbl_PosNr As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grid_PosLager As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rb_00_Bestehende As System.Windows.Forms.RadioButton
End Class
