<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tempTxTextcontrol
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
        Me.TextControl2 = New TXTextControl.TextControl
        Me.SuspendLayout()
        '
        'TextControl2
        '
        Me.TextControl2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl2.Location = New System.Drawing.Point(90, 91)
        Me.TextControl2.Name = "TextControl2"
        Me.TextControl2.Size = New System.Drawing.Size(578, 200)
        Me.TextControl2.TabIndex = 0
        Me.TextControl2.Text = "TextControl2"
        '
        'tempTxTextcontrol
        '
        Me.ClientSize = New System.Drawing.Size(736, 373)
        Me.Controls.Add(Me.TextControl2)
        Me.Name = "tempTxTextcontrol"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents TextControl2 As TXTextControl.TextControl
End Class
