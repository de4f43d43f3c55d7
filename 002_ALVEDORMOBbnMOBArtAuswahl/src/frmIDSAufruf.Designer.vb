<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIDSAufruf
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIDSAufruf))
        Me.tabcontrol_IDS = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.but_Start = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cb_AufrufAutomatik = New System.Windows.Forms.CheckBox()
        Me.cb_ZugangsdatenMerken = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_Passwort = New System.Windows.Forms.TextBox()
        Me.tb_Benutzername = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb_Kundennummer = New System.Windows.Forms.TextBox()
        Me.tab_IDSAbholen = New System.Windows.Forms.TabPage()
        Me.lbl_PollingTimer = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Katalog = New System.Windows.Forms.Label()
        Me.timer_Polling = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_UnternehmensID = New System.Windows.Forms.Label()
        Me.cb_IDSArtikelsuche = New System.Windows.Forms.CheckBox()
        Me.lbl_IDSArtikelsucheSearchterm = New System.Windows.Forms.Label()
        Me.tabcontrol_IDS.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tab_IDSAbholen.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabcontrol_IDS
        '
        Me.tabcontrol_IDS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabcontrol_IDS.Controls.Add(Me.TabPage1)
        Me.tabcontrol_IDS.Controls.Add(Me.tab_IDSAbholen)
        Me.tabcontrol_IDS.Location = New System.Drawing.Point(12, 43)
        Me.tabcontrol_IDS.Name = "tabcontrol_IDS"
        Me.tabcontrol_IDS.SelectedIndex = 0
        Me.tabcontrol_IDS.Size = New System.Drawing.Size(706, 292)
        Me.tabcontrol_IDS.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lbl_IDSArtikelsucheSearchterm)
        Me.TabPage1.Controls.Add(Me.cb_IDSArtikelsuche)
        Me.TabPage1.Controls.Add(Me.but_Start)
        Me.TabPage1.Controls.Add(Me.cb_AufrufAutomatik)
        Me.TabPage1.Controls.Add(Me.cb_ZugangsdatenMerken)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.tb_Passwort)
        Me.TabPage1.Controls.Add(Me.tb_Benutzername)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.tb_Kundennummer)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(698, 263)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Zugangsdaten"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'but_Start
        '
        Me.but_Start.Image = My.Resources.Resources.element_ok
        Me.but_Start.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Start.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Start.ImageVerticalAlignment = Janus.Windows.EditControls.ImageVerticalAlignment.Far
        Me.but_Start.Location = New System.Drawing.Point(2, 2)
        Me.but_Start.Name = "but_Start"
        Me.but_Start.Size = New System.Drawing.Size(150, 29)
        Me.but_Start.TabIndex = 20
        Me.but_Start.Text = "Start"
        Me.but_Start.ToolTipText = "Start des IDS Aufrufs"
        Me.but_Start.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cb_AufrufAutomatik
        '
        Me.cb_AufrufAutomatik.AutoSize = True
        Me.cb_AufrufAutomatik.Location = New System.Drawing.Point(191, 176)
        Me.cb_AufrufAutomatik.Name = "cb_AufrufAutomatik"
        Me.cb_AufrufAutomatik.Size = New System.Drawing.Size(322, 21)
        Me.cb_AufrufAutomatik.TabIndex = 13
        Me.cb_AufrufAutomatik.Text = "autom. Start bei Aufruf (nur mit Zugangsdaten)"
        Me.cb_AufrufAutomatik.UseVisualStyleBackColor = True
        '
        'cb_ZugangsdatenMerken
        '
        Me.cb_ZugangsdatenMerken.AutoSize = True
        Me.cb_ZugangsdatenMerken.Checked = True
        Me.cb_ZugangsdatenMerken.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_ZugangsdatenMerken.Location = New System.Drawing.Point(191, 149)
        Me.cb_ZugangsdatenMerken.Name = "cb_ZugangsdatenMerken"
        Me.cb_ZugangsdatenMerken.Size = New System.Drawing.Size(170, 21)
        Me.cb_ZugangsdatenMerken.TabIndex = 12
        Me.cb_ZugangsdatenMerken.Text = "Zugangsdaten merken"
        Me.cb_ZugangsdatenMerken.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(44, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Passwort:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Passwort
        '
        Me.tb_Passwort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Passwort.Location = New System.Drawing.Point(191, 120)
        Me.tb_Passwort.MaxLength = 200
        Me.tb_Passwort.Name = "tb_Passwort"
        Me.tb_Passwort.Size = New System.Drawing.Size(238, 23)
        Me.tb_Passwort.TabIndex = 10
        Me.tb_Passwort.UseSystemPasswordChar = True
        '
        'tb_Benutzername
        '
        Me.tb_Benutzername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzername.Location = New System.Drawing.Point(191, 91)
        Me.tb_Benutzername.MaxLength = 200
        Me.tb_Benutzername.Name = "tb_Benutzername"
        Me.tb_Benutzername.Size = New System.Drawing.Size(238, 23)
        Me.tb_Benutzername.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Benutzername:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(44, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Kundennummer:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Kundennummer
        '
        Me.tb_Kundennummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Kundennummer.Location = New System.Drawing.Point(191, 61)
        Me.tb_Kundennummer.MaxLength = 200
        Me.tb_Kundennummer.Name = "tb_Kundennummer"
        Me.tb_Kundennummer.Size = New System.Drawing.Size(238, 23)
        Me.tb_Kundennummer.TabIndex = 7
        '
        'tab_IDSAbholen
        '
        Me.tab_IDSAbholen.Controls.Add(Me.lbl_PollingTimer)
        Me.tab_IDSAbholen.Controls.Add(Me.Label4)
        Me.tab_IDSAbholen.Controls.Add(Me.Label3)
        Me.tab_IDSAbholen.Location = New System.Drawing.Point(4, 22)
        Me.tab_IDSAbholen.Name = "tab_IDSAbholen"
        Me.tab_IDSAbholen.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_IDSAbholen.Size = New System.Drawing.Size(698, 266)
        Me.tab_IDSAbholen.TabIndex = 1
        Me.tab_IDSAbholen.Text = "Warte auf Start IDS Aufruf ..."
        Me.tab_IDSAbholen.UseVisualStyleBackColor = True
        '
        'lbl_PollingTimer
        '
        Me.lbl_PollingTimer.Location = New System.Drawing.Point(284, 76)
        Me.lbl_PollingTimer.Name = "lbl_PollingTimer"
        Me.lbl_PollingTimer.Size = New System.Drawing.Size(272, 29)
        Me.lbl_PollingTimer.TabIndex = 9
        Me.lbl_PollingTimer.Text = "10 Sekunden"
        Me.lbl_PollingTimer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(272, 29)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "nächster Abholversuch in:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(686, 29)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Warte auf IDS Rückgabe ..."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.navigate_cross
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(2, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 21
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Katalog
        '
        Me.lbl_Katalog.Location = New System.Drawing.Point(204, 9)
        Me.lbl_Katalog.Name = "lbl_Katalog"
        Me.lbl_Katalog.Size = New System.Drawing.Size(141, 20)
        Me.lbl_Katalog.TabIndex = 21
        Me.lbl_Katalog.Text = "[KATALOG]"
        Me.lbl_Katalog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'timer_Polling
        '
        Me.timer_Polling.Interval = 1000
        '
        'lbl_UnternehmensID
        '
        Me.lbl_UnternehmensID.Location = New System.Drawing.Point(351, 9)
        Me.lbl_UnternehmensID.Name = "lbl_UnternehmensID"
        Me.lbl_UnternehmensID.Size = New System.Drawing.Size(141, 20)
        Me.lbl_UnternehmensID.TabIndex = 22
        Me.lbl_UnternehmensID.Text = "[UnternehmensID]"
        Me.lbl_UnternehmensID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_IDSArtikelsuche
        '
        Me.cb_IDSArtikelsuche.AutoSize = True
        Me.cb_IDSArtikelsuche.Enabled = False
        Me.cb_IDSArtikelsuche.Location = New System.Drawing.Point(191, 220)
        Me.cb_IDSArtikelsuche.Name = "cb_IDSArtikelsuche"
        Me.cb_IDSArtikelsuche.Size = New System.Drawing.Size(173, 21)
        Me.cb_IDSArtikelsuche.TabIndex = 21
        Me.cb_IDSArtikelsuche.Text = "IDS Artikelsuche nach: "
        Me.cb_IDSArtikelsuche.UseVisualStyleBackColor = True
        '
        'lbl_IDSArtikelsucheSearchterm
        '
        Me.lbl_IDSArtikelsucheSearchterm.Enabled = False
        Me.lbl_IDSArtikelsucheSearchterm.Location = New System.Drawing.Point(370, 219)
        Me.lbl_IDSArtikelsucheSearchterm.Name = "lbl_IDSArtikelsucheSearchterm"
        Me.lbl_IDSArtikelsucheSearchterm.Size = New System.Drawing.Size(322, 20)
        Me.lbl_IDSArtikelsucheSearchterm.TabIndex = 22
        Me.lbl_IDSArtikelsucheSearchterm.Text = "-"
        Me.lbl_IDSArtikelsucheSearchterm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmIDSAufruf
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(730, 347)
        Me.Controls.Add(Me.lbl_UnternehmensID)
        Me.Controls.Add(Me.lbl_Katalog)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.tabcontrol_IDS)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIDSAufruf"
        Me.Text = "IDS Aufruf"
        Me.tabcontrol_IDS.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tab_IDSAbholen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabcontrol_IDS As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tab_IDSAbholen As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_Passwort As System.Windows.Forms.TextBox
    Friend WithEvents tb_Benutzername As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tb_Kundennummer As System.Windows.Forms.TextBox
    Friend WithEvents cb_AufrufAutomatik As System.Windows.Forms.CheckBox
    Friend WithEvents cb_ZugangsdatenMerken As System.Windows.Forms.CheckBox
    Friend WithEvents but_Start As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Katalog As System.Windows.Forms.Label
    Friend WithEvents timer_Polling As System.Windows.Forms.Timer
    Friend WithEvents lbl_PollingTimer As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_UnternehmensID As Label
    Friend WithEvents lbl_IDSArtikelsucheSearchterm As Label
    Friend WithEvents cb_IDSArtikelsuche As CheckBox
End Class
