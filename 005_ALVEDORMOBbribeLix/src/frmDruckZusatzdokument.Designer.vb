<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDruckZusatzdokument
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDruckZusatzdokument))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Formularauswahl = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Header = New System.Windows.Forms.Label()
        Me.lbl_Header_Bezeichnung = New System.Windows.Forms.Label()
        Me.cb_DruckPDFAnhangArchivieren = New System.Windows.Forms.CheckBox()
        Me.gb_Archivieren = New System.Windows.Forms.GroupBox()
        Me.tb_DruckPDFAnhangDateiname = New System.Windows.Forms.TextBox()
        Me.lbl_Header_Dateiname = New System.Windows.Forms.Label()
        Me.tb_DruckPDFAnhangBezeichnung = New System.Windows.Forms.TextBox()
        Me.gb_Vorgang = New System.Windows.Forms.GroupBox()
        Me.cb_Gerätedaten_Ebene_ALLE = New System.Windows.Forms.CheckBox()
        Me.lbl_GerätedatenEbeneVorauswahl = New System.Windows.Forms.Label()
        Me.tb_Gerätedaten_EbeneBeschr = New System.Windows.Forms.TextBox()
        Me.cb_Gerätedaten_Ebene = New System.Windows.Forms.ComboBox()
        Me.lbl_Header_Geraeteebene = New System.Windows.Forms.Label()
        Me.lbl_VorgangArtUndNr = New System.Windows.Forms.Label()
        CType(Me.Grid_Formularauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Archivieren.SuspendLayout()
        Me.gb_Vorgang.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ImageAndText
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).Image = My.Resources.Resources.delete2
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(159, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 1
        Me.but_Abbrechen.Text = "Abbrechen"
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).ToolTipText = "Auswahl abbrechen"
        CType(Me.but_Abbrechen, Janus.Windows.EditControls.UIButton).VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Übernehmen
        '
        CType(Me.but_Übernehmen, Janus.Windows.EditControls.UIButton).Image = My.Resources.Resources.element_ok
        CType(Me.but_Übernehmen, Janus.Windows.EditControls.UIButton).ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        CType(Me.but_Übernehmen, Janus.Windows.EditControls.UIButton).ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(3, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 0
        Me.but_Übernehmen.Text = "Übernehmen"
        CType(Me.but_Übernehmen, Janus.Windows.EditControls.UIButton).ToolTipText = "Auswahl übernehmen"
        CType(Me.but_Übernehmen, Janus.Windows.EditControls.UIButton).VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Grid_Formularauswahl
        '
        Me.Grid_Formularauswahl.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Formularauswahl.AllowEditing = False
        Me.Grid_Formularauswahl.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Formularauswahl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Formularauswahl.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Formularauswahl.ColumnInfo = resources.GetString("Grid_Formularauswahl.ColumnInfo")
        Me.Grid_Formularauswahl.ExtendLastCol = True
        Me.Grid_Formularauswahl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Formularauswahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Formularauswahl.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Formularauswahl.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid_Formularauswahl.Location = New System.Drawing.Point(3, 69)
        Me.Grid_Formularauswahl.Name = "Grid_Formularauswahl"
        Me.Grid_Formularauswahl.Rows.Count = 1
        Me.Grid_Formularauswahl.Rows.DefaultSize = 19
        Me.Grid_Formularauswahl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Formularauswahl.Size = New System.Drawing.Size(797, 249)
        Me.Grid_Formularauswahl.StyleInfo = resources.GetString("Grid_Formularauswahl.StyleInfo")
        Me.Grid_Formularauswahl.TabIndex = 2
        '
        'lbl_Header
        '
        Me.lbl_Header.Location = New System.Drawing.Point(12, 40)
        Me.lbl_Header.Name = "lbl_Header"
        Me.lbl_Header.Size = New System.Drawing.Size(231, 26)
        Me.lbl_Header.TabIndex = 43
        Me.lbl_Header.Text = "Auswahl Druck-Formular:"
        Me.lbl_Header.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lbl_Header_Bezeichnung
        '
        Me.lbl_Header_Bezeichnung.Location = New System.Drawing.Point(9, 52)
        Me.lbl_Header_Bezeichnung.Name = "lbl_Header_Bezeichnung"
        Me.lbl_Header_Bezeichnung.Size = New System.Drawing.Size(163, 21)
        Me.lbl_Header_Bezeichnung.TabIndex = 44
        Me.lbl_Header_Bezeichnung.Text = "Bezeichnung:"
        Me.lbl_Header_Bezeichnung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_DruckPDFAnhangArchivieren
        '
        Me.cb_DruckPDFAnhangArchivieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_DruckPDFAnhangArchivieren.AutoSize = True
        Me.cb_DruckPDFAnhangArchivieren.Checked = True
        Me.cb_DruckPDFAnhangArchivieren.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_DruckPDFAnhangArchivieren.Location = New System.Drawing.Point(15, 334)
        Me.cb_DruckPDFAnhangArchivieren.Name = "cb_DruckPDFAnhangArchivieren"
        Me.cb_DruckPDFAnhangArchivieren.Size = New System.Drawing.Size(358, 21)
        Me.cb_DruckPDFAnhangArchivieren.TabIndex = 3
        Me.cb_DruckPDFAnhangArchivieren.Text = "Erzeugte PDF anschliessend als Anhang archivieren"
        Me.cb_DruckPDFAnhangArchivieren.UseVisualStyleBackColor = True
        '
        'gb_Archivieren
        '
        Me.gb_Archivieren.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Archivieren.Controls.Add(Me.tb_DruckPDFAnhangDateiname)
        Me.gb_Archivieren.Controls.Add(Me.lbl_Header_Dateiname)
        Me.gb_Archivieren.Controls.Add(Me.tb_DruckPDFAnhangBezeichnung)
        Me.gb_Archivieren.Controls.Add(Me.lbl_Header_Bezeichnung)
        Me.gb_Archivieren.Location = New System.Drawing.Point(3, 357)
        Me.gb_Archivieren.Name = "gb_Archivieren"
        Me.gb_Archivieren.Size = New System.Drawing.Size(797, 88)
        Me.gb_Archivieren.TabIndex = 4
        Me.gb_Archivieren.TabStop = False
        Me.gb_Archivieren.Text = "Optionen für archivierten Anhang"
        '
        'tb_DruckPDFAnhangDateiname
        '
        Me.tb_DruckPDFAnhangDateiname.Location = New System.Drawing.Point(178, 22)
        Me.tb_DruckPDFAnhangDateiname.Name = "tb_DruckPDFAnhangDateiname"
        Me.tb_DruckPDFAnhangDateiname.ReadOnly = True
        Me.tb_DruckPDFAnhangDateiname.Size = New System.Drawing.Size(443, 23)
        Me.tb_DruckPDFAnhangDateiname.TabIndex = 0
        '
        'lbl_Header_Dateiname
        '
        Me.lbl_Header_Dateiname.Location = New System.Drawing.Point(9, 23)
        Me.lbl_Header_Dateiname.Name = "lbl_Header_Dateiname"
        Me.lbl_Header_Dateiname.Size = New System.Drawing.Size(163, 21)
        Me.lbl_Header_Dateiname.TabIndex = 46
        Me.lbl_Header_Dateiname.Text = "Dateiname:"
        Me.lbl_Header_Dateiname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_DruckPDFAnhangBezeichnung
        '
        Me.tb_DruckPDFAnhangBezeichnung.Location = New System.Drawing.Point(178, 51)
        Me.tb_DruckPDFAnhangBezeichnung.MaxLength = 250
        Me.tb_DruckPDFAnhangBezeichnung.Name = "tb_DruckPDFAnhangBezeichnung"
        Me.tb_DruckPDFAnhangBezeichnung.Size = New System.Drawing.Size(443, 23)
        Me.tb_DruckPDFAnhangBezeichnung.TabIndex = 1
        '
        'gb_Vorgang
        '
        Me.gb_Vorgang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Vorgang.Controls.Add(Me.cb_Gerätedaten_Ebene_ALLE)
        Me.gb_Vorgang.Controls.Add(Me.lbl_GerätedatenEbeneVorauswahl)
        Me.gb_Vorgang.Controls.Add(Me.tb_Gerätedaten_EbeneBeschr)
        Me.gb_Vorgang.Controls.Add(Me.cb_Gerätedaten_Ebene)
        Me.gb_Vorgang.Controls.Add(Me.lbl_Header_Geraeteebene)
        Me.gb_Vorgang.Controls.Add(Me.lbl_VorgangArtUndNr)
        Me.gb_Vorgang.Location = New System.Drawing.Point(3, 453)
        Me.gb_Vorgang.Name = "gb_Vorgang"
        Me.gb_Vorgang.Size = New System.Drawing.Size(797, 145)
        Me.gb_Vorgang.TabIndex = 5
        Me.gb_Vorgang.TabStop = False
        Me.gb_Vorgang.Text = "Optionen zum Vorgang"
        '
        'cb_Gerätedaten_Ebene_ALLE
        '
        Me.cb_Gerätedaten_Ebene_ALLE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_Gerätedaten_Ebene_ALLE.AutoSize = True
        Me.cb_Gerätedaten_Ebene_ALLE.Checked = True
        Me.cb_Gerätedaten_Ebene_ALLE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_Gerätedaten_Ebene_ALLE.Location = New System.Drawing.Point(174, 88)
        Me.cb_Gerätedaten_Ebene_ALLE.Name = "cb_Gerätedaten_Ebene_ALLE"
        Me.cb_Gerätedaten_Ebene_ALLE.Size = New System.Drawing.Size(377, 21)
        Me.cb_Gerätedaten_Ebene_ALLE.TabIndex = 50
        Me.cb_Gerätedaten_Ebene_ALLE.Text = "Alle Gerätedaten-Ebenen bei Ausdruck berücksichtigen"
        Me.cb_Gerätedaten_Ebene_ALLE.UseVisualStyleBackColor = True
        '
        'lbl_GerätedatenEbeneVorauswahl
        '
        Me.lbl_GerätedatenEbeneVorauswahl.Location = New System.Drawing.Point(171, 112)
        Me.lbl_GerätedatenEbeneVorauswahl.Name = "lbl_GerätedatenEbeneVorauswahl"
        Me.lbl_GerätedatenEbeneVorauswahl.Size = New System.Drawing.Size(450, 21)
        Me.lbl_GerätedatenEbeneVorauswahl.TabIndex = 49
        Me.lbl_GerätedatenEbeneVorauswahl.Text = "keine Geräte-Ebenen Vorauswahl getroffen"
        Me.lbl_GerätedatenEbeneVorauswahl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Gerätedaten_EbeneBeschr
        '
        Me.tb_Gerätedaten_EbeneBeschr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Gerätedaten_EbeneBeschr.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tb_Gerätedaten_EbeneBeschr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Gerätedaten_EbeneBeschr.Location = New System.Drawing.Point(438, 59)
        Me.tb_Gerätedaten_EbeneBeschr.Name = "tb_Gerätedaten_EbeneBeschr"
        Me.tb_Gerätedaten_EbeneBeschr.ReadOnly = True
        Me.tb_Gerätedaten_EbeneBeschr.Size = New System.Drawing.Size(353, 23)
        Me.tb_Gerätedaten_EbeneBeschr.TabIndex = 1
        '
        'cb_Gerätedaten_Ebene
        '
        Me.cb_Gerätedaten_Ebene.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Gerätedaten_Ebene.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cb_Gerätedaten_Ebene.FormattingEnabled = True
        Me.cb_Gerätedaten_Ebene.Location = New System.Drawing.Point(174, 58)
        Me.cb_Gerätedaten_Ebene.Name = "cb_Gerätedaten_Ebene"
        Me.cb_Gerätedaten_Ebene.Size = New System.Drawing.Size(258, 24)
        Me.cb_Gerätedaten_Ebene.TabIndex = 0
        '
        'lbl_Header_Geraeteebene
        '
        Me.lbl_Header_Geraeteebene.Location = New System.Drawing.Point(9, 59)
        Me.lbl_Header_Geraeteebene.Name = "lbl_Header_Geraeteebene"
        Me.lbl_Header_Geraeteebene.Size = New System.Drawing.Size(163, 21)
        Me.lbl_Header_Geraeteebene.TabIndex = 48
        Me.lbl_Header_Geraeteebene.Text = "Geräte-Ebene:"
        Me.lbl_Header_Geraeteebene.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_VorgangArtUndNr
        '
        Me.lbl_VorgangArtUndNr.Location = New System.Drawing.Point(9, 29)
        Me.lbl_VorgangArtUndNr.Name = "lbl_VorgangArtUndNr"
        Me.lbl_VorgangArtUndNr.Size = New System.Drawing.Size(471, 21)
        Me.lbl_VorgangArtUndNr.TabIndex = 47
        Me.lbl_VorgangArtUndNr.Text = "-"
        Me.lbl_VorgangArtUndNr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmDruckZusatzdokument
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(802, 610)
        Me.ControlBox = False
        Me.Controls.Add(Me.gb_Vorgang)
        Me.Controls.Add(Me.gb_Archivieren)
        Me.Controls.Add(Me.cb_DruckPDFAnhangArchivieren)
        Me.Controls.Add(Me.lbl_Header)
        Me.Controls.Add(Me.Grid_Formularauswahl)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(550, 400)
        Me.Name = "frmDruckZusatzdokument"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Druck Zusatzdokument"
        CType(Me.Grid_Formularauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Archivieren.ResumeLayout(False)
        Me.gb_Archivieren.PerformLayout()
        Me.gb_Vorgang.ResumeLayout(False)
        Me.gb_Vorgang.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernehmen As bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_Formularauswahl As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl_Header As System.Windows.Forms.Label
    Friend WithEvents lbl_Header_Bezeichnung As System.Windows.Forms.Label
    Friend WithEvents cb_DruckPDFAnhangArchivieren As System.Windows.Forms.CheckBox
    Friend WithEvents gb_Archivieren As System.Windows.Forms.GroupBox
    Friend WithEvents tb_DruckPDFAnhangBezeichnung As TextBox
    Friend WithEvents tb_DruckPDFAnhangDateiname As TextBox
    Friend WithEvents lbl_Header_Dateiname As Label
    Friend WithEvents gb_Vorgang As GroupBox
    Friend WithEvents lbl_VorgangArtUndNr As Label
    Friend WithEvents lbl_Header_Geraeteebene As Label
    Friend WithEvents cb_Gerätedaten_Ebene As ComboBox
    Friend WithEvents tb_Gerätedaten_EbeneBeschr As TextBox
    Friend WithEvents lbl_GerätedatenEbeneVorauswahl As Label
    Friend WithEvents cb_Gerätedaten_Ebene_ALLE As CheckBox
End Class
