''' <summary>
''' Data holder for a device level under an fkAnlagenNr, with an origin fixed by its only
''' constructor and read back through Herkunftstyp.
''' </summary>
Public Class cls_W2GeraeteEbene

    ''' <summary>
    ''' Because empty equals Bestand_Hauptsystem (both are 0), this value cannot tell a placeholder
    ''' level from one with that origin.
    ''' </summary>
    Public Enum eHerkunftstyp
        Bestand_Hauptsystem
        INSERT_MobMonteur
        UPDATE_MobMonteur
        ' placeholder level before one is picked from the list (frmDruckZusatzdokument)
        empty = Bestand_Hauptsystem
    End Enum

    Private _eHerkunftstyp As eHerkunftstyp

    Public ReadOnly Property Herkunftstyp As eHerkunftstyp
        Get
            Return Me._eHerkunftstyp
        End Get
    End Property

    Public Sub New(ByVal eHerkunft As eHerkunftstyp)
        Me._eHerkunftstyp = eHerkunft

    End Sub
    Public _INSERTGuid As String = ""
    
    Public _INSERTMontageauftragsnummer As String = ""
    
    Public Id As Integer = -1

    Public fkAnlagenNr As String = ""

    Public Bezeichnung As String = ""

End Class
