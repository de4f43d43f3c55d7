''' <summary>
''' Minimum and maximum stock of one article at one store.
''' </summary>
Public Class cls_LagerBestand
    Public ID As Integer = -1
    Public LagerID As Integer = -1
    Public LagerNr As String = ""
    Public MinBestand As Double = 0.0
    Public MaxBestand As Double = 0.0
End Class
