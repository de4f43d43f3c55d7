' Provides a dialog for editing one text, either as RTF or as plain text, and hands the result
' back to the caller through public fields. The constructor fixes the mode from the incoming text,
' and the accept button writes the box content back in that same mode before closing. A text-block
' picker is created on the first button click, reused afterwards and released when the form
' closes. Its events append chosen blocks, after placeholders are filled through a dialog, or
' apply control characters to the end of the box.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBTextbausteine

Public Class frmTextbearbeitung
    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private myText As String = ""
    ''' <summary>
    ''' These public fields are the dialog's output, read by the caller after closing;
    ''' myPosWurdeÜbernommen tells whether the user accepted.
    ''' </summary>
    Public myPosText As String = ""
    Public myPosIsRTF As Boolean = False
    Public myPosRTFText As String = ""
    Public myPosWurdeÜbernommen As Boolean = False

    Public Sub New(myObjSettings As clsSettings,
                   myObjConnector As clsConnector,
                   ByVal sMyText As String) 'Konstruktor mit initialwerten

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector

        myText = sMyText

        'Als RTF oder als Text?
        If myText IsNot Nothing Then
            ' Only a leading "{\rtf" selects RTF mode; any other text, including RTF with leading
            ' spaces, is loaded as plain text.
            If myText.StartsWith("{\rtf") Then
                myPosIsRTF = True
                myPosRTFText = myText
                RTF_Box.Rtf = myText
            Else
                myPosIsRTF = False
                myPosText = myText
                RTF_Box.Text = myText
            End If
        End If

    End Sub

    Private Sub frmPosTextbearbeitung_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        RTF_Box.Select()
        ' Places the caret after the last character so typing continues at the end.
        RTF_Box.SelectionStart = Len(RTF_Box.Text)

    End Sub

    Private Sub frmPosTextbearbeitung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Dropping the picker reference means a reopened form builds a fresh picker on the next
        ' click.
        myTextbausteine = Nothing

    End Sub

    Public Sub setReadOnly()

        'Deaktivieren der Steuerelemente TB-Auswahl und Scrollbuttons
        but_Textbaustein.Enabled = False
        RTF_Box.ReadOnly = True

    End Sub

    Private Sub but_Übernahme_Click(sender As Object, e As EventArgs) Handles but_Übernahme.Click

        ' The mode chosen in the constructor decides which result field is filled, so only one of
        ' them ever holds the edited text.
        If myPosIsRTF = True Then
            myPosRTFText = RTF_Box.Rtf
        Else
            myPosText = RTF_Box.Text
        End If
        myPosWurdeÜbernommen = True
            Me.Close()

    End Sub

    Private Sub but_Textbaustein_Click(sender As Object, e As System.EventArgs) Handles but_Textbaustein.Click
        ' The picker is built and initialised once; later clicks only bring the existing one to
        ' the front.
        If myTextbausteine Is Nothing Then
            myTextbausteine = New clsTextbausteine
            myTextbausteine.init(objSettings, objConnector)
            myTextbausteine.showTextbausteine(clsTextbausteine.AufrufOrt.TextKontrolle, False)
        Else
            myTextbausteine.bringToFront(clsTextbausteine.AufrufOrt.TextKontrolle, False)
        End If
    End Sub

    Private WithEvents myTextbausteine As clsTextbausteine

    Private Sub but_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles but_Abbrechen.Click

        myPosWurdeÜbernommen = False
        Me.Close()

    End Sub


    Private Sub myTextbausteine_Uebernahme(sender As Object, e As TextbausteinEventArgs) Handles myTextbausteine.TextbausteinRückgabe

        Dim myTextauswahl As String = e.Textauswahl

        'Abfragen nach Platzhaltern-----------------------------------
        Dim iCounter As Integer = 0

        ' The cap of 101 passes ends the loop when a placeholder is never replaced, for example
        ' one without ";" or with a non-numeric length, or when "]}" comes before "{[".
        While (myTextauswahl.Contains("{[")) And (iCounter <= 100)
            iCounter += 1

            If (myTextauswahl.Contains("{[")) And (myTextauswahl.Contains("]}")) Then
                ' For "Ort: {[10;Bonn]}" this takes params "10;Bonn", giving length 10 and default
                ' "Bonn".
                Dim iStart As Integer = myTextauswahl.IndexOf("{[") + 2
                Dim iStop As Integer = myTextauswahl.IndexOf("]}")
                Dim iLength As Integer = iStop - iStart
                Dim myParams As String = ""

                If iLength > 0 Then
                    'Parameterstring entnehmen
                    myParams = myTextauswahl.Substring(iStart, iLength)

                    'Fester Platzhalter
                    If myParams.Contains(";") Then
                        Dim myZeichen = myParams.Split(";"c)
                        Dim iZeichen As Integer = -1   'Anzahl Zeichen
                        Dim sDefault As String = ""
                        If Integer.TryParse(myZeichen(0), iZeichen) Then
                            sDefault = myZeichen(1)

                            'myPlatzhalter mit Anzahl Zeichen und Default-Wert aufrufen
                            If sDefault.Length >= 0 Then
                                Using myPlatzhalter As New frmPosPlatzhalter(iZeichen, sDefault, "")
                                    myPlatzhalter.ShowDialog()
                                    Dim sNewText As String = myPlatzhalter.tb_Platzhalter.Text
                                    ' Removes the whole "{[...]}" marker including its four
                                    ' bracket characters; Replace also swaps every identical
                                    ' marker elsewhere in the text at once.
                                    myTextauswahl = myTextauswahl.Replace(myTextauswahl.Substring(iStart - 2, iLength + 4), sNewText)
                                End Using
                            End If
                        End If
                    End If
                End If
            End If
        End While

        'AbBausteinEinsetzen
        RTF_Box.AppendText(myTextauswahl)
    End Sub

    Private Sub myTextbausteine_CtrlCharUebernahme(sender As Object, e As TextbausteinControlCharsEventArgs) Handles myTextbausteine.TextbausteinCtrlCharRückgabe
        Select Case e.ControlChar
            Case vbCrLf
                RTF_Box.AppendText(e.ControlChar)
            Case vbBack
                If RTF_Box.Text.Length > 0 Then
                    ' Backspace from the picker deletes the last character of the box, not the
                    ' character before the caret.
                    RTF_Box.Select(RTF_Box.Text.Length - 1, 1)
                    RTF_Box.SelectedText = ""
                End If
            Case Else
        End Select
    End Sub

    Private Sub RTF_Box_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTF_Box.KeyDown

        If (e.KeyCode = Keys.D) And (e.Control = True) Then
            If (RTF_Box.Enabled = True) And (RTF_Box.ReadOnly = False) Then
                ' Ctrl+D builds a header of user ID and current time, such as "ABC 05.03.2024
                ' 14:30: ".
                Dim myHeader As String = objSettings.ALVEDORUserID + " " + Date.Now.ToString("dd.MM.yyyy HH:mm") + ": "

                ' The header goes on a new first line and the caret is left right after it, ready
                ' for typing.
                RTF_Box.Select(0, 0)
                RTF_Box.SelectedText = myHeader + vbNewLine
                RTF_Box.SelectionStart = myHeader.Length
                RTF_Box.ScrollToCaret()
            End If
        End If

    End Sub

End Class
