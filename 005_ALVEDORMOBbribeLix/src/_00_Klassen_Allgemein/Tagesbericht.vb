' Holds the data of a daily report: header values such as weather, headcount and working hours,
' plus rows each combining working time, staff member and wage type.
Imports ALVEDOR.MOB.melriTix

Namespace _00_Klassen_Allgemein
Public Class Tagesbericht

    Public Property Wetter As String
    Public Property Temperatur As String
    Public Property AnordnungFachbauleitung As String
    Public Property Regiearbeiten As String
    Public Property AnzahlBeschaeftigte As Integer
    Public Property GesamtArbeitszeitProduktiv As Double
    Public Property GesamtArbeitszeit As Double

    ''' <summary>
    ''' Starts as an empty list, so rows can be added straight away.
    ''' </summary>
    Public Property Datenzeilen As New List(Of Tagesberichtzeile)

End Class
Public Class Tagesberichtzeile
    Public Property Arbeitszeit As New cls_Arbeitszeit
    Public Property Personal As New cls_Monteur
    Public Property Lohnart As New cls_Lohnart
End Class
End Namespace
