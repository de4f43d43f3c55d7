<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlAufmassEinstellungen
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_PROAUFM_ZusatztextAllgemein = New System.Windows.Forms.Label()
        Me.lbl_PROAUFM_MultiplikatorAllgemein = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cb_PROAUFM_ZusatztextPersoenlich = New System.Windows.Forms.CheckBox()
        Me.cb_PROAUFM_MultiplikatorPersoenlich = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_PROAUFM_TabletNavOhneStrg = New System.Windows.Forms.CheckBox()
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Erfassung mit Zeilen-Zusatzinfo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Erfassung mit Zeilen-Mengenmultiplikator:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(233, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Grundeinstellung aus Hauptsystem:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(59, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(233, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Grundeinstellung aus Hauptsystem:"
        '
        'lbl_PROAUFM_ZusatztextAllgemein
        '
        Me.lbl_PROAUFM_ZusatztextAllgemein.AutoSize = True
        Me.lbl_PROAUFM_ZusatztextAllgemein.Location = New System.Drawing.Point(294, 48)
        Me.lbl_PROAUFM_ZusatztextAllgemein.Name = "lbl_PROAUFM_ZusatztextAllgemein"
        Me.lbl_PROAUFM_ZusatztextAllgemein.Size = New System.Drawing.Size(13, 17)
        Me.lbl_PROAUFM_ZusatztextAllgemein.TabIndex = 4
        Me.lbl_PROAUFM_ZusatztextAllgemein.Text = "-"
        '
        'lbl_PROAUFM_MultiplikatorAllgemein
        '
        Me.lbl_PROAUFM_MultiplikatorAllgemein.AutoSize = True
        Me.lbl_PROAUFM_MultiplikatorAllgemein.Location = New System.Drawing.Point(298, 179)
        Me.lbl_PROAUFM_MultiplikatorAllgemein.Name = "lbl_PROAUFM_MultiplikatorAllgemein"
        Me.lbl_PROAUFM_MultiplikatorAllgemein.Size = New System.Drawing.Size(13, 17)
        Me.lbl_PROAUFM_MultiplikatorAllgemein.TabIndex = 5
        Me.lbl_PROAUFM_MultiplikatorAllgemein.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(129, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Persönliche Einstellung:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(133, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(159, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Persönliche Einstellung:"
        '
        'cb_PROAUFM_ZusatztextPersoenlich
        '
        Me.cb_PROAUFM_ZusatztextPersoenlich.AutoSize = True
        Me.cb_PROAUFM_ZusatztextPersoenlich.Location = New System.Drawing.Point(294, 70)
        Me.cb_PROAUFM_ZusatztextPersoenlich.Name = "cb_PROAUFM_ZusatztextPersoenlich"
        Me.cb_PROAUFM_ZusatztextPersoenlich.Size = New System.Drawing.Size(364, 21)
        Me.cb_PROAUFM_ZusatztextPersoenlich.TabIndex = 8
        Me.cb_PROAUFM_ZusatztextPersoenlich.Text = "Zeilen-Zusatzinfo verwenden (wenn generell möglich)"
        Me.cb_PROAUFM_ZusatztextPersoenlich.UseVisualStyleBackColor = True
        '
        'cb_PROAUFM_MultiplikatorPersoenlich
        '
        Me.cb_PROAUFM_MultiplikatorPersoenlich.AutoSize = True
        Me.cb_PROAUFM_MultiplikatorPersoenlich.Location = New System.Drawing.Point(298, 201)
        Me.cb_PROAUFM_MultiplikatorPersoenlich.Name = "cb_PROAUFM_MultiplikatorPersoenlich"
        Me.cb_PROAUFM_MultiplikatorPersoenlich.Size = New System.Drawing.Size(385, 21)
        Me.cb_PROAUFM_MultiplikatorPersoenlich.TabIndex = 9
        Me.cb_PROAUFM_MultiplikatorPersoenlich.Text = "Mengen-Multiplikator verwenden (wenn generell möglich)"
        Me.cb_PROAUFM_MultiplikatorPersoenlich.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 254)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 17)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Erfassungskomfort:"
        '
        'cb_PROAUFM_TabletNavOhneStrg
        '
        Me.cb_PROAUFM_TabletNavOhneStrg.AutoSize = True
        Me.cb_PROAUFM_TabletNavOhneStrg.Location = New System.Drawing.Point(298, 250)
        Me.cb_PROAUFM_TabletNavOhneStrg.Name = "cb_PROAUFM_TabletNavOhneStrg"
        Me.cb_PROAUFM_TabletNavOhneStrg.Size = New System.Drawing.Size(355, 21)
        Me.cb_PROAUFM_TabletNavOhneStrg.TabIndex = 11
        Me.cb_PROAUFM_TabletNavOhneStrg.Text = "Tablet-optimiert, Navigation links/rechts ohne STRG"
        Me.cb_PROAUFM_TabletNavOhneStrg.UseVisualStyleBackColor = True
        '
        'cb_PROAUFM_ZusatztextPersoenlichDirekteingabe
        '
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.AutoSize = True
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Location = New System.Drawing.Point(333, 97)
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Name = "cb_PROAUFM_ZusatztextPersoenlichDirekteingabe"
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Size = New System.Drawing.Size(309, 21)
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.TabIndex = 12
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.Text = "Direkt-Eingabe als Bemerkung ermöglichen *"
        Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(351, 121)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(218, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "(* nur in Tablet-Erfassung / nicht als Vorlage)"
        '
        'ctrlAufmassEinstellungen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cb_PROAUFM_ZusatztextPersoenlichDirekteingabe)
        Me.Controls.Add(Me.cb_PROAUFM_TabletNavOhneStrg)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cb_PROAUFM_MultiplikatorPersoenlich)
        Me.Controls.Add(Me.cb_PROAUFM_ZusatztextPersoenlich)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_PROAUFM_MultiplikatorAllgemein)
        Me.Controls.Add(Me.lbl_PROAUFM_ZusatztextAllgemein)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlAufmassEinstellungen"
        Me.Size = New System.Drawing.Size(700, 340)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_PROAUFM_ZusatztextAllgemein As System.Windows.Forms.Label
    Friend WithEvents lbl_PROAUFM_MultiplikatorAllgemein As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cb_PROAUFM_ZusatztextPersoenlich As System.Windows.Forms.CheckBox
    Friend WithEvents cb_PROAUFM_MultiplikatorPersoenlich As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cb_PROAUFM_TabletNavOhneStrg As System.Windows.Forms.CheckBox
    Friend WithEvents cb_PROAUFM_ZusatztextPersoenlichDirekteingabe As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
