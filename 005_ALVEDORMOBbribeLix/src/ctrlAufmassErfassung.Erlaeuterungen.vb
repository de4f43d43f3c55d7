' Handles the parts of the measurement-entry control that react to selection in the position grid
' and that show the lists of explanations and additional texts. Selecting rows in Grid_Positionen
' checks which rows can be measured, writes hints and enables the transfer buttons. When
' bPositionMehrfachauswahl is set, the BeforeSelChange path lets a click toggle single rows
' instead of replacing the selection. InitialisiereAnzeige_Erläuterungen builds
' Grid_Erlaeuterungen from lErläuterungen, either as columns or as rows, and applies the filter
' box and a configurable upper limit. The two configuration buttons edit lErläuterungen or
' lZusatzinfos in a dialog, store them as XML per project and then rebuild the matching display.
Imports ALVEDOR.MOB.melriTix

Partial Friend Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

#Region " Anzeige Handling "
    ''' <summary>
    ''' Rebuilds the hint texts from scratch on every selection change, so nothing from the previous
    ''' selection survives: both labels are cleared and both buttons reset first. Only rows whose
    ''' PosSaKZ is "P" and whose PosUNr is empty count as measurable positions. Rows of kind "P"
    ''' with a PosUNr only raise the sub-position warning, and rows of any other kind are skipped
    ''' without a hint.
    ''' </summary>
    Private Sub Grid_Positionen_SelChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid_Positionen.SelChange
        ' es wurden neue Zeilen selektiert
        Dim sKuerzel As String
        Dim iEH As String
        Dim iSaKZ As String
        Dim iSaPos As String
        Dim iSaUNr As String
        Dim lvSels As C1.Win.C1FlexGrid.RowColCollection

        lvSels = Grid_Positionen.Rows.Selected
        lbl_Anzeige.Text = ""
        lbl_Hinweis.Text = ""
        lbl_Hinweis.ForeColor = Color.Black
        but_Übernahme.Enabled = False
        but_ÜbernahmeAngebotsmengen.Visible = False
        Dim bEHMehrdeutig As Boolean = False
        Dim bUnterpositionVorhanden As Boolean = False
        ' The first unit seen becomes the reference, and any later unit that differs marks the
        ' selection as ambiguous. For example, units m², m², m give iPosEH "m²" and set
        ' bEHMehrdeutig on the third row.
        Dim iPosEH As String = ""
        Dim lPosKeys As New List(Of String)

        If Not lvSels Is Nothing Then
            If lvSels.Count > 0 Then
                For Each iSel As C1.Win.C1FlexGrid.Row In lvSels
                    lbl_Anzeige.Text &= "Zeile " & iSel.Index.ToString & vbNewLine

                    ' Each cell is read by column name and turned into a string, so all tests
                    ' below are plain string comparisons.
                    sKuerzel = Grid_Positionen.GetData(iSel.Index, "PosKey").ToString
                    iEH = Grid_Positionen.GetData(iSel.Index, "PosEH").ToString
                    iSaKZ = Grid_Positionen.GetData(iSel.Index, "PosSaKZ").ToString
                    iSaPos = Grid_Positionen.GetData(iSel.Index, "PosSaSZ").ToString
                    iSaUNr = Grid_Positionen.GetData(iSel.Index, "PosUNr").ToString
                    If iSaKZ = "P" Then
                        If iSaUNr = "" Then
                            ' normale Position
                            Dim bVerwendePosition As Boolean = True
                            If iPosEH = "" Then
                                iPosEH = iEH
                            Else
                                If iPosEH <> iEH Then
                                    bEHMehrdeutig = True
                                End If
                            End If

                            If bVerwendePosition Then
                                lPosKeys.Add(sKuerzel)
                            End If
                        Else
                            bUnterpositionVorhanden = True
                        End If
                    End If
                Next

                ' One position already enables the transfer; the count only chooses between
                ' singular and plural wording.
                If lPosKeys.Count > 0 Then
                    If lPosKeys.Count = 1 Then
                        lbl_Hinweis.Text = lPosKeys.Count.ToString & " aufzumessende Position ausgewählt." & vbNewLine
                    Else
                        lbl_Hinweis.Text = lPosKeys.Count.ToString & " aufzumessende Positionen ausgewählt." & vbNewLine
                    End If
                    but_Übernahme.Enabled = True
                Else
                    lbl_Hinweis.Text = ""
                End If

                If bUnterpositionVorhanden Then
                    lbl_Hinweis.Text &= "Ihre Auswahl enthält Unterpositionen - diese werden ignoriert !" & vbNewLine
                End If
                ' This check runs after the enabling step above, so a mixed-unit selection always
                ' ends with the transfer button disabled and the hint shown in red, whatever the
                ' count.
                If bEHMehrdeutig Then
                    lbl_Hinweis.Text &= "Ihre Auswahl enthält Positionen mit verschiedenen Einheiten !" & vbNewLine
                    lbl_Hinweis.ForeColor = Color.Red
                    but_Übernahme.Enabled = False
                End If

                ' The bulk transfer button is offered only when tb_Rechenansatz is empty and the
                ' group box reads "Erfassung". Under the Zusatzpositionen title one position is
                ' enough; otherwise at least two are needed. For example, two normal positions
                ' with an empty Rechenansatz show the button, a single one does not.
                If cb_Titel.SelectedItem = _xxZusatzpositionen Then
                    If tb_Rechenansatz.Text = "" And lPosKeys.Count > 0 And gb_Erfassung.Text = "Erfassung" Then
                        lbl_Hinweis.Text &= "Sie können Zusatz-Positionen wie erfasst aufmessen (#)." & vbNewLine
                        but_ÜbernahmeAngebotsmengen.Visible = True
                    End If
                Else
                    If tb_Rechenansatz.Text = "" And lPosKeys.Count > 1 And gb_Erfassung.Text = "Erfassung" Then
                        lbl_Hinweis.Text &= "Sie können Positionen mit Angebotsmengen aufmessen (#)." & vbNewLine
                        but_ÜbernahmeAngebotsmengen.Visible = True
                    End If
                End If

            End If
        End If


        ' Called even when nothing is selected, so the measurement lines always follow the current
        ' selection.
        AktualisiereAnzeige_Aufmasszeilen(Nothing)
    End Sub
    ''' <summary>
    ''' When bPositionMehrfachauswahl is set, a click toggles only the row under the mouse and
    ''' cancels the grid's own selection change, so the rows selected earlier stay selected.
    ''' </summary>
    Private Sub Grid_Positionen_BeforeSelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Positionen.BeforeSelChange
        ' es sollen neue Zeilen selektiert werden
        If bPositionMehrfachauswahl Then
            ' The flag is cleared during the toggle and set again afterwards, so if this handler
            ' is entered again while Selected is being changed, the toggle branch is skipped.
            bPositionMehrfachauswahl = False

            Try
                Dim iRowMouse As Integer
                iRowMouse = Grid_Positionen.MouseRow
                ' For MouseRow 0 or a negative value, nothing is toggled and Cancel stays False,
                ' so the grid applies its normal selection change.
                If iRowMouse > 0 Then
                    If Grid_Positionen.Rows(iRowMouse).Selected Then
                        Grid_Positionen.Rows(iRowMouse).Selected = False
                        lbl_Anzeige.Text = "!! Selektion entfernt"
                    Else
                        Grid_Positionen.Rows(iRowMouse).Selected = True
                        lbl_Anzeige.Text = "!! Selektion hinzugefügt"
                    End If
                    e.Cancel = True
                End If
            Catch ex As Exception
                ' An exception is only shown as text in the label and does not propagate; the flag
                ' is still set again after the Try block.
                lbl_Anzeige.Text = ex.ToString
            End Try

            bPositionMehrfachauswahl = True
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the measurement lines when the explanation selection changes. The column index is
    ''' checked in the horizontal layout and the row index in the vertical one. Nothing is refreshed
    ''' while Grid_Zeilen_Selecting is set.
    ''' </summary>
    Private Sub Grid_Erlaeuterungen_AfterSelChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Erlaeuterungen.AfterSelChange
        ' horizontal wird die Spalte geprüft, vertikal die Zeile - dann analog zum PosGrid aufmaßen
        If Not bErläuterungenVertikal Then
            ' normales Layout
            If Grid_Erlaeuterungen.ColSel > -1 Then
                If Not Me.Grid_Zeilen_Selecting Then
                    AktualisiereAnzeige_Aufmasszeilen(Nothing)
                End If
            End If
        ElseIf bErläuterungenVertikal Then
            ' Erläuterungen untereinander
            If Grid_Erlaeuterungen.RowSel > -1 Then
                If Not Me.Grid_Zeilen_Selecting Then
                    AktualisiereAnzeige_Aufmasszeilen(Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the explanation grid completely from lErläuterungen. Redraw and isGridInitialized
    ''' stay off while it is rebuilt and are switched back on only at the end.
    ''' </summary>
    Public Sub InitialisiereAnzeige_Erläuterungen()
        Grid_Erlaeuterungen.Redraw = False
        isGridInitialized = False

        ' The placeholder "Anzeigefilter ..." and a hidden filter box both mean no filter. The
        ' filter is upper-cased and compared against the upper-cased explanation text, so matching
        ' ignores case.
        Dim sFilter As String = ""
        If tb_ErlaeuterungenAnzeigefilter.Text <> "Anzeigefilter ..." And tb_ErlaeuterungenAnzeigefilter.Text <> "" And tb_ErlaeuterungenAnzeigefilter.Visible = True Then
            sFilter = tb_ErlaeuterungenAnzeigefilter.Text.ToUpper
        End If

        ' In the horizontal layout each explanation is one column with upward text, and selection
        ' works by column. Fixed column 0 holds the caption, column 1 stands for "no explanation",
        ' and explanations start at column 2.
        If Not bErläuterungenVertikal Then
            Grid_Erlaeuterungen.Styles.Fixed.TextDirection = C1.Win.C1FlexGrid.TextDirectionEnum.Up
            Grid_Erlaeuterungen.Styles.Normal.TextDirection = C1.Win.C1FlexGrid.TextDirectionEnum.Up
            Grid_Erlaeuterungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
            Grid_Erlaeuterungen.Cols.Count = 1
            Grid_Erlaeuterungen.Cols.Fixed = 1
            Grid_Erlaeuterungen.Rows.Count = 1
            Grid_Erlaeuterungen.Rows.Fixed = 0

            ' 1. Spalte = Positionsbezeichnung-Spalte mit Höhe der Spaltenüberschrift
            Grid_Erlaeuterungen.SetData(0, 0, "Erläuterungen (Räume)")

            Dim PosSpalte As C1.Win.C1FlexGrid.Column
            PosSpalte = Grid_Erlaeuterungen.Cols.Add()
            ' - ohne Erläuterung -
            Grid_Erlaeuterungen.SetData(0, 1, "- ohne Erläuterung -")

            If Not lErläuterungen Is Nothing Then
                Dim I As Integer = 2
                For Each ppos As cls_ProjektAufmassErläuterung In lErläuterungen
                    If ppos.AufmassNrSpezifisch = False Then
                        Dim ERlSpalte As C1.Win.C1FlexGrid.Column
                        ERlSpalte = Grid_Erlaeuterungen.Cols.Add()

                        Grid_Erlaeuterungen.SetData(0, I, ppos.Erlaeuterung)
                        I += 1

                        ' Filter prüfen
                        If sFilter <> "" Then
                            Dim check As Boolean = False
                            If ppos.Erlaeuterung.ToUpper.Contains(sFilter) Then
                                check = True
                            End If
                            If Not check Then
                                Grid_Erlaeuterungen.Cols.Remove(ERlSpalte)
                                I -= 1
                            End If
                        End If

                    ElseIf ppos.AufmassNrSpezifisch = True And ppos.AufmassNrGueltig = Me.oAufmass.PlanStunden Then
                        Dim ERlSpalte As C1.Win.C1FlexGrid.Column
                        ERlSpalte = Grid_Erlaeuterungen.Cols.Add()

                        Grid_Erlaeuterungen.SetData(0, I, ppos.Erlaeuterung)
                        I += 1

                        ' Filter prüfen
                        If sFilter <> "" Then
                            Dim check As Boolean = False
                            If ppos.Erlaeuterung.ToUpper.Contains(sFilter) Then
                                check = True
                            End If
                            If Not check Then
                                Grid_Erlaeuterungen.Cols.Remove(ERlSpalte)
                                I -= 1
                            End If
                        End If

                    End If
                    If objSettings.PROAUFM_ErlaeuterungenBegrenzung > 0 Then
                        If I - 2 >= objSettings.PROAUFM_ErlaeuterungenBegrenzung Then
                            MessageBox.Show("Aus Performance-Gründen werden maximal " & objSettings.PROAUFM_ErlaeuterungenBegrenzung.ToString & " Erläuterungen angezeigt. Bitte reduzieren Sie die Zahl der aktiven Erläuterungen in der Anzeige (Button rechts).", "Zu viele Erläuterungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit For
                        End If
                    End If
                Next
            End If
        Else
            'vertikale Anzeige
            Grid_Erlaeuterungen.Styles.Fixed.TextDirection = C1.Win.C1FlexGrid.TextDirectionEnum.Normal
            ' The vertical layout mirrors the horizontal one using rows. Fixed row 0 is the
            ' header, row 1 stands for "no explanation", explanations start at row 2, text
            ' direction is normal and selection works by row.
            Grid_Erlaeuterungen.Styles.Normal.TextDirection = C1.Win.C1FlexGrid.TextDirectionEnum.Normal
            Grid_Erlaeuterungen.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            Grid_Erlaeuterungen.Cols.Count = 1
            Grid_Erlaeuterungen.Cols.Fixed = 0
            Grid_Erlaeuterungen.Rows.Count = 1
            Grid_Erlaeuterungen.Rows.Fixed = 1

            ' 1. Spalte = Positionsbezeichnung-Spalte mit Höhe der Spaltenüberschrift
            Grid_Erlaeuterungen.SetData(0, 0, "Erläuterungen (Räume)")

            Dim ZeilenErläuterung As C1.Win.C1FlexGrid.Row
            ZeilenErläuterung = Grid_Erlaeuterungen.Rows.Add()
            ' - ohne Erläuterung -
            Grid_Erlaeuterungen.SetData(1, 0, "- ohne Erläuterung -")

            If Not lErläuterungen Is Nothing Then
                Dim I As Integer = 2
                For Each ppos As cls_ProjektAufmassErläuterung In lErläuterungen
                    If ppos.AufmassNrSpezifisch = False Then
                        Dim ERlZeile As C1.Win.C1FlexGrid.Row
                        ERlZeile = Grid_Erlaeuterungen.Rows.Add()

                        Grid_Erlaeuterungen.SetData(I, 0, ppos.Erlaeuterung)
                        I += 1

                        ' Filter prüfen
                        If sFilter <> "" Then
                            Dim check As Boolean = False
                            If ppos.Erlaeuterung.ToUpper.Contains(sFilter) Then
                                check = True
                            End If
                            If Not check Then
                                Grid_Erlaeuterungen.Rows.Remove(ERlZeile)
                                I -= 1
                            End If
                        End If

                    ElseIf ppos.AufmassNrSpezifisch = True And ppos.AufmassNrGueltig = Me.oAufmass.PlanStunden Then
                        Dim ERlZeile As C1.Win.C1FlexGrid.Row
                        ERlZeile = Grid_Erlaeuterungen.Rows.Add()

                        Grid_Erlaeuterungen.SetData(I, 0, ppos.Erlaeuterung)
                        I += 1

                        ' Filter prüfen
                        If sFilter <> "" Then
                            Dim check As Boolean = False
                            If ppos.Erlaeuterung.ToUpper.Contains(sFilter) Then
                                check = True
                            End If
                            If Not check Then
                                Grid_Erlaeuterungen.Rows.Remove(ERlZeile)
                                I -= 1
                            End If
                        End If

                    End If
                    If objSettings.PROAUFM_ErlaeuterungenBegrenzung > 0 Then
                        If I - 2 >= objSettings.PROAUFM_ErlaeuterungenBegrenzung Then
                            MessageBox.Show("Aus Performance-Gründen werden maximal " & objSettings.PROAUFM_ErlaeuterungenBegrenzung.ToString & " Erläuterungen angezeigt. Bitte reduzieren Sie die Zahl der aktiven Erläuterungen in der Anzeige (Button rechts).", "Zu viele Erläuterungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        ' Sizing runs only after all columns and rows exist, and the grid is redrawn once at the
        ' end.
        Grid_Erlaeuterungen.AutoSizeCols()
        Grid_Erlaeuterungen.AutoSizeRows()
        Grid_Erlaeuterungen.Redraw = True
        isGridInitialized = True
    End Sub

    ''' <summary>
    ''' The dialog gets the current list, PlanStunden as the measurement number and VorgangsNr.
    ''' After the dialog closes, however it was closed, the list is taken back and serialised to
    ''' XML. It is then stored under "AE-" followed by oProjekt.ProjNr, and the grid is rebuilt.
    ''' </summary>
    Private Sub but_ErlaeuterungKonfig_Click(sender As System.Object, e As System.EventArgs) Handles but_ErlaeuterungKonfig.Click
        Using frm As New frmAufmassErläuterungenKonfig
            frm.Erläuterungen = Me.lErläuterungen
            frm.iAufmassNr = CInt(oAufmass.PlanStunden)
            frm.sProjNr = oAufmass.VorgangsNr
            frm.aktualisiereAnzeige()
            frm.aktualisiereAnzeigeSonstige()
            frm.ShowDialog()
            Me.lErläuterungen = frm.Erläuterungen

            Dim setmngr As New clsSettingsManager
            Dim sXML As String = setmngr.SerializeAufmassErlaeuterungen(Me.lErläuterungen)
            clsFunctions.setGrdFeld("AE-" & oProjekt.ProjNr, sXML)

            InitialisiereAnzeige_Erläuterungen()
        End Using
    End Sub

    ''' <summary>
    ''' Only flips the layout flag; the rebuild is needed because the grid's structure and selection
    ''' mode depend on it.
    ''' </summary>
    Private Sub cb_ErlaeuterungDrehen_Click(sender As System.Object, e As System.EventArgs) Handles cb_ErlaeuterungDrehen.Click
        ' Erläuterungsanzeige horiz ? vertikal ?
        If bErläuterungenVertikal = False Then
            bErläuterungenVertikal = True
        Else
            bErläuterungenVertikal = False
        End If
        InitialisiereAnzeige_Erläuterungen()
    End Sub

    ''' <summary>
    ''' Showing the filter box narrows the grid by 111 and hiding it widens the grid by the same
    ''' amount, so repeated toggling restores the width. Hiding keeps the filter text, but the next
    ''' rebuild ignores a hidden box.
    ''' </summary>
    Private Sub but_ErlaeuterungFilter_Click(sender As System.Object, e As System.EventArgs) Handles but_ErlaeuterungFilter.Click
        If tb_ErlaeuterungenAnzeigefilter.Visible = False Then
            tb_ErlaeuterungenAnzeigefilter.Visible = True
            Grid_Erlaeuterungen.Width = Grid_Erlaeuterungen.Width - 111
        ElseIf tb_ErlaeuterungenAnzeigefilter.Visible = True Then
            tb_ErlaeuterungenAnzeigefilter.Visible = False
            Grid_Erlaeuterungen.Width = Grid_Erlaeuterungen.Width + 111
        End If
    End Sub

    ''' <summary>
    ''' An empty text on leaving restores the placeholder and its grey italic style, so it again
    ''' means no filter. In either case the grid is rebuilt with the current filter.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_Leave(sender As Object, e As System.EventArgs) Handles tb_ErlaeuterungenAnzeigefilter.Leave
        If tb_ErlaeuterungenAnzeigefilter.Text = "" Then
            tb_ErlaeuterungenAnzeigefilter.Text = "Anzeigefilter ..."

            tb_ErlaeuterungenAnzeigefilter_Reset()

            InitialisiereAnzeige_Erläuterungen()
        Else
            InitialisiereAnzeige_Erläuterungen()
        End If
    End Sub

    ''' <summary>
    ''' Entering the box clears the placeholder and switches to the input style. An existing filter
    ''' is selected completely, so typing replaces it.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_Enter(sender As Object, e As System.EventArgs) Handles tb_ErlaeuterungenAnzeigefilter.Enter
        If tb_ErlaeuterungenAnzeigefilter.Text = "Anzeigefilter ..." Then
            tb_ErlaeuterungenAnzeigefilter.Text = ""

            tb_ErlaeuterungenAnzeigefilter_Eingabe()
        Else
            tb_ErlaeuterungenAnzeigefilter.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Mouse clicks follow the same rules as entering the box, covering clicks into a box that
    ''' already has focus.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tb_ErlaeuterungenAnzeigefilter.MouseClick
        If tb_ErlaeuterungenAnzeigefilter.Text = "Anzeigefilter ..." Then
            tb_ErlaeuterungenAnzeigefilter.Text = ""

            tb_ErlaeuterungenAnzeigefilter_Eingabe()
        Else
            tb_ErlaeuterungenAnzeigefilter.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to the grid makes the box lose focus, which runs the Leave handler and with it
    ''' the rebuild.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tb_ErlaeuterungenAnzeigefilter.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            Grid_Erlaeuterungen.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This text must match exactly the placeholder string tested in the rebuild and in the Enter
    ''' and MouseClick handlers.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_Reset()
        tb_ErlaeuterungenAnzeigefilter.Text = "Anzeigefilter ..."
        tb_ErlaeuterungenAnzeigefilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Italic)
        tb_ErlaeuterungenAnzeigefilter.ForeColor = System.Drawing.Color.Gray
        tb_ErlaeuterungenAnzeigefilter.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' The input style takes its font from tb_PositionsSuche.
    ''' </summary>
    Private Sub tb_ErlaeuterungenAnzeigefilter_Eingabe()
        tb_ErlaeuterungenAnzeigefilter.Font = tb_PositionsSuche.Font
        tb_ErlaeuterungenAnzeigefilter.ForeColor = System.Drawing.Color.Black
        tb_ErlaeuterungenAnzeigefilter.BackColor = Color.LightYellow
    End Sub

    ''' <summary>
    ''' The list starts with _ZusatzinfosLeer and then shows "number: text" for entries that apply
    ''' to all measurements or to this PlanStunden value. Index 0 is selected, so the empty entry is
    ''' the default after every refill.
    ''' </summary>
    Public Sub InitialisiereAnzeige_Zusatztexte()
        cb_Zusatztext.Items.Clear()
        cb_Zusatztext.Items.Add(_ZusatzinfosLeer)
        If Not lZusatzinfos Is Nothing Then
            For Each pinfo As cls_ProjektAufmassZusatzinfo In lZusatzinfos
                If pinfo.AufmassNrSpezifisch = False Then
                    cb_Zusatztext.Items.Add(pinfo.ZusatzinfoNummer & ": " & pinfo.Zusatzinfo)
                ElseIf pinfo.AufmassNrSpezifisch = True And pinfo.AufmassNrGueltig = Me.oAufmass.PlanStunden Then
                    cb_Zusatztext.Items.Add(pinfo.ZusatzinfoNummer & ": " & pinfo.Zusatzinfo)
                End If
            Next
        End If
        cb_Zusatztext.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same flow as the explanation configuration, but stored under "AZ-" followed by the project
    ''' number, and the combo box is refilled afterwards.
    ''' </summary>
    Private Sub but_ZusatztextKonfig_Click(sender As System.Object, e As System.EventArgs) Handles but_ZusatztextKonfig.Click
        Using frm As New frmAufmassZustatzinfosKonfig
            frm.Zusatzinfos = Me.lZusatzinfos
            frm.iAufmassNr = CInt(oAufmass.PlanStunden)
            frm.sProjNr = oAufmass.VorgangsNr
            frm.aktualisiereAnzeige()
            frm.aktualisiereAnzeigeSonstige()
            frm.ShowDialog()
            Me.lZusatzinfos = frm.Zusatzinfos

            Dim setmngr As New clsSettingsManager
            Dim sXML As String = setmngr.SerializeAufmassZusatzinfos(Me.lZusatzinfos)
            clsFunctions.setGrdFeld("AZ-" & oProjekt.ProjNr, sXML)

            InitialisiereAnzeige_Zusatztexte()
        End Using
    End Sub
#End Region

End Class
