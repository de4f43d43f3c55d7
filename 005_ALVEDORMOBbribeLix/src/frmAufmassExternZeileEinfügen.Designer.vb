<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufmassExternZeileEinfügen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufmassExternZeileEinfügen))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_AktionAnzahl = New System.Windows.Forms.Label()
        Me.tb_Erläuterung = New System.Windows.Forms.TextBox()
        Me.rb_AktionErläuterung_neu = New System.Windows.Forms.RadioButton()
        Me.rb_AktionErläuterung = New System.Windows.Forms.RadioButton()
        Me.cb_Erlaeuterung = New System.Windows.Forms.ComboBox()
        Me.lbl_AktionPosition = New System.Windows.Forms.Label()
        Me.tb_Ergebnis = New System.Windows.Forms.TextBox()
        Me.lbl_HeaderErgebnis = New System.Windows.Forms.Label()
        Me.lbl_HeaderRechenansatz = New System.Windows.Forms.Label()
        Me.tb_Rechenansatz = New System.Windows.Forms.TextBox()
        Me.lbl_Anzeige = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 15
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernahme.Image = My.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(2, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 14
        Me.but_Übernahme.Text = "Zeile Anfügen"
        Me.but_Übernahme.ToolTipText = "Anfügen und Fenster schliessen"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_AktionAnzahl
        '
        Me.lbl_AktionAnzahl.AutoSize = True
        Me.lbl_AktionAnzahl.Location = New System.Drawing.Point(12, 54)
        Me.lbl_AktionAnzahl.Name = "lbl_AktionAnzahl"
        Me.lbl_AktionAnzahl.Size = New System.Drawing.Size(406, 16)
        Me.lbl_AktionAnzahl.TabIndex = 16
        Me.lbl_AktionAnzahl.Text = "Es wird an aktives Aufmass Nr. x folgende Zeile angefügt und dabei"
        '
        'tb_Erläuterung
        '
        Me.tb_Erläuterung.Enabled = False
        Me.tb_Erläuterung.Location = New System.Drawing.Point(32, 177)
        Me.tb_Erläuterung.MaxLength = 50
        Me.tb_Erläuterung.Name = "tb_Erläuterung"
        Me.tb_Erläuterung.Size = New System.Drawing.Size(441, 22)
        Me.tb_Erläuterung.TabIndex = 21
        '
        'rb_AktionErläuterung_neu
        '
        Me.rb_AktionErläuterung_neu.Location = New System.Drawing.Point(15, 148)
        Me.rb_AktionErläuterung_neu.Name = "rb_AktionErläuterung_neu"
        Me.rb_AktionErläuterung_neu.Size = New System.Drawing.Size(440, 23)
        Me.rb_AktionErläuterung_neu.TabIndex = 20
        Me.rb_AktionErläuterung_neu.Text = "diese neue Erläuterung für die neuen Zeilen gesetzt:"
        Me.rb_AktionErläuterung_neu.UseVisualStyleBackColor = True
        '
        'rb_AktionErläuterung
        '
        Me.rb_AktionErläuterung.Checked = True
        Me.rb_AktionErläuterung.Location = New System.Drawing.Point(15, 89)
        Me.rb_AktionErläuterung.Name = "rb_AktionErläuterung"
        Me.rb_AktionErläuterung.Size = New System.Drawing.Size(440, 23)
        Me.rb_AktionErläuterung.TabIndex = 19
        Me.rb_AktionErläuterung.TabStop = True
        Me.rb_AktionErläuterung.Text = "diese bestehende Erläuterung für die neuen Zeilen gesetzt:"
        Me.rb_AktionErläuterung.UseVisualStyleBackColor = True
        '
        'cb_Erlaeuterung
        '
        Me.cb_Erlaeuterung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Erlaeuterung.FormattingEnabled = True
        Me.cb_Erlaeuterung.Location = New System.Drawing.Point(32, 118)
        Me.cb_Erlaeuterung.Name = "cb_Erlaeuterung"
        Me.cb_Erlaeuterung.Size = New System.Drawing.Size(441, 24)
        Me.cb_Erlaeuterung.TabIndex = 18
        '
        'lbl_AktionPosition
        '
        Me.lbl_AktionPosition.AutoSize = True
        Me.lbl_AktionPosition.Location = New System.Drawing.Point(12, 220)
        Me.lbl_AktionPosition.Name = "lbl_AktionPosition"
        Me.lbl_AktionPosition.Size = New System.Drawing.Size(66, 16)
        Me.lbl_AktionPosition.TabIndex = 22
        Me.lbl_AktionPosition.Text = "Position: -"
        '
        'tb_Ergebnis
        '
        Me.tb_Ergebnis.Location = New System.Drawing.Point(175, 289)
        Me.tb_Ergebnis.Name = "tb_Ergebnis"
        Me.tb_Ergebnis.ReadOnly = True
        Me.tb_Ergebnis.Size = New System.Drawing.Size(123, 22)
        Me.tb_Ergebnis.TabIndex = 24
        Me.tb_Ergebnis.Text = "0,00"
        Me.tb_Ergebnis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_HeaderErgebnis
        '
        Me.lbl_HeaderErgebnis.Location = New System.Drawing.Point(12, 287)
        Me.lbl_HeaderErgebnis.Name = "lbl_HeaderErgebnis"
        Me.lbl_HeaderErgebnis.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderErgebnis.TabIndex = 26
        Me.lbl_HeaderErgebnis.Text = "Ergebnis:"
        Me.lbl_HeaderErgebnis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_HeaderRechenansatz
        '
        Me.lbl_HeaderRechenansatz.Location = New System.Drawing.Point(12, 259)
        Me.lbl_HeaderRechenansatz.Name = "lbl_HeaderRechenansatz"
        Me.lbl_HeaderRechenansatz.Size = New System.Drawing.Size(157, 24)
        Me.lbl_HeaderRechenansatz.TabIndex = 25
        Me.lbl_HeaderRechenansatz.Text = "Rechenansatz:"
        Me.lbl_HeaderRechenansatz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Rechenansatz
        '
        Me.tb_Rechenansatz.HideSelection = False
        Me.tb_Rechenansatz.Location = New System.Drawing.Point(175, 260)
        Me.tb_Rechenansatz.Name = "tb_Rechenansatz"
        Me.tb_Rechenansatz.Size = New System.Drawing.Size(223, 22)
        Me.tb_Rechenansatz.TabIndex = 23
        '
        'lbl_Anzeige
        '
        Me.lbl_Anzeige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Anzeige.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Anzeige.Location = New System.Drawing.Point(304, 289)
        Me.lbl_Anzeige.Name = "lbl_Anzeige"
        Me.lbl_Anzeige.Size = New System.Drawing.Size(326, 90)
        Me.lbl_Anzeige.TabIndex = 27
        '
        'frmAufmassExternZeileEinfügen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(634, 382)
        Me.Controls.Add(Me.lbl_Anzeige)
        Me.Controls.Add(Me.tb_Ergebnis)
        Me.Controls.Add(Me.lbl_HeaderErgebnis)
        Me.Controls.Add(Me.lbl_HeaderRechenansatz)
        Me.Controls.Add(Me.tb_Rechenansatz)
        Me.Controls.Add(Me.lbl_AktionPosition)
        Me.Controls.Add(Me.tb_Erläuterung)
        Me.Controls.Add(Me.rb_AktionErläuterung_neu)
        Me.Controls.Add(Me.rb_AktionErläuterung)
        Me.Controls.Add(Me.cb_Erlaeuterung)
        Me.Controls.Add(Me.lbl_AktionAnzahl)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(650, 420)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(650, 420)
        Me.Name = "frmAufmassExternZeileEinfügen"
        Me.Text = "Zeile in ein best. Aufmass anfügen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_AktionAnzahl As System.Windows.Forms.Label
    Friend WithEvents tb_Erläuterung As System.Windows.Forms.TextBox
    Friend WithEvents rb_AktionErläuterung_neu As System.Windows.Forms.RadioButton
    Friend WithEvents rb_AktionErläuterung As System.Windows.Forms.RadioButton
    Friend WithEvents cb_Erlaeuterung As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_AktionPosition As System.Windows.Forms.Label
    Friend WithEvents tb_Ergebnis As System.Windows.Forms.TextBox
    Friend WithEvents lbl_HeaderErgebnis As System.Windows.Forms.Label
    Friend WithEvents lbl_HeaderRechenansatz As System.Windows.Forms.Label
    Friend WithEvents tb_Rechenansatz As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Anzeige As System.Windows.Forms.Label
End Class
