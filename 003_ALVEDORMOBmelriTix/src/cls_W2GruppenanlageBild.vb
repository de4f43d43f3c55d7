''' <summary>
''' Same fields and defaults as cls_W2AnlagenBild, but as a separate type.
''' </summary>
Public Class cls_W2GruppenanlageBild

    Public Id As Integer = -1

    Public Bezeichnung As String = ""

    Public Bild As String = ""

    Public fkAnlage As String = ""

    Public ContentType As String = ""

End Class
