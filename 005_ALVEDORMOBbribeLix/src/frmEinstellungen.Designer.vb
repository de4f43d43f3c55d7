<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinstellungen
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Zugriff Online-Module")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Geräte-Einstellungen")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Anzeige-Einstellungen")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Personal-Einstellungen")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Allgemein", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Artikelauswahl")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Auftragsübersicht")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Datenabgleich")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Anhänge")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Sonstiges")
        Me.tv_Einstellungen = New System.Windows.Forms.TreeView()
        Me.Panel_Einstellungen = New System.Windows.Forms.Panel()
        Me.but_OK = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_EinstAbrufen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.pb_Einstellungen = New System.Windows.Forms.PictureBox()
        CType(Me.pb_Einstellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tv_Einstellungen
        '
        Me.tv_Einstellungen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tv_Einstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv_Einstellungen.HideSelection = False
        Me.tv_Einstellungen.HotTracking = True
        Me.tv_Einstellungen.Indent = 20
        Me.tv_Einstellungen.ItemHeight = 35
        Me.tv_Einstellungen.Location = New System.Drawing.Point(0, 50)
        Me.tv_Einstellungen.Name = "tv_Einstellungen"
        TreeNode1.Checked = True
        TreeNode1.Name = "Online"
        TreeNode1.Text = "Zugriff Online-Module"
        TreeNode2.Name = "Gerät"
        TreeNode2.Text = "Geräte-Einstellungen"
        TreeNode3.Name = "Anzeige"
        TreeNode3.Text = "Anzeige-Einstellungen"
        TreeNode4.Name = "Personal"
        TreeNode4.Text = "Personal-Einstellungen"
        TreeNode5.Name = "Allgemein"
        TreeNode5.Text = "Allgemein"
        TreeNode6.Name = "Artikelauswahl"
        TreeNode6.Text = "Artikelauswahl"
        TreeNode7.Name = "Auftragsübersicht"
        TreeNode7.Text = "Auftragsübersicht"
        TreeNode8.Name = "Datenabgleich"
        TreeNode8.Text = "Datenabgleich"
        TreeNode9.Name = "Anhänge"
        TreeNode9.Text = "Anhänge"
        TreeNode10.Name = "Sonstiges"
        TreeNode10.Text = "Sonstiges"
        Me.tv_Einstellungen.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10})
        Me.tv_Einstellungen.Size = New System.Drawing.Size(233, 377)
        Me.tv_Einstellungen.TabIndex = 0
        '
        'Panel_Einstellungen
        '
        Me.Panel_Einstellungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Einstellungen.Location = New System.Drawing.Point(239, 50)
        Me.Panel_Einstellungen.Name = "Panel_Einstellungen"
        Me.Panel_Einstellungen.Size = New System.Drawing.Size(531, 377)
        Me.Panel_Einstellungen.TabIndex = 1
        '
        'but_OK
        '
        Me.but_OK.Image = My.Resources.Resources.gear_ok
        Me.but_OK.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_OK.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_OK.Location = New System.Drawing.Point(2, 2)
        Me.but_OK.Name = "but_OK"
        Me.but_OK.Size = New System.Drawing.Size(150, 29)
        Me.but_OK.TabIndex = 2
        Me.but_OK.Text = "Übernehmen"
        Me.but_OK.ToolTipText = "Geänderte Einstellungen speichern und Fenster schliessen"
        Me.but_OK.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.gear_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(314, 2)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Geänderte Einstellungen verwerfen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_EinstAbrufen
        '
        Me.but_EinstAbrufen.Enabled = False
        Me.but_EinstAbrufen.Image = My.Resources.Resources.gear_replace
        Me.but_EinstAbrufen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_EinstAbrufen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_EinstAbrufen.Location = New System.Drawing.Point(158, 2)
        Me.but_EinstAbrufen.Name = "but_EinstAbrufen"
        Me.but_EinstAbrufen.Size = New System.Drawing.Size(150, 29)
        Me.but_EinstAbrufen.TabIndex = 7
        Me.but_EinstAbrufen.Text = "Einst. prüfen"
        Me.but_EinstAbrufen.ToolTipText = "Prüft und vervollständigt die gewählten Einstellungen"
        Me.but_EinstAbrufen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'pb_Einstellungen
        '
        Me.pb_Einstellungen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Einstellungen.Image = My.Resources.Resources.gear
        Me.pb_Einstellungen.Location = New System.Drawing.Point(722, 2)
        Me.pb_Einstellungen.Name = "pb_Einstellungen"
        Me.pb_Einstellungen.Size = New System.Drawing.Size(48, 48)
        Me.pb_Einstellungen.TabIndex = 8
        Me.pb_Einstellungen.TabStop = False
        '
        'frmEinstellungen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.pb_Einstellungen)
        Me.Controls.Add(Me.but_EinstAbrufen)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_OK)
        Me.Controls.Add(Me.Panel_Einstellungen)
        Me.Controls.Add(Me.tv_Einstellungen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmEinstellungen"
        Me.Text = "Einstellungen"
        CType(Me.pb_Einstellungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tv_Einstellungen As TreeView
    Friend WithEvents Panel_Einstellungen As Panel
    Friend WithEvents but_OK As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_EinstAbrufen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Einstellungen As PictureBox
End Class
