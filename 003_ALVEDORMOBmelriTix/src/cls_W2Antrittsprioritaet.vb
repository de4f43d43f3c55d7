''' <summary>
''' Data holder for a priority entry; Kennziffer and Farbe start at -1.
''' </summary>
Public Class cls_W2AntrittsPrioritaet

    Public Kennziffer As Integer = -1

    Public Beschreibung As String = ""

    Public Farbe As Integer = -1

End Class
