<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Artikelauswahl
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
        Me.gb_Artikelauswahl = New Janus.Windows.EditControls.UIGroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_UGSLoeschen = New System.Windows.Forms.ComboBox()
        Me.but_UGSDefault = New System.Windows.Forms.Button()
        Me.tb_UGSDefault = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num_AnzTreffer = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_KatalogF8 = New System.Windows.Forms.ComboBox()
        Me.cb_KatalogF7 = New System.Windows.Forms.ComboBox()
        Me.cb_KatalogF6 = New System.Windows.Forms.ComboBox()
        Me.cb_KatalogF5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_KatalogsFunktionstasten = New System.Windows.Forms.Label()
        Me.FBD_UGS = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.gb_Artikelauswahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Artikelauswahl.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Artikelauswahl
        '
        Me.gb_Artikelauswahl.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Artikelauswahl.Controls.Add(Me.Label7)
        Me.gb_Artikelauswahl.Controls.Add(Me.cb_UGSLoeschen)
        Me.gb_Artikelauswahl.Controls.Add(Me.but_UGSDefault)
        Me.gb_Artikelauswahl.Controls.Add(Me.tb_UGSDefault)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label6)
        Me.gb_Artikelauswahl.Controls.Add(Me.num_AnzTreffer)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label5)
        Me.gb_Artikelauswahl.Controls.Add(Me.cb_KatalogF8)
        Me.gb_Artikelauswahl.Controls.Add(Me.cb_KatalogF7)
        Me.gb_Artikelauswahl.Controls.Add(Me.cb_KatalogF6)
        Me.gb_Artikelauswahl.Controls.Add(Me.cb_KatalogF5)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label4)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label3)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label2)
        Me.gb_Artikelauswahl.Controls.Add(Me.Label1)
        Me.gb_Artikelauswahl.Controls.Add(Me.lbl_KatalogsFunktionstasten)
        Me.gb_Artikelauswahl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Artikelauswahl.Location = New System.Drawing.Point(0, 0)
        Me.gb_Artikelauswahl.Name = "gb_Artikelauswahl"
        Me.gb_Artikelauswahl.Size = New System.Drawing.Size(552, 363)
        Me.gb_Artikelauswahl.TabIndex = 5
        Me.gb_Artikelauswahl.Text = "Artikelauswahl"
        Me.gb_Artikelauswahl.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(207, 23)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "nach erfolgr. Übernahme:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_UGSLoeschen
        '
        Me.cb_UGSLoeschen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_UGSLoeschen.FormattingEnabled = True
        Me.cb_UGSLoeschen.Items.AddRange(New Object() {"UGS-Datei nicht löschen", "UGS-Datei auf Rückfrage löschen", "UGS-Datei automatisch löschen"})
        Me.cb_UGSLoeschen.Location = New System.Drawing.Point(219, 211)
        Me.cb_UGSLoeschen.Name = "cb_UGSLoeschen"
        Me.cb_UGSLoeschen.Size = New System.Drawing.Size(280, 24)
        Me.cb_UGSLoeschen.TabIndex = 27
        '
        'but_UGSDefault
        '
        Me.but_UGSDefault.Location = New System.Drawing.Point(505, 182)
        Me.but_UGSDefault.Name = "but_UGSDefault"
        Me.but_UGSDefault.Size = New System.Drawing.Size(34, 23)
        Me.but_UGSDefault.TabIndex = 26
        Me.but_UGSDefault.Text = "..."
        Me.but_UGSDefault.UseVisualStyleBackColor = True
        '
        'tb_UGSDefault
        '
        Me.tb_UGSDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_UGSDefault.Location = New System.Drawing.Point(219, 183)
        Me.tb_UGSDefault.Name = "tb_UGSDefault"
        Me.tb_UGSDefault.ReadOnly = True
        Me.tb_UGSDefault.Size = New System.Drawing.Size(280, 22)
        Me.tb_UGSDefault.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 182)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(207, 23)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Default-Pfad UGS:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'num_AnzTreffer
        '
        Me.num_AnzTreffer.Location = New System.Drawing.Point(219, 146)
        Me.num_AnzTreffer.Maximum = 9999
        Me.num_AnzTreffer.Minimum = 10
        Me.num_AnzTreffer.Name = "num_AnzTreffer"
        Me.num_AnzTreffer.Size = New System.Drawing.Size(117, 22)
        Me.num_AnzTreffer.TabIndex = 23
        Me.num_AnzTreffer.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        Me.num_AnzTreffer.Value = 50
        Me.num_AnzTreffer.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(207, 23)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Max. Anzahl Suchtreffer:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_KatalogF8
        '
        Me.cb_KatalogF8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_KatalogF8.FormattingEnabled = True
        Me.cb_KatalogF8.Location = New System.Drawing.Point(219, 110)
        Me.cb_KatalogF8.Name = "cb_KatalogF8"
        Me.cb_KatalogF8.Size = New System.Drawing.Size(117, 24)
        Me.cb_KatalogF8.TabIndex = 21
        '
        'cb_KatalogF7
        '
        Me.cb_KatalogF7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_KatalogF7.FormattingEnabled = True
        Me.cb_KatalogF7.Location = New System.Drawing.Point(219, 85)
        Me.cb_KatalogF7.Name = "cb_KatalogF7"
        Me.cb_KatalogF7.Size = New System.Drawing.Size(117, 24)
        Me.cb_KatalogF7.TabIndex = 20
        '
        'cb_KatalogF6
        '
        Me.cb_KatalogF6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_KatalogF6.FormattingEnabled = True
        Me.cb_KatalogF6.Location = New System.Drawing.Point(219, 60)
        Me.cb_KatalogF6.Name = "cb_KatalogF6"
        Me.cb_KatalogF6.Size = New System.Drawing.Size(117, 24)
        Me.cb_KatalogF6.TabIndex = 19
        '
        'cb_KatalogF5
        '
        Me.cb_KatalogF5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_KatalogF5.FormattingEnabled = True
        Me.cb_KatalogF5.Location = New System.Drawing.Point(219, 35)
        Me.cb_KatalogF5.Name = "cb_KatalogF5"
        Me.cb_KatalogF5.Size = New System.Drawing.Size(117, 24)
        Me.cb_KatalogF5.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(171, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "F8:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(171, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "F7:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(171, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "F6:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(168, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "F5:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_KatalogsFunktionstasten
        '
        Me.lbl_KatalogsFunktionstasten.Location = New System.Drawing.Point(6, 35)
        Me.lbl_KatalogsFunktionstasten.Name = "lbl_KatalogsFunktionstasten"
        Me.lbl_KatalogsFunktionstasten.Size = New System.Drawing.Size(156, 23)
        Me.lbl_KatalogsFunktionstasten.TabIndex = 2
        Me.lbl_KatalogsFunktionstasten.Text = "Katalogswechsel"
        Me.lbl_KatalogsFunktionstasten.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FBD_UGS
        '
        Me.FBD_UGS.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'Einst_Artikelauswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.ControlBox = False
        Me.Controls.Add(Me.gb_Artikelauswahl)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Artikelauswahl"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Artikelauswahl"
        CType(Me.gb_Artikelauswahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Artikelauswahl.ResumeLayout(False)
        Me.gb_Artikelauswahl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Artikelauswahl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lbl_KatalogsFunktionstasten As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_KatalogF8 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_KatalogF7 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_KatalogF6 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_KatalogF5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_AnzTreffer As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tb_UGSDefault As System.Windows.Forms.TextBox
    Friend WithEvents but_UGSDefault As System.Windows.Forms.Button
    Friend WithEvents FBD_UGS As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cb_UGSLoeschen As System.Windows.Forms.ComboBox
End Class
