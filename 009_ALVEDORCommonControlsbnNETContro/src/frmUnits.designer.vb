<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnits
    Inherits ALVEDOR.Common.Controls.bnNETForm.clsBnNETForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnits))
        Me.C1fgEinheiten = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.txtBezeichnung = New System.Windows.Forms.TextBox
        Me.txtEinheiten = New System.Windows.Forms.TextBox
        Me.lblNachkommaStellen = New System.Windows.Forms.Label
        Me.C1neNachkommaStellen = New C1.Win.C1Input.C1NumericEdit
        Me.btnClose = New ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton
        CType(Me.C1fgEinheiten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1neNachkommaStellen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(0, 386)
        Me.lblStatus.Size = New System.Drawing.Size(697, 22)
        '
        'C1fgEinheiten
        '
        Me.C1fgEinheiten.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1fgEinheiten.AllowEditing = False
        Me.C1fgEinheiten.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.None
        Me.C1fgEinheiten.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.C1fgEinheiten.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1fgEinheiten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1fgEinheiten.ColumnInfo = resources.GetString("C1fgEinheiten.ColumnInfo")
        Me.C1fgEinheiten.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1fgEinheiten.Location = New System.Drawing.Point(12, 12)
        Me.C1fgEinheiten.Name = "C1fgEinheiten"
        Me.C1fgEinheiten.Rows.DefaultSize = 19
        Me.C1fgEinheiten.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1fgEinheiten.Size = New System.Drawing.Size(551, 338)
        Me.C1fgEinheiten.TabIndex = 5
        '
        'txtBezeichnung
        '
        Me.txtBezeichnung.BackColor = System.Drawing.SystemColors.Window
        Me.txtBezeichnung.Location = New System.Drawing.Point(12, 356)
        Me.txtBezeichnung.Name = "txtBezeichnung"
        Me.txtBezeichnung.ReadOnly = True
        Me.txtBezeichnung.Size = New System.Drawing.Size(126, 22)
        Me.txtBezeichnung.TabIndex = 6
        '
        'txtEinheiten
        '
        Me.txtEinheiten.Location = New System.Drawing.Point(144, 356)
        Me.txtEinheiten.MaxLength = 255
        Me.txtEinheiten.Name = "txtEinheiten"
        Me.txtEinheiten.Size = New System.Drawing.Size(306, 22)
        Me.txtEinheiten.TabIndex = 7
        '
        'lblNachkommaStellen
        '
        Me.lblNachkommaStellen.AutoSize = True
        Me.lblNachkommaStellen.Location = New System.Drawing.Point(456, 359)
        Me.lblNachkommaStellen.Name = "lblNachkommaStellen"
        Me.lblNachkommaStellen.Size = New System.Drawing.Size(69, 17)
        Me.lblNachkommaStellen.TabIndex = 8
        Me.lblNachkommaStellen.Text = "Nachk.St."
        '
        'C1neNachkommaStellen
        '
        Me.C1neNachkommaStellen.CustomFormat = "N0"
        Me.C1neNachkommaStellen.Location = New System.Drawing.Point(525, 356)
        Me.C1neNachkommaStellen.Name = "C1neNachkommaStellen"
        Me.C1neNachkommaStellen.Size = New System.Drawing.Size(38, 22)
        Me.C1neNachkommaStellen.TabIndex = 9
        Me.C1neNachkommaStellen.Tag = Nothing
        Me.C1neNachkommaStellen.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Appearance = ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton.enuAppearance.AppearanceStandard
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.ixviLinStyle = ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton.enuIxviLinStyle.WinStyleVista
        Me.btnClose.CausesValidation = False
        Me.btnClose.ColorSchema = ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton.enuColorSchema.ColorSchemaStandard
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Bitmap)
        Me.btnClose.ImageDisabled = CType(resources.GetObject("btnClose.ImageDisabled"), System.Drawing.Bitmap)
        Me.btnClose.ImageDown = CType(resources.GetObject("btnClose.ImageDown"), System.Drawing.Bitmap)
        Me.btnClose.InfoObject = Nothing
        Me.btnClose.InfoText = Nothing
        Me.btnClose.IsDefault = False
        Me.btnClose.Location = New System.Drawing.Point(579, 349)
        Me.btnClose.MaximumSize = New System.Drawing.Size(113, 29)
        Me.btnClose.MinimumSize = New System.Drawing.Size(113, 29)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(113, 29)
        Me.btnClose.StandardButton = ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton.enuStandardButton.StandardButtonClose
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Schli&eßen"
        Me.btnClose.Value = False
        '
        'frmUnits
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(697, 408)
        Me.Controls.Add(Me.txtBezeichnung)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtEinheiten)
        Me.Controls.Add(Me.C1fgEinheiten)
        Me.Controls.Add(Me.C1neNachkommaStellen)
        Me.Controls.Add(Me.lblNachkommaStellen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnits"
        Me.ShowInfoPanel = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verwaltung der Mengeneinheiten"
        Me.Controls.SetChildIndex(Me.lblNachkommaStellen, 0)
        Me.Controls.SetChildIndex(Me.C1neNachkommaStellen, 0)
        Me.Controls.SetChildIndex(Me.C1fgEinheiten, 0)
        Me.Controls.SetChildIndex(Me.txtEinheiten, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.txtBezeichnung, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        CType(Me.C1fgEinheiten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1neNachkommaStellen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1fgEinheiten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtBezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents txtEinheiten As System.Windows.Forms.TextBox
    Friend WithEvents lblNachkommaStellen As System.Windows.Forms.Label
    Friend WithEvents C1neNachkommaStellen As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents btnClose As ALVEDOR.Common.Controls.bnNETButton.clsBnNETButton
End Class
