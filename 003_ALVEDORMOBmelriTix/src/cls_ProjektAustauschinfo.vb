''' <summary>
''' Holds three synchronisation timestamps for one project number as plain fields.
''' </summary>
Public Class cls_ProjektAustauschinfo
    Public ID As Integer = -1
    Public ProjNr As String = ""
    Public SyncKopfdaten As DateTime
    Public SyncAustauschDB As DateTime
    Public SyncArchiv As DateTime
End Class
