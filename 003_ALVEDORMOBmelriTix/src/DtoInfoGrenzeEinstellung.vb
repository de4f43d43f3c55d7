''' <summary>
''' Holds three integer thresholds, green, yellow and red, for one InfoGrenzeTyp kind.
''' </summary>
Public Class DtoInfoGrenzeEinstellung
    Public Enum InfoGrenzeTyp
        Ueberfaellig
        Vereintbart
        Stoerung
    End Enum

    Public GruenBis As Integer
    Public GelbBis As Integer
    Public RotAb As Integer
    Public Typ As InfoGrenzeTyp
End Class
