' Settings for automatic breaks: the switches, the preset Pause list, and a wage type number that
' is -1 until assigned.
Namespace Klassen_Objekte

    Public Class PausenautomatikSettings

        Public Property PausenautomatikAktiv As Boolean
        Public Property PausenAlsDatensatzErzeugen As Boolean
        Public Property PausenDatensatzLohnart As Integer = -1
        Public Property PausenVoreinstellungAendernErlauben As Boolean

        Public Property Pausen As List(Of Pause) = New List(Of Pause)

    End Class

End Namespace
