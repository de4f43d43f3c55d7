<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Auftragsuebersicht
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
        Me.gb_Auftragsuebersicht = New Janus.Windows.EditControls.UIGroupBox()
        Me.cb_AUEWAnlageKopfdatenAnzeigen = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.num_AUEAnzeigefilter = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.rb_AUESortierungTermin = New System.Windows.Forms.RadioButton()
        Me.rb_AUESortierungAnlage = New System.Windows.Forms.RadioButton()
        Me.lbl_Sortierung = New System.Windows.Forms.Label()
        Me.cb_AUEFilterMerken = New System.Windows.Forms.CheckBox()
        Me.lbl_Anzeigefilter = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_AUEKartendienst = New System.Windows.Forms.ComboBox()
        CType(Me.gb_Auftragsuebersicht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Auftragsuebersicht.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Auftragsuebersicht
        '
        Me.gb_Auftragsuebersicht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Auftragsuebersicht.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AUEKartendienst)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label4)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AUEWAnlageKopfdatenAnzeigen)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label3)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label2)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label1)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.num_AUEAnzeigefilter)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.rb_AUESortierungTermin)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.rb_AUESortierungAnlage)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_Sortierung)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AUEFilterMerken)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_Anzeigefilter)
        Me.gb_Auftragsuebersicht.Location = New System.Drawing.Point(0, 0)
        Me.gb_Auftragsuebersicht.Name = "gb_Auftragsuebersicht"
        Me.gb_Auftragsuebersicht.Size = New System.Drawing.Size(550, 361)
        Me.gb_Auftragsuebersicht.TabIndex = 4
        Me.gb_Auftragsuebersicht.Text = "Auftragsübersicht"
        Me.gb_Auftragsuebersicht.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cb_AUEWAnlageKopfdatenAnzeigen
        '
        Me.cb_AUEWAnlageKopfdatenAnzeigen.AutoSize = True
        Me.cb_AUEWAnlageKopfdatenAnzeigen.Location = New System.Drawing.Point(184, 166)
        Me.cb_AUEWAnlageKopfdatenAnzeigen.Name = "cb_AUEWAnlageKopfdatenAnzeigen"
        Me.cb_AUEWAnlageKopfdatenAnzeigen.Size = New System.Drawing.Size(276, 21)
        Me.cb_AUEWAnlageKopfdatenAnzeigen.TabIndex = 30
        Me.cb_AUEWAnlageKopfdatenAnzeigen.Text = "Wartungs-Anlagen Kopfdaten anzeigen"
        Me.cb_AUEWAnlageKopfdatenAnzeigen.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 23)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Optional:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(256, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(284, 23)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Zeilen Suchfilter anzeigen"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(25, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 23)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "ab"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'num_AUEAnzeigefilter
        '
        Me.num_AUEAnzeigefilter.Location = New System.Drawing.Point(184, 60)
        Me.num_AUEAnzeigefilter.Maximum = 999
        Me.num_AUEAnzeigefilter.Minimum = 1
        Me.num_AUEAnzeigefilter.Name = "num_AUEAnzeigefilter"
        Me.num_AUEAnzeigefilter.Size = New System.Drawing.Size(66, 23)
        Me.num_AUEAnzeigefilter.TabIndex = 26
        Me.num_AUEAnzeigefilter.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.num_AUEAnzeigefilter.Value = 15
        Me.num_AUEAnzeigefilter.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'rb_AUESortierungTermin
        '
        Me.rb_AUESortierungTermin.AutoSize = True
        Me.rb_AUESortierungTermin.Location = New System.Drawing.Point(184, 126)
        Me.rb_AUESortierungTermin.Name = "rb_AUESortierungTermin"
        Me.rb_AUESortierungTermin.Size = New System.Drawing.Size(183, 21)
        Me.rb_AUESortierungTermin.TabIndex = 12
        Me.rb_AUESortierungTermin.TabStop = True
        Me.rb_AUESortierungTermin.Text = "nach Termin aufsteigend"
        Me.rb_AUESortierungTermin.UseVisualStyleBackColor = True
        '
        'rb_AUESortierungAnlage
        '
        Me.rb_AUESortierungAnlage.AutoSize = True
        Me.rb_AUESortierungAnlage.Checked = True
        Me.rb_AUESortierungAnlage.Location = New System.Drawing.Point(184, 99)
        Me.rb_AUESortierungAnlage.Name = "rb_AUESortierungAnlage"
        Me.rb_AUESortierungAnlage.Size = New System.Drawing.Size(202, 21)
        Me.rb_AUESortierungAnlage.TabIndex = 11
        Me.rb_AUESortierungAnlage.TabStop = True
        Me.rb_AUESortierungAnlage.Text = "nach Anlage bzw. Eintreffen"
        Me.rb_AUESortierungAnlage.UseVisualStyleBackColor = True
        '
        'lbl_Sortierung
        '
        Me.lbl_Sortierung.Location = New System.Drawing.Point(6, 97)
        Me.lbl_Sortierung.Name = "lbl_Sortierung"
        Me.lbl_Sortierung.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Sortierung.TabIndex = 10
        Me.lbl_Sortierung.Text = "Sortierung:"
        Me.lbl_Sortierung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AUEFilterMerken
        '
        Me.cb_AUEFilterMerken.AutoSize = True
        Me.cb_AUEFilterMerken.Location = New System.Drawing.Point(184, 33)
        Me.cb_AUEFilterMerken.Name = "cb_AUEFilterMerken"
        Me.cb_AUEFilterMerken.Size = New System.Drawing.Size(263, 21)
        Me.cb_AUEFilterMerken.TabIndex = 9
        Me.cb_AUEFilterMerken.Text = "Zuletzt getroffene Einstellung merken"
        Me.cb_AUEFilterMerken.UseVisualStyleBackColor = True
        '
        'lbl_Anzeigefilter
        '
        Me.lbl_Anzeigefilter.Location = New System.Drawing.Point(6, 31)
        Me.lbl_Anzeigefilter.Name = "lbl_Anzeigefilter"
        Me.lbl_Anzeigefilter.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Anzeigefilter.TabIndex = 7
        Me.lbl_Anzeigefilter.Text = "Anzeigefilter:"
        Me.lbl_Anzeigefilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 199)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 23)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Kartendienst:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AUEKartendienst
        '
        Me.cb_AUEKartendienst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AUEKartendienst.FormattingEnabled = True
        Me.cb_AUEKartendienst.Items.AddRange(New Object() {"bing maps (Microsoft)", "google maps"})
        Me.cb_AUEKartendienst.Location = New System.Drawing.Point(184, 199)
        Me.cb_AUEKartendienst.Name = "cb_AUEKartendienst"
        Me.cb_AUEKartendienst.Size = New System.Drawing.Size(217, 24)
        Me.cb_AUEKartendienst.TabIndex = 32
        '
        'Einst_Auftragsuebersicht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Auftragsuebersicht)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Auftragsuebersicht"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Auftragsuebersicht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Auftragsuebersicht.ResumeLayout(False)
        Me.gb_Auftragsuebersicht.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gb_Auftragsuebersicht As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cb_AUEFilterMerken As Windows.Forms.CheckBox
    Friend WithEvents lbl_Anzeigefilter As Windows.Forms.Label
    Friend WithEvents rb_AUESortierungTermin As Windows.Forms.RadioButton
    Friend WithEvents rb_AUESortierungAnlage As Windows.Forms.RadioButton
    Friend WithEvents lbl_Sortierung As Windows.Forms.Label
    Friend WithEvents num_AUEAnzeigefilter As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents cb_AUEWAnlageKopfdatenAnzeigen As Windows.Forms.CheckBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents cb_AUEKartendienst As Windows.Forms.ComboBox
End Class
