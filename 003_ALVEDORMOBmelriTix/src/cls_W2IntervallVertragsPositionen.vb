''' <summary>
''' Data holder linking an fkIntervallId and an fkVertragsId to a PosKey, with audit user and date
''' fields.
''' </summary>
Public Class cls_W2IntervallVertragsPositionen

    Public Id As Integer = -1

    Public fkIntervallId As Integer = -1

    Public fkVertragsId As Integer = -1

    Public PosKey As String = ""

    Public ErfasstUser As String = ""

    Public ErfasstDatum As DateTime

    Public GeaendertUser As String = ""

    Public GeaendertDatum As DateTime

End Class
