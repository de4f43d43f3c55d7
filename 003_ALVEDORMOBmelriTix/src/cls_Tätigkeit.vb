''' <summary>
''' Holds a named entry whose Kostenart starts at 19, with an initially empty list of Lohnarten.
''' </summary>
Public Class cls_Tätigkeit

    Public Id As Integer = -1
    Public Kostenart As Integer = 19
    Public Bezeichnung As String = ""
    Public Lohnarten As New Generic.List(Of Integer)

End Class
