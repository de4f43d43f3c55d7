' Holds a time of day as whole hours and minutes and raises PropertyChanged on each accepted
' change so bound controls refresh. The setters silently ignore values outside 0–23 hours or 0–59
' minutes, and the add and decrease helpers rely on that.
Namespace _40_Zeitmeldungen.Erfassungshilfe
Public Class Time 'Ersatz für TimeSpan, da .Net darauf nur eingeschränkt XML Serialisierbar ist
  Implements System.ComponentModel.INotifyPropertyChanged

  Private _stunden As Integer
  Private _minuten As Integer

  Sub New()

  End Sub

  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
  Public Property Stunden As Integer
    Get
      Return _stunden
    End Get
    Set
      ' Unchanged or out-of-range values are dropped with no event or error; setting 24 keeps the
      ' old hour.
      If Value = _stunden Then Exit Property
      If Value >= 0 AndAlso Value < 24 Then
        _stunden = Value
        PropChanged("Stunden")
      End If
    End Set
  End Property
  Public Property Minuten As Integer
    Get
      Return _minuten
    End Get
    Set
      If Value = _minuten Then Exit Property
      If Value >= 0 AndAlso Value <= 59 Then
        _minuten = Value
        PropChanged("Minuten")
      End If
    End Set
  End Property
  Private Sub PropChanged(ByVal propName As String)
    RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propName))
  End Sub
  ''' <summary>
  ''' Carries overflow into hours by recursion: with Minuten at 50, adding 25 gives 75, so the hour
  ''' rises by 75 \ 60 = 1, Minuten is reset to 0, and the remaining 15 is added again, ending at
  ''' 15.
  ''' </summary>
  Public Sub AddMinutes(ByVal minutes As Integer)
    If Minuten + minutes < 60 Then
      Minuten = Minuten + minutes
    Else
      ' A whole number of hours changes only Stunden: with Minuten at 20, adding 60 adds one hour
      ' and leaves Minuten at 20.
      If minutes Mod 60 = 0 Then
        Stunden = Stunden + (minutes / 60)
      Else
        If Minuten + minutes = 60 Then
          AddStunden(1)
          Minuten = 0
        ElseIf (Minuten + minutes) > 60 Then
          Dim restMinutes = (Minuten + minutes) Mod 60
          AddStunden((Minuten + minutes) \ 60)
          Minuten = 0
          AddMinutes(restMinutes)
        End If
      End If
    End If
  End Sub
  Private Sub AddStunden(ByVal i As Integer)
    Stunden = Stunden + i
  End Sub
  Private Sub DecreaseStunden(ByVal i As Integer)
    Stunden = Stunden - i
  End Sub
  ''' <summary>
  ''' Never borrows from the hour: a result below zero clamps Minuten to 0, while exactly 60
  ''' subtracts one hour and leaves Minuten unchanged.
  ''' </summary>
  Public Sub DecreaseMinutes(ByVal minutes As Integer)
    If Minuten - minutes >= 0 AndAlso Minuten - minutes < 60 Then
      Minuten = Minuten - minutes
    ElseIf Minuten - minutes < 0 AndAlso minutes <> 60 Then
      Minuten = 0
    ElseIf minutes = 60 Then
      DecreaseStunden(1)
    End If
  End Sub
End Class
End Namespace
