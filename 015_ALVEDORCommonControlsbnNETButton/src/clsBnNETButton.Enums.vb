' Declares the enumerations that select the button's colour scheme, appearance mode, layout style
' and preset label, icon and size.
Partial Public Class clsBnNETButton

#Region "Enums"
    Public Enum enuColorSchema
        System
        Blau
        OlivGrün
        Silber
        ColorSchemaStandard = System
    End Enum

    Public Enum enuAppearance As Long
        Normal
        StateButton
        DropDownButton
        AppearanceStandard = Normal
    End Enum

    Public Enum enuIxviLinStyle
        ALVEDOR
        Solteria
        WinStyleVista = ALVEDOR
    End Enum

    Private Enum enuStates
        Normal
        MouseOver
        Pushed
    End Enum

    ''' <summary>
    ''' Member order matters: values 1 to 19 (Abbrechen to MoveLast) fetch standard icon index value
    ''' minus 1, so Hilfe = 4 uses index 3.
    ''' </summary>
    Public Enum enuStandardButton
        None
        Abbrechen
        Drucken
        Export
        Hilfe
        Import
        Kopieren
        Löschen
        Neu
        Öffnen
        OK
        Schließen
        Speichern
        Suchen
        Übernehmen
        Zurück
        MoveFirst
        MovePrevious
        MoveNext
        MoveLast
        Heute
        Tapi
        TapiRund
        TapiRundBig
        HalbeBreite
        StandardButtonClose = Schließen
    End Enum

#End Region

End Class
