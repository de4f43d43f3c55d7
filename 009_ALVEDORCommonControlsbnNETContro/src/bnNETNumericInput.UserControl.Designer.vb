Partial Public Class bnNETNumericInput
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents C1numNumericInput As C1.Win.C1Input.C1NumericEdit
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.C1numNumericInput = New C1.Win.C1Input.C1NumericEdit
        Me.C1numNumericInput.BeginInit()
        Me.SuspendLayout()
        '
        'C1numNumericInput
        '
        C1numNumericInput.DataType = GetType(Double)
        C1numNumericInput.Dock = DockStyle.Fill
        C1numNumericInput.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        C1numNumericInput.Location = New System.Drawing.Point(0, 0)
        C1numNumericInput.Name = "C1numNumericInput"
        C1numNumericInput.NumericInputKeys = CType(240, C1.Win.C1Input.NumericInputKeyFlags)
        C1numNumericInput.Size = New System.Drawing.Size(288, 22)
        C1numNumericInput.TabIndex = 0
        C1numNumericInput.Tag = Nothing
        C1numNumericInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        C1numNumericInput.TrimStart = True
        C1numNumericInput.Value = 0
        C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'bnNETNumericInput
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.C1numNumericInput)
        Me.Name = "bnNETNumericInput"
        Me.Size = New System.Drawing.Size(288, 64)
        Me.C1numNumericInput.EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
