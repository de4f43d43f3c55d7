<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnterschriftSignPad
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
        Me.StPadLibControl1 = New signotec.STPadLibNet.STPadLibControl()
        Me.but_Unt_Activate = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Unt_delete = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'StPadLibControl1
        '
        Me.StPadLibControl1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StPadLibControl1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.StPadLibControl1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.StPadLibControl1.ControlAppName = "(null)"
        Me.StPadLibControl1.ControlBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StPadLibControl1.ControlMirrorDisplay = signotec.STPadLibNet.MirrorMode.STPAD_MIRROR_ON
        Me.StPadLibControl1.ControlPenColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StPadLibControl1.ControlPenWidth = 0
        Me.StPadLibControl1.ControlRectColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StPadLibControl1.DeviceLedDefaultFlag = True
        Me.StPadLibControl1.DisplayRotation = 0
        Me.StPadLibControl1.DisplayScrollSpeed = 100
        Me.StPadLibControl1.Location = New System.Drawing.Point(15, 20)
        Me.StPadLibControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.StPadLibControl1.Name = "StPadLibControl1"
        Me.StPadLibControl1.RSASignPasswordLength = 0
        Me.StPadLibControl1.Size = New System.Drawing.Size(463, 143)
        Me.StPadLibControl1.TabIndex = 1
        '
        'but_Unt_Activate
        '
        Me.but_Unt_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_Activate.Image = My.Resources.Resources.disk_blue
        Me.but_Unt_Activate.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Unt_Activate.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_Activate.Location = New System.Drawing.Point(485, 121)
        Me.but_Unt_Activate.Name = "but_Unt_Activate"
        Me.but_Unt_Activate.Size = New System.Drawing.Size(47, 29)
        Me.but_Unt_Activate.TabIndex = 7
        Me.but_Unt_Activate.ToolTipText = "Unterschrift speichern und übernehmen"
        Me.but_Unt_Activate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Unt_delete
        '
        Me.but_Unt_delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Unt_delete.Image = My.Resources.Resources.delete2
        Me.but_Unt_delete.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Unt_delete.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Unt_delete.Location = New System.Drawing.Point(485, 156)
        Me.but_Unt_delete.Name = "but_Unt_delete"
        Me.but_Unt_delete.Size = New System.Drawing.Size(47, 29)
        Me.but_Unt_delete.TabIndex = 8
        Me.but_Unt_delete.ToolTipText = "Unterschrift verwerfen bzw. löschen"
        Me.but_Unt_delete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Message
        '
        Me.lbl_Message.AutoSize = True
        Me.lbl_Message.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Message.Location = New System.Drawing.Point(15, 13)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(0, 13)
        Me.lbl_Message.TabIndex = 9
        '
        'frmUnterschriftSignPad
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(544, 222)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.but_Unt_Activate)
        Me.Controls.Add(Me.but_Unt_delete)
        Me.Controls.Add(Me.StPadLibControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(550, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 250)
        Me.Name = "frmUnterschriftSignPad"
        Me.Text = "Unterschrift mit signotec SignPad"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StPadLibControl1 As signotec.STPadLibNet.STPadLibControl
    Friend WithEvents but_Unt_Activate As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Unt_delete As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Message As System.Windows.Forms.Label

End Class
