' Represents a break with a start, an end, a label and a duration, and reports each change to
' bound views through INotifyPropertyChanged. Setting Von or Bis stores the value and recomputes
' Dauer as Bis minus Von. It then raises events for Dauer and for the changed property, so a
' listener gets two notifications for each time change. Dauer can also be set directly, but the
' next Von or Bis assignment overwrites it.
Namespace Klassen_Objekte

    Public Class Pause
        Implements System.ComponentModel.INotifyPropertyChanged

        Private _dauer As TimeSpan
        Private _von As DateTime
        Private _bis As DateTime
        Private _bezeichnung As String

        Public Property Von As DateTime
            Get
                Return _von
            End Get
            Set(value As DateTime)
                Me._von = value
                UpdateDauer()

                RaisePropertyChanged("Von")
            End Set
        End Property

        ''' <summary>
        ''' This goes through the Dauer setter so that Dauer listeners are notified. While only Von
        ''' has been set, for example Von at 12:00 with Bis still at DateTime.MinValue, the result
        ''' is strongly negative.
        ''' </summary>
        Private Sub UpdateDauer()
            Dauer = Bis.Subtract(Von)
        End Sub

        Public Property Bis As DateTime
            Get
                Return _bis
            End Get
            Set(value As DateTime)
                Me._bis = value
                UpdateDauer()
                RaisePropertyChanged("Bis")
            End Set
        End Property

        Public Property Bezeichnung As String
            Get
                Return _bezeichnung
            End Get
            Set(value As String)
                Me._bezeichnung = value
                RaisePropertyChanged("Bezeichnung")
            End Set
        End Property

        Public Property Dauer As TimeSpan
            Get
                Return _dauer
            End Get
            Set(value As TimeSpan)
                Me._dauer = value
                RaisePropertyChanged("Dauer")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Private Sub RaisePropertyChanged(member As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(member))
        End Sub


    End Class

End Namespace
