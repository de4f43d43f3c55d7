''' <summary>
''' Holds a special price for one article on a plant next to its Bruttopreis. GueltigBis has no
''' initializer and starts at Date.MinValue.
''' </summary>
Public Class cls_W2Sonderpreise
    Public Id As Integer = -1
    Public AnlagenNr As String = ""
    Public Anlagenart As Integer = -1
    Public Artikelnummer As String = ""
    Public Katalog As String = ""
    Public Kurztext1 As String = ""
    Public Kurztext2 As String = ""
    Public Mengeneinheit As String = ""
    Public Bruttopreis As Decimal = 0
    Public Sonderpreis As Decimal = 0
    Public GueltigBis As Date
End Class
