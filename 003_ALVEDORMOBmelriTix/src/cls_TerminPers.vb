'######################################################################################################################
'Klasse TerminPersonen: beinhaltet personen- oder ressourcenabhängige Informationen eines Termins (auch bei Terminserien)
'######################################################################################################################
''' <summary>
''' Integer fields default to -1 and PersNr stays empty until filled.
''' </summary>
Public Class cls_TerminPers
    Public ID As Integer = -1
    Public fkTerminId As Integer = -1
    Public PersNr As String = ""
    Public PersArt As Integer = -1

End Class
