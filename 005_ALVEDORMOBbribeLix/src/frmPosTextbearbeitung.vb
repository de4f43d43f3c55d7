' A modal editor for the long text of one position, opened by passing settings, a connector and
' the position to the constructor. The constructor accepts only positions whose PosSaKZ is "B" or
' "P". It loads the text as RTF when it starts with "{\rtf" and as plain text otherwise, and it
' records which of the two was detected. After the form closes, the caller reads the public
' fields: myPosWurdeÜbernommen tells whether to apply the result, and myPosIsRTF selects
' myPosRTFText or myPosText. A text-snippet component raises events that append text to the box,
' and a dialog fills in placeholders in that text first.
Imports System.Windows.Forms.DialogResult
Imports ALVEDOR.MOB.melriTix.modStrings

Public Class frmPosTextbearbeitung
    Private objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Private objConnector As ALVEDOR.MOB.melriTix.clsConnector
    Private myPos As ALVEDOR.MOB.melriTix.cls_Position

    ''' <summary>
    ''' These public fields are the form's result. Only the field matching myPosIsRTF is refreshed
    ''' from the box on Übernahme.
    ''' </summary>
    Public myPosText As String = ""
    Public myPosIsRTF As Boolean = False
    Public myPosRTFText As String = ""
    Public myPosWurdeÜbernommen As Boolean = False

    ''' <summary>
    ''' Declared WithEvents so its TextbausteinRückgabe and TextbausteinCtrlCharRückgabe events
    ''' reach the handlers below. It is created lazily on the first snippet click.
    ''' </summary>
    Private WithEvents myTextbausteine As ALVEDOR.MOB.bnMOBTextbausteine.clsTextbausteine

    Public Sub New(ByVal myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByVal myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, ByVal oMyPos As ALVEDOR.MOB.melriTix.cls_Position)

        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        myPos = oMyPos

        If myPos.PosSaKZ = "B" Then
            If myPos.PosLText IsNot Nothing Then
                If myPos.PosLText.StartsWith("{\rtf") Then
                    myPosIsRTF = True
                    myPosRTFText = myPos.PosLText

                    RTF_Box.Rtf = myPos.PosLText
                Else
                    myPosIsRTF = False
                    myPosText = myPos.PosLText

                    RTF_Box.Text = myPos.PosLText
                End If
            End If
        ElseIf myPos.PosSaKZ = "P" Then
            ' The check is case-insensitive and starts at the fifth character, so an article
            ' number of "1234Check01" matches. The length check keeps Substring(4) from throwing
            ' on short numbers.
            If myPos.PosArtNr IsNot Nothing AndAlso myPos.PosArtNr.Length > 4 AndAlso myPos.PosArtNr.Substring(4).ToUpper.StartsWith("CHECK") Then
                If myPos.PosLText IsNot Nothing Then
                    If myPos.PosLText.StartsWith("{\rtf") Then
                        myPosIsRTF = True
                        myPosRTFText = myPos.PosLText

                        RTF_Box.Rtf = myPos.PosLText
                    Else
                        myPosIsRTF = False
                        myPosText = myPos.PosLText

                        RTF_Box.Text = myPos.PosLText
                    End If
                Else
                    ' With no text, the position's text becomes an empty string and is marked as
                    ' RTF, so Übernahme later stores the box's RTF markup.
                    myPos.PosLText = ""
                    myPosIsRTF = True
                    myPosRTFText = myPos.PosLText
                    RTF_Box.Rtf = myPos.PosLText
                End If
            Else
                'Es ist eine Position, die zwar SaKz P ist, aber nicht die Checklisten Artikelnummer hat
                'Behandlungsweise wie bei Textbausteinen, nur die Übernahme- und Textbausteinbuttons disablen
                but_Übernahme.Enabled = False
                but_Textbaustein.Enabled = False

                If myPos.PosLText IsNot Nothing Then
                    If myPos.PosLText.StartsWith("{\rtf") Then
                        myPosIsRTF = True
                        myPosRTFText = myPos.PosLText

                        RTF_Box.Rtf = myPos.PosLText
                    Else
                        myPosIsRTF = False
                        myPosText = myPos.PosLText

                        RTF_Box.Text = myPos.PosLText
                    End If
                Else
                    myPos.PosLText = ""
                    myPosIsRTF = True
                    myPosRTFText = myPos.PosLText
                    RTF_Box.Rtf = myPos.PosLText
                End If
            End If
        Else
            ' For any other PosSaKZ, construction ends here. The public fields keep their
            ' defaults, so myPosWurdeÜbernommen stays False.
            MessageBox.Show("Die übergebene Position ist keine Textposition und beinhaltet auch keine Checkliste.")
            Me.Close()
            MyBase.Dispose()
            Exit Sub
        End If

    End Sub

    Private Sub frmPosTextbearbeitung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Hier den Fokus auf den Cursor setzen und ENDE wählen.
        RTF_Box.Select()
        ' Places the caret after the last character so typing continues at the end of the loaded
        ' text.
        RTF_Box.SelectionStart = Len(RTF_Box.Text)

    End Sub

    Private Sub frmPosTextbearbeitung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Assigning Nothing to a WithEvents variable detaches its event handlers, so the snippet
        ' component no longer writes into this form.
        myTextbausteine = Nothing

    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click

        ' Keeps the format detected in the constructor, so plain text is returned as plain text
        ' without RTF markup.
        If myPosIsRTF = True Then
            myPosRTFText = RTF_Box.Rtf
        Else
            myPosText = RTF_Box.Text
        End If

        myPosWurdeÜbernommen = True
        Me.Close()

    End Sub

    Private Sub but_Textbaustein_Click(sender As Object, e As EventArgs) Handles but_Textbaustein.Click

        ' Only one snippet component is created per form. Later clicks bring that same instance to
        ' the front instead of creating another.
        If myTextbausteine Is Nothing Then
            myTextbausteine = New bnMOBTextbausteine.clsTextbausteine

            myTextbausteine.init(objSettings, objConnector)
            myTextbausteine.showTextbausteine(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.ArtikelPositionsText, False)

        Else
            myTextbausteine.bringToFront(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.ArtikelPositionsText, False)
        End If

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click

        myPosWurdeÜbernommen = False
        Me.Close()

    End Sub

    Private Sub myTextbausteine_Uebernahme(sender As Object, e As ALVEDOR.MOB.bnMOBTextbausteine.TextbausteinEventArgs) Handles myTextbausteine.TextbausteinRückgabe

        Dim strText = e.Textauswahl


        'Rücken wir gleich die Textplatzhalter na.
        Dim intCount As Int32 = 0
        ' Placeholders have the form "{[number;note]}". For "Dear {[1;Name]},", intStart is 7 and
        ' intEnde is 13, giving "1;Name". A dialog opens for number 1 with the note "Name", and
        ' the whole "{[1;Name]}" is replaced by what was typed. A placeholder that is not resolved
        ' leaves "{[" in the text. The counter stops the loop after 101 passes in that case.
        Do While strText.Contains("{[") = True And intCount <= 100
            If strText.Contains("{[") = True And strText.Contains("]}") Then

                Dim intStart As Int32 = strText.IndexOf("{[") + 2
                Dim intEnde As Int32 = strText.IndexOf("]}")
                Dim intLänge As Int32 = intEnde - intStart
                If intLänge > 0 Then
                    Dim strPlatzhalter As String = strText.Substring(intStart, intLänge)

                    If strPlatzhalter.Contains(";") = True Then
                        Dim PH_Array As String() = strPlatzhalter.Split(";"c)

                        Dim intNr As Int32 = -1
                        Dim strNote As String = ""
                        If Int32.TryParse(PH_Array(0), intNr) Then
                            strNote = PH_Array(1)

                            If strNote.Length >= 0 Then
                                Using frmPosPH As New frmPosPlatzhalter(intNr, strNote, "")


                                    frmPosPH.ShowDialog()


                                    Dim strInhalt = frmPosPH.tb_Platzhalter.Text
                                    ' String.Replace substitutes every identical occurrence, so a
                                    ' repeated placeholder is answered once.
                                    strText = strText.Replace(strText.Substring(intStart - 2, intLänge + 4), strInhalt)

                                End Using
                            End If
                        End If
                    End If
                End If
            End If
            intCount += 1
        Loop

        ' The text is appended at the end of the box, wherever the caret is.
        RTF_Box.AppendText(strText)

    End Sub
    Private Sub myTextbausteine_CtrlCharUebernahme(sender As Object, e As ALVEDOR.MOB.bnMOBTextbausteine.TextbausteinControlCharsEventArgs) Handles myTextbausteine.TextbausteinCtrlCharRückgabe
        Dim myChar = e.ControlChar

        ' Only a newline or a backspace is handled. A newline is appended, and a backspace deletes
        ' the last character of the box if there is one. Any other character is ignored.
        Select Case myChar
            Case Is = vbNewLine
                RTF_Box.AppendText(e.ControlChar)
            Case Is = vbBack
                If RTF_Box.Text.Length > 0 Then
                    RTF_Box.Select(RTF_Box.Text.Length - 1, 1)
                    RTF_Box.SelectedText = ""
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub RTF_Box_KeyDown(sender As Object, e As KeyEventArgs) Handles RTF_Box.KeyDown
        ' Ctrl+D stamps the user ID and the current time, e.g. "ID 05.03.2024 14:07: ", as a new
        ' first line. It does nothing when the box is disabled or read-only.
        If e.KeyCode = Keys.D And e.Control = True Then
            If RTF_Box.Enabled = True And RTF_Box.ReadOnly = False Then
                Dim strToInsert As String = objSettings.ALVEDORUserID & " " & Date.Now.ToString("dd.MM.yyyy HH:mm") & ": "
                RTF_Box.SelectionStart = 0
                RTF_Box.SelectionLength = 0
                RTF_Box.SelectedText = strToInsert & vbNewLine
                ' Moves the caret to just after the stamp, before the inserted line break, so the
                ' note is typed on the stamped line.
                RTF_Box.SelectionStart = strToInsert.Length
                RTF_Box.ScrollToCaret()
            End If
        End If
    End Sub

End Class
