''' <summary>
''' Data holder for an article line of a device, keyed by fkGeraeteId.
''' </summary>
Public Class cls_W2GeraeteArtikel

    Public Id As Integer = -1

    Public fkGeraeteId As Integer = -1

    Public Artikelart As Integer = -1

    Public Artikelnummer As String = ""

    Public Kurztext1 As String = ""

    Public Kurztext2 As String = ""

    Public Mengeneinheit As String = ""

    ''' <summary>
    ''' A Decimal cannot be Nothing, so this starts at 0, not at -1 like the ids.
    ''' </summary>
    Public Menge As Decimal = Nothing

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    Public GeaendertUser As String = ""

    Public GeaendertDatum As DateTime

End Class
