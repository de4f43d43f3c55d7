<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBerichte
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tagesberichte")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Materialübersicht")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Montageaufträge", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Stundenübersicht")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBerichte))
        Me.pb_Berichte = New System.Windows.Forms.PictureBox()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Panel_Bericht = New System.Windows.Forms.Panel()
        Me.gb_Zeitraum = New System.Windows.Forms.GroupBox()
        Me.BnMOBButton1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.cal_ZeitraumBis = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cal_ZeitraumVon = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.gb_Personal = New System.Windows.Forms.GroupBox()
        Me.cb_Personalauswahl = New System.Windows.Forms.ComboBox()
        Me.tv_Berichte = New System.Windows.Forms.TreeView()
        Me.but_Drucken = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        CType(Me.pb_Berichte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Bericht.SuspendLayout()
        Me.gb_Zeitraum.SuspendLayout()
        Me.gb_Personal.SuspendLayout()
        Me.SuspendLayout()
        '
        'pb_Berichte
        '
        Me.pb_Berichte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Berichte.Image = My.Resources.Resources.chart
        Me.pb_Berichte.Location = New System.Drawing.Point(721, 2)
        Me.pb_Berichte.Name = "pb_Berichte"
        Me.pb_Berichte.Size = New System.Drawing.Size(48, 48)
        Me.pb_Berichte.TabIndex = 7
        Me.pb_Berichte.TabStop = False
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 8
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'Panel_Bericht
        '
        Me.Panel_Bericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Bericht.Controls.Add(Me.gb_Zeitraum)
        Me.Panel_Bericht.Controls.Add(Me.gb_Personal)
        Me.Panel_Bericht.Location = New System.Drawing.Point(206, 50)
        Me.Panel_Bericht.Name = "Panel_Bericht"
        Me.Panel_Bericht.Size = New System.Drawing.Size(564, 377)
        Me.Panel_Bericht.TabIndex = 10
        '
        'gb_Zeitraum
        '
        Me.gb_Zeitraum.Controls.Add(Me.BnMOBButton1)
        Me.gb_Zeitraum.Controls.Add(Me.cal_ZeitraumBis)
        Me.gb_Zeitraum.Controls.Add(Me.Label2)
        Me.gb_Zeitraum.Controls.Add(Me.Label1)
        Me.gb_Zeitraum.Controls.Add(Me.cal_ZeitraumVon)
        Me.gb_Zeitraum.Location = New System.Drawing.Point(3, 6)
        Me.gb_Zeitraum.Name = "gb_Zeitraum"
        Me.gb_Zeitraum.Size = New System.Drawing.Size(558, 70)
        Me.gb_Zeitraum.TabIndex = 1
        Me.gb_Zeitraum.TabStop = False
        Me.gb_Zeitraum.Text = "Auswahl Zeitraum"
        '
        'BnMOBButton1
        '
        Me.BnMOBButton1.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Link
        Me.BnMOBButton1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.BnMOBButton1.ImageSize = New System.Drawing.Size(20, 20)
        Me.BnMOBButton1.Location = New System.Drawing.Point(388, 22)
        Me.BnMOBButton1.Name = "BnMOBButton1"
        Me.BnMOBButton1.Size = New System.Drawing.Size(150, 25)
        Me.BnMOBButton1.TabIndex = 12
        Me.BnMOBButton1.Text = "Zeitraum"
        '
        'cal_ZeitraumBis
        '
        Me.cal_ZeitraumBis.Location = New System.Drawing.Point(261, 23)
        Me.cal_ZeitraumBis.Name = "cal_ZeitraumBis"
        Me.cal_ZeitraumBis.Size = New System.Drawing.Size(121, 23)
        Me.cal_ZeitraumBis.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(198, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "bis"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "von"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cal_ZeitraumVon
        '
        Me.cal_ZeitraumVon.Location = New System.Drawing.Point(71, 23)
        Me.cal_ZeitraumVon.Name = "cal_ZeitraumVon"
        Me.cal_ZeitraumVon.Size = New System.Drawing.Size(121, 23)
        Me.cal_ZeitraumVon.TabIndex = 0
        '
        'gb_Personal
        '
        Me.gb_Personal.Controls.Add(Me.cb_Personalauswahl)
        Me.gb_Personal.Location = New System.Drawing.Point(5, 82)
        Me.gb_Personal.Name = "gb_Personal"
        Me.gb_Personal.Size = New System.Drawing.Size(558, 62)
        Me.gb_Personal.TabIndex = 0
        Me.gb_Personal.TabStop = False
        Me.gb_Personal.Text = "Auswahl Personal"
        '
        'cb_Personalauswahl
        '
        Me.cb_Personalauswahl.FormattingEnabled = True
        Me.cb_Personalauswahl.Location = New System.Drawing.Point(69, 22)
        Me.cb_Personalauswahl.Name = "cb_Personalauswahl"
        Me.cb_Personalauswahl.Size = New System.Drawing.Size(311, 24)
        Me.cb_Personalauswahl.TabIndex = 0
        '
        'tv_Berichte
        '
        Me.tv_Berichte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tv_Berichte.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv_Berichte.HideSelection = False
        Me.tv_Berichte.HotTracking = True
        Me.tv_Berichte.Indent = 20
        Me.tv_Berichte.ItemHeight = 24
        Me.tv_Berichte.Location = New System.Drawing.Point(0, 50)
        Me.tv_Berichte.Name = "tv_Berichte"
        TreeNode1.Checked = True
        TreeNode1.Name = "Tagesberichte"
        TreeNode1.Text = "Tagesberichte"
        TreeNode2.Name = "Materialübersicht"
        TreeNode2.Text = "Materialübersicht"
        TreeNode3.Name = "Montageaufträge"
        TreeNode3.Text = "Montageaufträge"
        TreeNode4.Name = "Stundenübersicht"
        TreeNode4.Text = "Stundenübersicht"
        Me.tv_Berichte.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode4})
        Me.tv_Berichte.Size = New System.Drawing.Size(200, 377)
        Me.tv_Berichte.TabIndex = 9
        '
        'but_Drucken
        '
        Me.but_Drucken.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Drucken.Image = My.Resources.Resources.printer_1
        Me.but_Drucken.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Drucken.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Drucken.Location = New System.Drawing.Point(158, 2)
        Me.but_Drucken.Name = "but_Drucken"
        Me.but_Drucken.Size = New System.Drawing.Size(150, 29)
        Me.but_Drucken.TabIndex = 11
        Me.but_Drucken.Text = "Drucken"
        Me.but_Drucken.VisualStyle = Janus.Windows.UI.VisualStyle.Office2003
        '
        'frmBerichte
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.but_Drucken)
        Me.Controls.Add(Me.Panel_Bericht)
        Me.Controls.Add(Me.tv_Berichte)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.pb_Berichte)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBerichte"
        Me.Text = "Berichte"
        CType(Me.pb_Berichte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Bericht.ResumeLayout(False)
        Me.gb_Zeitraum.ResumeLayout(False)
        Me.gb_Zeitraum.PerformLayout()
        Me.gb_Personal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pb_Berichte As System.Windows.Forms.PictureBox
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Panel_Bericht As System.Windows.Forms.Panel
    Friend WithEvents tv_Berichte As System.Windows.Forms.TreeView
    Friend WithEvents gb_Zeitraum As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Personal As System.Windows.Forms.GroupBox
    Friend WithEvents but_Drucken As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents BnMOBButton1 As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents cal_ZeitraumBis As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cal_ZeitraumVon As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cb_Personalauswahl As System.Windows.Forms.ComboBox
End Class
