''' <summary>
''' Plain data holder for a wage type; LohnartID and VerarbMerker start at -1, the rating factor at
''' 1.
''' </summary>
Public Class cls_Lohnart
    Public Property LohnartID As Integer = -1
    Public Property Beschriftung As String = ""

    Public VerarbMerker As Integer = -1
    Public VerarbBez As String = ""

    Public BewertungsFaktor As Double = 1
    Public FixBetrag As Decimal = 0
    Public Unproduktiv As Boolean = False

    Public Inaktiv As Boolean = False

End Class
