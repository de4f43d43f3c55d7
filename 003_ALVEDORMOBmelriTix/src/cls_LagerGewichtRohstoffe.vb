''' <summary>
''' Weight of one raw material in a stock article, keyed by a string id.
''' </summary>
Public Class cls_LagerGewichtRohstoffe
    Public RohstGewichtID As String = ""
    Public LagerNr As String = ""
    Public Rohstoff As String = ""
    Public Gewicht As Double = 0.0

End Class
