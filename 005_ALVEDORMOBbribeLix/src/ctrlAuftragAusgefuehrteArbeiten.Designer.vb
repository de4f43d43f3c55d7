<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAuftragAusgefuehrteArbeiten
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
        Me.tb_Sonst_ErledigtZusatz = New System.Windows.Forms.TextBox()
        Me.rb_Sonst_ErledigtNein = New System.Windows.Forms.RadioButton()
        Me.rb_Sonst_ErledigtJa = New System.Windows.Forms.RadioButton()
        Me.tb_Sonst_AusgefArbeit = New System.Windows.Forms.TextBox()
        Me.tb_Sonst_Betreff = New System.Windows.Forms.TextBox()
        Me.lbl_Sonst_AusgefArbeitHeader = New System.Windows.Forms.Label()
        Me.lbl_Sonst_BetreffHeader = New System.Windows.Forms.Label()
        Me.but_Textbaustein = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Bedarfsmeldung = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.tb_Bemerkung_Folgeauftrag = New System.Windows.Forms.TextBox()
        Me.lbl_BemerkungFolgeauftrag = New System.Windows.Forms.Label()
        Me.lbl_PlanStunden_Text = New System.Windows.Forms.Label()
        Me.lbl_Materialbedarf = New System.Windows.Forms.LinkLabel()
        Me.ni_PlanStundenFolgeauftrag = New System.Windows.Forms.NumericUpDown()
        CType(Me.ni_PlanStundenFolgeauftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tb_Sonst_ErledigtZusatz
        '
        Me.tb_Sonst_ErledigtZusatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sonst_ErledigtZusatz.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sonst_ErledigtZusatz.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Sonst_ErledigtZusatz.Location = New System.Drawing.Point(202, 239)
        Me.tb_Sonst_ErledigtZusatz.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Sonst_ErledigtZusatz.MaxLength = 255
        Me.tb_Sonst_ErledigtZusatz.Multiline = True
        Me.tb_Sonst_ErledigtZusatz.Name = "tb_Sonst_ErledigtZusatz"
        Me.tb_Sonst_ErledigtZusatz.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Sonst_ErledigtZusatz.Size = New System.Drawing.Size(836, 50)
        Me.tb_Sonst_ErledigtZusatz.TabIndex = 19
        '
        'rb_Sonst_ErledigtNein
        '
        Me.rb_Sonst_ErledigtNein.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_Sonst_ErledigtNein.BackColor = System.Drawing.Color.Transparent
        Me.rb_Sonst_ErledigtNein.Location = New System.Drawing.Point(4, 266)
        Me.rb_Sonst_ErledigtNein.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Sonst_ErledigtNein.Name = "rb_Sonst_ErledigtNein"
        Me.rb_Sonst_ErledigtNein.Size = New System.Drawing.Size(190, 28)
        Me.rb_Sonst_ErledigtNein.TabIndex = 18
        Me.rb_Sonst_ErledigtNein.TabStop = True
        Me.rb_Sonst_ErledigtNein.Text = "nicht erledigt, weil ..."
        Me.rb_Sonst_ErledigtNein.UseVisualStyleBackColor = False
        '
        'rb_Sonst_ErledigtJa
        '
        Me.rb_Sonst_ErledigtJa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rb_Sonst_ErledigtJa.BackColor = System.Drawing.Color.Transparent
        Me.rb_Sonst_ErledigtJa.Location = New System.Drawing.Point(4, 229)
        Me.rb_Sonst_ErledigtJa.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Sonst_ErledigtJa.Name = "rb_Sonst_ErledigtJa"
        Me.rb_Sonst_ErledigtJa.Size = New System.Drawing.Size(190, 28)
        Me.rb_Sonst_ErledigtJa.TabIndex = 17
        Me.rb_Sonst_ErledigtJa.TabStop = True
        Me.rb_Sonst_ErledigtJa.Text = "Arbeiten erledigt "
        Me.rb_Sonst_ErledigtJa.UseVisualStyleBackColor = False
        '
        'tb_Sonst_AusgefArbeit
        '
        Me.tb_Sonst_AusgefArbeit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sonst_AusgefArbeit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sonst_AusgefArbeit.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Sonst_AusgefArbeit.Location = New System.Drawing.Point(4, 140)
        Me.tb_Sonst_AusgefArbeit.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Sonst_AusgefArbeit.MaxLength = 25500
        Me.tb_Sonst_AusgefArbeit.Multiline = True
        Me.tb_Sonst_AusgefArbeit.Name = "tb_Sonst_AusgefArbeit"
        Me.tb_Sonst_AusgefArbeit.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Sonst_AusgefArbeit.Size = New System.Drawing.Size(1034, 73)
        Me.tb_Sonst_AusgefArbeit.TabIndex = 16
        '
        'tb_Sonst_Betreff
        '
        Me.tb_Sonst_Betreff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Sonst_Betreff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Sonst_Betreff.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_Sonst_Betreff.Location = New System.Drawing.Point(5, 53)
        Me.tb_Sonst_Betreff.Margin = New System.Windows.Forms.Padding(4)
        Me.tb_Sonst_Betreff.Multiline = True
        Me.tb_Sonst_Betreff.Name = "tb_Sonst_Betreff"
        Me.tb_Sonst_Betreff.ReadOnly = True
        Me.tb_Sonst_Betreff.Size = New System.Drawing.Size(1034, 60)
        Me.tb_Sonst_Betreff.TabIndex = 15
        '
        'lbl_Sonst_AusgefArbeitHeader
        '
        Me.lbl_Sonst_AusgefArbeitHeader.AutoSize = True
        Me.lbl_Sonst_AusgefArbeitHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Sonst_AusgefArbeitHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Sonst_AusgefArbeitHeader.Location = New System.Drawing.Point(1, 117)
        Me.lbl_Sonst_AusgefArbeitHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Sonst_AusgefArbeitHeader.Name = "lbl_Sonst_AusgefArbeitHeader"
        Me.lbl_Sonst_AusgefArbeitHeader.Size = New System.Drawing.Size(176, 16)
        Me.lbl_Sonst_AusgefArbeitHeader.TabIndex = 14
        Me.lbl_Sonst_AusgefArbeitHeader.Text = "Ausgeführte Arbeiten:"
        '
        'lbl_Sonst_BetreffHeader
        '
        Me.lbl_Sonst_BetreffHeader.AutoSize = True
        Me.lbl_Sonst_BetreffHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Sonst_BetreffHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Sonst_BetreffHeader.Location = New System.Drawing.Point(1, 30)
        Me.lbl_Sonst_BetreffHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Sonst_BetreffHeader.Name = "lbl_Sonst_BetreffHeader"
        Me.lbl_Sonst_BetreffHeader.Size = New System.Drawing.Size(192, 16)
        Me.lbl_Sonst_BetreffHeader.TabIndex = 13
        Me.lbl_Sonst_BetreffHeader.Text = "Auszuführende Arbeiten:"
        '
        'but_Textbaustein
        '
        Me.but_Textbaustein.Enabled = False
        Me.but_Textbaustein.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Textbaustein.Image = My.Resources.Resources.text_marked
        Me.but_Textbaustein.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_Textbaustein.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Textbaustein.Location = New System.Drawing.Point(0, 0)
        Me.but_Textbaustein.Name = "but_Textbaustein"
        Me.but_Textbaustein.Size = New System.Drawing.Size(150, 29)
        Me.but_Textbaustein.TabIndex = 20
        Me.but_Textbaustein.Text = "Textbaustein"
        Me.but_Textbaustein.ToolTipText = "Fügen Sie einen Textbaustein in das aktive Eingabefeld ein"
        Me.but_Textbaustein.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'but_Bedarfsmeldung
        '
        Me.but_Bedarfsmeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Bedarfsmeldung.Image = My.Resources.Resources.box_new
        Me.but_Bedarfsmeldung.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_Bedarfsmeldung.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Bedarfsmeldung.Location = New System.Drawing.Point(156, 0)
        Me.but_Bedarfsmeldung.Name = "but_Bedarfsmeldung"
        Me.but_Bedarfsmeldung.Size = New System.Drawing.Size(150, 29)
        Me.but_Bedarfsmeldung.TabIndex = 21
        Me.but_Bedarfsmeldung.Text = "Bedarfsmeldung"
        Me.but_Bedarfsmeldung.ToolTipText = "Erstellen Sie eine Bedarfsmeldung, um für diesen Auftrag nötiges Material zu best" &
    "ellen"
        Me.but_Bedarfsmeldung.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'tb_Bemerkung_Folgeauftrag
        '
        Me.tb_Bemerkung_Folgeauftrag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_Bemerkung_Folgeauftrag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Bemerkung_Folgeauftrag.Location = New System.Drawing.Point(450, 293)
        Me.tb_Bemerkung_Folgeauftrag.MaxLength = 255
        Me.tb_Bemerkung_Folgeauftrag.Multiline = True
        Me.tb_Bemerkung_Folgeauftrag.Name = "tb_Bemerkung_Folgeauftrag"
        Me.tb_Bemerkung_Folgeauftrag.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_Bemerkung_Folgeauftrag.Size = New System.Drawing.Size(588, 50)
        Me.tb_Bemerkung_Folgeauftrag.TabIndex = 31
        '
        'lbl_BemerkungFolgeauftrag
        '
        Me.lbl_BemerkungFolgeauftrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_BemerkungFolgeauftrag.AutoSize = True
        Me.lbl_BemerkungFolgeauftrag.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BemerkungFolgeauftrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_BemerkungFolgeauftrag.Location = New System.Drawing.Point(280, 295)
        Me.lbl_BemerkungFolgeauftrag.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_BemerkungFolgeauftrag.Name = "lbl_BemerkungFolgeauftrag"
        Me.lbl_BemerkungFolgeauftrag.Size = New System.Drawing.Size(163, 15)
        Me.lbl_BemerkungFolgeauftrag.TabIndex = 30
        Me.lbl_BemerkungFolgeauftrag.Text = "Bemerkung für Folgeauftrag:"
        '
        'lbl_PlanStunden_Text
        '
        Me.lbl_PlanStunden_Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_PlanStunden_Text.AutoSize = True
        Me.lbl_PlanStunden_Text.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PlanStunden_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_PlanStunden_Text.Location = New System.Drawing.Point(198, 322)
        Me.lbl_PlanStunden_Text.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_PlanStunden_Text.Name = "lbl_PlanStunden_Text"
        Me.lbl_PlanStunden_Text.Size = New System.Drawing.Size(186, 15)
        Me.lbl_PlanStunden_Text.TabIndex = 28
        Me.lbl_PlanStunden_Text.Text = "Plan-Stunden des Folgeauftrags:"
        '
        'lbl_Materialbedarf
        '
        Me.lbl_Materialbedarf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Materialbedarf.AutoSize = True
        Me.lbl_Materialbedarf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lbl_Materialbedarf.Location = New System.Drawing.Point(202, 219)
        Me.lbl_Materialbedarf.Name = "lbl_Materialbedarf"
        Me.lbl_Materialbedarf.Size = New System.Drawing.Size(241, 15)
        Me.lbl_Materialbedarf.TabIndex = 32
        Me.lbl_Materialbedarf.TabStop = True
        Me.lbl_Materialbedarf.Text = "Hier klicken um Materialbedarf festzulegen"
        '
        'ni_PlanStundenFolgeauftrag
        '
        Me.ni_PlanStundenFolgeauftrag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ni_PlanStundenFolgeauftrag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ni_PlanStundenFolgeauftrag.DecimalPlaces = 2
        Me.ni_PlanStundenFolgeauftrag.Location = New System.Drawing.Point(391, 320)
        Me.ni_PlanStundenFolgeauftrag.Name = "ni_PlanStundenFolgeauftrag"
        Me.ni_PlanStundenFolgeauftrag.Size = New System.Drawing.Size(52, 23)
        Me.ni_PlanStundenFolgeauftrag.TabIndex = 33
        '
        'ctrlAuftragAusgefuehrteArbeiten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ni_PlanStundenFolgeauftrag)
        Me.Controls.Add(Me.lbl_Materialbedarf)
        Me.Controls.Add(Me.tb_Bemerkung_Folgeauftrag)
        Me.Controls.Add(Me.lbl_BemerkungFolgeauftrag)
        Me.Controls.Add(Me.lbl_PlanStunden_Text)
        Me.Controls.Add(Me.but_Bedarfsmeldung)
        Me.Controls.Add(Me.but_Textbaustein)
        Me.Controls.Add(Me.tb_Sonst_ErledigtZusatz)
        Me.Controls.Add(Me.rb_Sonst_ErledigtNein)
        Me.Controls.Add(Me.rb_Sonst_ErledigtJa)
        Me.Controls.Add(Me.tb_Sonst_AusgefArbeit)
        Me.Controls.Add(Me.tb_Sonst_Betreff)
        Me.Controls.Add(Me.lbl_Sonst_AusgefArbeitHeader)
        Me.Controls.Add(Me.lbl_Sonst_BetreffHeader)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlAuftragAusgefuehrteArbeiten"
        Me.Size = New System.Drawing.Size(1043, 350)
        CType(Me.ni_PlanStundenFolgeauftrag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_Sonst_ErledigtZusatz As System.Windows.Forms.TextBox
    Friend WithEvents rb_Sonst_ErledigtNein As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Sonst_ErledigtJa As System.Windows.Forms.RadioButton
    Friend WithEvents tb_Sonst_AusgefArbeit As System.Windows.Forms.TextBox
    Friend WithEvents tb_Sonst_Betreff As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Sonst_AusgefArbeitHeader As System.Windows.Forms.Label
    Friend WithEvents lbl_Sonst_BetreffHeader As System.Windows.Forms.Label
    Friend WithEvents but_Textbaustein As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Bedarfsmeldung As bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Bemerkung_Folgeauftrag As System.Windows.Forms.TextBox
    Friend WithEvents lbl_BemerkungFolgeauftrag As System.Windows.Forms.Label
    Friend WithEvents lbl_PlanStunden_Text As System.Windows.Forms.Label
    Friend WithEvents lbl_Materialbedarf As System.Windows.Forms.LinkLabel
    Friend WithEvents ni_PlanStundenFolgeauftrag As System.Windows.Forms.NumericUpDown

End Class
