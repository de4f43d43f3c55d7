''' <summary>
''' A plain record pairing a GHNr with a LagerNr and an integer sort position.
''' </summary>
Public Class cls_Lager2GH
    Public GHNr As String = ""
    Public LagerNr As String = ""
    Public SortID As Integer = 0
End Class
