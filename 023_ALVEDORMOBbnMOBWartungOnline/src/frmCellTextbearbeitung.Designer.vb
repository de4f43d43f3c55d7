Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCellTextbearbeitung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCellTextbearbeitung))
        Me.but_Übernahme = New bnMOBButtons.bnMOBButton()
        Me.but_Abbrechen = New bnMOBButtons.bnMOBButton()
        Me.RTF_Box = New System.Windows.Forms.RichTextBox()
        Me.but_Textbaustein = New bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'but_Übernahme
        '
        Me.but_Übernahme.Image = My.Resources.Resources.element_ok
        Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Übernahme.Location = New System.Drawing.Point(2, 3)
        Me.but_Übernahme.Name = "but_Übernahme"
        Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
        Me.but_Übernahme.TabIndex = 1
        Me.but_Übernahme.Text = "Übernehmen"
        Me.but_Übernahme.ToolTipText = "Textposition übernehmen und Fenster schliessen"
        Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'but_Abbrechen
        '
        Me.but_Abbrechen.Image = My.Resources.Resources.element_delete
        Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Abbrechen.Location = New System.Drawing.Point(314, 3)
        Me.but_Abbrechen.Name = "but_Abbrechen"
        Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        Me.but_Abbrechen.TabIndex = 3
        Me.but_Abbrechen.Text = "Abbrechen"
        Me.but_Abbrechen.ToolTipText = "Bearbeitung abbrechen und Fenster schliessen"
        Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'RTF_Box
        '
        Me.RTF_Box.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RTF_Box.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RTF_Box.Location = New System.Drawing.Point(2, 34)
        Me.RTF_Box.Name = "RTF_Box"
        Me.RTF_Box.Size = New System.Drawing.Size(758, 311)
        Me.RTF_Box.TabIndex = 0
        Me.RTF_Box.Text = ""
        '
        'but_Textbaustein
        '
        Me.but_Textbaustein.Image = My.Resources.Resources.text_marked
        Me.but_Textbaustein.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Textbaustein.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Textbaustein.Location = New System.Drawing.Point(158, 3)
        Me.but_Textbaustein.Name = "but_Textbaustein"
        Me.but_Textbaustein.Size = New System.Drawing.Size(150, 29)
        Me.but_Textbaustein.TabIndex = 2
        Me.but_Textbaustein.Text = "Textbaustein"
        Me.but_Textbaustein.ToolTipText = "Textbausteine einfügen"
        Me.but_Textbaustein.VisualStyle = Janus.Windows.UI.VisualStyle.OfficeXP
        '
        'frmCellTextbearbeitung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(764, 357)
        Me.Controls.Add(Me.but_Textbaustein)
        Me.Controls.Add(Me.RTF_Box)
        Me.Controls.Add(Me.but_Abbrechen)
        Me.Controls.Add(Me.but_Übernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCellTextbearbeitung"
        Me.Opacity = 0.93R
        Me.Text = "Textposition"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Übernahme As bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As bnMOBButtons.bnMOBButton
    Private WithEvents RTF_Box As System.Windows.Forms.RichTextBox
    Friend WithEvents but_Textbaustein As bnMOBButtons.bnMOBButton
End Class
