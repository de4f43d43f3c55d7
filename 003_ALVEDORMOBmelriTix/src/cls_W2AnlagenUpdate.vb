''' <summary>
''' Carries one edited field of a plant as a change record. It holds the plant and
''' Montageauftragsnummer, the field as FieldId and FieldName, and the new text in FieldVal. It also
''' holds five spare parameters of different types and who made the change and when.
''' </summary>
Public Class cls_W2AnlagenUpdate
    Public GUID As String = ""
    Public AnlagenNr As String = ""
    Public Montageauftragsnummer As String = ""
    Public FieldId As Integer = -1
    Public FieldName As String = ""
    Public FieldVal As String = ""
    Public FieldParam1 As String = ""
    Public FieldParam2 As String = ""
    Public FieldParam3 As Integer = -1
    Public FieldParam4 As Boolean = False
    Public FieldParam5 As Decimal = 0
    Public GeaendertVon As String = ""
    Public GeaendertAm As Date

    ' FieldId of a changed plant field, as ctrlWartungV2Offline's Aktualisiere_Tab_AnlageUPDATEs reads it.
    Public Enum Enum_Fields As Integer
        ''' <summary>
        ''' Members are numbered 1 to 16 with no 0, so the default FieldId of -1 matches none of
        ''' them until a caller assigns one.
        ''' </summary>
        Rufname = 1
        Bemerkung = 2
        Einsatzinfos = 3
        Anlagenort = 4
        Ansprechzeiten = 5
        Parkmoeglichkeiten = 6
        ZugangHaupteingang = 7
        ZugangTechnikraume = 8
        Schluesselnummer = 9
        ZuBeachten = 10
        Ansprechpartner = 11
        AnsprechpartnerPosition = 12
        AnsprechpartnerRufnummer = 13
        Emailadresse = 14
        AnsprechpartnerOrganisation = 15
        EinsatzinfosArtikel = 16
    End Enum
End Class
