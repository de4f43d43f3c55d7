''' <summary>
''' Pairs a department number with its text, defaulting to 0 and empty.
''' </summary>
Public Class cls_ErlGrp
    Public AbtNr As Integer
    Public AbtText As String

    Public Sub New()
        Me.AbtNr = 0
        Me.AbtText = ""
    End Sub
End Class
