<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_OK = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Einstellungen = New System.Windows.Forms.PictureBox()
        Me.tb_Benutzername = New System.Windows.Forms.TextBox()
        Me.tb_Passwort = New System.Windows.Forms.TextBox()
        Me.lbl_Benutzername = New System.Windows.Forms.Label()
        Me.lbl_Passwort = New System.Windows.Forms.Label()
        CType(Me.pb_Einstellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.gear_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(168, 25)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Geänderte Einstellungen verwerfen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_OK
        '
        Me.but_OK.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.gear_ok
        Me.but_OK.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_OK.Location = New System.Drawing.Point(12, 25)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(150, 29)
        Me.but_OK.TabIndex = 2
        Me.but_OK.Text = "Anmelden"
        Me.but_OK.ToolTipText = "Geänderte Einstellungen speichern und Fenster schliessen"
        Me.but_OK.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pb_Einstellungen
        '
        Me.pb_Einstellungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Einstellungen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.gear
        Me.pb_Einstellungen.Location = New System.Drawing.Point(344, 2)
        Me.pb_Einstellungen.Name = "pb_Einstellungen"
        Me.pb_Einstellungen.Size = New System.Drawing.Size(48, 48)
        Me.pb_Einstellungen.TabIndex = 9
        Me.pb_Einstellungen.TabStop = False
        '
        'tb_Benutzername
        '
        Me.tb_Benutzername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzername.Location = New System.Drawing.Point(168, 90)
        Me.tb_Benutzername.Name = "tb_Benutzername"
        Me.tb_Benutzername.Size = New System.Drawing.Size(214, 23)
        Me.tb_Benutzername.TabIndex = 0
        '
        'tb_Passwort
        '
        Me.tb_Passwort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Passwort.Location = New System.Drawing.Point(168, 119)
        Me.tb_Passwort.Name = "tb_Passwort"
        Me.tb_Passwort.Size = New System.Drawing.Size(214, 23)
        Me.tb_Passwort.TabIndex = 1
        Me.tb_Passwort.UseSystemPasswordChar = True
        '
        'lbl_Benutzername
        '
        Me.lbl_Benutzername.Location = New System.Drawing.Point(25, 89)
        Me.lbl_Benutzername.Name = "lbl_Benutzername"
        Me.lbl_Benutzername.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Benutzername.TabIndex = 11
        Me.lbl_Benutzername.Text = "Benutzername:"
        Me.lbl_Benutzername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Passwort
        '
        Me.lbl_Passwort.Location = New System.Drawing.Point(25, 118)
        Me.lbl_Passwort.Name = "lbl_Passwort"
        Me.lbl_Passwort.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Passwort.TabIndex = 12
        Me.lbl_Passwort.Text = "Passwort:"
        Me.lbl_Passwort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(394, 172)
        Me.Controls.Add(Me.tb_Benutzername)
        Me.Controls.Add(Me.tb_Passwort)
        Me.Controls.Add(Me.lbl_Benutzername)
        Me.Controls.Add(Me.lbl_Passwort)
        Me.Controls.Add(Me.pb_Einstellungen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_OK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(400, 200)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "frmLogin"
        Me.Text = "Zugangsdaten eingeben"
        CType(Me.pb_Einstellungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_OK As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Einstellungen As System.Windows.Forms.PictureBox
    Friend WithEvents tb_Benutzername As System.Windows.Forms.TextBox
    Friend WithEvents tb_Passwort As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Benutzername As System.Windows.Forms.Label
    Friend WithEvents lbl_Passwort As System.Windows.Forms.Label
End Class
