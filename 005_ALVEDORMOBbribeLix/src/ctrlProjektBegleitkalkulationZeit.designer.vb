<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlProjektBegleitkalkulationZeit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlProjektBegleitkalkulationZeit))
        Me.grid_Zeilen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cb_Summenzeilen = New System.Windows.Forms.ComboBox()
        Me.llbl_DetailzeilenEinklappen = New System.Windows.Forms.LinkLabel()
        Me.lbl_Erklärung = New System.Windows.Forms.Label()
        Me.cb_LeerzeilenAusblenden = New System.Windows.Forms.CheckBox()
        Me.lbl_RechtFehlt = New System.Windows.Forms.Label()
        CType(Me.grid_Zeilen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grid_Zeilen
        '
        Me.grid_Zeilen.AllowEditing = False
        Me.grid_Zeilen.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grid_Zeilen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid_Zeilen.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grid_Zeilen.ColumnInfo = resources.GetString("grid_Zeilen.ColumnInfo")
        Me.grid_Zeilen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.grid_Zeilen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grid_Zeilen.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_Zeilen.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grid_Zeilen.Language = C1.Util.Localization.Language.German
        Me.grid_Zeilen.Location = New System.Drawing.Point(3, 57)
        Me.grid_Zeilen.Name = "grid_Zeilen"
        Me.grid_Zeilen.NewRowWatermark = "Neue Zeile anfügen"
        Me.grid_Zeilen.Rows.Count = 1
        Me.grid_Zeilen.Rows.DefaultSize = 21
        Me.grid_Zeilen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.grid_Zeilen.Size = New System.Drawing.Size(744, 175)
        Me.grid_Zeilen.StyleInfo = resources.GetString("grid_Zeilen.StyleInfo")
        Me.grid_Zeilen.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.grid_Zeilen.TabIndex = 1
        '
        'cb_Summenzeilen
        '
        Me.cb_Summenzeilen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Summenzeilen.FormattingEnabled = True
        Me.cb_Summenzeilen.Items.AddRange(New Object() {"* keine Summenzeilen *", "Summe Kalenderwoche", "Summe Monat", "Summe Jahr"})
        Me.cb_Summenzeilen.Location = New System.Drawing.Point(6, 8)
        Me.cb_Summenzeilen.Name = "cb_Summenzeilen"
        Me.cb_Summenzeilen.Size = New System.Drawing.Size(229, 24)
        Me.cb_Summenzeilen.TabIndex = 12
        '
        'llbl_DetailzeilenEinklappen
        '
        Me.llbl_DetailzeilenEinklappen.AutoSize = True
        Me.llbl_DetailzeilenEinklappen.Location = New System.Drawing.Point(241, 11)
        Me.llbl_DetailzeilenEinklappen.Name = "llbl_DetailzeilenEinklappen"
        Me.llbl_DetailzeilenEinklappen.Size = New System.Drawing.Size(148, 16)
        Me.llbl_DetailzeilenEinklappen.TabIndex = 13
        Me.llbl_DetailzeilenEinklappen.TabStop = True
        Me.llbl_DetailzeilenEinklappen.Text = "Detailzeilen einklappen"
        Me.llbl_DetailzeilenEinklappen.Visible = False
        '
        'lbl_Erklärung
        '
        Me.lbl_Erklärung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Erklärung.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Erklärung.Location = New System.Drawing.Point(3, 235)
        Me.lbl_Erklärung.Name = "lbl_Erklärung"
        Me.lbl_Erklärung.Size = New System.Drawing.Size(747, 33)
        Me.lbl_Erklärung.TabIndex = 14
        Me.lbl_Erklärung.Text = "Aufmasse sind berücksichtigt, sobald diese im Hauptsystem gebucht sind. Zeiten sin" & _
    "d berücksichtigt, sobald diese in's Hauptsystem übertragen sind."
        '
        'cb_LeerzeilenAusblenden
        '
        Me.cb_LeerzeilenAusblenden.AutoSize = True
        Me.cb_LeerzeilenAusblenden.Location = New System.Drawing.Point(7, 34)
        Me.cb_LeerzeilenAusblenden.Name = "cb_LeerzeilenAusblenden"
        Me.cb_LeerzeilenAusblenden.Size = New System.Drawing.Size(163, 20)
        Me.cb_LeerzeilenAusblenden.TabIndex = 15
        Me.cb_LeerzeilenAusblenden.Text = "Leerzeilen ausblenden"
        Me.cb_LeerzeilenAusblenden.UseVisualStyleBackColor = True
        '
        'lbl_RechtFehlt
        '
        Me.lbl_RechtFehlt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_RechtFehlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_RechtFehlt.ForeColor = System.Drawing.Color.Red
        Me.lbl_RechtFehlt.Location = New System.Drawing.Point(423, 11)
        Me.lbl_RechtFehlt.Name = "lbl_RechtFehlt"
        Me.lbl_RechtFehlt.Size = New System.Drawing.Size(324, 43)
        Me.lbl_RechtFehlt.TabIndex = 16
        Me.lbl_RechtFehlt.Text = "Für die Anzeige dieser Daten fehlt Ihnen das Online-Recht 'Baustellen Controlling " & _
    "(Arbeitszeit) - LESEN'"
        Me.lbl_RechtFehlt.Visible = False
        '
        'ctrlProjektBegleitkalkulationZeit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lbl_RechtFehlt)
        Me.Controls.Add(Me.cb_LeerzeilenAusblenden)
        Me.Controls.Add(Me.lbl_Erklärung)
        Me.Controls.Add(Me.llbl_DetailzeilenEinklappen)
        Me.Controls.Add(Me.cb_Summenzeilen)
        Me.Controls.Add(Me.grid_Zeilen)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ctrlProjektBegleitkalkulationZeit"
        Me.Size = New System.Drawing.Size(750, 268)
        CType(Me.grid_Zeilen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grid_Zeilen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cb_Summenzeilen As System.Windows.Forms.ComboBox
    Friend WithEvents llbl_DetailzeilenEinklappen As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_Erklärung As System.Windows.Forms.Label
    Friend WithEvents cb_LeerzeilenAusblenden As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_RechtFehlt As System.Windows.Forms.Label

End Class
