''' <summary>
''' Carries a selected text as event data, empty unless passed to the constructor.
''' </summary>
Public Class TextbausteinEventArgs
    Inherits EventArgs

    ' Text
    Public Textauswahl As String = ""

    ' öffentlicher Konstruktor
    Sub New()

    End Sub

    ' öffentlicher Konstruktor
    Sub New(ByVal sTextauswahl As String)
        ' A Nothing argument replaces the empty default with Nothing.
        Textauswahl = sTextauswahl
    End Sub

End Class
