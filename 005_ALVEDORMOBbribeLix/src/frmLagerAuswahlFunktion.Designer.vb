<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLagerAuswahlFunktion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLagerAuswahlFunktion))
        Me.but_LagerInventur = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_GeräteNummer = New System.Windows.Forms.Label()
        Me.BnMOBButton1 = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'but_LagerInventur
        '
        Me.but_LagerInventur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.but_LagerInventur.Image = My.Resources.Resources.box_preferences
        Me.but_LagerInventur.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_LagerInventur.ImageSize = New System.Drawing.Size(33, 33)
        Me.but_LagerInventur.Location = New System.Drawing.Point(12, 61)
        Me.but_LagerInventur.Name = "but_LagerInventur"
        Me.but_LagerInventur.Size = New System.Drawing.Size(274, 50)
        Me.but_LagerInventur.TabIndex = 50
        Me.but_LagerInventur.Text = "Inventur"
        Me.but_LagerInventur.ToolTipText = "Inventur"
        Me.but_LagerInventur.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'lbl_GeräteNummer
        '
        Me.lbl_GeräteNummer.Location = New System.Drawing.Point(12, 9)
        Me.lbl_GeräteNummer.Name = "lbl_GeräteNummer"
        Me.lbl_GeräteNummer.Size = New System.Drawing.Size(274, 49)
        Me.lbl_GeräteNummer.TabIndex = 51
        Me.lbl_GeräteNummer.Text = "Wählen Sie die gewünschte Lageranwendung:"
        '
        'BnMOBButton1
        '
        Me.BnMOBButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BnMOBButton1.Image = My.Resources.Resources.box
        Me.BnMOBButton1.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.BnMOBButton1.ImageSize = New System.Drawing.Size(33, 33)
        Me.BnMOBButton1.Location = New System.Drawing.Point(12, 117)
        Me.BnMOBButton1.Name = "BnMOBButton1"
        Me.BnMOBButton1.Size = New System.Drawing.Size(274, 50)
        Me.BnMOBButton1.TabIndex = 52
        Me.BnMOBButton1.Text = "Allg. Lager-Client"
        Me.BnMOBButton1.ToolTipText = "Inventur"
        Me.BnMOBButton1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'frmLagerAuswahlFunktion
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(298, 205)
        Me.Controls.Add(Me.BnMOBButton1)
        Me.Controls.Add(Me.lbl_GeräteNummer)
        Me.Controls.Add(Me.but_LagerInventur)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLagerAuswahlFunktion"
        Me.Text = "Auswahl Lageranwendung"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents but_LagerInventur As bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_GeräteNummer As System.Windows.Forms.Label
    Friend WithEvents BnMOBButton1 As bnMOBButtons.bnMOBButton

End Class
