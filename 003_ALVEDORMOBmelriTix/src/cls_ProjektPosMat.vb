''' <summary>
''' Holds one material entry of a project position as plain fields: keys, article, quantities, net
''' values, cost type and unit.
''' </summary>
Public Class cls_ProjektPosMat

    Public PosKey As String = ""
    Public ArtNr As String = ""
    Public PosArt As String = ""
    Public Menge As Double = 0

    Public MengeNetto As Double = 0

    Public NettoMat As Decimal = 0
    Public NettoRohst As Decimal = 0
    Public SatzSZ As String = ""
    Public KoArt As Integer = 0
    Public ProjNr As String = ""
    Public Einheit As String = ""

    Public PosMatID As Integer = 0
End Class
