Namespace _40_Zeitmeldungen.Erfassungshilfe
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimePicker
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
        Me.tbStunden = New System.Windows.Forms.TextBox()
        Me.tbMinuten = New System.Windows.Forms.TextBox()
        Me.lblStunde = New System.Windows.Forms.Label()
        Me.lbl15Min = New System.Windows.Forms.Label()
        Me.lbl5Min = New System.Windows.Forms.Label()
        Me.lbl1Minute = New System.Windows.Forms.Label()
        Me.btn1MinDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn1MinUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn5MinDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn5MinUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn15MinDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn15MinUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn60MinDown = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.btn60MinUp = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.SuspendLayout()
        '
        'tbStunden
        '
        Me.tbStunden.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbStunden.Location = New System.Drawing.Point(2, 57)
        Me.tbStunden.Name = "tbStunden"
        Me.tbStunden.Size = New System.Drawing.Size(61, 29)
        Me.tbStunden.TabIndex = 0
        '
        'tbMinuten
        '
        Me.tbMinuten.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMinuten.Location = New System.Drawing.Point(70, 57)
        Me.tbMinuten.Name = "tbMinuten"
        Me.tbMinuten.Size = New System.Drawing.Size(61, 29)
        Me.tbMinuten.TabIndex = 1
        '
        'lblStunde
        '
        Me.lblStunde.AutoSize = True
        Me.lblStunde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStunde.Location = New System.Drawing.Point(194, 12)
        Me.lblStunde.Name = "lblStunde"
        Me.lblStunde.Size = New System.Drawing.Size(39, 16)
        Me.lblStunde.TabIndex = 32
        Me.lblStunde.Text = "01:00"
        '
        'lbl15Min
        '
        Me.lbl15Min.AutoSize = True
        Me.lbl15Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl15Min.Location = New System.Drawing.Point(194, 47)
        Me.lbl15Min.Name = "lbl15Min"
        Me.lbl15Min.Size = New System.Drawing.Size(39, 16)
        Me.lbl15Min.TabIndex = 33
        Me.lbl15Min.Text = "00:15"
        '
        'lbl5Min
        '
        Me.lbl5Min.AutoSize = True
        Me.lbl5Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5Min.Location = New System.Drawing.Point(194, 83)
        Me.lbl5Min.Name = "lbl5Min"
        Me.lbl5Min.Size = New System.Drawing.Size(39, 16)
        Me.lbl5Min.TabIndex = 34
        Me.lbl5Min.Text = "00:05"
        '
        'lbl1Minute
        '
        Me.lbl1Minute.AutoSize = True
        Me.lbl1Minute.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1Minute.Location = New System.Drawing.Point(194, 118)
        Me.lbl1Minute.Name = "lbl1Minute"
        Me.lbl1Minute.Size = New System.Drawing.Size(39, 16)
        Me.lbl1Minute.TabIndex = 35
        Me.lbl1Minute.Text = "00:01"
        '
        'btn1MinDown
        '
        Me.btn1MinDown.Image = My.Resources.Resources.navigate_minus
        Me.btn1MinDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn1MinDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn1MinDown.Location = New System.Drawing.Point(239, 109)
        Me.btn1MinDown.Name = "btn1MinDown"
        Me.btn1MinDown.Size = New System.Drawing.Size(47, 29)
        Me.btn1MinDown.TabIndex = 31
        Me.btn1MinDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn1MinUp
        '
        Me.btn1MinUp.Image = My.Resources.Resources.navigate_plus
        Me.btn1MinUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn1MinUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn1MinUp.Location = New System.Drawing.Point(141, 109)
        Me.btn1MinUp.Name = "btn1MinUp"
        Me.btn1MinUp.Size = New System.Drawing.Size(47, 29)
        Me.btn1MinUp.TabIndex = 30
        Me.btn1MinUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn5MinDown
        '
        Me.btn5MinDown.Image = My.Resources.Resources.navigate_minus
        Me.btn5MinDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn5MinDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn5MinDown.Location = New System.Drawing.Point(239, 74)
        Me.btn5MinDown.Name = "btn5MinDown"
        Me.btn5MinDown.Size = New System.Drawing.Size(47, 29)
        Me.btn5MinDown.TabIndex = 29
        Me.btn5MinDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn5MinUp
        '
        Me.btn5MinUp.Image = My.Resources.Resources.navigate_plus
        Me.btn5MinUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn5MinUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn5MinUp.Location = New System.Drawing.Point(141, 74)
        Me.btn5MinUp.Name = "btn5MinUp"
        Me.btn5MinUp.Size = New System.Drawing.Size(47, 29)
        Me.btn5MinUp.TabIndex = 28
        Me.btn5MinUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn15MinDown
        '
        Me.btn15MinDown.Image = My.Resources.Resources.navigate_minus
        Me.btn15MinDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn15MinDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn15MinDown.Location = New System.Drawing.Point(239, 38)
        Me.btn15MinDown.Name = "btn15MinDown"
        Me.btn15MinDown.Size = New System.Drawing.Size(47, 29)
        Me.btn15MinDown.TabIndex = 27
        Me.btn15MinDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn15MinUp
        '
        Me.btn15MinUp.Image = My.Resources.Resources.navigate_plus
        Me.btn15MinUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn15MinUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn15MinUp.Location = New System.Drawing.Point(141, 38)
        Me.btn15MinUp.Name = "btn15MinUp"
        Me.btn15MinUp.Size = New System.Drawing.Size(47, 29)
        Me.btn15MinUp.TabIndex = 26
        Me.btn15MinUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn60MinDown
        '
        Me.btn60MinDown.Image = My.Resources.Resources.navigate_minus
        Me.btn60MinDown.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn60MinDown.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn60MinDown.Location = New System.Drawing.Point(239, 3)
        Me.btn60MinDown.Name = "btn60MinDown"
        Me.btn60MinDown.Size = New System.Drawing.Size(47, 29)
        Me.btn60MinDown.TabIndex = 25
        Me.btn60MinDown.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'btn60MinUp
        '
        Me.btn60MinUp.Image = My.Resources.Resources.navigate_plus
        Me.btn60MinUp.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Near
        Me.btn60MinUp.ImageSize = New System.Drawing.Size(24, 24)
        Me.btn60MinUp.Location = New System.Drawing.Point(141, 3)
        Me.btn60MinUp.Name = "btn60MinUp"
        Me.btn60MinUp.Size = New System.Drawing.Size(47, 29)
        Me.btn60MinUp.TabIndex = 24
        Me.btn60MinUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2010
        '
        'TimePicker
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.lbl1Minute)
        Me.Controls.Add(Me.lbl5Min)
        Me.Controls.Add(Me.lbl15Min)
        Me.Controls.Add(Me.lblStunde)
        Me.Controls.Add(Me.btn1MinDown)
        Me.Controls.Add(Me.btn1MinUp)
        Me.Controls.Add(Me.btn5MinDown)
        Me.Controls.Add(Me.btn5MinUp)
        Me.Controls.Add(Me.btn15MinDown)
        Me.Controls.Add(Me.btn15MinUp)
        Me.Controls.Add(Me.btn60MinDown)
        Me.Controls.Add(Me.btn60MinUp)
        Me.Controls.Add(Me.tbMinuten)
        Me.Controls.Add(Me.tbStunden)
        Me.Name = "TimePicker"
        Me.Size = New System.Drawing.Size(294, 144)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbStunden As TextBox
    Friend WithEvents tbMinuten As TextBox
    Friend WithEvents btn60MinDown As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn60MinUp As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn15MinDown As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn15MinUp As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn1MinDown As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn1MinUp As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn5MinDown As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents btn5MinUp As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lblStunde As Label
    Friend WithEvents lbl15Min As Label
    Friend WithEvents lbl5Min As Label
    Friend WithEvents lbl1Minute As Label
End Class
End Namespace
