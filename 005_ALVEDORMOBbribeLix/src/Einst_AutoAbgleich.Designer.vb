<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Einst_AutoAbgleich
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
        Me.gb_Abgleich = New Janus.Windows.EditControls.UIGroupBox()
        Me.gb_AutoAbgleich = New Janus.Windows.EditControls.UIGroupBox()
        Me.cb_AutoAbglAktiv = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_AutoAbglMinuten = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_AutoAbgl_MA_AbglZurueck = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_AutoAbgl_MA_NeueHolen = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_AutoAbgl_MA_Status = New System.Windows.Forms.CheckBox()
        Me.rb_AutoAbglVerbindungAufbauen = New System.Windows.Forms.RadioButton()
        Me.rb_AutoAbglVerbindungNurBestehend = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.gb_Abgleich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_Abgleich.SuspendLayout()
        CType(Me.gb_AutoAbgleich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_AutoAbgleich.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Abgleich
        '
        Me.gb_Abgleich.Controls.Add(Me.gb_AutoAbgleich)
        Me.gb_Abgleich.Controls.Add(Me.rb_AutoAbglVerbindungAufbauen)
        Me.gb_Abgleich.Controls.Add(Me.rb_AutoAbglVerbindungNurBestehend)
        Me.gb_Abgleich.Controls.Add(Me.Label4)
        Me.gb_Abgleich.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Abgleich.Location = New System.Drawing.Point(0, 0)
        Me.gb_Abgleich.Name = "gb_Abgleich"
        Me.gb_Abgleich.Size = New System.Drawing.Size(552, 363)
        Me.gb_Abgleich.TabIndex = 0
        Me.gb_Abgleich.Text = "Datenabgleich"
        Me.gb_Abgleich.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'gb_AutoAbgleich
        '
        Me.gb_AutoAbgleich.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb_AutoAbgleich.Controls.Add(Me.cb_AutoAbglAktiv)
        Me.gb_AutoAbgleich.Controls.Add(Me.Label5)
        Me.gb_AutoAbgleich.Controls.Add(Me.num_AutoAbglMinuten)
        Me.gb_AutoAbgleich.Controls.Add(Me.Label1)
        Me.gb_AutoAbgleich.Controls.Add(Me.cb_AutoAbgl_MA_AbglZurueck)
        Me.gb_AutoAbgleich.Controls.Add(Me.Label2)
        Me.gb_AutoAbgleich.Controls.Add(Me.cb_AutoAbgl_MA_NeueHolen)
        Me.gb_AutoAbgleich.Controls.Add(Me.Label3)
        Me.gb_AutoAbgleich.Controls.Add(Me.cb_AutoAbgl_MA_Status)
        Me.gb_AutoAbgleich.Location = New System.Drawing.Point(9, 84)
        Me.gb_AutoAbgleich.Name = "gb_AutoAbgleich"
        Me.gb_AutoAbgleich.Size = New System.Drawing.Size(537, 178)
        Me.gb_AutoAbgleich.TabIndex = 35
        Me.gb_AutoAbgleich.Text = "Automatischer Abgleich von Montageaufträgen im Hintergrund"
        Me.gb_AutoAbgleich.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        '
        'cb_AutoAbglAktiv
        '
        Me.cb_AutoAbglAktiv.AutoSize = True
        Me.cb_AutoAbglAktiv.Location = New System.Drawing.Point(212, 22)
        Me.cb_AutoAbglAktiv.Name = "cb_AutoAbglAktiv"
        Me.cb_AutoAbglAktiv.Size = New System.Drawing.Size(56, 21)
        Me.cb_AutoAbglAktiv.TabIndex = 24
        Me.cb_AutoAbglAktiv.Text = "aktiv"
        Me.cb_AutoAbglAktiv.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 23)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Autom. Abgleich:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'num_AutoAbglMinuten
        '
        Me.num_AutoAbglMinuten.Location = New System.Drawing.Point(212, 49)
        Me.num_AutoAbglMinuten.Maximum = 360
        Me.num_AutoAbglMinuten.Minimum = 15
        Me.num_AutoAbglMinuten.Name = "num_AutoAbglMinuten"
        Me.num_AutoAbglMinuten.Size = New System.Drawing.Size(66, 23)
        Me.num_AutoAbglMinuten.TabIndex = 25
        Me.num_AutoAbglMinuten.TextAlignment = Janus.Windows.GridEX.TextAlignment.Far
        Me.num_AutoAbglMinuten.Value = 20
        Me.num_AutoAbglMinuten.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 23)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "alle"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AutoAbgl_MA_AbglZurueck
        '
        Me.cb_AutoAbgl_MA_AbglZurueck.AutoSize = True
        Me.cb_AutoAbgl_MA_AbglZurueck.Location = New System.Drawing.Point(212, 135)
        Me.cb_AutoAbgl_MA_AbglZurueck.Name = "cb_AutoAbgl_MA_AbglZurueck"
        Me.cb_AutoAbgl_MA_AbglZurueck.Size = New System.Drawing.Size(305, 21)
        Me.cb_AutoAbgl_MA_AbglZurueck.TabIndex = 31
        Me.cb_AutoAbgl_MA_AbglZurueck.Text = "Abgeschlossene Aufträge zurückübertragen"
        Me.cb_AutoAbgl_MA_AbglZurueck.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(284, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 23)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Minuten"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_AutoAbgl_MA_NeueHolen
        '
        Me.cb_AutoAbgl_MA_NeueHolen.AutoSize = True
        Me.cb_AutoAbgl_MA_NeueHolen.Location = New System.Drawing.Point(212, 110)
        Me.cb_AutoAbgl_MA_NeueHolen.Name = "cb_AutoAbgl_MA_NeueHolen"
        Me.cb_AutoAbgl_MA_NeueHolen.Size = New System.Drawing.Size(174, 21)
        Me.cb_AutoAbgl_MA_NeueHolen.TabIndex = 30
        Me.cb_AutoAbgl_MA_NeueHolen.Text = "Neue Aufträge abholen"
        Me.cb_AutoAbgl_MA_NeueHolen.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 23)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Umfang Montageaufträge:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_AutoAbgl_MA_Status
        '
        Me.cb_AutoAbgl_MA_Status.AutoSize = True
        Me.cb_AutoAbgl_MA_Status.Location = New System.Drawing.Point(212, 85)
        Me.cb_AutoAbgl_MA_Status.Name = "cb_AutoAbgl_MA_Status"
        Me.cb_AutoAbgl_MA_Status.Size = New System.Drawing.Size(204, 21)
        Me.cb_AutoAbgl_MA_Status.TabIndex = 29
        Me.cb_AutoAbgl_MA_Status.Text = "Status / Termine abgleichen"
        Me.cb_AutoAbgl_MA_Status.UseVisualStyleBackColor = True
        '
        'rb_AutoAbglVerbindungAufbauen
        '
        Me.rb_AutoAbglVerbindungAufbauen.AutoSize = True
        Me.rb_AutoAbglVerbindungAufbauen.Enabled = False
        Me.rb_AutoAbglVerbindungAufbauen.Location = New System.Drawing.Point(221, 47)
        Me.rb_AutoAbglVerbindungAufbauen.Name = "rb_AutoAbglVerbindungAufbauen"
        Me.rb_AutoAbglVerbindungAufbauen.Size = New System.Drawing.Size(274, 21)
        Me.rb_AutoAbglVerbindungAufbauen.TabIndex = 34
        Me.rb_AutoAbglVerbindungAufbauen.Text = "Verbindung bei Bedarf aufbauen (DFÜ)"
        Me.rb_AutoAbglVerbindungAufbauen.UseVisualStyleBackColor = True
        '
        'rb_AutoAbglVerbindungNurBestehend
        '
        Me.rb_AutoAbglVerbindungNurBestehend.AutoSize = True
        Me.rb_AutoAbglVerbindungNurBestehend.Checked = True
        Me.rb_AutoAbglVerbindungNurBestehend.Location = New System.Drawing.Point(221, 22)
        Me.rb_AutoAbglVerbindungNurBestehend.Name = "rb_AutoAbglVerbindungNurBestehend"
        Me.rb_AutoAbglVerbindungNurBestehend.Size = New System.Drawing.Size(233, 21)
        Me.rb_AutoAbglVerbindungNurBestehend.TabIndex = 33
        Me.rb_AutoAbglVerbindungNurBestehend.TabStop = True
        Me.rb_AutoAbglVerbindungNurBestehend.Text = "Nur bei bestehender Verbindung"
        Me.rb_AutoAbglVerbindungNurBestehend.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 23)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Verbindung:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Einst_AutoAbgleich
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(552, 363)
        Me.ControlBox = False
        Me.Controls.Add(Me.gb_Abgleich)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Einst_AutoAbgleich"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Einst_AutoAbgleich"
        CType(Me.gb_Abgleich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_Abgleich.ResumeLayout(False)
        Me.gb_Abgleich.PerformLayout()
        CType(Me.gb_AutoAbgleich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_AutoAbgleich.ResumeLayout(False)
        Me.gb_AutoAbgleich.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_Abgleich As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cb_AutoAbglAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents num_AutoAbglMinuten As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents cb_AutoAbgl_MA_AbglZurueck As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AutoAbgl_MA_NeueHolen As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AutoAbgl_MA_Status As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rb_AutoAbglVerbindungAufbauen As System.Windows.Forms.RadioButton
    Friend WithEvents rb_AutoAbglVerbindungNurBestehend As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gb_AutoAbgleich As Janus.Windows.EditControls.UIGroupBox
End Class
