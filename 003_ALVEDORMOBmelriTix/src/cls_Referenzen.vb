''' <summary>
''' A reference record holding a number string, an integer link id and a type.
''' </summary>
Public Class cls_Referenzen
    Public Nummer As String = ""
    Public LinkId As Integer = 0
    Public Typ As Integer = 0
End Class
