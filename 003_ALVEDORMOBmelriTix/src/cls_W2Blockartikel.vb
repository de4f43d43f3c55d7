''' <summary>
''' Data holder for one article line keyed by fkIntervallId, with quantity and audit fields.
''' </summary>
Public Class cls_W2Blockartikel
    Public Id As Integer = -1

    Public fkIntervallId As Integer = -1

    Public NrKz As String = ""

    Public Schluessel As String = ""

    Public Kurztext1 As String = ""

    Public Kurztext2 As String = ""

    Public Mengeneinheit As String = ""

    Public Menge As Decimal = -1

    Public KostenArt As Integer = 0

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    ''' <summary>
    ''' Spelled Geandert here, not Geaendert as in the other classes, so name-based mapping must use
    ''' this form.
    ''' </summary>
    Public GeandertUser As String = ""

    Public GeandertDatum As DateTime

End Class
