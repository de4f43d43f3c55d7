' Event data carrying one Time value, fixed once by the constructor and handed back unchanged by
' SelectedTime.
Imports System

Namespace _40_Zeitmeldungen.Erfassungshilfe
    Public Class TimePickerChangedEventArgs
        Inherits EventArgs

        Private ReadOnly _time As Time
        Public Sub New(timeValue As Time)
            _time = timeValue
        End Sub

        Public Function SelectedTime() As Time
            Return _time
        End Function
    End Class
End Namespace
