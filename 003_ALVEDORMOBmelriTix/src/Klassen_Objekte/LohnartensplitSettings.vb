Namespace Klassen_Objekte

    ''' <summary>
    ''' Einstellungen für Lohnartensplit
    ''' </summary>
    Public Class LohnartensplitSettings
        ''' <summary>
        ''' Lohnartensplit
        ''' </summary>
        Public Property LohnartenSplitAktiv As Boolean
        ''' <summary>
        ''' Wenn true kann die Lohnart übers Kalenderpicker-fenster ausgewählt und geändert werden. Wenn false kann sie nur per Lohnartensplit automatisch bestimmt werden.
        ''' </summary>
        Public Property LohnartenAuswahlErlauben As Boolean
        ''' <summary>
        ''' Zeiträume und Lohnartenzuweisung dazu
        ''' </summary>
        Public Property LohnartenSplits As List(Of Klassen_Objekte.LohnartenSplit) = New List(Of Klassen_Objekte.LohnartenSplit)

    End Class

End Namespace
