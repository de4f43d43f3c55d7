' Wraps a C1 numeric input box in a UserControl that shows a Double either as a plain number with
' 0 to 4 decimal places or as currency. The bnDisplayFormat, DecimalPlaces and bnCalculatorEnabled
' setters share the fields m_nDisplayFormat, m_nDecimalPlaces and m_bCalculatorEnabled. The first
' two setters reformat the inner box, reassign the value cached in m_dValue, and choose its
' buttons: up/down, calculator drop-down or none. The bnCalculatorEnabled setter sets the buttons
' without checking decimal places, so the property set last decides which buttons show. Click,
' key, mouse and focus events of the inner box are re-raised as this control's own events.
Imports System.ComponentModel

Partial Public Class bnNETNumericInput

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' 105 is the starting width; OnResize passes later widths down to the inner box.
        Me.Width = 105

        ' The outer height always follows the inner box, and OnResize enforces this again on every
        ' resize.
        Me.Height = Me.C1numNumericInput.Height
    End Sub

#Region "-> Private Declarations"

    'Anzeigeformat
    Public Enum enuDisplayFormat
        Numeric = 1
        Currency = 2
    End Enum
    ''' <summary>
    ''' Numeric uses the CustomFormat pattern that DecimalPlaces sets.
    ''' </summary>
    Private m_nDisplayFormat As enuDisplayFormat = enuDisplayFormat.Numeric

    'Kalender aktiviert
    Private m_bCalculatorEnabled As Boolean = True
    'Wert des Steuerelements
    Private m_dValue As Double
    ''' <summary>
    ''' This default is only a stored number; no format pattern is written until the DecimalPlaces
    ''' setter runs.
    ''' </summary>
    Private m_nDecimalPlaces As Integer = 2
#End Region

#Region "-> Public Properties"
    <Category("ALVEDOR"), Description("Legt das Anzeigeformat des Wertes fest")> _
    Public Property bnDisplayFormat() As enuDisplayFormat
        Get
            Return m_nDisplayFormat
        End Get
        Set(ByVal Value As enuDisplayFormat)
            m_nDisplayFormat = Value

            ' Numeric uses the CustomFormat pattern built by DecimalPlaces, while Currency
            ' switches the inner box to its own currency format type.
            Select Case m_nDisplayFormat
                Case enuDisplayFormat.Numeric
                    Me.C1numNumericInput.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
                Case enuDisplayFormat.Currency
                    Me.C1numNumericInput.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
            End Select

            ' Assigning 0 first makes the next assignment a real change, so the inner box
            ' redisplays m_dValue in the new format. m_dValue holds the value last set through
            ' Value, not text the user typed.
            Me.C1numNumericInput.Value = 0
            Me.C1numNumericInput.Value = m_dValue

            'Wenn die Anzahl der Kommastellen = 0, soll kein Kalender angezeigt werden
            If m_nDisplayFormat = enuDisplayFormat.Numeric And m_nDecimalPlaces = 0 Then
                ' Only a Numeric display with 0 decimals gets the up/down buttons, stepping by 1.
                ' A Currency display with 0 decimals still falls through to the calculator or
                ' no-button branches.
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
                Me.C1numNumericInput.Increment = 1
            ElseIf m_bCalculatorEnabled Then
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
            Else
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
            End If

        End Set
    End Property

    <Category("ALVEDOR"), Description("Legt fest, ob der Kalender angezeigt werden kann")> _
    Public Property bnCalculatorEnabled() As Boolean
        Get
            Return m_bCalculatorEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_bCalculatorEnabled = Value

            ' Unlike the other setters, this one ignores display format and decimal places, so
            ' enabling it after DecimalPlaces = 0 replaces the up/down buttons with the drop-down.
            If Value = True Then
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
            Else
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
            End If

        End Set
    End Property

    <Description("Der aktuelle Wert des Steuerelements"), Category("Verhalten")> _
    Public Overloads Property Value() As Double
        Get
            ' A non-numeric inner value, such as DBNull, reads as 0. Callers who need to tell that
            ' apart from a real zero use ValueIsDbNull.
            If IsNumeric(Me.C1numNumericInput.Value) = False Then
                Return 0
            End If
            Return CDbl(Me.C1numNumericInput.Value)
        End Get
        Set(ByVal Value As Double)
            ' The cached copy is what the format setters reassign after they change the pattern.
            m_dValue = Value
            Me.C1numNumericInput.Value = Value
        End Set
    End Property

    <Description("Der Text im Steuerelement."), Category("Darstelltung"), [ReadOnly](True)> _
    Public Overrides Property Text() As String
        Get
            Return Me.C1numNumericInput.Text
        End Get
        Set(ByVal Value As String)
            ' Any assignment throws, even from the designer; text only changes through Value or
            ' user input.
            Throw New System.Data.ReadOnlyException("Die Eigenschaft ""Text"" ist ReadOnly.")
        End Set
    End Property

    <Description("Die Anzahl der Nachkommastellen"), Category("Verhalten")> _
    Public Shadows Property DecimalPlaces() As Integer
        Get
            Return m_nDecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            ' Only 0 to 4 are accepted. For example, 3 gives the pattern "#,###,##0.000", so
            ' 1234.5 shows as 1,234.500 with the current culture's separators. Any other value
            ' throws before a field or the pattern is changed.
            Select Case Value
                Case 0
                    Me.C1numNumericInput.CustomFormat = "#,###,##0"

                Case 1
                    Me.C1numNumericInput.CustomFormat = "#,###,##0.0"

                Case 2
                    Me.C1numNumericInput.CustomFormat = "#,###,##0.00"

                Case 3
                    Me.C1numNumericInput.CustomFormat = "#,###,##0.000"

                Case 4
                    Me.C1numNumericInput.CustomFormat = "#,###,##0.0000"

                Case Else
                    Throw New ArgumentOutOfRangeException("DecimalPlaces" & vbCrLf & "'" & Value & "' ist kein gültiger Wert für 'DecimalPlaces'. 'DecimalPlaces' muss größer oder gleich 0 und kleiner oder gleich 4 sein.")
            End Select

            ' The field is stored only after a valid pattern has been applied.
            m_nDecimalPlaces = Value

            ' Same 0-then-value step as in bnDisplayFormat, so the new decimal count shows at
            ' once.
            Me.C1numNumericInput.Value = 0
            Me.C1numNumericInput.Value = m_dValue

            'Wenn die Anzahl der Kommastellen = 0, soll kein Kalender angezeigt werden
            If m_nDisplayFormat = enuDisplayFormat.Numeric And m_nDecimalPlaces = 0 Then
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
                Me.C1numNumericInput.Increment = 1
            ElseIf m_bCalculatorEnabled Then
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
            Else
                Me.C1numNumericInput.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
            End If

        End Set
    End Property

    <Category("Verhalten"), Description("Steuert, ob der Text im Bearbeitungssteuerelement geändert werden kann"), DefaultValue(False)> _
    Public Overloads Property [ReadOnly]() As Boolean
        Get
            ' Reads and writes go straight to the inner box; the F4 handler checks this same flag.
            Return Me.C1numNumericInput.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            Me.C1numNumericInput.ReadOnly = Value
        End Set
    End Property

    Public Function ValueIsDbNull() As Boolean
        ' Asks the inner box directly, because the Value getter maps a null to 0.
        Return Me.C1numNumericInput.ValueIsDbNull
    End Function

#End Region

#Region "-> Overridden methods"

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Resetting the height here keeps the control as tall as the inner box, whatever the
        ' designer or docking asks for.
        Me.Height = Me.C1numNumericInput.Height
        Me.C1numNumericInput.Width = Me.Width
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As System.EventArgs)
        MyBase.OnBackColorChanged(e)
        ' Colour changes on the wrapper are copied to the inner box, which covers the whole
        ' control.
        Me.C1numNumericInput.BackColor = Me.BackColor
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As System.EventArgs)
        MyBase.OnForeColorChanged(e)
        Me.C1numNumericInput.ForeColor = Me.ForeColor
    End Sub

#End Region

#Region "-> Private event handlers"

    ''' <summary>
    ''' This fires when the inner KeyDown is forwarded through MyBase.OnKeyDown below. F4 opens the
    ''' calculator only when it is enabled and the box is editable.
    ''' </summary>
    Private Sub bnNETNumericInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 AndAlso m_bCalculatorEnabled AndAlso Not Me.C1numNumericInput.ReadOnly Then
            Me.C1numNumericInput.Calculator.Show()
        End If
    End Sub

    Private Sub C1numNumericInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.Click
        ' Each of these handlers re-raises the inner box's event as the wrapper's own, so forms
        ' can subscribe to the wrapper alone.
        MyBase.OnClick(e)
    End Sub

    Private Sub C1numNumericInput_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.Enter
        MyBase.OnEnter(e)
    End Sub

    Private Sub C1numNumericInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles C1numNumericInput.KeyDown
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub C1numNumericInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles C1numNumericInput.KeyPress
        MyBase.OnKeyPress(e)
    End Sub

    Private Sub C1numNumericInput_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles C1numNumericInput.KeyUp
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub C1numNumericInput_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.Leave
        ' Leaving the box commits typed text to the inner value, so Value read afterwards matches
        ' what is shown.
        Me.C1numNumericInput.UpdateValueWithCurrentText()
    End Sub

    Private Sub C1numNumericInput_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1numNumericInput.MouseDown
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub C1numNumericInput_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.MouseEnter
        MyBase.OnMouseEnter(e)
    End Sub

    Private Sub C1numNumericInput_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.MouseHover
        MyBase.OnMouseHover(e)
    End Sub

    Private Sub C1numNumericInput_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.MouseLeave
        MyBase.OnMouseLeave(e)
    End Sub

    Private Sub C1numNumericInput_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1numNumericInput.MouseMove
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub C1numNumericInput_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1numNumericInput.MouseUp
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub C1numNumericInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1numNumericInput.TextChanged
        ' This raises the shadowing TextChanged declared below, not the base Control event, so
        ' only handlers attached to this class's event are called.
        RaiseEvent TextChanged(Me, e)
    End Sub

#End Region

    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Shadows hides the inherited TextChanged, so subscribers get text changes of the inner box.
    ''' </summary>
    Public Shadows Event TextChanged As TextChangedEventHandler

    Public Sub SelectAll()
        ' Focus comes first so the selection made next is visible and active in the inner box.
        Me.C1numNumericInput.Focus()
        Me.C1numNumericInput.SelectAll()
    End Sub

End Class
