''' <summary>
''' Pairs a GrdNummer key with its text GrdInhalt; both start as empty strings.
''' </summary>
Public Class cls_GrdFeld
    Public GrdNummer As String = ""
    Public GrdInhalt As String = ""
End Class
