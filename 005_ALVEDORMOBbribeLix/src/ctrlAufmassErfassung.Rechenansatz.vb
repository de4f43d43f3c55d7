' Evaluates the typed measurement formula (Rechenansatz) live and shows its result multiplied by
' num_Multiplikator. It also routes keyboard, tablet input-helper and formula-editor input into
' the formula box and its navigation keys. Two row grids share the flag Grid_Zeilen_Selecting, so
' selecting a row in one clears the selection in the other. Every change to tb_Rechenansatz.Text,
' whether typed, sent from the helper or returned by the editor, raises
' tb_Rechenansatz_TextChanged. That handler re-parses the formula, colours the box green or red
' and sets bRechenansatzKorrekt. When the formula editor is visible, it receives the helper's keys
' instead of the box.
Imports C1.Win.C1FlexGrid
Imports MathParser

Partial Class ctrlAufmassErfassung
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Blocks selecting a row whose ID column parses to a negative integer. Header ranges (r1 &lt;
    ''' 0) and rows with an empty ID pass through, and a non-empty ID is expected to be integer text
    ''' for Integer.Parse.
    ''' </summary>
    Private Sub Grid_Zeilen_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles Grid_Zeilen.BeforeSelChange
        If e.NewRange.r1 >= 0 Then
            If Grid_Zeilen.GetData(e.NewRange.r1, "ID") IsNot Nothing Then
                If Integer.Parse(Grid_Zeilen.GetData(e.NewRange.r1, "ID").ToString) < 0 Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Select(-1, -1) on the other grid raises that grid's SelChange. The shared flag stops that
    ''' nested call from clearing this grid in turn.
    ''' </summary>
    Private Sub Grid_Zeilen_SelChange(sender As Object, e As EventArgs) Handles Grid_Zeilen.SelChange
        If Grid_Zeilen_Selecting = False Then
            Grid_Zeilen_Selecting = True
            Grid_ZeilenErl.Select(-1, -1)
        End If

        ' The nested SelChange of the other grid has already run and disabled the row buttons
        ' because its RowSel is -1, so this step sets their final state from the grid the user
        ' actually clicked.
        If Grid_Zeilen.RowSel >= 0 Then
            but_ZeileLöschen.Enabled = True
            but_ZeileBearbeiten.Enabled = True
            but_ZeileFoto.Enabled = True
        Else
            but_ZeileLöschen.Enabled = False
            but_ZeileBearbeiten.Enabled = False
            but_ZeileFoto.Enabled = False
        End If

        ' Resets the guard so the next user selection in either grid clears the other again.
        Grid_Zeilen_Selecting = False
    End Sub

    ''' <summary>
    ''' Mirror of Grid_Zeilen_BeforeSelChange for the grid of completed rows.
    ''' </summary>
    Private Sub Grid_ZeilenErl_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles Grid_ZeilenErl.BeforeSelChange
        If e.NewRange.r1 >= 0 Then
            If Grid_ZeilenErl.GetData(e.NewRange.r1, "ID") IsNot Nothing Then
                If Integer.Parse(Grid_ZeilenErl.GetData(e.NewRange.r1, "ID").ToString) < 0 Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Grid_Zeilen_SelChange, using the same shared guard flag so each grid clears the
    ''' other without bouncing back.
    ''' </summary>
    Private Sub Grid_ZeilenErl_SelChange(sender As Object, e As EventArgs) Handles Grid_ZeilenErl.SelChange
        If Grid_Zeilen_Selecting = False Then
            Grid_Zeilen_Selecting = True
            Grid_Zeilen.Select(-1, -1)
        End If

        If Grid_ZeilenErl.RowSel >= 0 Then
            but_ZeileLöschen.Enabled = True
            but_ZeileBearbeiten.Enabled = True
            but_ZeileFoto.Enabled = True
        Else
            but_ZeileLöschen.Enabled = False
            but_ZeileBearbeiten.Enabled = False
            but_ZeileFoto.Enabled = False
        End If

        Grid_Zeilen_Selecting = False
    End Sub

    Private Sub num_Multiplikator_ValueChanged(sender As Object, e As EventArgs) Handles num_Multiplikator.ValueChanged
        ' Re-runs the evaluation so the result reflects the new multiplier; the handler does not
        ' use its sender or event arguments.
        tb_Rechenansatz_TextChanged(Nothing, Nothing)
    End Sub

#Region "Rechenansatz aufbereiten, prüfen und ausrechnen"
    ''' <summary>
    ''' Evaluates the formula text on every change: it strips a label, turns a leading "./." into a
    ''' negation and lets the parser compute the value. A parse failure or a NaN-like result lands
    ''' in the catch block, which shows the message and marks the formula as incorrect.
    ''' </summary>
    Private Sub tb_Rechenansatz_TextChanged(sender As Object, e As EventArgs) Handles tb_Rechenansatz.TextChanged

        Try
            If tb_Rechenansatz.Text <> "" Then

                ' A trailing "." or "./" may be the start of the "./." marker, so it is kept until the
                ' next key.
                If Not (tb_Rechenansatz.Text.EndsWith(".") Or tb_Rechenansatz.Text.EndsWith("./")) Then
                    ' Assigning a different Text here raises this handler again from inside
                    ' itself, so the outer call continues with the already rewritten text.
                    tb_Rechenansatz.Text = ReplaceDotsInRechenansatz(tb_Rechenansatz.Text)
                    ' The value is one past the end; a TextBox clamps it, so the caret ends up
                    ' after the last character and typing continues there.
                    tb_Rechenansatz.SelectionStart = tb_Rechenansatz.Text.Length + 1
                End If

                Dim Parser As New MathParser.FormulaParser
                ' Commas become dots for the parser. For example, if the box holds "Wand: ./.
                ' 2,5*3", the steps below give "-(  2.5*3 )", which evaluates to -7.5; with a
                ' multiplier of 2 the result shown is -15.
                Dim strFormel As String = tb_Rechenansatz.Text.Replace(",", ".")

                ' Everything up to and including the first colon counts as a label and is dropped
                ' before parsing.
                If strFormel.Contains(":") = True Then
                    strFormel = strFormel.Remove(0, strFormel.IndexOf(":") + 1)
                End If
                strFormel = strFormel.TrimStart(" "c)
                ' After trimming, the marker sits at index 0, and the rest of the formula is
                ' wrapped in a negated bracket.
                If strFormel.StartsWith("./.") = True Then
                    strFormel = strFormel.Remove(strFormel.IndexOf("./."), 3)
                    strFormel = "-( " & strFormel & " )"
                End If

                ' A result whose text contains "n" in any case, such as NaN, is raised as
                ' "Division durch 0" so that the catch block reports it like any other parser
                ' error.
                If Parser.Parse(strFormel, 1.0).ToString.ToLower.Contains("n") = True Then
                    Throw New Exception("Division durch 0")
                End If
                ' The result is formatted with the current culture, so the decimal separator shown
                ' follows the system settings.
                tb_Ergebnis.Text = (Parser.Parse(strFormel, 1.0) * CDbl(num_Multiplikator.Value)).ToString
            Else

                ' An empty formula is not an error: it shows zero and still counts as correct
                ' below.
                tb_Ergebnis.Text = "0,00"

            End If
            ' Success path: clears the message and records, through bRechenansatzKorrekt, that the
            ' last evaluation worked.
            lbl_Anzeige.Text = ""
            bRechenansatzKorrekt = True
            tb_Rechenansatz.ForeColor = Color.DarkGreen
        Catch ex As Exception
            ' The exception text, whether from the parser or the division check above, is shown to
            ' the user, and the formula is flagged as not usable.
            lbl_Anzeige.Text = ex.Message
            bRechenansatzKorrekt = False
            tb_Rechenansatz.ForeColor = Color.DarkRed
        End Try

        ' Once anything is typed, the button for taking over offer quantities is hidden and both
        ' "(#)" hint lines are removed from lbl_Hinweis. Clearing the box re-runs
        ' Grid_Positionen_SelChange so the position-dependent state is rebuilt.
        If tb_Rechenansatz.Text <> "" = True Then
            but_ÜbernahmeAngebotsmengen.Visible = False
            If lbl_Hinweis.Text.Contains("Sie können Zusatz-Positionen wie erfasst aufmessen (#)." & vbNewLine) = True Then lbl_Hinweis.Text = lbl_Hinweis.Text.Replace("Sie können Zusatz-Positionen wie erfasst aufmessen (#)." & vbNewLine, "")
            If lbl_Hinweis.Text.Contains("Sie können Positionen mit Angebotsmengen aufmessen (#)." & vbNewLine) = True Then lbl_Hinweis.Text = lbl_Hinweis.Text.Replace("Sie können Positionen mit Angebotsmengen aufmessen (#)." & vbNewLine, "")
        Else
            If tb_Rechenansatz.Text = "" Then
                Grid_Positionen_SelChange(Nothing, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Also serves as the common key router: the tablet helper and the formula editor call it with
    ''' a null sender and a fresh KeyEventArgs, so only KeyCode and Control are read. Any exception
    ''' raised by stepping past the first or last entry of a grid or combo box is ignored.
    ''' </summary>
    Private Sub tb_Rechenansatz_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Rechenansatz.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' Blank-only text is not submitted. After a takeover, the text is selected so the next
            ' formula replaces it.
            If tb_Rechenansatz.Text.Replace(" ", "").Length > 0 = True Then
                If but_Übernahme.Enabled = True Then
                    but_Übernahme_Click(Nothing, Nothing)
                    tb_Rechenansatz.Focus()
                    tb_Rechenansatz.SelectAll()
                End If
            End If
        ElseIf e.KeyCode = Keys.Up Then
            Try
                ' Up and Down move the position grid by one row; out-of-range indexes fall into
                ' the empty catch block.
                If Grid_Positionen.Enabled = True Then Grid_Positionen.Select(Grid_Positionen.RowSel - 1, 0)
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Down Then
            Try
                If Grid_Positionen.Enabled = True Then Grid_Positionen.Select(Grid_Positionen.RowSel + 1, 0)
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Home Then
            Try
                ' Home jumps to the first explanation entry: column 1 when the explanations are
                ' laid out horizontally, row 1 when bErläuterungenVertikal is set.
                If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, 1)
                If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(1, 0)
            Catch
            End Try

        ElseIf e.KeyCode = Keys.Left And e.Control = True Then
            ' Ctrl+Left steps one explanation back, along row 0 or column 0 depending on the
            ' layout.
            Try
                If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel - 1)
                If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel - 1, 0)
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Left And e.Control = False Then
            ' Without Ctrl, the arrow navigates only when the tablet setting is 1; otherwise it
            ' just moves the caret in the box.
            If objSettings.PROAUFM_TabletNaviOhneStrg = 1 Then
                Try
                    If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel - 1)
                    If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel - 1, 0)
                Catch
                End Try
            End If

        ElseIf e.KeyCode = Keys.Right And e.Control = True Then
            ' Ctrl+Right steps one explanation forward, mirroring Ctrl+Left.
            Try
                If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel + 1)
                If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel + 1, 0)
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Right And e.Control = False Then
            ' Same tablet-setting gate as plain Left, in the forward direction.
            If objSettings.PROAUFM_TabletNaviOhneStrg = 1 Then
                Try
                    If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel + 1)
                    If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel + 1, 0)
                Catch
                End Try
            End If

        ElseIf e.KeyCode = Keys.VolumeDown Then
            ' The volume keys act like Ctrl+Left and Ctrl+Right, so hardware buttons can step
            ' through the explanations.
            Try
                If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel - 1)
                If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel - 1, 0)
            Catch
            End Try
        ElseIf e.KeyCode = Keys.VolumeUp Then
            Try
                If bErläuterungenVertikal = False Then Grid_Erlaeuterungen.Select(0, Grid_Erlaeuterungen.ColSel + 1)
                If bErläuterungenVertikal = True Then Grid_Erlaeuterungen.Select(Grid_Erlaeuterungen.RowSel + 1, 0)
            Catch
            End Try

        ElseIf e.KeyCode = Keys.Prior Then 'Bild hoch für Vorherigen Titel
            Try
                ' PageUp moves to the previous title. PageDown below has no upper bound check and
                ' relies on the catch block at the last title.
                If cb_Titel.Enabled = True AndAlso cb_Titel.SelectedIndex > 0 Then cb_Titel.SelectedIndex -= 1
            Catch
            End Try
        ElseIf e.KeyCode = Keys.Next Then 'Bild runter für Nächsten Titel
            Try
                If cb_Titel.Enabled = True Then cb_Titel.SelectedIndex += 1
            Catch
            End Try

        ElseIf e.KeyCode = Keys.MediaStop Then
            Try
                ' The media keys choose the additional text: Stop returns to the first entry, and
                ' Previous and Next step through the list.
                cb_Zusatztext.SelectedIndex = 0
            Catch
            End Try
        ElseIf e.KeyCode = Keys.MediaPreviousTrack Then
            Try
                If cb_Zusatztext.SelectedIndex > 0 Then cb_Zusatztext.SelectedIndex -= 1
            Catch
            End Try
        ElseIf e.KeyCode = Keys.MediaNextTrack Then
            Try
                cb_Zusatztext.SelectedIndex += 1
            Catch
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Handles a button of the tablet input helper. If the formula editor exists and is visible,
    ''' the key goes to the editor; otherwise it edits the formula box directly, and each edit
    ''' triggers a new evaluation through TextChanged.
    ''' </summary>
    Private Sub TabletEingabehilfe_KeyPressed(e As Keys) Handles oEingabehilfe.butClicked
        Dim blnFormeleditorAktivieren As Boolean

        If oFormelsammlung Is Nothing Then
            blnFormeleditorAktivieren = False
        Else
            If oFormelsammlung.Visible = True Then
                blnFormeleditorAktivieren = True
            Else
                blnFormeleditorAktivieren = False
            End If
        End If

        If blnFormeleditorAktivieren = False Then
            Select Case e
                Case Keys.D0
                    ' Each character case follows this pattern: remove any selection, then append
                    ' at the end of the text rather than at the caret. For example, "12+34" with
                    ' "34" selected and key 5 becomes "12+", then "12+5".
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "0"
                Case Keys.D1
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "1"
                Case Keys.D2
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "2"
                Case Keys.D3
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "3"
                Case Keys.D4
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "4"
                Case Keys.D5
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "5"
                Case Keys.D6
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "6"
                Case Keys.D7
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "7"
                Case Keys.D8
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "8"
                Case Keys.D9
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "9"
                ' Separator and Decimal both append a comma, which TextChanged later turns into a
                ' dot for the parser.
                Case Keys.Separator
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= ","

                ' Operator and bracket keys use the same remove-selection-then-append pattern as
                ' the digits.
                Case Keys.Add
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "+"
                Case Keys.Subtract
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "-"
                Case Keys.Multiply
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "*"
                Case Keys.Divide
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "/"

                Case Keys.Decimal
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= ","
                Case Keys.OemOpenBrackets
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= "("
                Case Keys.OemCloseBrackets
                    If tb_Rechenansatz.SelectedText.Length > 0 = True Then
                        tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                    End If
                    tb_Rechenansatz.Text &= ")"

                Case Keys.Delete
                    ' Delete works like Backspace from the end when nothing is selected, or
                    ' removes the selection otherwise. For example, "2*3" becomes "2*", while a
                    ' single character such as "5" clears the box.
                    If tb_Rechenansatz.Text.Length >= 2 = True Then
                        If tb_Rechenansatz.SelectionLength = 0 Then
                            tb_Rechenansatz.Text = tb_Rechenansatz.Text.Substring(0, (tb_Rechenansatz.Text.Length - 1))
                        Else
                            tb_Rechenansatz.Text = tb_Rechenansatz.Text.Remove(tb_Rechenansatz.SelectionStart, tb_Rechenansatz.SelectionLength)
                        End If
                    Else
                        tb_Rechenansatz.Text = ""
                    End If
                Case Else
                    ' Every other key is passed on as a plain key press with no modifiers, so
                    ' helper arrows count as non-Ctrl and only navigate when the tablet setting is
                    ' 1.
                    tb_Rechenansatz_KeyDown(Nothing, New KeyEventArgs(e))
            End Select
        Else
            ' While the editor is visible, it consumes the helper's keys and the formula box is
            ' left untouched.
            oFormelsammlung.getKeyCodeExtern(e)
        End If

    End Sub

    Private Sub Formelsammlung_RechenansatzEmpfangen(e As String) Handles oFormelsammlung.returnRechenansatz
        ' A formula returned by the editor replaces the box text, and TextChanged evaluates it at
        ' once.
        tb_Rechenansatz.Text = e
    End Sub

    Private Sub Formelsammlung_butPressed(e As Keys) Handles oFormelsammlung.butClicked
        ' Buttons pressed in the editor reuse the navigation keys of the formula box.
        tb_Rechenansatz_KeyDown(Nothing, New KeyEventArgs(e))
    End Sub

    Private Sub but_Formel_Click(sender As Object, e As EventArgs) Handles but_Formel.Click
        ' Toggles the formula editor: a new instance is created when there is none or the previous
        ' one is hidden, and a visible one is closed.
        If oFormelsammlung Is Nothing Then
            oFormelsammlung = New frmFormeleditor
            oFormelsammlung.Show()
        Else
            If oFormelsammlung.Visible = False Then
                oFormelsammlung = New frmFormeleditor
                oFormelsammlung.Show()
                tb_Rechenansatz.Focus()
                tb_Rechenansatz.SelectAll()
            Else
                oFormelsammlung.Close()
            End If
        End If

        ' The editor's Visible property is false after Close, so the input helper is opened only
        ' when the editor has just been shown and the helper is missing or hidden.
        If oFormelsammlung.Visible = True Then
            If oEingabehilfe Is Nothing Then
                but_Eingabehilfe_Click(Nothing, Nothing)
            Else
                If oEingabehilfe.Visible = False Then but_Eingabehilfe_Click(Nothing, Nothing)
            End If
        End If


    End Sub


#End Region

End Class
