<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlImageGallery
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Only a graph that was built is released; closeinterfaces needs its interfaces.
            If disposing AndAlso MediaControl IsNot Nothing Then
                Call closeinterfaces()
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FlowPanel_VorhandeneBilder = New System.Windows.Forms.FlowLayoutPanel()
        Me.but_BildLoeschen = New Janus.Windows.EditControls.UIButton()
        Me.but_Auslöser = New Janus.Windows.EditControls.UIButton()
        Me.but_Aufnahmemodus = New Janus.Windows.EditControls.UIButton()
        Me.Panel_PictureBox = New System.Windows.Forms.Panel()
        Me.pb_Anzeige = New System.Windows.Forms.PictureBox()
        Me.pb_Aufnahme = New System.Windows.Forms.PictureBox()
        Me.lbl_Zusatzinfos = New System.Windows.Forms.Label()
        Me.but_Speichern = New Janus.Windows.EditControls.UIButton()
        Me.lbl_DateiEndung = New System.Windows.Forms.Label()
        Me.tb_Beschreibung = New System.Windows.Forms.TextBox()
        Me.tb_Dateiname = New System.Windows.Forms.TextBox()
        Me.but_AuslöserKlein = New Janus.Windows.EditControls.UIButton()
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.Panel_PictureBox.SuspendLayout
        CType(Me.pb_Anzeige,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.pb_Aufnahme,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowPanel_VorhandeneBilder)
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_BildLoeschen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_Auslöser)
        Me.SplitContainer1.Panel2.Controls.Add(Me.but_Aufnahmemodus)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_PictureBox)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(700, 292)
        Me.SplitContainer1.SplitterDistance = 135
        Me.SplitContainer1.TabIndex = 0
        '
        'FlowPanel_VorhandeneBilder
        '
        Me.FlowPanel_VorhandeneBilder.AutoScroll = true
        Me.FlowPanel_VorhandeneBilder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowPanel_VorhandeneBilder.Location = New System.Drawing.Point(0, 0)
        Me.FlowPanel_VorhandeneBilder.Name = "FlowPanel_VorhandeneBilder"
        Me.FlowPanel_VorhandeneBilder.Size = New System.Drawing.Size(133, 290)
        Me.FlowPanel_VorhandeneBilder.TabIndex = 1
        '
        'but_BildLoeschen
        '
        Me.but_BildLoeschen.Enabled = false
        Me.but_BildLoeschen.Image = My.Resources.Resources.delete2
        Me.but_BildLoeschen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_BildLoeschen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_BildLoeschen.Location = New System.Drawing.Point(315, 3)
        Me.but_BildLoeschen.Name = "but_BildLoeschen"
        Me.but_BildLoeschen.Size = New System.Drawing.Size(150, 29)
        Me.but_BildLoeschen.TabIndex = 5
        Me.but_BildLoeschen.Text = "Bild löschen"
        Me.but_BildLoeschen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Auslöser
        '
        Me.but_Auslöser.Enabled = false
        Me.but_Auslöser.Image = My.Resources.Resources.photo_scenery
        Me.but_Auslöser.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Auslöser.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Auslöser.Location = New System.Drawing.Point(159, 3)
        Me.but_Auslöser.Name = "but_Auslöser"
        Me.but_Auslöser.Size = New System.Drawing.Size(150, 29)
        Me.but_Auslöser.TabIndex = 4
        Me.but_Auslöser.Text = "Foto schiessen"
        Me.but_Auslöser.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Aufnahmemodus
        '
        Me.but_Aufnahmemodus.Enabled = false
        Me.but_Aufnahmemodus.Image = My.Resources.Resources.camera2
        Me.but_Aufnahmemodus.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aufnahmemodus.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aufnahmemodus.Location = New System.Drawing.Point(3, 3)
        Me.but_Aufnahmemodus.Name = "but_Aufnahmemodus"
        Me.but_Aufnahmemodus.Size = New System.Drawing.Size(150, 29)
        Me.but_Aufnahmemodus.TabIndex = 3
        Me.but_Aufnahmemodus.Text = "Aufnahmemodus"
        Me.but_Aufnahmemodus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'Panel_PictureBox
        '
        Me.Panel_PictureBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Panel_PictureBox.Controls.Add(Me.pb_Anzeige)
        Me.Panel_PictureBox.Controls.Add(Me.pb_Aufnahme)
        Me.Panel_PictureBox.Location = New System.Drawing.Point(3, 34)
        Me.Panel_PictureBox.Name = "Panel_PictureBox"
        Me.Panel_PictureBox.Size = New System.Drawing.Size(553, 253)
        Me.Panel_PictureBox.TabIndex = 2
        '
        'pb_Anzeige
        '
        Me.pb_Anzeige.BackColor = System.Drawing.Color.Silver
        Me.pb_Anzeige.Location = New System.Drawing.Point(143, 200)
        Me.pb_Anzeige.Name = "pb_Anzeige"
        Me.pb_Anzeige.Size = New System.Drawing.Size(46, 30)
        Me.pb_Anzeige.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_Anzeige.TabIndex = 1
        Me.pb_Anzeige.TabStop = false
        '
        'pb_Aufnahme
        '
        Me.pb_Aufnahme.BackColor = System.Drawing.Color.Silver
        Me.pb_Aufnahme.Location = New System.Drawing.Point(91, 200)
        Me.pb_Aufnahme.Name = "pb_Aufnahme"
        Me.pb_Aufnahme.Size = New System.Drawing.Size(46, 30)
        Me.pb_Aufnahme.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_Aufnahme.TabIndex = 0
        Me.pb_Aufnahme.TabStop = false
        '
        'lbl_Zusatzinfos
        '
        Me.lbl_Zusatzinfos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.lbl_Zusatzinfos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl_Zusatzinfos.Location = New System.Drawing.Point(4, 328)
        Me.lbl_Zusatzinfos.Name = "lbl_Zusatzinfos"
        Me.lbl_Zusatzinfos.Size = New System.Drawing.Size(427, 19)
        Me.lbl_Zusatzinfos.TabIndex = 25
        Me.lbl_Zusatzinfos.Text = "-"
        Me.lbl_Zusatzinfos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'but_Speichern
        '
        Me.but_Speichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.but_Speichern.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Checkbox
        Me.but_Speichern.Enabled = false
        Me.but_Speichern.Image = My.Resources.Resources.disk_blue
        Me.but_Speichern.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Speichern.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Speichern.Location = New System.Drawing.Point(4, 296)
        Me.but_Speichern.Name = "but_Speichern"
        Me.but_Speichern.Size = New System.Drawing.Size(150, 29)
        Me.but_Speichern.TabIndex = 24
        Me.but_Speichern.Text = "Änd. übern."
        Me.but_Speichern.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_DateiEndung
        '
        Me.lbl_DateiEndung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.lbl_DateiEndung.Location = New System.Drawing.Point(366, 298)
        Me.lbl_DateiEndung.Name = "lbl_DateiEndung"
        Me.lbl_DateiEndung.Size = New System.Drawing.Size(65, 23)
        Me.lbl_DateiEndung.TabIndex = 23
        Me.lbl_DateiEndung.Text = ".xxx"
        Me.lbl_DateiEndung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_Beschreibung
        '
        Me.tb_Beschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tb_Beschreibung.Location = New System.Drawing.Point(437, 298)
        Me.tb_Beschreibung.MaxLength = 255
        Me.tb_Beschreibung.Multiline = true
        Me.tb_Beschreibung.Name = "tb_Beschreibung"
        Me.tb_Beschreibung.Size = New System.Drawing.Size(204, 49)
        Me.tb_Beschreibung.TabIndex = 22
        '
        'tb_Dateiname
        '
        Me.tb_Dateiname.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.tb_Dateiname.Location = New System.Drawing.Point(160, 298)
        Me.tb_Dateiname.MaxLength = 150
        Me.tb_Dateiname.Name = "tb_Dateiname"
        Me.tb_Dateiname.Size = New System.Drawing.Size(200, 23)
        Me.tb_Dateiname.TabIndex = 21
        '
        'but_AuslöserKlein
        '
        Me.but_AuslöserKlein.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.but_AuslöserKlein.Enabled = false
        Me.but_AuslöserKlein.Image = My.Resources.Resources.photo_scenery
        Me.but_AuslöserKlein.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_AuslöserKlein.ImageSize = New System.Drawing.Size(40, 40)
        Me.but_AuslöserKlein.Location = New System.Drawing.Point(647, 296)
        Me.but_AuslöserKlein.Name = "but_AuslöserKlein"
        Me.but_AuslöserKlein.Size = New System.Drawing.Size(50, 50)
        Me.but_AuslöserKlein.TabIndex = 26
        Me.but_AuslöserKlein.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'ctrlImageGallery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.but_AuslöserKlein)
        Me.Controls.Add(Me.lbl_Zusatzinfos)
        Me.Controls.Add(Me.but_Speichern)
        Me.Controls.Add(Me.lbl_DateiEndung)
        Me.Controls.Add(Me.tb_Beschreibung)
        Me.Controls.Add(Me.tb_Dateiname)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlImageGallery"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(700, 350)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        Me.SplitContainer1.ResumeLayout(false)
        Me.Panel_PictureBox.ResumeLayout(false)
        Me.Panel_PictureBox.PerformLayout
        CType(Me.pb_Anzeige,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.pb_Aufnahme,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowPanel_VorhandeneBilder As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pb_Aufnahme As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_PictureBox As System.Windows.Forms.Panel
    Friend WithEvents pb_Anzeige As System.Windows.Forms.PictureBox
    Friend WithEvents but_Aufnahmemodus As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_BildLoeschen As Janus.Windows.EditControls.UIButton
    Friend WithEvents but_Auslöser As Janus.Windows.EditControls.UIButton
    Friend WithEvents lbl_Zusatzinfos As System.Windows.Forms.Label
    Friend WithEvents but_Speichern As Janus.Windows.EditControls.UIButton
    Friend WithEvents lbl_DateiEndung As System.Windows.Forms.Label
    Friend WithEvents tb_Beschreibung As System.Windows.Forms.TextBox
    Friend WithEvents tb_Dateiname As System.Windows.Forms.TextBox
    Friend WithEvents but_AuslöserKlein As Janus.Windows.EditControls.UIButton
End Class
