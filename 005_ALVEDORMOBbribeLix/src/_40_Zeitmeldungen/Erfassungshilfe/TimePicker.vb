' A user control for entering hours and minutes, backed by one Time object kept for the control's
' lifetime. Two text boxes are bound to it and shown zero-padded, eight buttons move it up or down
' by 60, 15, 5 or 1 minutes, and its PropertyChanged events are passed on as TimePickerChanged.
Namespace _40_Zeitmeldungen.Erfassungshilfe
Public Class TimePicker
    Private WithEvents _time As Time
    Public Event TimePickerChanged As EventHandler(Of TimePickerChangedEventArgs)


    ''' <summary>
    ''' The Time object is created here, before Load, so the bindings set up on Load have a source.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _time = New Time()
    End Sub

    Private Sub TimePicker_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitializeDatabinding()
    End Sub

    Private Sub InitializeDatabinding()
        ' The Format handlers change only how values are shown; text typed back into the boxes
        ' uses the default conversion.
        Dim bndTimeStunden As Binding = New Windows.Forms.Binding("Text", _time, "Stunden")
        AddHandler bndTimeStunden.Format, AddressOf IntegerToString
        Dim bndTimeMinuten As Binding = New Windows.Forms.Binding("Text", _time, "Minuten")
        AddHandler bndTimeMinuten.Format, AddressOf IntegerToString
        tbStunden.DataBindings.Add(bndTimeStunden)
        tbMinuten.DataBindings.Add(bndTimeMinuten)
    End Sub

    Private Sub btn60MinUp_Click(sender As Object, e As EventArgs) Handles btn60MinUp.Click
        _time.AddMinutes(60)
    End Sub
    Private Sub btn15MinUp_Click(sender As Object, e As EventArgs) Handles btn15MinUp.Click
        _time.AddMinutes(15)
    End Sub
    Private Sub btn5MinUp_Click(sender As Object, e As EventArgs) Handles btn5MinUp.Click
        _time.AddMinutes(5)
    End Sub
    Private Sub btn1MinUp_Click(sender As Object, e As EventArgs) Handles btn1MinUp.Click
        _time.AddMinutes(1)
    End Sub
    Private Sub btn60MinDown_Click(sender As Object, e As EventArgs) Handles btn60MinDown.Click
        _time.DecreaseMinutes(60)
    End Sub
    Private Sub btn15MinDown_Click(sender As Object, e As EventArgs) Handles btn15MinDown.Click
        _time.DecreaseMinutes(15)
    End Sub
    Private Sub btn5MinDown_Click(sender As Object, e As EventArgs) Handles btn5MinDown.Click
        _time.DecreaseMinutes(5)
    End Sub
    Private Sub btn1MinDown_Click(sender As Object, e As EventArgs) Handles btn1MinDown.Click
        _time.DecreaseMinutes(1)
    End Sub
    ''' <summary>
    ''' Pads to at least two digits for display, e.g. 7 becomes "07" and 123 stays "123"; other
    ''' target types pass through unchanged.
    ''' </summary>
    Private Sub IntegerToString(sender As Object, cevent As ConvertEventArgs)
        If cevent.DesiredType Is GetType([String]) Then
            cevent.Value = CDec(cevent.Value).ToString("00")
        End If
    End Sub
    ''' <summary>
    ''' The event args carry the same Time instance, not a snapshot.
    ''' </summary>
    Private Sub TimeChanged() Handles _time.PropertyChanged
        RaiseEvent TimePickerChanged(Me, New TimePickerChangedEventArgs(_time))
    End Sub

    ''' <summary>
    ''' Returns the live instance, so callers who change it also change this control's time.
    ''' </summary>
    Public Function GetTime() As Time
        Return _time
    End Function
    ''' <summary>
    ''' Hours are set before minutes, so any notification for the hours arrives while the minutes
    ''' still hold the old value.
    ''' </summary>
    Public Sub SetTime(hours As Integer, minutes As Integer)
        _time.Stunden = hours
        _time.Minuten = minutes
    End Sub
End Class
End Namespace
