' Stand-in for C1NumericEdit and its enums of the ComponentOne assembly C1.Win.C1Input: a text box that
' holds a number (Value, or DBNull when empty), shows it in its format while not edited, reads the
' typed text back on Enter/leaving, steps it with the arrow keys when up/down buttons are asked for,
' and offers a small calculator.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input
    Public Enum FormatTypeEnum
        DefaultFormat = 0
        CustomFormat = 1
        UseEvent = 2
        GeneralNumber = 3
        Currency = 4
        FixedPoint = 5
        StandardNumber = 6
        Percent = 7
        Scientific = 8
        [Integer] = 9
    End Enum

    <Flags()>
    Public Enum DropDownControlButtonFlags
        None = 0
        DropDown = 1
        UpDown = 2
        Modal = 4
    End Enum

    <Flags()>
    Public Enum NumericInputKeyFlags
        None = 0
        F9 = 1
        Minus = 2
        Plus = 4
        [Decimal] = 8
        X = 16
        Percent = 32
        Math = 64
        [Default] = 240
    End Enum

    Public Class C1NumericEdit
        Inherits TextBox
        Implements ISupportInitialize

        Private _value As Object = DBNull.Value
        Private _dataType As Type = GetType(Decimal)
        Private _formatType As FormatTypeEnum = FormatTypeEnum.DefaultFormat
        Private _customFormat As String = ""
        Private _editMode As Boolean
        Private _init As Integer
        Private _calculator As NumericCalculator

        Public Event ValueChanged As EventHandler

        Public Sub New()
            TextAlign = HorizontalAlignment.Right
        End Sub

        Public Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(value As Type)
                _dataType = If(value, GetType(Decimal))
                Me.Value = _value
            End Set
        End Property

        Public Property FormatType As FormatTypeEnum
            Get
                Return _formatType
            End Get
            Set(value As FormatTypeEnum)
                _formatType = value
                ShowValue()
            End Set
        End Property

        Public Property CustomFormat As String
            Get
                Return _customFormat
            End Get
            Set(value As String)
                _customFormat = If(value, "")
                ShowValue()
            End Set
        End Property

        ''' <summary>
        ''' These flags are kept but never read: OnKeyPress accepts only digits, the culture's
        ''' separators and the two sign characters whatever they say, whereas the ComponentOne
        ''' control acts on the keys the flags choose.
        ''' </summary>
        Public Property NumericInputKeys As NumericInputKeyFlags = NumericInputKeyFlags.Default
        ''' <summary>
        ''' No button is drawn for any flag; only UpDown has an effect, through the Up and Down
        ''' arrow keys in OnKeyDown, whereas the ComponentOne control shows the buttons asked for.
        ''' </summary>
        Public Property VisibleButtons As DropDownControlButtonFlags = DropDownControlButtonFlags.None
        Public Property Increment As Object = 1
        Public Property TrimStart As Boolean

        ''' <summary>The number held, in DataType, or DBNull.Value when empty.</summary>
        <Bindable(True)>
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                Dim v As Object = DBNull.Value
                If value IsNot Nothing AndAlso Not TypeOf value Is DBNull AndAlso Not (TypeOf value Is String AndAlso CStr(value).Trim = "") Then
                    v = Convert.ChangeType(If(TypeOf value Is String, Decimal.Parse(CStr(value), NumberStyles.Any, CultureInfo.CurrentCulture), value), _dataType, CultureInfo.CurrentCulture)
                End If
                Dim changed = Not Equals(v, _value)
                _value = v
                ShowValue()
                If changed Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property ValueIsDbNull As Boolean
            Get
                Return TypeOf _value Is DBNull
            End Get
        End Property

        ''' <summary>True while the user is typing (the text is not yet the Value).</summary>
        Public ReadOnly Property EditMode As Boolean
            Get
                Return _editMode
            End Get
        End Property

        Public ReadOnly Property Calculator As NumericCalculator
            Get
                If _calculator Is Nothing Then _calculator = New NumericCalculator(Me)
                Return _calculator
            End Get
        End Property

        ''' <summary>Reads the typed text into Value; text that is no number leaves Value as it was.</summary>
        Public Function UpdateValueWithCurrentText() As Boolean
            Dim t = Text.Trim
            If t = "" Then
                Value = DBNull.Value
            Else
                Dim d As Decimal
                If Not Decimal.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then
                    ShowValue()
                    _editMode = False
                    Return False
                End If
                Value = d
            End If
            _editMode = False
            Return True
        End Function

        Private Function FormatString() As String
            Select Case _formatType
                Case FormatTypeEnum.CustomFormat : Return _customFormat
                Case FormatTypeEnum.Currency : Return "C"
                Case FormatTypeEnum.FixedPoint : Return "F"
                Case FormatTypeEnum.StandardNumber : Return "N"
                Case FormatTypeEnum.Percent : Return "P"
                Case FormatTypeEnum.Scientific : Return "E"
                Case FormatTypeEnum.Integer : Return "N0"
                Case FormatTypeEnum.DefaultFormat
                    Return If(_customFormat <> "", _customFormat, "")
                ' UseEvent lands here and formats with plain ToString, since this stub raises no
                ' formatting event, unlike the ComponentOne control, which lets a handler supply
                ' the text.
                Case Else : Return ""
            End Select
        End Function

        Private Sub ShowValue()
            If _init > 0 Then Return
            Dim s As String
            If TypeOf _value Is DBNull Then
                s = ""
            ElseIf Focused Then
                s = Convert.ToString(_value, CultureInfo.CurrentCulture)
            Else
                Dim f = FormatString()
                s = If(f = "", Convert.ToString(_value, CultureInfo.CurrentCulture), CType(_value, IFormattable).ToString(f, CultureInfo.CurrentCulture))
            End If
            _showing = True
            MyBase.Text = s
            _showing = False
            _editMode = False
        End Sub
        Private _showing As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not _showing Then _editMode = True
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If _editMode Then UpdateValueWithCurrentText()
            MyBase.OnLeave(e)
            ShowValue()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse [ReadOnly] Then Return
            Select Case e.KeyCode
                Case Keys.Enter
                    UpdateValueWithCurrentText()
                Case Keys.Up, Keys.Down
                    If (VisibleButtons And DropDownControlButtonFlags.UpDown) <> 0 Then
                        If _editMode Then UpdateValueWithCurrentText()
                        Dim cur = If(ValueIsDbNull, 0D, Convert.ToDecimal(_value))
                        Dim inc = Convert.ToDecimal(If(Increment, 1))
                        Value = If(e.KeyCode = Keys.Up, cur + inc, cur - inc)
                        SelectAll()
                        e.Handled = True
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim nf = CultureInfo.CurrentCulture.NumberFormat
            Dim ok = Char.IsDigit(e.KeyChar) OrElse nf.NumberDecimalSeparator.Contains(e.KeyChar) OrElse
                     nf.NumberGroupSeparator.Contains(e.KeyChar) OrElse e.KeyChar = "-"c OrElse e.KeyChar = "+"c
            If Not ok Then e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _init += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _init > 0 Then _init -= 1
            ShowValue()
        End Sub
    End Class

    ''' <summary>The calculator of a numeric edit: a small window that works out an arithmetic
    ''' expression and puts the result into the edit's Value.</summary>
    Public Class NumericCalculator
        Private ReadOnly _owner As C1NumericEdit

        Friend Sub New(owner As C1NumericEdit)
            _owner = owner
        End Sub

        Public Sub Show()
            Using f As New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.Manual,
                                      .ShowInTaskbar = False, .Text = "=", .ClientSize = New Size(180, 24)}
                Dim tb As New TextBox With {.Dock = DockStyle.Fill, .Text = If(_owner.ValueIsDbNull, "", Convert.ToString(_owner.Value, CultureInfo.CurrentCulture))}
                f.Controls.Add(tb)
                f.Location = _owner.PointToScreen(New Point(0, _owner.Height))
                AddHandler tb.KeyDown, Sub(s, e)
                                           If e.KeyCode = Keys.Escape Then f.Close()
                                           If e.KeyCode = Keys.Enter Then
                                               Try
                                                   Dim expr = tb.Text.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "").Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
                                                   Using dt As New DataTable
                                                       _owner.Value = Convert.ToDecimal(dt.Compute(expr, ""), CultureInfo.InvariantCulture)
                                                   End Using
                                                   f.DialogResult = DialogResult.OK
                                               Catch ex As Exception
                                                   tb.SelectAll()
                                               End Try
                                           End If
                                       End Sub
                f.ShowDialog(_owner.FindForm())
            End Using
        End Sub
    End Class
End Namespace
