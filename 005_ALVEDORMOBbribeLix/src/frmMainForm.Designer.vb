<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainForm
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnu_Uebersicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Beenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmr_AutoAbgleich = New System.Windows.Forms.Timer(Me.components)
        Me.bgw_AutoAbgleich = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Uebersicht, Me.mnu_Beenden})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(904, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnu_Uebersicht
        '
        Me.mnu_Uebersicht.Name = "mnu_Uebersicht"
        Me.mnu_Uebersicht.Text = "Übersicht"
        '
        'mnu_Beenden
        '
        Me.mnu_Beenden.Name = "mnu_Beenden"
        Me.mnu_Beenden.Text = "Beenden"
        '
        'tmr_AutoAbgleich
        '
        Me.tmr_AutoAbgleich.Interval = 1000
        '
        'frmMainForm
        '
        Me.ClientSize = New System.Drawing.Size(904, 451)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Name = "frmMainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "bribeLix"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnu_Uebersicht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Beenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmr_AutoAbgleich As System.Windows.Forms.Timer
    Friend WithEvents bgw_AutoAbgleich As System.ComponentModel.BackgroundWorker
End Class
