''' <summary>
''' Pairs an article with a chosen quantity and the key fk_AZtID; Artikel stays Nothing until it is
''' assigned.
''' </summary>
Public Class cls_ArtikelAuswahl
    Public Menge As Decimal = 0
    Public Artikel As cls_Artikel
    Public fk_AZtID As Integer = -1
    Public _sParamIntern As String = ""
End Class
