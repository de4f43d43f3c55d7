<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhotoCapture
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhotoCapture))
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Panel_PictureBox = New System.Windows.Forms.Panel()
        Me.but_Auslöser2 = New Janus.Windows.EditControls.UIButton()
        Me.pb_Anzeige = New System.Windows.Forms.PictureBox()
        Me.pb_Aufnahme = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.num_SizeWidth = New System.Windows.Forms.NumericUpDown()
        Me.num_Zoom = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.flowpanel_bilder = New System.Windows.Forms.FlowLayoutPanel()
        Me.but_Auslöser = New Janus.Windows.EditControls.UIButton()
        Me.but_Aufnahmemodus = New Janus.Windows.EditControls.UIButton()
        Me.Panel_PictureBox.SuspendLayout()
        CType(Me.pb_Anzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Aufnahme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_SizeWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_Zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(351, 565)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 2
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Fenster schliessen"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Panel_PictureBox
        '
        Me.Panel_PictureBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_PictureBox.BackColor = System.Drawing.SystemColors.Control
        Me.Panel_PictureBox.Controls.Add(Me.but_Auslöser2)
        Me.Panel_PictureBox.Controls.Add(Me.pb_Anzeige)
        Me.Panel_PictureBox.Controls.Add(Me.pb_Aufnahme)
        Me.Panel_PictureBox.Controls.Add(Me.Label1)
        Me.Panel_PictureBox.Controls.Add(Me.num_SizeWidth)
        Me.Panel_PictureBox.Controls.Add(Me.num_Zoom)
        Me.Panel_PictureBox.Controls.Add(Me.Label2)
        Me.Panel_PictureBox.Controls.Add(Me.flowpanel_bilder)
        Me.Panel_PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.Panel_PictureBox.Name = "Panel_PictureBox"
        Me.Panel_PictureBox.Size = New System.Drawing.Size(822, 558)
        Me.Panel_PictureBox.TabIndex = 3
        '
        'but_Auslöser2
        '
        Me.but_Auslöser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Auslöser2.Enabled = False
        Me.but_Auslöser2.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.photo_scenery
        Me.but_Auslöser2.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_Auslöser2.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_Auslöser2.Location = New System.Drawing.Point(740, 70)
        Me.but_Auslöser2.Name = "but_Auslöser2"
        Me.but_Auslöser2.Size = New System.Drawing.Size(73, 70)
        Me.but_Auslöser2.TabIndex = 7
        Me.but_Auslöser2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'pb_Anzeige
        '
        Me.pb_Anzeige.BackColor = System.Drawing.Color.White
        Me.pb_Anzeige.Location = New System.Drawing.Point(139, 232)
        Me.pb_Anzeige.Name = "pb_Anzeige"
        Me.pb_Anzeige.Size = New System.Drawing.Size(46, 30)
        Me.pb_Anzeige.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_Anzeige.TabIndex = 1
        Me.pb_Anzeige.TabStop = False
        '
        'pb_Aufnahme
        '
        Me.pb_Aufnahme.BackColor = System.Drawing.Color.LightGray
        Me.pb_Aufnahme.Location = New System.Drawing.Point(0, 0)
        Me.pb_Aufnahme.Name = "pb_Aufnahme"
        Me.pb_Aufnahme.Size = New System.Drawing.Size(46, 30)
        Me.pb_Aufnahme.TabIndex = 0
        Me.pb_Aufnahme.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(650, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Breite:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'num_SizeWidth
        '
        Me.num_SizeWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.num_SizeWidth.Location = New System.Drawing.Point(740, 12)
        Me.num_SizeWidth.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.num_SizeWidth.Minimum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.num_SizeWidth.Name = "num_SizeWidth"
        Me.num_SizeWidth.ReadOnly = True
        Me.num_SizeWidth.Size = New System.Drawing.Size(73, 23)
        Me.num_SizeWidth.TabIndex = 3
        Me.num_SizeWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num_SizeWidth.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'num_Zoom
        '
        Me.num_Zoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.num_Zoom.DecimalPlaces = 2
        Me.num_Zoom.Location = New System.Drawing.Point(740, 41)
        Me.num_Zoom.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.num_Zoom.Name = "num_Zoom"
        Me.num_Zoom.Size = New System.Drawing.Size(73, 23)
        Me.num_Zoom.TabIndex = 2
        Me.num_Zoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.num_Zoom.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(650, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Zoom:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flowpanel_bilder
        '
        Me.flowpanel_bilder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flowpanel_bilder.AutoScroll = True
        Me.flowpanel_bilder.Location = New System.Drawing.Point(663, 146)
        Me.flowpanel_bilder.Name = "flowpanel_bilder"
        Me.flowpanel_bilder.Size = New System.Drawing.Size(156, 406)
        Me.flowpanel_bilder.TabIndex = 6
        '
        'but_Auslöser
        '
        Me.but_Auslöser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Auslöser.Enabled = False
        Me.but_Auslöser.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.photo_scenery
        Me.but_Auslöser.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Auslöser.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Auslöser.Location = New System.Drawing.Point(663, 565)
        Me.but_Auslöser.Name = "but_Auslöser"
        Me.but_Auslöser.Size = New System.Drawing.Size(150, 29)
        Me.but_Auslöser.TabIndex = 6
        Me.but_Auslöser.Text = "Foto schiessen"
        Me.but_Auslöser.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Aufnahmemodus
        '
        Me.but_Aufnahmemodus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_Aufnahmemodus.Enabled = False
        Me.but_Aufnahmemodus.Image = Global.ALVEDOR.MOB.bribeLix.My.Resources.Resources.camera2
        Me.but_Aufnahmemodus.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufnahmemodus.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aufnahmemodus.Location = New System.Drawing.Point(507, 565)
        Me.but_Aufnahmemodus.Name = "but_Aufnahmemodus"
        Me.but_Aufnahmemodus.Size = New System.Drawing.Size(150, 29)
        Me.but_Aufnahmemodus.TabIndex = 5
        Me.but_Aufnahmemodus.Text = "Aufnahmemodus"
        Me.but_Aufnahmemodus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmPhotoCapture
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(825, 597)
        Me.ControlBox = False
        Me.Controls.Add(Me.but_Auslöser)
        Me.Controls.Add(Me.but_Aufnahmemodus)
        Me.Controls.Add(Me.Panel_PictureBox)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPhotoCapture"
        Me.Text = "Foto schiessen"
        Me.Panel_PictureBox.ResumeLayout(False)
        CType(Me.pb_Anzeige, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Aufnahme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_SizeWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Zoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Panel_PictureBox As System.Windows.Forms.Panel
    Friend WithEvents pb_Anzeige As System.Windows.Forms.PictureBox
    Friend WithEvents pb_Aufnahme As System.Windows.Forms.PictureBox
    Friend WithEvents but_Auslöser As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_Aufnahmemodus As Janus.Windows.EditControls.UIButton
    Friend WithEvents num_Zoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_SizeWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents flowpanel_bilder As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents but_Auslöser2 As Janus.Windows.EditControls.UIButton
End Class
