' Wraps an article selection form so that a host can embed it or show it as its own window, using
' the settings and connector objects that init stores. The form's selection event is raised again
' to subscribers of this class. When the form closes, it is disposed and its reference cleared, so
' bringToFront opens a fresh one.
Imports ALVEDOR.MOB.melriTix

Public Class clsArtAuswahl
    Implements intMOB

    Friend objSettings As clsSettings
    Friend objConnector As clsConnector


    Public WithEvents myFrmArtAuswahl As frmArtAuswahl
    Public Event ArtikelAuswahlRückgabe(sender As Object, e As ArtAuswahlEventArgs)

    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean Implements intMOB.init
        Dim blnreturn As Boolean = True

        objSettings = myObjSettings
        objConnector = myObjConnector

        Return blnreturn
    End Function
    ''' <summary>
    ''' Calls init first because the form constructor receives the stored fields, then hides the
    ''' control box and disables the Übernahme button before returning the form.
    ''' </summary>
    Public Function initAndGetFormHandle(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As frmArtAuswahl
        init(myObjSettings, myObjConnector)
        myFrmArtAuswahl = New frmArtAuswahl(objSettings, objConnector, True)
        myFrmArtAuswahl.ControlBox = False
        myFrmArtAuswahl.but_Übernahme.Enabled = False
        Return myFrmArtAuswahl
    End Function

    Public Sub showArtAuswahl()
        ' Assigning the WithEvents field moves both event handlers to the new form, so an earlier
        ' form no longer forwards its events.
        myFrmArtAuswahl = New frmArtAuswahl(objSettings, objConnector, False)
        myFrmArtAuswahl.Show()
    End Sub

    Public Sub bringToFront()
        If myFrmArtAuswahl IsNot Nothing Then
            myFrmArtAuswahl.BringToFront()
        Else
            myFrmArtAuswahl = New frmArtAuswahl(objSettings, objConnector, False)
            myFrmArtAuswahl.Show()
        End If
    End Sub


    Private Sub On_Form_AuswahlRückgabe(sender As Object, e As ArtAuswahlEventArgs) Handles myFrmArtAuswahl.ArtikelAuswahlRückgabe
        RaiseEvent ArtikelAuswahlRückgabe(sender, e)
    End Sub

    Private Sub myFrmAuswahl_Closed(sender As Object, e As FormClosedEventArgs) Handles myFrmArtAuswahl.FormClosed
        ' Clearing the field makes bringToFront create a new form rather than act on a disposed
        ' one.
        myFrmArtAuswahl.Dispose()
        myFrmArtAuswahl = Nothing
    End Sub

End Class

Public Class ArtAuswahlEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Begins as an empty list for each new instance.
    ''' </summary>
    Public ArtikelAuswahl As New List(Of cls_ArtikelAuswahl)
End Class
