<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Einst_Anhänge
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.gb_Personal = New Janus.Windows.EditControls.UIGroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rb_TempDokumente = New System.Windows.Forms.RadioButton()
        Me.rb_TempTemp = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb_BildSystempfad = New System.Windows.Forms.RadioButton()
        Me.rb_BildBenutzerpfad = New System.Windows.Forms.RadioButton()
        Me.but_NichtUeberwachtOeffnenAdd = New System.Windows.Forms.Button()
        Me.tb_NichtUeberwachtOeffnenAdd = New System.Windows.Forms.TextBox()
        Me.cb_IntTXT = New System.Windows.Forms.CheckBox()
        Me.cb_IntRTF = New System.Windows.Forms.CheckBox()
        Me.cb_IntDOC = New System.Windows.Forms.CheckBox()
        Me.cb_IntDOCX = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.clb_NichtUeberwachtOeffnen = New System.Windows.Forms.CheckedListBox()
        Me.cb_BilderNachUebernahmeLoeschen = New System.Windows.Forms.CheckBox()
        Me.but_ChecklistenDefault = New System.Windows.Forms.Button()
        Me.tb_ChecklistenDefault = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.but_BilderDefault = New System.Windows.Forms.Button()
        Me.tb_BilderDefault = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.gb_Personal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Personal.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Personal
        '
        Me.gb_Personal.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Personal.Controls.Add(Me.Panel2)
        Me.gb_Personal.Controls.Add(Me.Panel1)
        Me.gb_Personal.Controls.Add(Me.but_NichtUeberwachtOeffnenAdd)
        Me.gb_Personal.Controls.Add(Me.tb_NichtUeberwachtOeffnenAdd)
        Me.gb_Personal.Controls.Add(Me.cb_IntTXT)
        Me.gb_Personal.Controls.Add(Me.cb_IntRTF)
        Me.gb_Personal.Controls.Add(Me.cb_IntDOC)
        Me.gb_Personal.Controls.Add(Me.cb_IntDOCX)
        Me.gb_Personal.Controls.Add(Me.Label5)
        Me.gb_Personal.Controls.Add(Me.Label3)
        Me.gb_Personal.Controls.Add(Me.Label2)
        Me.gb_Personal.Controls.Add(Me.clb_NichtUeberwachtOeffnen)
        Me.gb_Personal.Controls.Add(Me.cb_BilderNachUebernahmeLoeschen)
        Me.gb_Personal.Controls.Add(Me.but_ChecklistenDefault)
        Me.gb_Personal.Controls.Add(Me.tb_ChecklistenDefault)
        Me.gb_Personal.Controls.Add(Me.Label1)
        Me.gb_Personal.Controls.Add(Me.Label4)
        Me.gb_Personal.Controls.Add(Me.but_BilderDefault)
        Me.gb_Personal.Controls.Add(Me.tb_BilderDefault)
        Me.gb_Personal.Controls.Add(Me.Label6)
        Me.gb_Personal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Personal.Location = New System.Drawing.Point(0, 0)
        Me.gb_Personal.Name = "gb_Personal"
        Me.gb_Personal.Size = New System.Drawing.Size(552, 363)
        Me.gb_Personal.TabIndex = 5
        Me.gb_Personal.Text = "Anhänge"
        Me.gb_Personal.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rb_TempDokumente)
        Me.Panel2.Controls.Add(Me.rb_TempTemp)
        Me.Panel2.Location = New System.Drawing.Point(221, 170)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(248, 58)
        Me.Panel2.TabIndex = 55
        '
        'rb_TempDokumente
        '
        Me.rb_TempDokumente.AutoSize = True
        Me.rb_TempDokumente.Checked = True
        Me.rb_TempDokumente.Location = New System.Drawing.Point(3, 5)
        Me.rb_TempDokumente.Name = "rb_TempDokumente"
        Me.rb_TempDokumente.Size = New System.Drawing.Size(192, 20)
        Me.rb_TempDokumente.TabIndex = 45
        Me.rb_TempDokumente.TabStop = True
        Me.rb_TempDokumente.Text = "Systemordner ""Dokumente"""
        Me.rb_TempDokumente.UseVisualStyleBackColor = True
        '
        'rb_TempTemp
        '
        Me.rb_TempTemp.AutoSize = True
        Me.rb_TempTemp.Location = New System.Drawing.Point(3, 30)
        Me.rb_TempTemp.Name = "rb_TempTemp"
        Me.rb_TempTemp.Size = New System.Drawing.Size(153, 20)
        Me.rb_TempTemp.TabIndex = 46
        Me.rb_TempTemp.Text = "Systemordner ""temp"""
        Me.rb_TempTemp.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_BildSystempfad)
        Me.Panel1.Controls.Add(Me.rb_BildBenutzerpfad)
        Me.Panel1.Location = New System.Drawing.Point(223, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(323, 54)
        Me.Panel1.TabIndex = 54
        '
        'rb_BildSystempfad
        '
        Me.rb_BildSystempfad.AutoSize = True
        Me.rb_BildSystempfad.Checked = True
        Me.rb_BildSystempfad.Location = New System.Drawing.Point(3, 7)
        Me.rb_BildSystempfad.Name = "rb_BildSystempfad"
        Me.rb_BildSystempfad.Size = New System.Drawing.Size(158, 20)
        Me.rb_BildSystempfad.TabIndex = 36
        Me.rb_BildSystempfad.TabStop = True
        Me.rb_BildSystempfad.Text = "Systemordner ""Bilder"""
        Me.rb_BildSystempfad.UseVisualStyleBackColor = True
        '
        'rb_BildBenutzerpfad
        '
        Me.rb_BildBenutzerpfad.AutoSize = True
        Me.rb_BildBenutzerpfad.Location = New System.Drawing.Point(3, 32)
        Me.rb_BildBenutzerpfad.Name = "rb_BildBenutzerpfad"
        Me.rb_BildBenutzerpfad.Size = New System.Drawing.Size(153, 20)
        Me.rb_BildBenutzerpfad.TabIndex = 37
        Me.rb_BildBenutzerpfad.Text = "Eigener Default-Pfad:"
        Me.rb_BildBenutzerpfad.UseVisualStyleBackColor = True
        '
        'but_NichtUeberwachtOeffnenAdd
        '
        Me.but_NichtUeberwachtOeffnenAdd.Location = New System.Drawing.Point(413, 293)
        Me.but_NichtUeberwachtOeffnenAdd.Name = "but_NichtUeberwachtOeffnenAdd"
        Me.but_NichtUeberwachtOeffnenAdd.Size = New System.Drawing.Size(34, 23)
        Me.but_NichtUeberwachtOeffnenAdd.TabIndex = 53
        Me.but_NichtUeberwachtOeffnenAdd.Text = "+"
        Me.but_NichtUeberwachtOeffnenAdd.UseVisualStyleBackColor = True
        '
        'tb_NichtUeberwachtOeffnenAdd
        '
        Me.tb_NichtUeberwachtOeffnenAdd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_NichtUeberwachtOeffnenAdd.Location = New System.Drawing.Point(413, 265)
        Me.tb_NichtUeberwachtOeffnenAdd.MaxLength = 6
        Me.tb_NichtUeberwachtOeffnenAdd.Name = "tb_NichtUeberwachtOeffnenAdd"
        Me.tb_NichtUeberwachtOeffnenAdd.Size = New System.Drawing.Size(90, 22)
        Me.tb_NichtUeberwachtOeffnenAdd.TabIndex = 52
        '
        'cb_IntTXT
        '
        Me.cb_IntTXT.AutoSize = True
        Me.cb_IntTXT.Location = New System.Drawing.Point(413, 234)
        Me.cb_IntTXT.Name = "cb_IntTXT"
        Me.cb_IntTXT.Size = New System.Drawing.Size(53, 20)
        Me.cb_IntTXT.TabIndex = 51
        Me.cb_IntTXT.Text = "TXT"
        Me.cb_IntTXT.UseVisualStyleBackColor = True
        '
        'cb_IntRTF
        '
        Me.cb_IntRTF.AutoSize = True
        Me.cb_IntRTF.Location = New System.Drawing.Point(353, 234)
        Me.cb_IntRTF.Name = "cb_IntRTF"
        Me.cb_IntRTF.Size = New System.Drawing.Size(54, 20)
        Me.cb_IntRTF.TabIndex = 50
        Me.cb_IntRTF.Text = "RTF"
        Me.cb_IntRTF.UseVisualStyleBackColor = True
        '
        'cb_IntDOC
        '
        Me.cb_IntDOC.AutoSize = True
        Me.cb_IntDOC.Location = New System.Drawing.Point(291, 234)
        Me.cb_IntDOC.Name = "cb_IntDOC"
        Me.cb_IntDOC.Size = New System.Drawing.Size(56, 20)
        Me.cb_IntDOC.TabIndex = 49
        Me.cb_IntDOC.Text = "DOC"
        Me.cb_IntDOC.UseVisualStyleBackColor = True
        '
        'cb_IntDOCX
        '
        Me.cb_IntDOCX.AutoSize = True
        Me.cb_IntDOCX.Location = New System.Drawing.Point(221, 234)
        Me.cb_IntDOCX.Name = "cb_IntDOCX"
        Me.cb_IntDOCX.Size = New System.Drawing.Size(64, 20)
        Me.cb_IntDOCX.TabIndex = 48
        Me.cb_IntDOCX.Text = "DOCX"
        Me.cb_IntDOCX.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 232)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(207, 23)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Internen Editor verwenden:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 175)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 23)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Temp. Ordner überw. Öffnen:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 23)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Nicht überwacht Öffnen:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'clb_NichtUeberwachtOeffnen
        '
        Me.clb_NichtUeberwachtOeffnen.FormattingEnabled = True
        Me.clb_NichtUeberwachtOeffnen.Location = New System.Drawing.Point(221, 264)
        Me.clb_NichtUeberwachtOeffnen.Name = "clb_NichtUeberwachtOeffnen"
        Me.clb_NichtUeberwachtOeffnen.ScrollAlwaysVisible = True
        Me.clb_NichtUeberwachtOeffnen.Size = New System.Drawing.Size(181, 72)
        Me.clb_NichtUeberwachtOeffnen.TabIndex = 42
        '
        'cb_BilderNachUebernahmeLoeschen
        '
        Me.cb_BilderNachUebernahmeLoeschen.AutoSize = True
        Me.cb_BilderNachUebernahmeLoeschen.Location = New System.Drawing.Point(223, 100)
        Me.cb_BilderNachUebernahmeLoeschen.Name = "cb_BilderNachUebernahmeLoeschen"
        Me.cb_BilderNachUebernahmeLoeschen.Size = New System.Drawing.Size(218, 20)
        Me.cb_BilderNachUebernahmeLoeschen.TabIndex = 41
        Me.cb_BilderNachUebernahmeLoeschen.Text = "Bilder nach Übernahme löschen"
        Me.cb_BilderNachUebernahmeLoeschen.UseVisualStyleBackColor = True
        '
        'but_ChecklistenDefault
        '
        Me.but_ChecklistenDefault.Location = New System.Drawing.Point(509, 141)
        Me.but_ChecklistenDefault.Name = "but_ChecklistenDefault"
        Me.but_ChecklistenDefault.Size = New System.Drawing.Size(34, 23)
        Me.but_ChecklistenDefault.TabIndex = 40
        Me.but_ChecklistenDefault.Text = "..."
        Me.but_ChecklistenDefault.UseVisualStyleBackColor = True
        '
        'tb_ChecklistenDefault
        '
        Me.tb_ChecklistenDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_ChecklistenDefault.Location = New System.Drawing.Point(223, 142)
        Me.tb_ChecklistenDefault.Name = "tb_ChecklistenDefault"
        Me.tb_ChecklistenDefault.ReadOnly = True
        Me.tb_ChecklistenDefault.Size = New System.Drawing.Size(280, 22)
        Me.tb_ChecklistenDefault.TabIndex = 39
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(207, 23)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Default-Pfad Checklisten:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 23)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Pfad für ext. Bilder:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_BilderDefault
        '
        Me.but_BilderDefault.Location = New System.Drawing.Point(509, 71)
        Me.but_BilderDefault.Name = "but_BilderDefault"
        Me.but_BilderDefault.Size = New System.Drawing.Size(34, 23)
        Me.but_BilderDefault.TabIndex = 29
        Me.but_BilderDefault.Text = "..."
        Me.but_BilderDefault.UseVisualStyleBackColor = True
        '
        'tb_BilderDefault
        '
        Me.tb_BilderDefault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_BilderDefault.Location = New System.Drawing.Point(223, 72)
        Me.tb_BilderDefault.Name = "tb_BilderDefault"
        Me.tb_BilderDefault.ReadOnly = True
        Me.tb_BilderDefault.Size = New System.Drawing.Size(280, 22)
        Me.tb_BilderDefault.TabIndex = 28
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(207, 23)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Default-Pfad ext. Bilder:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Einst_Anhänge
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Personal)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Anhänge"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "EinstAnhänge"
        CType(Me.gb_Personal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Personal.ResumeLayout(False)
        Me.gb_Personal.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Personal As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents but_BilderDefault As Button
    Friend WithEvents tb_BilderDefault As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents rb_BildBenutzerpfad As RadioButton
    Friend WithEvents rb_BildSystempfad As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents but_ChecklistenDefault As Button
    Friend WithEvents tb_ChecklistenDefault As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cb_BilderNachUebernahmeLoeschen As CheckBox
    Friend WithEvents rb_TempTemp As RadioButton
    Friend WithEvents rb_TempDokumente As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents clb_NichtUeberwachtOeffnen As CheckedListBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cb_IntTXT As CheckBox
    Friend WithEvents cb_IntRTF As CheckBox
    Friend WithEvents cb_IntDOC As CheckBox
    Friend WithEvents cb_IntDOCX As CheckBox
    Friend WithEvents but_NichtUeberwachtOeffnenAdd As Button
    Friend WithEvents tb_NichtUeberwachtOeffnenAdd As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
