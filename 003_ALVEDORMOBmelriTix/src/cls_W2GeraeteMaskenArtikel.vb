''' <summary>
''' Data holder for an article line of a device template, shaped like cls_W2GeraeteArtikel but keyed
''' by fkGeraeteMaskenId.
''' </summary>
Public Class cls_W2GeraeteMaskenArtikel


    Public Id As Integer = -1

    Public fkGeraeteMaskenId As Integer = -1

    Public Artikelart As Integer = -1

    Public Artikelnummer As String = ""

    Public Kurztext1 As String = ""

    Public Kurztext2 As String = ""

    Public Mengeneinheit As String = ""

    ''' <summary>
    ''' Decimal Nothing is 0.
    ''' </summary>
    Public Menge As Decimal = Nothing

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    Public GeaendertUser As String = ""

    Public GeaendertDatum As DateTime

End Class
