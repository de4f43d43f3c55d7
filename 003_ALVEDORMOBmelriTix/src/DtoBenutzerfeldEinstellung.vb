''' <summary>
''' Settings for one user-defined field: its label, active and mandatory flags, value type, choice
''' texts and numeric range.
''' </summary>
Public Class DtoBenutzerfeldEinstellung
    Public Enum BenutzerfeldTyp
        Freitext
        Textauswahl
        Ganzzahl
        Dezimalzahl
        Datum
    End Enum

    Public Index As Integer
    Public Bezeichnung As String
    Public Aktiv As Boolean
    Public Pflichtfeld As Boolean
    Public AuswahlTexte As IEnumerable(Of String) ' ab App_Version 1.1.0 !
    Public ZahlVon As Decimal
    Public ZahlBis As Decimal
    ''' <summary>
    ''' Typ has no initializer, so a new instance is Freitext, the enum member with value 0.
    ''' </summary>
    Public Typ As BenutzerfeldTyp
End Class
