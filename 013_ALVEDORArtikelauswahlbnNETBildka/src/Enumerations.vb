Namespace Enumerations

    ''' <summary>
    ''' What a hot spot of a catalogue picture calls, from the type letter of its line
    ''' (A, B, M, S, I, L, T, X); any other letter is undefiniert.
    ''' </summary>
    Public Enum AufrufartenBild
        undefiniert
        Artikel
        Bild
        Menü
        Stückliste
        Inhaltsverzeichnis
        Parameterliste
        Text
        Titel
    End Enum

    ''' <summary>
    ''' What an entry of a hot spot's menu table calls, from its type letter (A, R, I, L, S, B, T, P).
    ''' </summary>
    Public Enum AufrufartenMenü
        Artikel
        Referenznummer
        Inhaltsverzeichnis
        Parameterstückliste
        Stückliste
        Bild
        Text
        Programm
    End Enum

    ''' <summary>
    ''' How far a step back goes: to the previous picture (vorheringesBild) or to the first one.
    ''' </summary>
    Public Enum BildZurück
        Vorheriges
        Erstes
    End Enum

End Namespace
