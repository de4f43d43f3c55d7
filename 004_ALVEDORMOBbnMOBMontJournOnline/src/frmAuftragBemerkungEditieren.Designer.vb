<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragBemerkungEditieren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragBemerkungEditieren))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Delegieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_ZeichenFrei = New System.Windows.Forms.Label()
        Me.tb_BemerkungAdd02 = New System.Windows.Forms.TextBox()
        Me.tb_BemerkungAdd01 = New System.Windows.Forms.TextBox()
        Me.rb_BemerkungEdit = New System.Windows.Forms.RadioButton()
        Me.rb_BemerkungAdd = New System.Windows.Forms.RadioButton()
        Me.tb_BemerkungAktuell = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 8
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Editieren abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'but_Delegieren
        '
        Me.but_Delegieren.Image = My.Resources.Resources.message
        Me.but_Delegieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Delegieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Delegieren.Location = New System.Drawing.Point(2, 2)
        Me.but_Delegieren.Name = "but_Delegieren"
        Me.but_Delegieren.Size = New System.Drawing.Size(150, 29)
        Me.but_Delegieren.TabIndex = 7
        Me.but_Delegieren.Text = "Übernehmen"
        Me.but_Delegieren.ToolTipText = "Änderung übernehmen und Fenster schliessen"
        Me.but_Delegieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lbl_ZeichenFrei)
        Me.GroupBox1.Controls.Add(Me.tb_BemerkungAdd02)
        Me.GroupBox1.Controls.Add(Me.tb_BemerkungAdd01)
        Me.GroupBox1.Controls.Add(Me.rb_BemerkungEdit)
        Me.GroupBox1.Controls.Add(Me.rb_BemerkungAdd)
        Me.GroupBox1.Controls.Add(Me.tb_BemerkungAktuell)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(755, 276)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Interne Bemerkung zum Montageauftrag"
        '
        'lbl_ZeichenFrei
        '
        Me.lbl_ZeichenFrei.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ZeichenFrei.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ZeichenFrei.Location = New System.Drawing.Point(655, 246)
        Me.lbl_ZeichenFrei.Name = "lbl_ZeichenFrei"
        Me.lbl_ZeichenFrei.Size = New System.Drawing.Size(94, 23)
        Me.lbl_ZeichenFrei.TabIndex = 5
        Me.lbl_ZeichenFrei.Text = "- Zeichen frei"
        Me.lbl_ZeichenFrei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_BemerkungAdd02
        '
        Me.tb_BemerkungAdd02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_BemerkungAdd02.Location = New System.Drawing.Point(181, 49)
        Me.tb_BemerkungAdd02.MaxLength = 250
        Me.tb_BemerkungAdd02.Name = "tb_BemerkungAdd02"
        Me.tb_BemerkungAdd02.Size = New System.Drawing.Size(568, 23)
        Me.tb_BemerkungAdd02.TabIndex = 4
        '
        'tb_BemerkungAdd01
        '
        Me.tb_BemerkungAdd01.Enabled = False
        Me.tb_BemerkungAdd01.Location = New System.Drawing.Point(6, 49)
        Me.tb_BemerkungAdd01.Name = "tb_BemerkungAdd01"
        Me.tb_BemerkungAdd01.Size = New System.Drawing.Size(169, 23)
        Me.tb_BemerkungAdd01.TabIndex = 3
        '
        'rb_BemerkungEdit
        '
        Me.rb_BemerkungEdit.AutoSize = True
        Me.rb_BemerkungEdit.Location = New System.Drawing.Point(10, 90)
        Me.rb_BemerkungEdit.Name = "rb_BemerkungEdit"
        Me.rb_BemerkungEdit.Size = New System.Drawing.Size(313, 21)
        Me.rb_BemerkungEdit.TabIndex = 2
        Me.rb_BemerkungEdit.Text = "oder Bemerkung folgendermassen abändern:"
        Me.rb_BemerkungEdit.UseVisualStyleBackColor = True
        '
        'rb_BemerkungAdd
        '
        Me.rb_BemerkungAdd.AutoSize = True
        Me.rb_BemerkungAdd.Checked = True
        Me.rb_BemerkungAdd.Location = New System.Drawing.Point(10, 22)
        Me.rb_BemerkungAdd.Name = "rb_BemerkungAdd"
        Me.rb_BemerkungAdd.Size = New System.Drawing.Size(176, 21)
        Me.rb_BemerkungAdd.TabIndex = 1
        Me.rb_BemerkungAdd.TabStop = True
        Me.rb_BemerkungAdd.Text = "Diese Notiz hinzufügen:"
        Me.rb_BemerkungAdd.UseVisualStyleBackColor = True
        '
        'tb_BemerkungAktuell
        '
        Me.tb_BemerkungAktuell.AcceptsReturn = True
        Me.tb_BemerkungAktuell.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_BemerkungAktuell.Enabled = False
        Me.tb_BemerkungAktuell.Location = New System.Drawing.Point(6, 117)
        Me.tb_BemerkungAktuell.MaxLength = 254
        Me.tb_BemerkungAktuell.Multiline = True
        Me.tb_BemerkungAktuell.Name = "tb_BemerkungAktuell"
        Me.tb_BemerkungAktuell.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tb_BemerkungAktuell.Size = New System.Drawing.Size(743, 126)
        Me.tb_BemerkungAktuell.TabIndex = 0
        '
        'frmAuftragBemerkungEditieren
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(769, 325)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Delegieren)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAuftragBemerkungEditieren"
        Me.Text = "Bemerkung / Notizen ändern"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Delegieren As bnMOBButtons.bnMOBButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tb_BemerkungAktuell As System.Windows.Forms.TextBox
    Friend WithEvents rb_BemerkungEdit As System.Windows.Forms.RadioButton
    Friend WithEvents rb_BemerkungAdd As System.Windows.Forms.RadioButton
    Friend WithEvents tb_BemerkungAdd02 As System.Windows.Forms.TextBox
    Friend WithEvents tb_BemerkungAdd01 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ZeichenFrei As System.Windows.Forms.Label
End Class
