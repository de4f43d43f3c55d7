<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOeffnenUeberwacht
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOeffnenUeberwacht))
        Me.but_Verwerfen = New Janus.Windows.EditControls.UIButton()
        Me.but_Uebernehmen = New Janus.Windows.EditControls.UIButton()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.tb_UeberwAktionen = New System.Windows.Forms.TextBox()
        Me.lbl_UeberwZugriff = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_UeberwZugriffMeldung = New System.Windows.Forms.Label()
        Me.tb_UeberwPfad = New System.Windows.Forms.TextBox()
        Me.gb_Dateiüberwachung = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.but_AuszuführendeArbeiten = New System.Windows.Forms.Button()
        Me.tb_AuszuführendeArbeiten = New System.Windows.Forms.TextBox()
        Me.but_Rechnungsadresse = New System.Windows.Forms.Button()
        Me.tb_Rechnungsadresse = New System.Windows.Forms.TextBox()
        Me.but_Lieferadresse = New System.Windows.Forms.Button()
        Me.tb_Lieferadresse = New System.Windows.Forms.TextBox()
        Me.but_Datum = New System.Windows.Forms.Button()
        Me.tb_Datum = New System.Windows.Forms.TextBox()
        Me.but_Monteurname = New System.Windows.Forms.Button()
        Me.tb_Monteurname = New System.Windows.Forms.TextBox()
        Me.but_Vorgangsnummer = New System.Windows.Forms.Button()
        Me.tb_Vorgangsnummer = New System.Windows.Forms.TextBox()
        Me.but_Montageauftragsnummer = New System.Windows.Forms.Button()
        Me.tb_Montageauftragsnummer = New System.Windows.Forms.TextBox()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Dateiüberwachung.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Verwerfen
        '
        Me.but_Verwerfen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ImageAndText
        Me.but_Verwerfen.Icon = CType(resources.GetObject("but_Verwerfen.Icon"), System.Drawing.Icon)
        Me.but_Verwerfen.Image = My.Resources.Resources.harddisk
        Me.but_Verwerfen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Verwerfen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Verwerfen.Location = New System.Drawing.Point(159, 3)
        Me.but_Verwerfen.Name = "but_Verwerfen"
        Me.but_Verwerfen.Size = New System.Drawing.Size(150, 29)
        Me.but_Verwerfen.TabIndex = 8
        Me.but_Verwerfen.Text = "Verwerfen"
        Me.but_Verwerfen.VisualStyle = Janus.Windows.UI.VisualStyle.Windows7
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.ImageAndText
        Me.but_Uebernehmen.Icon = CType(resources.GetObject("but_Uebernehmen.Icon"), System.Drawing.Icon)
        Me.but_Uebernehmen.Image = My.Resources.Resources.harddisk_add
        Me.but_Uebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Uebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernehmen.Location = New System.Drawing.Point(3, 3)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernehmen.TabIndex = 7
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Windows7
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'tb_UeberwAktionen
        '
        Me.tb_UeberwAktionen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_UeberwAktionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_UeberwAktionen.Location = New System.Drawing.Point(6, 51)
        Me.tb_UeberwAktionen.Multiline = True
        Me.tb_UeberwAktionen.Name = "tb_UeberwAktionen"
        Me.tb_UeberwAktionen.ReadOnly = True
        Me.tb_UeberwAktionen.Size = New System.Drawing.Size(392, 325)
        Me.tb_UeberwAktionen.TabIndex = 9
        '
        'lbl_UeberwZugriff
        '
        Me.lbl_UeberwZugriff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_UeberwZugriff.Location = New System.Drawing.Point(15, 379)
        Me.lbl_UeberwZugriff.Name = "lbl_UeberwZugriff"
        Me.lbl_UeberwZugriff.Size = New System.Drawing.Size(383, 22)
        Me.lbl_UeberwZugriff.TabIndex = 10
        Me.lbl_UeberwZugriff.Text = "Zugriffsüberwachung ..."
        '
        'Timer1
        '
        '
        'lbl_UeberwZugriffMeldung
        '
        Me.lbl_UeberwZugriffMeldung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_UeberwZugriffMeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_UeberwZugriffMeldung.Location = New System.Drawing.Point(15, 401)
        Me.lbl_UeberwZugriffMeldung.Name = "lbl_UeberwZugriffMeldung"
        Me.lbl_UeberwZugriffMeldung.Size = New System.Drawing.Size(383, 50)
        Me.lbl_UeberwZugriffMeldung.TabIndex = 11
        Me.lbl_UeberwZugriffMeldung.Text = "-"
        '
        'tb_UeberwPfad
        '
        Me.tb_UeberwPfad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_UeberwPfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_UeberwPfad.Location = New System.Drawing.Point(6, 22)
        Me.tb_UeberwPfad.Name = "tb_UeberwPfad"
        Me.tb_UeberwPfad.ReadOnly = True
        Me.tb_UeberwPfad.Size = New System.Drawing.Size(392, 20)
        Me.tb_UeberwPfad.TabIndex = 12
        '
        'gb_Dateiüberwachung
        '
        Me.gb_Dateiüberwachung.Controls.Add(Me.tb_UeberwPfad)
        Me.gb_Dateiüberwachung.Controls.Add(Me.tb_UeberwAktionen)
        Me.gb_Dateiüberwachung.Controls.Add(Me.lbl_UeberwZugriffMeldung)
        Me.gb_Dateiüberwachung.Controls.Add(Me.lbl_UeberwZugriff)
        Me.gb_Dateiüberwachung.Location = New System.Drawing.Point(3, 38)
        Me.gb_Dateiüberwachung.Name = "gb_Dateiüberwachung"
        Me.gb_Dateiüberwachung.Size = New System.Drawing.Size(404, 454)
        Me.gb_Dateiüberwachung.TabIndex = 13
        Me.gb_Dateiüberwachung.TabStop = False
        Me.gb_Dateiüberwachung.Text = "Dateiüberwachung"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.but_AuszuführendeArbeiten)
        Me.GroupBox1.Controls.Add(Me.tb_AuszuführendeArbeiten)
        Me.GroupBox1.Controls.Add(Me.but_Rechnungsadresse)
        Me.GroupBox1.Controls.Add(Me.tb_Rechnungsadresse)
        Me.GroupBox1.Controls.Add(Me.but_Lieferadresse)
        Me.GroupBox1.Controls.Add(Me.tb_Lieferadresse)
        Me.GroupBox1.Controls.Add(Me.but_Datum)
        Me.GroupBox1.Controls.Add(Me.tb_Datum)
        Me.GroupBox1.Controls.Add(Me.but_Monteurname)
        Me.GroupBox1.Controls.Add(Me.tb_Monteurname)
        Me.GroupBox1.Controls.Add(Me.but_Vorgangsnummer)
        Me.GroupBox1.Controls.Add(Me.tb_Vorgangsnummer)
        Me.GroupBox1.Controls.Add(Me.but_Montageauftragsnummer)
        Me.GroupBox1.Controls.Add(Me.tb_Montageauftragsnummer)
        Me.GroupBox1.Location = New System.Drawing.Point(413, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(405, 454)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Zwischenablage Assistent"
        '
        'but_AuszuführendeArbeiten
        '
        Me.but_AuszuführendeArbeiten.Location = New System.Drawing.Point(258, 300)
        Me.but_AuszuführendeArbeiten.Name = "but_AuszuführendeArbeiten"
        Me.but_AuszuführendeArbeiten.Size = New System.Drawing.Size(59, 39)
        Me.but_AuszuführendeArbeiten.TabIndex = 13
        Me.but_AuszuführendeArbeiten.Text = "Strg-C"
        Me.but_AuszuführendeArbeiten.UseVisualStyleBackColor = True
        '
        'tb_AuszuführendeArbeiten
        '
        Me.tb_AuszuführendeArbeiten.Location = New System.Drawing.Point(16, 300)
        Me.tb_AuszuführendeArbeiten.Multiline = True
        Me.tb_AuszuführendeArbeiten.Name = "tb_AuszuführendeArbeiten"
        Me.tb_AuszuführendeArbeiten.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_AuszuführendeArbeiten.Size = New System.Drawing.Size(236, 46)
        Me.tb_AuszuführendeArbeiten.TabIndex = 12
        '
        'but_Rechnungsadresse
        '
        Me.but_Rechnungsadresse.Location = New System.Drawing.Point(258, 247)
        Me.but_Rechnungsadresse.Name = "but_Rechnungsadresse"
        Me.but_Rechnungsadresse.Size = New System.Drawing.Size(59, 39)
        Me.but_Rechnungsadresse.TabIndex = 11
        Me.but_Rechnungsadresse.Text = "Strg-C"
        Me.but_Rechnungsadresse.UseVisualStyleBackColor = True
        '
        'tb_Rechnungsadresse
        '
        Me.tb_Rechnungsadresse.Location = New System.Drawing.Point(16, 255)
        Me.tb_Rechnungsadresse.Name = "tb_Rechnungsadresse"
        Me.tb_Rechnungsadresse.Size = New System.Drawing.Size(236, 23)
        Me.tb_Rechnungsadresse.TabIndex = 10
        '
        'but_Lieferadresse
        '
        Me.but_Lieferadresse.Location = New System.Drawing.Point(258, 202)
        Me.but_Lieferadresse.Name = "but_Lieferadresse"
        Me.but_Lieferadresse.Size = New System.Drawing.Size(59, 39)
        Me.but_Lieferadresse.TabIndex = 9
        Me.but_Lieferadresse.Text = "Strg-C"
        Me.but_Lieferadresse.UseVisualStyleBackColor = True
        '
        'tb_Lieferadresse
        '
        Me.tb_Lieferadresse.Location = New System.Drawing.Point(16, 210)
        Me.tb_Lieferadresse.Name = "tb_Lieferadresse"
        Me.tb_Lieferadresse.Size = New System.Drawing.Size(236, 23)
        Me.tb_Lieferadresse.TabIndex = 8
        '
        'but_Datum
        '
        Me.but_Datum.Location = New System.Drawing.Point(258, 157)
        Me.but_Datum.Name = "but_Datum"
        Me.but_Datum.Size = New System.Drawing.Size(59, 39)
        Me.but_Datum.TabIndex = 7
        Me.but_Datum.Text = "Strg-C"
        Me.but_Datum.UseVisualStyleBackColor = True
        '
        'tb_Datum
        '
        Me.tb_Datum.Location = New System.Drawing.Point(16, 165)
        Me.tb_Datum.Name = "tb_Datum"
        Me.tb_Datum.Size = New System.Drawing.Size(236, 23)
        Me.tb_Datum.TabIndex = 6
        '
        'but_Monteurname
        '
        Me.but_Monteurname.Location = New System.Drawing.Point(258, 112)
        Me.but_Monteurname.Name = "but_Monteurname"
        Me.but_Monteurname.Size = New System.Drawing.Size(59, 39)
        Me.but_Monteurname.TabIndex = 5
        Me.but_Monteurname.Text = "Strg-C"
        Me.but_Monteurname.UseVisualStyleBackColor = True
        '
        'tb_Monteurname
        '
        Me.tb_Monteurname.Location = New System.Drawing.Point(16, 120)
        Me.tb_Monteurname.Name = "tb_Monteurname"
        Me.tb_Monteurname.Size = New System.Drawing.Size(236, 23)
        Me.tb_Monteurname.TabIndex = 4
        '
        'but_Vorgangsnummer
        '
        Me.but_Vorgangsnummer.Location = New System.Drawing.Point(258, 67)
        Me.but_Vorgangsnummer.Name = "but_Vorgangsnummer"
        Me.but_Vorgangsnummer.Size = New System.Drawing.Size(59, 39)
        Me.but_Vorgangsnummer.TabIndex = 3
        Me.but_Vorgangsnummer.Text = "Strg-C"
        Me.but_Vorgangsnummer.UseVisualStyleBackColor = True
        '
        'tb_Vorgangsnummer
        '
        Me.tb_Vorgangsnummer.Location = New System.Drawing.Point(16, 77)
        Me.tb_Vorgangsnummer.Name = "tb_Vorgangsnummer"
        Me.tb_Vorgangsnummer.Size = New System.Drawing.Size(236, 23)
        Me.tb_Vorgangsnummer.TabIndex = 2
        '
        'but_Montageauftragsnummer
        '
        Me.but_Montageauftragsnummer.Location = New System.Drawing.Point(258, 22)
        Me.but_Montageauftragsnummer.Name = "but_Montageauftragsnummer"
        Me.but_Montageauftragsnummer.Size = New System.Drawing.Size(59, 39)
        Me.but_Montageauftragsnummer.TabIndex = 1
        Me.but_Montageauftragsnummer.Text = "Strg-C"
        Me.but_Montageauftragsnummer.UseVisualStyleBackColor = True
        '
        'tb_Montageauftragsnummer
        '
        Me.tb_Montageauftragsnummer.Location = New System.Drawing.Point(16, 32)
        Me.tb_Montageauftragsnummer.Name = "tb_Montageauftragsnummer"
        Me.tb_Montageauftragsnummer.Size = New System.Drawing.Size(236, 23)
        Me.tb_Montageauftragsnummer.TabIndex = 0
        '
        'frmOeffnenUeberwacht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(824, 502)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gb_Dateiüberwachung)
        Me.Controls.Add(Me.but_Verwerfen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(830, 530)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(830, 530)
        Me.Name = "frmOeffnenUeberwacht"
        Me.ShowInTaskbar = False
        Me.Text = "Überwachtes Öffnen eines Anhangs"
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Dateiüberwachung.ResumeLayout(False)
        Me.gb_Dateiüberwachung.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents but_Verwerfen As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_Uebernehmen As Janus.Windows.EditControls.UIButton
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents tb_UeberwAktionen As System.Windows.Forms.TextBox
    Friend WithEvents lbl_UeberwZugriff As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbl_UeberwZugriffMeldung As System.Windows.Forms.Label
    Friend WithEvents tb_UeberwPfad As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents gb_Dateiüberwachung As GroupBox
    Friend WithEvents but_Datum As Button
    Friend WithEvents tb_Datum As TextBox
    Friend WithEvents but_Monteurname As Button
    Friend WithEvents tb_Monteurname As TextBox
    Friend WithEvents but_Vorgangsnummer As Button
    Friend WithEvents tb_Vorgangsnummer As TextBox
    Friend WithEvents but_Montageauftragsnummer As Button
    Friend WithEvents tb_Montageauftragsnummer As TextBox
    Friend WithEvents but_AuszuführendeArbeiten As Button
    Friend WithEvents tb_AuszuführendeArbeiten As TextBox
    Friend WithEvents but_Rechnungsadresse As Button
    Friend WithEvents tb_Rechnungsadresse As TextBox
    Friend WithEvents but_Lieferadresse As Button
    Friend WithEvents tb_Lieferadresse As TextBox
End Class
