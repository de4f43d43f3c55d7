''' <summary>
''' Links an address number to a project, with a free remark.
''' </summary>
Public Class cls_ProjektAdresse
    Public AdressId As Integer = -1
    Public ProjNr As String = ""
    Public AdrNrGes As String = ""
    Public Bemerkung As String = ""

End Class
