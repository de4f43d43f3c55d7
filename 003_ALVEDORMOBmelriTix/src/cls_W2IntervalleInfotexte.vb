''' <summary>
''' Link record holding an fkIntervallId with a TextKey string.
''' </summary>
Public Class cls_W2IntervalleInfotexte

    Public Id As Integer = -1

    Public fkIntervallId As Integer = -1

    Public TextKey As String = ""

End Class
