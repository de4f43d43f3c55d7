''' <summary>
''' Link record holding one fkIntervallId and one fkGeraeteId, both starting at -1.
''' </summary>
Public Class cls_W2IntervalleGeraete

    Public Id As Integer = -1

    Public fkIntervallId As Integer = -1

    Public fkGeraeteId As Integer = -1

End Class
