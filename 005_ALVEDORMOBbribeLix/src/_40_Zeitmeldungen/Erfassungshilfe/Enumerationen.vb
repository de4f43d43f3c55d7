' Distinguishes weekdays, Saturdays and Sundays or holidays, and separates working time from break
' time.
Namespace _40_Zeitmeldungen.Erfassungshilfe
    Public Enum DayType
        Wochentag
        Samstag
        SonnFeiertag
    End Enum

    Public Enum ArbeitszeitArt

        Arbeitszeit
        Pausenzeit

    End Enum
End Namespace
