<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmW2EditField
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmW2EditField))
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Uebernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Eingabetext = New System.Windows.Forms.TextBox()
        Me.lbl_Eingabetext = New System.Windows.Forms.Label()
        Me.cb_Auswahlfeld = New System.Windows.Forms.ComboBox()
        Me.llbl_Reset = New System.Windows.Forms.LinkLabel()
        Me.llbl_AddArtikel = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Abbrechen.Image = My.Resources.Resources.element_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 5
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bricht die Übernahme der Änderungen ab"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Uebernahme
        '
        Me.but_Uebernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Uebernahme.Image = My.Resources.Resources.element_ok
        Me.but_Uebernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Uebernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernahme.Location = New System.Drawing.Point(2, 2)
        Me.but_Uebernahme.Name = "but_Uebernahme"
        Me.but_Uebernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernahme.TabIndex = 4
        Me.but_Uebernahme.Text = "Übernehmen"
        Me.but_Uebernahme.ToolTipText = "Übernimmt die Änderungen"
        Me.but_Uebernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_Eingabetext
        '
        Me.tb_Eingabetext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Eingabetext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Eingabetext.Location = New System.Drawing.Point(12, 82)
        Me.tb_Eingabetext.Multiline = True
        Me.tb_Eingabetext.Name = "tb_Eingabetext"
        Me.tb_Eingabetext.Size = New System.Drawing.Size(560, 144)
        Me.tb_Eingabetext.TabIndex = 6
        '
        'lbl_Eingabetext
        '
        Me.lbl_Eingabetext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Eingabetext.Location = New System.Drawing.Point(12, 52)
        Me.lbl_Eingabetext.Name = "lbl_Eingabetext"
        Me.lbl_Eingabetext.Size = New System.Drawing.Size(560, 27)
        Me.lbl_Eingabetext.TabIndex = 12
        Me.lbl_Eingabetext.Text = "Neuer Wert:"
        Me.lbl_Eingabetext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_Auswahlfeld
        '
        Me.cb_Auswahlfeld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_Auswahlfeld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Auswahlfeld.FormattingEnabled = True
        Me.cb_Auswahlfeld.Location = New System.Drawing.Point(288, 55)
        Me.cb_Auswahlfeld.Name = "cb_Auswahlfeld"
        Me.cb_Auswahlfeld.Size = New System.Drawing.Size(284, 24)
        Me.cb_Auswahlfeld.TabIndex = 13
        Me.cb_Auswahlfeld.Visible = False
        '
        'llbl_Reset
        '
        Me.llbl_Reset.AutoSize = True
        Me.llbl_Reset.Location = New System.Drawing.Point(12, 236)
        Me.llbl_Reset.Name = "llbl_Reset"
        Me.llbl_Reset.Size = New System.Drawing.Size(178, 16)
        Me.llbl_Reset.TabIndex = 14
        Me.llbl_Reset.TabStop = True
        Me.llbl_Reset.Text = "Eingetragene Artikel löschen"
        Me.llbl_Reset.Visible = False
        '
        'llbl_AddArtikel
        '
        Me.llbl_AddArtikel.AutoSize = True
        Me.llbl_AddArtikel.Location = New System.Drawing.Point(247, 236)
        Me.llbl_AddArtikel.Name = "llbl_AddArtikel"
        Me.llbl_AddArtikel.Size = New System.Drawing.Size(160, 16)
        Me.llbl_AddArtikel.TabIndex = 15
        Me.llbl_AddArtikel.TabStop = True
        Me.llbl_AddArtikel.Text = "Weitere Artikel hinzufügen"
        Me.llbl_AddArtikel.Visible = False
        '
        'frmW2EditField
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(584, 261)
        Me.Controls.Add(Me.llbl_AddArtikel)
        Me.Controls.Add(Me.llbl_Reset)
        Me.Controls.Add(Me.cb_Auswahlfeld)
        Me.Controls.Add(Me.lbl_Eingabetext)
        Me.Controls.Add(Me.tb_Eingabetext)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Uebernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(600, 300)
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "frmW2EditField"
        Me.Text = "Anlagedaten ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Uebernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Eingabetext As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Eingabetext As System.Windows.Forms.Label
    Friend WithEvents cb_Auswahlfeld As System.Windows.Forms.ComboBox
    Friend WithEvents llbl_Reset As System.Windows.Forms.LinkLabel
    Friend WithEvents llbl_AddArtikel As System.Windows.Forms.LinkLabel
End Class
