''' <summary>
''' Event data that carries an AdrNrGes string and an AbtNr integer; the one-argument constructor
''' leaves AbtNr at 0.
''' </summary>
Public Class AdressAuswahlOnlineEventArgs
    Inherits EventArgs

    Public AdrNrGes As String = ""
    Public AbtNr As Integer = 0

    Public Sub New(ByVal sAdrNrGes As String)
        AdrNrGes = sAdrNrGes
    End Sub

    Public Sub New(ByVal sAdrNrGes As String, ByVal iAbtNr As Integer)
        AdrNrGes = sAdrNrGes
        AbtNr = iAbtNr
    End Sub

End Class
