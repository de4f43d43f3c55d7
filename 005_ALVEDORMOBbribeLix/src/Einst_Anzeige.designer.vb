<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Anzeige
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
        Me.gb_Anzeige = New Janus.Windows.EditControls.UIGroupBox()
        Me.cb_DruckUposAusblenden = New System.Windows.Forms.CheckBox()
        Me.cb_AbschlussUposAusblenden = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_GridAutoSizeErf = New System.Windows.Forms.CheckBox()
        Me.num_GridFontSizeErf = New System.Windows.Forms.NumericUpDown()
        Me.cb_GridAutoSize = New System.Windows.Forms.CheckBox()
        Me.num_GridFontSize = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_GridAutoSizeRows = New System.Windows.Forms.CheckBox()
        Me.cb_GridAutoSizeRowsErf = New System.Windows.Forms.CheckBox()
        CType(Me.gb_Anzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Anzeige.SuspendLayout()
        CType(Me.num_GridFontSizeErf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_GridFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_Anzeige
        '
        Me.gb_Anzeige.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Anzeige.Controls.Add(Me.cb_GridAutoSizeRowsErf)
        Me.gb_Anzeige.Controls.Add(Me.cb_GridAutoSizeRows)
        Me.gb_Anzeige.Controls.Add(Me.cb_DruckUposAusblenden)
        Me.gb_Anzeige.Controls.Add(Me.cb_AbschlussUposAusblenden)
        Me.gb_Anzeige.Controls.Add(Me.Label3)
        Me.gb_Anzeige.Controls.Add(Me.Label2)
        Me.gb_Anzeige.Controls.Add(Me.Label1)
        Me.gb_Anzeige.Controls.Add(Me.cb_GridAutoSizeErf)
        Me.gb_Anzeige.Controls.Add(Me.num_GridFontSizeErf)
        Me.gb_Anzeige.Controls.Add(Me.cb_GridAutoSize)
        Me.gb_Anzeige.Controls.Add(Me.num_GridFontSize)
        Me.gb_Anzeige.Controls.Add(Me.Label5)
        Me.gb_Anzeige.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Anzeige.Location = New System.Drawing.Point(0, 0)
        Me.gb_Anzeige.Name = "gb_Anzeige"
        Me.gb_Anzeige.Size = New System.Drawing.Size(744, 468)
        Me.gb_Anzeige.TabIndex = 4
        Me.gb_Anzeige.Text = "Anzeige-Einstellungen"
        Me.gb_Anzeige.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2010
        '
        'cb_DruckUposAusblenden
        '
        Me.cb_DruckUposAusblenden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_DruckUposAusblenden.Location = New System.Drawing.Point(217, 287)
        Me.cb_DruckUposAusblenden.Name = "cb_DruckUposAusblenden"
        Me.cb_DruckUposAusblenden.Size = New System.Drawing.Size(503, 30)
        Me.cb_DruckUposAusblenden.TabIndex = 31
        Me.cb_DruckUposAusblenden.Text = "Unterpositionen nicht an das Druckformular übergeben"
        Me.cb_DruckUposAusblenden.UseVisualStyleBackColor = True
        '
        'cb_AbschlussUposAusblenden
        '
        Me.cb_AbschlussUposAusblenden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_AbschlussUposAusblenden.Location = New System.Drawing.Point(217, 251)
        Me.cb_AbschlussUposAusblenden.Name = "cb_AbschlussUposAusblenden"
        Me.cb_AbschlussUposAusblenden.Size = New System.Drawing.Size(503, 30)
        Me.cb_AbschlussUposAusblenden.TabIndex = 30
        Me.cb_AbschlussUposAusblenden.Text = "Unterpositionen in der Zusammenfassung ausblenden"
        Me.cb_AbschlussUposAusblenden.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 251)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 23)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Auftragsabschluss:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(294, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 23)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "in Erfassungs-Tabellen"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(294, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 23)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "in Übersichts-Tabellen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_GridAutoSizeErf
        '
        Me.cb_GridAutoSizeErf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_GridAutoSizeErf.Checked = True
        Me.cb_GridAutoSizeErf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_GridAutoSizeErf.Location = New System.Drawing.Point(217, 150)
        Me.cb_GridAutoSizeErf.Name = "cb_GridAutoSizeErf"
        Me.cb_GridAutoSizeErf.Size = New System.Drawing.Size(515, 30)
        Me.cb_GridAutoSizeErf.TabIndex = 26
        Me.cb_GridAutoSizeErf.Text = "Automatische Grössenanpassung von Tabellen-Spalten"
        Me.cb_GridAutoSizeErf.UseVisualStyleBackColor = True
        '
        'num_GridFontSizeErf
        '
        Me.num_GridFontSizeErf.Location = New System.Drawing.Point(189, 121)
        Me.num_GridFontSizeErf.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.num_GridFontSizeErf.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.num_GridFontSizeErf.Name = "num_GridFontSizeErf"
        Me.num_GridFontSizeErf.Size = New System.Drawing.Size(99, 23)
        Me.num_GridFontSizeErf.TabIndex = 25
        Me.num_GridFontSizeErf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_GridFontSizeErf.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'cb_GridAutoSize
        '
        Me.cb_GridAutoSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_GridAutoSize.Checked = True
        Me.cb_GridAutoSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_GridAutoSize.Location = New System.Drawing.Point(217, 51)
        Me.cb_GridAutoSize.Name = "cb_GridAutoSize"
        Me.cb_GridAutoSize.Size = New System.Drawing.Size(521, 30)
        Me.cb_GridAutoSize.TabIndex = 24
        Me.cb_GridAutoSize.Text = "Automatische Grössenanpassung von Tabellen-Spalten"
        Me.cb_GridAutoSize.UseVisualStyleBackColor = True
        '
        'num_GridFontSize
        '
        Me.num_GridFontSize.Location = New System.Drawing.Point(189, 22)
        Me.num_GridFontSize.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.num_GridFontSize.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.num_GridFontSize.Name = "num_GridFontSize"
        Me.num_GridFontSize.Size = New System.Drawing.Size(99, 23)
        Me.num_GridFontSize.TabIndex = 23
        Me.num_GridFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_GridFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 23)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Schriftgrösse:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_GridAutoSizeRows
        '
        Me.cb_GridAutoSizeRows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_GridAutoSizeRows.Location = New System.Drawing.Point(217, 87)
        Me.cb_GridAutoSizeRows.Name = "cb_GridAutoSizeRows"
        Me.cb_GridAutoSizeRows.Size = New System.Drawing.Size(521, 30)
        Me.cb_GridAutoSizeRows.TabIndex = 32
        Me.cb_GridAutoSizeRows.Text = "Automatische Grössenanpassung von Tabellen-Zeilen"
        Me.cb_GridAutoSizeRows.UseVisualStyleBackColor = True
        '
        'cb_GridAutoSizeRowsErf
        '
        Me.cb_GridAutoSizeRowsErf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cb_GridAutoSizeRowsErf.Location = New System.Drawing.Point(217, 186)
        Me.cb_GridAutoSizeRowsErf.Name = "cb_GridAutoSizeRowsErf"
        Me.cb_GridAutoSizeRowsErf.Size = New System.Drawing.Size(521, 30)
        Me.cb_GridAutoSizeRowsErf.TabIndex = 33
        Me.cb_GridAutoSizeRowsErf.Text = "Automatische Grössenanpassung von Tabellen-Zeilen"
        Me.cb_GridAutoSizeRowsErf.UseVisualStyleBackColor = True
        '
        'Einst_Anzeige
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(744, 468)
        Me.Controls.Add(Me.gb_Anzeige)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Anzeige"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Anzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Anzeige.ResumeLayout(False)
        CType(Me.num_GridFontSizeErf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_GridFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Anzeige As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cb_GridAutoSize As System.Windows.Forms.CheckBox
    Friend WithEvents num_GridFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_GridAutoSizeErf As System.Windows.Forms.CheckBox
    Friend WithEvents num_GridFontSizeErf As System.Windows.Forms.NumericUpDown
    Friend WithEvents cb_DruckUposAusblenden As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AbschlussUposAusblenden As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_GridAutoSizeRowsErf As System.Windows.Forms.CheckBox
    Friend WithEvents cb_GridAutoSizeRows As System.Windows.Forms.CheckBox
End Class
