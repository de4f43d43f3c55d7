<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufmassTabletEingabehilfe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufmassTabletEingabehilfe))
        Me.but_7 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_8 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_9 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_4 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_5 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_6 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_2 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_3 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_0 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Komma = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Enter = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Plus = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Minus = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Mal = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Geteilt = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ErlLinks1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ErlRechts1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PosAuf1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PosAb1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZuAuf1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZuAb1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PosAufA = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_PosAbA = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ZuAufA = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_ErlLinksA = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Zusatz = New System.Windows.Forms.Label()
        Me.lbl_Erlaeuterung = New System.Windows.Forms.Label()
        Me.but_Del = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_KlAuf = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_KlZu = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'but_7
        '
        Me.but_7.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_7.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_7.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_7.Location = New System.Drawing.Point(123, 126)
        Me.but_7.Name = "but_7"
        Me.but_7.Size = New System.Drawing.Size(55, 55)
        Me.but_7.TabIndex = 11
        Me.but_7.Text = "7"
        Me.but_7.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_8
        '
        Me.but_8.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_8.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_8.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_8.Location = New System.Drawing.Point(184, 126)
        Me.but_8.Name = "but_8"
        Me.but_8.Size = New System.Drawing.Size(55, 55)
        Me.but_8.TabIndex = 12
        Me.but_8.Text = "8"
        Me.but_8.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_9
        '
        Me.but_9.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_9.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_9.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_9.Location = New System.Drawing.Point(245, 126)
        Me.but_9.Name = "but_9"
        Me.but_9.Size = New System.Drawing.Size(55, 55)
        Me.but_9.TabIndex = 13
        Me.but_9.Text = "9"
        Me.but_9.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_4
        '
        Me.but_4.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_4.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_4.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_4.Location = New System.Drawing.Point(123, 187)
        Me.but_4.Name = "but_4"
        Me.but_4.Size = New System.Drawing.Size(55, 55)
        Me.but_4.TabIndex = 14
        Me.but_4.Text = "4"
        Me.but_4.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_5
        '
        Me.but_5.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_5.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_5.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_5.Location = New System.Drawing.Point(184, 187)
        Me.but_5.Name = "but_5"
        Me.but_5.Size = New System.Drawing.Size(55, 55)
        Me.but_5.TabIndex = 15
        Me.but_5.Text = "5"
        Me.but_5.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_6
        '
        Me.but_6.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_6.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_6.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_6.Location = New System.Drawing.Point(245, 187)
        Me.but_6.Name = "but_6"
        Me.but_6.Size = New System.Drawing.Size(55, 55)
        Me.but_6.TabIndex = 16
        Me.but_6.Text = "6"
        Me.but_6.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_1
        '
        Me.but_1.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_1.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_1.Location = New System.Drawing.Point(123, 248)
        Me.but_1.Name = "but_1"
        Me.but_1.Size = New System.Drawing.Size(55, 55)
        Me.but_1.TabIndex = 17
        Me.but_1.Text = "1"
        Me.but_1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_2
        '
        Me.but_2.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_2.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_2.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_2.Location = New System.Drawing.Point(184, 248)
        Me.but_2.Name = "but_2"
        Me.but_2.Size = New System.Drawing.Size(55, 55)
        Me.but_2.TabIndex = 18
        Me.but_2.Text = "2"
        Me.but_2.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_3
        '
        Me.but_3.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_3.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_3.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_3.Location = New System.Drawing.Point(245, 248)
        Me.but_3.Name = "but_3"
        Me.but_3.Size = New System.Drawing.Size(55, 55)
        Me.but_3.TabIndex = 19
        Me.but_3.Text = "3"
        Me.but_3.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_0
        '
        Me.but_0.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_0.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_0.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_0.Location = New System.Drawing.Point(123, 309)
        Me.but_0.Name = "but_0"
        Me.but_0.Size = New System.Drawing.Size(116, 55)
        Me.but_0.TabIndex = 20
        Me.but_0.Text = "0"
        Me.but_0.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Komma
        '
        Me.but_Komma.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Komma.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Komma.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Komma.Location = New System.Drawing.Point(245, 309)
        Me.but_Komma.Name = "but_Komma"
        Me.but_Komma.Size = New System.Drawing.Size(55, 55)
        Me.but_Komma.TabIndex = 21
        Me.but_Komma.Text = ","
        Me.but_Komma.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Enter
        '
        Me.but_Enter.Font = New System.Drawing.Font("Franklin Gothic Demi", 13.0!)
        Me.but_Enter.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Enter.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Enter.Location = New System.Drawing.Point(306, 248)
        Me.but_Enter.Name = "but_Enter"
        Me.but_Enter.Size = New System.Drawing.Size(55, 116)
        Me.but_Enter.TabIndex = 22
        Me.but_Enter.Text = "Enter"
        Me.but_Enter.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Plus
        '
        Me.but_Plus.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Plus.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Plus.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Plus.Location = New System.Drawing.Point(306, 126)
        Me.but_Plus.Name = "but_Plus"
        Me.but_Plus.Size = New System.Drawing.Size(55, 116)
        Me.but_Plus.TabIndex = 23
        Me.but_Plus.Text = "+"
        Me.but_Plus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Minus
        '
        Me.but_Minus.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Minus.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Minus.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Minus.Location = New System.Drawing.Point(306, 65)
        Me.but_Minus.Name = "but_Minus"
        Me.but_Minus.Size = New System.Drawing.Size(55, 55)
        Me.but_Minus.TabIndex = 24
        Me.but_Minus.Text = "-"
        Me.but_Minus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Mal
        '
        Me.but_Mal.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Mal.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Mal.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Mal.Location = New System.Drawing.Point(245, 65)
        Me.but_Mal.Name = "but_Mal"
        Me.but_Mal.Size = New System.Drawing.Size(55, 55)
        Me.but_Mal.TabIndex = 25
        Me.but_Mal.Text = "*"
        Me.but_Mal.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Geteilt
        '
        Me.but_Geteilt.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Geteilt.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Geteilt.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Geteilt.Location = New System.Drawing.Point(184, 65)
        Me.but_Geteilt.Name = "but_Geteilt"
        Me.but_Geteilt.Size = New System.Drawing.Size(55, 55)
        Me.but_Geteilt.TabIndex = 26
        Me.but_Geteilt.Text = "/"
        Me.but_Geteilt.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ErlLinks1
        '
        Me.but_ErlLinks1.Icon = CType(resources.GetObject("but_ErlLinks1.Icon"), System.Drawing.Icon)
        Me.but_ErlLinks1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ErlLinks1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ErlLinks1.Location = New System.Drawing.Point(184, 4)
        Me.but_ErlLinks1.Name = "but_ErlLinks1"
        Me.but_ErlLinks1.Size = New System.Drawing.Size(55, 55)
        Me.but_ErlLinks1.TabIndex = 28
        Me.but_ErlLinks1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ErlRechts1
        '
        Me.but_ErlRechts1.Icon = CType(resources.GetObject("but_ErlRechts1.Icon"), System.Drawing.Icon)
        Me.but_ErlRechts1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ErlRechts1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ErlRechts1.Location = New System.Drawing.Point(245, 4)
        Me.but_ErlRechts1.Name = "but_ErlRechts1"
        Me.but_ErlRechts1.Size = New System.Drawing.Size(55, 55)
        Me.but_ErlRechts1.TabIndex = 29
        Me.but_ErlRechts1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PosAuf1
        '
        Me.but_PosAuf1.Icon = CType(resources.GetObject("but_PosAuf1.Icon"), System.Drawing.Icon)
        Me.but_PosAuf1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PosAuf1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_PosAuf1.Location = New System.Drawing.Point(1, 126)
        Me.but_PosAuf1.Name = "but_PosAuf1"
        Me.but_PosAuf1.Size = New System.Drawing.Size(55, 55)
        Me.but_PosAuf1.TabIndex = 30
        Me.but_PosAuf1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PosAb1
        '
        Me.but_PosAb1.Icon = CType(resources.GetObject("but_PosAb1.Icon"), System.Drawing.Icon)
        Me.but_PosAb1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PosAb1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_PosAb1.Location = New System.Drawing.Point(1, 187)
        Me.but_PosAb1.Name = "but_PosAb1"
        Me.but_PosAb1.Size = New System.Drawing.Size(55, 55)
        Me.but_PosAb1.TabIndex = 31
        Me.but_PosAb1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZuAuf1
        '
        Me.but_ZuAuf1.Icon = CType(resources.GetObject("but_ZuAuf1.Icon"), System.Drawing.Icon)
        Me.but_ZuAuf1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZuAuf1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ZuAuf1.Location = New System.Drawing.Point(62, 126)
        Me.but_ZuAuf1.Name = "but_ZuAuf1"
        Me.but_ZuAuf1.Size = New System.Drawing.Size(55, 55)
        Me.but_ZuAuf1.TabIndex = 32
        Me.but_ZuAuf1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZuAb1
        '
        Me.but_ZuAb1.Icon = CType(resources.GetObject("but_ZuAb1.Icon"), System.Drawing.Icon)
        Me.but_ZuAb1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZuAb1.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ZuAb1.Location = New System.Drawing.Point(62, 187)
        Me.but_ZuAb1.Name = "but_ZuAb1"
        Me.but_ZuAb1.Size = New System.Drawing.Size(55, 55)
        Me.but_ZuAb1.TabIndex = 33
        Me.but_ZuAb1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PosAufA
        '
        Me.but_PosAufA.Icon = CType(resources.GetObject("but_PosAufA.Icon"), System.Drawing.Icon)
        Me.but_PosAufA.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PosAufA.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_PosAufA.Location = New System.Drawing.Point(1, 65)
        Me.but_PosAufA.Name = "but_PosAufA"
        Me.but_PosAufA.Size = New System.Drawing.Size(55, 55)
        Me.but_PosAufA.TabIndex = 34
        Me.but_PosAufA.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_PosAbA
        '
        Me.but_PosAbA.Icon = CType(resources.GetObject("but_PosAbA.Icon"), System.Drawing.Icon)
        Me.but_PosAbA.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_PosAbA.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_PosAbA.Location = New System.Drawing.Point(1, 248)
        Me.but_PosAbA.Name = "but_PosAbA"
        Me.but_PosAbA.Size = New System.Drawing.Size(55, 55)
        Me.but_PosAbA.TabIndex = 35
        Me.but_PosAbA.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ZuAufA
        '
        Me.but_ZuAufA.Icon = CType(resources.GetObject("but_ZuAufA.Icon"), System.Drawing.Icon)
        Me.but_ZuAufA.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ZuAufA.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ZuAufA.Location = New System.Drawing.Point(62, 65)
        Me.but_ZuAufA.Name = "but_ZuAufA"
        Me.but_ZuAufA.Size = New System.Drawing.Size(55, 55)
        Me.but_ZuAufA.TabIndex = 36
        Me.but_ZuAufA.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_ErlLinksA
        '
        Me.but_ErlLinksA.Icon = CType(resources.GetObject("but_ErlLinksA.Icon"), System.Drawing.Icon)
        Me.but_ErlLinksA.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.but_ErlLinksA.ImageSize = New System.Drawing.Size(0, 0)
        Me.but_ErlLinksA.Location = New System.Drawing.Point(123, 4)
        Me.but_ErlLinksA.Name = "but_ErlLinksA"
        Me.but_ErlLinksA.Size = New System.Drawing.Size(55, 55)
        Me.but_ErlLinksA.TabIndex = 37
        Me.but_ErlLinksA.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Zusatz
        '
        Me.lbl_Zusatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Zusatz.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_Zusatz.Location = New System.Drawing.Point(62, 245)
        Me.lbl_Zusatz.Name = "lbl_Zusatz"
        Me.lbl_Zusatz.Size = New System.Drawing.Size(55, 22)
        Me.lbl_Zusatz.TabIndex = 39
        Me.lbl_Zusatz.Text = "Zusatz"
        Me.lbl_Zusatz.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Erlaeuterung
        '
        Me.lbl_Erlaeuterung.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Erlaeuterung.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_Erlaeuterung.Location = New System.Drawing.Point(303, 4)
        Me.lbl_Erlaeuterung.Name = "lbl_Erlaeuterung"
        Me.lbl_Erlaeuterung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Erlaeuterung.Size = New System.Drawing.Size(55, 22)
        Me.lbl_Erlaeuterung.TabIndex = 40
        Me.lbl_Erlaeuterung.Text = "Erl./Raum"
        Me.lbl_Erlaeuterung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'but_Del
        '
        Me.but_Del.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_Del.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_Del.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Del.Location = New System.Drawing.Point(1, 4)
        Me.but_Del.Name = "but_Del"
        Me.but_Del.Size = New System.Drawing.Size(116, 55)
        Me.but_Del.TabIndex = 41
        Me.but_Del.Text = "< Del"
        Me.but_Del.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_KlAuf
        '
        Me.but_KlAuf.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_KlAuf.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_KlAuf.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_KlAuf.Location = New System.Drawing.Point(1, 309)
        Me.but_KlAuf.Name = "but_KlAuf"
        Me.but_KlAuf.Size = New System.Drawing.Size(55, 55)
        Me.but_KlAuf.TabIndex = 42
        Me.but_KlAuf.Text = "("
        Me.but_KlAuf.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_KlZu
        '
        Me.but_KlZu.Font = New System.Drawing.Font("Franklin Gothic Demi", 24.75!)
        Me.but_KlZu.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
        Me.but_KlZu.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_KlZu.Location = New System.Drawing.Point(62, 309)
        Me.but_KlZu.Name = "but_KlZu"
        Me.but_KlZu.Size = New System.Drawing.Size(55, 55)
        Me.but_KlZu.TabIndex = 43
        Me.but_KlZu.Text = ")"
        Me.but_KlZu.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'frmAufmassTabletEingabehilfe
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(362, 366)
        Me.Controls.Add(Me.but_KlZu)
        Me.Controls.Add(Me.but_KlAuf)
        Me.Controls.Add(Me.but_Del)
        Me.Controls.Add(Me.lbl_Erlaeuterung)
        Me.Controls.Add(Me.lbl_Zusatz)
        Me.Controls.Add(Me.but_ErlLinksA)
        Me.Controls.Add(Me.but_ZuAufA)
        Me.Controls.Add(Me.but_PosAbA)
        Me.Controls.Add(Me.but_PosAufA)
        Me.Controls.Add(Me.but_ZuAb1)
        Me.Controls.Add(Me.but_ZuAuf1)
        Me.Controls.Add(Me.but_PosAb1)
        Me.Controls.Add(Me.but_PosAuf1)
        Me.Controls.Add(Me.but_ErlRechts1)
        Me.Controls.Add(Me.but_ErlLinks1)
        Me.Controls.Add(Me.but_Geteilt)
        Me.Controls.Add(Me.but_Mal)
        Me.Controls.Add(Me.but_Minus)
        Me.Controls.Add(Me.but_Plus)
        Me.Controls.Add(Me.but_Enter)
        Me.Controls.Add(Me.but_Komma)
        Me.Controls.Add(Me.but_0)
        Me.Controls.Add(Me.but_3)
        Me.Controls.Add(Me.but_2)
        Me.Controls.Add(Me.but_1)
        Me.Controls.Add(Me.but_6)
        Me.Controls.Add(Me.but_5)
        Me.Controls.Add(Me.but_4)
        Me.Controls.Add(Me.but_9)
        Me.Controls.Add(Me.but_8)
        Me.Controls.Add(Me.but_7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(378, 405)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(378, 405)
        Me.Name = "frmAufmassTabletEingabehilfe"
        Me.Text = "Tablet Eingabehilfe"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_7 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_8 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_9 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_4 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_5 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_6 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_2 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_3 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_0 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Komma As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Enter As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Plus As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Minus As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Mal As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Geteilt As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ErlLinks1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ErlRechts1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_PosAuf1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_PosAb1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZuAuf1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZuAb1 As bnMOBButtons.bnMOBButton
    Friend WithEvents but_PosAufA As bnMOBButtons.bnMOBButton
    Friend WithEvents but_PosAbA As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ZuAufA As bnMOBButtons.bnMOBButton
    Friend WithEvents but_ErlLinksA As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Zusatz As Label
    Friend WithEvents lbl_Erlaeuterung As Label
    Friend WithEvents but_Del As bnMOBButtons.bnMOBButton
    Friend WithEvents but_KlAuf As bnMOBButtons.bnMOBButton
    Friend WithEvents but_KlZu As bnMOBButtons.bnMOBButton
End Class
