<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailvorbereitung
    Inherits bnMOBForm.bnMOBForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailvorbereitung))
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Kontakte = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_Anhänge = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_ErklärungAnhänge = New System.Windows.Forms.Label()
        CType(Me.Grid_Kontakte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Anhänge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernehmen.Image = My.Resources.Resources.document_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(6, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 5
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die gewählten Informationen und öffnet den Standard-Mail-Client"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(162, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 6
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Abbruch"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Kontakte
        '
        Me.Grid_Kontakte.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Kontakte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Kontakte.AutoClipboard = True
        Me.Grid_Kontakte.ColumnInfo = resources.GetString("Grid_Kontakte.ColumnInfo")
        Me.Grid_Kontakte.ExtendLastCol = True
        Me.Grid_Kontakte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Kontakte.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.Grid_Kontakte.Location = New System.Drawing.Point(6, 38)
        Me.Grid_Kontakte.Name = "Grid_Kontakte"
        Me.Grid_Kontakte.Rows.Count = 1
        Me.Grid_Kontakte.Rows.DefaultSize = 17
        Me.Grid_Kontakte.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll
        Me.Grid_Kontakte.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.Grid_Kontakte.ShowCellLabels = True
        Me.Grid_Kontakte.Size = New System.Drawing.Size(762, 255)
        Me.Grid_Kontakte.TabIndex = 25
        '
        'Grid_Anhänge
        '
        Me.Grid_Anhänge.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Anhänge.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Anhänge.AutoClipboard = True
        Me.Grid_Anhänge.ColumnInfo = resources.GetString("Grid_Anhänge.ColumnInfo")
        Me.Grid_Anhänge.ExtendLastCol = True
        Me.Grid_Anhänge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid_Anhänge.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.Grid_Anhänge.Location = New System.Drawing.Point(6, 299)
        Me.Grid_Anhänge.Name = "Grid_Anhänge"
        Me.Grid_Anhänge.Rows.Count = 1
        Me.Grid_Anhänge.Rows.DefaultSize = 17
        Me.Grid_Anhänge.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll
        Me.Grid_Anhänge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.Grid_Anhänge.ShowCellLabels = True
        Me.Grid_Anhänge.Size = New System.Drawing.Size(762, 226)
        Me.Grid_Anhänge.TabIndex = 26
        '
        'lbl_ErklärungAnhänge
        '
        Me.lbl_ErklärungAnhänge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ErklärungAnhänge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ErklärungAnhänge.Location = New System.Drawing.Point(3, 528)
        Me.lbl_ErklärungAnhänge.Name = "lbl_ErklärungAnhänge"
        Me.lbl_ErklärungAnhänge.Size = New System.Drawing.Size(765, 48)
        Me.lbl_ErklärungAnhänge.TabIndex = 27
        Me.lbl_ErklärungAnhänge.Text = "Hinweis: ausgewählte Anhänge werden im Anschluss in einem temporären Dateiordner a" &
    "bgelegt und dieser wird geöffnet. Die Anhänge können von dort in die Mail kopier" &
    "t werden."
        '
        'frmMailvorbereitung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(780, 585)
        Me.Controls.Add(Me.lbl_ErklärungAnhänge)
        Me.Controls.Add(Me.Grid_Anhänge)
        Me.Controls.Add(Me.Grid_Kontakte)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(720, 500)
        Me.Name = "frmMailvorbereitung"
        Me.Text = "Vorbereitung eMail"
        CType(Me.Grid_Kontakte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Anhänge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Übernehmen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Kontakte As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_Anhänge As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_ErklärungAnhänge As Label
End Class
