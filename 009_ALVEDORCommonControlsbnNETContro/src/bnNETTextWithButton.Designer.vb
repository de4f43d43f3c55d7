Partial Class bnNETTextWithButton
    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button

#Region " Vom Windows Form-Designer generierter Code "

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Hinweis: Die folgende Prozedur ist für den Windows-Formular-Designer erforderlich.
    'Kann mit dem Windows-Formular-Designer modifiziert werden.
    'Die Prozedur nicht mit dem Code-Editor modifizieren.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtText = New System.Windows.Forms.TextBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(0, 1)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(120, 22)
        Me.txtText.TabIndex = 0
        Me.txtText.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Location = New System.Drawing.Point(120, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(CONTROL_HEIGTH, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "..."
        '
        'bnNETTextWithButton
        '
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.txtText)
        Me.Name = "bnNETTextWithButton"
        Me.Size = New System.Drawing.Size(CONTROL_MINWIDTH, CONTROL_HEIGTH)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
