Namespace _40_Zeitmeldungen.Erfassungshilfe
    ''' <summary>
    ''' One work or break period the entry helper proposes for a technician, before it is mapped to
    ''' an order's cls_Arbeitszeit (ArbeitszeitManager.Map2Arbeitszeit).
    ''' </summary>
    Public Class Arbeitszeit
        Public Property Datum As Date
        Public Property Von As Date
        Public Property Bis As Date
        Public Property PersonalNr As Integer
        Public Property Name As String
        Public Property StdBzwAnzahl As Decimal
        Public Property Lohnart As Integer
        Public Property Bemerkung As String = ""
        Public Property Art As ArbeitszeitArt
    End Class

    ''' <summary>
    ''' What the entry helper asks ArbeitszeitManager.GetArbeitszeiten for: technicians, period,
    ''' breaks and the switches of ErfassungshilfeSettings.
    ''' </summary>
    Public Class ArbeitszeitenArgs
        Public Property Monteure As New List(Of ALVEDOR.MOB.melriTix.cls_Monteur)
        Public Property ArbeitszeitVon As Date
        Public Property ArbeitszeitBis As Date
        Public Property Pausen As New System.ComponentModel.BindingList(Of ALVEDOR.MOB.melriTix.Klassen_Objekte.Pause)
        Public Property LohnartenSplitFirmeneinstellungAktiv As Boolean
        Public Property PausenabzugPersoenlicheEinstAktiv As Boolean
        Public Property PausenabzugPersoenlicheEinstellung As Manager.PersoenlichePausenSettingsArgs
    End Class
End Namespace
