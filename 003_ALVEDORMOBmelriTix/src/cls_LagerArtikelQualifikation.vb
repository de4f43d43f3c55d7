''' <summary>
''' Holds the descriptive and stock-limit data of one stock article, including texts, unit, cost
''' type, prices and notes. It also carries creation and change stamps. Strings default to empty,
''' numbers to zero and tempLinkId to -1. The DateTime fields keep the type's default value until
''' they are set.
''' </summary>
Public Class cls_LagerArtikelQualifikation
    Public LagerNr As String = ""
    Public Kurztext1 As String = ""
    Public Kurztext2 As String = ""
    Public MengenEH As String = ""
    Public KoArt As Integer = 0
    Public MinBestand As Double = 0.0
    Public MaxBestand As Double = 0.0
    Public Infotext As String = ""
    Public DPreis As Double = 0.0
    Public UseSerienNrVerw As Integer = 0
    Public LagerHinweis As String = ""
    Public AdresseGH As String = ""
    Public ZustandMK As Integer = 0

    Public AngelegtAm As DateTime
    Public AngelegtDurch As String = ""
    Public GeaendertAm As DateTime
    Public GeaendertDurch As String = ""
    Public OptBestellmenge As Double = 0.0
    Public tempLinkId As Integer = -1
End Class
