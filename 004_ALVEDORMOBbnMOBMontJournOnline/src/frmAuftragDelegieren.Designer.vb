<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragDelegieren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragDelegieren))
        Me.gb_Auftrag = New System.Windows.Forms.GroupBox()
        Me.lbl_Auftragsdaten = New System.Windows.Forms.Label()
        Me.gb_Termin = New System.Windows.Forms.GroupBox()
        Me.Panel_Termin = New System.Windows.Forms.Panel()
        Me.cb_TerminVereinbart = New System.Windows.Forms.CheckBox()
        Me.lbl_Termin = New System.Windows.Forms.Label()
        Me.cb_PlanH = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cal_Terminvereinbarung = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cb_TerminStatus = New System.Windows.Forms.ComboBox()
        Me.cal_TerminvereinbarungBis = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.lbl_Terminstatus = New System.Windows.Forms.Label()
        Me.tb_Termintext = New System.Windows.Forms.TextBox()
        Me.lbl_Terminbeschr = New System.Windows.Forms.Label()
        Me.tb_Terminbeschreibung = New System.Windows.Forms.TextBox()
        Me.lbl_Termintext = New System.Windows.Forms.Label()
        Me.cb_NurMM = New System.Windows.Forms.CheckBox()
        Me.Grid_AusgewählterMonteur = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Delegieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Auftrag.SuspendLayout()
        Me.gb_Termin.SuspendLayout()
        Me.Panel_Termin.SuspendLayout()
        CType(Me.Grid_AusgewählterMonteur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_Auftrag
        '
        Me.gb_Auftrag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Auftrag.Controls.Add(Me.lbl_Auftragsdaten)
        Me.gb_Auftrag.Location = New System.Drawing.Point(12, 281)
        Me.gb_Auftrag.Name = "gb_Auftrag"
        Me.gb_Auftrag.Size = New System.Drawing.Size(675, 100)
        Me.gb_Auftrag.TabIndex = 0
        Me.gb_Auftrag.TabStop = False
        Me.gb_Auftrag.Text = "Auftragsdaten"
        '
        'lbl_Auftragsdaten
        '
        Me.lbl_Auftragsdaten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Auftragsdaten.Location = New System.Drawing.Point(3, 19)
        Me.lbl_Auftragsdaten.Name = "lbl_Auftragsdaten"
        Me.lbl_Auftragsdaten.Size = New System.Drawing.Size(669, 78)
        Me.lbl_Auftragsdaten.TabIndex = 0
        Me.lbl_Auftragsdaten.Text = "-"
        '
        'gb_Termin
        '
        Me.gb_Termin.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Termin.Controls.Add(Me.Panel_Termin)
        Me.gb_Termin.Controls.Add(Me.cb_NurMM)
        Me.gb_Termin.Controls.Add(Me.Grid_AusgewählterMonteur)
        Me.gb_Termin.Location = New System.Drawing.Point(12, 33)
        Me.gb_Termin.Name = "gb_Termin"
        Me.gb_Termin.Size = New System.Drawing.Size(675, 242)
        Me.gb_Termin.TabIndex = 1
        Me.gb_Termin.TabStop = False
        Me.gb_Termin.Text = "Termin / Neue Zuordnung"
        '
        'Panel_Termin
        '
        Me.Panel_Termin.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Termin.Controls.Add(Me.cb_TerminVereinbart)
        Me.Panel_Termin.Controls.Add(Me.lbl_Termin)
        Me.Panel_Termin.Controls.Add(Me.cb_PlanH)
        Me.Panel_Termin.Controls.Add(Me.Label9)
        Me.Panel_Termin.Controls.Add(Me.cal_Terminvereinbarung)
        Me.Panel_Termin.Controls.Add(Me.Label10)
        Me.Panel_Termin.Controls.Add(Me.cb_TerminStatus)
        Me.Panel_Termin.Controls.Add(Me.cal_TerminvereinbarungBis)
        Me.Panel_Termin.Controls.Add(Me.lbl_Terminstatus)
        Me.Panel_Termin.Controls.Add(Me.tb_Termintext)
        Me.Panel_Termin.Controls.Add(Me.lbl_Terminbeschr)
        Me.Panel_Termin.Controls.Add(Me.tb_Terminbeschreibung)
        Me.Panel_Termin.Controls.Add(Me.lbl_Termintext)
        Me.Panel_Termin.Location = New System.Drawing.Point(231, 19)
        Me.Panel_Termin.Name = "Panel_Termin"
        Me.Panel_Termin.Size = New System.Drawing.Size(441, 217)
        Me.Panel_Termin.TabIndex = 46
        '
        'cb_TerminVereinbart
        '
        Me.cb_TerminVereinbart.Location = New System.Drawing.Point(85, 3)
        Me.cb_TerminVereinbart.Name = "cb_TerminVereinbart"
        Me.cb_TerminVereinbart.Size = New System.Drawing.Size(287, 27)
        Me.cb_TerminVereinbart.TabIndex = 33
        Me.cb_TerminVereinbart.Text = "wurde vereinbart"
        Me.cb_TerminVereinbart.UseVisualStyleBackColor = True
        '
        'lbl_Termin
        '
        Me.lbl_Termin.Location = New System.Drawing.Point(1, 3)
        Me.lbl_Termin.Name = "lbl_Termin"
        Me.lbl_Termin.Size = New System.Drawing.Size(78, 20)
        Me.lbl_Termin.TabIndex = 32
        Me.lbl_Termin.Text = "Termin:"
        Me.lbl_Termin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_PlanH
        '
        Me.cb_PlanH.Location = New System.Drawing.Point(265, 57)
        Me.cb_PlanH.Name = "cb_PlanH"
        Me.cb_PlanH.Size = New System.Drawing.Size(167, 27)
        Me.cb_PlanH.TabIndex = 44
        Me.cb_PlanH.Text = "x h (Plan)"
        Me.cb_PlanH.UseVisualStyleBackColor = True
        Me.cb_PlanH.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(1, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 20)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Von:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cal_Terminvereinbarung
        '
        Me.cal_Terminvereinbarung.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_Terminvereinbarung.DateFormat = Janus.Windows.CalendarCombo.DateFormat.CustomFormat
        Me.cal_Terminvereinbarung.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_Terminvereinbarung.Location = New System.Drawing.Point(85, 29)
        Me.cal_Terminvereinbarung.MinuteIncrement = 15
        Me.cal_Terminvereinbarung.Name = "cal_Terminvereinbarung"
        Me.cal_Terminvereinbarung.ShowUpDown = True
        Me.cal_Terminvereinbarung.Size = New System.Drawing.Size(173, 23)
        Me.cal_Terminvereinbarung.TabIndex = 36
        Me.cal_Terminvereinbarung.TodayButtonText = "Heute"
        Me.cal_Terminvereinbarung.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(1, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 20)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Bis:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_TerminStatus
        '
        Me.cb_TerminStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cb_TerminStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_TerminStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cb_TerminStatus.FormattingEnabled = True
        Me.cb_TerminStatus.Items.AddRange(New Object() {"geplant", "offen", "in Arbeit", "unterbrochen", "erledigt", "abgesagt"})
        Me.cb_TerminStatus.Location = New System.Drawing.Point(85, 81)
        Me.cb_TerminStatus.Name = "cb_TerminStatus"
        Me.cb_TerminStatus.Size = New System.Drawing.Size(174, 24)
        Me.cb_TerminStatus.TabIndex = 38
        '
        'cal_TerminvereinbarungBis
        '
        Me.cal_TerminvereinbarungBis.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.cal_TerminvereinbarungBis.DateFormat = Janus.Windows.CalendarCombo.DateFormat.CustomFormat
        Me.cal_TerminvereinbarungBis.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.cal_TerminvereinbarungBis.Location = New System.Drawing.Point(85, 55)
        Me.cal_TerminvereinbarungBis.MinuteIncrement = 15
        Me.cal_TerminvereinbarungBis.Name = "cal_TerminvereinbarungBis"
        Me.cal_TerminvereinbarungBis.ShowUpDown = True
        Me.cal_TerminvereinbarungBis.Size = New System.Drawing.Size(173, 23)
        Me.cal_TerminvereinbarungBis.TabIndex = 37
        Me.cal_TerminvereinbarungBis.TodayButtonText = "Heute"
        Me.cal_TerminvereinbarungBis.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        '
        'lbl_Terminstatus
        '
        Me.lbl_Terminstatus.Location = New System.Drawing.Point(4, 82)
        Me.lbl_Terminstatus.Name = "lbl_Terminstatus"
        Me.lbl_Terminstatus.Size = New System.Drawing.Size(75, 20)
        Me.lbl_Terminstatus.TabIndex = 43
        Me.lbl_Terminstatus.Text = "Status:"
        Me.lbl_Terminstatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Termintext
        '
        Me.tb_Termintext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Termintext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Termintext.Location = New System.Drawing.Point(85, 110)
        Me.tb_Termintext.MaxLength = 250
        Me.tb_Termintext.Name = "tb_Termintext"
        Me.tb_Termintext.Size = New System.Drawing.Size(353, 23)
        Me.tb_Termintext.TabIndex = 39
        '
        'lbl_Terminbeschr
        '
        Me.lbl_Terminbeschr.Location = New System.Drawing.Point(1, 137)
        Me.lbl_Terminbeschr.Name = "lbl_Terminbeschr"
        Me.lbl_Terminbeschr.Size = New System.Drawing.Size(78, 20)
        Me.lbl_Terminbeschr.TabIndex = 42
        Me.lbl_Terminbeschr.Text = "Zusatz:"
        Me.lbl_Terminbeschr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Terminbeschreibung
        '
        Me.tb_Terminbeschreibung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Terminbeschreibung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Terminbeschreibung.Location = New System.Drawing.Point(85, 137)
        Me.tb_Terminbeschreibung.MaxLength = 20000
        Me.tb_Terminbeschreibung.Multiline = True
        Me.tb_Terminbeschreibung.Name = "tb_Terminbeschreibung"
        Me.tb_Terminbeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Terminbeschreibung.Size = New System.Drawing.Size(353, 77)
        Me.tb_Terminbeschreibung.TabIndex = 40
        '
        'lbl_Termintext
        '
        Me.lbl_Termintext.Location = New System.Drawing.Point(3, 110)
        Me.lbl_Termintext.Name = "lbl_Termintext"
        Me.lbl_Termintext.Size = New System.Drawing.Size(76, 20)
        Me.lbl_Termintext.TabIndex = 41
        Me.lbl_Termintext.Text = "Betreff:"
        Me.lbl_Termintext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_NurMM
        '
        Me.cb_NurMM.Checked = True
        Me.cb_NurMM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_NurMM.Location = New System.Drawing.Point(9, 20)
        Me.cb_NurMM.Name = "cb_NurMM"
        Me.cb_NurMM.Size = New System.Drawing.Size(216, 27)
        Me.cb_NurMM.TabIndex = 45
        Me.cb_NurMM.Text = "nur Mobile Monteure"
        Me.cb_NurMM.UseVisualStyleBackColor = True
        '
        'Grid_AusgewählterMonteur
        '
        Me.Grid_AusgewählterMonteur.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_AusgewählterMonteur.AllowEditing = False
        Me.Grid_AusgewählterMonteur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Grid_AusgewählterMonteur.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_AusgewählterMonteur.ColumnInfo = resources.GetString("Grid_AusgewählterMonteur.ColumnInfo")
        Me.Grid_AusgewählterMonteur.ExtendLastCol = True
        Me.Grid_AusgewählterMonteur.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_AusgewählterMonteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Grid_AusgewählterMonteur.Location = New System.Drawing.Point(6, 48)
        Me.Grid_AusgewählterMonteur.Name = "Grid_AusgewählterMonteur"
        Me.Grid_AusgewählterMonteur.Rows.Count = 1
        Me.Grid_AusgewählterMonteur.Rows.DefaultSize = 22
        Me.Grid_AusgewählterMonteur.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_AusgewählterMonteur.Size = New System.Drawing.Size(219, 174)
        Me.Grid_AusgewählterMonteur.StyleInfo = resources.GetString("Grid_AusgewählterMonteur.StyleInfo")
        Me.Grid_AusgewählterMonteur.TabIndex = 6
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.delete2
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 6
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Auswahl abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Delegieren
        '
        Me.but_Delegieren.Image = My.Resources.Resources.document_exchange
        Me.but_Delegieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Delegieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Delegieren.Location = New System.Drawing.Point(2, 2)
        Me.but_Delegieren.Name = "but_Delegieren"
        Me.but_Delegieren.Size = New System.Drawing.Size(150, 29)
        Me.but_Delegieren.TabIndex = 5
        Me.but_Delegieren.Text = "Delegieren"
        Me.but_Delegieren.ToolTipText = "Auftrag übernehmen und Fenster schliessen"
        Me.but_Delegieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmAuftragDelegieren
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(692, 393)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Delegieren)
        Me.Controls.Add(Me.gb_Termin)
        Me.Controls.Add(Me.gb_Auftrag)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "frmAuftragDelegieren"
        Me.Text = "Auftrag Delegieren"
        Me.gb_Auftrag.ResumeLayout(False)
        Me.gb_Termin.ResumeLayout(False)
        Me.Panel_Termin.ResumeLayout(False)
        Me.Panel_Termin.PerformLayout()
        CType(Me.Grid_AusgewählterMonteur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Auftrag As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Termin As System.Windows.Forms.GroupBox
    Friend WithEvents Grid_AusgewählterMonteur As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cb_TerminVereinbart As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Termin As System.Windows.Forms.Label
    Friend WithEvents cal_TerminvereinbarungBis As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cal_Terminvereinbarung As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Delegieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cb_TerminStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Terminstatus As System.Windows.Forms.Label
    Friend WithEvents lbl_Terminbeschr As System.Windows.Forms.Label
    Friend WithEvents lbl_Termintext As System.Windows.Forms.Label
    Friend WithEvents tb_Terminbeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents tb_Termintext As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Auftragsdaten As System.Windows.Forms.Label
    Friend WithEvents cb_PlanH As System.Windows.Forms.CheckBox
    Friend WithEvents cb_NurMM As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_Termin As System.Windows.Forms.Panel
End Class
