''' <summary>
''' Holds one contact entry of an address. cls_Adresse picks entries by comparing KontaktId and the
''' KontaktArt number, and -1 marks an unset number.
''' </summary>
Public Class cls_AdressKontakt
    Public AdrNrGes As String = ""
    Public KontaktId As Integer = -1
    Public KontaktArt As Integer = -1
    Public Kontakt As String = ""
    Public KontaktName As String = ""
    Public Bemerkung As String = ""
    Public TelefonNrZahlen As String = ""

    'Für Ansprechpartner
    Public AnsprechpartnerID As Integer = - 1
    Public KontaktArtTyp As Integer = -1


End Class
