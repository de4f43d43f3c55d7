<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormularauswahl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormularauswahl))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Formularauswahl = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.Grid_Formularauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ImageAndText
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(159, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 20
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Auswahl abbrechen"
        Me.but_Abbrechen.Visible = False
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Image = My.Resources.Resources.element_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(3, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 21
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Auswahl übernehmen"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Grid_Formularauswahl
        '
        Me.Grid_Formularauswahl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Formularauswahl.AllowEditing = False
        Me.Grid_Formularauswahl.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Formularauswahl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Formularauswahl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Formularauswahl.ColumnInfo = resources.GetString("Grid_Formularauswahl.ColumnInfo")
        Me.Grid_Formularauswahl.ExtendLastCol = True
        Me.Grid_Formularauswahl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Formularauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Formularauswahl.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Formularauswahl.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Formularauswahl.Location = New System.Drawing.Point(3, 34)
        Me.Grid_Formularauswahl.Name = "Grid_Formularauswahl"
        Me.Grid_Formularauswahl.Rows.Count = 1
        Me.Grid_Formularauswahl.Rows.DefaultSize = 17
        Me.Grid_Formularauswahl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Formularauswahl.Size = New System.Drawing.Size(529, 315)
        Me.Grid_Formularauswahl.StyleInfo = resources.GetString("Grid_Formularauswahl.StyleInfo")
        Me.Grid_Formularauswahl.TabIndex = 22
        '
        'frmFormularauswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(534, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.Grid_Formularauswahl)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(650, 800)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 400)
        Me.Name = "frmFormularauswahl"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Zu verwendendes Formular auswählen"
        CType(Me.Grid_Formularauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernehmen As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Formularauswahl As C1.Win.C1FlexGrid.C1FlexGrid
End Class
