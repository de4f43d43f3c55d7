<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjektAufmassErlaeuterungsfilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjektAufmassErlaeuterungsfilter))
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_Fragment = New System.Windows.Forms.LinkLabel()
        Me.cb_Erlaeuterung = New System.Windows.Forms.ComboBox()
        Me.lbl_Titelüberschrift = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernahme.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(159, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 31
        Me.but_Übernahme.Text = "Übernahme"
        Me.but_Übernahme.ToolTipText = "Übernimmt den ausgewählten Filter"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(3, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 30
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'cb_Fragment
        '
        Me.cb_Fragment.AutoSize = True
        Me.cb_Fragment.Location = New System.Drawing.Point(653, 60)
        Me.cb_Fragment.Name = "cb_Fragment"
        Me.cb_Fragment.Size = New System.Drawing.Size(160, 17)
        Me.cb_Fragment.TabIndex = 35
        Me.cb_Fragment.TabStop = True
        Me.cb_Fragment.Text = "Fragmentfilter aktivieren"
        '
        'cb_Erlaeuterung
        '
        Me.cb_Erlaeuterung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Erlaeuterung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_Erlaeuterung.FormattingEnabled = True
        Me.cb_Erlaeuterung.Location = New System.Drawing.Point(106, 57)
        Me.cb_Erlaeuterung.Name = "cb_Erlaeuterung"
        Me.cb_Erlaeuterung.Size = New System.Drawing.Size(537, 26)
        Me.cb_Erlaeuterung.TabIndex = 33
        '
        'lbl_Titelüberschrift
        '
        Me.lbl_Titelüberschrift.Location = New System.Drawing.Point(6, 58)
        Me.lbl_Titelüberschrift.Name = "lbl_Titelüberschrift"
        Me.lbl_Titelüberschrift.Size = New System.Drawing.Size(94, 21)
        Me.lbl_Titelüberschrift.TabIndex = 32
        Me.lbl_Titelüberschrift.Text = "Erläuterung:"
        Me.lbl_Titelüberschrift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmProjektAufmassErlaeuterungsfilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(907, 126)
        Me.ControlBox = False
        Me.Controls.Add(Me.cb_Fragment)
        Me.Controls.Add(Me.cb_Erlaeuterung)
        Me.Controls.Add(Me.lbl_Titelüberschrift)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(923, 165)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(923, 165)
        Me.Name = "frmProjektAufmassErlaeuterungsfilter"
        Me.Text = "Filter nach Erläuterungen (Aufmass)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Übernahme As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents cb_Fragment As System.Windows.Forms.LinkLabel
    Friend WithEvents cb_Erlaeuterung As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Titelüberschrift As System.Windows.Forms.Label
End Class
