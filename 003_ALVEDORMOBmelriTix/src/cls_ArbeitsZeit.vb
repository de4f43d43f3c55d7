''' <summary>
''' Holds one booked time or quantity line for an order, keyed by ID and linked to its order through
''' fk_MontAuftragID. Id fields default to -1 and amounts to 0. Fields whose names start with temp,
''' plus StdUebergeben, are carried along with the record. Clone gives a shallow copy that callers
''' can change without touching the original's value fields.
''' </summary>
Public Class cls_Arbeitszeit
    Implements ICloneable

    Public ID As Integer = -1
    Public fk_MontAuftragID As Integer = -1
    Public Datum As Date
    Public PersonalNr As Integer = -1
    Public Name As String = ""
    Public StdBzwAnzahl As Decimal = 0
    Public Lohnart As Integer = -1
    Public Bemerkung As String = ""
    Public KTR As String = ""
    Public KST As String = ""
    Public KoArt As Integer = -1      'für die Übergabe der Artikel- bzw Personenzeitenart  (enspricht Table 19 - benutzerdefiniert)
    Public KoArtX As Integer = 19        'für die Übergabe der LohnartergänzungsInfo      '
    ' --- hinzugefügt alle Zahlen werden bei Lohnig 2 miteinander multipliziert
    Public KM As Decimal = 0
    Public EntfWO As Decimal = 0
    Public AbwWO As Integer = 0
    Public LohnMerker As String = ""
    Public FixBetrag As Decimal = 0
    Public Lohn As Decimal = 0
    Public BewertLohn As Decimal = 0
    Public ErmBetrag As Decimal = 0
    Public PosKey As String = ""
    Public AutoLogIDVon As Integer = -1
    Public AutoLogIDBis As Integer = -1
    Public AutoLogDatumVon As Date
    Public AutoLogDatumBis As Date
    Public erfasstTyp As Integer = -1
    Public BemerkungIntern As String = ""
    Public fkTaetigkeitenId As Integer = -1

    Public AusZeitApp As Integer = -1

    Public fkMontJournStdVeredlungId As Integer = -1


    Public Createuser As String = ""
    Public Createdate As Date
    Public Edituser As String = ""
    Public Editdate As Date

    'Nur für die Suche nicht in DB
    Public tempMontageauftragsNr As String = ""
    Public tempVorgangsArt As Integer = -1
    Public tempVorgangsNr As String = ""
    Public tempWAnlagenNr As String = ""
    Public StdUebergeben As Decimal = 0


    ''' <summary>
    ''' MemberwiseClone copies every field. Numbers and dates become independent, and strings are
    ''' shared, but since strings are immutable, reassigning one on the copy does not affect the
    ''' original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone


    End Function

End Class
