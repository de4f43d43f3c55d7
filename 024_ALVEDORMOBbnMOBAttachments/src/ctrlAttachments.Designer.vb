<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAttachments
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlAttachments))
        Me.but_Datei = New Janus.Windows.EditControls.UIButton()
        Me.cont_Datei = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Datei_Hinzufuegen = New Janus.Windows.UI.CommandBars.UICommand("Datei_Hinzufuegen")
        Me.Datei_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Datei_Loeschen")
        Me.Datei_Öffnen = New Janus.Windows.UI.CommandBars.UICommand("Datei_Öffnen")
        Me.Datei_Speichern = New Janus.Windows.UI.CommandBars.UICommand("Datei_Speichern")
        Me.Neu_DOCX = New Janus.Windows.UI.CommandBars.UICommand("Neu_DOCX")
        Me.Neu_RTF = New Janus.Windows.UI.CommandBars.UICommand("Neu_RTF")
        Me.NEU_TXT = New Janus.Windows.UI.CommandBars.UICommand("Neu_TXT")
        Me.Neu_JTP = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP")
        Me.Neu_JTP_A4 = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP_A4")
        Me.Neu_JTP_A5 = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP_A5")
        Me.cont_Neu = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.Neu_DOCX1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_DOCX")
        Me.Neu_RTF1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_RTF")
        Me.Neu_TXT1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_TXT")
        Me.Neu_JTP1 = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP")
        Me.Neu_JTP_A41 = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP_A4")
        Me.Neu_JTP_A51 = New Janus.Windows.UI.CommandBars.UICommand("Neu_JTP_A5")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Datei_Hinzufuegen1 = New Janus.Windows.UI.CommandBars.UICommand("Datei_Hinzufuegen")
        Me.Datei_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Datei_Loeschen")
        Me.Datei_Öffnen1 = New Janus.Windows.UI.CommandBars.UICommand("Datei_Öffnen")
        Me.Datei_Speichern1 = New Janus.Windows.UI.CommandBars.UICommand("Datei_Speichern")
        Me.ListView_Dateien = New System.Windows.Forms.ListView()
        Me.col_Datei = New System.Windows.Forms.ColumnHeader()
        Me.col_Typ = New System.Windows.Forms.ColumnHeader()
        Me.col_Art = New System.Windows.Forms.ColumnHeader()
        Me.col_Groesse = New System.Windows.Forms.ColumnHeader()
        Me.col_Dateidatum = New System.Windows.Forms.ColumnHeader()
        Me.col_Hinzugefuegt = New System.Windows.Forms.ColumnHeader()
        Me.col_ID = New System.Windows.Forms.ColumnHeader()
        Me.col_iArt = New System.Windows.Forms.ColumnHeader()
        Me.iml_FileIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.File_Select = New System.Windows.Forms.OpenFileDialog()
        Me.but_Neu = New Janus.Windows.EditControls.UIButton()
        Me.tb_Dateiname = New System.Windows.Forms.TextBox()
        Me.tb_Beschreibung = New System.Windows.Forms.TextBox()
        Me.lbl_DateiEndung = New System.Windows.Forms.Label()
        Me.but_Speichern = New Janus.Windows.EditControls.UIButton()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.but_Bild = New Janus.Windows.EditControls.UIButton()
        Me.but_Checkliste = New Janus.Windows.EditControls.UIButton()
        CType(Me.cont_Datei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cont_Neu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Datei
        '
        Me.but_Datei.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.SplitDropDown
        Me.but_Datei.DropDownContextMenu = Me.cont_Datei
        Me.but_Datei.Image = Global.ALVEDOR.MOB.bnMOBAttachments.My.Resources.Resources.harddisk
        Me.but_Datei.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Datei.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Datei.Location = New System.Drawing.Point(3, 3)
        Me.but_Datei.Name = "but_Datei"
        Me.but_Datei.Size = New System.Drawing.Size(150, 29)
        Me.but_Datei.TabIndex = 4
        Me.but_Datei.Text = "Datei"
        Me.but_Datei.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'cont_Datei
        '
        Me.cont_Datei.CommandManager = Me.UiCommandManager1
        Me.cont_Datei.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Datei_Hinzufuegen1, Me.Datei_Loeschen1, Me.Datei_Öffnen1, Me.Datei_Speichern1})
        Me.cont_Datei.Key = "cont_Datei"
        Me.cont_Datei.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.cont_Datei.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.cont_Datei.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Datei_Hinzufuegen, Me.Datei_Loeschen, Me.Datei_Öffnen, Me.Datei_Speichern, Me.Neu_DOCX, Me.Neu_RTF, Me.NEU_TXT, Me.Neu_JTP, Me.Neu_JTP_A4, Me.Neu_JTP_A5})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.cont_Neu, Me.cont_Datei})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("468eed66-491c-44be-927f-13d324540ff2")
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
        'Datei_Hinzufuegen
        '
        Me.Datei_Hinzufuegen.Icon = CType(resources.GetObject("Datei_Hinzufuegen.Icon"), System.Drawing.Icon)
        Me.Datei_Hinzufuegen.Key = "Datei_Hinzufuegen"
        Me.Datei_Hinzufuegen.Name = "Datei_Hinzufuegen"
        Me.Datei_Hinzufuegen.Text = "Hinzufügen"
        '
        'Datei_Loeschen
        '
        Me.Datei_Loeschen.Icon = CType(resources.GetObject("Datei_Loeschen.Icon"), System.Drawing.Icon)
        Me.Datei_Loeschen.Key = "Datei_Loeschen"
        Me.Datei_Loeschen.Name = "Datei_Loeschen"
        Me.Datei_Loeschen.Text = "Löschen"
        '
        'Datei_Öffnen
        '
        Me.Datei_Öffnen.Icon = CType(resources.GetObject("Datei_Öffnen.Icon"), System.Drawing.Icon)
        Me.Datei_Öffnen.Key = "Datei_Öffnen"
        Me.Datei_Öffnen.Name = "Datei_Öffnen"
        Me.Datei_Öffnen.Text = "Datei öffnen"
        '
        'Datei_Speichern
        '
        Me.Datei_Speichern.Icon = CType(resources.GetObject("Datei_Speichern.Icon"), System.Drawing.Icon)
        Me.Datei_Speichern.Key = "Datei_Speichern"
        Me.Datei_Speichern.Name = "Datei_Speichern"
        Me.Datei_Speichern.Text = "Speichern im Dateisystem"
        '
        'Neu_DOCX
        '
        Me.Neu_DOCX.Icon = CType(resources.GetObject("Neu_DOCX.Icon"), System.Drawing.Icon)
        Me.Neu_DOCX.Key = "Neu_DOCX"
        Me.Neu_DOCX.Name = "Neu_DOCX"
        Me.Neu_DOCX.Text = "Dokument (formatiert, docx)"
        '
        'Neu_RTF
        '
        Me.Neu_RTF.Icon = CType(resources.GetObject("Neu_RTF.Icon"), System.Drawing.Icon)
        Me.Neu_RTF.Key = "Neu_RTF"
        Me.Neu_RTF.Name = "Neu_RTF"
        Me.Neu_RTF.Text = "Dokument (formatiert, rtf)"
        '
        'NEU_TXT
        '
        Me.NEU_TXT.Icon = CType(resources.GetObject("NEU_TXT.Icon"), System.Drawing.Icon)
        Me.NEU_TXT.Key = "Neu_TXT"
        Me.NEU_TXT.Name = "NEU_TXT"
        Me.NEU_TXT.Text = "Textdatei (unformatiert, txt)"
        '
        'Neu_JTP
        '
        Me.Neu_JTP.Image = CType(resources.GetObject("Neu_JTP.Image"), System.Drawing.Image)
        Me.Neu_JTP.Key = "Neu_JTP"
        Me.Neu_JTP.Name = "Neu_JTP"
        Me.Neu_JTP.Text = "Notizzettel (Windows Journal)"
        '
        'Neu_JTP_A4
        '
        Me.Neu_JTP_A4.Image = CType(resources.GetObject("Neu_JTP_A4.Image"), System.Drawing.Image)
        Me.Neu_JTP_A4.Key = "Neu_JTP_A4"
        Me.Neu_JTP_A4.Name = "Neu_JTP_A4"
        Me.Neu_JTP_A4.Text = "Notizzettel DIN A4"
        '
        'Neu_JTP_A5
        '
        Me.Neu_JTP_A5.Image = CType(resources.GetObject("Neu_JTP_A5.Image"), System.Drawing.Image)
        Me.Neu_JTP_A5.Key = "Neu_JTP_A5"
        Me.Neu_JTP_A5.Name = "Neu_JTP_A5"
        Me.Neu_JTP_A5.Text = "Notizzettel DIN A5"
        '
        'cont_Neu
        '
        Me.cont_Neu.CommandManager = Me.UiCommandManager1
        Me.cont_Neu.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Neu_DOCX1, Me.Neu_RTF1, Me.Neu_TXT1, Me.Neu_JTP1, Me.Neu_JTP_A41, Me.Neu_JTP_A51})
        Me.cont_Neu.Key = "cont_Neu"
        Me.cont_Neu.SmallImageSize = New System.Drawing.Size(36, 36)
        Me.cont_Neu.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.cont_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'Neu_DOCX1
        '
        Me.Neu_DOCX1.Key = "Neu_DOCX"
        Me.Neu_DOCX1.Name = "Neu_DOCX1"
        '
        'Neu_RTF1
        '
        Me.Neu_RTF1.Key = "Neu_RTF"
        Me.Neu_RTF1.Name = "Neu_RTF1"
        '
        'Neu_TXT1
        '
        Me.Neu_TXT1.Key = "Neu_TXT"
        Me.Neu_TXT1.Name = "Neu_TXT1"
        '
        'Neu_JTP1
        '
        Me.Neu_JTP1.Key = "Neu_JTP"
        Me.Neu_JTP1.Name = "Neu_JTP1"
        '
        'Neu_JTP_A41
        '
        Me.Neu_JTP_A41.Key = "Neu_JTP_A4"
        Me.Neu_JTP_A41.Name = "Neu_JTP_A41"
        '
        'Neu_JTP_A51
        '
        Me.Neu_JTP_A51.Key = "Neu_JTP_A5"
        Me.Neu_JTP_A51.Name = "Neu_JTP_A51"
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
        'Datei_Hinzufuegen1
        '
        Me.Datei_Hinzufuegen1.Key = "Datei_Hinzufuegen"
        Me.Datei_Hinzufuegen1.Name = "Datei_Hinzufuegen1"
        '
        'Datei_Loeschen1
        '
        Me.Datei_Loeschen1.Key = "Datei_Loeschen"
        Me.Datei_Loeschen1.Name = "Datei_Loeschen1"
        '
        'Datei_Öffnen1
        '
        Me.Datei_Öffnen1.Key = "Datei_Öffnen"
        Me.Datei_Öffnen1.Name = "Datei_Öffnen1"
        '
        'Datei_Speichern1
        '
        Me.Datei_Speichern1.Key = "Datei_Speichern"
        Me.Datei_Speichern1.Name = "Datei_Speichern1"
        '
        'ListView_Dateien
        '
        Me.ListView_Dateien.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_Dateien.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView_Dateien.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Datei, Me.col_Typ, Me.col_Art, Me.col_Groesse, Me.col_Dateidatum, Me.col_Hinzugefuegt, Me.col_ID, Me.col_iArt})
        Me.ListView_Dateien.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView_Dateien.HideSelection = False
        Me.ListView_Dateien.Location = New System.Drawing.Point(3, 34)
        Me.ListView_Dateien.Name = "ListView_Dateien"
        Me.ListView_Dateien.Size = New System.Drawing.Size(694, 258)
        Me.ListView_Dateien.SmallImageList = Me.iml_FileIcons
        Me.ListView_Dateien.TabIndex = 5
        Me.ListView_Dateien.UseCompatibleStateImageBehavior = False
        Me.ListView_Dateien.View = System.Windows.Forms.View.Details
        '
        'col_Datei
        '
        Me.col_Datei.Text = "Datei"
        Me.col_Datei.Width = 250
        '
        'col_Typ
        '
        Me.col_Typ.Text = "Typ"
        '
        'col_Art
        '
        Me.col_Art.Text = "Art"
        Me.col_Art.Width = 120
        '
        'col_Groesse
        '
        Me.col_Groesse.Text = "Grösse"
        Me.col_Groesse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.col_Groesse.Width = 80
        '
        'col_Dateidatum
        '
        Me.col_Dateidatum.Text = "Dateidatum"
        Me.col_Dateidatum.Width = 140
        '
        'col_Hinzugefuegt
        '
        Me.col_Hinzugefuegt.Text = "Hinzugefügt"
        Me.col_Hinzugefuegt.Width = 140
        '
        'col_ID
        '
        Me.col_ID.Text = "ID"
        Me.col_ID.Width = 0
        '
        'col_iArt
        '
        Me.col_iArt.Text = "iArt"
        Me.col_iArt.Width = 0
        '
        'iml_FileIcons
        '
        Me.iml_FileIcons.ImageStream = CType(resources.GetObject("iml_FileIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml_FileIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.iml_FileIcons.Images.SetKeyName(0, "fileico_zip_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(1, "fileico_bat_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(2, "fileico_bmp_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(3, "fileico_cmd_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(4, "fileico_csv_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(5, "fileico_default_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(6, "fileico_dll_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(7, "fileico_doc_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(8, "fileico_eml_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(9, "fileico_gif_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(10, "fileico_htm_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(11, "fileico_html_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(12, "fileico_jpeg_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(13, "fileico_jpg_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(14, "fileico_ll_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(15, "fileico_mdb_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(16, "fileico_msg_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(17, "fileico_pdf_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(18, "fileico_ppt_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(19, "fileico_rtf_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(20, "fileico_tif_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(21, "fileico_txt_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(22, "fileico_wav_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(23, "fileico_xls_16.gif")
        Me.iml_FileIcons.Images.SetKeyName(24, "text_rich_colored.ico")
        Me.iml_FileIcons.Images.SetKeyName(25, "text.ico")
        Me.iml_FileIcons.Images.SetKeyName(26, "text_rich.ico")
        Me.iml_FileIcons.Images.SetKeyName(27, "fileico_jnt_16.gif")
        '
        'File_Select
        '
        Me.File_Select.Multiselect = True
        '
        'but_Neu
        '
        Me.but_Neu.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.SplitDropDown
        Me.but_Neu.DropDownContextMenu = Me.cont_Neu
        Me.but_Neu.Icon = CType(resources.GetObject("but_Neu.Icon"), System.Drawing.Icon)
        Me.but_Neu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Neu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Neu.Location = New System.Drawing.Point(159, 3)
        Me.but_Neu.Name = "but_Neu"
        Me.but_Neu.Size = New System.Drawing.Size(150, 29)
        Me.but_Neu.TabIndex = 9
        Me.but_Neu.Text = "Neu"
        Me.but_Neu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_Dateiname
        '
        Me.tb_Dateiname.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_Dateiname.Location = New System.Drawing.Point(159, 298)
        Me.tb_Dateiname.MaxLength = 150
        Me.tb_Dateiname.Name = "tb_Dateiname"
        Me.tb_Dateiname.Size = New System.Drawing.Size(200, 23)
        Me.tb_Dateiname.TabIndex = 13
        '
        'tb_Beschreibung
        '
        Me.tb_Beschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Beschreibung.Location = New System.Drawing.Point(436, 298)
        Me.tb_Beschreibung.MaxLength = 255
        Me.tb_Beschreibung.Multiline = True
        Me.tb_Beschreibung.Name = "tb_Beschreibung"
        Me.tb_Beschreibung.Size = New System.Drawing.Size(261, 49)
        Me.tb_Beschreibung.TabIndex = 14
        '
        'lbl_DateiEndung
        '
        Me.lbl_DateiEndung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DateiEndung.Location = New System.Drawing.Point(365, 298)
        Me.lbl_DateiEndung.Name = "lbl_DateiEndung"
        Me.lbl_DateiEndung.Size = New System.Drawing.Size(65, 23)
        Me.lbl_DateiEndung.TabIndex = 15
        Me.lbl_DateiEndung.Text = ".xxx"
        Me.lbl_DateiEndung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_Speichern
        '
        Me.but_Speichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_Speichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Default
        Me.but_Speichern.Enabled = False
        Me.but_Speichern.Image = Global.ALVEDOR.MOB.bnMOBAttachments.My.Resources.Resources.disk_blue
        Me.but_Speichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Speichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Speichern.Location = New System.Drawing.Point(3, 296)
        Me.but_Speichern.Name = "but_Speichern"
        Me.but_Speichern.Size = New System.Drawing.Size(150, 29)
        Me.but_Speichern.TabIndex = 16
        Me.but_Speichern.Text = "Änd. übern."
        Me.but_Speichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(3, 328)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(427, 19)
        Me.lbl_Zusatzinfos.TabIndex = 20
        Me.lbl_Zusatzinfos.Text = "-"
        Me.lbl_Zusatzinfos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_Bild
        '
        Me.but_Bild.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Default
        Me.but_Bild.Image = Global.ALVEDOR.MOB.bnMOBAttachments.My.Resources.Resources.photo_scenery
        Me.but_Bild.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Bild.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Bild.Location = New System.Drawing.Point(315, 3)
        Me.but_Bild.Name = "but_Bild"
        Me.but_Bild.Size = New System.Drawing.Size(55, 29)
        Me.but_Bild.TabIndex = 24
        Me.but_Bild.Text = "+"
        Me.but_Bild.ToolTipText = "Externes Bild hinzufügen"
        Me.but_Bild.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Checkliste
        '
        Me.but_Checkliste.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Default
        Me.but_Checkliste.Image = Global.ALVEDOR.MOB.bnMOBAttachments.My.Resources.Resources.document_edit
        Me.but_Checkliste.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Checkliste.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Checkliste.Location = New System.Drawing.Point(376, 3)
        Me.but_Checkliste.Name = "but_Checkliste"
        Me.but_Checkliste.Size = New System.Drawing.Size(55, 29)
        Me.but_Checkliste.TabIndex = 28
        Me.but_Checkliste.Text = "+"
        Me.but_Checkliste.ToolTipText = "Externe Checkliste hinzufügen"
        Me.but_Checkliste.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'ctrlAttachments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.but_Checkliste)
        Me.Controls.Add(Me.but_Bild)
        Me.Controls.Add(Me.lbl_Zusatzinfos)
        Me.Controls.Add(Me.but_Speichern)
        Me.Controls.Add(Me.lbl_DateiEndung)
        Me.Controls.Add(Me.tb_Beschreibung)
        Me.Controls.Add(Me.tb_Dateiname)
        Me.Controls.Add(Me.but_Neu)
        Me.Controls.Add(Me.ListView_Dateien)
        Me.Controls.Add(Me.but_Datei)
        Me.Controls.Add(Me.LeftRebar1)
        Me.Controls.Add(Me.RightRebar1)
        Me.Controls.Add(Me.TopRebar1)
        Me.Controls.Add(Me.BottomRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlAttachments"
        Me.Size = New System.Drawing.Size(700, 350)
        CType(Me.cont_Datei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cont_Neu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Datei As Janus.Windows.EditControls.UIButton
    Friend WithEvents ListView_Dateien As System.Windows.Forms.ListView
    Friend WithEvents col_Datei As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Typ As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Groesse As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Dateidatum As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Hinzugefuegt As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents Datei_Hinzufuegen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Datei_Loeschen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents cont_Datei As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Datei_Hinzufuegen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Datei_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents File_Select As System.Windows.Forms.OpenFileDialog
    Friend WithEvents col_Art As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_iArt As System.Windows.Forms.ColumnHeader
    Friend WithEvents Datei_Öffnen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Datei_Öffnen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents but_Neu As Janus.Windows.EditControls.UIButton
    Friend WithEvents Neu_DOCX As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_RTF As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents NEU_TXT As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents cont_Neu As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Neu_DOCX1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_RTF1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_TXT1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents iml_FileIcons As System.Windows.Forms.ImageList
    Friend WithEvents Datei_Speichern As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Datei_Speichern1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP_A4 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP_A5 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP_A41 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Neu_JTP_A51 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents tb_Beschreibung As System.Windows.Forms.TextBox
    Friend WithEvents tb_Dateiname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DateiEndung As System.Windows.Forms.Label
    Friend WithEvents but_Speichern As Janus.Windows.EditControls.UIButton
    Friend WithEvents lbl_Zusatzinfos As System.Windows.Forms.Label
    Friend WithEvents but_Bild As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_Checkliste As Janus.Windows.EditControls.UIButton

End Class
