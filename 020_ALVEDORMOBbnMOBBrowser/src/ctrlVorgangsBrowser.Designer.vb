<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrlVorgangsBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlVorgangsBrowser))
        Me.but_Online = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Cont_Online = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Vorgang = New Janus.Windows.UI.CommandBars.UICommand("Vorgang")
        Me.Adresse01 = New Janus.Windows.UI.CommandBars.UICommand("Adresse01")
        Me.Adresse02 = New Janus.Windows.UI.CommandBars.UICommand("Adresse02")
        Me.Adresse03 = New Janus.Windows.UI.CommandBars.UICommand("Adresse03")
        Me.Adresse04 = New Janus.Windows.UI.CommandBars.UICommand("Adresse04")
        Me.ArchivZuVorgang = New Janus.Windows.UI.CommandBars.UICommand("ArchivZuVorgang")
        Me.BestellungenZuVorgang = New Janus.Windows.UI.CommandBars.UICommand("BestellungenZuVorgang")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Vorgang1 = New Janus.Windows.UI.CommandBars.UICommand("Vorgang")
        Me.Separator1 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.Adresse011 = New Janus.Windows.UI.CommandBars.UICommand("Adresse01")
        Me.Adresse021 = New Janus.Windows.UI.CommandBars.UICommand("Adresse02")
        Me.Adresse031 = New Janus.Windows.UI.CommandBars.UICommand("Adresse03")
        Me.Adresse041 = New Janus.Windows.UI.CommandBars.UICommand("Adresse04")
        Me.Separator2 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.ArchivZuVorgang1 = New Janus.Windows.UI.CommandBars.UICommand("ArchivZuVorgang")
        Me.Separator3 = New Janus.Windows.UI.CommandBars.UICommand("Separator")
        Me.BestellungenZuVorgang1 = New Janus.Windows.UI.CommandBars.UICommand("BestellungenZuVorgang")
        Me.lbl_VorgangsartHeader = New System.Windows.Forms.Label()
        Me.lbl_VorgangsNrHeader = New System.Windows.Forms.Label()
        Me.lbl_Vorgangsart = New System.Windows.Forms.Label()
        Me.lbl_VorgangsNr = New System.Windows.Forms.Label()
        Me.gb_Adressen = New System.Windows.Forms.GroupBox()
        Me.Panel_Adressen = New System.Windows.Forms.FlowLayoutPanel()
        Me.llbl_ProjektAdr = New System.Windows.Forms.LinkLabel()
        Me.llbl_RechnungsAdr = New System.Windows.Forms.LinkLabel()
        Me.llbl_BauherrnAdr = New System.Windows.Forms.LinkLabel()
        Me.llbl_ArchitektenAdr = New System.Windows.Forms.LinkLabel()
        Me.lbl_ZusatzinfoHeader = New System.Windows.Forms.Label()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.QRCode_Vorgangsnummer = New C1.Win.C1BarCode.C1QRCode()
        Me.AktivitätenZuVorgang = New Janus.Windows.UI.CommandBars.UICommand("AktivitätenZuVorgang")
        Me.AktivitätenZuVorgang1 = New Janus.Windows.UI.CommandBars.UICommand("AktivitätenZuVorgang")
        CType(Me.Cont_Online, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Adressen.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Online
        '
        Me.but_Online.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiCommandManager1.SetContextMenu(Me.but_Online, Me.Cont_Online)
        Me.but_Online.DropDownContextMenu = Me.Cont_Online
        Me.but_Online.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Online.Image = My.Resources.earth_view
        Me.but_Online.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Online.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Online.Location = New System.Drawing.Point(0, 0)
        Me.but_Online.Name = "but_Online"
        Me.but_Online.Size = New System.Drawing.Size(150, 29)
        Me.but_Online.TabIndex = 21
        Me.but_Online.Text = "Online"
        Me.but_Online.ToolTipText = "Online-Anzeige verknüpfter Informationen"
        Me.but_Online.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Cont_Online
        '
        Me.Cont_Online.CommandManager = Me.UiCommandManager1
        Me.Cont_Online.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Vorgang1, Me.Separator1, Me.Adresse011, Me.Adresse021, Me.Adresse031, Me.Adresse041, Me.Separator2, Me.ArchivZuVorgang1, Me.AktivitätenZuVorgang1, Me.Separator3, Me.BestellungenZuVorgang1})
        Me.Cont_Online.Key = "Cont_Online"
        Me.Cont_Online.LargeImageSize = New System.Drawing.Size(20, 20)
        Me.Cont_Online.SmallImageSize = New System.Drawing.Size(20, 20)
        Me.Cont_Online.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.Cont_Online.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Vorgang, Me.Adresse01, Me.Adresse02, Me.Adresse03, Me.Adresse04, Me.ArchivZuVorgang, Me.BestellungenZuVorgang, Me.AktivitätenZuVorgang})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.Cont_Online})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("4416fa33-6547-42ed-a5c6-494082212dd6")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 350)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(700, 0)
        '
        'Vorgang
        '
        Me.Vorgang.Image = CType(resources.GetObject("Vorgang.Image"), System.Drawing.Image)
        Me.Vorgang.Key = "Vorgang"
        Me.Vorgang.Name = "Vorgang"
        Me.Vorgang.Text = "Zum Vorgang"
        '
        'Adresse01
        '
        Me.Adresse01.Image = CType(resources.GetObject("Adresse01.Image"), System.Drawing.Image)
        Me.Adresse01.Key = "Adresse01"
        Me.Adresse01.Name = "Adresse01"
        Me.Adresse01.Text = "Zur Adresse 01"
        '
        'Adresse02
        '
        Me.Adresse02.Image = CType(resources.GetObject("Adresse02.Image"), System.Drawing.Image)
        Me.Adresse02.Key = "Adresse02"
        Me.Adresse02.Name = "Adresse02"
        Me.Adresse02.Text = "Zur Adresse 02"
        '
        'Adresse03
        '
        Me.Adresse03.Image = CType(resources.GetObject("Adresse03.Image"), System.Drawing.Image)
        Me.Adresse03.Key = "Adresse03"
        Me.Adresse03.Name = "Adresse03"
        Me.Adresse03.Text = "Zur Adresse 03"
        '
        'Adresse04
        '
        Me.Adresse04.Image = CType(resources.GetObject("Adresse04.Image"), System.Drawing.Image)
        Me.Adresse04.Key = "Adresse04"
        Me.Adresse04.Name = "Adresse04"
        Me.Adresse04.Text = "Zur Adresse 04"
        '
        'ArchivZuVorgang
        '
        Me.ArchivZuVorgang.Image = CType(resources.GetObject("ArchivZuVorgang.Image"), System.Drawing.Image)
        Me.ArchivZuVorgang.Key = "ArchivZuVorgang"
        Me.ArchivZuVorgang.Name = "ArchivZuVorgang"
        Me.ArchivZuVorgang.Text = "Archiv zum Vorgang"
        '
        'BestellungenZuVorgang
        '
        Me.BestellungenZuVorgang.Image = CType(resources.GetObject("BestellungenZuVorgang.Image"), System.Drawing.Image)
        Me.BestellungenZuVorgang.Key = "BestellungenZuVorgang"
        Me.BestellungenZuVorgang.Name = "BestellungenZuVorgang"
        Me.BestellungenZuVorgang.Text = "Bestellungen zum Vorgang"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 350)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(700, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 350)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(700, 0)
        '
        'Vorgang1
        '
        Me.Vorgang1.Key = "Vorgang"
        Me.Vorgang1.Name = "Vorgang1"
        '
        'Separator1
        '
        Me.Separator1.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator1.Key = "Separator"
        Me.Separator1.Name = "Separator1"
        '
        'Adresse011
        '
        Me.Adresse011.Key = "Adresse01"
        Me.Adresse011.Name = "Adresse011"
        '
        'Adresse021
        '
        Me.Adresse021.Key = "Adresse02"
        Me.Adresse021.Name = "Adresse021"
        '
        'Adresse031
        '
        Me.Adresse031.Key = "Adresse03"
        Me.Adresse031.Name = "Adresse031"
        '
        'Adresse041
        '
        Me.Adresse041.Key = "Adresse04"
        Me.Adresse041.Name = "Adresse041"
        '
        'Separator2
        '
        Me.Separator2.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator2.Key = "Separator"
        Me.Separator2.Name = "Separator2"
        '
        'ArchivZuVorgang1
        '
        Me.ArchivZuVorgang1.Key = "ArchivZuVorgang"
        Me.ArchivZuVorgang1.Name = "ArchivZuVorgang1"
        '
        'Separator3
        '
        Me.Separator3.CommandType = Janus.Windows.UI.CommandBars.CommandType.Separator
        Me.Separator3.Key = "Separator"
        Me.Separator3.Name = "Separator3"
        '
        'BestellungenZuVorgang1
        '
        Me.BestellungenZuVorgang1.Key = "BestellungenZuVorgang"
        Me.BestellungenZuVorgang1.Name = "BestellungenZuVorgang1"
        '
        'lbl_VorgangsartHeader
        '
        Me.lbl_VorgangsartHeader.Location = New System.Drawing.Point(3, 32)
        Me.lbl_VorgangsartHeader.Name = "lbl_VorgangsartHeader"
        Me.lbl_VorgangsartHeader.Size = New System.Drawing.Size(147, 21)
        Me.lbl_VorgangsartHeader.TabIndex = 22
        Me.lbl_VorgangsartHeader.Text = "Vorgangsart:"
        Me.lbl_VorgangsartHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_VorgangsNrHeader
        '
        Me.lbl_VorgangsNrHeader.Location = New System.Drawing.Point(304, 32)
        Me.lbl_VorgangsNrHeader.Name = "lbl_VorgangsNrHeader"
        Me.lbl_VorgangsNrHeader.Size = New System.Drawing.Size(147, 21)
        Me.lbl_VorgangsNrHeader.TabIndex = 23
        Me.lbl_VorgangsNrHeader.Text = "Vorgangsnummer:"
        Me.lbl_VorgangsNrHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Vorgangsart
        '
        Me.lbl_Vorgangsart.Location = New System.Drawing.Point(156, 32)
        Me.lbl_Vorgangsart.Name = "lbl_Vorgangsart"
        Me.lbl_Vorgangsart.Size = New System.Drawing.Size(142, 21)
        Me.lbl_Vorgangsart.TabIndex = 24
        Me.lbl_Vorgangsart.Text = "-"
        Me.lbl_Vorgangsart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_VorgangsNr
        '
        Me.lbl_VorgangsNr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_VorgangsNr.Location = New System.Drawing.Point(457, 32)
        Me.lbl_VorgangsNr.Name = "lbl_VorgangsNr"
        Me.lbl_VorgangsNr.Size = New System.Drawing.Size(59, 21)
        Me.lbl_VorgangsNr.TabIndex = 25
        Me.lbl_VorgangsNr.Text = "-"
        Me.lbl_VorgangsNr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb_Adressen
        '
        Me.gb_Adressen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gb_Adressen.Location = New System.Drawing.Point(3, 162)
        Me.gb_Adressen.Name = "gb_Adressen"
        Me.gb_Adressen.Size = New System.Drawing.Size(691, 185)
        Me.gb_Adressen.TabIndex = 26
        Me.gb_Adressen.TabStop = False
        Me.gb_Adressen.Text = "Adressen"
        '
        'Panel_Adressen
        '
        Me.Panel_Adressen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Adressen.Controls.Add(Me.llbl_ProjektAdr)
        Me.Panel_Adressen.Controls.Add(Me.llbl_RechnungsAdr)
        Me.Panel_Adressen.Controls.Add(Me.llbl_BauherrnAdr)
        Me.Panel_Adressen.Controls.Add(Me.llbl_ArchitektenAdr)
        Me.Panel_Adressen.Location = New System.Drawing.Point(6, 105)
        Me.Panel_Adressen.Name = "Panel_Adressen"
        Me.Panel_Adressen.Size = New System.Drawing.Size(688, 51)
        Me.Panel_Adressen.TabIndex = 27
        '
        'llbl_ProjektAdr
        '
        Me.llbl_ProjektAdr.AutoSize = True
        Me.llbl_ProjektAdr.Location = New System.Drawing.Point(3, 0)
        Me.llbl_ProjektAdr.Name = "llbl_ProjektAdr"
        Me.llbl_ProjektAdr.Size = New System.Drawing.Size(100, 16)
        Me.llbl_ProjektAdr.TabIndex = 0
        Me.llbl_ProjektAdr.TabStop = True
        Me.llbl_ProjektAdr.Text = "Projekt-/Liefer: -"
        '
        'llbl_RechnungsAdr
        '
        Me.llbl_RechnungsAdr.AutoSize = True
        Me.llbl_RechnungsAdr.Location = New System.Drawing.Point(109, 0)
        Me.llbl_RechnungsAdr.Name = "llbl_RechnungsAdr"
        Me.llbl_RechnungsAdr.Size = New System.Drawing.Size(78, 16)
        Me.llbl_RechnungsAdr.TabIndex = 1
        Me.llbl_RechnungsAdr.TabStop = True
        Me.llbl_RechnungsAdr.Text = "Rechnung: -"
        '
        'llbl_BauherrnAdr
        '
        Me.llbl_BauherrnAdr.AutoSize = True
        Me.llbl_BauherrnAdr.Location = New System.Drawing.Point(193, 0)
        Me.llbl_BauherrnAdr.Name = "llbl_BauherrnAdr"
        Me.llbl_BauherrnAdr.Size = New System.Drawing.Size(64, 16)
        Me.llbl_BauherrnAdr.TabIndex = 2
        Me.llbl_BauherrnAdr.TabStop = True
        Me.llbl_BauherrnAdr.Text = "Bauherr: -"
        '
        'llbl_ArchitektenAdr
        '
        Me.llbl_ArchitektenAdr.AutoSize = True
        Me.llbl_ArchitektenAdr.Location = New System.Drawing.Point(263, 0)
        Me.llbl_ArchitektenAdr.Name = "llbl_ArchitektenAdr"
        Me.llbl_ArchitektenAdr.Size = New System.Drawing.Size(68, 16)
        Me.llbl_ArchitektenAdr.TabIndex = 3
        Me.llbl_ArchitektenAdr.TabStop = True
        Me.llbl_ArchitektenAdr.Text = "Architekt: -"
        '
        'lbl_ZusatzinfoHeader
        '
        Me.lbl_ZusatzinfoHeader.Location = New System.Drawing.Point(3, 53)
        Me.lbl_ZusatzinfoHeader.Name = "lbl_ZusatzinfoHeader"
        Me.lbl_ZusatzinfoHeader.Size = New System.Drawing.Size(147, 21)
        Me.lbl_ZusatzinfoHeader.TabIndex = 31
        Me.lbl_ZusatzinfoHeader.Text = "Zusatzinfos:"
        Me.lbl_ZusatzinfoHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(156, 53)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(360, 49)
        Me.lbl_Zusatzinfos.TabIndex = 32
        Me.lbl_Zusatzinfos.Text = "-"
        '
        'QRCode_Vorgangsnummer
        '
        Me.QRCode_Vorgangsnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QRCode_Vorgangsnummer.BackColor = System.Drawing.Color.Transparent
        Me.QRCode_Vorgangsnummer.Location = New System.Drawing.Point(522, 5)
        Me.QRCode_Vorgangsnummer.Name = "QRCode_Vorgangsnummer"
        Me.QRCode_Vorgangsnummer.Size = New System.Drawing.Size(172, 94)
        Me.QRCode_Vorgangsnummer.SymbolSize = 2
        Me.QRCode_Vorgangsnummer.TabIndex = 36
        Me.QRCode_Vorgangsnummer.Text = "KeineVorgangsnummer"
        '
        'AktivitätenZuVorgang
        '
        Me.AktivitätenZuVorgang.Image = CType(resources.GetObject("AktivitätenZuVorgang.Image"), System.Drawing.Image)
        Me.AktivitätenZuVorgang.Key = "AktivitätenZuVorgang"
        Me.AktivitätenZuVorgang.Name = "AktivitätenZuVorgang"
        Me.AktivitätenZuVorgang.Text = "Aktivitäten zum Vorgang"
        '
        'AktivitätenZuVorgang1
        '
        Me.AktivitätenZuVorgang1.Key = "AktivitätenZuVorgang"
        Me.AktivitätenZuVorgang1.Name = "AktivitätenZuVorgang1"
        '
        'ctrlVorgangsBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.QRCode_Vorgangsnummer)
        Me.Controls.Add(Me.lbl_Zusatzinfos)
        Me.Controls.Add(Me.lbl_ZusatzinfoHeader)
        Me.Controls.Add(Me.Panel_Adressen)
        Me.Controls.Add(Me.gb_Adressen)
        Me.Controls.Add(Me.lbl_VorgangsNr)
        Me.Controls.Add(Me.lbl_Vorgangsart)
        Me.Controls.Add(Me.lbl_VorgangsNrHeader)
        Me.Controls.Add(Me.lbl_VorgangsartHeader)
        Me.Controls.Add(Me.but_Online)
        Me.Controls.Add(Me.LeftRebar1)
        Me.Controls.Add(Me.RightRebar1)
        Me.Controls.Add(Me.TopRebar1)
        Me.Controls.Add(Me.BottomRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlVorgangsBrowser"
        Me.Size = New System.Drawing.Size(700, 350)
        CType(Me.Cont_Online, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Adressen.ResumeLayout(False)
        Me.Panel_Adressen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents but_Online As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_VorgangsartHeader As Label
    Friend WithEvents lbl_VorgangsNrHeader As Label
    Friend WithEvents lbl_Vorgangsart As Label
    Friend WithEvents lbl_VorgangsNr As Label
    Friend WithEvents gb_Adressen As GroupBox
    Friend WithEvents Panel_Adressen As FlowLayoutPanel
    Friend WithEvents llbl_ProjektAdr As LinkLabel
    Friend WithEvents llbl_RechnungsAdr As LinkLabel
    Friend WithEvents llbl_BauherrnAdr As LinkLabel
    Friend WithEvents llbl_ArchitektenAdr As LinkLabel
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents Vorgang As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse01 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse02 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse03 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse04 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Vorgang1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse011 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse021 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse031 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Adresse041 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ArchivZuVorgang As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BestellungenZuVorgang As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents ArchivZuVorgang1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Separator3 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents BestellungenZuVorgang1 As Janus.Windows.UI.CommandBars.UICommand
    Private WithEvents Cont_Online As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents lbl_Zusatzinfos As Label
    Friend WithEvents lbl_ZusatzinfoHeader As Label
    Friend WithEvents QRCode_Vorgangsnummer As C1.Win.C1BarCode.C1QRCode
    Friend WithEvents AktivitätenZuVorgang As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents AktivitätenZuVorgang1 As Janus.Windows.UI.CommandBars.UICommand
End Class
