''' <summary>
''' Per-employee values for one year. Every field, including the Decimal balances, starts at -1.
''' </summary>
Public Class cls_PersonalJahreswert
    Public ID As Integer = -1
    Public Jahreszahl As Integer = -1
    Public PersonalNummer As Integer = -1
    Public EBUrlaub As Decimal = -1
    Public EBKrank As Decimal = -1
    Public EBGleitzeit As Decimal = -1
    Public UrlaubsAnspruch As Decimal = -1
    Public UrlaubNeu As Decimal = -1
End Class
