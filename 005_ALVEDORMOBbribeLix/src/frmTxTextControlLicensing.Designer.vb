<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTxTextControlLicensing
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
        Me.TextControl2 = New TXTextControl.TextControl()
        Me.UiButton1 = New Janus.Windows.EditControls.UIButton()
        Me.SuspendLayout()
        '
        'TextControl2
        '
        Me.TextControl2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl2.Location = New System.Drawing.Point(12, 32)
        Me.TextControl2.Name = "TextControl2"
        Me.TextControl2.Size = New System.Drawing.Size(600, 200)
        Me.TextControl2.TabIndex = 1
        Me.TextControl2.Text = "TextControl2"
        '
        'UiButton1
        '
        Me.UiButton1.Location = New System.Drawing.Point(125, 335)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Size = New System.Drawing.Size(75, 23)
        Me.UiButton1.TabIndex = 2
        Me.UiButton1.Text = "UiButton1"
        '
        'frmTxTextControlLicensing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 452)
        Me.Controls.Add(Me.UiButton1)
        Me.Controls.Add(Me.TextControl2)
        Me.Name = "frmTxTextControlLicensing"
        Me.Text = "frmTxTextControlLicensing"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextControl2 As TXTextControl.TextControl
    Friend WithEvents UiButton1 As Janus.Windows.EditControls.UIButton
End Class
