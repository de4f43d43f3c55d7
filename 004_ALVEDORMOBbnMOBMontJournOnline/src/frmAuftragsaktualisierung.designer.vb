Imports Microsoft.VisualBasic.CompilerServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuftragsaktualisierung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAuftragsaktualisierung))
        Me.pb_Auftragsaktualisierung = New System.Windows.Forms.PictureBox()
        Me.but_Schliessen = New ALVEDOR.MOB.bnMOBButtons.bnMOBButton()
        Me.Grid_Aktualisierungen = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.pb_Auftragsaktualisierung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_Aktualisierungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_Auftragsaktualisierung
        '
        Me.pb_Auftragsaktualisierung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb_Auftragsaktualisierung.Image = My.Resources.Resources.element_into_input
        Me.pb_Auftragsaktualisierung.Location = New System.Drawing.Point(872, 2)
        Me.pb_Auftragsaktualisierung.Name = "pb_Auftragsaktualisierung"
        Me.pb_Auftragsaktualisierung.Size = New System.Drawing.Size(48, 48)
        Me.pb_Auftragsaktualisierung.TabIndex = 25
        Me.pb_Auftragsaktualisierung.TabStop = False
        '
        'but_Schliessen
        '
        Me.but_Schliessen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but_Schliessen.Image = My.Resources.Resources.navigate_cross
        Me.but_Schliessen.ImageHorizontalAlignment = CType(2, Janus.Windows.EditControls.ImageHorizontalAlignment)
        Me.but_Schliessen.ImageSize = New System.Drawing.Size(24, 24)
        Me.but_Schliessen.Location = New System.Drawing.Point(2, 2)
        Me.but_Schliessen.Name = "but_Schliessen"
        Me.but_Schliessen.Size = New System.Drawing.Size(150, 29)
        Me.but_Schliessen.TabIndex = 13
        Me.but_Schliessen.Text = "Schliessen"
        Me.but_Schliessen.ToolTipText = "Schliesst dieses Fenster"
        Me.but_Schliessen.VisualStyle = CType(4, Janus.Windows.UI.VisualStyle)
        '
        'Grid_Aktualisierungen
        '
        Me.Grid_Aktualisierungen.AllowEditing = False
        Me.Grid_Aktualisierungen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_Aktualisierungen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid_Aktualisierungen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.Grid_Aktualisierungen.ColumnInfo = resources.GetString("Grid_Aktualisierungen.ColumnInfo")
        Me.Grid_Aktualisierungen.ExtendLastCol = True
        Me.Grid_Aktualisierungen.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Aktualisierungen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Grid_Aktualisierungen.Location = New System.Drawing.Point(2, 56)
        Me.Grid_Aktualisierungen.Name = "Grid_Aktualisierungen"
        Me.Grid_Aktualisierungen.Rows.Count = 1
        Me.Grid_Aktualisierungen.Rows.DefaultSize = 19
        Me.Grid_Aktualisierungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid_Aktualisierungen.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.Grid_Aktualisierungen.ShowCellLabels = True
        Me.Grid_Aktualisierungen.Size = New System.Drawing.Size(918, 328)
        Me.Grid_Aktualisierungen.StyleInfo = resources.GetString("Grid_Aktualisierungen.StyleInfo")
        Me.Grid_Aktualisierungen.TabIndex = 26
        '
        'frmAuftragsaktualisierung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 389)
        Me.Controls.Add(Me.Grid_Aktualisierungen)
        Me.Controls.Add(Me.pb_Auftragsaktualisierung)
        Me.Controls.Add(Me.but_Schliessen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(939, 428)
        Me.Name = "frmAuftragsaktualisierung"
        Me.Text = "Aktualisierung bereits geladener Aufträge"
        CType(Me.pb_Auftragsaktualisierung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid_Aktualisierungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents but_Schliessen As ALVEDOR.MOB.bnMOBButtons.bnMOBButton
    Friend WithEvents pb_Auftragsaktualisierung As System.Windows.Forms.PictureBox
    Friend WithEvents Grid_Aktualisierungen As C1.Win.C1FlexGrid.C1FlexGrid
End Class
