' A date range with the wage types used on weekdays, Saturdays, and Sundays or holidays.
Namespace Klassen_Objekte

    Public Class LohnartenSplit
        Public Property Von As DateTime
        Public Property Bis As DateTime
        Public Property WochentagLohnart As String
        Public Property SamstagLohnart As String
        Public Property SonnFeiertagLohnart As String
    End Class

End Namespace
