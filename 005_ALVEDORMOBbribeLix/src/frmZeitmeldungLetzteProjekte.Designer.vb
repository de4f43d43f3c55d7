<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZeitmeldungLetzteProjekte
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZeitmeldungLetzteProjekte))
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Online = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Projekte = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.Grid_Projekte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Enabled = False
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(3, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 2
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Gewählte Zeile übernehmen"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Online
        '
        Me.but_Online.Image = My.Resources.Resources.earth_view
        Me.but_Online.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Online.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Online.Location = New System.Drawing.Point(159, 3)
        Me.but_Online.Name = "but_Online"
        Me.but_Online.Size = New System.Drawing.Size(150, 29)
        Me.but_Online.TabIndex = 3
        Me.but_Online.Text = "Online auswählen"
        Me.but_Online.ToolTipText = "keine Übernahme - Projekt wird online recherchiert"
        Me.but_Online.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Projekte
        '
        Me.Grid_Projekte.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Projekte.AllowEditing = False
        Me.Grid_Projekte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid_Projekte.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Projekte.ColumnInfo = resources.GetString("Grid_Projekte.ColumnInfo")
        Me.Grid_Projekte.ExtendLastCol = True
        Me.Grid_Projekte.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Projekte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Projekte.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.Grid_Projekte.Location = New System.Drawing.Point(3, 34)
        Me.Grid_Projekte.Name = "Grid_Projekte"
        Me.Grid_Projekte.Rows.Count = 1
        Me.Grid_Projekte.Rows.DefaultSize = 17
        Me.Grid_Projekte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Projekte.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Projekte.Size = New System.Drawing.Size(700, 346)
        Me.Grid_Projekte.StyleInfo = resources.GetString("Grid_Projekte.StyleInfo")
        Me.Grid_Projekte.TabIndex = 4
        '
        'frmZeitmeldungLetzteProjekte
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(715, 392)
        Me.Controls.Add(Me.Grid_Projekte)
        Me.Controls.Add(Me.but_Online)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(723, 426)
        Me.Name = "frmZeitmeldungLetzteProjekte"
        Me.Text = "Zuletzt ausgewählte Projekte"
        CType(Me.Grid_Projekte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Übernehmen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Online As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Projekte As C1.Win.C1FlexGrid.C1FlexGrid

End Class
