' Stand-in for Janus.Windows.CalendarCombo (vendor library not available): the date combo as a
' DateTimePicker that picks dates (and times), steps minutes by MinuteIncrement in its up-down
' mode and, when Nullable, can hold no date (then its Text is "").

Namespace Janus.Windows.CalendarCombo

    Public Enum VisualStyle
        Standard
        Office2003
        Office2007
        Office2010
    End Enum

    Public Enum DateFormat
        [Short]
        [Long]
        Time
        Custom
        CustomFormat = Custom
    End Enum

    ''' <summary>Settings of the drop-down month calendar.</summary>
    Public Class DropDownCalendar
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard
    End Class

    Public Class CalendarCombo
        Inherits DateTimePicker

        Private myDateFormat As DateFormat = DateFormat.Short
        Private myCustomFormat As String = ""
        Private myIsNull As Boolean
        Private myLastValue As Date
        Private myStepping As Boolean

        Public Sub New()
            myLastValue = MyBase.Value
        End Sub

        ''' <summary>
        ''' VisualStyle, TodayButtonText and the drop-down's VisualStyle are stored but never read,
        ''' so the combo always draws as a plain DateTimePicker, without the styles or today button
        ''' of the Janus control.
        ''' </summary>
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard
        Public ReadOnly Property DropDownCalendar As New DropDownCalendar()
        Public Property TodayButtonText As String = ""
        Public Property MinuteIncrement As Integer = 1
        Public Property Nullable As Boolean

        Public Property DateFormat As DateFormat
            Get
                Return myDateFormat
            End Get
            Set(ByVal value As DateFormat)
                myDateFormat = value
                ApplyFormat()
            End Set
        End Property

        Public Shadows Property CustomFormat As String
            Get
                Return myCustomFormat
            End Get
            Set(ByVal value As String)
                myCustomFormat = value
                ApplyFormat()
            End Set
        End Property

        ''' <summary>True while the combo holds no date; only a Nullable combo keeps it.</summary>
        Public Property IsNullDate As Boolean
            Get
                Return myIsNull
            End Get
            Set(ByVal value As Boolean)
                myIsNull = value
                ApplyFormat()
            End Set
        End Property

        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As Date)
                myIsNull = False
                ApplyFormat()
                MyBase.Value = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If myIsNull Then Return ""
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                Dim d As Date
                If String.IsNullOrEmpty(value) AndAlso Nullable Then
                    IsNullDate = True
                ElseIf Date.TryParse(value, d) Then
                    Me.Value = d
                Else
                    MyBase.Text = value
                End If
            End Set
        End Property

        ' An empty date shows as a blank field.
        Private Sub ApplyFormat()
            If myIsNull Then
                MyBase.Format = DateTimePickerFormat.Custom
                MyBase.CustomFormat = " "
                Return
            End If
            Select Case myDateFormat
                Case DateFormat.Long : MyBase.Format = DateTimePickerFormat.Long
                Case DateFormat.Time : MyBase.Format = DateTimePickerFormat.Time
                Case DateFormat.Custom
                    MyBase.CustomFormat = myCustomFormat
                    MyBase.Format = DateTimePickerFormat.Custom
                Case Else : MyBase.Format = DateTimePickerFormat.Short
            End Select
        End Sub

        Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
            ' A one-minute step of the up-down buttons becomes a step of MinuteIncrement minutes.
            If Not myStepping AndAlso MinuteIncrement > 1 AndAlso MyBase.Value.Date = myLastValue.Date AndAlso MyBase.Value.Hour = myLastValue.Hour Then
                Dim diff As Integer = MyBase.Value.Minute - myLastValue.Minute
                Dim direction As Integer = 0
                If diff = 1 OrElse diff = -59 Then direction = 1
                If diff = -1 OrElse diff = 59 Then direction = -1
                If direction <> 0 Then
                    Dim stepped As Date = myLastValue.AddMinutes(direction * MinuteIncrement)
                    myStepping = True
                    Try
                        MyBase.Value = stepped
                    Finally
                        myStepping = False
                    End Try
                End If
            End If
            myLastValue = MyBase.Value
            If myIsNull Then
                myIsNull = False
                ApplyFormat()
            End If
            If Not myStepping Then MyBase.OnValueChanged(eventargs)
        End Sub

        Protected Overrides Sub OnCloseUp(ByVal eventargs As EventArgs)
            If myIsNull Then
                myIsNull = False
                ApplyFormat()
                MyBase.OnValueChanged(eventargs)
            End If
            MyBase.OnCloseUp(eventargs)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If Nullable AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) Then
                IsNullDate = True
                e.Handled = True
                MyBase.OnValueChanged(EventArgs.Empty)
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
