<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnterschriftPriraVo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnterschriftPriraVo))
        Me.but_Unt_Activate = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.but_Unt_delete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.AxSelveVan = New AxSelveVan.AxPriraVoSignatureDevice
        Me.lbl_Message = New System.Windows.Forms.Label
        CType(Me.AxSelveVan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Unt_Activate
        '
        Me.but_Unt_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_Activate.Image = My.Resources.Resources.disk_blue
        Me.but_Unt_Activate.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Unt_Activate.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_Activate.Location = New System.Drawing.Point(485, 42)
        Me.but_Unt_Activate.Name = "but_Unt_Activate"
        Me.but_Unt_Activate.Size = New System.Drawing.Size(47, 29)
        Me.but_Unt_Activate.TabIndex = 9
        Me.but_Unt_Activate.ToolTipText = "Unterschrift speichern und übernehmen"
        Me.but_Unt_Activate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'but_Unt_delete
        '
        Me.but_Unt_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_delete.Image = My.Resources.Resources.delete2
        Me.but_Unt_delete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Unt_delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_delete.Location = New System.Drawing.Point(485, 75)
        Me.but_Unt_delete.Name = "but_Unt_delete"
        Me.but_Unt_delete.Size = New System.Drawing.Size(47, 29)
        Me.but_Unt_delete.TabIndex = 10
        Me.but_Unt_delete.ToolTipText = "Unterschrift verwerfen bzw. löschen"
        Me.but_Unt_delete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'AxSelveVan
        '
        Me.AxSelveVan.Location = New System.Drawing.Point(16, 42)
        Me.AxSelveVan.Name = "AxSelveVan"
        Me.AxSelveVan.OcxState = CType(resources.GetObject("AxSelveVan.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxSelveVan.Size = New System.Drawing.Size(463, 110)
        Me.AxSelveVan.TabIndex = 11
        '
        'lbl_Message
        '
        Me.lbl_Message.AutoSize = True
        Me.lbl_Message.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Message.Location = New System.Drawing.Point(20, 13)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Message.TabIndex = 12
        '
        'frmUnterschriftPriraVo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(544, 222)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.AxSelveVan)
        Me.Controls.Add(Me.but_Unt_Activate)
        Me.Controls.Add(Me.but_Unt_delete)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximumSize = New System.Drawing.Size(550, 250)
        Me.MinimumSize = New System.Drawing.Size(550, 250)
        Me.Name = "frmUnterschriftPriraVo"
        Me.Text = "Unterschrift mit PriraVo SignPad"
        CType(Me.AxSelveVan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Unt_Activate As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Unt_delete As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents AxSelveVan As AxSelveVan.AxPriraVoSignatureDevice
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
End Class
