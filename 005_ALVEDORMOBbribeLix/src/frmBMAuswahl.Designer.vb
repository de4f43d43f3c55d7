<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBMAuswahl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBMAuswahl))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_LokalBM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_Status = New System.Windows.Forms.ComboBox()
        CType(Me.Grid_LokalBM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.document_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 6
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Auswahl abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Image = My.Resources.Resources.document_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(2, 2)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 5
        Me.but_Übernahme.Text = "Übernehmen"
        Me.but_Übernahme.ToolTipText = "Auftrag übernehmen und Fenster schliessen"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_LokalBM
        '
        Me.Grid_LokalBM.AllowEditing = False
        Me.Grid_LokalBM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_LokalBM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_LokalBM.ColumnInfo = resources.GetString("Grid_LokalBM.ColumnInfo")
        Me.Grid_LokalBM.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_LokalBM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_LokalBM.Location = New System.Drawing.Point(2, 33)
        Me.Grid_LokalBM.Name = "Grid_LokalBM"
        Me.Grid_LokalBM.Rows.Count = 1
        Me.Grid_LokalBM.Rows.DefaultSize = 17
        Me.Grid_LokalBM.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_LokalBM.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.MultipleCellOnly
        Me.Grid_LokalBM.Size = New System.Drawing.Size(686, 348)
        Me.Grid_LokalBM.StyleInfo = resources.GetString("Grid_LokalBM.StyleInfo")
        Me.Grid_LokalBM.TabIndex = 7
        '
        'cb_Status
        '
        Me.cb_Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Status.FormattingEnabled = True
        Me.cb_Status.Items.AddRange(New Object() {"Nur offene Bedarfsmeldungen", "Bereits übertragene Bedarfsmeldungen"})
        Me.cb_Status.Location = New System.Drawing.Point(412, 4)
        Me.cb_Status.Name = "cb_Status"
        Me.cb_Status.Size = New System.Drawing.Size(268, 24)
        Me.cb_Status.TabIndex = 8
        '
        'frmBMAuswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(692, 393)
        Me.Controls.Add(Me.cb_Status)
        Me.Controls.Add(Me.Grid_LokalBM)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(420, 380)
        Me.Name = "frmBMAuswahl"
        Me.Text = "Auswahl einer vorhandenen Bedarfsmeldung"
        CType(Me.Grid_LokalBM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_LokalBM As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_Status As System.Windows.Forms.ComboBox
End Class
