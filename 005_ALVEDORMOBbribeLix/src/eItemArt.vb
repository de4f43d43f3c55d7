''' <summary>
''' Arten der Base64-Items (Tabelle der Bilder und Druckformulare in bribeLix.mdb), die mit den
''' Einstellungen vom Hauptsystem kommen. Die Werte sind die, unter denen die Fenster sie lesen
''' (z.B. Übersicht 101, Arbeitsbericht 102, Drucklogo 104, Tagesbericht 105, Aufmass 108).
''' </summary>
Public Enum eItemArt
    BASE64ITEM_HINTERGRUDBILD = 101
    BASE64ITEM_MONTAGEBERICHTE = 102
    BASE64ITEM_DRUCKLOGO = 104
    BASE64ITEM_tagesberichte = 105
    BASE64ITEM_zeitmeldungpersoenlich = 106
    BASE64ITEM_zeitmeldungvorgang = 107
    BASE64ITEM_aufmass = 108
    BASE64ITEM_zusatzdokumente = 109
    BASE64ITEM_aufmasstabellarisch = 110
End Enum
