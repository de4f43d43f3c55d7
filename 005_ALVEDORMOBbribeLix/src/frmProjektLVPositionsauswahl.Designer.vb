<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjektLVPositionsauswahl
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
    'Das Bearbeiten ist mit dem Windows Form-Designer moeglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht moeglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjektLVPositionsauswahl))
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Ctrl_Leistungsverzeichnis1 = New ALVEDOR.MOB.bribeLix.ctrl_Leistungsverzeichnis()
        Me.pb_Artikelauswahl = New System.Windows.Forms.PictureBox()
        Me.but_ArtikelMengeDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ArtikelMengeUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.num_Menge = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.lbl_Menge = New System.Windows.Forms.Label()
        Me.but_ArtikelMenge0 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Enabled = False
        Me.but_Übernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernahme.Image = My.Resources.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(159, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 31
        Me.but_Übernahme.Text = "Übernahme"
        Me.but_Übernahme.ToolTipText = "Übernimmt die ausgewählte Position"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(3, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 30
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Ctrl_Leistungsverzeichnis1
        '
        Me.Ctrl_Leistungsverzeichnis1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ctrl_Leistungsverzeichnis1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctrl_Leistungsverzeichnis1.Location = New System.Drawing.Point(3, 38)
        Me.Ctrl_Leistungsverzeichnis1.Name = "Ctrl_Leistungsverzeichnis1"
        Me.Ctrl_Leistungsverzeichnis1.Size = New System.Drawing.Size(766, 385)
        Me.Ctrl_Leistungsverzeichnis1.TabIndex = 32
        '
        'pb_Artikelauswahl
        '
        Me.pb_Artikelauswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Artikelauswahl.Image = My.Resources.Resources.element_view
        Me.pb_Artikelauswahl.Location = New System.Drawing.Point(721, 3)
        Me.pb_Artikelauswahl.Name = "pb_Artikelauswahl"
        Me.pb_Artikelauswahl.Size = New System.Drawing.Size(48, 48)
        Me.pb_Artikelauswahl.TabIndex = 35
        Me.pb_Artikelauswahl.TabStop = False
        '
        'but_ArtikelMengeDown
        '
        Me.but_ArtikelMengeDown.Image = My.Resources.Resources.navigate_minus
        Me.but_ArtikelMengeDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ArtikelMengeDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArtikelMengeDown.Location = New System.Drawing.Point(366, 3)
        Me.but_ArtikelMengeDown.Name = "but_ArtikelMengeDown"
        Me.but_ArtikelMengeDown.Size = New System.Drawing.Size(47, 29)
        Me.but_ArtikelMengeDown.TabIndex = 34
        Me.but_ArtikelMengeDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ArtikelMengeUp
        '
        Me.but_ArtikelMengeUp.Image = My.Resources.Resources.navigate_plus
        Me.but_ArtikelMengeUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ArtikelMengeUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArtikelMengeUp.Location = New System.Drawing.Point(313, 3)
        Me.but_ArtikelMengeUp.Name = "but_ArtikelMengeUp"
        Me.but_ArtikelMengeUp.Size = New System.Drawing.Size(47, 29)
        Me.but_ArtikelMengeUp.TabIndex = 33
        Me.but_ArtikelMengeUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'num_Menge
        '
        Me.num_Menge.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Menge.Location = New System.Drawing.Point(578, 3)
        Me.num_Menge.Name = "num_Menge"
        Me.num_Menge.Size = New System.Drawing.Size(137, 29)
        Me.num_Menge.TabIndex = 36
        Me.num_Menge.Text = "0,00"
        Me.num_Menge.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        Me.num_Menge.Value = 0D
        '
        'lbl_Menge
        '
        Me.lbl_Menge.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Menge.Location = New System.Drawing.Point(475, 9)
        Me.lbl_Menge.Name = "lbl_Menge"
        Me.lbl_Menge.Size = New System.Drawing.Size(97, 23)
        Me.lbl_Menge.TabIndex = 37
        Me.lbl_Menge.Text = "Menge:"
        Me.lbl_Menge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_ArtikelMenge0
        '
        Me.but_ArtikelMenge0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ArtikelMenge0.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ArtikelMenge0.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ArtikelMenge0.Location = New System.Drawing.Point(419, 3)
        Me.but_ArtikelMenge0.Name = "but_ArtikelMenge0"
        Me.but_ArtikelMenge0.Size = New System.Drawing.Size(47, 29)
        Me.but_ArtikelMenge0.StateStyles.FormatStyle.ForeColor = System.Drawing.Color.DarkBlue
        Me.but_ArtikelMenge0.TabIndex = 38
        Me.but_ArtikelMenge0.Text = "0"
        Me.but_ArtikelMenge0.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmProjektLVPositionsauswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.Controls.Add(Me.but_ArtikelMenge0)
        Me.Controls.Add(Me.lbl_Menge)
        Me.Controls.Add(Me.num_Menge)
        Me.Controls.Add(Me.pb_Artikelauswahl)
        Me.Controls.Add(Me.but_ArtikelMengeDown)
        Me.Controls.Add(Me.but_ArtikelMengeUp)
        Me.Controls.Add(Me.Ctrl_Leistungsverzeichnis1)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(788, 466)
        Me.Name = "frmProjektLVPositionsauswahl"
        Me.Text = "Positionsübernahme aus Projekt-LV"
        CType(Me.pb_Artikelauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Übernahme As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents Ctrl_Leistungsverzeichnis1 As bribeLix.ctrl_Leistungsverzeichnis
    Friend WithEvents pb_Artikelauswahl As System.Windows.Forms.PictureBox
    Friend WithEvents but_ArtikelMengeDown As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ArtikelMengeUp As bnMOBButtons.bnMOBButton
    Friend WithEvents num_Menge As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents lbl_Menge As System.Windows.Forms.Label
    Friend WithEvents but_ArtikelMenge0 As bnMOBButtons.bnMOBButton
End Class
