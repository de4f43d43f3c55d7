''' <summary>
''' Holds one contact person of an address as plain public fields. AdrNrGes carries the owning
''' address's number, and -1 or an empty string marks a value that has not been set.
''' </summary>
Public Class cls_AdressAnsprechpartner
    Public AnsprechpartnerID As Integer = -1
    Public AdrNrGes As String = ""
    Public Anrede As Integer = -1
    Public Nachname As String = ""
    Public Vorname As String = ""
    Public Zusatz As String = ""
    Public Bemerkung As String = ""
    Public Foto As String = ""
    Public Geburtstag As Date
    Public BenutzerFeld1 As String = ""
    Public BenutzerFeld2 As String = ""
    Public BenutzerFeld3 As String = ""
    Public BenutzerFeld4 As String = ""
    Public BenutzerFeld5 As String = ""


End Class
