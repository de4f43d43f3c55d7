''' <summary>
''' Basisklasse für den Austausch von Buchungsinformation zwischen Server und Außendienst
''' </summary>
''' <remarks></remarks>
Public Class cls_PositionLager


    Public ID As Integer = -1 'fortlaufende Eindeutigkeit
    Public fk_PosKey As String = "" '15 Zeichen PosProj + Posanzeigenummer
    Public PosProj As String = "" '10 Zeichen
    ''' <summary>
    ''' BuchungsArt and BstLagerBuchungUebertragen are plain integers, so nothing here rejects
    ''' values beyond the documented codes.
    ''' </summary>
    Public BuchungsArt As Integer = 0 '0 = Zugang, 1=Abgang
    Public BuchungsMenge As Decimal = 0
    Public BstLagerProjektBeleg As String = "" 'String für Anzeige
    Public BstLagerBuchungID As Integer = -1 'ID der Buchung in Positionslager beim Server
    Public BstLagerBuchungUebertragen As Integer = 0 '0 = gelöscht, 1= wird übertragen, 2=gebucht
    Public Bemerkung As String = ""
End Class
