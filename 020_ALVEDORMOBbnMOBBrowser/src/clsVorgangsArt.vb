''' <summary>
''' Codes of the kind of record (VorgangsArt) an order belongs to, as stored with the order:
''' REGIE 0, PROJEKT 1, WARTUNGSAUFTRAG 2, SONSTIGE 3.
''' </summary>
Public Class clsVorgangsArt
    Public Const REGIE As Integer = 0
    Public Const PROJEKT As Integer = 1
    Public Const WARTUNGSAUFTRAG As Integer = 2
    Public Const SONSTIGE As Integer = 3
End Class
