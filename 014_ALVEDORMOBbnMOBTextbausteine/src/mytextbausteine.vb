''' <summary>
''' Wraps the text-block form for callers: init stores the settings and connector, and
''' showTextbausteine and bringToFront pass them into each new form they create and show, modal or
''' modeless. initAndGetFormHandle instead returns a form with no control box and four buttons
''' disabled, for the caller to host. The form's two return events are re-raised unchanged to this
''' class's subscribers. When the form closes, it is disposed and the field is cleared, so the next
''' show call builds a fresh one.
''' </summary>
Public Class clsTextbausteine
    Implements ALVEDOR.MOB.melriTix.intMOB


    Friend objSettings As bnMOBBasis.clsSettings
    Friend objConnector As bnMOBBasis.clsConnector
    Friend WithEvents myFrmTextbausteine As frmTextbausteine

    Public Enum AufrufOrt
        _01_Ohne
        _02_Textposition
        _03_AusgefArbeiten
        _04_ArbeitErledigt
        _05_IntBemerkung
        _06_NeuanlageBetreff
        _07_NeuanlageIntBemerkung
        TextKontrolle
        WartungBerichtFreierText
        ' Namen, unter denen die Aufrufer dieselben Orte nennen
        Unbekannt = _01_Ohne : ArtikelPositionsText = _02_Textposition : Auftrag_SonstArbeiten_ausgeführte_Arbeiten = _03_AusgefArbeiten
        Auftrag_SonstArbeiten_Zusatz = _04_ArbeitErledigt : Betreff = _06_NeuanlageBetreff : Bemerkung = _07_NeuanlageIntBemerkung
    End Enum

    Public Function init(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector) As Boolean Implements ALVEDOR.MOB.melriTix.intMOB.init
        init = True
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Function

    Public Function initAndGetFormHandle(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, eAufrufOrt As AufrufOrt) As frmTextbausteine
        init(myObjSettings, myObjConnector)
        ' This path passes True as the last constructor argument, while both show paths pass
        ' False.
        myFrmTextbausteine = New frmTextbausteine(objSettings, objConnector, eAufrufOrt, True)
        myFrmTextbausteine.ControlBox = False
        myFrmTextbausteine.but_Übernahme.Enabled = False
        myFrmTextbausteine.but_Enter.Enabled = False
        myFrmTextbausteine.but_Space.Enabled = False
        myFrmTextbausteine.but_Backspace.Enabled = False


        Return myFrmTextbausteine

    End Function

    Public Sub showTextbausteine(eAufrufOrt As AufrufOrt, bModal As Boolean)
        ' The earlier form is closed first; assigning the WithEvents field then moves the event
        ' handlers to the new form.
        If Not myFrmTextbausteine Is Nothing Then
            myFrmTextbausteine.Close()
        End If
        myFrmTextbausteine = New frmTextbausteine(objSettings, objConnector, eAufrufOrt, False)
        If bModal = False Then
            myFrmTextbausteine.Show()
        ElseIf bModal = True Then
            ' ShowDialog blocks until the form closes, and the close handler has already set the
            ' field to Nothing by the time it returns.
            myFrmTextbausteine.ShowDialog()
        End If
    End Sub

    Public Sub bringToFront(eAufrufOrt As AufrufOrt, bModal As Boolean)
        If Not myFrmTextbausteine Is Nothing Then
            ' An existing form only gets its call location updated and brought forward; bModal is
            ' ignored here.
            myFrmTextbausteine.eAufrufAus = eAufrufOrt
            myFrmTextbausteine.BringToFront()
        Else
            myFrmTextbausteine = New frmTextbausteine(objSettings, objConnector, eAufrufOrt, False)
            If bModal = False Then
                myFrmTextbausteine.Show()
            Else
                myFrmTextbausteine.ShowDialog()
            End If
        End If

    End Sub

    Public Event TextbausteinRückgabe(sender As Object, e As TextbausteinEventArgs)
    Public Event TextbausteinCtrlCharRückgabe(sender As Object, e As TextbausteinControlCharsEventArgs)

    Private Sub On_Form_TextbausteinRückgabe(sender As Object, e As TextbausteinEventArgs) Handles myFrmTextbausteine.TextbausteinRückgabe
        RaiseEvent TextbausteinRückgabe(sender, e)

    End Sub

    Private Sub On_Form_TextbausteinCtrlCharRückgabe(sender As Object, e As TextbausteinControlCharsEventArgs) Handles myFrmTextbausteine.TextbausteinCtrlCharRückgabe
        RaiseEvent TextbausteinCtrlCharRückgabe(sender, e)
    End Sub

    Private Sub myFrmTextbausteine_Closed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles myFrmTextbausteine.FormClosed
        ' This runs on every close, so the field is Nothing afterwards and bringToFront creates a
        ' new form.
        myFrmTextbausteine.Dispose()
        myFrmTextbausteine = Nothing

    End Sub
End Class


''' <summary>
''' Carries the control string raised through TextbausteinCtrlCharRückgabe; the parameterless
''' constructor leaves it empty.
''' </summary>
Public Class TextbausteinControlCharsEventArgs

    Public ControlChar As String = ""
    Public Sub New()

    End Sub
    Public Sub New(sCtrlChar As String)
        Me.ControlChar = sCtrlChar
    End Sub

End Class
