<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosPlatzhalter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPosPlatzhalter))
        Me.tb_Platzhalter = New System.Windows.Forms.TextBox()
        Me.but_Übernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Platzhalter = New System.Windows.Forms.Label()
        Me.lbl_PlatzhalterLänge = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.gb_Eingabehilfe_Radiobutton = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.gb_Eingabehilfe_Numerisch = New System.Windows.Forms.GroupBox()
        Me.NumericEditBox1 = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.gb_Eingabehilfe_Auswahl = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_TextLaengeAktuell = New System.Windows.Forms.Label()
        Me.gb_Eingabehilfe_Radiobutton.SuspendLayout()
        Me.gb_Eingabehilfe_Numerisch.SuspendLayout()
        Me.gb_Eingabehilfe_Auswahl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tb_Platzhalter
        '
        Me.tb_Platzhalter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tb_Platzhalter.Location = New System.Drawing.Point(6, 68)
        Me.tb_Platzhalter.MaxLength = 50
        Me.tb_Platzhalter.Name = "tb_Platzhalter"
        Me.tb_Platzhalter.Size = New System.Drawing.Size(426, 23)
        Me.tb_Platzhalter.TabIndex = 3
        '
        'but_Übernehmen
        '
        Me.but_Übernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Übernehmen.Image = My.Resources.Resources.document_ok
        Me.but_Übernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernehmen.Location = New System.Drawing.Point(6, 3)
        Me.but_Übernehmen.Name = "but_Übernehmen"
        Me.but_Übernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernehmen.TabIndex = 4
        Me.but_Übernehmen.Text = "Übernehmen"
        Me.but_Übernehmen.ToolTipText = "Übernimmt die Textersetzung"
        Me.but_Übernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Platzhalter
        '
        Me.lbl_Platzhalter.AutoSize = True
        Me.lbl_Platzhalter.Location = New System.Drawing.Point(3, 48)
        Me.lbl_Platzhalter.Name = "lbl_Platzhalter"
        Me.lbl_Platzhalter.Size = New System.Drawing.Size(36, 17)
        Me.lbl_Platzhalter.TabIndex = 6
        Me.lbl_Platzhalter.Text = ". / . :"
        '
        'lbl_PlatzhalterLänge
        '
        Me.lbl_PlatzhalterLänge.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PlatzhalterLänge.Location = New System.Drawing.Point(3, 97)
        Me.lbl_PlatzhalterLänge.Name = "lbl_PlatzhalterLänge"
        Me.lbl_PlatzhalterLänge.Size = New System.Drawing.Size(311, 25)
        Me.lbl_PlatzhalterLänge.TabIndex = 7
        Me.lbl_PlatzhalterLänge.Text = "Max. 50 Zeichen"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(112, 21)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'gb_Eingabehilfe_Radiobutton
        '
        Me.gb_Eingabehilfe_Radiobutton.Controls.Add(Me.RadioButton2)
        Me.gb_Eingabehilfe_Radiobutton.Controls.Add(Me.RadioButton1)
        Me.gb_Eingabehilfe_Radiobutton.Location = New System.Drawing.Point(6, 117)
        Me.gb_Eingabehilfe_Radiobutton.Name = "gb_Eingabehilfe_Radiobutton"
        Me.gb_Eingabehilfe_Radiobutton.Size = New System.Drawing.Size(426, 100)
        Me.gb_Eingabehilfe_Radiobutton.TabIndex = 2
        Me.gb_Eingabehilfe_Radiobutton.TabStop = False
        Me.gb_Eingabehilfe_Radiobutton.Text = "Eingabehilfe"
        Me.gb_Eingabehilfe_Radiobutton.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(216, 22)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(112, 21)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'gb_Eingabehilfe_Numerisch
        '
        Me.gb_Eingabehilfe_Numerisch.Controls.Add(Me.NumericEditBox1)
        Me.gb_Eingabehilfe_Numerisch.Location = New System.Drawing.Point(6, 223)
        Me.gb_Eingabehilfe_Numerisch.Name = "gb_Eingabehilfe_Numerisch"
        Me.gb_Eingabehilfe_Numerisch.Size = New System.Drawing.Size(426, 100)
        Me.gb_Eingabehilfe_Numerisch.TabIndex = 1
        Me.gb_Eingabehilfe_Numerisch.TabStop = False
        Me.gb_Eingabehilfe_Numerisch.Text = "Eingabehilfe"
        Me.gb_Eingabehilfe_Numerisch.Visible = False
        '
        'NumericEditBox1
        '
        Me.NumericEditBox1.DecimalDigits = 2
        Me.NumericEditBox1.Location = New System.Drawing.Point(6, 33)
        Me.NumericEditBox1.Name = "NumericEditBox1"
        Me.NumericEditBox1.Size = New System.Drawing.Size(100, 23)
        Me.NumericEditBox1.TabIndex = 0
        Me.NumericEditBox1.Text = "0,00"
        Me.NumericEditBox1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'gb_Eingabehilfe_Auswahl
        '
        Me.gb_Eingabehilfe_Auswahl.Controls.Add(Me.ListBox1)
        Me.gb_Eingabehilfe_Auswahl.Location = New System.Drawing.Point(6, 329)
        Me.gb_Eingabehilfe_Auswahl.Name = "gb_Eingabehilfe_Auswahl"
        Me.gb_Eingabehilfe_Auswahl.Size = New System.Drawing.Size(426, 100)
        Me.gb_Eingabehilfe_Auswahl.TabIndex = 0
        Me.gb_Eingabehilfe_Auswahl.TabStop = False
        Me.gb_Eingabehilfe_Auswahl.Text = "Eingabehilfe"
        Me.gb_Eingabehilfe_Auswahl.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(3, 19)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(420, 78)
        Me.ListBox1.TabIndex = 0
        '
        'lbl_TextLaengeAktuell
        '
        Me.lbl_TextLaengeAktuell.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_TextLaengeAktuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TextLaengeAktuell.Location = New System.Drawing.Point(320, 97)
        Me.lbl_TextLaengeAktuell.Name = "lbl_TextLaengeAktuell"
        Me.lbl_TextLaengeAktuell.Size = New System.Drawing.Size(112, 25)
        Me.lbl_TextLaengeAktuell.TabIndex = 11
        Me.lbl_TextLaengeAktuell.Text = "0"
        Me.lbl_TextLaengeAktuell.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmPosPlatzhalter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(444, 442)
        Me.Controls.Add(Me.lbl_TextLaengeAktuell)
        Me.Controls.Add(Me.gb_Eingabehilfe_Auswahl)
        Me.Controls.Add(Me.gb_Eingabehilfe_Numerisch)
        Me.Controls.Add(Me.gb_Eingabehilfe_Radiobutton)
        Me.Controls.Add(Me.lbl_Platzhalter)
        Me.Controls.Add(Me.but_Übernehmen)
        Me.Controls.Add(Me.tb_Platzhalter)
        Me.Controls.Add(Me.lbl_PlatzhalterLänge)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 144)
        Me.Name = "frmPosPlatzhalter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Platzhalter füllen"
        Me.gb_Eingabehilfe_Radiobutton.ResumeLayout(False)
        Me.gb_Eingabehilfe_Radiobutton.PerformLayout()
        Me.gb_Eingabehilfe_Numerisch.ResumeLayout(False)
        Me.gb_Eingabehilfe_Numerisch.PerformLayout()
        Me.gb_Eingabehilfe_Auswahl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tb_Platzhalter As System.Windows.Forms.TextBox
    Friend WithEvents but_Übernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Platzhalter As System.Windows.Forms.Label
    Friend WithEvents lbl_PlatzhalterLänge As Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents gb_Eingabehilfe_Radiobutton As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Eingabehilfe_Numerisch As System.Windows.Forms.GroupBox
    Friend WithEvents gb_Eingabehilfe_Auswahl As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_TextLaengeAktuell As Label
    Friend WithEvents NumericEditBox1 As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

End Class
