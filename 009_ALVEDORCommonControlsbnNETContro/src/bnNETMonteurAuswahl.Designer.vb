<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bnNETMonteurAuswahl
    Inherits System.Windows.Forms.UserControl

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(bnNETMonteurAuswahl))
        Me.btnbuttonDropDown = New System.Windows.Forms.Button()
        Me.txtKombiPers = New System.Windows.Forms.TextBox()
        Me.ssGridKombiPers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnSuchen = New System.Windows.Forms.Button()
        Me.llea = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AlleMarkierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleDeselToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.ssGridKombiPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.llea.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnbuttonDropDown
        '
        Me.btnbuttonDropDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnbuttonDropDown.Image = CType(resources.GetObject("btnbuttonDropDown.Image"), System.Drawing.Image)
        Me.btnbuttonDropDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnbuttonDropDown.Location = New System.Drawing.Point(289, 3)
        Me.btnbuttonDropDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnbuttonDropDown.Name = "btnbuttonDropDown"
        Me.btnbuttonDropDown.Size = New System.Drawing.Size(20, 20)
        Me.btnbuttonDropDown.TabIndex = 401
        '
        'txtKombiPers
        '
        Me.txtKombiPers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKombiPers.Enabled = False
        Me.txtKombiPers.Location = New System.Drawing.Point(0, 4)
        Me.txtKombiPers.Margin = New System.Windows.Forms.Padding(4)
        Me.txtKombiPers.Name = "txtKombiPers"
        Me.txtKombiPers.Size = New System.Drawing.Size(290, 20)
        Me.txtKombiPers.TabIndex = 402
        '
        'ssGridKombiPers
        '
        Me.ssGridKombiPers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ssGridKombiPers.ColumnInfo = resources.GetString("ssGridKombiPers.ColumnInfo")
        Me.ssGridKombiPers.Location = New System.Drawing.Point(0, 27)
        Me.ssGridKombiPers.Margin = New System.Windows.Forms.Padding(4)
        Me.ssGridKombiPers.Name = "ssGridKombiPers"
        Me.ssGridKombiPers.Rows.Count = 1
        Me.ssGridKombiPers.Rows.DefaultSize = 18
        Me.ssGridKombiPers.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ssGridKombiPers.Size = New System.Drawing.Size(332, 0)
        Me.ssGridKombiPers.StyleInfo = resources.GetString("ssGridKombiPers.StyleInfo")
        Me.ssGridKombiPers.TabIndex = 403
        Me.ssGridKombiPers.TabStop = False
        Me.ssGridKombiPers.Visible = False
        '
        'btnSuchen
        '
        Me.btnSuchen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuchen.BackgroundImage = CType(resources.GetObject("btnSuchen.BackgroundImage"), System.Drawing.Image)
        Me.btnSuchen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSuchen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSuchen.Location = New System.Drawing.Point(309, 3)
        Me.btnSuchen.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSuchen.Name = "btnSuchen"
        Me.btnSuchen.Size = New System.Drawing.Size(20, 20)
        Me.btnSuchen.TabIndex = 404
        '
        'llea
        '
        Me.llea.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlleMarkierenToolStripMenuItem, Me.AlleDeselToolStripMenuItem})
        Me.llea.Name = "llea"
        Me.llea.Size = New System.Drawing.Size(188, 48)
        '
        'AlleMarkierenToolStripMenuItem
        '
        Me.AlleMarkierenToolStripMenuItem.Image = CType(resources.GetObject("AlleMarkierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlleMarkierenToolStripMenuItem.Name = "AlleMarkierenToolStripMenuItem"
        Me.AlleMarkierenToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AlleMarkierenToolStripMenuItem.Text = "alle markieren"
        '
        'AlleDeselToolStripMenuItem
        '
        Me.AlleDeselToolStripMenuItem.Image = CType(resources.GetObject("AlleDeselToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlleDeselToolStripMenuItem.Name = "AlleDeselToolStripMenuItem"
        Me.AlleDeselToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AlleDeselToolStripMenuItem.Text = "Markierung aufheben"
        '
        'bnNETMonteurAuswahl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnSuchen)
        Me.Controls.Add(Me.ssGridKombiPers)
        Me.Controls.Add(Me.btnbuttonDropDown)
        Me.Controls.Add(Me.txtKombiPers)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "bnNETMonteurAuswahl"
        Me.Size = New System.Drawing.Size(336, 31)
        CType(Me.ssGridKombiPers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.llea.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnbuttonDropDown As System.Windows.Forms.Button
    Friend WithEvents txtKombiPers As System.Windows.Forms.TextBox
    Friend WithEvents ssGridKombiPers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSuchen As System.Windows.Forms.Button
    Friend WithEvents llea As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AlleMarkierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleDeselToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


End Class
