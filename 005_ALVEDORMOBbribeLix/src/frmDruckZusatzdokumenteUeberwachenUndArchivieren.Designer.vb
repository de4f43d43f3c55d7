<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDruckZusatzdokumenteUeberwachenUndArchivieren
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDruckZusatzdokumenteUeberwachenUndArchivieren))
        Me.tb_UeberwPfad = New System.Windows.Forms.TextBox()
        Me.lbl_UeberwZugriffMeldung = New System.Windows.Forms.Label()
        Me.lbl_UeberwZugriff = New System.Windows.Forms.Label()
        Me.tb_UeberwAktionen = New System.Windows.Forms.TextBox()
        Me.but_Uebernehmen = New Janus.Windows.EditControls.UIButton()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tb_UeberwPfad
        '
        Me.tb_UeberwPfad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_UeberwPfad.Location = New System.Drawing.Point(8, 47)
        Me.tb_UeberwPfad.Name = "tb_UeberwPfad"
        Me.tb_UeberwPfad.ReadOnly = True
        Me.tb_UeberwPfad.Size = New System.Drawing.Size(569, 23)
        Me.tb_UeberwPfad.TabIndex = 17
        '
        'lbl_UeberwZugriffMeldung
        '
        Me.lbl_UeberwZugriffMeldung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_UeberwZugriffMeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_UeberwZugriffMeldung.Location = New System.Drawing.Point(17, 256)
        Me.lbl_UeberwZugriffMeldung.Name = "lbl_UeberwZugriffMeldung"
        Me.lbl_UeberwZugriffMeldung.Size = New System.Drawing.Size(560, 50)
        Me.lbl_UeberwZugriffMeldung.TabIndex = 16
        Me.lbl_UeberwZugriffMeldung.Text = "-"
        '
        'lbl_UeberwZugriff
        '
        Me.lbl_UeberwZugriff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_UeberwZugriff.Location = New System.Drawing.Point(17, 234)
        Me.lbl_UeberwZugriff.Name = "lbl_UeberwZugriff"
        Me.lbl_UeberwZugriff.Size = New System.Drawing.Size(560, 22)
        Me.lbl_UeberwZugriff.TabIndex = 15
        Me.lbl_UeberwZugriff.Text = "Zugriffsüberwachung ..."
        '
        'tb_UeberwAktionen
        '
        Me.tb_UeberwAktionen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tb_UeberwAktionen.Location = New System.Drawing.Point(8, 76)
        Me.tb_UeberwAktionen.Multiline = True
        Me.tb_UeberwAktionen.Name = "tb_UeberwAktionen"
        Me.tb_UeberwAktionen.ReadOnly = True
        Me.tb_UeberwAktionen.Size = New System.Drawing.Size(569, 155)
        Me.tb_UeberwAktionen.TabIndex = 14
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.but_Uebernehmen.Icon = CType(resources.GetObject("but_Uebernehmen.Icon"), System.Drawing.Icon)
        Me.but_Uebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Uebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernehmen.Location = New System.Drawing.Point(8, 6)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernehmen.TabIndex = 13
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'frmDruckZusatzdokumenteUeberwachenUndArchivieren
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(584, 312)
        Me.Controls.Add(Me.tb_UeberwPfad)
        Me.Controls.Add(Me.lbl_UeberwZugriffMeldung)
        Me.Controls.Add(Me.lbl_UeberwZugriff)
        Me.Controls.Add(Me.tb_UeberwAktionen)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(600, 350)
        Me.MinimumSize = New System.Drawing.Size(600, 350)
        Me.Name = "frmDruckZusatzdokumenteUeberwachenUndArchivieren"
        Me.Text = "Zusatzdokument archivieren"
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_UeberwPfad As System.Windows.Forms.TextBox
    Friend WithEvents lbl_UeberwZugriffMeldung As System.Windows.Forms.Label
    Friend WithEvents lbl_UeberwZugriff As System.Windows.Forms.Label
    Friend WithEvents tb_UeberwAktionen As System.Windows.Forms.TextBox
    Friend WithEvents but_Uebernehmen As Janus.Windows.EditControls.UIButton
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
