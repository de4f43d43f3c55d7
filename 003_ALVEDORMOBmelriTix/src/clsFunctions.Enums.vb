' Enums that the files of this part and the other parts use and that no file held.
Partial Public Class clsFunctions

    ''' <summary>MontageauftragsART der Aufträge, deren Daten in eigenen Datenbanken liegen.</summary>
    Public Enum bnMOB_FormAuftragStearbeit_MontAuftragSaArt
        Taberdaten = 3
        Aufmasse = 4
    End Enum

    ''' <summary>BezugsArt eines Artikelverzeichnis-Details (ArtVerzeichnisDetails.BezugsArt); 0 = einzelne Artikelnummer.</summary>
    Public Enum DetailverweisBezugsArt
        Nichts = 0
        Artikelnummer = 1
        Kontenliste = 2
        Katalogseite = 3
        Rabattgruppe = 4
        Warengruppe = 5
        Matchcode = 6
    End Enum

    ''' <summary>ErfassungArt eines Zeitprotokolls: 0 = Kopfdaten (Person und Tag), 1 = Positionsdaten (Vorgang und Tag).</summary>
    Public Enum gEnErfassungsArt
        Kopfdaten = 0
        Positionsdaten = 1
    End Enum

    ''' <summary>mobBedarfsmeldung eines Auftrags: 0 = keine Bedarfsmeldung.</summary>
    Public Enum bnMobBMType
        Keine = 0
    End Enum

    ''' <summary>KoArt der Arbeitszeit-Automatik: 2 = Zeit 2 des Auftrags.</summary>
    Public Enum SubmodulArt
        SubmodulArt_AuftragZ2 = 2
    End Enum

    ''' <summary>MOBStatus eines Auftrags (wie insertAuftragLog ihn setzt): 0 offen, 100/101/102 Zeit läuft, 200 pausiert, 300/301/302 beendet.</summary>
    Public Enum MontAuftragMOBStatus
        montage_geoeffnet = 0
        azt_lauft = 100
        azt_pause = 101
        azt_aufgebaut = 102
        azt_weitermachen = 200
        montage_aufgebaut = 300
        azt2_aufgebaut = 301
        azt2_pause = 302
    End Enum

    ''' <summary>MontageauftragsART: 0 Montageauftrag (also of a project, whose positions carry the stock bookings).</summary>
    Public Enum enAuftragsArt
        Montageauftrag = 0
        Projekt = 0
    End Enum

    ''' <summary>VorgangsArt eines Auftrags: 0 Regie, 1 Projekt, 2 Wartung.</summary>
    Public Enum enuAuftragsArt
        Regieauftrag = 0
        Projekt = 1
        Wartung = 2
    End Enum

    ''' <summary>VorgangsArt einer Bedarfsmeldung: 0 Regie, 1 Projekt, 2 Wartung, 3 Lager, 4 Sonstiges.</summary>
    Public Enum enumBedarfsmeldungVorgangsArt
        Regiearbeiten = 0
        Projekt = 1
        Wartung = 2
        Lager = 3
        Sonstiges = 4
    End Enum

    ''' <summary>PositionsTyp einer Bedarfsposition.</summary>
    Public Enum ePositionsTyp
        Standard = 0
    End Enum

    ''' <summary>Herkunft einer Bedarfsposition: 0 in der Bedarfsmeldung erfasst, 1 aus dem Baustellenlager übernommen.</summary>
    Public Enum eBedarfsherkunft
        FromBstLager = 1
    End Enum

End Class

''' <summary>AdressArt einer Adresse: 0 Kunde, 1 Lieferant, 2 Interessent, 3 Sonstige.</summary>
Public Enum enuAdressart
    Kunde = 0
    Lieferant = 1
    Interessent = 2
    Sonstige = 3
End Enum

''' <summary>SperrVermerk einer Adresse: 0 keine, 1 Werbesperre, 2 Liefersperre.</summary>
Public Enum enuSperrvermerk
    Keine = 0
    Werbesperre = 1
    Liefersperre = 2
End Enum

''' <summary>MontageauftragsART, wie sie die Unterschrift der Auftragsbearbeitung abfragt: 0 Montageauftrag.</summary>
Public Enum enumMontageauftragsTyp
    Montageauftrag = 0
End Enum

''' <summary>Art eines Auftrags-Base64-Items einer Unterschrift (wie cls_Base64Item.Base64ItemArt): 1 Kunde, 2 Monteur.</summary>
Public Enum enumBase64ItemTyp
    Unt_Kunde = 1
    Unt_Monteur = 2
End Enum
