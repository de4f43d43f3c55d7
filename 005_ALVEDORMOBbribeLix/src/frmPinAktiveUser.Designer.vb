<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPinAktiveUser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPinAktiveUser))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.Grid_DerzeitAktiveUser = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Grid_VerfügbareUser = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_RemoveUserActive = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_AddUserActive = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        CType(Me.Grid_DerzeitAktiveUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_VerfügbareUser, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.but_Schliessen.TabIndex = 2
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Description
        '
        Me.lbl_Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Description.Location = New System.Drawing.Point(-1, 43)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(673, 68)
        Me.lbl_Description.TabIndex = 3
        Me.lbl_Description.Text = resources.GetString("lbl_Description.Text")
        '
        'Grid_DerzeitAktiveUser
        '
        Me.Grid_DerzeitAktiveUser.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_DerzeitAktiveUser.AllowEditing = False
        Me.Grid_DerzeitAktiveUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid_DerzeitAktiveUser.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_DerzeitAktiveUser.ColumnInfo = resources.GetString("Grid_DerzeitAktiveUser.ColumnInfo")
        Me.Grid_DerzeitAktiveUser.ExtendLastCol = True
        Me.Grid_DerzeitAktiveUser.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_DerzeitAktiveUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_DerzeitAktiveUser.Location = New System.Drawing.Point(12, 114)
        Me.Grid_DerzeitAktiveUser.Name = "Grid_DerzeitAktiveUser"
        Me.Grid_DerzeitAktiveUser.Rows.Count = 1
        Me.Grid_DerzeitAktiveUser.Rows.DefaultSize = 22
        Me.Grid_DerzeitAktiveUser.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_DerzeitAktiveUser.Size = New System.Drawing.Size(293, 286)
        Me.Grid_DerzeitAktiveUser.StyleInfo = resources.GetString("Grid_DerzeitAktiveUser.StyleInfo")
        Me.Grid_DerzeitAktiveUser.TabIndex = 7
        '
        'Grid_VerfügbareUser
        '
        Me.Grid_VerfügbareUser.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_VerfügbareUser.AllowEditing = False
        Me.Grid_VerfügbareUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid_VerfügbareUser.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_VerfügbareUser.ColumnInfo = resources.GetString("Grid_VerfügbareUser.ColumnInfo")
        Me.Grid_VerfügbareUser.ExtendLastCol = True
        Me.Grid_VerfügbareUser.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_VerfügbareUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_VerfügbareUser.Location = New System.Drawing.Point(379, 114)
        Me.Grid_VerfügbareUser.Name = "Grid_VerfügbareUser"
        Me.Grid_VerfügbareUser.Rows.Count = 1
        Me.Grid_VerfügbareUser.Rows.DefaultSize = 22
        Me.Grid_VerfügbareUser.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_VerfügbareUser.Size = New System.Drawing.Size(293, 286)
        Me.Grid_VerfügbareUser.StyleInfo = resources.GetString("Grid_VerfügbareUser.StyleInfo")
        Me.Grid_VerfügbareUser.TabIndex = 8
        '
        'but_RemoveUserActive
        '
        Me.but_RemoveUserActive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_RemoveUserActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_RemoveUserActive.Icon = CType(resources.GetObject("but_RemoveUserActive.Icon"), System.Drawing.Icon)
        Me.but_RemoveUserActive.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_RemoveUserActive.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_RemoveUserActive.Location = New System.Drawing.Point(317, 171)
        Me.but_RemoveUserActive.Name = "but_RemoveUserActive"
        Me.but_RemoveUserActive.Size = New System.Drawing.Size(50, 29)
        Me.but_RemoveUserActive.TabIndex = 9
        Me.but_RemoveUserActive.ToolTipText = "Ausgewählte aktiven User entfernen"
        Me.but_RemoveUserActive.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_AddUserActive
        '
        Me.but_AddUserActive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_AddUserActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_AddUserActive.Icon = CType(resources.GetObject("but_AddUserActive.Icon"), System.Drawing.Icon)
        Me.but_AddUserActive.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_AddUserActive.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_AddUserActive.Location = New System.Drawing.Point(317, 212)
        Me.but_AddUserActive.Name = "but_AddUserActive"
        Me.but_AddUserActive.Size = New System.Drawing.Size(50, 29)
        Me.but_AddUserActive.TabIndex = 10
        Me.but_AddUserActive.ToolTipText = "Ausgewählten verfügbaren User als aktiven User aufnehmen"
        Me.but_AddUserActive.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmPinAktiveUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 412)
        Me.Controls.Add(Me.but_RemoveUserActive)
        Me.Controls.Add(Me.but_AddUserActive)
        Me.Controls.Add(Me.Grid_VerfügbareUser)
        Me.Controls.Add(Me.Grid_DerzeitAktiveUser)
        Me.Controls.Add(Me.lbl_Description)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "frmPinAktiveUser"
        Me.Text = "Aktive User der Pinnwand"
        CType(Me.Grid_DerzeitAktiveUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_VerfügbareUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents Grid_DerzeitAktiveUser As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid_VerfügbareUser As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents but_RemoveUserActive As bnMOBButtons.bnMOBButton
    Friend WithEvents but_AddUserActive As bnMOBButtons.bnMOBButton
End Class
