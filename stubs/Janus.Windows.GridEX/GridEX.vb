' Stand-in for Janus.Windows.GridEX (vendor library not available): only its edit controls are
' used, IntegerUpDown (a NumericUpDown of whole numbers) and NumericEditBox (a TextBox that holds
' a decimal number with DecimalDigits places), with the enums that the code sets on them.
Imports System.Globalization

Namespace Janus.Windows.GridEX

    Public Enum TextAlignment
        Near
        Center
        Far
    End Enum

    Public Enum VisualStyle
        Standard
        Office2003
        Office2007
        Office2010
    End Enum

End Namespace

Namespace Janus.Windows.GridEX.EditControls

    Friend Module Alignment
        Public Function ToHorizontal(ByVal a As TextAlignment) As HorizontalAlignment
            Select Case a
                Case TextAlignment.Center : Return HorizontalAlignment.Center
                Case TextAlignment.Far : Return HorizontalAlignment.Right
                Case Else : Return HorizontalAlignment.Left
            End Select
        End Function
    End Module

    Public Class IntegerUpDown
        Inherits NumericUpDown

        Private myAlignment As TextAlignment = TextAlignment.Near

        Public Sub New()
            DecimalPlaces = 0
        End Sub

        ''' <summary>
        ''' VisualStyle is stored but never read, so the up-down control keeps the standard
        ''' NumericUpDown look; in Janus this property picks the drawing style.
        ''' </summary>
        Public Property VisualStyle As VisualStyle = VisualStyle.Standard

        Public Property TextAlignment As TextAlignment
            Get
                Return myAlignment
            End Get
            Set(ByVal value As TextAlignment)
                myAlignment = value
                TextAlign = ToHorizontal(value)
            End Set
        End Property
    End Class

    Public Class NumericEditBox
        Inherits TextBox

        Private myValue As Decimal
        Private myDecimalDigits As Integer = 2
        Private myAlignment As TextAlignment = TextAlignment.Near
        Private myUpdating As Boolean

        Public Sub New()
            ShowValue()
        End Sub

        Public Event ValueChanged As EventHandler

        Public Property TextAlignment As TextAlignment
            Get
                Return myAlignment
            End Get
            Set(ByVal value As TextAlignment)
                myAlignment = value
                TextAlign = ToHorizontal(value)
            End Set
        End Property

        Public Property DecimalDigits As Integer
            Get
                Return myDecimalDigits
            End Get
            Set(ByVal value As Integer)
                myDecimalDigits = Math.Max(0, value)
                ShowValue()
            End Set
        End Property

        Public Property Value As Decimal
            Get
                Return myValue
            End Get
            Set(ByVal value As Decimal)
                Dim changed As Boolean = value <> myValue
                myValue = value
                ShowValue()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Private Sub ShowValue()
            myUpdating = True
            Try
                MyBase.Text = myValue.ToString("F" & myDecimalDigits.ToString(), CultureInfo.CurrentCulture)
            Finally
                myUpdating = False
            End Try
        End Sub

        ' Typed text sets the value as soon as it reads as a number.
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If myUpdating Then Return
            Dim d As Decimal
            Dim t As String = MyBase.Text.Trim()
            If t = "" OrElse t = "-" Then
                d = 0D
            ElseIf Not Decimal.TryParse(t, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then
                Return
            End If
            If d <> myValue Then
                myValue = d
                OnValueChanged(EventArgs.Empty)
            End If
        End Sub

        ' Only digits, one decimal separator (when DecimalDigits > 0) and a leading minus are typed.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Return
            Dim sep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim ch As String = e.KeyChar.ToString()
            If myDecimalDigits > 0 AndAlso ch = sep AndAlso Not MyBase.Text.Remove(SelectionStart, SelectionLength).Contains(sep) Then Return
            If ch = CultureInfo.CurrentCulture.NumberFormat.NegativeSign AndAlso SelectionStart = 0 Then Return
            e.Handled = True
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ShowValue()
            MyBase.OnLeave(e)
        End Sub
    End Class

End Namespace
