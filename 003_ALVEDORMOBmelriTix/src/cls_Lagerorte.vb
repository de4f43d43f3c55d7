''' <summary>
''' Describes a storage location with its name, owner, full path and part-unit flag, plus creation
''' and change stamps.
''' </summary>
Public Class cls_Lagerorte
    Public ID As Integer = -1
    Public Lagername As String = ""
    Public TeilEinheiten As Boolean = False
    Public AngelegtAm As DateTime
    Public AngelegtDurch As String = ""
    Public GeaendertAm As DateTime
    Public GeaendertDurch As String = ""
    Public Besitzer As Integer = -1
    Public PfadKomplett As String = ""
End Class
