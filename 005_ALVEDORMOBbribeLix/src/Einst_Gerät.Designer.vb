<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Gerät
    Inherits System.Windows.Forms.Form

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
        Me.lbl_VerwendetesGerät = New System.Windows.Forms.Label()
        Me.gb_Gerät = New Janus.Windows.EditControls.UIGroupBox()
        Me.cb_SignTouchpad = New System.Windows.Forms.CheckBox()
        Me.cb_SignPriraVo = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_CameraZoom = New System.Windows.Forms.NumericUpDown()
        Me.cb_KameraEnum = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_GeraetBildaufnahme = New System.Windows.Forms.ComboBox()
        Me.cb_SignotecNeuSigma = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.num_CameraWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_SignotecSignPad = New System.Windows.Forms.CheckBox()
        Me.lbl_DeviceID = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb_MotionC5F5 = New System.Windows.Forms.RadioButton()
        Me.rb_Standard = New System.Windows.Forms.RadioButton()
        Me.lbl_SignPadHinweise = New System.Windows.Forms.Label()
        CType(Me.gb_Gerät, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Gerät.SuspendLayout()
        CType(Me.num_CameraZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_CameraWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_VerwendetesGerät
        '
        Me.lbl_VerwendetesGerät.Location = New System.Drawing.Point(6, 31)
        Me.lbl_VerwendetesGerät.Name = "lbl_VerwendetesGerät"
        Me.lbl_VerwendetesGerät.Size = New System.Drawing.Size(137, 23)
        Me.lbl_VerwendetesGerät.TabIndex = 1
        Me.lbl_VerwendetesGerät.Text = "Verwendetes Gerät:"
        Me.lbl_VerwendetesGerät.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb_Gerät
        '
        Me.gb_Gerät.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gb_Gerät.BackColor = System.Drawing.SystemColors.Control
        Me.gb_Gerät.Controls.Add(Me.lbl_SignPadHinweise)
        Me.gb_Gerät.Controls.Add(Me.cb_SignTouchpad)
        Me.gb_Gerät.Controls.Add(Me.cb_SignPriraVo)
        Me.gb_Gerät.Controls.Add(Me.Label5)
        Me.gb_Gerät.Controls.Add(Me.num_CameraZoom)
        Me.gb_Gerät.Controls.Add(Me.cb_KameraEnum)
        Me.gb_Gerät.Controls.Add(Me.Label4)
        Me.gb_Gerät.Controls.Add(Me.cb_GeraetBildaufnahme)
        Me.gb_Gerät.Controls.Add(Me.cb_SignotecNeuSigma)
        Me.gb_Gerät.Controls.Add(Me.Label3)
        Me.gb_Gerät.Controls.Add(Me.num_CameraWidth)
        Me.gb_Gerät.Controls.Add(Me.Label2)
        Me.gb_Gerät.Controls.Add(Me.cb_SignotecSignPad)
        Me.gb_Gerät.Controls.Add(Me.lbl_DeviceID)
        Me.gb_Gerät.Controls.Add(Me.Label1)
        Me.gb_Gerät.Controls.Add(Me.rb_MotionC5F5)
        Me.gb_Gerät.Controls.Add(Me.rb_Standard)
        Me.gb_Gerät.Controls.Add(Me.lbl_VerwendetesGerät)
        Me.gb_Gerät.Location = New System.Drawing.Point(0, 0)
        Me.gb_Gerät.Name = "gb_Gerät"
        Me.gb_Gerät.Size = New System.Drawing.Size(550, 379)
        Me.gb_Gerät.TabIndex = 4
        Me.gb_Gerät.Text = "Geräte-Einstellungen"
        Me.gb_Gerät.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cb_SignTouchpad
        '
        Me.cb_SignTouchpad.AutoSize = True
        Me.cb_SignTouchpad.Location = New System.Drawing.Point(217, 142)
        Me.cb_SignTouchpad.Name = "cb_SignTouchpad"
        Me.cb_SignTouchpad.Size = New System.Drawing.Size(216, 21)
        Me.cb_SignTouchpad.TabIndex = 25
        Me.cb_SignTouchpad.Text = "Touchpad in grossem Fenster"
        Me.cb_SignTouchpad.UseVisualStyleBackColor = True
        '
        'cb_SignPriraVo
        '
        Me.cb_SignPriraVo.AutoSize = True
        Me.cb_SignPriraVo.Location = New System.Drawing.Point(217, 114)
        Me.cb_SignPriraVo.Name = "cb_SignPriraVo"
        Me.cb_SignPriraVo.Size = New System.Drawing.Size(246, 21)
        Me.cb_SignPriraVo.TabIndex = 24
        Me.cb_SignPriraVo.Text = "SignPad ""PriraVo"" verwenden (*)"
        Me.cb_SignPriraVo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(294, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 23)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Zoomfaktor (bei DPI > 96 !)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'num_CameraZoom
        '
        Me.num_CameraZoom.DecimalPlaces = 2
        Me.num_CameraZoom.Location = New System.Drawing.Point(189, 265)
        Me.num_CameraZoom.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.num_CameraZoom.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.num_CameraZoom.Name = "num_CameraZoom"
        Me.num_CameraZoom.Size = New System.Drawing.Size(99, 23)
        Me.num_CameraZoom.TabIndex = 22
        Me.num_CameraZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_CameraZoom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cb_KameraEnum
        '
        Me.cb_KameraEnum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_KameraEnum.FormattingEnabled = True
        Me.cb_KameraEnum.Items.AddRange(New Object() {"Erste Kamera im System", "Zweite Kamera im System"})
        Me.cb_KameraEnum.Location = New System.Drawing.Point(189, 298)
        Me.cb_KameraEnum.Name = "cb_KameraEnum"
        Me.cb_KameraEnum.Size = New System.Drawing.Size(337, 24)
        Me.cb_KameraEnum.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 299)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 23)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Kamera:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_GeraetBildaufnahme
        '
        Me.cb_GeraetBildaufnahme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_GeraetBildaufnahme.FormattingEnabled = True
        Me.cb_GeraetBildaufnahme.Items.AddRange(New Object() {"Bildaufnahmeart WIA", "Bildaufnahmeart DirectShow"})
        Me.cb_GeraetBildaufnahme.Location = New System.Drawing.Point(297, 31)
        Me.cb_GeraetBildaufnahme.Name = "cb_GeraetBildaufnahme"
        Me.cb_GeraetBildaufnahme.Size = New System.Drawing.Size(229, 24)
        Me.cb_GeraetBildaufnahme.TabIndex = 19
        '
        'cb_SignotecNeuSigma
        '
        Me.cb_SignotecNeuSigma.AutoSize = True
        Me.cb_SignotecNeuSigma.Location = New System.Drawing.Point(217, 86)
        Me.cb_SignotecNeuSigma.Name = "cb_SignotecNeuSigma"
        Me.cb_SignotecNeuSigma.Size = New System.Drawing.Size(284, 21)
        Me.cb_SignotecNeuSigma.TabIndex = 10
        Me.cb_SignotecNeuSigma.Text = "SignPad ""Signotec Sigma"" verwenden (*)"
        Me.cb_SignotecNeuSigma.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(294, 235)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Pixel Breite (B/H 4/3)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'num_CameraWidth
        '
        Me.num_CameraWidth.Location = New System.Drawing.Point(189, 236)
        Me.num_CameraWidth.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.num_CameraWidth.Name = "num_CameraWidth"
        Me.num_CameraWidth.Size = New System.Drawing.Size(99, 23)
        Me.num_CameraWidth.TabIndex = 8
        Me.num_CameraWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.num_CameraWidth.Value = New Decimal(New Integer() {420, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 236)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 23)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Kamerabild:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_SignotecSignPad
        '
        Me.cb_SignotecSignPad.AutoSize = True
        Me.cb_SignotecSignPad.Location = New System.Drawing.Point(217, 59)
        Me.cb_SignotecSignPad.Name = "cb_SignotecSignPad"
        Me.cb_SignotecSignPad.Size = New System.Drawing.Size(273, 21)
        Me.cb_SignotecSignPad.TabIndex = 6
        Me.cb_SignotecSignPad.Text = "SignPad ""Topaz SigLite"" verwenden (*)"
        Me.cb_SignotecSignPad.UseVisualStyleBackColor = True
        '
        'lbl_DeviceID
        '
        Me.lbl_DeviceID.Location = New System.Drawing.Point(186, 340)
        Me.lbl_DeviceID.Name = "lbl_DeviceID"
        Me.lbl_DeviceID.Size = New System.Drawing.Size(206, 23)
        Me.lbl_DeviceID.TabIndex = 5
        Me.lbl_DeviceID.Text = "-"
        Me.lbl_DeviceID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 340)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Geräte-ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rb_MotionC5F5
        '
        Me.rb_MotionC5F5.AutoSize = True
        Me.rb_MotionC5F5.Location = New System.Drawing.Point(189, 169)
        Me.rb_MotionC5F5.Name = "rb_MotionC5F5"
        Me.rb_MotionC5F5.Size = New System.Drawing.Size(141, 21)
        Me.rb_MotionC5F5.TabIndex = 3
        Me.rb_MotionC5F5.TabStop = True
        Me.rb_MotionC5F5.Text = "Motion (R) C5 / F5"
        Me.rb_MotionC5F5.UseVisualStyleBackColor = True
        '
        'rb_Standard
        '
        Me.rb_Standard.AutoSize = True
        Me.rb_Standard.Location = New System.Drawing.Point(189, 32)
        Me.rb_Standard.Name = "rb_Standard"
        Me.rb_Standard.Size = New System.Drawing.Size(84, 21)
        Me.rb_Standard.TabIndex = 2
        Me.rb_Standard.TabStop = True
        Me.rb_Standard.Text = "Standard"
        Me.rb_Standard.UseVisualStyleBackColor = True
        '
        'lbl_SignPadHinweise
        '
        Me.lbl_SignPadHinweise.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SignPadHinweise.Location = New System.Drawing.Point(186, 193)
        Me.lbl_SignPadHinweise.Name = "lbl_SignPadHinweise"
        Me.lbl_SignPadHinweise.Size = New System.Drawing.Size(354, 40)
        Me.lbl_SignPadHinweise.TabIndex = 26
        Me.lbl_SignPadHinweise.Text = "(*) Zukünftig unterstützt wird ausschliesslich das ""signotec LCD Signature pad s" & _
    "igma"""
        '
        'Einst_Gerät
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 381)
        Me.Controls.Add(Me.gb_Gerät)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_Gerät"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_Online"
        CType(Me.gb_Gerät, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Gerät.ResumeLayout(False)
        Me.gb_Gerät.PerformLayout()
        CType(Me.num_CameraZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_CameraWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_VerwendetesGerät As System.Windows.Forms.Label
    Friend WithEvents gb_Gerät As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents rb_MotionC5F5 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Standard As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_DeviceID As System.Windows.Forms.Label
    Friend WithEvents cb_SignotecSignPad As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents num_CameraWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb_SignotecNeuSigma As System.Windows.Forms.CheckBox
    Friend WithEvents cb_GeraetBildaufnahme As System.Windows.Forms.ComboBox
    Friend WithEvents cb_KameraEnum As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_CameraZoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents cb_SignPriraVo As System.Windows.Forms.CheckBox
    Friend WithEvents cb_SignTouchpad As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_SignPadHinweise As System.Windows.Forms.Label
End Class
