<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosTextbearbeitung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPosTextbearbeitung))
        but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        RTF_Box = New System.Windows.Forms.RichTextBox()
        but_Textbaustein = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'but_Übernahme
        '
        but_Übernahme.Image = My.Resources.Resources.element_ok
        but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
        but_Übernahme.Location = New System.Drawing.Point(2, 2)
        but_Übernahme.Name = "but_Übernahme"
        but_Übernahme.Size = New System.Drawing.Size(150, 29)
        but_Übernahme.TabIndex = 1
        but_Übernahme.Text = "Übernehmen"
        but_Übernahme.ToolTipText = "Textposition übernehmen und Fenster schliessen"
        but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'but_Abbrechen
        '
        but_Abbrechen.Image = My.Resources.Resources.element_delete
        but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
        but_Abbrechen.Location = New System.Drawing.Point(314, 2)
        but_Abbrechen.Name = "but_Abbrechen"
        but_Abbrechen.Size = New System.Drawing.Size(150, 29)
        but_Abbrechen.TabIndex = 3
        but_Abbrechen.Text = "Abbrechen"
        but_Abbrechen.ToolTipText = "Bearbeitung abbrechen und Fenster schliessen"
        but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'RTF_Box
        '
        RTF_Box.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        RTF_Box.BorderStyle = System.Windows.Forms.BorderStyle.None
        RTF_Box.Location = New System.Drawing.Point(2, 34)
        RTF_Box.Name = "RTF_Box"
        RTF_Box.Size = New System.Drawing.Size(758, 311)
        RTF_Box.TabIndex = 0
        RTF_Box.Text = ""
        '
        'but_Textbaustein
        '
        but_Textbaustein.Image = My.Resources.Resources.text_marked
        but_Textbaustein.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        but_Textbaustein.ImageSize = New System.Drawing.Size(24, 24)
        but_Textbaustein.Location = New System.Drawing.Point(158, 2)
        but_Textbaustein.Name = "but_Textbaustein"
        but_Textbaustein.Size = New System.Drawing.Size(150, 29)
        but_Textbaustein.TabIndex = 2
        but_Textbaustein.Text = "Textbaustein"
        but_Textbaustein.ToolTipText = "Textbausteine einfügen"
        but_Textbaustein.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmPosTextbearbeitung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(764, 357)
        Me.Controls.Add(but_Textbaustein)
        Me.Controls.Add(RTF_Box)
        Me.Controls.Add(but_Abbrechen)
        Me.Controls.Add(but_Übernahme)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPosTextbearbeitung"
        Me.Opacity = 0.93R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Textposition"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Private WithEvents RTF_Box As System.Windows.Forms.RichTextBox
    Friend WithEvents but_Textbaustein As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
End Class
