''' <summary>
''' FieldVal always holds text. The five FieldParam fields are typed String, String, Integer,
''' Boolean and Decimal.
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
End Class
