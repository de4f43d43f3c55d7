''' <summary>
''' Lets the user pick a function: each button handler stores Inventur or AllgClient in the public
''' myAuswahl and closes. Any other close keeps the prior value, which is Abbruch on a new form.
''' </summary>
Public Class frmLagerAuswahlFunktion
    Enum Lageranwendung
        Abbruch = 0
        Inventur = 1
        AllgClient = 2
    End Enum

    Public myAuswahl As Lageranwendung = Lageranwendung.Abbruch

    Private Sub but_LagerInventur_Click(sender As Object, e As EventArgs) Handles but_LagerInventur.Click
        myAuswahl = Lageranwendung.Inventur
        Me.Close()
    End Sub

    Private Sub BnMOBButton1_Click(sender As Object, e As EventArgs) Handles BnMOBButton1.Click
        myAuswahl = Lageranwendung.AllgClient
        Me.Close()
    End Sub
End Class
