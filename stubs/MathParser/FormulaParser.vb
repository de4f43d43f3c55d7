' Stand-in for MathParser.FormulaParser (the formula evaluator of the measurement (Aufmass) code).
' Parse(formula, x) works out an arithmetic formula: numbers with a decimal dot or comma, + - * /,
' brackets, the variable x (the second argument) and "./." (the German "minus" sign the measurement
' formulas use, e.g. "./. 2.5 * 3"). It computes in Double, so a division by zero gives Infinity or
' NaN as the callers expect; a formula it cannot read throws a FormatException.
Imports System.Globalization

Namespace MathParser
    Public Class FormulaParser
        Private _text As String
        Private _pos As Integer
        Private _x As Double

        Public Sub New()
        End Sub

        Public Function Parse(formula As String, x As Double) As Double
            If formula Is Nothing Then Throw New ArgumentNullException(NameOf(formula))
            _text = formula
            _pos = 0
            _x = x
            Dim v = ParseSum()
            SkipBlanks()
            If _pos < _text.Length Then Throw New FormatException("Unexpected '" & _text(_pos) & "' at position " & (_pos + 1) & " in: " & formula)
            Return v
        End Function

        Public Function Parse(formula As String) As Double
            Return Parse(formula, 0.0)
        End Function

        Private Sub SkipBlanks()
            While _pos < _text.Length AndAlso Char.IsWhiteSpace(_text(_pos))
                _pos += 1
            End While
        End Sub

        Private Function IsMinusSign() As Boolean
            Return String.CompareOrdinal(_text, _pos, "./.", 0, 3) = 0
        End Function

        Private Function ParseSum() As Double
            Dim v = ParseProduct()
            Do
                SkipBlanks()
                If _pos >= _text.Length Then Return v
                If IsMinusSign() Then
                    _pos += 3
                    v -= ParseProduct()
                ElseIf _text(_pos) = "+"c Then
                    _pos += 1
                    v += ParseProduct()
                ElseIf _text(_pos) = "-"c Then
                    _pos += 1
                    v -= ParseProduct()
                Else
                    Return v
                End If
            Loop
        End Function

        Private Function ParseProduct() As Double
            Dim v = ParseUnary()
            Do
                SkipBlanks()
                If _pos >= _text.Length OrElse IsMinusSign() Then Return v
                Dim c = _text(_pos)
                If c = "*"c OrElse c = "×"c Then
                    _pos += 1
                    v *= ParseUnary()
                ElseIf c = "/"c OrElse c = "÷"c Then
                    _pos += 1
                    v /= ParseUnary()
                Else
                    Return v
                End If
            Loop
        End Function

        Private Function ParseUnary() As Double
            SkipBlanks()
            If _pos >= _text.Length Then Throw New FormatException("Formula ends too early: " & _text)
            If IsMinusSign() Then
                _pos += 3
                Return -ParseUnary()
            End If
            Select Case _text(_pos)
                Case "-"c
                    _pos += 1
                    Return -ParseUnary()
                Case "+"c
                    _pos += 1
                    Return ParseUnary()
            End Select
            Return ParsePrimary()
        End Function

        Private Function ParsePrimary() As Double
            SkipBlanks()
            Dim c = _text(_pos)
            If c = "("c Then
                _pos += 1
                Dim v = ParseSum()
                SkipBlanks()
                If _pos >= _text.Length OrElse _text(_pos) <> ")"c Then Throw New FormatException("Missing ')' in: " & _text)
                _pos += 1
                Return v
            End If
            If c = "x"c OrElse c = "X"c Then
                _pos += 1
                Return _x
            End If
            If Char.IsDigit(c) OrElse c = "."c OrElse c = ","c Then
                Dim start = _pos
                While _pos < _text.Length AndAlso (Char.IsDigit(_text(_pos)) OrElse ((_text(_pos) = "."c OrElse _text(_pos) = ","c) AndAlso Not IsMinusSign()))
                    _pos += 1
                End While
                Dim s = _text.Substring(start, _pos - start).Replace(","c, "."c)
                Dim d As Double
                If Not Double.TryParse(s, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, d) Then
                    Throw New FormatException("'" & s & "' is no number in: " & _text)
                End If
                Return d
            End If
            Throw New FormatException("Unexpected '" & c & "' at position " & (_pos + 1) & " in: " & _text)
        End Function
    End Class
End Namespace
