''' <summary>
''' Holds one named working-time pattern as plain fields: seven field groups, prefixed Mon through
''' Son, each with three from/to pairs stored as text and a Decimal time value, plus a total in
''' GesArbzt. Nothing in the class derives the group values or the total from the pairs, or checks
''' the text format, so the code that fills or reads an instance has to keep them consistent.
''' </summary>
Public Class cls_RegelArbeitszeit

    Public ID As Integer = -1
    Public Bezeichnung As String = ""
    Public GesArbzt As Decimal = 0.0

    ''' <summary>
    ''' All pairs start as empty strings and every time value starts at 0, so a new instance
    ''' describes no times at all.
    ''' </summary>
    Public MonVon1 As String = ""
    Public MonBis1 As String = ""
    Public MonVon2 As String = ""
    Public MonBis2 As String = ""
    Public MonVon3 As String = ""
    Public MonBis3 As String = ""
    Public MonArbzt As Decimal = 0.0

    Public DieVon1 As String = ""
    Public DieBis1 As String = ""
    Public DieVon2 As String = ""
    Public DieBis2 As String = ""
    Public DieVon3 As String = ""
    Public DieBis3 As String = ""
    Public DieArbzt As Decimal = 0.0

    Public MitVon1 As String = ""
    Public MitBis1 As String = ""
    Public MitVon2 As String = ""
    Public MitBis2 As String = ""
    Public MitVon3 As String = ""
    Public MitBis3 As String = ""
    Public MitArbzt As Decimal = 0.0

    Public DonVon1 As String = ""
    Public DonBis1 As String = ""
    Public DonVon2 As String = ""
    Public DonBis2 As String = ""
    Public DonVon3 As String = ""
    Public DonBis3 As String = ""
    Public DonArbzt As Decimal = 0.0

    Public FreVon1 As String = ""
    Public FreBis1 As String = ""
    Public FreVon2 As String = ""
    Public FreBis2 As String = ""
    Public FreVon3 As String = ""
    Public FreBis3 As String = ""
    Public FreArbzt As Decimal = 0.0

    Public SamVon1 As String = ""
    Public SamBis1 As String = ""
    Public SamVon2 As String = ""
    Public SamBis2 As String = ""
    Public SamVon3 As String = ""
    Public SamBis3 As String = ""
    Public SamArbzt As Decimal = 0.0

    Public SonVon1 As String = ""
    Public SonBis1 As String = ""
    Public SonVon2 As String = ""
    Public SonBis2 As String = ""
    Public SonVon3 As String = ""
    Public SonBis3 As String = ""
    Public SonArbzt As Decimal = 0.0
End Class
