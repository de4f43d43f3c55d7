' Plain data holder for one person record keyed by PersonalNr, which starts at -1, with entry and
' exit dates, user, article, device and stock identifiers.
Imports System.ComponentModel.DataAnnotations

Public Class cls_Monteur
    Public Property PersonalNr As Integer = -1
    Public Property Name As String = ""

    Public AdrKuerzel As String = ""
    Public Eintritt As DateTime
    Public Austritt As DateTime

    Public BenutzerID As String = ""
    Public PersArtikelNr As String = ""

    Public mobDeviceID As String = ""
    Public MobMonteurLager As String = ""

End Class
