''' <summary>
''' Holds one holiday entry, with the date stored as a string and the times as DateTime.
''' </summary>
Public Class cls_Feiertag
    Public ID As Integer = -1
    Public Datum As String = ""
    Public Bezeichnung As String = ""
    Public vonUhrzeit As DateTime
    Public bisUhrzeit As DateTime
    Public Art As Integer = -1
End Class
