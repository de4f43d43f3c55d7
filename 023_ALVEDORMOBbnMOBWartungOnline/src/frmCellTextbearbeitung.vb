' Modal-style dialog for editing one text, which the constructor loads into RTF_Box. The user can
' type or append text blocks from a lazily created clsTextbausteine window, whose events add text
' or control characters at the end of the box. The caller reads the public myTextWurdeÜbernommen
' after the dialog closes and uses myTextNew only when it is True.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBTextbausteine

Public Class frmCellTextbearbeitung

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    Private myText As String = ""
    Public myTextNew As String = ""
    ''' <summary>
    ''' Stays False unless the accept button is used, so closing the window any other way counts as
    ''' a cancel.
    ''' </summary>
    Public myTextWurdeÜbernommen As Boolean = False
    Private WithEvents myTextbausteine As clsTextbausteine

    Public Sub New(ByVal myObjSettings As clsSettings, ByVal myObjConnector As clsConnector, ByVal sMyText As String)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        objSettings = myObjSettings
        objConnector = myObjConnector
        myText = sMyText

        RTF_Box.Text = myText

    End Sub

    Private Sub frmPosTextbearbeitung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Focusing the box and placing the caret after the last character lets the user continue
        ' typing at the end of the existing text.
        RTF_Box.Select()
        RTF_Box.SelectionStart = Len(RTF_Box.Text)
    End Sub

    Private Sub frmPosTextbearbeitung_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releasing the WithEvents field detaches its event handlers as the dialog closes.
        myTextbausteine = Nothing
    End Sub

    Private Sub but_Übernahme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Übernahme.Click
        myTextNew = RTF_Box.Text
        myTextWurdeÜbernommen = True
        Me.Close()
    End Sub
    Private Sub but_Textbaustein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Textbaustein.Click
        ' The helper is created only on the first click; later clicks bring the existing text
        ' block window forward instead of opening a second one.
        If myTextbausteine Is Nothing Then
            myTextbausteine = New clsTextbausteine
            myTextbausteine.init(objSettings, objConnector)
            myTextbausteine.showTextbausteine(clsTextbausteine.AufrufOrt.WartungBerichtFreierText, False)
        Else
            myTextbausteine.bringToFront(clsTextbausteine.AufrufOrt.WartungBerichtFreierText, False)
        End If
    End Sub
    Private Sub but_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Abbrechen.Click
        myTextWurdeÜbernommen = False
        Me.Close()
    End Sub

    Private Sub myTextbausteine_Uebernahme(ByVal sender As Object, ByVal e As bnMOBTextbausteine.TextbausteinEventArgs) Handles myTextbausteine.TextbausteinRückgabe
        ' Chosen text blocks are always appended at the end of the box, whatever the caret
        ' position.
        RTF_Box.Text += e.Textauswahl
    End Sub
    Private Sub myTextbausteine_CtrlCharUebernahme(ByVal sender As Object, ByVal e As bnMOBTextbausteine.TextbausteinControlCharsEventArgs) Handles myTextbausteine.TextbausteinCtrlCharRückgabe
        ' A line break is appended, a backspace removes one trailing character, and any other
        ' control character is ignored. Because vbCrLf is two characters, "ab" plus a break has
        ' length 4, and one backspace leaves "ab" followed by a lone carriage return.
        Select Case e.ControlChar
            Case vbCrLf
                RTF_Box.Text += e.ControlChar
            Case vbBack
                If RTF_Box.Text.Length > 0 Then
                    RTF_Box.Text = RTF_Box.Text.Substring(0, RTF_Box.Text.Length - 1)
                End If
            Case Else
        End Select
    End Sub
End Class
