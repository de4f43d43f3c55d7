<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBerichtNeu
    Inherits bnMOBForm.bnMOBForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichtNeu))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Anlegen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Berichtsdaten = New System.Windows.Forms.GroupBox()
        Me.tb_Betreff2 = New System.Windows.Forms.TextBox()
        Me.tb_Bemerkungen = New System.Windows.Forms.TextBox()
        Me.tb_Betreff1 = New System.Windows.Forms.TextBox()
        Me.lbl_Bemerkungen = New System.Windows.Forms.Label()
        Me.lbl_Betreff = New System.Windows.Forms.Label()
        Me.cal_Berichtsdatum = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.pb_Overview = New System.Windows.Forms.PictureBox()
        Me.Tab_Zusatzdaten = New System.Windows.Forms.TabControl()
        Me.tab_Baustelle = New System.Windows.Forms.TabPage()
        Me.lbl_VorgangArt = New System.Windows.Forms.Label()
        Me.tb_Sachbearbeiter = New System.Windows.Forms.TextBox()
        Me.tb_AbtNr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_Vorgang = New System.Windows.Forms.Label()
        Me.but_ProjektAnzeigeLeeren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ProjektRecherche = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_VorgangsNr = New System.Windows.Forms.TextBox()
        Me.lbl_VorgangsNr = New System.Windows.Forms.Label()
        Me.gb_Berichtsdaten.SuspendLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Zusatzdaten.SuspendLayout()
        Me.tab_Baustelle.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.document_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 4
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Neuanlage ab und schliesst dieses Fenster"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Anlegen
        '
        Me.but_Anlegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Anlegen.Image = My.Resources.Resources.document_add
        Me.but_Anlegen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Anlegen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Anlegen.Location = New System.Drawing.Point(2, 2)
        Me.but_Anlegen.Name = "but_Anlegen"
        Me.but_Anlegen.Size = New System.Drawing.Size(150, 29)
        Me.but_Anlegen.TabIndex = 3
        Me.but_Anlegen.Text = "Anlegen"
        Me.but_Anlegen.ToolTipText = "Legt den neuen Tagesbericht an und schliesst dieses Fenster"
        Me.but_Anlegen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'gb_Berichtsdaten
        '
        Me.gb_Berichtsdaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gb_Berichtsdaten.Controls.Add(Me.tb_Betreff2)
        Me.gb_Berichtsdaten.Controls.Add(Me.tb_Bemerkungen)
        Me.gb_Berichtsdaten.Controls.Add(Me.tb_Betreff1)
        Me.gb_Berichtsdaten.Controls.Add(Me.lbl_Bemerkungen)
        Me.gb_Berichtsdaten.Controls.Add(Me.lbl_Betreff)
        Me.gb_Berichtsdaten.Controls.Add(Me.cal_Berichtsdatum)
        Me.gb_Berichtsdaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Berichtsdaten.Location = New System.Drawing.Point(2, 33)
        Me.gb_Berichtsdaten.Name = "gb_Berichtsdaten"
        Me.gb_Berichtsdaten.Size = New System.Drawing.Size(457, 394)
        Me.gb_Berichtsdaten.TabIndex = 5
        Me.gb_Berichtsdaten.TabStop = False
        Me.gb_Berichtsdaten.Text = "Daten zum Tagesbericht"
        '
        'tb_Betreff2
        '
        Me.tb_Betreff2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff2.Location = New System.Drawing.Point(6, 93)
        Me.tb_Betreff2.MaxLength = 200
        Me.tb_Betreff2.Name = "tb_Betreff2"
        Me.tb_Betreff2.Size = New System.Drawing.Size(445, 23)
        Me.tb_Betreff2.TabIndex = 40
        '
        'tb_Bemerkungen
        '
        Me.tb_Bemerkungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkungen.Location = New System.Drawing.Point(6, 150)
        Me.tb_Bemerkungen.MaxLength = 255
        Me.tb_Bemerkungen.Multiline = True
        Me.tb_Bemerkungen.Name = "tb_Bemerkungen"
        Me.tb_Bemerkungen.Size = New System.Drawing.Size(445, 238)
        Me.tb_Bemerkungen.TabIndex = 1
        '
        'tb_Betreff1
        '
        Me.tb_Betreff1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Betreff1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Betreff1.Location = New System.Drawing.Point(6, 64)
        Me.tb_Betreff1.MaxLength = 50
        Me.tb_Betreff1.Name = "tb_Betreff1"
        Me.tb_Betreff1.ReadOnly = True
        Me.tb_Betreff1.Size = New System.Drawing.Size(445, 23)
        Me.tb_Betreff1.TabIndex = 0
        '
        'lbl_Bemerkungen
        '
        Me.lbl_Bemerkungen.AutoSize = True
        Me.lbl_Bemerkungen.Location = New System.Drawing.Point(6, 120)
        Me.lbl_Bemerkungen.Name = "lbl_Bemerkungen"
        Me.lbl_Bemerkungen.Size = New System.Drawing.Size(210, 17)
        Me.lbl_Bemerkungen.TabIndex = 1
        Me.lbl_Bemerkungen.Text = "Interne Bemerkungen fürs Büro:"
        '
        'lbl_Betreff
        '
        Me.lbl_Betreff.AutoSize = True
        Me.lbl_Betreff.Location = New System.Drawing.Point(6, 35)
        Me.lbl_Betreff.Name = "lbl_Betreff"
        Me.lbl_Betreff.Size = New System.Drawing.Size(54, 17)
        Me.lbl_Betreff.TabIndex = 0
        Me.lbl_Betreff.Text = "Betreff:"
        '
        'cal_Berichtsdatum
        '
        Me.cal_Berichtsdatum.CustomFormat = "dd.MM.yyyy"
        Me.cal_Berichtsdatum.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.cal_Berichtsdatum.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_Berichtsdatum.Location = New System.Drawing.Point(93, 29)
        Me.cal_Berichtsdatum.MinuteIncrement = 15
        Me.cal_Berichtsdatum.Name = "cal_Berichtsdatum"
        Me.cal_Berichtsdatum.ShowUpDown = True
        Me.cal_Berichtsdatum.Size = New System.Drawing.Size(186, 23)
        Me.cal_Berichtsdatum.TabIndex = 39
        Me.cal_Berichtsdatum.TodayButtonText = "Heute"
        Me.cal_Berichtsdatum.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'pb_Overview
        '
        Me.pb_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Overview.Image = My.Resources.Resources.document_new
        Me.pb_Overview.Location = New System.Drawing.Point(723, 2)
        Me.pb_Overview.Name = "pb_Overview"
        Me.pb_Overview.Size = New System.Drawing.Size(48, 48)
        Me.pb_Overview.TabIndex = 6
        Me.pb_Overview.TabStop = False
        '
        'Tab_Zusatzdaten
        '
        Me.Tab_Zusatzdaten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Zusatzdaten.Controls.Add(Me.tab_Baustelle)
        Me.Tab_Zusatzdaten.ItemSize = New System.Drawing.Size(68, 25)
        Me.Tab_Zusatzdaten.Location = New System.Drawing.Point(465, 33)
        Me.Tab_Zusatzdaten.Name = "Tab_Zusatzdaten"
        Me.Tab_Zusatzdaten.SelectedIndex = 0
        Me.Tab_Zusatzdaten.Size = New System.Drawing.Size(306, 394)
        Me.Tab_Zusatzdaten.TabIndex = 7
        '
        'tab_Baustelle
        '
        Me.tab_Baustelle.Controls.Add(Me.lbl_VorgangArt)
        Me.tab_Baustelle.Controls.Add(Me.tb_Sachbearbeiter)
        Me.tab_Baustelle.Controls.Add(Me.tb_AbtNr)
        Me.tab_Baustelle.Controls.Add(Me.Label3)
        Me.tab_Baustelle.Controls.Add(Me.lbl_Vorgang)
        Me.tab_Baustelle.Controls.Add(Me.but_ProjektAnzeigeLeeren)
        Me.tab_Baustelle.Controls.Add(Me.but_ProjektRecherche)
        Me.tab_Baustelle.Controls.Add(Me.tb_VorgangsNr)
        Me.tab_Baustelle.Controls.Add(Me.lbl_VorgangsNr)
        Me.tab_Baustelle.Location = New System.Drawing.Point(4, 29)
        Me.tab_Baustelle.Name = "tab_Baustelle"
        Me.tab_Baustelle.Size = New System.Drawing.Size(298, 361)
        Me.tab_Baustelle.TabIndex = 2
        Me.tab_Baustelle.Text = "Baustelle"
        Me.tab_Baustelle.UseVisualStyleBackColor = True
        '
        'lbl_VorgangArt
        '
        Me.lbl_VorgangArt.AutoSize = True
        Me.lbl_VorgangArt.Location = New System.Drawing.Point(115, 42)
        Me.lbl_VorgangArt.Name = "lbl_VorgangArt"
        Me.lbl_VorgangArt.Size = New System.Drawing.Size(52, 17)
        Me.lbl_VorgangArt.TabIndex = 51
        Me.lbl_VorgangArt.Text = "Projekt"
        Me.lbl_VorgangArt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Sachbearbeiter
        '
        Me.tb_Sachbearbeiter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sachbearbeiter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sachbearbeiter.Location = New System.Drawing.Point(208, 98)
        Me.tb_Sachbearbeiter.MaxLength = 10
        Me.tb_Sachbearbeiter.Name = "tb_Sachbearbeiter"
        Me.tb_Sachbearbeiter.ReadOnly = True
        Me.tb_Sachbearbeiter.Size = New System.Drawing.Size(83, 23)
        Me.tb_Sachbearbeiter.TabIndex = 50
        '
        'tb_AbtNr
        '
        Me.tb_AbtNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_AbtNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_AbtNr.Location = New System.Drawing.Point(119, 98)
        Me.tb_AbtNr.MaxLength = 10
        Me.tb_AbtNr.Name = "tb_AbtNr"
        Me.tb_AbtNr.ReadOnly = True
        Me.tb_AbtNr.Size = New System.Drawing.Size(83, 23)
        Me.tb_AbtNr.TabIndex = 49
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 17)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Abt./Sachb.:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Vorgang
        '
        Me.lbl_Vorgang.AutoSize = True
        Me.lbl_Vorgang.Location = New System.Drawing.Point(3, 42)
        Me.lbl_Vorgang.Name = "lbl_Vorgang"
        Me.lbl_Vorgang.Size = New System.Drawing.Size(29, 17)
        Me.lbl_Vorgang.TabIndex = 36
        Me.lbl_Vorgang.Text = "für:"
        Me.lbl_Vorgang.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'but_ProjektAnzeigeLeeren
        '
        Me.but_ProjektAnzeigeLeeren.Enabled = False
        Me.but_ProjektAnzeigeLeeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ProjektAnzeigeLeeren.Icon = CType(resources.GetObject("but_ProjektAnzeigeLeeren.Icon"), System.Drawing.Icon)
        Me.but_ProjektAnzeigeLeeren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ProjektAnzeigeLeeren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektAnzeigeLeeren.Location = New System.Drawing.Point(52, 3)
        Me.but_ProjektAnzeigeLeeren.Name = "but_ProjektAnzeigeLeeren"
        Me.but_ProjektAnzeigeLeeren.Size = New System.Drawing.Size(43, 29)
        Me.but_ProjektAnzeigeLeeren.TabIndex = 35
        Me.but_ProjektAnzeigeLeeren.ToolTipText = "Leert die Vorgangsanzeige"
        Me.but_ProjektAnzeigeLeeren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ProjektRecherche
        '
        Me.but_ProjektRecherche.Enabled = False
        Me.but_ProjektRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_ProjektRecherche.Icon = CType(resources.GetObject("but_ProjektRecherche.Icon"), System.Drawing.Icon)
        Me.but_ProjektRecherche.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ProjektRecherche.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_ProjektRecherche.Location = New System.Drawing.Point(3, 3)
        Me.but_ProjektRecherche.Name = "but_ProjektRecherche"
        Me.but_ProjektRecherche.Size = New System.Drawing.Size(43, 29)
        Me.but_ProjektRecherche.TabIndex = 34
        Me.but_ProjektRecherche.ToolTipText = "Auswahl eines Vorgangs aus dem Hauptsystem (Verbindung erforderlich)"
        Me.but_ProjektRecherche.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_VorgangsNr
        '
        Me.tb_VorgangsNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_VorgangsNr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_VorgangsNr.Location = New System.Drawing.Point(118, 69)
        Me.tb_VorgangsNr.MaxLength = 50
        Me.tb_VorgangsNr.Name = "tb_VorgangsNr"
        Me.tb_VorgangsNr.ReadOnly = True
        Me.tb_VorgangsNr.Size = New System.Drawing.Size(173, 23)
        Me.tb_VorgangsNr.TabIndex = 11
        '
        'lbl_VorgangsNr
        '
        Me.lbl_VorgangsNr.AutoSize = True
        Me.lbl_VorgangsNr.Location = New System.Drawing.Point(3, 71)
        Me.lbl_VorgangsNr.Name = "lbl_VorgangsNr"
        Me.lbl_VorgangsNr.Size = New System.Drawing.Size(97, 17)
        Me.lbl_VorgangsNr.TabIndex = 10
        Me.lbl_VorgangsNr.Text = "Vorgangs-Nr.:"
        Me.lbl_VorgangsNr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmBerichtNeu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_Overview)
        Me.Controls.Add(Me.Tab_Zusatzdaten)
        Me.Controls.Add(Me.gb_Berichtsdaten)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Anlegen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "frmBerichtNeu"
        Me.Text = "neuen Tagesbericht anlegen"
        Me.gb_Berichtsdaten.ResumeLayout(False)
        Me.gb_Berichtsdaten.PerformLayout()
        CType(Me.pb_Overview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_Zusatzdaten.ResumeLayout(False)
        Me.tab_Baustelle.ResumeLayout(False)
        Me.tab_Baustelle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Anlegen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Berichtsdaten As System.Windows.Forms.GroupBox
    Friend WithEvents tb_Bemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents tb_Betreff1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Bemerkungen As System.Windows.Forms.Label
    Friend WithEvents lbl_Betreff As System.Windows.Forms.Label
    Friend WithEvents pb_Overview As System.Windows.Forms.PictureBox
    Friend WithEvents Tab_Zusatzdaten As System.Windows.Forms.TabControl
    Friend WithEvents tab_Baustelle As System.Windows.Forms.TabPage
    Friend WithEvents tb_Sachbearbeiter As System.Windows.Forms.TextBox
    Friend WithEvents tb_AbtNr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cal_Berichtsdatum As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lbl_Vorgang As System.Windows.Forms.Label
    Friend WithEvents but_ProjektAnzeigeLeeren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_ProjektRecherche As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_VorgangsNr As System.Windows.Forms.TextBox
    Friend WithEvents lbl_VorgangsNr As System.Windows.Forms.Label
    Friend WithEvents lbl_VorgangArt As System.Windows.Forms.Label
    Friend WithEvents tb_Betreff2 As System.Windows.Forms.TextBox
End Class
