''' <summary>
''' Pairs an integer Id, default -1, with the Art text.
''' </summary>
Public Class cls_W2LogbuchArt
    Public Id As Integer = -1
    Public Art As String = ""
End Class
