<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjektAuswahl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjektAuswahl))
        Me.pb_Overview = New System.Windows.Forms.PictureBox()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Uebernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_SuchArt = New System.Windows.Forms.ComboBox()
        Me.tb_Suche = New System.Windows.Forms.TextBox()
        Me.cb_AnzTreffer = New System.Windows.Forms.ComboBox()
        Me.but_Suche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Grid_Projektauswahl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_SuchStatus = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Projektauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.houses
        Me.pb_Overview.Location = New System.Drawing.Point(725, 2)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(46, 46)
        Me.pb_Overview.TabIndex = 6
        Me.pb_Overview.TabStop = False
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.element_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(159, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 5
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Projektübernahme ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Uebernahme
        '
        Me.but_Uebernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernahme.Image = My.Resources.Resources.element_down
        Me.but_Uebernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Uebernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernahme.Location = New System.Drawing.Point(3, 2)
        Me.but_Uebernahme.Name = "but_Uebernahme"
        Me.but_Uebernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernahme.TabIndex = 4
        Me.but_Uebernahme.Text = "Übernehmen"
        Me.but_Uebernahme.ToolTipText = "Übernimmt das ausgewählte Projekt"
        Me.but_Uebernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_SuchArt
        '
        Me.cb_SuchArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SuchArt.FormattingEnabled = True
        Me.cb_SuchArt.Items.AddRange(New Object() {"Alle Projektfelder", "Alle Felder der Projektadresse", "Projektnummer", "Bezeichnung", "Erl./Abt.Nr.", "Kategorie", "Projekt-Adress-Kürzel", "Rech.-Adress-Kürzel"})
        Me.cb_SuchArt.Location = New System.Drawing.Point(132, 53)
        Me.cb_SuchArt.Name = "cb_SuchArt"
        Me.cb_SuchArt.Size = New System.Drawing.Size(220, 24)
        Me.cb_SuchArt.TabIndex = 7
        '
        'tb_Suche
        '
        Me.tb_Suche.BackColor = System.Drawing.SystemColors.Info
        Me.tb_Suche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Suche.Location = New System.Drawing.Point(358, 54)
        Me.tb_Suche.Name = "tb_Suche"
        Me.tb_Suche.Size = New System.Drawing.Size(139, 23)
        Me.tb_Suche.TabIndex = 8
        '
        'cb_AnzTreffer
        '
        Me.cb_AnzTreffer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AnzTreffer.FormattingEnabled = True
        Me.cb_AnzTreffer.Items.AddRange(New Object() {"10", "25", "50"})
        Me.cb_AnzTreffer.Location = New System.Drawing.Point(590, 53)
        Me.cb_AnzTreffer.Name = "cb_AnzTreffer"
        Me.cb_AnzTreffer.Size = New System.Drawing.Size(94, 24)
        Me.cb_AnzTreffer.TabIndex = 9
        '
        'but_Suche
        '
        Me.but_Suche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Suche.Icon = CType(resources.GetObject("but_Suche.Icon"), System.Drawing.Icon)
        Me.but_Suche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Suche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Suche.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Far
        Me.but_Suche.Location = New System.Drawing.Point(690, 51)
        Me.but_Suche.Name = "but_Suche"
        Me.but_Suche.Size = New System.Drawing.Size(34, 29)
        Me.but_Suche.TabIndex = 10
        Me.but_Suche.ToolTipText = "Startet die Suche"
        Me.but_Suche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 30)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Suche in:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(503, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 30)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Treffer:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Grid_Projektauswahl
        '
        Me.Grid_Projektauswahl.AllowEditing = False
        Me.Grid_Projektauswahl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Projektauswahl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Projektauswahl.ColumnInfo = resources.GetString("Grid_Projektauswahl.ColumnInfo")
        Me.Grid_Projektauswahl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Projektauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Projektauswahl.Location = New System.Drawing.Point(2, 113)
        Me.Grid_Projektauswahl.Name = "Grid_Projektauswahl"
        Me.Grid_Projektauswahl.Rows.Count = 1
        Me.Grid_Projektauswahl.Rows.DefaultSize = 17
        Me.Grid_Projektauswahl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Projektauswahl.Size = New System.Drawing.Size(769, 313)
        Me.Grid_Projektauswahl.TabIndex = 13
        '
        'cb_SuchStatus
        '
        Me.cb_SuchStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SuchStatus.FormattingEnabled = True
        Me.cb_SuchStatus.Items.AddRange(New Object() {"Alle", "Auftrag noch nicht vergeben", "Auftrag erhalten", "Auftrag abgeschlossen"})
        Me.cb_SuchStatus.Location = New System.Drawing.Point(132, 83)
        Me.cb_SuchStatus.Name = "cb_SuchStatus"
        Me.cb_SuchStatus.Size = New System.Drawing.Size(220, 24)
        Me.cb_SuchStatus.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 30)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "nur Status:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmProjektAuswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cb_SuchStatus)
        Me.Controls.Add(Me.Grid_Projektauswahl)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.but_Suche)
        Me.Controls.Add(Me.cb_AnzTreffer)
        Me.Controls.Add(Me.tb_Suche)
        Me.Controls.Add(Me.cb_SuchArt)
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(780, 455)
        Me.Name = "frmProjektAuswahl"
        Me.Text = "Projekte online recherchieren"
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Projektauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Uebernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
    Friend WithEvents cb_SuchArt As System.Windows.Forms.ComboBox
    Friend WithEvents tb_Suche As System.Windows.Forms.TextBox
    Friend WithEvents cb_AnzTreffer As System.Windows.Forms.ComboBox
    Friend WithEvents but_Suche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Grid_Projektauswahl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_SuchStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
