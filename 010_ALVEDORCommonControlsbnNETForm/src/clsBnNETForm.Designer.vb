Imports ALVEDOR.Common.bnNETBasis

Partial Public Class clsBnNETForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        If Not (bnStatusSpinningProgress Is Nothing) Then
            bnStatusSpinningProgress.Dispose()
            bnStatusSpinningProgress = Nothing
        End If

        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Protected WithEvents lblStatus As System.Windows.Forms.Label
    Private WithEvents bnStatusProgressBar As bnNETProgressBar
    Private WithEvents lblProgressStatus As System.Windows.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblProgressStatus = New System.Windows.Forms.Label
        Me.bnStatusProgressBar = New bnNETProgressBar
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Info
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblStatus.Location = New System.Drawing.Point(0, 259)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(380, 22)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgressStatus
        '
        Me.lblProgressStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressStatus.AutoSize = True
        Me.lblProgressStatus.BackColor = System.Drawing.SystemColors.Info
        Me.lblProgressStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgressStatus.Location = New System.Drawing.Point(306, 260)
        Me.lblProgressStatus.Name = "lblProgressStatus"
        Me.lblProgressStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblProgressStatus.TabIndex = 4
        Me.lblProgressStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblProgressStatus.Visible = False
        '
        'bnStatusProgressBar
        '
        Me.bnStatusProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bnStatusProgressBar.BackColor = System.Drawing.SystemColors.ControlDark
        Me.bnStatusProgressBar.bnStyle = bnNETProgressBar.enuStyle.ccBoth
        Me.bnStatusProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.bnStatusProgressBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bnStatusProgressBar.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.bnStatusProgressBar.Location = New System.Drawing.Point(257, 261)
        Me.bnStatusProgressBar.Maximum = 100
        Me.bnStatusProgressBar.Minimum = 0
        Me.bnStatusProgressBar.Name = "bnStatusProgressBar"
        Me.bnStatusProgressBar.Size = New System.Drawing.Size(122, 17)
        Me.bnStatusProgressBar.Step = 10
        Me.bnStatusProgressBar.TabIndex = 1
        Me.bnStatusProgressBar.TextAlign = bnNETProgressBar.enuTextAlign.Center
        Me.bnStatusProgressBar.Value = 50
        Me.bnStatusProgressBar.Visible = False
        '
        'clsBnNETForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(380, 281)
        Me.Controls.Add(Me.lblProgressStatus)
        Me.Controls.Add(Me.bnStatusProgressBar)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "clsBnNETForm"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
