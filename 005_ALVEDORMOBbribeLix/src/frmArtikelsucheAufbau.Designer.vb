<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArtikelsucheAufbau
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArtikelsucheAufbau))
        Me.Grid_LokalKataloge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Katalogspflege = New System.Windows.Forms.PictureBox()
        Me.but_Aufbau = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_AlleKatalog = New System.Windows.Forms.CheckBox()
        CType(Me.Grid_LokalKataloge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Katalogspflege, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grid_LokalKataloge
        '
        Me.Grid_LokalKataloge.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_LokalKataloge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalKataloge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalKataloge.ColumnInfo = resources.GetString("Grid_LokalKataloge.ColumnInfo")
        Me.Grid_LokalKataloge.ExtendLastCol = True
        Me.Grid_LokalKataloge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalKataloge.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_LokalKataloge.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_LokalKataloge.Location = New System.Drawing.Point(12, 91)
        Me.Grid_LokalKataloge.Name = "Grid_LokalKataloge"
        Me.Grid_LokalKataloge.Rows.Count = 1
        Me.Grid_LokalKataloge.Rows.DefaultSize = 22
        Me.Grid_LokalKataloge.Size = New System.Drawing.Size(748, 325)
        Me.Grid_LokalKataloge.StyleInfo = resources.GetString("Grid_LokalKataloge.StyleInfo")
        Me.Grid_LokalKataloge.TabIndex = 1
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 4
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'pb_Katalogspflege
        '
        Me.pb_Katalogspflege.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Katalogspflege.Image = My.Resources.Resources.text_view
        Me.pb_Katalogspflege.Location = New System.Drawing.Point(721, 2)
        Me.pb_Katalogspflege.Name = "pb_Katalogspflege"
        Me.pb_Katalogspflege.Size = New System.Drawing.Size(48, 48)
        Me.pb_Katalogspflege.TabIndex = 6
        Me.pb_Katalogspflege.TabStop = False
        '
        'but_Aufbau
        '
        Me.but_Aufbau.Image = My.Resources.Resources.media_play_green
        Me.but_Aufbau.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufbau.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aufbau.Location = New System.Drawing.Point(158, 2)
        Me.but_Aufbau.Name = "but_Aufbau"
        Me.but_Aufbau.Size = New System.Drawing.Size(150, 29)
        Me.but_Aufbau.TabIndex = 7
        Me.but_Aufbau.Text = "Neu aufbauen"
        Me.but_Aufbau.ToolTipText = "Baut den Index für die Artikelsuche neu auf"
        Me.but_Aufbau.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_AlleKatalog
        '
        Me.cb_AlleKatalog.AutoSize = True
        Me.cb_AlleKatalog.Checked = True
        Me.cb_AlleKatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_AlleKatalog.Location = New System.Drawing.Point(12, 52)
        Me.cb_AlleKatalog.Name = "cb_AlleKatalog"
        Me.cb_AlleKatalog.Size = New System.Drawing.Size(222, 21)
        Me.cb_AlleKatalog.TabIndex = 8
        Me.cb_AlleKatalog.Text = "Für alle vorhandenen Kataloge"
        Me.cb_AlleKatalog.UseVisualStyleBackColor = True
        '
        'frmArtikelsucheAufbau
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.Controls.Add(Me.cb_AlleKatalog)
        Me.Controls.Add(Me.but_Aufbau)
        Me.Controls.Add(Me.pb_Katalogspflege)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.Grid_LokalKataloge)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(788, 467)
        Me.Name = "frmArtikelsucheAufbau"
        Me.Text = "Aufbau der Artikelsuche"
        CType(Me.Grid_LokalKataloge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Katalogspflege, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid_LokalKataloge As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Katalogspflege As System.Windows.Forms.PictureBox
    Friend WithEvents but_Aufbau As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_AlleKatalog As System.Windows.Forms.CheckBox
End Class
