' Picks the SQL filter form Vorgangsstatus builds; Projekt and Regie share one.
Namespace bnNETVorgangsstatus
Public Enum AnzeigeArt As Byte
    Projekt
    Regie
    Wartung
End Enum
End Namespace
