Namespace bnNETVorgangsstatus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlVorgangsstatus
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlVorgangsstatus))
        Me.tbStatus = New System.Windows.Forms.TextBox()
        Me.menuStatus = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.menSeperator01 = New System.Windows.Forms.ToolStripSeparator()
        Me.menAuftragNichtVergeben = New System.Windows.Forms.ToolStripMenuItem()
        Me.menAuftragErhalten = New System.Windows.Forms.ToolStripMenuItem()
        Me.menNichtFreigegeben = New System.Windows.Forms.ToolStripMenuItem()
        Me.menNichtGedruckt = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDropDown = New System.Windows.Forms.Button()
        Me.menuStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbStatus
        '
        Me.tbStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStatus.Location = New System.Drawing.Point(0, 2)
        Me.tbStatus.Name = "tbStatus"
        Me.tbStatus.ReadOnly = True
        Me.tbStatus.Size = New System.Drawing.Size(229, 20)
        Me.tbStatus.TabIndex = 0
        '
        'menuStatus
        '
        Me.menuStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menAlle, Me.menSeperator01, Me.menAuftragNichtVergeben, Me.menAuftragErhalten})
        Me.menuStatus.Name = "menuStatus"
        Me.menuStatus.ShowCheckMargin = True
        Me.menuStatus.ShowImageMargin = False
        Me.menuStatus.Size = New System.Drawing.Size(227, 76)
        '
        'menAlle
        '
        Me.menAlle.CheckOnClick = True
        Me.menAlle.Name = "menAlle"
        Me.menAlle.Size = New System.Drawing.Size(226, 22)
        Me.menAlle.Text = "Alle"
        '
        'menSeperator01
        '
        Me.menSeperator01.Name = "menSeperator01"
        Me.menSeperator01.Size = New System.Drawing.Size(223, 6)
        '
        'menAuftragNichtVergeben
        '
        Me.menAuftragNichtVergeben.CheckOnClick = True
        Me.menAuftragNichtVergeben.Name = "menAuftragNichtVergeben"
        Me.menAuftragNichtVergeben.Size = New System.Drawing.Size(226, 22)
        Me.menAuftragNichtVergeben.Text = "Auftrag noch nicht vergeben"
        '
        'menAuftragErhalten
        '
        Me.menAuftragErhalten.CheckOnClick = True
        Me.menAuftragErhalten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menNichtFreigegeben, Me.menNichtGedruckt})
        Me.menAuftragErhalten.Name = "menAuftragErhalten"
        Me.menAuftragErhalten.Size = New System.Drawing.Size(226, 22)
        Me.menAuftragErhalten.Text = "Auftrag erhalten"
        Me.menAuftragErhalten.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'menNichtFreigegeben
        '
        Me.menNichtFreigegeben.CheckOnClick = True
        Me.menNichtFreigegeben.Name = "menNichtFreigegeben"
        Me.menNichtFreigegeben.Size = New System.Drawing.Size(167, 22)
        Me.menNichtFreigegeben.Text = "nicht freigegeben"
        '
        'menNichtGedruckt
        '
        Me.menNichtGedruckt.CheckOnClick = True
        Me.menNichtGedruckt.Name = "menNichtGedruckt"
        Me.menNichtGedruckt.Size = New System.Drawing.Size(167, 22)
        Me.menNichtGedruckt.Text = "ohne Rechnung"
        '
        'btnDropDown
        '
        Me.btnDropDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDropDown.Image = CType(resources.GetObject("btnDropDown.Image"), System.Drawing.Image)
        Me.btnDropDown.Location = New System.Drawing.Point(235, 2)
        Me.btnDropDown.Name = "btnDropDown"
        Me.btnDropDown.Size = New System.Drawing.Size(31, 23)
        Me.btnDropDown.TabIndex = 1
        Me.btnDropDown.UseVisualStyleBackColor = True
        '
        'ctlVorgangsstatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDropDown)
        Me.Controls.Add(Me.tbStatus)
        Me.Name = "ctlVorgangsstatus"
        Me.Size = New System.Drawing.Size(266, 26)
        Me.menuStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnDropDown As System.Windows.Forms.Button
    Private WithEvents menuStatus As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menSeperator01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menAuftragNichtVergeben As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menAuftragErhalten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menNichtFreigegeben As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menNichtGedruckt As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
