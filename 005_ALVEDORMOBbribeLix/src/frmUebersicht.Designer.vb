<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUebersicht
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
        Me.PB_links = New System.Windows.Forms.PictureBox()
        Me.PB_rechts = New System.Windows.Forms.PictureBox()
        Me.PB_mitte = New System.Windows.Forms.PictureBox()
        Me.pb_Background = New System.Windows.Forms.PictureBox()
        Me.bgw_frmUebersicht_AktAnzeige = New System.ComponentModel.BackgroundWorker()
        Me.lbl_BitteWarten = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.Panel_AutoAbgleich = New System.Windows.Forms.Panel()
        Me.Panel_AutoAbgleich_Running = New System.Windows.Forms.Panel()
        Me.lbl_AutoAbgleich_Status = New System.Windows.Forms.Label()
        Me.lbl_Monteur = New System.Windows.Forms.Label()
        Me.PB_Trennstrich = New System.Windows.Forms.PictureBox()
        Me.Panel_MobService = New System.Windows.Forms.Panel()
        Me.pb_MobService = New System.Windows.Forms.PictureBox()
        Me.lbl_MobService = New System.Windows.Forms.Label()
        Me.lbl_MobService_Header2 = New System.Windows.Forms.Label()
        Me.lbl_MobServiceValue = New System.Windows.Forms.Label()
        Me.Panel_Bedarfsmeldungen = New System.Windows.Forms.Panel()
        Me.pb_Bedarfsmeldungen = New System.Windows.Forms.PictureBox()
        Me.lbl_Bedarfsmeldungen = New System.Windows.Forms.Label()
        Me.lbl_Bedarfsmeldungen_Header2 = New System.Windows.Forms.Label()
        Me.lbl_BedarfsmeldungenValue = New System.Windows.Forms.Label()
        Me.Panel_Baustelle = New System.Windows.Forms.Panel()
        Me.lbl_Baustelle = New System.Windows.Forms.Label()
        Me.lbl_BaustelleValue = New System.Windows.Forms.Label()
        Me.pb_Baustelle = New System.Windows.Forms.PictureBox()
        Me.lbl_Versionskontrolle = New System.Windows.Forms.Label()
        Me.Panel_Pin = New System.Windows.Forms.Panel()
        Me.lbl_PinValue = New System.Windows.Forms.Label()
        Me.pb_Pin = New System.Windows.Forms.PictureBox()
        Me.bgw_frmUebersicht_AktAnzeigeOnline = New System.ComponentModel.BackgroundWorker()
        CType(Me.PB_links, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_rechts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_mitte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Background, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_AutoAbgleich.SuspendLayout()
        CType(Me.PB_Trennstrich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_MobService.SuspendLayout()
        CType(Me.pb_MobService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Bedarfsmeldungen.SuspendLayout()
        CType(Me.pb_Bedarfsmeldungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Baustelle.SuspendLayout()
        CType(Me.pb_Baustelle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Pin.SuspendLayout()
        CType(Me.pb_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PB_links
        '
        Me.PB_links.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.leiste_links_weiss
        Me.PB_links.Location = New System.Drawing.Point(0, 0)
        Me.PB_links.Name = "PB_links"
        Me.PB_links.Size = New System.Drawing.Size(400, 50)
        Me.PB_links.TabIndex = 20
        Me.PB_links.TabStop = False
        '
        'PB_rechts
        '
        Me.PB_rechts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_rechts.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.leiste_rechts_weiss
        Me.PB_rechts.Location = New System.Drawing.Point(734, 0)
        Me.PB_rechts.Name = "PB_rechts"
        Me.PB_rechts.Size = New System.Drawing.Size(166, 50)
        Me.PB_rechts.TabIndex = 21
        Me.PB_rechts.TabStop = False
        '
        'PB_mitte
        '
        Me.PB_mitte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_mitte.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PB_mitte.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.leiste_mitte_weiss
        Me.PB_mitte.Location = New System.Drawing.Point(385, 0)
        Me.PB_mitte.Name = "PB_mitte"
        Me.PB_mitte.Size = New System.Drawing.Size(364, 50)
        Me.PB_mitte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_mitte.TabIndex = 29
        Me.PB_mitte.TabStop = False
        '
        'pb_Background
        '
        Me.pb_Background.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Background.Location = New System.Drawing.Point(438, 142)
        Me.pb_Background.Name = "pb_Background"
        Me.pb_Background.Size = New System.Drawing.Size(450, 250)
        Me.pb_Background.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_Background.TabIndex = 30
        Me.pb_Background.TabStop = False
        '
        'bgw_frmUebersicht_AktAnzeige
        '
        '
        'lbl_BitteWarten
        '
        Me.lbl_BitteWarten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_BitteWarten.BackColor = System.Drawing.SystemColors.Info
        Me.lbl_BitteWarten.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_BitteWarten.Location = New System.Drawing.Point(12, 360)
        Me.lbl_BitteWarten.Name = "lbl_BitteWarten"
        Me.lbl_BitteWarten.Size = New System.Drawing.Size(876, 23)
        Me.lbl_BitteWarten.TabIndex = 31
        Me.lbl_BitteWarten.Text = "Bitte einen Augenblick Geduld, der Datenzugriff wird initialisiert ..."
        Me.lbl_BitteWarten.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Version
        '
        Me.lbl_Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Version.ForeColor = System.Drawing.SystemColors.Control
        Me.lbl_Version.Location = New System.Drawing.Point(654, 79)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(245, 36)
        Me.lbl_Version.TabIndex = 32
        Me.lbl_Version.Text = "SP 18"
        Me.lbl_Version.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel_AutoAbgleich
        '
        Me.Panel_AutoAbgleich.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_AutoAbgleich.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_AutoAbgleich.Controls.Add(Me.Panel_AutoAbgleich_Running)
        Me.Panel_AutoAbgleich.Controls.Add(Me.lbl_AutoAbgleich_Status)
        Me.Panel_AutoAbgleich.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel_AutoAbgleich.Location = New System.Drawing.Point(0, 398)
        Me.Panel_AutoAbgleich.Name = "Panel_AutoAbgleich"
        Me.Panel_AutoAbgleich.Size = New System.Drawing.Size(900, 25)
        Me.Panel_AutoAbgleich.TabIndex = 33
        Me.Panel_AutoAbgleich.Visible = False
        '
        'Panel_AutoAbgleich_Running
        '
        Me.Panel_AutoAbgleich_Running.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_AutoAbgleich_Running.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel_AutoAbgleich_Running.Location = New System.Drawing.Point(2, 1)
        Me.Panel_AutoAbgleich_Running.Name = "Panel_AutoAbgleich_Running"
        Me.Panel_AutoAbgleich_Running.Size = New System.Drawing.Size(21, 21)
        Me.Panel_AutoAbgleich_Running.TabIndex = 34
        '
        'lbl_AutoAbgleich_Status
        '
        Me.lbl_AutoAbgleich_Status.BackColor = System.Drawing.Color.Gainsboro
        Me.lbl_AutoAbgleich_Status.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_AutoAbgleich_Status.Location = New System.Drawing.Point(0, 0)
        Me.lbl_AutoAbgleich_Status.Name = "lbl_AutoAbgleich_Status"
        Me.lbl_AutoAbgleich_Status.Size = New System.Drawing.Size(898, 23)
        Me.lbl_AutoAbgleich_Status.TabIndex = 0
        Me.lbl_AutoAbgleich_Status.Text = "-"
        Me.lbl_AutoAbgleich_Status.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Monteur
        '
        Me.lbl_Monteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Monteur.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.lbl_Monteur.Location = New System.Drawing.Point(1, 55)
        Me.lbl_Monteur.Name = "lbl_Monteur"
        Me.lbl_Monteur.Size = New System.Drawing.Size(461, 22)
        Me.lbl_Monteur.TabIndex = 35
        Me.lbl_Monteur.Text = "-"
        Me.lbl_Monteur.Visible = False
        '
        'PB_Trennstrich
        '
        Me.PB_Trennstrich.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Trennstrich.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.leiste_trennstrich
        Me.PB_Trennstrich.Location = New System.Drawing.Point(1, 50)
        Me.PB_Trennstrich.Name = "PB_Trennstrich"
        Me.PB_Trennstrich.Size = New System.Drawing.Size(900, 2)
        Me.PB_Trennstrich.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Trennstrich.TabIndex = 34
        Me.PB_Trennstrich.TabStop = False
        '
        'Panel_MobService
        '
        Me.Panel_MobService.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_MobService.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel_MobService.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_MobService.Controls.Add(Me.pb_MobService)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobService)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobService_Header2)
        Me.Panel_MobService.Controls.Add(Me.lbl_MobServiceValue)
        Me.Panel_MobService.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_MobService.Location = New System.Drawing.Point(12, 298)
        Me.Panel_MobService.Name = "Panel_MobService"
        Me.Panel_MobService.Size = New System.Drawing.Size(270, 94)
        Me.Panel_MobService.TabIndex = 36
        '
        'pb_MobService
        '
        Me.pb_MobService.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.document_edit
        Me.pb_MobService.Location = New System.Drawing.Point(4, 25)
        Me.pb_MobService.Name = "pb_MobService"
        Me.pb_MobService.Size = New System.Drawing.Size(57, 56)
        Me.pb_MobService.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_MobService.TabIndex = 0
        Me.pb_MobService.TabStop = False
        '
        'lbl_MobService
        '
        Me.lbl_MobService.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobService.ForeColor = System.Drawing.Color.White
        Me.lbl_MobService.Location = New System.Drawing.Point(67, 4)
        Me.lbl_MobService.Name = "lbl_MobService"
        Me.lbl_MobService.Size = New System.Drawing.Size(198, 21)
        Me.lbl_MobService.TabIndex = 1
        Me.lbl_MobService.Text = "Montageaufträge:"
        '
        'lbl_MobService_Header2
        '
        Me.lbl_MobService_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobService_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_MobService_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_MobService_Header2.Name = "lbl_MobService_Header2"
        Me.lbl_MobService_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_MobService_Header2.TabIndex = 2
        Me.lbl_MobService_Header2.Text = "( gesamt / offen bis heute )"
        Me.lbl_MobService_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_MobServiceValue
        '
        Me.lbl_MobServiceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MobServiceValue.ForeColor = System.Drawing.Color.White
        Me.lbl_MobServiceValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_MobServiceValue.Name = "lbl_MobServiceValue"
        Me.lbl_MobServiceValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_MobServiceValue.TabIndex = 3
        Me.lbl_MobServiceValue.Text = "0 / 0"
        Me.lbl_MobServiceValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Bedarfsmeldungen
        '
        Me.Panel_Bedarfsmeldungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Bedarfsmeldungen.BackColor = System.Drawing.Color.Chocolate
        Me.Panel_Bedarfsmeldungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.pb_Bedarfsmeldungen)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_Bedarfsmeldungen)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_Bedarfsmeldungen_Header2)
        Me.Panel_Bedarfsmeldungen.Controls.Add(Me.lbl_BedarfsmeldungenValue)
        Me.Panel_Bedarfsmeldungen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Bedarfsmeldungen.Location = New System.Drawing.Point(12, 198)
        Me.Panel_Bedarfsmeldungen.Name = "Panel_Bedarfsmeldungen"
        Me.Panel_Bedarfsmeldungen.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Bedarfsmeldungen.TabIndex = 37
        Me.Panel_Bedarfsmeldungen.Visible = False
        '
        'pb_Bedarfsmeldungen
        '
        Me.pb_Bedarfsmeldungen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.box
        Me.pb_Bedarfsmeldungen.Location = New System.Drawing.Point(4, 25)
        Me.pb_Bedarfsmeldungen.Name = "pb_Bedarfsmeldungen"
        Me.pb_Bedarfsmeldungen.Size = New System.Drawing.Size(57, 56)
        Me.pb_Bedarfsmeldungen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Bedarfsmeldungen.TabIndex = 0
        Me.pb_Bedarfsmeldungen.TabStop = False
        '
        'lbl_Bedarfsmeldungen
        '
        Me.lbl_Bedarfsmeldungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bedarfsmeldungen.ForeColor = System.Drawing.Color.White
        Me.lbl_Bedarfsmeldungen.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Bedarfsmeldungen.Name = "lbl_Bedarfsmeldungen"
        Me.lbl_Bedarfsmeldungen.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Bedarfsmeldungen.TabIndex = 1
        Me.lbl_Bedarfsmeldungen.Text = "Bedarfsmeldungen:"
        '
        'lbl_Bedarfsmeldungen_Header2
        '
        Me.lbl_Bedarfsmeldungen_Header2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bedarfsmeldungen_Header2.ForeColor = System.Drawing.Color.White
        Me.lbl_Bedarfsmeldungen_Header2.Location = New System.Drawing.Point(67, 25)
        Me.lbl_Bedarfsmeldungen_Header2.Name = "lbl_Bedarfsmeldungen_Header2"
        Me.lbl_Bedarfsmeldungen_Header2.Size = New System.Drawing.Size(198, 21)
        Me.lbl_Bedarfsmeldungen_Header2.TabIndex = 2
        Me.lbl_Bedarfsmeldungen_Header2.Text = "( erfasst / mit Lieferung )"
        Me.lbl_Bedarfsmeldungen_Header2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_BedarfsmeldungenValue
        '
        Me.lbl_BedarfsmeldungenValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BedarfsmeldungenValue.ForeColor = System.Drawing.Color.White
        Me.lbl_BedarfsmeldungenValue.Location = New System.Drawing.Point(67, 46)
        Me.lbl_BedarfsmeldungenValue.Name = "lbl_BedarfsmeldungenValue"
        Me.lbl_BedarfsmeldungenValue.Size = New System.Drawing.Size(198, 35)
        Me.lbl_BedarfsmeldungenValue.TabIndex = 3
        Me.lbl_BedarfsmeldungenValue.Text = "0"
        Me.lbl_BedarfsmeldungenValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_Baustelle
        '
        Me.Panel_Baustelle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Baustelle.BackColor = System.Drawing.Color.OliveDrab
        Me.Panel_Baustelle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Baustelle.Controls.Add(Me.lbl_Baustelle)
        Me.Panel_Baustelle.Controls.Add(Me.lbl_BaustelleValue)
        Me.Panel_Baustelle.Controls.Add(Me.pb_Baustelle)
        Me.Panel_Baustelle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Baustelle.Location = New System.Drawing.Point(12, 98)
        Me.Panel_Baustelle.Name = "Panel_Baustelle"
        Me.Panel_Baustelle.Size = New System.Drawing.Size(270, 94)
        Me.Panel_Baustelle.TabIndex = 38
        Me.Panel_Baustelle.Visible = False
        '
        'lbl_Baustelle
        '
        Me.lbl_Baustelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Baustelle.ForeColor = System.Drawing.Color.White
        Me.lbl_Baustelle.Location = New System.Drawing.Point(67, 4)
        Me.lbl_Baustelle.Name = "lbl_Baustelle"
        Me.lbl_Baustelle.Size = New System.Drawing.Size(169, 21)
        Me.lbl_Baustelle.TabIndex = 1
        Me.lbl_Baustelle.Text = "Letzte Baustelle:"
        '
        'lbl_BaustelleValue
        '
        Me.lbl_BaustelleValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BaustelleValue.ForeColor = System.Drawing.Color.White
        Me.lbl_BaustelleValue.Location = New System.Drawing.Point(67, 25)
        Me.lbl_BaustelleValue.Name = "lbl_BaustelleValue"
        Me.lbl_BaustelleValue.Size = New System.Drawing.Size(198, 67)
        Me.lbl_BaustelleValue.TabIndex = 2
        Me.lbl_BaustelleValue.Text = "Kein Projekt vorhanden"
        Me.lbl_BaustelleValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pb_Baustelle
        '
        Me.pb_Baustelle.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.no_pic
        Me.pb_Baustelle.Location = New System.Drawing.Point(4, 15)
        Me.pb_Baustelle.Name = "pb_Baustelle"
        Me.pb_Baustelle.Size = New System.Drawing.Size(57, 66)
        Me.pb_Baustelle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_Baustelle.TabIndex = 0
        Me.pb_Baustelle.TabStop = False
        '
        'lbl_Versionskontrolle
        '
        Me.lbl_Versionskontrolle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Versionskontrolle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Versionskontrolle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Versionskontrolle.Location = New System.Drawing.Point(597, 55)
        Me.lbl_Versionskontrolle.Name = "lbl_Versionskontrolle"
        Me.lbl_Versionskontrolle.Size = New System.Drawing.Size(302, 24)
        Me.lbl_Versionskontrolle.TabIndex = 39
        Me.lbl_Versionskontrolle.Text = "-"
        Me.lbl_Versionskontrolle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel_Pin
        '
        Me.Panel_Pin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel_Pin.BackColor = System.Drawing.Color.DarkGray
        Me.Panel_Pin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Pin.Controls.Add(Me.lbl_PinValue)
        Me.Panel_Pin.Controls.Add(Me.pb_Pin)
        Me.Panel_Pin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel_Pin.Location = New System.Drawing.Point(288, 298)
        Me.Panel_Pin.Name = "Panel_Pin"
        Me.Panel_Pin.Size = New System.Drawing.Size(94, 94)
        Me.Panel_Pin.TabIndex = 40
        Me.Panel_Pin.Visible = False
        '
        'lbl_PinValue
        '
        Me.lbl_PinValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PinValue.ForeColor = System.Drawing.Color.White
        Me.lbl_PinValue.Location = New System.Drawing.Point(3, 46)
        Me.lbl_PinValue.Name = "lbl_PinValue"
        Me.lbl_PinValue.Size = New System.Drawing.Size(86, 35)
        Me.lbl_PinValue.TabIndex = 3
        Me.lbl_PinValue.Text = "0 / 0"
        Me.lbl_PinValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pb_Pin
        '
        Me.pb_Pin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pb_Pin.BackColor = System.Drawing.Color.Transparent
        Me.pb_Pin.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.pin_grey
        Me.pb_Pin.Location = New System.Drawing.Point(24, -6)
        Me.pb_Pin.Name = "pb_Pin"
        Me.pb_Pin.Size = New System.Drawing.Size(57, 56)
        Me.pb_Pin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Pin.TabIndex = 0
        Me.pb_Pin.TabStop = False
        '
        'bgw_frmUebersicht_AktAnzeigeOnline
        '
        '
        'frmUebersicht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(900, 423)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_BitteWarten)
        Me.Controls.Add(Me.Panel_Pin)
        Me.Controls.Add(Me.lbl_Versionskontrolle)
        Me.Controls.Add(Me.Panel_Baustelle)
        Me.Controls.Add(Me.Panel_Bedarfsmeldungen)
        Me.Controls.Add(Me.Panel_MobService)
        Me.Controls.Add(Me.PB_Trennstrich)
        Me.Controls.Add(Me.Panel_AutoAbgleich)
        Me.Controls.Add(Me.lbl_Monteur)
        Me.Controls.Add(Me.PB_rechts)
        Me.Controls.Add(Me.PB_mitte)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.PB_links)
        Me.Controls.Add(Me.pb_Background)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmUebersicht"
        Me.Opacity = 0R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Übersicht"
        CType(Me.PB_links, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_rechts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_mitte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Background, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_AutoAbgleich.ResumeLayout(False)
        CType(Me.PB_Trennstrich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MobService.ResumeLayout(False)
        CType(Me.pb_MobService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Bedarfsmeldungen.ResumeLayout(False)
        CType(Me.pb_Bedarfsmeldungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Baustelle.ResumeLayout(False)
        CType(Me.pb_Baustelle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Pin.ResumeLayout(False)
        CType(Me.pb_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PB_links As PictureBox
    Friend WithEvents PB_rechts As PictureBox
    Friend WithEvents PB_mitte As PictureBox
    Friend WithEvents pb_Background As PictureBox
    Friend WithEvents bgw_frmUebersicht_AktAnzeige As System.ComponentModel.BackgroundWorker
    Friend WithEvents lbl_BitteWarten As Label
    Friend WithEvents lbl_Version As Label
    Friend WithEvents Panel_AutoAbgleich As Panel
    Friend WithEvents lbl_AutoAbgleich_Status As Label
    Friend WithEvents Panel_AutoAbgleich_Running As Panel
    Friend WithEvents PB_Trennstrich As PictureBox
    Friend WithEvents lbl_Monteur As Label
    Friend WithEvents Panel_MobService As Panel
    Friend WithEvents lbl_MobService_Header2 As Label
    Friend WithEvents lbl_MobService As Label
    Friend WithEvents pb_MobService As PictureBox
    Friend WithEvents lbl_MobServiceValue As Label
    Friend WithEvents Panel_Bedarfsmeldungen As Panel
    Friend WithEvents pb_Bedarfsmeldungen As PictureBox
    Friend WithEvents lbl_Bedarfsmeldungen As Label
    Friend WithEvents lbl_Bedarfsmeldungen_Header2 As Label
    Friend WithEvents lbl_BedarfsmeldungenValue As Label
    Friend WithEvents Panel_Baustelle As Panel
    Friend WithEvents lbl_Baustelle As Label
    Friend WithEvents lbl_BaustelleValue As Label
    Friend WithEvents pb_Baustelle As PictureBox
    Friend WithEvents lbl_Versionskontrolle As Label
    Friend WithEvents Panel_Pin As Panel
    Friend WithEvents pb_Pin As PictureBox
    Friend WithEvents lbl_PinValue As Label
    Friend WithEvents bgw_frmUebersicht_AktAnzeigeOnline As System.ComponentModel.BackgroundWorker
End Class
