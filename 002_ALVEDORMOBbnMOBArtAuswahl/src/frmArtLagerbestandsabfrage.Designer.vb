<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArtLagerbestandsabfrage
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArtLagerbestandsabfrage))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grid_Artikel = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Grid_Lagerorte = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Lagerorte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 7
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 17)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Zu prüfende Artikel:"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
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
        Me.Grid_Artikel.Location = New System.Drawing.Point(5, 58)
        Me.Grid_Artikel.Name = "Grid_Artikel"
        Me.Grid_Artikel.Rows.Count = 1
        Me.Grid_Artikel.Rows.DefaultSize = 19
        Me.Grid_Artikel.Rows.MaxSize = 40
        Me.Grid_Artikel.Rows.MinSize = 36
        Me.Grid_Artikel.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Artikel.ShowCellLabels = True
        Me.Grid_Artikel.Size = New System.Drawing.Size(817, 226)
        Me.Grid_Artikel.StyleInfo = resources.GetString("Grid_Artikel.StyleInfo")
        Me.Grid_Artikel.TabIndex = 25
        '
        'Grid_Lagerorte
        '
        Me.Grid_Lagerorte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Lagerorte.BackColor = System.Drawing.Color.White
        Me.Grid_Lagerorte.ColumnInfo = resources.GetString("Grid_Lagerorte.ColumnInfo")
        Me.Grid_Lagerorte.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Lagerorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Lagerorte.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Lagerorte.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Lagerorte.Location = New System.Drawing.Point(5, 316)
        Me.Grid_Lagerorte.Name = "Grid_Lagerorte"
        Me.Grid_Lagerorte.Rows.Count = 1
        Me.Grid_Lagerorte.Rows.DefaultSize = 19
        Me.Grid_Lagerorte.Rows.MaxSize = 40
        Me.Grid_Lagerorte.Rows.MinSize = 36
        Me.Grid_Lagerorte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Lagerorte.ShowCellLabels = True
        Me.Grid_Lagerorte.Size = New System.Drawing.Size(817, 184)
        Me.Grid_Lagerorte.StyleInfo = resources.GetString("Grid_Lagerorte.StyleInfo")
        Me.Grid_Lagerorte.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 296)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 17)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Details zu den Lagerorten:"
        '
        'frmArtLagerbestandsabfrage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(834, 512)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Grid_Lagerorte)
        Me.Controls.Add(Me.Grid_Artikel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(850, 550)
        Me.Name = "frmArtLagerbestandsabfrage"
        Me.Text = "Online Lagerbestandsabfrage"
        CType(Me.Grid_Artikel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Lagerorte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Grid_Artikel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_Lagerorte As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
