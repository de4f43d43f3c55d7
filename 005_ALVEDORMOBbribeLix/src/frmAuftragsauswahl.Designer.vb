<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragsauswahl
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragsauswahl))
		Me.but_Abbrechen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
		Me.but_Übernahme = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton
		Me.Grid_LokalAufträge = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.cb_Status = New System.Windows.Forms.ComboBox
		Me.cb_Einschränkung = New System.Windows.Forms.CheckBox
		CType(Me.Grid_LokalAufträge,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'but_Abbrechen
		'
		Me.but_Abbrechen.Image = My.Resources.Resources.document_delete
		Me.but_Abbrechen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
		Me.but_Abbrechen.ImageSize = New System.Drawing.Size(24, 24)
		Me.but_Abbrechen.Location = New System.Drawing.Point(158, 2)
		Me.but_Abbrechen.Name = "but_Abbrechen"
		Me.but_Abbrechen.Size = New System.Drawing.Size(150, 29)
		Me.but_Abbrechen.TabIndex = 4
		Me.but_Abbrechen.Text = "Abbrechen"
		Me.but_Abbrechen.ToolTipText = "Auswahl abbrechen und Fenster schliessen"
		Me.but_Abbrechen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
		'
		'but_Übernahme
		'
		Me.but_Übernahme.Image = My.Resources.Resources.document_ok
		Me.but_Übernahme.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Center
		Me.but_Übernahme.ImageSize = New System.Drawing.Size(24, 24)
		Me.but_Übernahme.Location = New System.Drawing.Point(2, 2)
		Me.but_Übernahme.Name = "but_Übernahme"
		Me.but_Übernahme.Size = New System.Drawing.Size(150, 29)
		Me.but_Übernahme.TabIndex = 3
		Me.but_Übernahme.Text = "Übernehmen"
		Me.but_Übernahme.ToolTipText = "Auftrag übernehmen und Fenster schliessen"
		Me.but_Übernahme.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
		'
		'Grid_LokalAufträge
		'
		Me.Grid_LokalAufträge.AllowEditing = false
		Me.Grid_LokalAufträge.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
					Or System.Windows.Forms.AnchorStyles.Bottom)  _
					Or System.Windows.Forms.AnchorStyles.Left)  _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.Grid_LokalAufträge.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.Grid_LokalAufträge.ColumnInfo = resources.GetString("Grid_LokalAufträge.ColumnInfo")
		Me.Grid_LokalAufträge.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.Grid_LokalAufträge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Grid_LokalAufträge.Location = New System.Drawing.Point(2, 33)
		Me.Grid_LokalAufträge.Name = "Grid_LokalAufträge"
		Me.Grid_LokalAufträge.Rows.Count = 1
		Me.Grid_LokalAufträge.Rows.DefaultSize = 17
		Me.Grid_LokalAufträge.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.Grid_LokalAufträge.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
		Me.Grid_LokalAufträge.Size = New System.Drawing.Size(686, 318)
		Me.Grid_LokalAufträge.StyleInfo = resources.GetString("Grid_LokalAufträge.StyleInfo")
		Me.Grid_LokalAufträge.TabIndex = 5
		'
		'cb_Status
		'
		Me.cb_Status.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
					Or System.Windows.Forms.AnchorStyles.Left)  _
					Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.cb_Status.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cb_Status.FormattingEnabled = true
		Me.cb_Status.Items.AddRange(New Object() {"noch lokal verfügbare Montageaufträge", "bereits zurückübertragene Aufträge (nur bei Archivierung)"})
		Me.cb_Status.Location = New System.Drawing.Point(330, 4)
		Me.cb_Status.Name = "cb_Status"
		Me.cb_Status.Size = New System.Drawing.Size(358, 24)
		Me.cb_Status.TabIndex = 6
		'
		'cb_Einschränkung
		'
		Me.cb_Einschränkung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
					Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
		Me.cb_Einschränkung.AutoSize = true
		Me.cb_Einschränkung.Enabled = false
		Me.cb_Einschränkung.Location = New System.Drawing.Point(12, 360)
		Me.cb_Einschränkung.Name = "cb_Einschränkung"
		Me.cb_Einschränkung.Size = New System.Drawing.Size(109, 21)
		Me.cb_Einschränkung.TabIndex = 7
		Me.cb_Einschränkung.Text = "nur Projekt: -"
		Me.cb_Einschränkung.UseVisualStyleBackColor = true
		'
		'frmAuftragsauswahl
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(692, 393)
		Me.Controls.Add(Me.cb_Einschränkung)
		Me.Controls.Add(Me.cb_Status)
		Me.Controls.Add(Me.Grid_LokalAufträge)
		Me.Controls.Add(Me.but_Abbrechen)
		Me.Controls.Add(Me.but_Übernahme)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MinimumSize = New System.Drawing.Size(420, 380)
		Me.Name = "frmAuftragsauswahl"
		Me.Text = "Auftragsauswahl"
		CType(Me.Grid_LokalAufträge,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
    Friend WithEvents but_Abbrechen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Übernahme As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents Grid_LokalAufträge As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_Status As System.Windows.Forms.ComboBox
    Friend WithEvents cb_Einschränkung As System.Windows.Forms.CheckBox
End Class
