' Builds a dialog that asks for the value of one placeholder, showing its description as the label
' and limiting input to the given length. The constructor looks in the description for a marker of
' the form "~(type#options)~": type 1 offers two radio buttons, 2 a numeric box, 3 a single-choice
' list and 4 a multi-choice list, and the marker is then cut from the label. Each aid's event
' handler writes its choice into tb_Platzhalter, which is disabled while an aid is shown. Without
' a working aid, a description containing "DATUM" gets today's date prefilled. Enter or the accept
' button closes the form.
Imports System.ComponentModel


Public Class frmPosPlatzhalter

    Public Sub New(ByVal iPlatzhalterLänge As Integer, ByVal sPlatzhalterBeschreibung As String, ByVal sPlatzhalterVorschlag As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.MaximumSize = New Size(450, 144)
        ' The base form is kept short for plain text entry; each aid type later raises the height
        ' to 470 so its group box fits.
        Me.Size = MaximumSize
        tb_Platzhalter.MaxLength = iPlatzhalterLänge
        lbl_PlatzhalterLänge.Text = "Max. " & iPlatzhalterLänge.ToString & " Zeichen"

        ' The suggestion is used only when it fits within the maximum length. MaxLength limits
        ' only typing, not text set in code.
        If sPlatzhalterVorschlag.Length <= iPlatzhalterLänge Then tb_Platzhalter.Text = sPlatzhalterVorschlag

        ' Set to True once an input aid has taken over the entry. While False, the plain text path
        ' at the end runs: date prefill, then focus and select-all on the text box.
        Dim bEingabe_Allgemein As Boolean = False


        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Parsen auf Hilfsindikatoren
        If sPlatzhalterBeschreibung.Contains("~(") And sPlatzhalterBeschreibung.Contains(")~") Then
            ' '~(1#1|2)~'
            Dim iStart As Integer = sPlatzhalterBeschreibung.IndexOf("~(") + 2
            ' IndexOf finds the first ")~". If it lies at or before the start of the content,
            ' iLaenge is not positive and the marker is left in the label untouched.
            Dim iEnde As Integer = sPlatzhalterBeschreibung.IndexOf(")~")
            Dim iLaenge As Integer = iEnde - iStart
            If iLaenge > 0 Then
                Dim sHilfe As String = sPlatzhalterBeschreibung.Substring(iStart, iLaenge)
                If sHilfe.Contains("#") Then
                    ' Exactly one "#" is required. With none or more than one, no aid is built and
                    ' the marker text stays in the description.
                    Dim sHilfeListe() As String = sHilfe.Split("#")
                    If sHilfeListe.Length = 2 Then
                        Select Case sHilfeListe(0)
                            Case "1"
                                'Auswahl von 2 Werten 
                                Me.MaximumSize = New Size(450, 470)
                                Me.Size = MaximumSize

                                gb_Eingabehilfe_Radiobutton.Visible = True
                                tb_Platzhalter.ReadOnly = True
                                ' The text box only mirrors the aid's choice, so direct typing is
                                ' blocked while an aid is visible.
                                tb_Platzhalter.Enabled = False


                                Dim sHilfe1() As String = sHilfeListe(1).Split("|")
                                ' With fewer than two options the radio buttons keep their
                                ' designer captions, and the flag stays False, so the plain text
                                ' path still runs afterwards.
                                If sHilfe1.Length >= 2 Then
                                    RadioButton1.Text = sHilfe1(0)
                                    RadioButton2.Text = sHilfe1(1)

                                    RadioButton1.Focus()
                                    bEingabe_Allgemein = True
                                End If


                            Case "2"
                                Me.MaximumSize = New Size(450, 470)
                                Me.Size = MaximumSize

                                gb_Eingabehilfe_Numerisch.Visible = True
                                tb_Platzhalter.ReadOnly = True
                                tb_Platzhalter.Enabled = False


                                Dim sHilfeFull As String = sHilfeListe(1)

                                If sHilfeFull.Contains(",") Then
                                    Dim sHilfeAnzahl() As String = sHilfeFull.Split(",")
                                    Dim iDecimalDigitsNR As Integer = 0
                                    ' The part after the comma gives the decimal places and the
                                    ' part before it the integer digits. For example, "4,2" yields
                                    ' DecimalDigits 2.
                                    Integer.TryParse(sHilfeAnzahl(1), iDecimalDigitsNR)
                                    NumericEditBox1.DecimalDigits = iDecimalDigitsNR

                                    Dim iMaxLengthNR As Integer = 6
                                    Decimal.TryParse(sHilfeAnzahl(0), iMaxLengthNR)

                                    'MaxLength ze Decimal / Zahlen
                                    If iDecimalDigitsNR > 0 Then
                                        ' One extra character is reserved for the decimal
                                        ' separator. For "4,2", MaxLength = 4 + 2 + 1 = 7, enough
                                        ' for "1234,56".
                                        NumericEditBox1.MaxLength = iMaxLengthNR + iDecimalDigitsNR + 1
                                    Else
                                        NumericEditBox1.MaxLength = iMaxLengthNR
                                    End If
                                Else
                                    Dim iMaxLengthNR As Integer = 6
                                    Decimal.TryParse(sHilfeFull, iMaxLengthNR)
                                    NumericEditBox1.MaxLength = iMaxLengthNR
                                End If
                                NumericEditBox1.Focus()
                                NumericEditBox1.SelectAll()
                                bEingabe_Allgemein = True

                            Case "3"
                                'Auswahlliste, eine Aussagen auswählbar
                                Me.MaximumSize = New Size(450, 470)
                                Me.Size = MaximumSize
                                gb_Eingabehilfe_Auswahl.Visible = True
                                tb_Platzhalter.ReadOnly = True
                                tb_Platzhalter.Enabled = False

                                ' Only one entry can be selected, so the selection handler writes
                                ' a single item. Type 4 below differs only in MultiSimple mode.
                                ListBox1.SelectionMode = SelectionMode.One

                                Dim sHilfeAuswahl() As String
                                ' Without a "|" the list holds a single option; an empty option
                                ' text leaves the list empty.
                                If sHilfeListe(1) <> "" Then
                                    sHilfeAuswahl = sHilfeListe(1).Split("|")

                                    For Each sHilfeAuswahlEntry As String In sHilfeAuswahl
                                        ListBox1.Items.Add(sHilfeAuswahlEntry)
                                    Next

                                End If
                                bEingabe_Allgemein = True

                            Case "4"
                                'Auswahlliste, mehrere Aussagen auswählbar
                                Me.MaximumSize = New Size(450, 470)
                                Me.Size = MaximumSize
                                gb_Eingabehilfe_Auswahl.Visible = True
                                tb_Platzhalter.ReadOnly = True
                                tb_Platzhalter.Enabled = False

                                ListBox1.SelectionMode = SelectionMode.MultiSimple

                                Dim sHilfeAuswahl() As String
                                If sHilfeListe(1) <> "" Then
                                    sHilfeAuswahl = sHilfeListe(1).Split("|")

                                    For Each sHilfeAuswahlEntry As String In sHilfeAuswahl
                                        ListBox1.Items.Add(sHilfeAuswahlEntry)
                                    Next

                                End If
                                bEingabe_Allgemein = True
                            Case Else
                                ' An unknown type keeps the plain text path. The marker is still
                                ' removed below, because removal follows the Select for any
                                ' two-part content.
                                bEingabe_Allgemein = False
                        End Select '2#Datum~
                        'Löschen Hilfesymbolik
                        Try
                            ' Removes the "~(" before the content, the content and the ")~" after
                            ' it. For "Farbe ~(1#rot|blau)~", iStart is 8 and iLaenge is 10, so
                            ' Remove(6, 14) leaves "Farbe ".
                            sPlatzhalterBeschreibung = sPlatzhalterBeschreibung.Remove(iStart - 2, iLaenge + 4) '~(3#1|2)~
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        lbl_Platzhalter.Text = sPlatzhalterBeschreibung & ":"

        If bEingabe_Allgemein = False Then
            'spezielle Eingabe
            If sPlatzhalterBeschreibung.ToUpper.Contains("DATUM") Then

                ' The date format is chosen by the allowed length: 10 gives "dd.MM.yyyy", 8 gives
                ' "dd.MM.yy" and 6 gives "dd.MM.". This replaces any suggestion. Other lengths
                ' keep the suggestion as it was.
                If iPlatzhalterLänge = 10 Then
                    tb_Platzhalter.Text = Date.Today.ToString("dd.MM.yyyy")
                ElseIf iPlatzhalterLänge = 8 Then
                    tb_Platzhalter.Text = Date.Today.ToString("dd.MM.yy")
                ElseIf iPlatzhalterLänge = 6 Then
                    tb_Platzhalter.Text = Date.Today.ToString("dd.MM.")
                End If

            End If

            tb_Platzhalter.Focus()
            tb_Platzhalter.SelectAll()

        End If


    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        ' Closing is the only action, so the entered value remains in tb_Platzhalter after the
        ' form closes.
        Me.Close()
    End Sub

    Private Sub tb_Platzhalter_KeyDown(ByVal sender As Object, e As KeyEventArgs) Handles tb_Platzhalter.KeyDown
        ' Keys.Enter and Keys.Return name the same key code, so either check catches the Enter key
        ' and accepts the entry.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then but_Übernehmen_Click(Nothing, Nothing)
    End Sub

    Private Sub tb_Platzhalter_TextChanged(sender As Object, e As EventArgs) Handles tb_Platzhalter.TextChanged
        ' Shows the current length next to the "Max. n Zeichen" label. This also updates when an
        ' aid writes the text.
        lbl_TextLaengeAktuell.Text = tb_Platzhalter.Text.Length.ToString
    End Sub


    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' Runs whenever this button's checked state changes, copying its caption into the result
        ' box.
        tb_Platzhalter.Text = RadioButton1.Text
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        tb_Platzhalter.Text = RadioButton2.Text
    End Sub

    Private Sub NumericEditBox1_ValueChanged(sender As Object, e As EventArgs) Handles NumericEditBox1.ValueChanged
        ' Keeps the result box in step with the numeric value as it changes.
        tb_Platzhalter.Text = NumericEditBox1.Value.ToString
    End Sub

    Private Sub NumericEditBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NumericEditBox1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            ' The value is copied again before closing, so the result box holds the number shown
            ' at the moment Enter is pressed.
            tb_Platzhalter.Text = NumericEditBox1.Value.ToString
            but_Übernehmen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub ListBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedValueChanged
        ' Rebuilds the text from scratch on every selection change, joining the selected items
        ' with ", ". Selecting "A" and "C" gives "A, C", and clearing the selection leaves it
        ' empty.
        tb_Platzhalter.Text = ""
        For iAnzS As Integer = 0 To ListBox1.SelectedItems.Count - 1
            If iAnzS > 0 Then tb_Platzhalter.Text &= ", "
            tb_Platzhalter.Text += ListBox1.SelectedItems(iAnzS)
        Next
    End Sub
End Class
