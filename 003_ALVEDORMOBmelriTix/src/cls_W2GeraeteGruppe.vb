''' <summary>
''' Data holder for a device group tied to an fkAnlagenNr and an fkEbeneId, carrying an origin set
''' once through its only constructor.
''' </summary>
Public Class cls_W2GeraeteGruppe

    Public Enum eHerkunftstyp
        Bestand_Hauptsystem
        INSERT_MobMonteur
        UPDATE_MobMonteur
    End Enum

    Private _eHerkunftstyp As eHerkunftstyp

    Public Sub New(ByVal eHerkunft As eHerkunftstyp)
        Me._eHerkunftstyp = eHerkunft

    End Sub

    Public ReadOnly Property Herkunftstyp As eHerkunftstyp
        Get
            Return Me._eHerkunftstyp
        End Get
    End Property
    
    ''' <summary>
    ''' Starts empty whatever the origin, since the constructor sets neither this field nor
    ''' _INSERTMontageauftragsnummer.
    ''' </summary>
    Public _INSERTGuid As String = ""
    
    Public _INSERTMontageauftragsnummer As String = ""
    
    Public Id As Integer = -1

    Public fkAnlagenNr As String = ""

    Public fkEbeneId As Integer = -1

    Public Bezeichnung As String = ""

End Class
