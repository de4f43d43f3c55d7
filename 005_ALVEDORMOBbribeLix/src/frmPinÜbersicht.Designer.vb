<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPinÜbersicht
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
        Me.pan_AktivePinnwände = New System.Windows.Forms.FlowLayoutPanel
        Me.pb_PanelTab = New System.Windows.Forms.PictureBox
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
        Me.Ctrl_Pinnwand1 = New ALVEDOR.MOB.bribeLix.ctrl_Pinnwand
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'pan_AktivePinnwände
        Me.pan_AktivePinnwände.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pan_AktivePinnwände.AutoScroll = True
        Me.pan_AktivePinnwände.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pan_AktivePinnwände.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_AktivePinnwände.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pan_AktivePinnwände.Location = New System.Drawing.Point(2, 57)
        Me.pan_AktivePinnwände.Name = "pan_AktivePinnwände"
        Me.pan_AktivePinnwände.Size = New System.Drawing.Size(250, 359)
        Me.pan_AktivePinnwände.TabIndex = 0
        'pb_PanelTab
        Me.pb_PanelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_PanelTab.Image = My.Resources.Resources.pin_grey
        Me.pb_PanelTab.Location = New System.Drawing.Point(720, 2)
        Me.pb_PanelTab.Name = "pb_PanelTab"
        Me.pb_PanelTab.Size = New System.Drawing.Size(48, 48)
        Me.pb_PanelTab.TabIndex = 17
        Me.pb_PanelTab.TabStop = False
        'but_Schliessen
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 1
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        'Ctrl_Pinnwand1
        Me.Ctrl_Pinnwand1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Ctrl_Pinnwand1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ctrl_Pinnwand1.Location = New System.Drawing.Point(259, 57)
        Me.Ctrl_Pinnwand1.Margin = New System.Windows.Forms.Padding(4)
        Me.Ctrl_Pinnwand1.Name = "Ctrl_Pinnwand1"
        Me.Ctrl_Pinnwand1.Size = New System.Drawing.Size(509, 359)
        Me.Ctrl_Pinnwand1.TabIndex = 0
        'frmPinÜbersicht
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.Ctrl_Pinnwand1)
        Me.Controls.Add(Me.pan_AktivePinnwände)
        Me.Controls.Add(Me.pb_PanelTab)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPinÜbersicht"
        Me.Text = "Meine aktiven Pinnwände (mobil | online)"
        CType(Me.pb_PanelTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_PanelTab As System.Windows.Forms.PictureBox
    Friend WithEvents Ctrl_Pinnwand1 As ALVEDOR.MOB.bribeLix.ctrl_Pinnwand
    Friend WithEvents pan_AktivePinnwände As System.Windows.Forms.FlowLayoutPanel
End Class
