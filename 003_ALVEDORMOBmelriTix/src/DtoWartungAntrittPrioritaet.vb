''' <summary>
''' Pairs an Id and a description with a colour stored as an Integer.
''' </summary>
Public Class DtoWartungAntrittPrioritaet
    Public Id As Integer
    Public Beschreibung As String
    Public Farbe As Integer
End Class
