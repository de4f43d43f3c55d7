''' <summary>
''' Holds one numbered project record with status, remarks, a commissioning text and date, and who
''' entered it and when.
''' </summary>
Public Class cls_ProjektNachtrag

    Public ProjNachtragID As String = ""
    Public ProjNr As String = ""
    Public Nachtrag As Integer = 0
    Public Status As Integer = 0
    Public Bemerkung As String = ""
    Public Beauftragt As String = ""

    Public UserErfasst As String = ""
    Public DatumErfasst As DateTime
    Public Hinweis As String = ""
    Public Datumbeauftragt As DateTime
End Class
