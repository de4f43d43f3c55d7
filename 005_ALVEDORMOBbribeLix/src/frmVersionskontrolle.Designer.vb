<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersionskontrolle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersionskontrolle))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Versionskontrolle = New System.Windows.Forms.PictureBox()
        Me.tb_VersionAktuell = New System.Windows.Forms.TextBox()
        Me.lbl_VersionAktuell = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_VersionServer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_VersionFreigegeben = New System.Windows.Forms.TextBox()
        Me.but_Download = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.gb_Versionskontrolle = New System.Windows.Forms.GroupBox()
        Me.llbl_SP18 = New System.Windows.Forms.LinkLabel()
        Me.llbl_SP17 = New System.Windows.Forms.LinkLabel()
        Me.llbl_SP16 = New System.Windows.Forms.LinkLabel()
        Me.gb_Status = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tb_EinstellungenHauptsystem = New System.Windows.Forms.TextBox()
        Me.tb_KatalogHauptsystem = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_EinstellungenLokal = New System.Windows.Forms.TextBox()
        Me.tb_KatalogLokal = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gb_Benachrichtigung = New System.Windows.Forms.GroupBox()
        Me.tb_Nachricht = New System.Windows.Forms.TextBox()
        Me.but_NachrichtBestätigen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.llbl_SP19 = New System.Windows.Forms.LinkLabel()
        CType(Me.pb_Versionskontrolle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Versionskontrolle.SuspendLayout()
        Me.gb_Status.SuspendLayout()
        Me.gb_Benachrichtigung.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 5
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pb_Versionskontrolle
        '
        Me.pb_Versionskontrolle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Versionskontrolle.Image = My.Resources.Resources.wrench
        Me.pb_Versionskontrolle.Location = New System.Drawing.Point(582, 2)
        Me.pb_Versionskontrolle.Name = "pb_Versionskontrolle"
        Me.pb_Versionskontrolle.Size = New System.Drawing.Size(48, 48)
        Me.pb_Versionskontrolle.TabIndex = 7
        Me.pb_Versionskontrolle.TabStop = False
        '
        'tb_VersionAktuell
        '
        Me.tb_VersionAktuell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_VersionAktuell.Location = New System.Drawing.Point(221, 22)
        Me.tb_VersionAktuell.Name = "tb_VersionAktuell"
        Me.tb_VersionAktuell.ReadOnly = True
        Me.tb_VersionAktuell.Size = New System.Drawing.Size(194, 23)
        Me.tb_VersionAktuell.TabIndex = 8
        Me.tb_VersionAktuell.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_VersionAktuell
        '
        Me.lbl_VersionAktuell.Location = New System.Drawing.Point(6, 22)
        Me.lbl_VersionAktuell.Name = "lbl_VersionAktuell"
        Me.lbl_VersionAktuell.Size = New System.Drawing.Size(209, 23)
        Me.lbl_VersionAktuell.TabIndex = 9
        Me.lbl_VersionAktuell.Text = "Ihre Version:"
        Me.lbl_VersionAktuell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Aktuelle Version:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_VersionServer
        '
        Me.tb_VersionServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_VersionServer.Location = New System.Drawing.Point(221, 51)
        Me.tb_VersionServer.Name = "tb_VersionServer"
        Me.tb_VersionServer.ReadOnly = True
        Me.tb_VersionServer.Size = New System.Drawing.Size(194, 23)
        Me.tb_VersionServer.TabIndex = 10
        Me.tb_VersionServer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 23)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Freigegebene Version:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_VersionFreigegeben
        '
        Me.tb_VersionFreigegeben.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_VersionFreigegeben.Location = New System.Drawing.Point(221, 80)
        Me.tb_VersionFreigegeben.Name = "tb_VersionFreigegeben"
        Me.tb_VersionFreigegeben.ReadOnly = True
        Me.tb_VersionFreigegeben.Size = New System.Drawing.Size(194, 23)
        Me.tb_VersionFreigegeben.TabIndex = 12
        Me.tb_VersionFreigegeben.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'but_Download
        '
        Me.but_Download.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Download.Enabled = False
        Me.but_Download.Image = My.Resources.Resources.earth_view
        Me.but_Download.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Download.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Download.Location = New System.Drawing.Point(472, 74)
        Me.but_Download.Name = "but_Download"
        Me.but_Download.Size = New System.Drawing.Size(150, 29)
        Me.but_Download.TabIndex = 14
        Me.but_Download.Text = "Download"
        Me.but_Download.ToolTipText = "Download der aktuellen Version"
        Me.but_Download.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'gb_Versionskontrolle
        '
        Me.gb_Versionskontrolle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Versionskontrolle.Controls.Add(Me.llbl_SP19)
        Me.gb_Versionskontrolle.Controls.Add(Me.llbl_SP18)
        Me.gb_Versionskontrolle.Controls.Add(Me.llbl_SP17)
        Me.gb_Versionskontrolle.Controls.Add(Me.llbl_SP16)
        Me.gb_Versionskontrolle.Controls.Add(Me.tb_VersionAktuell)
        Me.gb_Versionskontrolle.Controls.Add(Me.but_Download)
        Me.gb_Versionskontrolle.Controls.Add(Me.lbl_VersionAktuell)
        Me.gb_Versionskontrolle.Controls.Add(Me.Label2)
        Me.gb_Versionskontrolle.Controls.Add(Me.tb_VersionServer)
        Me.gb_Versionskontrolle.Controls.Add(Me.tb_VersionFreigegeben)
        Me.gb_Versionskontrolle.Controls.Add(Me.Label1)
        Me.gb_Versionskontrolle.Location = New System.Drawing.Point(2, 56)
        Me.gb_Versionskontrolle.Name = "gb_Versionskontrolle"
        Me.gb_Versionskontrolle.Size = New System.Drawing.Size(628, 233)
        Me.gb_Versionskontrolle.TabIndex = 15
        Me.gb_Versionskontrolle.TabStop = False
        Me.gb_Versionskontrolle.Text = "Versionskontrolle"
        '
        'llbl_SP18
        '
        Me.llbl_SP18.AutoSize = True
        Me.llbl_SP18.Location = New System.Drawing.Point(10, 139)
        Me.llbl_SP18.Name = "llbl_SP18"
        Me.llbl_SP18.Size = New System.Drawing.Size(191, 17)
        Me.llbl_SP18.TabIndex = 19
        Me.llbl_SP18.TabStop = True
        Me.llbl_SP18.Text = "Änderungshistorie zum SP18"
        '
        'llbl_SP17
        '
        Me.llbl_SP17.AutoSize = True
        Me.llbl_SP17.Location = New System.Drawing.Point(10, 169)
        Me.llbl_SP17.Name = "llbl_SP17"
        Me.llbl_SP17.Size = New System.Drawing.Size(191, 17)
        Me.llbl_SP17.TabIndex = 18
        Me.llbl_SP17.TabStop = True
        Me.llbl_SP17.Text = "Änderungshistorie zum SP17"
        '
        'llbl_SP16
        '
        Me.llbl_SP16.AutoSize = True
        Me.llbl_SP16.Location = New System.Drawing.Point(10, 201)
        Me.llbl_SP16.Name = "llbl_SP16"
        Me.llbl_SP16.Size = New System.Drawing.Size(191, 17)
        Me.llbl_SP16.TabIndex = 15
        Me.llbl_SP16.TabStop = True
        Me.llbl_SP16.Text = "Änderungshistorie zum SP16"
        '
        'gb_Status
        '
        Me.gb_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Status.Controls.Add(Me.Label6)
        Me.gb_Status.Controls.Add(Me.tb_EinstellungenHauptsystem)
        Me.gb_Status.Controls.Add(Me.tb_KatalogHauptsystem)
        Me.gb_Status.Controls.Add(Me.Label3)
        Me.gb_Status.Controls.Add(Me.Label4)
        Me.gb_Status.Controls.Add(Me.tb_EinstellungenLokal)
        Me.gb_Status.Controls.Add(Me.tb_KatalogLokal)
        Me.gb_Status.Controls.Add(Me.Label5)
        Me.gb_Status.Location = New System.Drawing.Point(2, 295)
        Me.gb_Status.Name = "gb_Status"
        Me.gb_Status.Size = New System.Drawing.Size(628, 115)
        Me.gb_Status.TabIndex = 16
        Me.gb_Status.TabStop = False
        Me.gb_Status.Text = "Status"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(428, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(194, 23)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Hauptsystem:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_EinstellungenHauptsystem
        '
        Me.tb_EinstellungenHauptsystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_EinstellungenHauptsystem.Location = New System.Drawing.Point(428, 48)
        Me.tb_EinstellungenHauptsystem.Name = "tb_EinstellungenHauptsystem"
        Me.tb_EinstellungenHauptsystem.ReadOnly = True
        Me.tb_EinstellungenHauptsystem.Size = New System.Drawing.Size(194, 23)
        Me.tb_EinstellungenHauptsystem.TabIndex = 20
        Me.tb_EinstellungenHauptsystem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tb_KatalogHauptsystem
        '
        Me.tb_KatalogHauptsystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_KatalogHauptsystem.Location = New System.Drawing.Point(428, 77)
        Me.tb_KatalogHauptsystem.Name = "tb_KatalogHauptsystem"
        Me.tb_KatalogHauptsystem.ReadOnly = True
        Me.tb_KatalogHauptsystem.Size = New System.Drawing.Size(194, 23)
        Me.tb_KatalogHauptsystem.TabIndex = 21
        Me.tb_KatalogHauptsystem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(221, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(194, 23)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Lokal:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(210, 23)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Katalogsdaten:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_EinstellungenLokal
        '
        Me.tb_EinstellungenLokal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_EinstellungenLokal.Location = New System.Drawing.Point(221, 48)
        Me.tb_EinstellungenLokal.Name = "tb_EinstellungenLokal"
        Me.tb_EinstellungenLokal.ReadOnly = True
        Me.tb_EinstellungenLokal.Size = New System.Drawing.Size(194, 23)
        Me.tb_EinstellungenLokal.TabIndex = 16
        Me.tb_EinstellungenLokal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tb_KatalogLokal
        '
        Me.tb_KatalogLokal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_KatalogLokal.Location = New System.Drawing.Point(221, 77)
        Me.tb_KatalogLokal.Name = "tb_KatalogLokal"
        Me.tb_KatalogLokal.ReadOnly = True
        Me.tb_KatalogLokal.Size = New System.Drawing.Size(194, 23)
        Me.tb_KatalogLokal.TabIndex = 18
        Me.tb_KatalogLokal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Einstellungen:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb_Benachrichtigung
        '
        Me.gb_Benachrichtigung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_Benachrichtigung.Controls.Add(Me.tb_Nachricht)
        Me.gb_Benachrichtigung.Controls.Add(Me.but_NachrichtBestätigen)
        Me.gb_Benachrichtigung.Location = New System.Drawing.Point(2, 416)
        Me.gb_Benachrichtigung.Name = "gb_Benachrichtigung"
        Me.gb_Benachrichtigung.Size = New System.Drawing.Size(628, 115)
        Me.gb_Benachrichtigung.TabIndex = 17
        Me.gb_Benachrichtigung.TabStop = False
        Me.gb_Benachrichtigung.Text = "Aktuelle Nachricht von der Zentrale"
        '
        'tb_Nachricht
        '
        Me.tb_Nachricht.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Nachricht.Location = New System.Drawing.Point(8, 22)
        Me.tb_Nachricht.Multiline = True
        Me.tb_Nachricht.Name = "tb_Nachricht"
        Me.tb_Nachricht.ReadOnly = True
        Me.tb_Nachricht.Size = New System.Drawing.Size(614, 52)
        Me.tb_Nachricht.TabIndex = 17
        '
        'but_NachrichtBestätigen
        '
        Me.but_NachrichtBestätigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_NachrichtBestätigen.Enabled = False
        Me.but_NachrichtBestätigen.Image = My.Resources.Resources.document_ok
        Me.but_NachrichtBestätigen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_NachrichtBestätigen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_NachrichtBestätigen.Location = New System.Drawing.Point(472, 80)
        Me.but_NachrichtBestätigen.Name = "but_NachrichtBestätigen"
        Me.but_NachrichtBestätigen.Size = New System.Drawing.Size(150, 29)
        Me.but_NachrichtBestätigen.TabIndex = 15
        Me.but_NachrichtBestätigen.Text = "Bestätigen"
        Me.but_NachrichtBestätigen.ToolTipText = "Nachricht als ""Gelesen"" bestätigen"
        Me.but_NachrichtBestätigen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'llbl_SP19
        '
        Me.llbl_SP19.AutoSize = True
        Me.llbl_SP19.Location = New System.Drawing.Point(291, 139)
        Me.llbl_SP19.Name = "llbl_SP19"
        Me.llbl_SP19.Size = New System.Drawing.Size(257, 17)
        Me.llbl_SP19.TabIndex = 20
        Me.llbl_SP19.TabStop = True
        Me.llbl_SP19.Text = "Vorschau zum SP19 (sobald verfügbar)"
        '
        'frmVersionskontrolle
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(633, 532)
        Me.Controls.Add(Me.gb_Benachrichtigung)
        Me.Controls.Add(Me.gb_Status)
        Me.Controls.Add(Me.gb_Versionskontrolle)
        Me.Controls.Add(Me.pb_Versionskontrolle)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(649, 571)
        Me.MinimumSize = New System.Drawing.Size(649, 571)
        Me.Name = "frmVersionskontrolle"
        Me.Text = "Mobiler Monteur - Versionskontrolle"
        CType(Me.pb_Versionskontrolle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Versionskontrolle.ResumeLayout(False)
        Me.gb_Versionskontrolle.PerformLayout()
        Me.gb_Status.ResumeLayout(False)
        Me.gb_Status.PerformLayout()
        Me.gb_Benachrichtigung.ResumeLayout(False)
        Me.gb_Benachrichtigung.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Versionskontrolle As PictureBox
    Friend WithEvents tb_VersionAktuell As TextBox
    Friend WithEvents lbl_VersionAktuell As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents tb_VersionServer As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tb_VersionFreigegeben As TextBox
    Friend WithEvents but_Download As bnMOBButtons.bnMOBButton
    Friend WithEvents gb_Versionskontrolle As GroupBox
    Friend WithEvents gb_Status As GroupBox
    Friend WithEvents gb_Benachrichtigung As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents tb_EinstellungenHauptsystem As TextBox
    Friend WithEvents tb_KatalogHauptsystem As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents tb_EinstellungenLokal As TextBox
    Friend WithEvents tb_KatalogLokal As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents but_NachrichtBestätigen As bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Nachricht As TextBox
    Friend WithEvents llbl_SP16 As LinkLabel
    Friend WithEvents llbl_SP17 As LinkLabel
    Friend WithEvents llbl_SP18 As LinkLabel
    Friend WithEvents llbl_SP19 As LinkLabel
End Class
