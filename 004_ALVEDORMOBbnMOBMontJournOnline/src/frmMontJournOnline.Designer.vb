<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMontJournOnline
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.but_Uebernehmen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Aktualisieren = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.lbl_Anzahl = New System.Windows.Forms.Label()
        Me.Grid_Arbeitsvorrat = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.Grid_Arbeitsvorrat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'but_Uebernehmen
        '
        Me.but_Uebernehmen.Image = My.Resources.Resources.document_exchange
        Me.but_Uebernehmen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Uebernehmen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Uebernehmen.Location = New System.Drawing.Point(2, 2)
        Me.but_Uebernehmen.Name = "but_Uebernehmen"
        Me.but_Uebernehmen.Size = New System.Drawing.Size(150, 29)
        Me.but_Uebernehmen.TabIndex = 1
        Me.but_Uebernehmen.Text = "Übernehmen"
        Me.but_Uebernehmen.ToolTipText = "Übernimmt die markierten Aufträge aus dem Arbeitsvorrat"
        Me.but_Uebernehmen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Aktualisieren
        '
        Me.but_Aktualisieren.Image = My.Resources.Resources.element_into_input
        Me.but_Aktualisieren.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Aktualisieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Aktualisieren.Location = New System.Drawing.Point(158, 2)
        Me.but_Aktualisieren.Name = "but_Aktualisieren"
        Me.but_Aktualisieren.Size = New System.Drawing.Size(150, 29)
        Me.but_Aktualisieren.TabIndex = 2
        Me.but_Aktualisieren.Text = "Aktualisieren"
        Me.but_Aktualisieren.ToolTipText = "Lädt den Arbeitsvorrat neu aus dem Hauptsystem"
        Me.but_Aktualisieren.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(314, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 3
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Schliesst dieses Fenster"
        Me.but_Schliessen.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'lbl_Anzahl
        '
        Me.lbl_Anzahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Anzahl.Location = New System.Drawing.Point(620, 2)
        Me.lbl_Anzahl.Name = "lbl_Anzahl"
        Me.lbl_Anzahl.Size = New System.Drawing.Size(300, 29)
        Me.lbl_Anzahl.TabIndex = 4
        Me.lbl_Anzahl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Grid_Arbeitsvorrat
        '
        Me.Grid_Arbeitsvorrat.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Arbeitsvorrat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Arbeitsvorrat.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Arbeitsvorrat.ColumnInfo = "8,1,1,1,0,22,Columns:0{Width:17;AllowEditing:False;}" & vbTab & _
            "1{Name:""Auswahl"";Caption:"""";Width:30;DataType:System.Boolean;}" & vbTab & _
            "2{Name:""Index"";Caption:""Index"";Visible:False;AllowEditing:False;DataType:System.Int32;}" & vbTab & _
            "3{Name:""AuftrNr"";Caption:""Auftragsnr."";Width:110;AllowEditing:False;}" & vbTab & _
            "4{Name:""Termin"";Caption:""Termin"";Width:110;AllowEditing:False;DataType:System.DateTime;Format:""dd.MM.yyyy HH:mm"";}" & vbTab & _
            "5{Name:""Betreff"";Caption:""Betreff"";Width:300;AllowEditing:False;}" & vbTab & _
            "6{Name:""Kunde"";Caption:""Kunde"";Width:200;AllowEditing:False;}" & vbTab & _
            "7{Name:""Ort"";Caption:""Ort"";Width:150;AllowEditing:False;}" & vbTab
        Me.Grid_Arbeitsvorrat.ExtendLastCol = True
        Me.Grid_Arbeitsvorrat.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Arbeitsvorrat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Arbeitsvorrat.Location = New System.Drawing.Point(2, 37)
        Me.Grid_Arbeitsvorrat.Name = "Grid_Arbeitsvorrat"
        Me.Grid_Arbeitsvorrat.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.Grid_Arbeitsvorrat.Size = New System.Drawing.Size(918, 388)
        Me.Grid_Arbeitsvorrat.TabIndex = 5
        '
        'frmMontJournOnline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 428)
        Me.Controls.Add(Me.Grid_Arbeitsvorrat)
        Me.Controls.Add(Me.lbl_Anzahl)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Controls.Add(Me.but_Aktualisieren)
        Me.Controls.Add(Me.but_Uebernehmen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(700, 300)
        Me.Name = "frmMontJournOnline"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Arbeitsvorrat (online)"
        CType(Me.Grid_Arbeitsvorrat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Uebernehmen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Aktualisieren As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents lbl_Anzahl As System.Windows.Forms.Label
    Friend WithEvents Grid_Arbeitsvorrat As C1.Win.C1FlexGrid.C1FlexGrid
End Class
