<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufmassZeilenDuplizierOptionen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufmassZeilenDuplizierOptionen))
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_Erlaeuterung = New System.Windows.Forms.ComboBox()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_AktionAnzahl = New System.Windows.Forms.Label()
        Me.rb_AktionErläuterung = New System.Windows.Forms.RadioButton()
        Me.rb_AktionErläuterung_neu = New System.Windows.Forms.RadioButton()
        Me.tb_Erläuterung = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernahme.Image = My.Resources.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(2, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 5
        Me.but_Übernahme.Text = "Duplizieren"
        Me.but_Übernahme.ToolTipText = "Duplizieren und Fenster schliessen"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_Erlaeuterung
        '
        Me.cb_Erlaeuterung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Erlaeuterung.FormattingEnabled = True
        Me.cb_Erlaeuterung.Items.AddRange(New Object() {"* alle Erläuterungen *", "* nur ohne Erläuterung *"})
        Me.cb_Erlaeuterung.Location = New System.Drawing.Point(32, 120)
        Me.cb_Erlaeuterung.Name = "cb_Erlaeuterung"
        Me.cb_Erlaeuterung.Size = New System.Drawing.Size(441, 24)
        Me.cb_Erlaeuterung.TabIndex = 12
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 13
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_AktionAnzahl
        '
        Me.lbl_AktionAnzahl.AutoSize = True
        Me.lbl_AktionAnzahl.Location = New System.Drawing.Point(12, 54)
        Me.lbl_AktionAnzahl.Name = "lbl_AktionAnzahl"
        Me.lbl_AktionAnzahl.Size = New System.Drawing.Size(289, 16)
        Me.lbl_AktionAnzahl.TabIndex = 14
        Me.lbl_AktionAnzahl.Text = "Es werden x Aufmasszeilen dupliziert und dabei"
        '
        'rb_AktionErläuterung
        '
        Me.rb_AktionErläuterung.Checked = True
        Me.rb_AktionErläuterung.Location = New System.Drawing.Point(15, 91)
        Me.rb_AktionErläuterung.Name = "rb_AktionErläuterung"
        Me.rb_AktionErläuterung.Size = New System.Drawing.Size(440, 23)
        Me.rb_AktionErläuterung.TabIndex = 15
        Me.rb_AktionErläuterung.Text = "diese bestehende Erläuterung für die neuen Zeilen gesetzt:"
        Me.rb_AktionErläuterung.UseVisualStyleBackColor = True
        '
        'rb_AktionErläuterung_neu
        '
        Me.rb_AktionErläuterung_neu.Location = New System.Drawing.Point(15, 150)
        Me.rb_AktionErläuterung_neu.Name = "rb_AktionErläuterung_neu"
        Me.rb_AktionErläuterung_neu.Size = New System.Drawing.Size(440, 23)
        Me.rb_AktionErläuterung_neu.TabIndex = 16
        Me.rb_AktionErläuterung_neu.Text = "diese neue Erläuterung für die neuen Zeilen gesetzt:"
        Me.rb_AktionErläuterung_neu.UseVisualStyleBackColor = True
        '
        'tb_Erläuterung
        '
        Me.tb_Erläuterung.Enabled = False
        Me.tb_Erläuterung.Location = New System.Drawing.Point(32, 179)
        Me.tb_Erläuterung.MaxLength = 50
        Me.tb_Erläuterung.Name = "tb_Erläuterung"
        Me.tb_Erläuterung.Size = New System.Drawing.Size(441, 22)
        Me.tb_Erläuterung.TabIndex = 17
        '
        'frmAufmassZeilenDuplizierOptionen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(624, 212)
        Me.Controls.Add(Me.tb_Erläuterung)
        Me.Controls.Add(Me.rb_AktionErläuterung_neu)
        Me.Controls.Add(Me.rb_AktionErläuterung)
        Me.Controls.Add(Me.lbl_AktionAnzahl)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.cb_Erlaeuterung)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(640, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 250)
        Me.Name = "frmAufmassZeilenDuplizierOptionen"
        Me.Text = "Zeilen duplizieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_Erlaeuterung As System.Windows.Forms.ComboBox
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AktionAnzahl As System.Windows.Forms.Label
    Friend WithEvents rb_AktionErläuterung As System.Windows.Forms.RadioButton
    Friend WithEvents rb_AktionErläuterung_neu As System.Windows.Forms.RadioButton
    Friend WithEvents tb_Erläuterung As System.Windows.Forms.TextBox
End Class
