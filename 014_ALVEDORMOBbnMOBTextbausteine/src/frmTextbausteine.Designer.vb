<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextbausteine
    Inherits bnMOBForm.bnMOBForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextbausteine))
        Me.pb_Textbausteine = New System.Windows.Forms.PictureBox()
        Me.UiPanelManager1 = New Janus.Windows.UI.Dock.UIPanelManager(Me.components)
        Me.Panel_Struktur = New Janus.Windows.UI.Dock.UIPanel()
        Me.Panel_StrukturContainer = New Janus.Windows.UI.Dock.UIPanelInnerContainer()
        Me.tv_Struktur = New System.Windows.Forms.TreeView()
        Me.il_Struktur = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel_Main = New System.Windows.Forms.Panel()
        Me.but_Backspace = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Space = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Enter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Textinhalt = New System.Windows.Forms.RichTextBox()
        Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        CType(Me.pb_Textbausteine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel_Struktur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Struktur.SuspendLayout()
        Me.Panel_StrukturContainer.SuspendLayout()
        Me.Panel_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'pb_Textbausteine
        '
        Me.pb_Textbausteine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Textbausteine.Image = Global.ALVEDOR.MOB.bnMOBTextbausteine.My.Resources.Resources.text_marked
        Me.pb_Textbausteine.Location = New System.Drawing.Point(485, 3)
        Me.pb_Textbausteine.Name = "pb_Textbausteine"
        Me.pb_Textbausteine.Size = New System.Drawing.Size(48, 48)
        Me.pb_Textbausteine.TabIndex = 23
        Me.pb_Textbausteine.TabStop = False
        '
        'UiPanelManager1
        '
        Me.UiPanelManager1.ContainerControl = Me
        Me.UiPanelManager1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        '
        '
        Me.Panel_Struktur.Id = New System.Guid("7c082a45-fc1e-46f1-b5b7-986f73b0955c")
        Me.UiPanelManager1.Panels.Add(Me.Panel_Struktur)
        '
        'Design Time Panel Info:
        '
        Me.UiPanelManager1.BeginPanelInfo()
        Me.UiPanelManager1.AddDockPanelInfo(New System.Guid("7c082a45-fc1e-46f1-b5b7-986f73b0955c"), Janus.Windows.UI.Dock.PanelDockStyle.Left, New System.Drawing.Size(250, 267), True)
        Me.UiPanelManager1.AddFloatingPanelInfo(New System.Guid("7c082a45-fc1e-46f1-b5b7-986f73b0955c"), New System.Drawing.Point(-1, -1), New System.Drawing.Size(-1, -1), False)
        Me.UiPanelManager1.EndPanelInfo()
        '
        'Panel_Struktur
        '
        Me.Panel_Struktur.AutoHideButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.Panel_Struktur.CaptionHeight = 20
        Me.Panel_Struktur.CloseButtonVisible = Janus.Windows.UI.InheritableBoolean.[False]
        Me.Panel_Struktur.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Struktur.Image = CType(resources.GetObject("Panel_Struktur.Image"), System.Drawing.Image)
        Me.Panel_Struktur.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel_Struktur.InnerContainer = Me.Panel_StrukturContainer
        Me.Panel_Struktur.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Struktur.MinimumSize = New System.Drawing.Size(50, -1)
        Me.Panel_Struktur.Name = "Panel_Struktur"
        Me.Panel_Struktur.Size = New System.Drawing.Size(250, 267)
        Me.Panel_Struktur.TabIndex = 0
        Me.Panel_Struktur.Text = "Verzeichnis"
        '
        'Panel_StrukturContainer
        '
        Me.Panel_StrukturContainer.Controls.Add(Me.tv_Struktur)
        Me.Panel_StrukturContainer.Location = New System.Drawing.Point(1, 20)
        Me.Panel_StrukturContainer.Name = "Panel_StrukturContainer"
        Me.Panel_StrukturContainer.Size = New System.Drawing.Size(244, 246)
        Me.Panel_StrukturContainer.TabIndex = 0
        '
        'tv_Struktur
        '
        Me.tv_Struktur.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tv_Struktur.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv_Struktur.HotTracking = True
        Me.tv_Struktur.ImageIndex = 0
        Me.tv_Struktur.ImageList = Me.il_Struktur
        Me.tv_Struktur.Location = New System.Drawing.Point(0, 0)
        Me.tv_Struktur.Name = "tv_Struktur"
        Me.tv_Struktur.SelectedImageIndex = 0
        Me.tv_Struktur.Size = New System.Drawing.Size(244, 246)
        Me.tv_Struktur.TabIndex = 0
        '
        'il_Struktur
        '
        Me.il_Struktur.ImageStream = CType(resources.GetObject("il_Struktur.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il_Struktur.TransparentColor = System.Drawing.Color.Transparent
        Me.il_Struktur.Images.SetKeyName(0, "Ordner_gelb_geschlossen.gif")
        Me.il_Struktur.Images.SetKeyName(1, "Ordner_gelb_offen.gif")
        Me.il_Struktur.Images.SetKeyName(2, "text_16.gif")
        Me.il_Struktur.Images.SetKeyName(3, "text_marked_16.gif")
        '
        'Panel_Main
        '
        Me.Panel_Main.Controls.Add(Me.but_Backspace)
        Me.Panel_Main.Controls.Add(Me.but_Space)
        Me.Panel_Main.Controls.Add(Me.but_Enter)
        Me.Panel_Main.Controls.Add(Me.tb_Textinhalt)
        Me.Panel_Main.Controls.Add(Me.but_Übernahme)
        Me.Panel_Main.Controls.Add(Me.but_Schliessen)
        Me.Panel_Main.Controls.Add(Me.pb_Textbausteine)
        Me.Panel_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Main.Location = New System.Drawing.Point(253, 3)
        Me.Panel_Main.Name = "Panel_Main"
        Me.Panel_Main.Size = New System.Drawing.Size(536, 267)
        Me.Panel_Main.TabIndex = 28
        '
        'but_Backspace
        '
        Me.but_Backspace.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Backspace.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Backspace.Location = New System.Drawing.Point(427, 3)
        Me.but_Backspace.Name = "but_Backspace"
        Me.but_Backspace.Size = New System.Drawing.Size(50, 29)
        Me.but_Backspace.TabIndex = 4
        Me.but_Backspace.Text = "Del"
        Me.but_Backspace.ToolTipText = "Löscht das letzte Zeichen"
        Me.but_Backspace.UseCompatibleTextRendering = False
        Me.but_Backspace.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Space
        '
        Me.but_Space.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Space.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Space.Location = New System.Drawing.Point(371, 3)
        Me.but_Space.Name = "but_Space"
        Me.but_Space.Size = New System.Drawing.Size(50, 29)
        Me.but_Space.TabIndex = 3
        Me.but_Space.Text = "Leer"
        Me.but_Space.ToolTipText = "Leerzeichen"
        Me.but_Space.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Enter
        '
        Me.but_Enter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Enter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Enter.Location = New System.Drawing.Point(315, 3)
        Me.but_Enter.Name = "but_Enter"
        Me.but_Enter.Size = New System.Drawing.Size(50, 29)
        Me.but_Enter.TabIndex = 2
        Me.but_Enter.Text = "Enter"
        Me.but_Enter.ToolTipText = "Zeilenumbruch"
        Me.but_Enter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'tb_Textinhalt
        '
        Me.tb_Textinhalt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Textinhalt.BackColor = System.Drawing.Color.White
        Me.tb_Textinhalt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Textinhalt.Location = New System.Drawing.Point(3, 57)
        Me.tb_Textinhalt.Name = "tb_Textinhalt"
        Me.tb_Textinhalt.ReadOnly = True
        Me.tb_Textinhalt.Size = New System.Drawing.Size(530, 207)
        Me.tb_Textinhalt.TabIndex = 26
        Me.tb_Textinhalt.Text = ""
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Image = Global.ALVEDOR.MOB.bnMOBTextbausteine.My.Resources.Resources.text_ok_24
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(159, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 1
        Me.but_Übernahme.Text = "Übernahme"
        Me.but_Übernahme.ToolTipText = "Übernimmt den gewählten Textbaustein, das Fenster bleibt geöffnet"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bnMOBTextbausteine.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(3, 3)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 0
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmTextbausteine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 273)
        Me.Controls.Add(Me.Panel_Main)
        Me.Controls.Add(Me.Panel_Struktur)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 150)
        Me.Name = "frmTextbausteine"
        Me.Text = "Auswahl Textbaustein"
        CType(Me.pb_Textbausteine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiPanelManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel_Struktur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Struktur.ResumeLayout(False)
        Me.Panel_StrukturContainer.ResumeLayout(False)
        Me.Panel_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pb_Textbausteine As System.Windows.Forms.PictureBox
    Friend WithEvents UiPanelManager1 As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents Panel_Struktur As Janus.Windows.UI.Dock.UIPanel
    Friend WithEvents Panel_StrukturContainer As Janus.Windows.UI.Dock.UIPanelInnerContainer
    Friend WithEvents Panel_Main As System.Windows.Forms.Panel
    Friend WithEvents but_Schliessen As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernahme As bnMOBButtons.bnMOBButton
    Friend WithEvents tv_Struktur As System.Windows.Forms.TreeView
    Friend WithEvents tb_Textinhalt As System.Windows.Forms.RichTextBox
    Friend WithEvents il_Struktur As System.Windows.Forms.ImageList
    Friend WithEvents but_Backspace As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Space As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Enter As bnMOBButtons.bnMOBButton

End Class
