''' <summary>
''' MOBStatus einer Bedarfsmeldung auf dem Gerät: 0 neu, 400 abgeschlossen (frmBMbearbeitung, an
''' die Kommissionierung übergeben), 500 vom Hauptsystem zurück, 600 zurück und ausgeblendet
''' (clsMontJournOnline.doBedarfsmeldungenDownload).
''' </summary>
Friend Enum MOBStatusBM
    Neu = 0
    Kommissioniert = 400
    Uebertragen = 500
    Ausgeblendet = 600
End Enum

''' <summary>VorgangsArt einer Bedarfsmeldung (Werte wie clsFunctions.enumBedarfsmeldungVorgangsArt).</summary>
Friend Enum MOBVorgangsart
    Regie = 0
    Projekt = 1
    Wartung = 2
    Lager = 3
    Sonstiges = 4
End Enum
