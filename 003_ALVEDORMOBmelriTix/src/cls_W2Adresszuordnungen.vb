''' <summary>
''' Plain data holders: a role kind (Id, text, StandardRolle starting True) and an address
''' assignment whose Rolle is an Integer and whose RolleStandardRolle starts False.
''' </summary>
Public Class cls_W2AdresszuordnungenArten

    Public Id As Integer = -1

    Public Rolle As String = ""

    Public StandardRolle As Boolean = True

End Class

Public Class cls_W2Adresszuordnungen

    Public Id As Integer = -1

    Public AnlagenNr As String = ""

    Public Anlagenart As Integer = -1

    Public AdrNrGes As String = ""

    Public Rolle As Integer = -1

    Public fkAnsprechpartnerId As Integer = -1

    Public RolleBezeichnung As String = ""

    Public RolleStandardRolle As Boolean = False

End Class
