''' <summary>
''' Builds a measurement formula as text from up to three values that the user enters into boxes.
''' Picking a template in lb_Formeln relabels and shows the matching input boxes through
''' SetBezeichner. Keys come in from outside through getKeyCodeExtern, which edits the box named by
''' iAktiveEingabe and then raises returnRechenansatz with the rebuilt formula after every key.
''' Enter steps through the visible boxes. After the last visible box it wraps back to the first box
''' and runs the enter button path, which raises butClicked(Keys.Enter). Window placement is loaded
''' from the registry on load and saved back on close, under one shared key.
''' </summary>
Public Class frmFormeleditor
    ''' <summary>
    ''' Number of the box (1 to 3) that receives incoming keys. SetBezeichner resets it to 1 and
    ''' selectNextTextBox advances it.
    ''' </summary>
    Private iAktiveEingabe As Integer = 1
    ''' <summary>
    ''' Carries the formula text built by generateFormel to whoever handles the event.
    ''' </summary>
    Event returnRechenansatz(ByVal sRechenansatz As String)
    ''' <summary>
    ''' Passes on keys this form does not handle itself, and Keys.Enter once input is finished.
    ''' </summary>
    Event butClicked(ByVal KeyCode As Keys)

    Private Sub frmFormeleditor_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Restores the window placement saved by FormClosed. Both calls use the same key string,
        ' so a change to one must be made to the other.
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmAufmassFormeleditor", True)

        ' Setting the index raises SelectedIndexChanged, so the boxes are labelled and box 1 is
        ' active before the first key arrives.
        lb_Formeln.SelectedIndex = 0
    End Sub

    Private Sub frmFormeleditor_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmAufmassFormeleditor", True)
    End Sub

    Private Sub lb_Formeln_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lb_Formeln.SelectedIndexChanged
        ' Each index must match the case with the same number in generateFormel. For example,
        ' index 6 shows Länge, Höhe and Tiefe, which generateFormel uses as (L + H) * 2 * T. Any
        ' other index leaves the labels as they were.
        Select Case lb_Formeln.SelectedIndex
            Case 0
                SetBezeichner("Länge", "Breite", "")
            Case 1
                SetBezeichner("Länge", "Höhe", "")
            Case 2
                SetBezeichner("Länge", "Breite", "")
            Case 3
                SetBezeichner("Länge", "Breite", "")
            Case 4
                SetBezeichner("Höhe", "Breite", "")
            Case 5
                SetBezeichner("Höhe", "Breite", "")
            Case 6
                SetBezeichner("Länge", "Höhe", "Tiefe")
            Case 7
                SetBezeichner("Breite", "Höhe", "Tiefe")
            Case 8
                SetBezeichner("Länge 1", "Länge 2", "Höhe")
            Case 9
                SetBezeichner("Kathete 1", "Kathete 2", "")
            Case 10
                SetBezeichner("Basis", "Höhe", "")
            Case 11
                SetBezeichner("Länge 1", "Länge 2", "Länge 3")
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' A label name that is empty hides both the label and its box. A box that is shown is cleared,
    ''' so switching templates throws away any values already typed.
    ''' </summary>
    Private Sub SetBezeichner(ByVal b1 As String, ByVal b2 As String, ByVal b3 As String)
        If b1 <> "" Then
            Label1.Text = b1 & ":"
            TextBox1.Text = ""
            Label1.Visible = True
            TextBox1.Visible = True
        Else
            Label1.Visible = False
            TextBox1.Visible = False
        End If

        If b2 <> "" Then
            Label2.Text = b2 & ":"
            TextBox2.Text = ""
            Label2.Visible = True
            TextBox2.Visible = True
        Else
            Label2.Visible = False
            TextBox2.Visible = False
        End If

        If b3 <> "" Then
            Label3.Text = b3 & ":"
            TextBox3.Text = ""
            Label3.Visible = True
            TextBox3.Visible = True
        Else
            Label3.Visible = False
            TextBox3.Visible = False
        End If

        ' After relabelling, input always restarts at box 1, which is marked green, and the Enter
        ' button highlight is cleared.
        TextBox1.Focus()
        TextBox1.BackColor = Color.LightGreen
        TextBox2.BackColor = Nothing
        TextBox3.BackColor = Nothing
        but_Enter.BackColor = Nothing
        iAktiveEingabe = 1
    End Sub

    ''' <summary>
    ''' Green marks the active box. but_Enter turns green when the next Enter will finish the input.
    ''' Example with two boxes: Enter in box 1 moves to box 2 and turns the button green because box
    ''' 3 is hidden. A second Enter returns to box 1 and runs but_Enter_Click. If box 1 is active
    ''' and box 2 is hidden, Enter does nothing here.
    ''' </summary>
    Private Sub selectNextTextBox()
        If iAktiveEingabe = 1 Then
            If TextBox2.Visible Then
                TextBox2.SelectAll()
                TextBox2.BackColor = Color.LightGreen
                TextBox1.BackColor = Nothing
                iAktiveEingabe = 2
                ' The button is highlighted only when box 2 is the last box shown.
                If TextBox3.Visible Then
                    but_Enter.BackColor = Nothing
                Else
                    ' With only two boxes, the next Enter finishes the input.
                    but_Enter.BackColor = Color.LightGreen
                End If
            End If
        ElseIf iAktiveEingabe = 2 Then
            If TextBox3.Visible Then
                TextBox3.SelectAll()
                TextBox3.BackColor = Color.LightGreen
                TextBox2.BackColor = Nothing
                iAktiveEingabe = 3
                but_Enter.BackColor = Color.LightGreen
            Else
                ' There is no third box, so this Enter wraps back to box 1 and completes the
                ' entry.
                TextBox1.SelectAll()
                TextBox1.BackColor = Color.LightGreen
                TextBox2.BackColor = Nothing
                iAktiveEingabe = 1
                but_Enter.BackColor = Nothing
                ' Passing Nothing for both arguments works because the handler does not read them.
                but_Enter_Click(Nothing, Nothing)
            End If
        ElseIf iAktiveEingabe = 3 Then
            ' Box 3 is always the last box, so Enter here always completes the entry.
            TextBox1.SelectAll()
            TextBox1.BackColor = Color.LightGreen
            TextBox3.BackColor = Nothing
            iAktiveEingabe = 1
            but_Enter.BackColor = Nothing
            but_Enter_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub selectPreviousTextBox()

    End Sub


    ''' <summary>
    ''' Applies a key sent from another component to the active box. If iAktiveEingabe is outside 1
    ''' to 3, tb stays Nothing.
    ''' </summary>
    Friend Sub getKeyCodeExtern(ByVal e As Keys)
        Dim tb As TextBox = Nothing

        Select Case iAktiveEingabe
            Case 1
                tb = TextBox1
            Case 2
                tb = TextBox2
            Case 3
                tb = TextBox3
            Case Else
        End Select

        ' Each character key first deletes the current selection and then appends at the end of
        ' the text, not at the caret. Example: in "12,5" with "12" selected, key D3 gives ",5" and
        ' then ",53". Because selectNextTextBox selects all the text, the first key typed in a
        ' newly reached box replaces its old value.
        Select Case e
            Case Keys.D0
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "0"
            Case Keys.D1
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "1"
            Case Keys.D2
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "2"
            Case Keys.D3
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "3"
            Case Keys.D4
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "4"
            Case Keys.D5
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "5"
            Case Keys.D6
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "6"
            Case Keys.D7
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "7"
            Case Keys.D8
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "8"
            Case Keys.D9
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "9"
            ' Both Separator and Decimal produce a comma, the decimal sign used in the formula
            ' strings.
            Case Keys.Separator
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += ","
            Case Keys.Add
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "+"
            Case Keys.Subtract
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "-"
            Case Keys.Multiply
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "*"
            Case Keys.Divide
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += "/"
            Case Keys.Decimal
                If tb.SelectedText.Length > 0 Then
                    tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                End If
                tb.Text += ","
            Case Keys.Delete
                ' With no selection, Delete removes the last character, so "2,5" becomes "2,".
                ' With a selection, it removes the selected text. A text of 0 or 1 characters is
                ' emptied.
                If tb.Text.Length >= 2 Then
                    If tb.SelectionLength = 0 Then
                        tb.Text = tb.Text.Substring(0, tb.Text.Length - 1)
                    Else
                        tb.Text = tb.Text.Remove(tb.SelectionStart, tb.SelectionLength)
                    End If
                Else
                    tb.Text = ""
                End If
            ' Moving on may also finish the input and raise butClicked through but_Enter_Click.
            Case Keys.Enter
                selectNextTextBox()
            Case Else
                ' Keys not handled here are forwarded unchanged.
                RaiseEvent butClicked(e)
        End Select
        ' The formula is rebuilt after every key, including Enter and forwarded keys.
        generateFormel()
    End Sub

    ''' <summary>
    ''' Joins the raw box texts into the chosen template without checking or evaluating them. Empty
    ''' boxes stay empty in the output, for example " * ". Example: index 0 with 3 and 2,5 gives "3
    ''' * 2,5".
    ''' </summary>
    Private Sub generateFormel()
        Dim s As String = ""

        Select Case lb_Formeln.SelectedIndex
            ' Fläche allgemein (L * B)
            Case 0
                s = TextBox1.Text & " * " & TextBox2.Text
                ' Wand (Wand: L * H)
            Case 1
                s = "Wand: " & TextBox1.Text & " * " & TextBox2.Text
                ' Decke (Decke: L * B)
            Case 2
                s = "Decke: " & TextBox1.Text & " * " & TextBox2.Text
                ' Fußboden (Fußboden: L * B)
            Case 3
                s = "Fussboden: " & TextBox1.Text & " * " & TextBox2.Text
                ' Fenster (Fenster: ./. H * B)
            Case 4
                s = "Fenster: ./. " & TextBox1.Text & " * " & TextBox2.Text
                ' Tür (Tür: ./. H * B)
            Case 5
                s = "Tür: ./. " & TextBox1.Text & " * " & TextBox2.Text
                ' Heizkörpernische (Heizkörper: ./. (L + H) * 2 * T)
            Case 6
                s = "Heizkörpernische: (" & TextBox1.Text & " + " & TextBox2.Text & ") * 2 * " & TextBox3.Text
                ' Leibung (Leibung: (B + H * 2) * T)
            Case 7
                ' The text is written as B + H * 2, so under normal precedence only H is doubled.
                ' Example: 1, 2 and 0,3 give "Leibung: (1 + 2 * 2 ) * 0,3".
                s = "Leibung: (" & TextBox1.Text & " + " & TextBox2.Text & " * 2 ) * " & TextBox3.Text
                ' Trapez ((L1 + L2) / 2 * H)
            Case 8
                ' Trapezoid: the mean of the two lengths times the height, for example 2, 4 and 3
                ' give "(2 + 4) / 2 * 3".
                s = "(" & TextBox1.Text & " + " & TextBox2.Text & ") / 2 * " & TextBox3.Text
                ' Dreieck rechtwinklig ((a * b) / 2)
            Case 9
                s = "(" & TextBox1.Text & " * " & TextBox2.Text & ") / 2 "
                ' Dreieck gleichschenklig (0,5 * c * h )
            Case 10
                s = "(0,5 * " & TextBox1.Text & " * " & TextBox2.Text & ")"
            Case 11

        End Select

        ' The event is raised even when s is empty.
        RaiseEvent returnRechenansatz(s)
    End Sub
    ''' <summary>
    ''' Reached both by a click and from selectNextTextBox. When Enter comes through
    ''' getKeyCodeExtern, the formula is therefore built twice: once here and once after the key is
    ''' handled.
    ''' </summary>
    Private Sub but_Enter_Click(sender As System.Object, e As System.EventArgs) Handles but_Enter.Click
        generateFormel()
        RaiseEvent butClicked(Keys.Enter)
    End Sub
End Class
