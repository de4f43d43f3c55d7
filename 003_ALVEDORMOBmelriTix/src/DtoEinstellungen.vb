''' <summary>
''' No collection here has an initializer. Each stays Nothing until assigned, so readers must handle
''' Nothing as well as an empty sequence.
''' </summary>
Public Class DtoEinstellungen
    ''' <summary>
    ''' Benutzerfeld-Einstellungen für die Stammdaten (Anlagen)
    ''' </summary>
    Public BenutzerfeldEinstellungen As IEnumerable(Of DtoBenutzerfeldEinstellung)
    Public BenutzerfeldEinstellungenGeraete As IEnumerable(Of DtoBenutzerfeldEinstellung) 'Für DGE Geräte,Zähler, ...
    Public BenutzerfeldEinstellungenTermine As IEnumerable(Of DtoBenutzerfeldEinstellung) 'Für DGE Termine
    Public BenutzerfeldEinstellungenVertraege As IEnumerable(Of DtoBenutzerfeldEinstellung) 'Für DGE Verträge

    Public InfoGrenzeEinstellungen As IEnumerable(Of DtoInfoGrenzeEinstellung)

    ''' <summary>
    ''' Antritts- und Prioritäts-Einstellungen (Bereich Wartung 2.0 und Info Wartung neu)
    ''' </summary>
    Public AntrittPrioritaeten As IEnumerable(Of DtoWartungAntrittPrioritaet)
End Class
