<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_Allgemein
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
        Me.gb_Allgemein = New Janus.Windows.EditControls.UIGroupBox()
        Me.cb_AllgMM_FensterNichtSchliessen = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_AllgLagerbuchungDefaultRueckgabe = New System.Windows.Forms.ComboBox()
        Me.cb_AllgLagerbuchungDefaultNeuePosLV = New System.Windows.Forms.ComboBox()
        Me.cb_AllgLagerbuchungDefaultNeuePosKat = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.gb_Allgemein, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Allgemein.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Allgemein
        '
        Me.gb_Allgemein.Controls.Add(Me.Label6)
        Me.gb_Allgemein.Controls.Add(Me.Label5)
        Me.gb_Allgemein.Controls.Add(Me.Label3)
        Me.gb_Allgemein.Controls.Add(Me.Label2)
        Me.gb_Allgemein.Controls.Add(Me.Label1)
        Me.gb_Allgemein.Controls.Add(Me.cb_AllgLagerbuchungDefaultRueckgabe)
        Me.gb_Allgemein.Controls.Add(Me.cb_AllgLagerbuchungDefaultNeuePosLV)
        Me.gb_Allgemein.Controls.Add(Me.cb_AllgLagerbuchungDefaultNeuePosKat)
        Me.gb_Allgemein.Controls.Add(Me.cb_AllgMM_FensterNichtSchliessen)
        Me.gb_Allgemein.Controls.Add(Me.Label4)
        Me.gb_Allgemein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Allgemein.Location = New System.Drawing.Point(0, 0)
        Me.gb_Allgemein.Name = "gb_Allgemein"
        Me.gb_Allgemein.Size = New System.Drawing.Size(552, 363)
        Me.gb_Allgemein.TabIndex = 0
        Me.gb_Allgemein.Text = "Allgemeine Einstellungen"
        Me.gb_Allgemein.VisualStyle = CType(2, Janus.Windows.UI.Dock.PanelVisualStyle)
        '
        'cb_AllgMM_FensterNichtSchliessen
        '
        Me.cb_AllgMM_FensterNichtSchliessen.AutoSize = True
        Me.cb_AllgMM_FensterNichtSchliessen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cb_AllgMM_FensterNichtSchliessen.Location = New System.Drawing.Point(219, 26)
        Me.cb_AllgMM_FensterNichtSchliessen.Name = "cb_AllgMM_FensterNichtSchliessen"
        Me.cb_AllgMM_FensterNichtSchliessen.Size = New System.Drawing.Size(304, 21)
        Me.cb_AllgMM_FensterNichtSchliessen.TabIndex = 34
        Me.cb_AllgMM_FensterNichtSchliessen.Text = "M.M. bleibt im Hintergrund offen (Task-Icon)"
        Me.cb_AllgMM_FensterNichtSchliessen.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 23)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Schliess-Verhalten:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AllgLagerbuchungDefaultRueckgabe
        '
        Me.cb_AllgLagerbuchungDefaultRueckgabe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AllgLagerbuchungDefaultRueckgabe.FormattingEnabled = True
        Me.cb_AllgLagerbuchungDefaultRueckgabe.Items.AddRange(New Object() {"verbleibt im KFZ", "ins Hauptlager", "verbleibt auf Baustellenlager"})
        Me.cb_AllgLagerbuchungDefaultRueckgabe.Location = New System.Drawing.Point(219, 131)
        Me.cb_AllgLagerbuchungDefaultRueckgabe.Name = "cb_AllgLagerbuchungDefaultRueckgabe"
        Me.cb_AllgLagerbuchungDefaultRueckgabe.Size = New System.Drawing.Size(241, 24)
        Me.cb_AllgLagerbuchungDefaultRueckgabe.TabIndex = 37
        '
        'cb_AllgLagerbuchungDefaultNeuePosLV
        '
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.FormattingEnabled = True
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.Items.AddRange(New Object() {"KFZ Lager", "Baustellenlager", "Extern"})
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.Location = New System.Drawing.Point(219, 106)
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.Name = "cb_AllgLagerbuchungDefaultNeuePosLV"
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.Size = New System.Drawing.Size(241, 24)
        Me.cb_AllgLagerbuchungDefaultNeuePosLV.TabIndex = 36
        '
        'cb_AllgLagerbuchungDefaultNeuePosKat
        '
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.FormattingEnabled = True
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.Items.AddRange(New Object() {"KFZ Lager", "Baustellenlager", "Extern"})
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.Location = New System.Drawing.Point(219, 81)
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.Name = "cb_AllgLagerbuchungDefaultNeuePosKat"
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.Size = New System.Drawing.Size(241, 24)
        Me.cb_AllgLagerbuchungDefaultNeuePosKat.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(207, 23)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Neue Position, aus"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 23)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Neue (LV-) Position, aus"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 23)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Rückgabe"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(207, 23)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Standard-Einstellungen:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(219, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(321, 23)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "(nur i.V. mit aktiver Lagerabbuchung)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Einst_Allgemein
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.Controls.Add(Me.gb_Allgemein)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Einst_Allgemein"
        Me.Text = "Einst_Allgemein"
        CType(Me.gb_Allgemein, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Allgemein.ResumeLayout(False)
        Me.gb_Allgemein.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Allgemein As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_AllgMM_FensterNichtSchliessen As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_AllgLagerbuchungDefaultRueckgabe As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AllgLagerbuchungDefaultNeuePosLV As System.Windows.Forms.ComboBox
    Friend WithEvents cb_AllgLagerbuchungDefaultNeuePosKat As System.Windows.Forms.ComboBox
End Class
