' Carries event data in immutable argument objects: each class takes its value in the constructor,
' keeps it in a private field and exposes it only through a read-only property, so handlers cannot
' change what the raiser passed.
Imports ALVEDOR.Artikelauswahl.bnNETBildkatalog.Enumerations

Namespace EventArguments
Public Class ZeigeInfotextEventArgs
    Inherits EventArgs
    Private _infotext As String
    Public Sub New(ByVal infotext As String)
        Me._infotext = infotext
    End Sub
    Public ReadOnly Property Infotext() As String
        Get
            Return Me._infotext
        End Get
    End Property
End Class

Public Class ZeigeArtikelAuswahlEventArgs
    Inherits EventArgs
    Private _aufruf As String
    Private _aufrufArt As AufrufartenMenü
    ''' <summary>
    ''' The menu call type comes first and the call string second; both are stored without checks,
    ''' so a null call string reaches handlers unchanged.
    ''' </summary>
    Public Sub New(ByVal aufrufArt As AufrufartenMenü, ByVal aufruf As String)
        Me._aufrufArt = aufrufArt
        Me._aufruf = aufruf
    End Sub
    Public ReadOnly Property AufrufArt() As AufrufartenMenü
        Get
            Return Me._aufrufArt
        End Get
    End Property
    Public ReadOnly Property Aufruf() As String
        Get
            Return Me._aufruf
        End Get
    End Property
End Class

Friend Class BildZurückEventArgs
    Inherits EventArgs
    Private _rückschritt As BildZurück

    ''' <summary>
    ''' The Friend constructor and property keep creating and reading this argument inside the
    ''' assembly, unlike the two public classes above.
    ''' </summary>
    Friend Sub New(ByVal rückschritt As BildZurück)
        Me._rückschritt = rückschritt
    End Sub
    Friend ReadOnly Property Rückschritt() As BildZurück
        Get
            Return Me._rückschritt
        End Get
    End Property
End Class

Friend Class TabellenAufrufEventArgs
    Inherits EventArgs
    Private _tabellenAufruf As TabellenAufruf
    Friend Sub New(ByVal tabellenAufruf As TabellenAufruf)
        Me._tabellenAufruf = tabellenAufruf
    End Sub
    Friend ReadOnly Property TabellenAufruf() As TabellenAufruf
        Get
            Return Me._tabellenAufruf
        End Get
    End Property
End Class
End Namespace
