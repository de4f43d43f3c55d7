<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnterschriftTouchpad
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
        Me.gb_Unterschrift = New System.Windows.Forms.GroupBox()
        Me.but_Unt_Activate = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Unt_delete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'gb_Unterschrift
        '
        Me.gb_Unterschrift.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Unterschrift.BackColor = System.Drawing.Color.Transparent
        Me.gb_Unterschrift.Location = New System.Drawing.Point(12, 37)
        Me.gb_Unterschrift.Name = "gb_Unterschrift"
        Me.gb_Unterschrift.Size = New System.Drawing.Size(618, 242)
        Me.gb_Unterschrift.TabIndex = 5
        Me.gb_Unterschrift.TabStop = False
        Me.gb_Unterschrift.Text = "Unterschrift"
        '
        'but_Unt_Activate
        '
        Me.but_Unt_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_Activate.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.disk_blue
        Me.but_Unt_Activate.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Unt_Activate.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_Activate.Location = New System.Drawing.Point(642, 46)
        Me.but_Unt_Activate.Name = "but_Unt_Activate"
        Me.but_Unt_Activate.Size = New System.Drawing.Size(60, 50)
        Me.but_Unt_Activate.TabIndex = 11
        Me.but_Unt_Activate.ToolTipText = "Unterschrift speichern und übernehmen"
        Me.but_Unt_Activate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Unt_delete
        '
        Me.but_Unt_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_delete.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.delete2
        Me.but_Unt_delete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Unt_delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_delete.Location = New System.Drawing.Point(642, 102)
        Me.but_Unt_delete.Name = "but_Unt_delete"
        Me.but_Unt_delete.Size = New System.Drawing.Size(60, 50)
        Me.but_Unt_delete.TabIndex = 12
        Me.but_Unt_delete.ToolTipText = "Unterschrift verwerfen bzw. löschen"
        Me.but_Unt_delete.Visible = False
        Me.but_Unt_delete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmUnterschriftTouchpad
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(714, 312)
        Me.Controls.Add(Me.but_Unt_Activate)
        Me.Controls.Add(Me.but_Unt_delete)
        Me.Controls.Add(Me.gb_Unterschrift)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 250)
        Me.Name = "frmUnterschriftTouchpad"
        Me.Text = "Unterschrift"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Unterschrift As System.Windows.Forms.GroupBox
    Friend WithEvents but_Unt_Activate As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Unt_delete As ALVEDOR.MOB.bnMOBButtons.bnMOBButton

End Class
