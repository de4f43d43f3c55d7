<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlNotepad
    Inherits System.Windows.Forms.UserControl

    'UserControl1 überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlNotepad))
        Me.but_Notizblatt = New Janus.Windows.EditControls.UIButton()
        Me.UiContextMenuNotiz = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Notiz_Neu = New Janus.Windows.UI.CommandBars.UICommand("Notiz_Neu")
        Me.Notiz_Loeschen = New Janus.Windows.UI.CommandBars.UICommand("Notiz_Loeschen")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.Notiz_Neu1 = New Janus.Windows.UI.CommandBars.UICommand("Notiz_Neu")
        Me.Notiz_Loeschen1 = New Janus.Windows.UI.CommandBars.UICommand("Notiz_Loeschen")
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FlowPanel_VorhandeneNotizen = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel_NotizContainer = New System.Windows.Forms.Panel()
        Me.but_Speichern = New Janus.Windows.EditControls.UIButton()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.but_SpeichernZusatz = New Janus.Windows.EditControls.UIButton()
        Me.lbl_DateiEndung = New System.Windows.Forms.Label()
        Me.tb_Beschreibung = New System.Windows.Forms.TextBox()
        Me.tb_Dateiname = New System.Windows.Forms.TextBox()
        CType(Me.UiContextMenuNotiz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'but_Notizblatt
        '
        Me.but_Notizblatt.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.but_Notizblatt.DropDownContextMenu = Me.UiContextMenuNotiz
        Me.but_Notizblatt.Image = Global.ALVEDOR.MOB.bnMOBNotepad.My.Resources.Resources.note
        Me.but_Notizblatt.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Notizblatt.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Notizblatt.Location = New System.Drawing.Point(159, 3)
        Me.but_Notizblatt.Name = "but_Notizblatt"
        Me.but_Notizblatt.Size = New System.Drawing.Size(150, 29)
        Me.but_Notizblatt.TabIndex = 2
        Me.but_Notizblatt.Text = "Notizblatt"
        Me.but_Notizblatt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiContextMenuNotiz
        '
        Me.UiContextMenuNotiz.CommandManager = Me.UiCommandManager1
        Me.UiContextMenuNotiz.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Notiz_Neu1, Me.Notiz_Loeschen1})
        Me.UiContextMenuNotiz.Key = "ContextMenuNotiz"
        Me.UiContextMenuNotiz.SmallImageSize = New System.Drawing.Size(24, 24)
        Me.UiContextMenuNotiz.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenuNotiz.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.Notiz_Neu, Me.Notiz_Loeschen})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.UiContextMenuNotiz})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("097ddd26-6c7e-4866-a149-3a8f80bf0c84")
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
        'Notiz_Neu
        '
        Me.Notiz_Neu.Icon = CType(resources.GetObject("Notiz_Neu.Icon"), System.Drawing.Icon)
        Me.Notiz_Neu.Key = "Notiz_Neu"
        Me.Notiz_Neu.Name = "Notiz_Neu"
        Me.Notiz_Neu.Text = "Neues Notizblatt"
        '
        'Notiz_Loeschen
        '
        Me.Notiz_Loeschen.Key = "Notiz_Loeschen"
        Me.Notiz_Loeschen.Name = "Notiz_Loeschen"
        Me.Notiz_Loeschen.Text = "Notizblatt löschen"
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
        'Notiz_Neu1
        '
        Me.Notiz_Neu1.Key = "Notiz_Neu"
        Me.Notiz_Neu1.Name = "Notiz_Neu1"
        '
        'Notiz_Loeschen1
        '
        Me.Notiz_Loeschen1.Icon = CType(resources.GetObject("Notiz_Loeschen1.Icon"), System.Drawing.Icon)
        Me.Notiz_Loeschen1.Key = "Notiz_Loeschen"
        Me.Notiz_Loeschen1.Name = "Notiz_Loeschen1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowPanel_VorhandeneNotizen)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_NotizContainer)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_Notizblatt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_Speichern)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(700, 292)
        Me.SplitContainer1.SplitterDistance = 136
        Me.SplitContainer1.TabIndex = 3
        '
        'FlowPanel_VorhandeneNotizen
        '
        Me.FlowPanel_VorhandeneNotizen.AutoScroll = True
        Me.FlowPanel_VorhandeneNotizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowPanel_VorhandeneNotizen.Location = New System.Drawing.Point(0, 0)
        Me.FlowPanel_VorhandeneNotizen.Name = "FlowPanel_VorhandeneNotizen"
        Me.FlowPanel_VorhandeneNotizen.Size = New System.Drawing.Size(134, 290)
        Me.FlowPanel_VorhandeneNotizen.TabIndex = 2
        '
        'Panel_NotizContainer
        '
        Me.Panel_NotizContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel_NotizContainer.AutoScroll = True
        Me.Panel_NotizContainer.BackColor = System.Drawing.SystemColors.Info
        Me.Panel_NotizContainer.Location = New System.Drawing.Point(3, 34)
        Me.Panel_NotizContainer.Name = "Panel_NotizContainer"
        Me.Panel_NotizContainer.Size = New System.Drawing.Size(552, 253)
        Me.Panel_NotizContainer.TabIndex = 3
        '
        'but_Speichern
        '
        Me.but_Speichern.Image = Global.ALVEDOR.MOB.bnMOBNotepad.My.Resources.Resources.disk_blue
        Me.but_Speichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Speichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Speichern.Location = New System.Drawing.Point(3, 3)
        Me.but_Speichern.Name = "but_Speichern"
        Me.but_Speichern.Size = New System.Drawing.Size(150, 29)
        Me.but_Speichern.TabIndex = 1
        Me.but_Speichern.Text = "Anlegen"
        Me.but_Speichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(4, 328)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(427, 19)
        Me.lbl_Zusatzinfos.TabIndex = 30
        Me.lbl_Zusatzinfos.Text = "-"
        Me.lbl_Zusatzinfos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_SpeichernZusatz
        '
        Me.but_SpeichernZusatz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.but_SpeichernZusatz.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_SpeichernZusatz.Enabled = False
        Me.but_SpeichernZusatz.Image = Global.ALVEDOR.MOB.bnMOBNotepad.My.Resources.Resources.disk_blue
        Me.but_SpeichernZusatz.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_SpeichernZusatz.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_SpeichernZusatz.Location = New System.Drawing.Point(4, 296)
        Me.but_SpeichernZusatz.Name = "but_SpeichernZusatz"
        Me.but_SpeichernZusatz.Size = New System.Drawing.Size(150, 29)
        Me.but_SpeichernZusatz.TabIndex = 29
        Me.but_SpeichernZusatz.Text = "Änd. übern."
        Me.but_SpeichernZusatz.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_DateiEndung
        '
        Me.lbl_DateiEndung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_DateiEndung.Location = New System.Drawing.Point(366, 298)
        Me.lbl_DateiEndung.Name = "lbl_DateiEndung"
        Me.lbl_DateiEndung.Size = New System.Drawing.Size(65, 23)
        Me.lbl_DateiEndung.TabIndex = 28
        Me.lbl_DateiEndung.Text = ".xxx"
        Me.lbl_DateiEndung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Beschreibung
        '
        Me.tb_Beschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Beschreibung.Location = New System.Drawing.Point(437, 298)
        Me.tb_Beschreibung.MaxLength = 255
        Me.tb_Beschreibung.Multiline = True
        Me.tb_Beschreibung.Name = "tb_Beschreibung"
        Me.tb_Beschreibung.Size = New System.Drawing.Size(261, 49)
        Me.tb_Beschreibung.TabIndex = 27
        '
        'tb_Dateiname
        '
        Me.tb_Dateiname.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_Dateiname.Location = New System.Drawing.Point(160, 298)
        Me.tb_Dateiname.MaxLength = 150
        Me.tb_Dateiname.Name = "tb_Dateiname"
        Me.tb_Dateiname.Size = New System.Drawing.Size(200, 23)
        Me.tb_Dateiname.TabIndex = 26
        '
        'ctrlNotepad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbl_Zusatzinfos)
        Me.Controls.Add(Me.but_SpeichernZusatz)
        Me.Controls.Add(Me.lbl_DateiEndung)
        Me.Controls.Add(Me.tb_Beschreibung)
        Me.Controls.Add(Me.tb_Dateiname)
        Me.Controls.Add(Me.TopRebar1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.LeftRebar1)
        Me.Controls.Add(Me.RightRebar1)
        Me.Controls.Add(Me.BottomRebar1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlNotepad"
        Me.Size = New System.Drawing.Size(700, 350)
        CType(Me.UiContextMenuNotiz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents but_Speichern As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_Notizblatt As Janus.Windows.EditControls.UIButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowPanel_VorhandeneNotizen As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel_NotizContainer As System.Windows.Forms.Panel
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents Notiz_Neu As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Notiz_Loeschen As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiContextMenuNotiz As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents Notiz_Neu1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents Notiz_Loeschen1 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents lbl_Zusatzinfos As System.Windows.Forms.Label
    Friend WithEvents but_SpeichernZusatz As Janus.Windows.EditControls.UIButton
    Friend WithEvents lbl_DateiEndung As System.Windows.Forms.Label
    Friend WithEvents tb_Beschreibung As System.Windows.Forms.TextBox
    Friend WithEvents tb_Dateiname As System.Windows.Forms.TextBox

End Class
