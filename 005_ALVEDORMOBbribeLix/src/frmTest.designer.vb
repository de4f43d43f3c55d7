<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTest))
        Me.tb_user = New System.Windows.Forms.TextBox()
        Me.tb_pw = New System.Windows.Forms.TextBox()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.but_LadeArtikelkataloge = New System.Windows.Forms.Button()
        Me.cb_Kataloge = New System.Windows.Forms.ComboBox()
        Me.but_Zugriffstest = New System.Windows.Forms.Button()
        Me.lbl_Zugriffstest = New System.Windows.Forms.Label()
        Me.but_AnzArtikel = New System.Windows.Forms.Button()
        Me.lbl_AnzArtikel = New System.Windows.Forms.Label()
        Me.but_ArtLaden = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbl_ArtLadenProgress = New System.Windows.Forms.Label()
        Me.but_schliessen = New System.Windows.Forms.Button()
        Me.UiButton1 = New Janus.Windows.EditControls.UIButton()
        Me.UiStatusBar1 = New Janus.Windows.UI.StatusBar.UIStatusBar()
        Me.UiButton2 = New Janus.Windows.EditControls.UIButton()
        Me.UiButton3 = New Janus.Windows.EditControls.UIButton()
        Me.UiButton4 = New Janus.Windows.EditControls.UIButton()
        Me.UiButton5 = New Janus.Windows.EditControls.UIButton()
        Me.UiButton6 = New Janus.Windows.EditControls.UIButton()
        Me.UiButton7 = New Janus.Windows.EditControls.UIButton()
        Me.lbl_AbschlussZustellung = New System.Windows.Forms.Label()
        Me.tb_AbschlussUnterzeichner = New System.Windows.Forms.TextBox()
        Me.cb_AbschlussZustellungsart = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'tb_user
        '
        Me.tb_user.Location = New System.Drawing.Point(12, 71)
        Me.tb_user.Name = "tb_user"
        Me.tb_user.Size = New System.Drawing.Size(157, 20)
        Me.tb_user.TabIndex = 0
        Me.tb_user.Text = "testuser3"
        '
        'tb_pw
        '
        Me.tb_pw.Location = New System.Drawing.Point(12, 97)
        Me.tb_pw.Name = "tb_pw"
        Me.tb_pw.Size = New System.Drawing.Size(157, 20)
        Me.tb_pw.TabIndex = 1
        Me.tb_pw.Text = "testuser3"
        '
        'lbl_Message
        '
        Me.lbl_Message.AutoSize = True
        Me.lbl_Message.Location = New System.Drawing.Point(237, 72)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(10, 13)
        Me.lbl_Message.TabIndex = 2
        Me.lbl_Message.Text = "-"
        '
        'but_LadeArtikelkataloge
        '
        Me.but_LadeArtikelkataloge.Location = New System.Drawing.Point(12, 123)
        Me.but_LadeArtikelkataloge.Name = "but_LadeArtikelkataloge"
        Me.but_LadeArtikelkataloge.Size = New System.Drawing.Size(157, 23)
        Me.but_LadeArtikelkataloge.TabIndex = 3
        Me.but_LadeArtikelkataloge.Text = "Art.Kataloge abrufen"
        Me.but_LadeArtikelkataloge.UseVisualStyleBackColor = True
        '
        'cb_Kataloge
        '
        Me.cb_Kataloge.FormattingEnabled = True
        Me.cb_Kataloge.Location = New System.Drawing.Point(240, 125)
        Me.cb_Kataloge.Name = "cb_Kataloge"
        Me.cb_Kataloge.Size = New System.Drawing.Size(158, 21)
        Me.cb_Kataloge.TabIndex = 4
        Me.cb_Kataloge.Visible = False
        '
        'but_Zugriffstest
        '
        Me.but_Zugriffstest.Location = New System.Drawing.Point(12, 12)
        Me.but_Zugriffstest.Name = "but_Zugriffstest"
        Me.but_Zugriffstest.Size = New System.Drawing.Size(157, 23)
        Me.but_Zugriffstest.TabIndex = 5
        Me.but_Zugriffstest.Text = "Zugriffstest"
        Me.but_Zugriffstest.UseVisualStyleBackColor = True
        '
        'lbl_Zugriffstest
        '
        Me.lbl_Zugriffstest.AutoSize = True
        Me.lbl_Zugriffstest.Location = New System.Drawing.Point(237, 17)
        Me.lbl_Zugriffstest.Name = "lbl_Zugriffstest"
        Me.lbl_Zugriffstest.Size = New System.Drawing.Size(10, 13)
        Me.lbl_Zugriffstest.TabIndex = 6
        Me.lbl_Zugriffstest.Text = "-"
        '
        'but_AnzArtikel
        '
        Me.but_AnzArtikel.Location = New System.Drawing.Point(441, 123)
        Me.but_AnzArtikel.Name = "but_AnzArtikel"
        Me.but_AnzArtikel.Size = New System.Drawing.Size(157, 23)
        Me.but_AnzArtikel.TabIndex = 7
        Me.but_AnzArtikel.Text = "Anzahl Artikel"
        Me.but_AnzArtikel.UseVisualStyleBackColor = True
        Me.but_AnzArtikel.Visible = False
        '
        'lbl_AnzArtikel
        '
        Me.lbl_AnzArtikel.AutoSize = True
        Me.lbl_AnzArtikel.Location = New System.Drawing.Point(438, 149)
        Me.lbl_AnzArtikel.Name = "lbl_AnzArtikel"
        Me.lbl_AnzArtikel.Size = New System.Drawing.Size(10, 13)
        Me.lbl_AnzArtikel.TabIndex = 8
        Me.lbl_AnzArtikel.Text = "-"
        '
        'but_ArtLaden
        '
        Me.but_ArtLaden.Location = New System.Drawing.Point(441, 191)
        Me.but_ArtLaden.Name = "but_ArtLaden"
        Me.but_ArtLaden.Size = New System.Drawing.Size(157, 23)
        Me.but_ArtLaden.TabIndex = 9
        Me.but_ArtLaden.Text = "Artikel laden"
        Me.but_ArtLaden.UseVisualStyleBackColor = True
        Me.but_ArtLaden.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(240, 220)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(358, 23)
        Me.ProgressBar1.TabIndex = 10
        '
        'lbl_ArtLadenProgress
        '
        Me.lbl_ArtLadenProgress.AutoSize = True
        Me.lbl_ArtLadenProgress.Location = New System.Drawing.Point(248, 246)
        Me.lbl_ArtLadenProgress.Name = "lbl_ArtLadenProgress"
        Me.lbl_ArtLadenProgress.Size = New System.Drawing.Size(10, 13)
        Me.lbl_ArtLadenProgress.TabIndex = 11
        Me.lbl_ArtLadenProgress.Text = "-"
        '
        'but_schliessen
        '
        Me.but_schliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_schliessen.Location = New System.Drawing.Point(541, 518)
        Me.but_schliessen.Name = "but_schliessen"
        Me.but_schliessen.Size = New System.Drawing.Size(157, 23)
        Me.but_schliessen.TabIndex = 12
        Me.but_schliessen.Text = "Schliessen"
        Me.but_schliessen.UseVisualStyleBackColor = True
        '
        'UiButton1
        '
        Me.UiButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton1.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiButton1.Icon = CType(resources.GetObject("UiButton1.Icon"), System.Drawing.Icon)
        Me.UiButton1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton1.Location = New System.Drawing.Point(562, 487)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Size = New System.Drawing.Size(136, 25)
        Me.UiButton1.TabIndex = 13
        Me.UiButton1.Text = "DropDownButton"
        '
        'UiStatusBar1
        '
        Me.UiStatusBar1.Location = New System.Drawing.Point(0, 547)
        Me.UiStatusBar1.Name = "UiStatusBar1"
        Me.UiStatusBar1.Size = New System.Drawing.Size(700, 23)
        Me.UiStatusBar1.TabIndex = 14
        '
        'UiButton2
        '
        Me.UiButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton2.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.MenuDropDown
        Me.UiButton2.Icon = CType(resources.GetObject("UiButton2.Icon"), System.Drawing.Icon)
        Me.UiButton2.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton2.Location = New System.Drawing.Point(562, 456)
        Me.UiButton2.Name = "UiButton2"
        Me.UiButton2.Size = New System.Drawing.Size(136, 25)
        Me.UiButton2.TabIndex = 15
        Me.UiButton2.Text = "DropDown (al:left)"
        Me.UiButton2.TextHorizontalAlignment = Janus.Windows.EditControls.TextAlignment.Near
        '
        'UiButton3
        '
        Me.UiButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton3.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Normal
        Me.UiButton3.Icon = CType(resources.GetObject("UiButton3.Icon"), System.Drawing.Icon)
        Me.UiButton3.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton3.Location = New System.Drawing.Point(562, 425)
        Me.UiButton3.Name = "UiButton3"
        Me.UiButton3.Size = New System.Drawing.Size(136, 25)
        Me.UiButton3.TabIndex = 16
        Me.UiButton3.Text = "Normal Button"
        Me.UiButton3.TextHorizontalAlignment = Janus.Windows.EditControls.TextAlignment.Near
        '
        'UiButton4
        '
        Me.UiButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton4.Appearance = Janus.Windows.UI.Appearance.Flat
        Me.UiButton4.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiButton4.Icon = CType(resources.GetObject("UiButton4.Icon"), System.Drawing.Icon)
        Me.UiButton4.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton4.Location = New System.Drawing.Point(420, 487)
        Me.UiButton4.Name = "UiButton4"
        Me.UiButton4.Size = New System.Drawing.Size(136, 25)
        Me.UiButton4.TabIndex = 17
        Me.UiButton4.Text = "Flat"
        '
        'UiButton5
        '
        Me.UiButton5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton5.Appearance = Janus.Windows.UI.Appearance.Normal
        Me.UiButton5.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiButton5.Icon = CType(resources.GetObject("UiButton5.Icon"), System.Drawing.Icon)
        Me.UiButton5.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton5.Location = New System.Drawing.Point(420, 456)
        Me.UiButton5.Name = "UiButton5"
        Me.UiButton5.Size = New System.Drawing.Size(136, 25)
        Me.UiButton5.TabIndex = 18
        Me.UiButton5.Text = "Normal"
        '
        'UiButton6
        '
        Me.UiButton6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton6.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiButton6.Icon = CType(resources.GetObject("UiButton6.Icon"), System.Drawing.Icon)
        Me.UiButton6.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton6.Location = New System.Drawing.Point(420, 425)
        Me.UiButton6.Name = "UiButton6"
        Me.UiButton6.Size = New System.Drawing.Size(136, 25)
        Me.UiButton6.TabIndex = 19
        Me.UiButton6.Text = "Light 3d"
        '
        'UiButton7
        '
        Me.UiButton7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButton7.Appearance = Janus.Windows.UI.Appearance.FlatBorderless
        Me.UiButton7.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiButton7.Icon = CType(resources.GetObject("UiButton7.Icon"), System.Drawing.Icon)
        Me.UiButton7.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButton7.Location = New System.Drawing.Point(262, 425)
        Me.UiButton7.Name = "UiButton7"
        Me.UiButton7.Size = New System.Drawing.Size(136, 25)
        Me.UiButton7.TabIndex = 20
        Me.UiButton7.Text = "Flat Borderless"
        '
        'lbl_AbschlussZustellung
        '
        Me.lbl_AbschlussZustellung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_AbschlussZustellung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_AbschlussZustellung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AbschlussZustellung.Location = New System.Drawing.Point(12, 290)
        Me.lbl_AbschlussZustellung.Name = "lbl_AbschlussZustellung"
        Me.lbl_AbschlussZustellung.Size = New System.Drawing.Size(751, 35)
        Me.lbl_AbschlussZustellung.TabIndex = 25
        Me.lbl_AbschlussZustellung.Text = "Zustellung Kundenexemplar / Unterzeichner:"
        Me.lbl_AbschlussZustellung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tb_AbschlussUnterzeichner
        '
        Me.tb_AbschlussUnterzeichner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_AbschlussUnterzeichner.Location = New System.Drawing.Point(331, 353)
        Me.tb_AbschlussUnterzeichner.MaxLength = 200
        Me.tb_AbschlussUnterzeichner.Name = "tb_AbschlussUnterzeichner"
        Me.tb_AbschlussUnterzeichner.Size = New System.Drawing.Size(209, 20)
        Me.tb_AbschlussUnterzeichner.TabIndex = 27
        '
        'cb_AbschlussZustellungsart
        '
        Me.cb_AbschlussZustellungsart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_AbschlussZustellungsart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AbschlussZustellungsart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AbschlussZustellungsart.FormattingEnabled = True
        Me.cb_AbschlussZustellungsart.Items.AddRange(New Object() {"keine Vereinbarung zur Zustellung", "Zustellung per e-Mail gewünscht", "Zustellung per Fax gewünscht", "Zustellung per Post gewünscht", "Exemplar wurde hinterlassen", "keine Zustellung nötig"})
        Me.cb_AbschlussZustellungsart.Location = New System.Drawing.Point(73, 350)
        Me.cb_AbschlussZustellungsart.Name = "cb_AbschlussZustellungsart"
        Me.cb_AbschlussZustellungsart.Size = New System.Drawing.Size(252, 28)
        Me.cb_AbschlussZustellungsart.TabIndex = 26
        '
        'frmTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(700, 570)
        Me.ControlBox = False
        Me.Controls.Add(Me.tb_AbschlussUnterzeichner)
        Me.Controls.Add(Me.cb_AbschlussZustellungsart)
        Me.Controls.Add(Me.lbl_AbschlussZustellung)
        Me.Controls.Add(Me.UiButton7)
        Me.Controls.Add(Me.UiButton6)
        Me.Controls.Add(Me.UiButton5)
        Me.Controls.Add(Me.UiButton4)
        Me.Controls.Add(Me.UiButton3)
        Me.Controls.Add(Me.UiButton2)
        Me.Controls.Add(Me.UiButton1)
        Me.Controls.Add(Me.but_schliessen)
        Me.Controls.Add(Me.lbl_ArtLadenProgress)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.but_ArtLaden)
        Me.Controls.Add(Me.lbl_AnzArtikel)
        Me.Controls.Add(Me.but_AnzArtikel)
        Me.Controls.Add(Me.lbl_Zugriffstest)
        Me.Controls.Add(Me.but_Zugriffstest)
        Me.Controls.Add(Me.cb_Kataloge)
        Me.Controls.Add(Me.but_LadeArtikelkataloge)
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.tb_pw)
        Me.Controls.Add(Me.tb_user)
        Me.Controls.Add(Me.UiStatusBar1)
        Me.Name = "frmTest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Tests zu Entwicklungszwecken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_user As System.Windows.Forms.TextBox
    Friend WithEvents tb_pw As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents but_LadeArtikelkataloge As System.Windows.Forms.Button
    Friend WithEvents cb_Kataloge As System.Windows.Forms.ComboBox
    Friend WithEvents but_Zugriffstest As System.Windows.Forms.Button
    Friend WithEvents lbl_Zugriffstest As System.Windows.Forms.Label
    Friend WithEvents but_AnzArtikel As System.Windows.Forms.Button
    Friend WithEvents lbl_AnzArtikel As System.Windows.Forms.Label
    Friend WithEvents but_ArtLaden As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_ArtLadenProgress As System.Windows.Forms.Label
    Friend WithEvents but_schliessen As System.Windows.Forms.Button
    Friend WithEvents UiButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiStatusBar1 As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents UiButton2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton3 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton4 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton5 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton6 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton7 As Janus.Windows.EditControls.UIButton
    Friend WithEvents lbl_AbschlussZustellung As System.Windows.Forms.Label
    Friend WithEvents tb_AbschlussUnterzeichner As System.Windows.Forms.TextBox
    Friend WithEvents cb_AbschlussZustellungsart As System.Windows.Forms.ComboBox
End Class
