<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAufmassRaumuebersicht
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cb_Erlaeuterung = New System.Windows.Forms.ComboBox()
        Me.lbl_Titelüberschrift = New System.Windows.Forms.Label()
        Me.but_Aktualisierung = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.ctrl_LV = New ALVEDOR.MOB.bribeLix.ctrl_Leistungsverzeichnis()
        Me.cb_Fragment = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'cb_Erlaeuterung
        '
        Me.cb_Erlaeuterung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Erlaeuterung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Erlaeuterung.FormattingEnabled = True
        Me.cb_Erlaeuterung.Location = New System.Drawing.Point(111, 2)
        Me.cb_Erlaeuterung.Name = "cb_Erlaeuterung"
        Me.cb_Erlaeuterung.Size = New System.Drawing.Size(537, 26)
        Me.cb_Erlaeuterung.TabIndex = 3
        '
        'lbl_Titelüberschrift
        '
        Me.lbl_Titelüberschrift.Location = New System.Drawing.Point(11, 3)
        Me.lbl_Titelüberschrift.Name = "lbl_Titelüberschrift"
        Me.lbl_Titelüberschrift.Size = New System.Drawing.Size(94, 21)
        Me.lbl_Titelüberschrift.TabIndex = 2
        Me.lbl_Titelüberschrift.Text = "Erläuterung:"
        Me.lbl_Titelüberschrift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Aktualisierung
        '
        Me.but_Aktualisierung.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.replace2
        Me.but_Aktualisierung.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Aktualisierung.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aktualisierung.Location = New System.Drawing.Point(654, 0)
        Me.but_Aktualisierung.Name = "but_Aktualisierung"
        Me.but_Aktualisierung.Size = New System.Drawing.Size(35, 30)
        Me.but_Aktualisierung.TabIndex = 26
        Me.but_Aktualisierung.ToolTipText = "Anwenden des Filters und Aktualisieren der Postionsanzeige"
        Me.but_Aktualisierung.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'ctrl_LV
        '
        Me.ctrl_LV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctrl_LV.Enabled = False
        Me.ctrl_LV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctrl_LV.Location = New System.Drawing.Point(3, 36)
        Me.ctrl_LV.Name = "ctrl_LV"
        Me.ctrl_LV.Size = New System.Drawing.Size(839, 411)
        Me.ctrl_LV.TabIndex = 27
        '
        'cb_Fragment
        '
        Me.cb_Fragment.AutoSize = True
        Me.cb_Fragment.Location = New System.Drawing.Point(695, 5)
        Me.cb_Fragment.Name = "cb_Fragment"
        Me.cb_Fragment.Size = New System.Drawing.Size(95, 17)
        Me.cb_Fragment.TabIndex = 28
        Me.cb_Fragment.TabStop = True
        Me.cb_Fragment.Text = "Fragmentfilter"
        '
        'ctrlAufmassRaumuebersicht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.cb_Fragment)
        Me.Controls.Add(Me.ctrl_LV)
        Me.Controls.Add(Me.but_Aktualisierung)
        Me.Controls.Add(Me.cb_Erlaeuterung)
        Me.Controls.Add(Me.lbl_Titelüberschrift)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlAufmassRaumuebersicht"
        Me.Size = New System.Drawing.Size(849, 450)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cb_Erlaeuterung As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Titelüberschrift As System.Windows.Forms.Label
    Friend WithEvents but_Aktualisierung As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents ctrl_LV As ctrl_Leistungsverzeichnis
    Friend WithEvents cb_Fragment As LinkLabel
End Class
