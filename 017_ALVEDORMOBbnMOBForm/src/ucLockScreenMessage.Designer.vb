<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucLockScreenMessage
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.lblProgressStatus = New System.Windows.Forms.Label()
        Me.bnStatusProgressBar = New ALVEDOR.MOB.bnMOBForm.bnNETProgressBar()
        Me.SuspendLayout()
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Location = New System.Drawing.Point(220, 118)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(113, 29)
        Me.btnAbbrechen.TabIndex = 4
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        Me.btnAbbrechen.Visible = False
        '
        'lblProgressStatus
        '
        Me.lblProgressStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressStatus.ForeColor = System.Drawing.Color.White
        Me.lblProgressStatus.Location = New System.Drawing.Point(3, 59)
        Me.lblProgressStatus.Name = "lblProgressStatus"
        Me.lblProgressStatus.Size = New System.Drawing.Size(546, 55)
        Me.lblProgressStatus.TabIndex = 5
        Me.lblProgressStatus.Text = "-"
        Me.lblProgressStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bnStatusProgressBar
        '
        Me.bnStatusProgressBar.bnStyle = ALVEDOR.MOB.bnMOBForm.bnNETProgressBar.enuStyle.ccBoth
        Me.bnStatusProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.bnStatusProgressBar.Location = New System.Drawing.Point(6, 118)
        Me.bnStatusProgressBar.Maximum = 100
        Me.bnStatusProgressBar.Minimum = 0
        Me.bnStatusProgressBar.Name = "bnStatusProgressBar"
        Me.bnStatusProgressBar.Size = New System.Drawing.Size(543, 23)
        Me.bnStatusProgressBar.Step = 10
        Me.bnStatusProgressBar.TabIndex = 7
        Me.bnStatusProgressBar.TextAlign = ALVEDOR.MOB.bnMOBForm.bnNETProgressBar.enuTextAlign.Center
        Me.bnStatusProgressBar.Value = 50
        Me.bnStatusProgressBar.Visible = False
        '
        'ucLockScreenMessage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Controls.Add(Me.bnStatusProgressBar)
        Me.Controls.Add(Me.lblProgressStatus)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Name = "ucLockScreenMessage"
        Me.Size = New System.Drawing.Size(552, 150)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lblProgressStatus As System.Windows.Forms.Label
    Friend WithEvents bnStatusProgressBar As bnNETProgressBar
End Class
