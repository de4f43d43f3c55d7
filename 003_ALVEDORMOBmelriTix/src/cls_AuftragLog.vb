''' <summary>
''' Records one log line for an order: the time, the user, the text, and the MOBStatus before and
''' after, each -1 until set.
''' </summary>
Public Class cls_AuftragLog
    Public ID As Integer = -1
    Public fk_MontAuftragID As Integer = -1
    Public Zeitpunkt As Date
    Public Benutzer As String = ""
    Public LogEintrag As String = ""
    Public LogMOBStatusVorher As Integer = -1
    Public LogMOBStatusNachher As Integer = -1

End Class
