''' <summary>
''' Holds the quantity side of a stock article at one storage location. This covers current and
''' inventory stock, valuation price, book value, last in and out dates and three free info strings.
''' Ids start at -1.
''' </summary>
Public Class cls_LagerArtikelQuantifikation
    Public ID As Integer = -1
    Public LagerortID As Integer = -1
    Public LagerNr As String = ""
    Public TE As Integer = 0
    Public LagerBestand As Double = 0.0
    Public InventurBestand As Double = 0.0
    Public BewertPreis As Double = 0.0
    Public DateLastIn As DateTime
    Public DateLastOut As DateTime
    Public InventurDatum As DateTime
    Public InventurBestandStichtag As Double = 0.0
    Public BuchWert As Double = 0.0
    Public Info1 As String = ""
    Public Info2 As String = ""
    Public Info3 As String = ""
End Class
