Imports ALVEDOR.MOB.melriTix


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupport
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupport))
        Me.pb_Versionskontrolle = New System.Windows.Forms.PictureBox()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_Hinweise = New System.Windows.Forms.TabPage()
        Me.lbl_HinweisKennwortOK = New System.Windows.Forms.Label()
        Me.lbl_HinweisKennwortEingabe = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Tab_DBPflege = New System.Windows.Forms.TabPage()
        Me.tb_DBPflegeLog = New System.Windows.Forms.TextBox()
        Me.but_DBPflegeStart = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_DBPflegeItems = New System.Windows.Forms.Label()
        Me.tb_DBPflegeInfo = New System.Windows.Forms.TextBox()
        Me.clb_DBPflege = New System.Windows.Forms.CheckedListBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Tab_MARestore = New System.Windows.Forms.TabPage()
        Me.but_MARestore_Start = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_MARestoreBezeichnung = New System.Windows.Forms.TextBox()
        Me.but_MARestore_Prüfen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_MARestoreNummer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Tab_MABackup = New System.Windows.Forms.TabPage()
        Me.tb_MABackupResult = New System.Windows.Forms.TextBox()
        Me.but_MABackup = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_MABackupAktAufträge = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Tab_Systemordner = New System.Windows.Forms.TabPage()
        Me.but_SystemordnerLOGSOpen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_SystemordnerLOGS = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.but_SystemordnerTEMPOpen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_SystemordnerTEMP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Tab_HistoryChange = New System.Windows.Forms.TabPage()
        Me.tbHistoryDBInfo = New System.Windows.Forms.TextBox()
        Me.btnHistoryDBsTauschen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.clbHistoryDatabases = New System.Windows.Forms.CheckedListBox()
        Me.Tab_DBEinrichtenTesten = New System.Windows.Forms.TabPage()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.but_DBEinrichtenTesten = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Tab_MAUmzug = New System.Windows.Forms.TabPage()
        Me.tb_MAUmzugResult = New System.Windows.Forms.TextBox()
        Me.but_MAUmzug = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_MAUmzugAktAufträge = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.tb_SupportKennwort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.pb_Versionskontrolle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Tab_Hinweise.SuspendLayout()
        Me.Tab_DBPflege.SuspendLayout()
        Me.Tab_MARestore.SuspendLayout()
        Me.Tab_MABackup.SuspendLayout()
        Me.Tab_Systemordner.SuspendLayout()
        Me.Tab_HistoryChange.SuspendLayout()
        Me.Tab_DBEinrichtenTesten.SuspendLayout()
        Me.Tab_MAUmzug.SuspendLayout()
        Me.SuspendLayout()
        '
        'pb_Versionskontrolle
        '
        Me.pb_Versionskontrolle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Versionskontrolle.Image = My.Resources.Resources.wrench
        Me.pb_Versionskontrolle.Location = New System.Drawing.Point(823, 3)
        Me.pb_Versionskontrolle.Name = "pb_Versionskontrolle"
        Me.pb_Versionskontrolle.Size = New System.Drawing.Size(48, 48)
        Me.pb_Versionskontrolle.TabIndex = 9
        Me.pb_Versionskontrolle.TabStop = False
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 10
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.Tab_Hinweise)
        Me.TabControl1.Controls.Add(Me.Tab_DBPflege)
        Me.TabControl1.Controls.Add(Me.Tab_MARestore)
        Me.TabControl1.Controls.Add(Me.Tab_MABackup)
        Me.TabControl1.Controls.Add(Me.Tab_Systemordner)
        Me.TabControl1.Controls.Add(Me.Tab_HistoryChange)
        Me.TabControl1.Controls.Add(Me.Tab_DBEinrichtenTesten)
        Me.TabControl1.Controls.Add(Me.Tab_MAUmzug)
        Me.TabControl1.Enabled = False
        Me.TabControl1.Location = New System.Drawing.Point(2, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(869, 378)
        Me.TabControl1.TabIndex = 11
        '
        'Tab_Hinweise
        '
        Me.Tab_Hinweise.Controls.Add(Me.lbl_HinweisKennwortOK)
        Me.Tab_Hinweise.Controls.Add(Me.lbl_HinweisKennwortEingabe)
        Me.Tab_Hinweise.Controls.Add(Me.TextBox1)
        Me.Tab_Hinweise.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Hinweise.Name = "Tab_Hinweise"
        Me.Tab_Hinweise.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Hinweise.Size = New System.Drawing.Size(861, 349)
        Me.Tab_Hinweise.TabIndex = 2
        Me.Tab_Hinweise.Text = "Hinweise"
        Me.Tab_Hinweise.UseVisualStyleBackColor = True
        '
        'lbl_HinweisKennwortOK
        '
        Me.lbl_HinweisKennwortOK.ForeColor = System.Drawing.Color.ForestGreen
        Me.lbl_HinweisKennwortOK.Location = New System.Drawing.Point(6, 58)
        Me.lbl_HinweisKennwortOK.Name = "lbl_HinweisKennwortOK"
        Me.lbl_HinweisKennwortOK.Size = New System.Drawing.Size(584, 49)
        Me.lbl_HinweisKennwortOK.TabIndex = 3
        Me.lbl_HinweisKennwortOK.Text = "Kennworteingabe erfolgreich." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die Funktionen sind nun freigeschaltet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbl_HinweisKennwortOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_HinweisKennwortOK.Visible = False
        '
        'lbl_HinweisKennwortEingabe
        '
        Me.lbl_HinweisKennwortEingabe.ForeColor = System.Drawing.Color.Red
        Me.lbl_HinweisKennwortEingabe.Location = New System.Drawing.Point(6, 31)
        Me.lbl_HinweisKennwortEingabe.Name = "lbl_HinweisKennwortEingabe"
        Me.lbl_HinweisKennwortEingabe.Size = New System.Drawing.Size(584, 27)
        Me.lbl_HinweisKennwortEingabe.TabIndex = 2
        Me.lbl_HinweisKennwortEingabe.Text = "Geben Sie zur Freischaltung oben das Support-Kennwort ein."
        Me.lbl_HinweisKennwortEingabe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 196)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(750, 99)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'Tab_DBPflege
        '
        Me.Tab_DBPflege.Controls.Add(Me.tb_DBPflegeLog)
        Me.Tab_DBPflege.Controls.Add(Me.but_DBPflegeStart)
        Me.Tab_DBPflege.Controls.Add(Me.lbl_DBPflegeItems)
        Me.Tab_DBPflege.Controls.Add(Me.tb_DBPflegeInfo)
        Me.Tab_DBPflege.Controls.Add(Me.clb_DBPflege)
        Me.Tab_DBPflege.Controls.Add(Me.TextBox5)
        Me.Tab_DBPflege.Location = New System.Drawing.Point(4, 25)
        Me.Tab_DBPflege.Name = "Tab_DBPflege"
        Me.Tab_DBPflege.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_DBPflege.Size = New System.Drawing.Size(861, 349)
        Me.Tab_DBPflege.TabIndex = 0
        Me.Tab_DBPflege.Text = "Datenbank-Pflege"
        Me.Tab_DBPflege.UseVisualStyleBackColor = True
        '
        'tb_DBPflegeLog
        '
        Me.tb_DBPflegeLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_DBPflegeLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_DBPflegeLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_DBPflegeLog.Location = New System.Drawing.Point(336, 107)
        Me.tb_DBPflegeLog.Multiline = True
        Me.tb_DBPflegeLog.Name = "tb_DBPflegeLog"
        Me.tb_DBPflegeLog.ReadOnly = True
        Me.tb_DBPflegeLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_DBPflegeLog.Size = New System.Drawing.Size(417, 92)
        Me.tb_DBPflegeLog.TabIndex = 16
        Me.tb_DBPflegeLog.Visible = False
        Me.tb_DBPflegeLog.WordWrap = False
        '
        'but_DBPflegeStart
        '
        Me.but_DBPflegeStart.Image = My.Resources.Resources.media_play_green
        Me.but_DBPflegeStart.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_DBPflegeStart.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DBPflegeStart.Location = New System.Drawing.Point(336, 72)
        Me.but_DBPflegeStart.Name = "but_DBPflegeStart"
        Me.but_DBPflegeStart.Size = New System.Drawing.Size(150, 29)
        Me.but_DBPflegeStart.TabIndex = 15
        Me.but_DBPflegeStart.Text = "Komprimieren"
        Me.but_DBPflegeStart.ToolTipText = "Komprimieren durchführen"
        Me.but_DBPflegeStart.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_DBPflegeItems
        '
        Me.lbl_DBPflegeItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DBPflegeItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DBPflegeItems.Location = New System.Drawing.Point(6, 201)
        Me.lbl_DBPflegeItems.Name = "lbl_DBPflegeItems"
        Me.lbl_DBPflegeItems.Size = New System.Drawing.Size(324, 13)
        Me.lbl_DBPflegeItems.TabIndex = 6
        '
        'tb_DBPflegeInfo
        '
        Me.tb_DBPflegeInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_DBPflegeInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_DBPflegeInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_DBPflegeInfo.Location = New System.Drawing.Point(336, 6)
        Me.tb_DBPflegeInfo.Multiline = True
        Me.tb_DBPflegeInfo.Name = "tb_DBPflegeInfo"
        Me.tb_DBPflegeInfo.ReadOnly = True
        Me.tb_DBPflegeInfo.Size = New System.Drawing.Size(417, 60)
        Me.tb_DBPflegeInfo.TabIndex = 5
        '
        'clb_DBPflege
        '
        Me.clb_DBPflege.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clb_DBPflege.FormattingEnabled = True
        Me.clb_DBPflege.Location = New System.Drawing.Point(6, 6)
        Me.clb_DBPflege.Name = "clb_DBPflege"
        Me.clb_DBPflege.Size = New System.Drawing.Size(324, 123)
        Me.clb_DBPflege.TabIndex = 4
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Enabled = False
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(3, 217)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(750, 99)
        Me.TextBox5.TabIndex = 3
        Me.TextBox5.Text = resources.GetString("TextBox5.Text")
        '
        'Tab_MARestore
        '
        Me.Tab_MARestore.Controls.Add(Me.but_MARestore_Start)
        Me.Tab_MARestore.Controls.Add(Me.tb_MARestoreBezeichnung)
        Me.Tab_MARestore.Controls.Add(Me.but_MARestore_Prüfen)
        Me.Tab_MARestore.Controls.Add(Me.tb_MARestoreNummer)
        Me.Tab_MARestore.Controls.Add(Me.Label4)
        Me.Tab_MARestore.Controls.Add(Me.TextBox4)
        Me.Tab_MARestore.Location = New System.Drawing.Point(4, 25)
        Me.Tab_MARestore.Name = "Tab_MARestore"
        Me.Tab_MARestore.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_MARestore.Size = New System.Drawing.Size(861, 349)
        Me.Tab_MARestore.TabIndex = 1
        Me.Tab_MARestore.Text = "MA-Restore"
        Me.Tab_MARestore.UseVisualStyleBackColor = True
        '
        'but_MARestore_Start
        '
        Me.but_MARestore_Start.Image = My.Resources.Resources.element_new_before
        Me.but_MARestore_Start.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_MARestore_Start.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_MARestore_Start.Location = New System.Drawing.Point(603, 102)
        Me.but_MARestore_Start.Name = "but_MARestore_Start"
        Me.but_MARestore_Start.Size = New System.Drawing.Size(150, 29)
        Me.but_MARestore_Start.TabIndex = 14
        Me.but_MARestore_Start.Text = "Restore"
        Me.but_MARestore_Start.ToolTipText = "Restore durchführen"
        Me.but_MARestore_Start.Visible = False
        Me.but_MARestore_Start.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_MARestoreBezeichnung
        '
        Me.tb_MARestoreBezeichnung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MARestoreBezeichnung.Location = New System.Drawing.Point(179, 102)
        Me.tb_MARestoreBezeichnung.MaxLength = 50
        Me.tb_MARestoreBezeichnung.Multiline = True
        Me.tb_MARestoreBezeichnung.Name = "tb_MARestoreBezeichnung"
        Me.tb_MARestoreBezeichnung.ReadOnly = True
        Me.tb_MARestoreBezeichnung.Size = New System.Drawing.Size(420, 72)
        Me.tb_MARestoreBezeichnung.TabIndex = 13
        Me.tb_MARestoreBezeichnung.Visible = False
        '
        'but_MARestore_Prüfen
        '
        Me.but_MARestore_Prüfen.Image = My.Resources.Resources.element_view
        Me.but_MARestore_Prüfen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_MARestore_Prüfen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_MARestore_Prüfen.Location = New System.Drawing.Point(604, 31)
        Me.but_MARestore_Prüfen.Name = "but_MARestore_Prüfen"
        Me.but_MARestore_Prüfen.Size = New System.Drawing.Size(150, 29)
        Me.but_MARestore_Prüfen.TabIndex = 12
        Me.but_MARestore_Prüfen.Text = "Prüfen"
        Me.but_MARestore_Prüfen.ToolTipText = "Pfad öffnen"
        Me.but_MARestore_Prüfen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_MARestoreNummer
        '
        Me.tb_MARestoreNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MARestoreNummer.Location = New System.Drawing.Point(179, 37)
        Me.tb_MARestoreNummer.MaxLength = 50
        Me.tb_MARestoreNummer.Name = "tb_MARestoreNummer"
        Me.tb_MARestoreNummer.Size = New System.Drawing.Size(420, 22)
        Me.tb_MARestoreNummer.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 29)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "MA-Nummer:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Enabled = False
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(3, 214)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(750, 99)
        Me.TextBox4.TabIndex = 3
        Me.TextBox4.Text = "Kopieren eines Montageauftrags von der History-Datenbank (nur falls aktiv und gefü" & _
            "llt !) in die Auftrags-Datenbank."
        '
        'Tab_MABackup
        '
        Me.Tab_MABackup.Controls.Add(Me.tb_MABackupResult)
        Me.Tab_MABackup.Controls.Add(Me.but_MABackup)
        Me.Tab_MABackup.Controls.Add(Me.tb_MABackupAktAufträge)
        Me.Tab_MABackup.Controls.Add(Me.Label5)
        Me.Tab_MABackup.Controls.Add(Me.TextBox3)
        Me.Tab_MABackup.Location = New System.Drawing.Point(4, 25)
        Me.Tab_MABackup.Name = "Tab_MABackup"
        Me.Tab_MABackup.Size = New System.Drawing.Size(861, 349)
        Me.Tab_MABackup.TabIndex = 3
        Me.Tab_MABackup.Text = "MA-Backup"
        Me.Tab_MABackup.UseVisualStyleBackColor = True
        '
        'tb_MABackupResult
        '
        Me.tb_MABackupResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MABackupResult.Location = New System.Drawing.Point(179, 102)
        Me.tb_MABackupResult.MaxLength = 50
        Me.tb_MABackupResult.Multiline = True
        Me.tb_MABackupResult.Name = "tb_MABackupResult"
        Me.tb_MABackupResult.ReadOnly = True
        Me.tb_MABackupResult.Size = New System.Drawing.Size(420, 72)
        Me.tb_MABackupResult.TabIndex = 16
        Me.tb_MABackupResult.Visible = False
        '
        'but_MABackup
        '
        Me.but_MABackup.Image = My.Resources.Resources.folder_into
        Me.but_MABackup.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_MABackup.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_MABackup.Location = New System.Drawing.Point(604, 31)
        Me.but_MABackup.Name = "but_MABackup"
        Me.but_MABackup.Size = New System.Drawing.Size(150, 29)
        Me.but_MABackup.TabIndex = 15
        Me.but_MABackup.Text = "Backup starten"
        Me.but_MABackup.ToolTipText = "Backup starten"
        Me.but_MABackup.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_MABackupAktAufträge
        '
        Me.tb_MABackupAktAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MABackupAktAufträge.Location = New System.Drawing.Point(179, 37)
        Me.tb_MABackupAktAufträge.MaxLength = 50
        Me.tb_MABackupAktAufträge.Name = "tb_MABackupAktAufträge"
        Me.tb_MABackupAktAufträge.ReadOnly = True
        Me.tb_MABackupAktAufträge.Size = New System.Drawing.Size(420, 22)
        Me.tb_MABackupAktAufträge.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 29)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Akt. Aufträge:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Enabled = False
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(3, 220)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(750, 99)
        Me.TextBox3.TabIndex = 3
        Me.TextBox3.Text = resources.GetString("TextBox3.Text")
        '
        'Tab_Systemordner
        '
        Me.Tab_Systemordner.Controls.Add(Me.but_SystemordnerLOGSOpen)
        Me.Tab_Systemordner.Controls.Add(Me.tb_SystemordnerLOGS)
        Me.Tab_Systemordner.Controls.Add(Me.Label3)
        Me.Tab_Systemordner.Controls.Add(Me.but_SystemordnerTEMPOpen)
        Me.Tab_Systemordner.Controls.Add(Me.tb_SystemordnerTEMP)
        Me.Tab_Systemordner.Controls.Add(Me.Label2)
        Me.Tab_Systemordner.Controls.Add(Me.TextBox2)
        Me.Tab_Systemordner.Location = New System.Drawing.Point(4, 25)
        Me.Tab_Systemordner.Name = "Tab_Systemordner"
        Me.Tab_Systemordner.Size = New System.Drawing.Size(861, 349)
        Me.Tab_Systemordner.TabIndex = 4
        Me.Tab_Systemordner.Text = "Systemordner"
        Me.Tab_Systemordner.UseVisualStyleBackColor = True
        '
        'but_SystemordnerLOGSOpen
        '
        Me.but_SystemordnerLOGSOpen.Image = My.Resources.Resources.folder
        Me.but_SystemordnerLOGSOpen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_SystemordnerLOGSOpen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_SystemordnerLOGSOpen.Location = New System.Drawing.Point(603, 70)
        Me.but_SystemordnerLOGSOpen.Name = "but_SystemordnerLOGSOpen"
        Me.but_SystemordnerLOGSOpen.Size = New System.Drawing.Size(150, 29)
        Me.but_SystemordnerLOGSOpen.TabIndex = 14
        Me.but_SystemordnerLOGSOpen.Text = "Pfad öffnen"
        Me.but_SystemordnerLOGSOpen.ToolTipText = "Pfad öffnen"
        Me.but_SystemordnerLOGSOpen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_SystemordnerLOGS
        '
        Me.tb_SystemordnerLOGS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_SystemordnerLOGS.Location = New System.Drawing.Point(177, 76)
        Me.tb_SystemordnerLOGS.Name = "tb_SystemordnerLOGS"
        Me.tb_SystemordnerLOGS.ReadOnly = True
        Me.tb_SystemordnerLOGS.Size = New System.Drawing.Size(420, 20)
        Me.tb_SystemordnerLOGS.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 29)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Logfile- Ordner:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_SystemordnerTEMPOpen
        '
        Me.but_SystemordnerTEMPOpen.Image = My.Resources.Resources.folder
        Me.but_SystemordnerTEMPOpen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_SystemordnerTEMPOpen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_SystemordnerTEMPOpen.Location = New System.Drawing.Point(603, 28)
        Me.but_SystemordnerTEMPOpen.Name = "but_SystemordnerTEMPOpen"
        Me.but_SystemordnerTEMPOpen.Size = New System.Drawing.Size(150, 29)
        Me.but_SystemordnerTEMPOpen.TabIndex = 11
        Me.but_SystemordnerTEMPOpen.Text = "Pfad öffnen"
        Me.but_SystemordnerTEMPOpen.ToolTipText = "Pfad öffnen"
        Me.but_SystemordnerTEMPOpen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_SystemordnerTEMP
        '
        Me.tb_SystemordnerTEMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_SystemordnerTEMP.Location = New System.Drawing.Point(177, 34)
        Me.tb_SystemordnerTEMP.Name = "tb_SystemordnerTEMP"
        Me.tb_SystemordnerTEMP.ReadOnly = True
        Me.tb_SystemordnerTEMP.Size = New System.Drawing.Size(420, 20)
        Me.tb_SystemordnerTEMP.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 29)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "%temp% Ordner:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Enabled = False
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(3, 214)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(750, 99)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.Text = "Anzeige relevanter System-Ordner die vom Mobilen Monteur im Hintergrund verwendet" & _
            " werden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Per Button springen Sie direkt in diesen Ordner."
        '
        'Tab_HistoryChange
        '
        Me.Tab_HistoryChange.Controls.Add(Me.tbHistoryDBInfo)
        Me.Tab_HistoryChange.Controls.Add(Me.btnHistoryDBsTauschen)
        Me.Tab_HistoryChange.Controls.Add(Me.TextBox6)
        Me.Tab_HistoryChange.Controls.Add(Me.clbHistoryDatabases)
        Me.Tab_HistoryChange.Location = New System.Drawing.Point(4, 25)
        Me.Tab_HistoryChange.Name = "Tab_HistoryChange"
        Me.Tab_HistoryChange.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_HistoryChange.Size = New System.Drawing.Size(861, 349)
        Me.Tab_HistoryChange.TabIndex = 5
        Me.Tab_HistoryChange.Text = "HistoryDB-Tausch"
        Me.Tab_HistoryChange.UseVisualStyleBackColor = True
        '
        'tbHistoryDBInfo
        '
        Me.tbHistoryDBInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbHistoryDBInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbHistoryDBInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbHistoryDBInfo.Location = New System.Drawing.Point(336, 6)
        Me.tbHistoryDBInfo.Multiline = True
        Me.tbHistoryDBInfo.Name = "tbHistoryDBInfo"
        Me.tbHistoryDBInfo.ReadOnly = True
        Me.tbHistoryDBInfo.Size = New System.Drawing.Size(417, 60)
        Me.tbHistoryDBInfo.TabIndex = 17
        '
        'btnHistoryDBsTauschen
        '
        Me.btnHistoryDBsTauschen.Image = My.Resources.Resources.media_play_green
        Me.btnHistoryDBsTauschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.btnHistoryDBsTauschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnHistoryDBsTauschen.Location = New System.Drawing.Point(603, 188)
        Me.btnHistoryDBsTauschen.Name = "btnHistoryDBsTauschen"
        Me.btnHistoryDBsTauschen.Size = New System.Drawing.Size(150, 29)
        Me.btnHistoryDBsTauschen.TabIndex = 16
        Me.btnHistoryDBsTauschen.Text = "Tauschen"
        Me.btnHistoryDBsTauschen.ToolTipText = "Markierte Datenbanken austauschen"
        Me.btnHistoryDBsTauschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Enabled = False
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(3, 223)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(750, 99)
        Me.TextBox6.TabIndex = 6
        Me.TextBox6.Text = resources.GetString("TextBox6.Text")
        '
        'clbHistoryDatabases
        '
        Me.clbHistoryDatabases.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbHistoryDatabases.FormattingEnabled = True
        Me.clbHistoryDatabases.Location = New System.Drawing.Point(6, 6)
        Me.clbHistoryDatabases.Name = "clbHistoryDatabases"
        Me.clbHistoryDatabases.Size = New System.Drawing.Size(324, 106)
        Me.clbHistoryDatabases.TabIndex = 5
        '
        'Tab_DBEinrichtenTesten
        '
        Me.Tab_DBEinrichtenTesten.Controls.Add(Me.TextBox7)
        Me.Tab_DBEinrichtenTesten.Controls.Add(Me.but_DBEinrichtenTesten)
        Me.Tab_DBEinrichtenTesten.Location = New System.Drawing.Point(4, 25)
        Me.Tab_DBEinrichtenTesten.Name = "Tab_DBEinrichtenTesten"
        Me.Tab_DBEinrichtenTesten.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_DBEinrichtenTesten.Size = New System.Drawing.Size(861, 349)
        Me.Tab_DBEinrichtenTesten.TabIndex = 6
        Me.Tab_DBEinrichtenTesten.Text = "DB einrichten/testen"
        Me.Tab_DBEinrichtenTesten.UseVisualStyleBackColor = True
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Enabled = False
        Me.TextBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(3, 214)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(750, 99)
        Me.TextBox7.TabIndex = 17
        Me.TextBox7.Text = resources.GetString("TextBox7.Text")
        '
        'but_DBEinrichtenTesten
        '
        Me.but_DBEinrichtenTesten.Image = My.Resources.Resources.media_play_green
        Me.but_DBEinrichtenTesten.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_DBEinrichtenTesten.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_DBEinrichtenTesten.Location = New System.Drawing.Point(6, 15)
        Me.but_DBEinrichtenTesten.Name = "but_DBEinrichtenTesten"
        Me.but_DBEinrichtenTesten.Size = New System.Drawing.Size(150, 29)
        Me.but_DBEinrichtenTesten.TabIndex = 16
        Me.but_DBEinrichtenTesten.Text = "Ausführen"
        Me.but_DBEinrichtenTesten.ToolTipText = "Komprimieren durchführen"
        Me.but_DBEinrichtenTesten.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Tab_MAUmzug
        '
        Me.Tab_MAUmzug.Controls.Add(Me.tb_MAUmzugResult)
        Me.Tab_MAUmzug.Controls.Add(Me.but_MAUmzug)
        Me.Tab_MAUmzug.Controls.Add(Me.tb_MAUmzugAktAufträge)
        Me.Tab_MAUmzug.Controls.Add(Me.Label6)
        Me.Tab_MAUmzug.Controls.Add(Me.TextBox10)
        Me.Tab_MAUmzug.Location = New System.Drawing.Point(4, 25)
        Me.Tab_MAUmzug.Name = "Tab_MAUmzug"
        Me.Tab_MAUmzug.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_MAUmzug.Size = New System.Drawing.Size(861, 349)
        Me.Tab_MAUmzug.TabIndex = 7
        Me.Tab_MAUmzug.Text = "MA-Umzug"
        Me.Tab_MAUmzug.UseVisualStyleBackColor = True
        '
        'tb_MAUmzugResult
        '
        Me.tb_MAUmzugResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MAUmzugResult.Location = New System.Drawing.Point(179, 102)
        Me.tb_MAUmzugResult.MaxLength = 50
        Me.tb_MAUmzugResult.Multiline = True
        Me.tb_MAUmzugResult.Name = "tb_MAUmzugResult"
        Me.tb_MAUmzugResult.ReadOnly = True
        Me.tb_MAUmzugResult.Size = New System.Drawing.Size(420, 72)
        Me.tb_MAUmzugResult.TabIndex = 21
        Me.tb_MAUmzugResult.Visible = False
        '
        'but_MAUmzug
        '
        Me.but_MAUmzug.Image = My.Resources.Resources.folder_into
        Me.but_MAUmzug.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_MAUmzug.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_MAUmzug.Location = New System.Drawing.Point(604, 31)
        Me.but_MAUmzug.Name = "but_MAUmzug"
        Me.but_MAUmzug.Size = New System.Drawing.Size(150, 29)
        Me.but_MAUmzug.TabIndex = 20
        Me.but_MAUmzug.Text = "Umzug starten"
        Me.but_MAUmzug.ToolTipText = "Umzug starten"
        Me.but_MAUmzug.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'tb_MAUmzugAktAufträge
        '
        Me.tb_MAUmzugAktAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_MAUmzugAktAufträge.Location = New System.Drawing.Point(179, 37)
        Me.tb_MAUmzugAktAufträge.MaxLength = 50
        Me.tb_MAUmzugAktAufträge.Name = "tb_MAUmzugAktAufträge"
        Me.tb_MAUmzugAktAufträge.ReadOnly = True
        Me.tb_MAUmzugAktAufträge.Size = New System.Drawing.Size(420, 22)
        Me.tb_MAUmzugAktAufträge.TabIndex = 19
        Me.tb_MAUmzugAktAufträge.Text = "Um zu starten - Button klicken"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(165, 29)
        Me.Label6.TabIndex = 18
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox10.Enabled = False
        Me.TextBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(3, 220)
        Me.TextBox10.Multiline = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(852, 99)
        Me.TextBox10.TabIndex = 17
        Me.TextBox10.Text = resources.GetString("TextBox10.Text")
        '
        'tb_SupportKennwort
        '
        Me.tb_SupportKennwort.Location = New System.Drawing.Point(342, 9)
        Me.tb_SupportKennwort.MaxLength = 50
        Me.tb_SupportKennwort.Name = "tb_SupportKennwort"
        Me.tb_SupportKennwort.Size = New System.Drawing.Size(157, 22)
        Me.tb_SupportKennwort.TabIndex = 2
        Me.tb_SupportKennwort.UseSystemPasswordChar = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(171, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 29)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Support-Kennwort:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSupport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(874, 428)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pb_Versionskontrolle)
        Me.Controls.Add(Me.tb_SupportKennwort)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(890, 467)
        Me.MinimumSize = New System.Drawing.Size(890, 467)
        Me.Name = "frmSupport"
        Me.Text = "Mobiler Monteur - Support / Wartung"
        CType(Me.pb_Versionskontrolle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_Hinweise.ResumeLayout(False)
        Me.Tab_Hinweise.PerformLayout()
        Me.Tab_DBPflege.ResumeLayout(False)
        Me.Tab_DBPflege.PerformLayout()
        Me.Tab_MARestore.ResumeLayout(False)
        Me.Tab_MARestore.PerformLayout()
        Me.Tab_MABackup.ResumeLayout(False)
        Me.Tab_MABackup.PerformLayout()
        Me.Tab_Systemordner.ResumeLayout(False)
        Me.Tab_Systemordner.PerformLayout()
        Me.Tab_HistoryChange.ResumeLayout(False)
        Me.Tab_HistoryChange.PerformLayout()
        Me.Tab_DBEinrichtenTesten.ResumeLayout(False)
        Me.Tab_DBEinrichtenTesten.PerformLayout()
        Me.Tab_MAUmzug.ResumeLayout(False)
        Me.Tab_MAUmzug.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pb_Versionskontrolle As System.Windows.Forms.PictureBox
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_DBPflege As System.Windows.Forms.TabPage
    Friend WithEvents Tab_MARestore As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Hinweise As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb_SupportKennwort As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_HinweisKennwortOK As System.Windows.Forms.Label
    Friend WithEvents lbl_HinweisKennwortEingabe As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Tab_MABackup As System.Windows.Forms.TabPage
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Tab_Systemordner As System.Windows.Forms.TabPage
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_SystemordnerTEMP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents but_SystemordnerTEMPOpen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_SystemordnerLOGSOpen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_SystemordnerLOGS As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tb_MARestoreNummer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents but_MARestore_Prüfen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_MARestore_Start As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_MARestoreBezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents tb_MABackupResult As System.Windows.Forms.TextBox
    Friend WithEvents but_MABackup As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_MABackupAktAufträge As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents clb_DBPflege As System.Windows.Forms.CheckedListBox
    Friend WithEvents tb_DBPflegeInfo As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DBPflegeItems As System.Windows.Forms.Label
    Friend WithEvents but_DBPflegeStart As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_DBPflegeLog As System.Windows.Forms.TextBox
    Friend WithEvents Tab_HistoryChange As System.Windows.Forms.TabPage
    Friend WithEvents btnHistoryDBsTauschen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents clbHistoryDatabases As System.Windows.Forms.CheckedListBox
    Friend WithEvents tbHistoryDBInfo As System.Windows.Forms.TextBox
    Friend WithEvents Tab_DBEinrichtenTesten As System.Windows.Forms.TabPage
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents but_DBEinrichtenTesten As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Tab_MAUmzug As System.Windows.Forms.TabPage
    Friend WithEvents tb_MAUmzugResult As System.Windows.Forms.TextBox
    Friend WithEvents but_MAUmzug As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents tb_MAUmzugAktAufträge As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
End Class
