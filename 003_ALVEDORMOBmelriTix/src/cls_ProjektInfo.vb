''' <summary>
''' Holds one typed info text of a project; the constructor empties every field.
''' </summary>
Public Class cls_ProjektInfo
    Public ProjInfoID As String
    Public ProjNr As String
    Public InfoType As String
    Public Info As String

    Public Sub New()
        ProjInfoID = ""
        ProjNr = ""
        InfoType = ""
        Info = ""
    End Sub
End Class
