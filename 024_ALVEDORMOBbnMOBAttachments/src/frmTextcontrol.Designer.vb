Partial Class frmTextcontrol
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextcontrol))
        Me.Panel_Body = New System.Windows.Forms.Panel()
        Me.tb_Body = New TXTextControl.TextControl()
        Me.RulerBar1 = New TXTextControl.RulerBar()
        Me.ButtonBar1 = New TXTextControl.ButtonBar()
        Me.StatusBar1 = New TXTextControl.StatusBar()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Export = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_PageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_PrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Find = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Replace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_PageLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Normal = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSwitch_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGeneral_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFirstPage_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_ButtonBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_StatusBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_HorizontalRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuView_Zoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView_Zoom_300 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsert_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert_TextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInsert_Section = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Character = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Paragraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Tabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Attributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Letters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_BulletsAndNumbering_Bullets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_HeadersAndFooters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Styles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_TextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFormat_TextColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_TextbackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat_DocumentBackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTable_Insert_ColumnToTheLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_ColumnToTheRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTable_Insert_RowAbove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Insert_RowBelow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Column = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Delete_Rows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split_Above = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Split_Below = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Table = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Row = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Select_Cell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_GridLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTable_Properties = New System.Windows.Forms.ToolStripMenuItem()
        Me.but_Verwerfen = New Janus.Windows.EditControls.UIButton()
        Me.but_Uebernehmen = New Janus.Windows.EditControls.UIButton()
        Me.ContextMenu_TextFrames = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_TextFrames_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_TextFrames_FormatTextFrame = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_Images_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Images_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Images_FormatImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenu_Text_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Character = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_Paragraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_BulletsAndNumbering = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenu_Text_InsertTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu_Text_TableProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Body.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenu_TextFrames.SuspendLayout()
        Me.ContextMenu_Images.SuspendLayout()
        Me.ContextMenu_Text.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Body
        '
        Me.Panel_Body.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Body.Controls.Add(Me.tb_Body)
        Me.Panel_Body.Controls.Add(Me.RulerBar1)
        Me.Panel_Body.Controls.Add(Me.ButtonBar1)
        Me.Panel_Body.Controls.Add(Me.StatusBar1)
        Me.Panel_Body.Controls.Add(Me.MenuStrip1)
        Me.Panel_Body.Location = New System.Drawing.Point(0, 31)
        Me.Panel_Body.Name = "Panel_Body"
        Me.Panel_Body.Size = New System.Drawing.Size(793, 485)
        Me.Panel_Body.TabIndex = 0
        '
        'tb_Body
        '
        Me.tb_Body.ContextMenuStrip = Me.ContextMenu_Text
        Me.tb_Body.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_Body.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.tb_Body.Location = New System.Drawing.Point(0, 82)
        Me.tb_Body.Name = "tb_Body"
        Me.tb_Body.PageMargins.Bottom = 79.03R
        Me.tb_Body.PageMargins.Left = 79.03R
        Me.tb_Body.PageMargins.Right = 79.03R
        Me.tb_Body.PageMargins.Top = 79.03R
        Me.tb_Body.Size = New System.Drawing.Size(793, 381)
        Me.tb_Body.TabIndex = 0
        '
        'RulerBar1
        '
        Me.RulerBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RulerBar1.Location = New System.Drawing.Point(0, 57)
        Me.RulerBar1.Name = "RulerBar1"
        Me.RulerBar1.Size = New System.Drawing.Size(793, 25)
        Me.RulerBar1.TabIndex = 1
        Me.RulerBar1.Text = "RulerBar1"
        '
        'ButtonBar1
        '
        Me.ButtonBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonBar1.Location = New System.Drawing.Point(0, 29)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(793, 28)
        Me.ButtonBar1.TabIndex = 3
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'StatusBar1
        '
        Me.StatusBar1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.Location = New System.Drawing.Point(0, 463)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(793, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuInsert, Me.mnuFormat, Me.mnuTable})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(793, 29)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_Export, Me.menuItem6, Me.mnuFile_PageSetup, Me.mnuFile_PrintPreview, Me.mnuFile_Print})
        Me.mnuFile.MergeIndex = 0
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(58, 25)
        Me.mnuFile.Text = "&Datei"
        '
        'mnuFile_Export
        '
        Me.mnuFile_Export.Image = CType(resources.GetObject("mnuFile_Export.Image"), System.Drawing.Image)
        Me.mnuFile_Export.MergeIndex = 3
        Me.mnuFile_Export.Name = "mnuFile_Export"
        Me.mnuFile_Export.Size = New System.Drawing.Size(206, 26)
        Me.mnuFile_Export.Text = "&Export..."
        '
        'menuItem6
        '
        Me.menuItem6.MergeIndex = 4
        Me.menuItem6.Name = "menuItem6"
        Me.menuItem6.Size = New System.Drawing.Size(203, 6)
        '
        'mnuFile_PageSetup
        '
        Me.mnuFile_PageSetup.Image = CType(resources.GetObject("mnuFile_PageSetup.Image"), System.Drawing.Image)
        Me.mnuFile_PageSetup.MergeIndex = 5
        Me.mnuFile_PageSetup.Name = "mnuFile_PageSetup"
        Me.mnuFile_PageSetup.Size = New System.Drawing.Size(206, 26)
        Me.mnuFile_PageSetup.Text = "&Seite einrichten..."
        '
        'mnuFile_PrintPreview
        '
        Me.mnuFile_PrintPreview.Image = CType(resources.GetObject("mnuFile_PrintPreview.Image"), System.Drawing.Image)
        Me.mnuFile_PrintPreview.MergeIndex = 6
        Me.mnuFile_PrintPreview.Name = "mnuFile_PrintPreview"
        Me.mnuFile_PrintPreview.Size = New System.Drawing.Size(206, 26)
        Me.mnuFile_PrintPreview.Text = "Druck&vorschau..."
        '
        'mnuFile_Print
        '
        Me.mnuFile_Print.Image = CType(resources.GetObject("mnuFile_Print.Image"), System.Drawing.Image)
        Me.mnuFile_Print.MergeIndex = 7
        Me.mnuFile_Print.Name = "mnuFile_Print"
        Me.mnuFile_Print.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFile_Print.Size = New System.Drawing.Size(206, 26)
        Me.mnuFile_Print.Text = "&Drucken..."
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_Undo, Me.mnuEdit_Redo, Me.menuItem4, Me.mnuEdit_Cut, Me.mnuEdit_Copy, Me.mnuEdit_Paste, Me.menuItem9, Me.mnuEdit_Delete, Me.mnuEdit_SelectAll, Me.menuItem13, Me.mnuEdit_Find, Me.mnuEdit_Replace})
        Me.mnuEdit.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuEdit.MergeIndex = 1
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(96, 25)
        Me.mnuEdit.Text = "&Bearbeiten"
        '
        'mnuEdit_Undo
        '
        Me.mnuEdit_Undo.Image = CType(resources.GetObject("mnuEdit_Undo.Image"), System.Drawing.Image)
        Me.mnuEdit_Undo.MergeIndex = 0
        Me.mnuEdit_Undo.Name = "mnuEdit_Undo"
        Me.mnuEdit_Undo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuEdit_Undo.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Undo.Text = "&Rückgängig"
        '
        'mnuEdit_Redo
        '
        Me.mnuEdit_Redo.Image = CType(resources.GetObject("mnuEdit_Redo.Image"), System.Drawing.Image)
        Me.mnuEdit_Redo.MergeIndex = 1
        Me.mnuEdit_Redo.Name = "mnuEdit_Redo"
        Me.mnuEdit_Redo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuEdit_Redo.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Redo.Text = "&Wiederholen"
        '
        'menuItem4
        '
        Me.menuItem4.MergeIndex = 2
        Me.menuItem4.Name = "menuItem4"
        Me.menuItem4.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEdit_Cut
        '
        Me.mnuEdit_Cut.Image = CType(resources.GetObject("mnuEdit_Cut.Image"), System.Drawing.Image)
        Me.mnuEdit_Cut.MergeIndex = 3
        Me.mnuEdit_Cut.Name = "mnuEdit_Cut"
        Me.mnuEdit_Cut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEdit_Cut.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Cut.Text = "A&usschneiden"
        '
        'mnuEdit_Copy
        '
        Me.mnuEdit_Copy.Image = CType(resources.GetObject("mnuEdit_Copy.Image"), System.Drawing.Image)
        Me.mnuEdit_Copy.MergeIndex = 4
        Me.mnuEdit_Copy.Name = "mnuEdit_Copy"
        Me.mnuEdit_Copy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEdit_Copy.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Copy.Text = "&Kopieren"
        '
        'mnuEdit_Paste
        '
        Me.mnuEdit_Paste.Image = CType(resources.GetObject("mnuEdit_Paste.Image"), System.Drawing.Image)
        Me.mnuEdit_Paste.MergeIndex = 5
        Me.mnuEdit_Paste.Name = "mnuEdit_Paste"
        Me.mnuEdit_Paste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEdit_Paste.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Paste.Text = "&Einfügen"
        '
        'menuItem9
        '
        Me.menuItem9.MergeIndex = 6
        Me.menuItem9.Name = "menuItem9"
        Me.menuItem9.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEdit_Delete
        '
        Me.mnuEdit_Delete.Image = CType(resources.GetObject("mnuEdit_Delete.Image"), System.Drawing.Image)
        Me.mnuEdit_Delete.MergeIndex = 7
        Me.mnuEdit_Delete.Name = "mnuEdit_Delete"
        Me.mnuEdit_Delete.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Delete.Text = "&Löschen"
        '
        'mnuEdit_SelectAll
        '
        Me.mnuEdit_SelectAll.MergeIndex = 8
        Me.mnuEdit_SelectAll.Name = "mnuEdit_SelectAll"
        Me.mnuEdit_SelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEdit_SelectAll.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_SelectAll.Text = "&Alles markieren"
        '
        'menuItem13
        '
        Me.menuItem13.MergeIndex = 9
        Me.menuItem13.Name = "menuItem13"
        Me.menuItem13.Size = New System.Drawing.Size(245, 6)
        '
        'mnuEdit_Find
        '
        Me.mnuEdit_Find.Image = CType(resources.GetObject("mnuEdit_Find.Image"), System.Drawing.Image)
        Me.mnuEdit_Find.MergeIndex = 10
        Me.mnuEdit_Find.Name = "mnuEdit_Find"
        Me.mnuEdit_Find.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuEdit_Find.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Find.Text = "&Suchen..."
        '
        'mnuEdit_Replace
        '
        Me.mnuEdit_Replace.MergeIndex = 11
        Me.mnuEdit_Replace.Name = "mnuEdit_Replace"
        Me.mnuEdit_Replace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEdit_Replace.Size = New System.Drawing.Size(248, 26)
        Me.mnuEdit_Replace.Text = "Erset&zen..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_PageLayout, Me.mnuView_Normal, Me.menuItem8, Me.mnuHeadersAndFooters, Me.menuItem12, Me.mnuView_ButtonBar, Me.mnuView_StatusBar, Me.mnuView_HorizontalRuler, Me.menuItem19, Me.mnuView_Zoom})
        Me.mnuView.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuView.MergeIndex = 2
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(73, 25)
        Me.mnuView.Text = "&Ansicht"
        '
        'mnuView_PageLayout
        '
        Me.mnuView_PageLayout.MergeIndex = 1
        Me.mnuView_PageLayout.Name = "mnuView_PageLayout"
        Me.mnuView_PageLayout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.mnuView_PageLayout.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_PageLayout.Text = "&Seitenlayout"
        '
        'mnuView_Normal
        '
        Me.mnuView_Normal.MergeIndex = 0
        Me.mnuView_Normal.Name = "mnuView_Normal"
        Me.mnuView_Normal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.mnuView_Normal.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_Normal.Text = "&Entwurf"
        '
        'menuItem8
        '
        Me.menuItem8.MergeIndex = 2
        Me.menuItem8.Name = "menuItem8"
        Me.menuItem8.Size = New System.Drawing.Size(222, 6)
        '
        'mnuHeadersAndFooters
        '
        Me.mnuHeadersAndFooters.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_HeadersAndFooters, Me.mnuSwitch_HeadersAndFooters, Me.mnuGeneral_HeadersAndFooters, Me.mnuFirstPage_HeadersAndFooters, Me.mnuDelete_HeadersAndFooters})
        Me.mnuHeadersAndFooters.MergeIndex = 3
        Me.mnuHeadersAndFooters.Name = "mnuHeadersAndFooters"
        Me.mnuHeadersAndFooters.Size = New System.Drawing.Size(225, 26)
        Me.mnuHeadersAndFooters.Text = "&Kopf- und Fußzeile"
        '
        'mnuView_HeadersAndFooters
        '
        Me.mnuView_HeadersAndFooters.Name = "mnuView_HeadersAndFooters"
        Me.mnuView_HeadersAndFooters.Size = New System.Drawing.Size(347, 26)
        Me.mnuView_HeadersAndFooters.Text = "Kopf- und Fußzeile anzeigen"
        '
        'mnuSwitch_HeadersAndFooters
        '
        Me.mnuSwitch_HeadersAndFooters.Name = "mnuSwitch_HeadersAndFooters"
        Me.mnuSwitch_HeadersAndFooters.Size = New System.Drawing.Size(347, 26)
        Me.mnuSwitch_HeadersAndFooters.Text = "Zwischen Kopf- und Fußzeile wechseln"
        '
        'mnuGeneral_HeadersAndFooters
        '
        Me.mnuGeneral_HeadersAndFooters.Name = "mnuGeneral_HeadersAndFooters"
        Me.mnuGeneral_HeadersAndFooters.Size = New System.Drawing.Size(347, 26)
        Me.mnuGeneral_HeadersAndFooters.Text = "Allgemeine Kopfzeile anzeigen"
        '
        'mnuFirstPage_HeadersAndFooters
        '
        Me.mnuFirstPage_HeadersAndFooters.Name = "mnuFirstPage_HeadersAndFooters"
        Me.mnuFirstPage_HeadersAndFooters.Size = New System.Drawing.Size(347, 26)
        Me.mnuFirstPage_HeadersAndFooters.Text = "Kopzeile von 1. Seite anzeigen"
        '
        'mnuDelete_HeadersAndFooters
        '
        Me.mnuDelete_HeadersAndFooters.Name = "mnuDelete_HeadersAndFooters"
        Me.mnuDelete_HeadersAndFooters.Size = New System.Drawing.Size(347, 26)
        Me.mnuDelete_HeadersAndFooters.Text = "Kopf- und Fußzeile entfernen"
        '
        'menuItem12
        '
        Me.menuItem12.MergeIndex = 4
        Me.menuItem12.Name = "menuItem12"
        Me.menuItem12.Size = New System.Drawing.Size(222, 6)
        '
        'mnuView_ButtonBar
        '
        Me.mnuView_ButtonBar.MergeIndex = 6
        Me.mnuView_ButtonBar.Name = "mnuView_ButtonBar"
        Me.mnuView_ButtonBar.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_ButtonBar.Text = "&Formatierungsleiste"
        '
        'mnuView_StatusBar
        '
        Me.mnuView_StatusBar.MergeIndex = 7
        Me.mnuView_StatusBar.Name = "mnuView_StatusBar"
        Me.mnuView_StatusBar.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_StatusBar.Text = "Status&leiste"
        '
        'mnuView_HorizontalRuler
        '
        Me.mnuView_HorizontalRuler.MergeIndex = 8
        Me.mnuView_HorizontalRuler.Name = "mnuView_HorizontalRuler"
        Me.mnuView_HorizontalRuler.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_HorizontalRuler.Text = "&Horizontales Lineal"
        '
        'menuItem19
        '
        Me.menuItem19.MergeIndex = 10
        Me.menuItem19.Name = "menuItem19"
        Me.menuItem19.Size = New System.Drawing.Size(222, 6)
        '
        'mnuView_Zoom
        '
        Me.mnuView_Zoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_Zoom_25, Me.mnuView_Zoom_50, Me.mnuView_Zoom_75, Me.mnuView_Zoom_100, Me.mnuView_Zoom_150, Me.mnuView_Zoom_200, Me.mnuView_Zoom_300})
        Me.mnuView_Zoom.Image = CType(resources.GetObject("mnuView_Zoom.Image"), System.Drawing.Image)
        Me.mnuView_Zoom.MergeIndex = 11
        Me.mnuView_Zoom.Name = "mnuView_Zoom"
        Me.mnuView_Zoom.Size = New System.Drawing.Size(225, 26)
        Me.mnuView_Zoom.Text = "&Zoom"
        '
        'mnuView_Zoom_25
        '
        Me.mnuView_Zoom_25.MergeIndex = 0
        Me.mnuView_Zoom_25.Name = "mnuView_Zoom_25"
        Me.mnuView_Zoom_25.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_25.Text = "25%"
        '
        'mnuView_Zoom_50
        '
        Me.mnuView_Zoom_50.MergeIndex = 1
        Me.mnuView_Zoom_50.Name = "mnuView_Zoom_50"
        Me.mnuView_Zoom_50.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_50.Text = "50%"
        '
        'mnuView_Zoom_75
        '
        Me.mnuView_Zoom_75.MergeIndex = 2
        Me.mnuView_Zoom_75.Name = "mnuView_Zoom_75"
        Me.mnuView_Zoom_75.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_75.Text = "75%"
        '
        'mnuView_Zoom_100
        '
        Me.mnuView_Zoom_100.MergeIndex = 3
        Me.mnuView_Zoom_100.Name = "mnuView_Zoom_100"
        Me.mnuView_Zoom_100.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_100.Text = "100%"
        '
        'mnuView_Zoom_150
        '
        Me.mnuView_Zoom_150.MergeIndex = 4
        Me.mnuView_Zoom_150.Name = "mnuView_Zoom_150"
        Me.mnuView_Zoom_150.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_150.Text = "150%"
        '
        'mnuView_Zoom_200
        '
        Me.mnuView_Zoom_200.MergeIndex = 5
        Me.mnuView_Zoom_200.Name = "mnuView_Zoom_200"
        Me.mnuView_Zoom_200.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_200.Text = "200%"
        '
        'mnuView_Zoom_300
        '
        Me.mnuView_Zoom_300.MergeIndex = 6
        Me.mnuView_Zoom_300.Name = "mnuView_Zoom_300"
        Me.mnuView_Zoom_300.Size = New System.Drawing.Size(120, 26)
        Me.mnuView_Zoom_300.Text = "300%"
        '
        'mnuInsert
        '
        Me.mnuInsert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsert_File, Me.menuItem3, Me.mnuInsert_Image, Me.mnuInsert_TextFrame, Me.menuItem17, Me.mnuInsert_Section})
        Me.mnuInsert.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuInsert.MergeIndex = 3
        Me.mnuInsert.Name = "mnuInsert"
        Me.mnuInsert.Size = New System.Drawing.Size(83, 25)
        Me.mnuInsert.Text = "&Einfügen"
        '
        'mnuInsert_File
        '
        Me.mnuInsert_File.Image = CType(resources.GetObject("mnuInsert_File.Image"), System.Drawing.Image)
        Me.mnuInsert_File.MergeIndex = 0
        Me.mnuInsert_File.Name = "mnuInsert_File"
        Me.mnuInsert_File.Size = New System.Drawing.Size(162, 26)
        Me.mnuInsert_File.Text = "&Datei..."
        '
        'menuItem3
        '
        Me.menuItem3.MergeIndex = 1
        Me.menuItem3.Name = "menuItem3"
        Me.menuItem3.Size = New System.Drawing.Size(159, 6)
        '
        'mnuInsert_Image
        '
        Me.mnuInsert_Image.Image = CType(resources.GetObject("mnuInsert_Image.Image"), System.Drawing.Image)
        Me.mnuInsert_Image.MergeIndex = 2
        Me.mnuInsert_Image.Name = "mnuInsert_Image"
        Me.mnuInsert_Image.Size = New System.Drawing.Size(162, 26)
        Me.mnuInsert_Image.Text = "&Bild..."
        '
        'mnuInsert_TextFrame
        '
        Me.mnuInsert_TextFrame.Image = CType(resources.GetObject("mnuInsert_TextFrame.Image"), System.Drawing.Image)
        Me.mnuInsert_TextFrame.MergeIndex = 3
        Me.mnuInsert_TextFrame.Name = "mnuInsert_TextFrame"
        Me.mnuInsert_TextFrame.Size = New System.Drawing.Size(162, 26)
        Me.mnuInsert_TextFrame.Text = "&Textrahmen"
        '
        'menuItem17
        '
        Me.menuItem17.MergeIndex = 7
        Me.menuItem17.Name = "menuItem17"
        Me.menuItem17.Size = New System.Drawing.Size(159, 6)
        '
        'mnuInsert_Section
        '
        Me.mnuInsert_Section.Image = CType(resources.GetObject("mnuInsert_Section.Image"), System.Drawing.Image)
        Me.mnuInsert_Section.Name = "mnuInsert_Section"
        Me.mnuInsert_Section.Size = New System.Drawing.Size(162, 26)
        Me.mnuInsert_Section.Text = "&Umbruch..."
        '
        'mnuFormat
        '
        Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFormat_Character, Me.mnuFormat_Paragraph, Me.mnuFormat_Tabs, Me.mnuFormat_BulletsAndNumbering, Me.ColumnsToolStripMenuItem, Me.mnuFormat_HeadersAndFooters, Me.mnuFormat_Styles, Me.mnuFormat_Image, Me.mnuFormat_TextFrame, Me.menuItem20, Me.mnuFormat_TextColor, Me.mnuFormat_TextbackgroundColor, Me.mnuFormat_DocumentBackgroundColor})
        Me.mnuFormat.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuFormat.MergeIndex = 4
        Me.mnuFormat.Name = "mnuFormat"
        Me.mnuFormat.Size = New System.Drawing.Size(72, 25)
        Me.mnuFormat.Text = "&Format"
        '
        'mnuFormat_Character
        '
        Me.mnuFormat_Character.Image = CType(resources.GetObject("mnuFormat_Character.Image"), System.Drawing.Image)
        Me.mnuFormat_Character.MergeIndex = 0
        Me.mnuFormat_Character.Name = "mnuFormat_Character"
        Me.mnuFormat_Character.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_Character.Text = "&Zeichen..."
        '
        'mnuFormat_Paragraph
        '
        Me.mnuFormat_Paragraph.MergeIndex = 1
        Me.mnuFormat_Paragraph.Name = "mnuFormat_Paragraph"
        Me.mnuFormat_Paragraph.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_Paragraph.Text = "&Absatz..."
        '
        'mnuFormat_Tabs
        '
        Me.mnuFormat_Tabs.MergeIndex = 2
        Me.mnuFormat_Tabs.Name = "mnuFormat_Tabs"
        Me.mnuFormat_Tabs.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_Tabs.Text = "&Tabulator..."
        '
        'mnuFormat_BulletsAndNumbering
        '
        Me.mnuFormat_BulletsAndNumbering.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFormat_BulletsAndNumbering_Attributes, Me.mnuFormat_BulletsAndNumbering_IncreaseLevel, Me.mnuFormat_BulletsAndNumbering_DecreaseLevel, Me.menuItem28, Me.mnuFormat_BulletsAndNumbering_ArabicNumbers, Me.mnuFormat_BulletsAndNumbering_CapitalLetters, Me.mnuFormat_BulletsAndNumbering_Letters, Me.mnuFormat_BulletsAndNumbering_RomanNumbers, Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers, Me.mnuFormat_BulletsAndNumbering_Bullets})
        Me.mnuFormat_BulletsAndNumbering.Image = CType(resources.GetObject("mnuFormat_BulletsAndNumbering.Image"), System.Drawing.Image)
        Me.mnuFormat_BulletsAndNumbering.MergeIndex = 3
        Me.mnuFormat_BulletsAndNumbering.Name = "mnuFormat_BulletsAndNumbering"
        Me.mnuFormat_BulletsAndNumbering.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_BulletsAndNumbering.Text = "&Aufzählungszeichen und Nummerierung"
        '
        'mnuFormat_BulletsAndNumbering_Attributes
        '
        Me.mnuFormat_BulletsAndNumbering_Attributes.MergeIndex = 0
        Me.mnuFormat_BulletsAndNumbering_Attributes.Name = "mnuFormat_BulletsAndNumbering_Attributes"
        Me.mnuFormat_BulletsAndNumbering_Attributes.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_Attributes.Text = "&Eigenschaften..."
        '
        'mnuFormat_BulletsAndNumbering_IncreaseLevel
        '
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.Image = CType(resources.GetObject("mnuFormat_BulletsAndNumbering_IncreaseLevel.Image"), System.Drawing.Image)
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.MergeIndex = 1
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.Name = "mnuFormat_BulletsAndNumbering_IncreaseLevel"
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_IncreaseLevel.Text = "&Einzug vergrößern"
        '
        'mnuFormat_BulletsAndNumbering_DecreaseLevel
        '
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.Image = CType(resources.GetObject("mnuFormat_BulletsAndNumbering_DecreaseLevel.Image"), System.Drawing.Image)
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.MergeIndex = 2
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.Name = "mnuFormat_BulletsAndNumbering_DecreaseLevel"
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_DecreaseLevel.Text = "&Einzug verkleinern"
        '
        'menuItem28
        '
        Me.menuItem28.MergeIndex = 3
        Me.menuItem28.Name = "menuItem28"
        Me.menuItem28.Size = New System.Drawing.Size(215, 6)
        '
        'mnuFormat_BulletsAndNumbering_ArabicNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.MergeIndex = 4
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.Name = "mnuFormat_BulletsAndNumbering_ArabicNumbers"
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_ArabicNumbers.Text = "&1, 2, 3"
        '
        'mnuFormat_BulletsAndNumbering_CapitalLetters
        '
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.MergeIndex = 5
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.Name = "mnuFormat_BulletsAndNumbering_CapitalLetters"
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_CapitalLetters.Text = "A, &B, C"
        '
        'mnuFormat_BulletsAndNumbering_Letters
        '
        Me.mnuFormat_BulletsAndNumbering_Letters.MergeIndex = 6
        Me.mnuFormat_BulletsAndNumbering_Letters.Name = "mnuFormat_BulletsAndNumbering_Letters"
        Me.mnuFormat_BulletsAndNumbering_Letters.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_Letters.Text = "a, b, &c"
        '
        'mnuFormat_BulletsAndNumbering_RomanNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.MergeIndex = 7
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.Name = "mnuFormat_BulletsAndNumbering_RomanNumbers"
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_RomanNumbers.Text = "&I, II, III, IV"
        '
        'mnuFormat_BulletsAndNumbering_SmallRomanNumbers
        '
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.MergeIndex = 8
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.Name = "mnuFormat_BulletsAndNumbering_SmallRomanNumbers"
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_SmallRomanNumbers.Text = "i, ii, iii, i&v"
        '
        'mnuFormat_BulletsAndNumbering_Bullets
        '
        Me.mnuFormat_BulletsAndNumbering_Bullets.MergeIndex = 9
        Me.mnuFormat_BulletsAndNumbering_Bullets.Name = "mnuFormat_BulletsAndNumbering_Bullets"
        Me.mnuFormat_BulletsAndNumbering_Bullets.Size = New System.Drawing.Size(218, 26)
        Me.mnuFormat_BulletsAndNumbering_Bullets.Text = "&Aufzählungszeichen"
        '
        'ColumnsToolStripMenuItem
        '
        Me.ColumnsToolStripMenuItem.Name = "ColumnsToolStripMenuItem"
        Me.ColumnsToolStripMenuItem.Size = New System.Drawing.Size(361, 26)
        Me.ColumnsToolStripMenuItem.Text = "&Spalten..."
        '
        'mnuFormat_HeadersAndFooters
        '
        Me.mnuFormat_HeadersAndFooters.Name = "mnuFormat_HeadersAndFooters"
        Me.mnuFormat_HeadersAndFooters.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_HeadersAndFooters.Text = "Kopf- und Fußzeilen..."
        '
        'mnuFormat_Styles
        '
        Me.mnuFormat_Styles.Image = CType(resources.GetObject("mnuFormat_Styles.Image"), System.Drawing.Image)
        Me.mnuFormat_Styles.MergeIndex = 4
        Me.mnuFormat_Styles.Name = "mnuFormat_Styles"
        Me.mnuFormat_Styles.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_Styles.Text = "&Formate..."
        '
        'mnuFormat_Image
        '
        Me.mnuFormat_Image.Image = CType(resources.GetObject("mnuFormat_Image.Image"), System.Drawing.Image)
        Me.mnuFormat_Image.MergeIndex = 6
        Me.mnuFormat_Image.Name = "mnuFormat_Image"
        Me.mnuFormat_Image.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_Image.Text = "&Bild..."
        '
        'mnuFormat_TextFrame
        '
        Me.mnuFormat_TextFrame.Image = CType(resources.GetObject("mnuFormat_TextFrame.Image"), System.Drawing.Image)
        Me.mnuFormat_TextFrame.MergeIndex = 7
        Me.mnuFormat_TextFrame.Name = "mnuFormat_TextFrame"
        Me.mnuFormat_TextFrame.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_TextFrame.Text = "Te&xtrahmen..."
        '
        'menuItem20
        '
        Me.menuItem20.MergeIndex = 9
        Me.menuItem20.Name = "menuItem20"
        Me.menuItem20.Size = New System.Drawing.Size(358, 6)
        '
        'mnuFormat_TextColor
        '
        Me.mnuFormat_TextColor.Image = CType(resources.GetObject("mnuFormat_TextColor.Image"), System.Drawing.Image)
        Me.mnuFormat_TextColor.MergeIndex = 10
        Me.mnuFormat_TextColor.Name = "mnuFormat_TextColor"
        Me.mnuFormat_TextColor.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_TextColor.Text = "Text&farbe..."
        '
        'mnuFormat_TextbackgroundColor
        '
        Me.mnuFormat_TextbackgroundColor.Image = CType(resources.GetObject("mnuFormat_TextbackgroundColor.Image"), System.Drawing.Image)
        Me.mnuFormat_TextbackgroundColor.MergeIndex = 11
        Me.mnuFormat_TextbackgroundColor.Name = "mnuFormat_TextbackgroundColor"
        Me.mnuFormat_TextbackgroundColor.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_TextbackgroundColor.Text = "Text&hintergrundfarbe..."
        '
        'mnuFormat_DocumentBackgroundColor
        '
        Me.mnuFormat_DocumentBackgroundColor.Image = CType(resources.GetObject("mnuFormat_DocumentBackgroundColor.Image"), System.Drawing.Image)
        Me.mnuFormat_DocumentBackgroundColor.MergeIndex = 12
        Me.mnuFormat_DocumentBackgroundColor.Name = "mnuFormat_DocumentBackgroundColor"
        Me.mnuFormat_DocumentBackgroundColor.Size = New System.Drawing.Size(361, 26)
        Me.mnuFormat_DocumentBackgroundColor.Text = "&Dokumentenhintergrundfarbe..."
        '
        'mnuTable
        '
        Me.mnuTable.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Insert, Me.mnuTable_Delete, Me.mnuTable_Split, Me.mnuTable_Select, Me.mnuTable_GridLines, Me.mnuTable_Properties})
        Me.mnuTable.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mnuTable.MergeIndex = 5
        Me.mnuTable.Name = "mnuTable"
        Me.mnuTable.Size = New System.Drawing.Size(71, 25)
        Me.mnuTable.Text = "&Tabelle"
        '
        'mnuTable_Insert
        '
        Me.mnuTable_Insert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Insert_Table, Me.menuItem21, Me.mnuTable_Insert_ColumnToTheLeft, Me.mnuTable_Insert_ColumnToTheRight, Me.menuItem24, Me.mnuTable_Insert_RowAbove, Me.mnuTable_Insert_RowBelow})
        Me.mnuTable_Insert.Image = CType(resources.GetObject("mnuTable_Insert.Image"), System.Drawing.Image)
        Me.mnuTable_Insert.MergeIndex = 0
        Me.mnuTable_Insert.Name = "mnuTable_Insert"
        Me.mnuTable_Insert.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_Insert.Text = "&Einfügen"
        '
        'mnuTable_Insert_Table
        '
        Me.mnuTable_Insert_Table.MergeIndex = 0
        Me.mnuTable_Insert_Table.Name = "mnuTable_Insert_Table"
        Me.mnuTable_Insert_Table.Size = New System.Drawing.Size(249, 26)
        Me.mnuTable_Insert_Table.Text = "&Tabelle..."
        '
        'menuItem21
        '
        Me.menuItem21.MergeIndex = 1
        Me.menuItem21.Name = "menuItem21"
        Me.menuItem21.Size = New System.Drawing.Size(246, 6)
        '
        'mnuTable_Insert_ColumnToTheLeft
        '
        Me.mnuTable_Insert_ColumnToTheLeft.MergeIndex = 2
        Me.mnuTable_Insert_ColumnToTheLeft.Name = "mnuTable_Insert_ColumnToTheLeft"
        Me.mnuTable_Insert_ColumnToTheLeft.Size = New System.Drawing.Size(249, 26)
        Me.mnuTable_Insert_ColumnToTheLeft.Text = "Spalte &links einfügen"
        '
        'mnuTable_Insert_ColumnToTheRight
        '
        Me.mnuTable_Insert_ColumnToTheRight.MergeIndex = 3
        Me.mnuTable_Insert_ColumnToTheRight.Name = "mnuTable_Insert_ColumnToTheRight"
        Me.mnuTable_Insert_ColumnToTheRight.Size = New System.Drawing.Size(249, 26)
        Me.mnuTable_Insert_ColumnToTheRight.Text = "Spalte &rechts einfügen"
        '
        'menuItem24
        '
        Me.menuItem24.MergeIndex = 4
        Me.menuItem24.Name = "menuItem24"
        Me.menuItem24.Size = New System.Drawing.Size(246, 6)
        '
        'mnuTable_Insert_RowAbove
        '
        Me.mnuTable_Insert_RowAbove.MergeIndex = 5
        Me.mnuTable_Insert_RowAbove.Name = "mnuTable_Insert_RowAbove"
        Me.mnuTable_Insert_RowAbove.Size = New System.Drawing.Size(249, 26)
        Me.mnuTable_Insert_RowAbove.Text = "Zeile &oberhalb einfügen"
        '
        'mnuTable_Insert_RowBelow
        '
        Me.mnuTable_Insert_RowBelow.MergeIndex = 6
        Me.mnuTable_Insert_RowBelow.Name = "mnuTable_Insert_RowBelow"
        Me.mnuTable_Insert_RowBelow.Size = New System.Drawing.Size(249, 26)
        Me.mnuTable_Insert_RowBelow.Text = "Zeile &unterhalb einfügen"
        '
        'mnuTable_Delete
        '
        Me.mnuTable_Delete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Delete_Table, Me.mnuTable_Delete_Column, Me.mnuTable_Delete_Rows})
        Me.mnuTable_Delete.Image = CType(resources.GetObject("mnuTable_Delete.Image"), System.Drawing.Image)
        Me.mnuTable_Delete.MergeIndex = 1
        Me.mnuTable_Delete.Name = "mnuTable_Delete"
        Me.mnuTable_Delete.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_Delete.Text = "&Löschen"
        '
        'mnuTable_Delete_Table
        '
        Me.mnuTable_Delete_Table.MergeIndex = 0
        Me.mnuTable_Delete_Table.Name = "mnuTable_Delete_Table"
        Me.mnuTable_Delete_Table.Size = New System.Drawing.Size(132, 26)
        Me.mnuTable_Delete_Table.Text = "&Tabelle"
        '
        'mnuTable_Delete_Column
        '
        Me.mnuTable_Delete_Column.MergeIndex = 1
        Me.mnuTable_Delete_Column.Name = "mnuTable_Delete_Column"
        Me.mnuTable_Delete_Column.Size = New System.Drawing.Size(132, 26)
        Me.mnuTable_Delete_Column.Text = "&Spalten"
        '
        'mnuTable_Delete_Rows
        '
        Me.mnuTable_Delete_Rows.MergeIndex = 2
        Me.mnuTable_Delete_Rows.Name = "mnuTable_Delete_Rows"
        Me.mnuTable_Delete_Rows.Size = New System.Drawing.Size(132, 26)
        Me.mnuTable_Delete_Rows.Text = "&Zeilen"
        '
        'mnuTable_Split
        '
        Me.mnuTable_Split.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Split_Above, Me.mnuTable_Split_Below})
        Me.mnuTable_Split.Image = CType(resources.GetObject("mnuTable_Split.Image"), System.Drawing.Image)
        Me.mnuTable_Split.MergeIndex = 2
        Me.mnuTable_Split.Name = "mnuTable_Split"
        Me.mnuTable_Split.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_Split.Text = "&Teilen"
        '
        'mnuTable_Split_Above
        '
        Me.mnuTable_Split_Above.MergeIndex = 0
        Me.mnuTable_Split_Above.Name = "mnuTable_Split_Above"
        Me.mnuTable_Split_Above.Size = New System.Drawing.Size(149, 26)
        Me.mnuTable_Split_Above.Text = "&Oberhalb"
        '
        'mnuTable_Split_Below
        '
        Me.mnuTable_Split_Below.MergeIndex = 1
        Me.mnuTable_Split_Below.Name = "mnuTable_Split_Below"
        Me.mnuTable_Split_Below.Size = New System.Drawing.Size(149, 26)
        Me.mnuTable_Split_Below.Text = "&Unterhalb"
        '
        'mnuTable_Select
        '
        Me.mnuTable_Select.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTable_Select_Table, Me.mnuTable_Select_Row, Me.mnuTable_Select_Cell})
        Me.mnuTable_Select.MergeIndex = 3
        Me.mnuTable_Select.Name = "mnuTable_Select"
        Me.mnuTable_Select.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_Select.Text = "&Markieren"
        '
        'mnuTable_Select_Table
        '
        Me.mnuTable_Select_Table.MergeIndex = 0
        Me.mnuTable_Select_Table.Name = "mnuTable_Select_Table"
        Me.mnuTable_Select_Table.Size = New System.Drawing.Size(129, 26)
        Me.mnuTable_Select_Table.Text = "&Tabelle"
        '
        'mnuTable_Select_Row
        '
        Me.mnuTable_Select_Row.MergeIndex = 1
        Me.mnuTable_Select_Row.Name = "mnuTable_Select_Row"
        Me.mnuTable_Select_Row.Size = New System.Drawing.Size(129, 26)
        Me.mnuTable_Select_Row.Text = "&Zeile"
        '
        'mnuTable_Select_Cell
        '
        Me.mnuTable_Select_Cell.MergeIndex = 2
        Me.mnuTable_Select_Cell.Name = "mnuTable_Select_Cell"
        Me.mnuTable_Select_Cell.Size = New System.Drawing.Size(129, 26)
        Me.mnuTable_Select_Cell.Text = "&Zelle"
        '
        'mnuTable_GridLines
        '
        Me.mnuTable_GridLines.MergeIndex = 4
        Me.mnuTable_GridLines.Name = "mnuTable_GridLines"
        Me.mnuTable_GridLines.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_GridLines.Text = "&Gitterlinien"
        '
        'mnuTable_Properties
        '
        Me.mnuTable_Properties.Image = CType(resources.GetObject("mnuTable_Properties.Image"), System.Drawing.Image)
        Me.mnuTable_Properties.MergeIndex = 5
        Me.mnuTable_Properties.Name = "mnuTable_Properties"
        Me.mnuTable_Properties.Size = New System.Drawing.Size(185, 26)
        Me.mnuTable_Properties.Text = "E&igenschaften..."
        '
        'but_Verwerfen
        '
        Me.but_Verwerfen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Image
        Me.but_Verwerfen.Icon = CType(resources.GetObject("but_Verwerfen.Icon"), System.Drawing.Icon)
        Me.but_Verwerfen.Image = My.Resources.Resources.harddisk
        Me.but_Verwerfen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Verwerfen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Verwerfen.Location = New System.Drawing.Point(159, 3)
        Me.but_Verwerfen.Name = "but_Verwerfen"
        Me.but_Verwerfen.Size = New System.Drawing.Size(150, 29)
        Me.but_Verwerfen.TabIndex = 6
        Me.but_Verwerfen.Text = "Verwerfen"
        Me.but_Verwerfen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Image
        Me.but_Uebernehmen.Icon = CType(resources.GetObject("but_Uebernehmen.Icon"), System.Drawing.Icon)
        Me.but_Uebernehmen.Image = My.Resources.Resources.harddisk_add
        Me.but_Uebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Uebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernehmen.Location = New System.Drawing.Point(3, 3)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernehmen.TabIndex = 5
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'ContextMenu_TextFrames
        '
        Me.ContextMenu_TextFrames.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_TextFrames_Cut, Me.ContextMenu_TextFrames_Copy, Me.ContextMenu_TextFrames_Paste, Me.ContextMenu_TextFrames_FormatTextFrame})
        Me.ContextMenu_TextFrames.Name = "ContextMenu_TextFrames"
        Me.ContextMenu_TextFrames.Size = New System.Drawing.Size(212, 92)
        '
        'ContextMenu_TextFrames_Cut
        '
        Me.ContextMenu_TextFrames_Cut.MergeIndex = 0
        Me.ContextMenu_TextFrames_Cut.Name = "ContextMenu_TextFrames_Cut"
        Me.ContextMenu_TextFrames_Cut.Size = New System.Drawing.Size(211, 22)
        Me.ContextMenu_TextFrames_Cut.Text = "&Ausschneiden"
        '
        'ContextMenu_TextFrames_Copy
        '
        Me.ContextMenu_TextFrames_Copy.MergeIndex = 1
        Me.ContextMenu_TextFrames_Copy.Name = "ContextMenu_TextFrames_Copy"
        Me.ContextMenu_TextFrames_Copy.Size = New System.Drawing.Size(211, 22)
        Me.ContextMenu_TextFrames_Copy.Text = "&Kopieren"
        '
        'ContextMenu_TextFrames_Paste
        '
        Me.ContextMenu_TextFrames_Paste.MergeIndex = 2
        Me.ContextMenu_TextFrames_Paste.Name = "ContextMenu_TextFrames_Paste"
        Me.ContextMenu_TextFrames_Paste.Size = New System.Drawing.Size(211, 22)
        Me.ContextMenu_TextFrames_Paste.Text = "&Einfügen"
        '
        'ContextMenu_TextFrames_FormatTextFrame
        '
        Me.ContextMenu_TextFrames_FormatTextFrame.MergeIndex = 4
        Me.ContextMenu_TextFrames_FormatTextFrame.Name = "ContextMenu_TextFrames_FormatTextFrame"
        Me.ContextMenu_TextFrames_FormatTextFrame.Size = New System.Drawing.Size(211, 22)
        Me.ContextMenu_TextFrames_FormatTextFrame.Text = "&Textrahmen formatieren..."
        '
        'ContextMenu_Images
        '
        Me.ContextMenu_Images.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_Images_Cut, Me.ContextMenu_Images_Copy, Me.ContextMenu_Images_Paste, Me.menuItem2, Me.ContextMenu_Images_FormatImage})
        Me.ContextMenu_Images.Name = "ContextMenu_Images"
        Me.ContextMenu_Images.Size = New System.Drawing.Size(169, 98)
        '
        'ContextMenu_Images_Cut
        '
        Me.ContextMenu_Images_Cut.MergeIndex = 0
        Me.ContextMenu_Images_Cut.Name = "ContextMenu_Images_Cut"
        Me.ContextMenu_Images_Cut.Size = New System.Drawing.Size(168, 22)
        Me.ContextMenu_Images_Cut.Text = "&Ausschneiden"
        '
        'ContextMenu_Images_Copy
        '
        Me.ContextMenu_Images_Copy.MergeIndex = 1
        Me.ContextMenu_Images_Copy.Name = "ContextMenu_Images_Copy"
        Me.ContextMenu_Images_Copy.Size = New System.Drawing.Size(168, 22)
        Me.ContextMenu_Images_Copy.Text = "&Kopieren"
        '
        'ContextMenu_Images_Paste
        '
        Me.ContextMenu_Images_Paste.MergeIndex = 2
        Me.ContextMenu_Images_Paste.Name = "ContextMenu_Images_Paste"
        Me.ContextMenu_Images_Paste.Size = New System.Drawing.Size(168, 22)
        Me.ContextMenu_Images_Paste.Text = "&Einfügen"
        '
        'menuItem2
        '
        Me.menuItem2.MergeIndex = 3
        Me.menuItem2.Name = "menuItem2"
        Me.menuItem2.Size = New System.Drawing.Size(165, 6)
        '
        'ContextMenu_Images_FormatImage
        '
        Me.ContextMenu_Images_FormatImage.MergeIndex = 4
        Me.ContextMenu_Images_FormatImage.Name = "ContextMenu_Images_FormatImage"
        Me.ContextMenu_Images_FormatImage.Size = New System.Drawing.Size(168, 22)
        Me.ContextMenu_Images_FormatImage.Text = "&Bild formatieren..."
        '
        'ContextMenu_Text
        '
        Me.ContextMenu_Text.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenu_Text_Cut, Me.ContextMenu_Text_Copy, Me.ContextMenu_Text_Paste, Me.ContextMenu_Text_Character, Me.ContextMenu_Text_Paragraph, Me.ContextMenu_Text_BulletsAndNumbering, Me.menuItem1, Me.ContextMenu_Text_InsertTable, Me.ContextMenu_Text_TableProperties})
        Me.ContextMenu_Text.Name = "ContextMenu_Text"
        Me.ContextMenu_Text.Size = New System.Drawing.Size(299, 186)
        '
        'ContextMenu_Text_Cut
        '
        Me.ContextMenu_Text_Cut.MergeIndex = 0
        Me.ContextMenu_Text_Cut.Name = "ContextMenu_Text_Cut"
        Me.ContextMenu_Text_Cut.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_Cut.Text = "&Ausschneiden"
        '
        'ContextMenu_Text_Copy
        '
        Me.ContextMenu_Text_Copy.MergeIndex = 1
        Me.ContextMenu_Text_Copy.Name = "ContextMenu_Text_Copy"
        Me.ContextMenu_Text_Copy.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_Copy.Text = "&Kopieren"
        '
        'ContextMenu_Text_Paste
        '
        Me.ContextMenu_Text_Paste.MergeIndex = 2
        Me.ContextMenu_Text_Paste.Name = "ContextMenu_Text_Paste"
        Me.ContextMenu_Text_Paste.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_Paste.Text = "&Einfügen"
        '
        'ContextMenu_Text_Character
        '
        Me.ContextMenu_Text_Character.MergeIndex = 4
        Me.ContextMenu_Text_Character.Name = "ContextMenu_Text_Character"
        Me.ContextMenu_Text_Character.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_Character.Text = "&Zeichen..."
        '
        'ContextMenu_Text_Paragraph
        '
        Me.ContextMenu_Text_Paragraph.MergeIndex = 5
        Me.ContextMenu_Text_Paragraph.Name = "ContextMenu_Text_Paragraph"
        Me.ContextMenu_Text_Paragraph.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_Paragraph.Text = "A&bsatz..."
        '
        'ContextMenu_Text_BulletsAndNumbering
        '
        Me.ContextMenu_Text_BulletsAndNumbering.MergeIndex = 6
        Me.ContextMenu_Text_BulletsAndNumbering.Name = "ContextMenu_Text_BulletsAndNumbering"
        Me.ContextMenu_Text_BulletsAndNumbering.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_BulletsAndNumbering.Text = "Aufzählungszeichen und &Nummerierung..."
        '
        'menuItem1
        '
        Me.menuItem1.MergeIndex = 7
        Me.menuItem1.Name = "menuItem1"
        Me.menuItem1.Size = New System.Drawing.Size(295, 6)
        '
        'ContextMenu_Text_InsertTable
        '
        Me.ContextMenu_Text_InsertTable.MergeIndex = 8
        Me.ContextMenu_Text_InsertTable.Name = "ContextMenu_Text_InsertTable"
        Me.ContextMenu_Text_InsertTable.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_InsertTable.Text = "&Tabelle einfügen..."
        '
        'ContextMenu_Text_TableProperties
        '
        Me.ContextMenu_Text_TableProperties.MergeIndex = 9
        Me.ContextMenu_Text_TableProperties.Name = "ContextMenu_Text_TableProperties"
        Me.ContextMenu_Text_TableProperties.Size = New System.Drawing.Size(298, 22)
        Me.ContextMenu_Text_TableProperties.Text = "T&abelleneigenschaften..."
        '
        'frmTextcontrol
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 516)
        Me.Controls.Add(Me.but_Verwerfen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Controls.Add(Me.Panel_Body)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 550)
        Me.Name = "frmTextcontrol"
        Me.Text = "Texteditor für 'Mobiler Monteur'"
        Me.Panel_Body.ResumeLayout(False)
        Me.Panel_Body.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenu_TextFrames.ResumeLayout(False)
        Me.ContextMenu_Images.ResumeLayout(False)
        Me.ContextMenu_Text.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
