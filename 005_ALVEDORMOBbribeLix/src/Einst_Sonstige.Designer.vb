<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Sonstige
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
        Me.cb_ArbZtNurEineLaufend = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cb_ArbeitErledigtPflichtfeld = New System.Windows.Forms.CheckBox()
        Me.cb_AllgTerminDurchAZtAktionAnpassen = New System.Windows.Forms.ComboBox()
        Me.cb_AllgAZtBeiAbschlussInPos = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_Benutzerrecht = New System.Windows.Forms.Label()
        Me.cb_Benutzerrecht = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_AutoDruckOhneKdU = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_AllgAusgefArbErsteTextpos = New System.Windows.Forms.CheckBox()
        Me.cb_AllgParkenFunktion = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_LANDataServiceURI = New System.Windows.Forms.Label()
        Me.lbl_URLLAN = New System.Windows.Forms.Label()
        Me.cb_AllgArchivierenFunktion = New System.Windows.Forms.CheckBox()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.lbl_MobMonteurVersion = New System.Windows.Forms.Label()
        Me.cb_SyncProfilErweitert = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.gb_Auftragsuebersicht, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Auftragsuebersicht.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Auftragsuebersicht
        '
        Me.gb_Auftragsuebersicht.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gb_Auftragsuebersicht.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_SyncProfilErweitert)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label10)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_ArbZtNurEineLaufend)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label9)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label8)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_ArbeitErledigtPflichtfeld)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AllgTerminDurchAZtAktionAnpassen)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AllgAZtBeiAbschlussInPos)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label7)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label6)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_Benutzerrecht)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_Benutzerrecht)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label5)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AutoDruckOhneKdU)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label4)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AllgAusgefArbErsteTextpos)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AllgParkenFunktion)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label3)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label2)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.Label1)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_LANDataServiceURI)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_URLLAN)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.cb_AllgArchivierenFunktion)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_Version)
        Me.gb_Auftragsuebersicht.Controls.Add(Me.lbl_MobMonteurVersion)
        Me.gb_Auftragsuebersicht.Location = New System.Drawing.Point(0, 0)
        Me.gb_Auftragsuebersicht.Name = "gb_Auftragsuebersicht"
        Me.gb_Auftragsuebersicht.Size = New System.Drawing.Size(550, 380)
        Me.gb_Auftragsuebersicht.TabIndex = 4
        Me.gb_Auftragsuebersicht.Text = "Sonstige"
        Me.gb_Auftragsuebersicht.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cb_ArbZtNurEineLaufend
        '
        Me.cb_ArbZtNurEineLaufend.AutoSize = True
        Me.cb_ArbZtNurEineLaufend.Enabled = False
        Me.cb_ArbZtNurEineLaufend.Location = New System.Drawing.Point(184, 195)
        Me.cb_ArbZtNurEineLaufend.Name = "cb_ArbZtNurEineLaufend"
        Me.cb_ArbZtNurEineLaufend.Size = New System.Drawing.Size(235, 21)
        Me.cb_ArbZtNurEineLaufend.TabIndex = 31
        Me.cb_ArbZtNurEineLaufend.Text = "nur eine aktuell laufende möglich"
        Me.cb_ArbZtNurEineLaufend.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 193)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 23)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Arbeitszeit:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 169)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(137, 23)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Arb. erledigt:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_ArbeitErledigtPflichtfeld
        '
        Me.cb_ArbeitErledigtPflichtfeld.AutoSize = True
        Me.cb_ArbeitErledigtPflichtfeld.Enabled = False
        Me.cb_ArbeitErledigtPflichtfeld.Location = New System.Drawing.Point(184, 171)
        Me.cb_ArbeitErledigtPflichtfeld.Name = "cb_ArbeitErledigtPflichtfeld"
        Me.cb_ArbeitErledigtPflichtfeld.Size = New System.Drawing.Size(106, 21)
        Me.cb_ArbeitErledigtPflichtfeld.TabIndex = 28
        Me.cb_ArbeitErledigtPflichtfeld.Text = "ist Pflichtfeld"
        Me.cb_ArbeitErledigtPflichtfeld.UseVisualStyleBackColor = True
        '
        'cb_AllgTerminDurchAZtAktionAnpassen
        '
        Me.cb_AllgTerminDurchAZtAktionAnpassen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AllgTerminDurchAZtAktionAnpassen.Enabled = False
        Me.cb_AllgTerminDurchAZtAktionAnpassen.FormattingEnabled = True
        Me.cb_AllgTerminDurchAZtAktionAnpassen.Items.AddRange(New Object() {"Nie", "Auf Rückfrage", "Immer"})
        Me.cb_AllgTerminDurchAZtAktionAnpassen.Location = New System.Drawing.Point(184, 279)
        Me.cb_AllgTerminDurchAZtAktionAnpassen.Name = "cb_AllgTerminDurchAZtAktionAnpassen"
        Me.cb_AllgTerminDurchAZtAktionAnpassen.Size = New System.Drawing.Size(202, 24)
        Me.cb_AllgTerminDurchAZtAktionAnpassen.TabIndex = 27
        '
        'cb_AllgAZtBeiAbschlussInPos
        '
        Me.cb_AllgAZtBeiAbschlussInPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AllgAZtBeiAbschlussInPos.Enabled = False
        Me.cb_AllgAZtBeiAbschlussInPos.FormattingEnabled = True
        Me.cb_AllgAZtBeiAbschlussInPos.Items.AddRange(New Object() {"Nie", "Auf Rückfrage", "Immer"})
        Me.cb_AllgAZtBeiAbschlussInPos.Location = New System.Drawing.Point(184, 249)
        Me.cb_AllgAZtBeiAbschlussInPos.Name = "cb_AllgAZtBeiAbschlussInPos"
        Me.cb_AllgAZtBeiAbschlussInPos.Size = New System.Drawing.Size(202, 24)
        Me.cb_AllgAZtBeiAbschlussInPos.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 279)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(137, 23)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Aktion ->Termin:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 249)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 23)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "AZt.->Pos autom.:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Benutzerrecht
        '
        Me.lbl_Benutzerrecht.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Benutzerrecht.Location = New System.Drawing.Point(340, 336)
        Me.lbl_Benutzerrecht.Name = "lbl_Benutzerrecht"
        Me.lbl_Benutzerrecht.Size = New System.Drawing.Size(165, 24)
        Me.lbl_Benutzerrecht.TabIndex = 23
        Me.lbl_Benutzerrecht.Text = "bitte auswählen"
        Me.lbl_Benutzerrecht.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cb_Benutzerrecht
        '
        Me.cb_Benutzerrecht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Benutzerrecht.FormattingEnabled = True
        Me.cb_Benutzerrecht.Location = New System.Drawing.Point(184, 309)
        Me.cb_Benutzerrecht.Name = "cb_Benutzerrecht"
        Me.cb_Benutzerrecht.Size = New System.Drawing.Size(321, 24)
        Me.cb_Benutzerrecht.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 309)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 23)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Benutzerrechte:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AutoDruckOhneKdU
        '
        Me.cb_AutoDruckOhneKdU.AutoSize = True
        Me.cb_AutoDruckOhneKdU.Enabled = False
        Me.cb_AutoDruckOhneKdU.Location = New System.Drawing.Point(184, 147)
        Me.cb_AutoDruckOhneKdU.Name = "cb_AutoDruckOhneKdU"
        Me.cb_AutoDruckOhneKdU.Size = New System.Drawing.Size(242, 21)
        Me.cb_AutoDruckOhneKdU.TabIndex = 20
        Me.cb_AutoDruckOhneKdU.Text = "MA auch ohne Kundenunterschrift"
        Me.cb_AutoDruckOhneKdU.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 23)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Autom. Druck:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AllgAusgefArbErsteTextpos
        '
        Me.cb_AllgAusgefArbErsteTextpos.AutoSize = True
        Me.cb_AllgAusgefArbErsteTextpos.Enabled = False
        Me.cb_AllgAusgefArbErsteTextpos.Location = New System.Drawing.Point(184, 124)
        Me.cb_AllgAusgefArbErsteTextpos.Name = "cb_AllgAusgefArbErsteTextpos"
        Me.cb_AllgAusgefArbErsteTextpos.Size = New System.Drawing.Size(56, 21)
        Me.cb_AllgAusgefArbErsteTextpos.TabIndex = 18
        Me.cb_AllgAusgefArbErsteTextpos.Text = "aktiv"
        Me.cb_AllgAusgefArbErsteTextpos.UseVisualStyleBackColor = True
        '
        'cb_AllgParkenFunktion
        '
        Me.cb_AllgParkenFunktion.AutoSize = True
        Me.cb_AllgParkenFunktion.Enabled = False
        Me.cb_AllgParkenFunktion.Location = New System.Drawing.Point(184, 101)
        Me.cb_AllgParkenFunktion.Name = "cb_AllgParkenFunktion"
        Me.cb_AllgParkenFunktion.Size = New System.Drawing.Size(71, 21)
        Me.cb_AllgParkenFunktion.TabIndex = 17
        Me.cb_AllgParkenFunktion.Text = "erlaubt"
        Me.cb_AllgParkenFunktion.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 23)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Ag. Arb. Textpos.:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 23)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Parken:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 23)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Archivieren:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_LANDataServiceURI
        '
        Me.lbl_LANDataServiceURI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_LANDataServiceURI.Location = New System.Drawing.Point(181, 42)
        Me.lbl_LANDataServiceURI.Name = "lbl_LANDataServiceURI"
        Me.lbl_LANDataServiceURI.Size = New System.Drawing.Size(363, 22)
        Me.lbl_LANDataServiceURI.TabIndex = 13
        Me.lbl_LANDataServiceURI.Text = "-"
        Me.lbl_LANDataServiceURI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_URLLAN
        '
        Me.lbl_URLLAN.Location = New System.Drawing.Point(6, 42)
        Me.lbl_URLLAN.Name = "lbl_URLLAN"
        Me.lbl_URLLAN.Size = New System.Drawing.Size(137, 23)
        Me.lbl_URLLAN.TabIndex = 12
        Me.lbl_URLLAN.Text = "URL LAN:"
        Me.lbl_URLLAN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AllgArchivierenFunktion
        '
        Me.cb_AllgArchivierenFunktion.AutoSize = True
        Me.cb_AllgArchivierenFunktion.Enabled = False
        Me.cb_AllgArchivierenFunktion.Location = New System.Drawing.Point(184, 78)
        Me.cb_AllgArchivierenFunktion.Name = "cb_AllgArchivierenFunktion"
        Me.cb_AllgArchivierenFunktion.Size = New System.Drawing.Size(56, 21)
        Me.cb_AllgArchivierenFunktion.TabIndex = 11
        Me.cb_AllgArchivierenFunktion.Text = "aktiv"
        Me.cb_AllgArchivierenFunktion.UseVisualStyleBackColor = True
        '
        'lbl_Version
        '
        Me.lbl_Version.Location = New System.Drawing.Point(6, 19)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Version.TabIndex = 10
        Me.lbl_Version.Text = "Version:"
        Me.lbl_Version.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_MobMonteurVersion
        '
        Me.lbl_MobMonteurVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_MobMonteurVersion.Location = New System.Drawing.Point(181, 19)
        Me.lbl_MobMonteurVersion.Name = "lbl_MobMonteurVersion"
        Me.lbl_MobMonteurVersion.Size = New System.Drawing.Size(363, 22)
        Me.lbl_MobMonteurVersion.TabIndex = 0
        Me.lbl_MobMonteurVersion.Text = "-"
        Me.lbl_MobMonteurVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_SyncProfilErweitert
        '
        Me.cb_SyncProfilErweitert.AutoSize = True
        Me.cb_SyncProfilErweitert.Enabled = False
        Me.cb_SyncProfilErweitert.Location = New System.Drawing.Point(184, 219)
        Me.cb_SyncProfilErweitert.Name = "cb_SyncProfilErweitert"
        Me.cb_SyncProfilErweitert.Size = New System.Drawing.Size(81, 21)
        Me.cb_SyncProfilErweitert.TabIndex = 33
        Me.cb_SyncProfilErweitert.Text = "erweitert"
        Me.cb_SyncProfilErweitert.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 217)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(137, 23)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Sync.Profil:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Einst_Sonstige
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Auftragsuebersicht)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Sonstige"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Auftragsuebersicht, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Auftragsuebersicht.ResumeLayout(False)
        Me.gb_Auftragsuebersicht.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Auftragsuebersicht As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lbl_MobMonteurVersion As System.Windows.Forms.Label
    Friend WithEvents cb_AllgArchivierenFunktion As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents lbl_LANDataServiceURI As System.Windows.Forms.Label
    Friend WithEvents lbl_URLLAN As System.Windows.Forms.Label
    Friend WithEvents cb_AllgAusgefArbErsteTextpos As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AllgParkenFunktion As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_AutoDruckOhneKdU As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerrecht As System.Windows.Forms.Label
    Friend WithEvents cb_Benutzerrecht As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AllgTerminDurchAZtAktionAnpassen As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AllgAZtBeiAbschlussInPos As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cb_ArbZtNurEineLaufend As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb_ArbeitErledigtPflichtfeld As System.Windows.Forms.CheckBox
    Friend WithEvents cb_SyncProfilErweitert As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
