<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Online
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
        Me.tb_Benutzername = New System.Windows.Forms.TextBox()
        Me.lbl_Benutzername = New System.Windows.Forms.Label()
        Me.lbl_Passwort = New System.Windows.Forms.Label()
        Me.tb_Passwort = New System.Windows.Forms.TextBox()
        Me.gb_Online = New Janus.Windows.EditControls.UIGroupBox()
        Me.lbl_OnlineMandantOverride = New System.Windows.Forms.Label()
        Me.lbl_OnlineAccountOverride = New System.Windows.Forms.Label()
        Me.tb_OnlineMandantOverride = New System.Windows.Forms.TextBox()
        Me.tb_OnlineAccountOverride = New System.Windows.Forms.TextBox()
        Me.cb_OnlineArt = New System.Windows.Forms.ComboBox()
        Me.lbl_OnlineArt = New System.Windows.Forms.Label()
        Me.CbOverrideDefaultFtpServer = New System.Windows.Forms.CheckBox()
        Me.tb_UriFtpServer = New System.Windows.Forms.TextBox()
        Me.cb_OverrideDefaultAutoLoginURI = New System.Windows.Forms.CheckBox()
        Me.cb_OverrideDefaultMobServiceURI = New System.Windows.Forms.CheckBox()
        Me.lbl_URIAutoLogin = New System.Windows.Forms.Label()
        Me.tb_URIAutoLogin = New System.Windows.Forms.TextBox()
        Me.gb_alvedor = New System.Windows.Forms.GroupBox()
        Me.lbl_ALVEDORUser = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_ALVEDORMonteur = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_ALVEDORAktualisierung = New System.Windows.Forms.Label()
        Me.tb_URIWebservice = New System.Windows.Forms.TextBox()
        Me.lbl_URIWebservice = New System.Windows.Forms.Label()
        CType(Me.gb_Online, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Online.SuspendLayout()
        Me.gb_alvedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'tb_Benutzername
        '
        Me.tb_Benutzername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Benutzername.Location = New System.Drawing.Point(149, 33)
        Me.tb_Benutzername.Name = "tb_Benutzername"
        Me.tb_Benutzername.Size = New System.Drawing.Size(194, 23)
        Me.tb_Benutzername.TabIndex = 0
        '
        'lbl_Benutzername
        '
        Me.lbl_Benutzername.Location = New System.Drawing.Point(6, 32)
        Me.lbl_Benutzername.Name = "lbl_Benutzername"
        Me.lbl_Benutzername.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Benutzername.TabIndex = 1
        Me.lbl_Benutzername.Text = "Benutzername:"
        Me.lbl_Benutzername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Passwort
        '
        Me.lbl_Passwort.Location = New System.Drawing.Point(6, 61)
        Me.lbl_Passwort.Name = "lbl_Passwort"
        Me.lbl_Passwort.Size = New System.Drawing.Size(137, 23)
        Me.lbl_Passwort.TabIndex = 2
        Me.lbl_Passwort.Text = "Passwort:"
        Me.lbl_Passwort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_Passwort
        '
        Me.tb_Passwort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Passwort.Location = New System.Drawing.Point(149, 62)
        Me.tb_Passwort.Name = "tb_Passwort"
        Me.tb_Passwort.Size = New System.Drawing.Size(194, 23)
        Me.tb_Passwort.TabIndex = 3
        Me.tb_Passwort.UseSystemPasswordChar = True
        '
        'gb_Online
        '
        Me.gb_Online.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Online.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Online.Controls.Add(Me.lbl_OnlineMandantOverride)
        Me.gb_Online.Controls.Add(Me.lbl_OnlineAccountOverride)
        Me.gb_Online.Controls.Add(Me.tb_OnlineMandantOverride)
        Me.gb_Online.Controls.Add(Me.tb_OnlineAccountOverride)
        Me.gb_Online.Controls.Add(Me.cb_OnlineArt)
        Me.gb_Online.Controls.Add(Me.lbl_OnlineArt)
        Me.gb_Online.Controls.Add(Me.CbOverrideDefaultFtpServer)
        Me.gb_Online.Controls.Add(Me.tb_UriFtpServer)
        Me.gb_Online.Controls.Add(Me.cb_OverrideDefaultAutoLoginURI)
        Me.gb_Online.Controls.Add(Me.cb_OverrideDefaultMobServiceURI)
        Me.gb_Online.Controls.Add(Me.lbl_URIAutoLogin)
        Me.gb_Online.Controls.Add(Me.tb_URIAutoLogin)
        Me.gb_Online.Controls.Add(Me.gb_alvedor)
        Me.gb_Online.Controls.Add(Me.tb_URIWebservice)
        Me.gb_Online.Controls.Add(Me.lbl_URIWebservice)
        Me.gb_Online.Controls.Add(Me.tb_Benutzername)
        Me.gb_Online.Controls.Add(Me.tb_Passwort)
        Me.gb_Online.Controls.Add(Me.lbl_Benutzername)
        Me.gb_Online.Controls.Add(Me.lbl_Passwort)
        Me.gb_Online.Location = New System.Drawing.Point(0, 0)
        Me.gb_Online.Name = "gb_Online"
        Me.gb_Online.Size = New System.Drawing.Size(550, 361)
        Me.gb_Online.TabIndex = 4
        Me.gb_Online.Text = "Zugriff Online-Module"
        Me.gb_Online.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'lbl_OnlineMandantOverride
        '
        Me.lbl_OnlineMandantOverride.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_OnlineMandantOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_OnlineMandantOverride.Location = New System.Drawing.Point(518, 247)
        Me.lbl_OnlineMandantOverride.Name = "lbl_OnlineMandantOverride"
        Me.lbl_OnlineMandantOverride.Size = New System.Drawing.Size(21, 23)
        Me.lbl_OnlineMandantOverride.TabIndex = 26
        Me.lbl_OnlineMandantOverride.Text = "(ggf. zu nutzendes Mandantenkürzel für bnApp Aufruf)"
        Me.lbl_OnlineMandantOverride.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_OnlineAccountOverride
        '
        Me.lbl_OnlineAccountOverride.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_OnlineAccountOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_OnlineAccountOverride.Location = New System.Drawing.Point(518, 218)
        Me.lbl_OnlineAccountOverride.Name = "lbl_OnlineAccountOverride"
        Me.lbl_OnlineAccountOverride.Size = New System.Drawing.Size(21, 23)
        Me.lbl_OnlineAccountOverride.TabIndex = 25
        Me.lbl_OnlineAccountOverride.Text = "(ggf. zu übersteuerndes Kundenkürzel für bnApp Aufruf)"
        Me.lbl_OnlineAccountOverride.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_OnlineMandantOverride
        '
        Me.tb_OnlineMandantOverride.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_OnlineMandantOverride.Location = New System.Drawing.Point(394, 247)
        Me.tb_OnlineMandantOverride.MaxLength = 10
        Me.tb_OnlineMandantOverride.Name = "tb_OnlineMandantOverride"
        Me.tb_OnlineMandantOverride.Size = New System.Drawing.Size(118, 23)
        Me.tb_OnlineMandantOverride.TabIndex = 24
        Me.tb_OnlineMandantOverride.Visible = False
        '
        'tb_OnlineAccountOverride
        '
        Me.tb_OnlineAccountOverride.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_OnlineAccountOverride.Location = New System.Drawing.Point(394, 218)
        Me.tb_OnlineAccountOverride.MaxLength = 200
        Me.tb_OnlineAccountOverride.Name = "tb_OnlineAccountOverride"
        Me.tb_OnlineAccountOverride.Size = New System.Drawing.Size(118, 23)
        Me.tb_OnlineAccountOverride.TabIndex = 23
        Me.tb_OnlineAccountOverride.Visible = False
        '
        'cb_OnlineArt
        '
        Me.cb_OnlineArt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_OnlineArt.FormattingEnabled = True
        Me.cb_OnlineArt.Items.AddRange(New Object() {"jew. aktuellste Möglichkeit", "nur velvoRo classic"})
        Me.cb_OnlineArt.Location = New System.Drawing.Point(149, 217)
        Me.cb_OnlineArt.Name = "cb_OnlineArt"
        Me.cb_OnlineArt.Size = New System.Drawing.Size(239, 24)
        Me.cb_OnlineArt.TabIndex = 22
        '
        'lbl_OnlineArt
        '
        Me.lbl_OnlineArt.Location = New System.Drawing.Point(6, 217)
        Me.lbl_OnlineArt.Name = "lbl_OnlineArt"
        Me.lbl_OnlineArt.Size = New System.Drawing.Size(137, 23)
        Me.lbl_OnlineArt.TabIndex = 19
        Me.lbl_OnlineArt.Text = "Online-Daten:"
        Me.lbl_OnlineArt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CbOverrideDefaultFtpServer
        '
        Me.CbOverrideDefaultFtpServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbOverrideDefaultFtpServer.Location = New System.Drawing.Point(494, 22)
        Me.CbOverrideDefaultFtpServer.Name = "CbOverrideDefaultFtpServer"
        Me.CbOverrideDefaultFtpServer.Size = New System.Drawing.Size(40, 21)
        Me.CbOverrideDefaultFtpServer.TabIndex = 18
        Me.CbOverrideDefaultFtpServer.Text = "FTP-Server mit eigener URL"
        Me.CbOverrideDefaultFtpServer.UseVisualStyleBackColor = True
        Me.CbOverrideDefaultFtpServer.Visible = False
        '
        'tb_UriFtpServer
        '
        Me.tb_UriFtpServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_UriFtpServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_UriFtpServer.Location = New System.Drawing.Point(494, 49)
        Me.tb_UriFtpServer.Name = "tb_UriFtpServer"
        Me.tb_UriFtpServer.Size = New System.Drawing.Size(30, 23)
        Me.tb_UriFtpServer.TabIndex = 17
        Me.tb_UriFtpServer.Visible = False
        '
        'cb_OverrideDefaultAutoLoginURI
        '
        Me.cb_OverrideDefaultAutoLoginURI.AutoSize = True
        Me.cb_OverrideDefaultAutoLoginURI.Location = New System.Drawing.Point(149, 118)
        Me.cb_OverrideDefaultAutoLoginURI.Name = "cb_OverrideDefaultAutoLoginURI"
        Me.cb_OverrideDefaultAutoLoginURI.Size = New System.Drawing.Size(197, 21)
        Me.cb_OverrideDefaultAutoLoginURI.TabIndex = 16
        Me.cb_OverrideDefaultAutoLoginURI.Text = "AutoLogin mit eigener URL"
        Me.cb_OverrideDefaultAutoLoginURI.UseVisualStyleBackColor = True
        '
        'cb_OverrideDefaultMobServiceURI
        '
        Me.cb_OverrideDefaultMobServiceURI.AutoSize = True
        Me.cb_OverrideDefaultMobServiceURI.Location = New System.Drawing.Point(149, 91)
        Me.cb_OverrideDefaultMobServiceURI.Name = "cb_OverrideDefaultMobServiceURI"
        Me.cb_OverrideDefaultMobServiceURI.Size = New System.Drawing.Size(207, 21)
        Me.cb_OverrideDefaultMobServiceURI.TabIndex = 15
        Me.cb_OverrideDefaultMobServiceURI.Text = "Webservice mit eigener URL"
        Me.cb_OverrideDefaultMobServiceURI.UseVisualStyleBackColor = True
        '
        'lbl_URIAutoLogin
        '
        Me.lbl_URIAutoLogin.Location = New System.Drawing.Point(6, 173)
        Me.lbl_URIAutoLogin.Name = "lbl_URIAutoLogin"
        Me.lbl_URIAutoLogin.Size = New System.Drawing.Size(137, 23)
        Me.lbl_URIAutoLogin.TabIndex = 14
        Me.lbl_URIAutoLogin.Text = "Auto-Login URL:"
        Me.lbl_URIAutoLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_URIAutoLogin.Visible = False
        '
        'tb_URIAutoLogin
        '
        Me.tb_URIAutoLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_URIAutoLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_URIAutoLogin.Location = New System.Drawing.Point(149, 174)
        Me.tb_URIAutoLogin.Name = "tb_URIAutoLogin"
        Me.tb_URIAutoLogin.Size = New System.Drawing.Size(391, 23)
        Me.tb_URIAutoLogin.TabIndex = 13
        Me.tb_URIAutoLogin.Visible = False
        '
        'gb_alvedor
        '
        Me.gb_alvedor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_alvedor.Controls.Add(Me.lbl_ALVEDORUser)
        Me.gb_alvedor.Controls.Add(Me.Label5)
        Me.gb_alvedor.Controls.Add(Me.lbl_ALVEDORMonteur)
        Me.gb_alvedor.Controls.Add(Me.Label6)
        Me.gb_alvedor.Controls.Add(Me.lbl_ALVEDORAktualisierung)
        Me.gb_alvedor.Location = New System.Drawing.Point(9, 276)
        Me.gb_alvedor.Name = "gb_alvedor"
        Me.gb_alvedor.Size = New System.Drawing.Size(531, 75)
        Me.gb_alvedor.TabIndex = 12
        Me.gb_alvedor.TabStop = False
        Me.gb_alvedor.Text = "alvedor-ixviLin.net"
        Me.gb_alvedor.Visible = False
        '
        'lbl_ALVEDORUser
        '
        Me.lbl_ALVEDORUser.AutoSize = True
        Me.lbl_ALVEDORUser.Location = New System.Drawing.Point(149, 28)
        Me.lbl_ALVEDORUser.Name = "lbl_ALVEDORUser"
        Me.lbl_ALVEDORUser.Size = New System.Drawing.Size(13, 17)
        Me.lbl_ALVEDORUser.TabIndex = 6
        Me.lbl_ALVEDORUser.Text = "-"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 23)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Benutzer:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_ALVEDORMonteur
        '
        Me.lbl_ALVEDORMonteur.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ALVEDORMonteur.Location = New System.Drawing.Point(149, 51)
        Me.lbl_ALVEDORMonteur.Name = "lbl_ALVEDORMonteur"
        Me.lbl_ALVEDORMonteur.Size = New System.Drawing.Size(376, 0)
        Me.lbl_ALVEDORMonteur.TabIndex = 9
        Me.lbl_ALVEDORMonteur.Text = "-"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 23)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Monteur:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_ALVEDORAktualisierung
        '
        Me.lbl_ALVEDORAktualisierung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_ALVEDORAktualisierung.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ALVEDORAktualisierung.Location = New System.Drawing.Point(6, 49)
        Me.lbl_ALVEDORAktualisierung.Name = "lbl_ALVEDORAktualisierung"
        Me.lbl_ALVEDORAktualisierung.Size = New System.Drawing.Size(519, 23)
        Me.lbl_ALVEDORAktualisierung.TabIndex = 11
        Me.lbl_ALVEDORAktualisierung.Text = "-"
        Me.lbl_ALVEDORAktualisierung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_URIWebservice
        '
        Me.tb_URIWebservice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_URIWebservice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_URIWebservice.Location = New System.Drawing.Point(149, 145)
        Me.tb_URIWebservice.Name = "tb_URIWebservice"
        Me.tb_URIWebservice.Size = New System.Drawing.Size(391, 23)
        Me.tb_URIWebservice.TabIndex = 5
        Me.tb_URIWebservice.Visible = False
        '
        'lbl_URIWebservice
        '
        Me.lbl_URIWebservice.Location = New System.Drawing.Point(6, 144)
        Me.lbl_URIWebservice.Name = "lbl_URIWebservice"
        Me.lbl_URIWebservice.Size = New System.Drawing.Size(137, 23)
        Me.lbl_URIWebservice.TabIndex = 4
        Me.lbl_URIWebservice.Text = "Service URL:"
        Me.lbl_URIWebservice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_URIWebservice.Visible = False
        '
        'Einst_Online
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Online)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Online"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Online, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Online.ResumeLayout(False)
        Me.gb_Online.PerformLayout()
        Me.gb_alvedor.ResumeLayout(False)
        Me.gb_alvedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tb_Benutzername As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Benutzername As System.Windows.Forms.Label
    Friend WithEvents lbl_Passwort As System.Windows.Forms.Label
    Friend WithEvents tb_Passwort As System.Windows.Forms.TextBox
    Friend WithEvents gb_Online As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents tb_URIWebservice As System.Windows.Forms.TextBox
    Friend WithEvents lbl_URIWebservice As System.Windows.Forms.Label
    Friend WithEvents lbl_ALVEDORMonteur As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_ALVEDORUser As System.Windows.Forms.Label
    Friend WithEvents gb_alvedor As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_ALVEDORAktualisierung As System.Windows.Forms.Label
    Friend WithEvents lbl_URIAutoLogin As System.Windows.Forms.Label
    Friend WithEvents tb_URIAutoLogin As System.Windows.Forms.TextBox
    Friend WithEvents cb_OverrideDefaultAutoLoginURI As System.Windows.Forms.CheckBox
    Friend WithEvents cb_OverrideDefaultMobServiceURI As System.Windows.Forms.CheckBox
    Friend WithEvents CbOverrideDefaultFtpServer As System.Windows.Forms.CheckBox
    Friend WithEvents tb_UriFtpServer As System.Windows.Forms.TextBox
    Friend WithEvents lbl_OnlineArt As System.Windows.Forms.Label
    Friend WithEvents cb_OnlineArt As System.Windows.Forms.ComboBox
    Friend WithEvents tb_OnlineAccountOverride As System.Windows.Forms.TextBox
    Friend WithEvents tb_OnlineMandantOverride As System.Windows.Forms.TextBox
    Friend WithEvents lbl_OnlineMandantOverride As System.Windows.Forms.Label
    Friend WithEvents lbl_OnlineAccountOverride As System.Windows.Forms.Label
End Class
