''' <summary>
''' Wie frmZeitmeldung aufgerufen wurde: für die eigene Person (Hauptfenster
''' frmZeitmeldungPersoenlich) oder für einen Vorgang/eine Baustelle (frmZeitmeldungVorgangsbezogen).
''' </summary>
Public Enum eAufrufart
    Personenbezogen = 0
    Vorgangsbezogen = 1
End Enum

''' <summary>
''' Herkunft einer Druckzeile der Zeitmeldung (frmZeitmeldung.DruckZeitZeile): Zeitcache vom
''' Hauptsystem, eigene Zeiterfassung oder Arbeitszeit eines Auftrags.
''' </summary>
Friend Enum eZeilenTyp
    Cachezeile = 0
    Erfassungszeile = 1
    Auftragszeile = 2
End Enum

''' <summary>
''' VorgangsArt einer Zeiterfassung/eines Zeitcaches (Codes wie in frmZeitmeldung.BelegeAfterEdit: Regie 0,
''' Projekt 1, Wartung 2, Sonstiges 3); Fremdauftrag kommt nur vom Hauptsystem. Als iMontageauftragsART
''' von getAuftragAZten wählen REGIE, SONSTIGES und ENTWICKLUNG die Dateien der Aufträge (0), Tagesberichte (3)
''' und Aufmaße (4).
''' </summary>
Friend Enum eVorgangsart
    REGIE = 0
    PROJEKT = 1
    WARTUNG = 2
    SONSTIGES = 3
    FREMDAUFTRAG = 4
    ENTWICKLUNG = 4
End Enum

''' <summary>
''' ErfassungArt einer Zeiterfassung: in der persönlichen Zeitmeldung oder in der vorgangsbezogenen
''' (Baustellen-)Zeitmeldung erfasst (wie gEnErfassungsArt des Zeitprotokolls: Person 0, Vorgang 1).
''' </summary>
Friend Enum eZeitHerkunft
    ZEITMELDUNG = 0
    ZEITMELDUNG_BAUSTELLE = 1
End Enum
