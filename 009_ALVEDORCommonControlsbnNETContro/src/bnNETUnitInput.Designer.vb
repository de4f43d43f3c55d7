Imports ALVEDOR.Common.bnNETBasis

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bnNETUnitInput
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides Dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEinheit = New System.Windows.Forms.Label
        Me.cboEinheit = New System.Windows.Forms.ComboBox
        Me.btnUnitEdit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblEinheit
        '
        Me.lblEinheit.Location = New System.Drawing.Point(3, 3)
        Me.lblEinheit.Name = "lblEinheit"
        Me.lblEinheit.Size = New System.Drawing.Size(55, 17)
        Me.lblEinheit.TabIndex = 2
        Me.lblEinheit.Text = "Einheit:"
        '
        'cboEinheit
        '
        Me.cboEinheit.FormattingEnabled = True
        Me.cboEinheit.Location = New System.Drawing.Point(58, 0)
        Me.cboEinheit.MaxLength = 4
        Me.cboEinheit.Name = "cboEinheit"
        Me.cboEinheit.Size = New System.Drawing.Size(64, 24)
        Me.cboEinheit.Sorted = True
        Me.cboEinheit.TabIndex = 3
        '
        'btnUnitEdit
        '
        Me.btnUnitEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnitEdit.Location = New System.Drawing.Point(122, -1)
        Me.btnUnitEdit.Name = "btnUnitEdit"
        Me.btnUnitEdit.Size = New System.Drawing.Size(25, 25)
        Me.btnUnitEdit.TabIndex = 4
        Me.btnUnitEdit.Text = "..."
        Me.btnUnitEdit.UseVisualStyleBackColor = True
        '
        'bnNETUnitInput
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnUnitEdit)
        Me.Controls.Add(Me.cboEinheit)
        Me.Controls.Add(Me.lblEinheit)
        Me.MaximumSize = New System.Drawing.Size(148, 24)
        Me.MinimumSize = New System.Drawing.Size(148, 24)
        Me.Name = "bnNETUnitInput"
        Me.Size = New System.Drawing.Size(148, 24)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblEinheit As System.Windows.Forms.Label
    Friend WithEvents cboEinheit As System.Windows.Forms.ComboBox
    Friend WithEvents btnUnitEdit As System.Windows.Forms.Button

End Class
