''' <summary>
''' VorgangsArt einer Pinnwand (BuBo.VorgangsArt): die Codes, mit denen frmAuftragsbearbeitung die
''' Pinnwand eines Auftrags wählt (0 Regie, 1 Projekt, 2 Wartungsanlage), wie eVorgangsart.
''' </summary>
Public Enum Vorgangsart
    Regieauftrag = 0
    Projekt = 1
    Anlage = 2
End Enum
