''' <summary>
''' Holds one set of measurements for a plant, with up to fifty type and value slots. It records
''' whether the set is Bestand_Hauptsystem or INSERT_MobMonteur. That origin is passed to the only
''' constructor and then exposed read-only through Herkunftstyp, so it cannot change after creation.
''' The public _INSERT fields, the plain data fields and the audit stamps at the end are all freely
''' writable.
''' </summary>
Public Class cls_W2Messdaten
    ''' <summary>
    ''' Bestand_Hauptsystem is 0 and so also the default of the enum type. The private field below
    ''' is set from the constructor argument, so that default does not decide an instance's origin.
    ''' </summary>
    Public Enum eHerkunftstyp
        Bestand_Hauptsystem = 0
        INSERT_MobMonteur = 1
    End Enum

    Private _eHerkunftstyp As eHerkunftstyp

    ''' <summary>
    ''' There is no setter, and _eHerkunftstyp is Private, so outside code can read the origin here
    ''' but can only choose it through New.
    ''' </summary>
    Public ReadOnly Property Herkunftstyp() As eHerkunftstyp
        Get
            Return _eHerkunftstyp
        End Get
    End Property


    ''' <summary>
    ''' Unlike _eHerkunftstyp, these underscore-prefixed fields are Public and writable. The insert
    ''' GUID and order number can therefore be set at any time, independently of the fixed origin.
    ''' </summary>
    Public _INSERTGuid As String = ""
    Public _INSERTMontageauftragsnummer As String = ""

    Public Id As Integer = -1
    Public fkAnlagenNr As String = ""
    Public Art As String = ""
    Public Datum As Date
    Public Benutzer As String = ""
    Public Beschreibung As String = ""
    Public Herkunft As String = ""
    Public HerkunftId As String = ""
    ''' <summary>
    ''' Slots 01 to 10 each have three strings: type, value and MesswertZuvor. Slots 11 to 50 have
    ''' only type and value, which makes 10 × 3 + 40 × 2 = 110 measurement fields. Every value is a
    ''' String, so numbers are kept as text and must be parsed by whoever compares or computes with
    ''' them.
    ''' </summary>
    Public MesswertTyp01 As String = ""
    Public Messwert01 As String = ""
    Public MesswertZuvor01 As String = ""
    Public MesswertTyp02 As String = ""
    Public Messwert02 As String = ""
    Public MesswertZuvor02 As String = ""
    Public MesswertTyp03 As String = ""
    Public Messwert03 As String = ""
    Public MesswertZuvor03 As String = ""
    Public MesswertTyp04 As String = ""
    Public Messwert04 As String = ""
    Public MesswertZuvor04 As String = ""
    Public MesswertTyp05 As String = ""
    Public Messwert05 As String = ""
    Public MesswertZuvor05 As String = ""
    Public MesswertTyp06 As String = ""
    Public Messwert06 As String = ""
    Public MesswertZuvor06 As String = ""
    Public MesswertTyp07 As String = ""
    Public Messwert07 As String = ""
    Public MesswertZuvor07 As String = ""
    Public MesswertTyp08 As String = ""
    Public Messwert08 As String = ""
    Public MesswertZuvor08 As String = ""
    Public MesswertTyp09 As String = ""
    Public Messwert09 As String = ""
    Public MesswertZuvor09 As String = ""
    Public MesswertTyp10 As String = ""
    Public Messwert10 As String = ""
    Public MesswertZuvor10 As String = ""
    ''' <summary>
    ''' From here on no slot has a MesswertZuvor partner, so a previous value for slots 11 to 50
    ''' cannot be held in this class.
    ''' </summary>
    Public MesswertTyp11 As String = ""
    Public Messwert11 As String = ""
    Public MesswertTyp12 As String = ""
    Public Messwert12 As String = ""
    Public MesswertTyp13 As String = ""
    Public Messwert13 As String = ""
    Public MesswertTyp14 As String = ""
    Public Messwert14 As String = ""
    Public MesswertTyp15 As String = ""
    Public Messwert15 As String = ""
    Public MesswertTyp16 As String = ""
    Public Messwert16 As String = ""
    Public MesswertTyp17 As String = ""
    Public Messwert17 As String = ""
    Public MesswertTyp18 As String = ""
    Public Messwert18 As String = ""
    Public MesswertTyp19 As String = ""
    Public Messwert19 As String = ""
    Public MesswertTyp20 As String = ""
    Public Messwert20 As String = ""
    Public MesswertTyp21 As String = ""
    Public Messwert21 As String = ""
    Public MesswertTyp22 As String = ""
    Public Messwert22 As String = ""
    Public MesswertTyp23 As String = ""
    Public Messwert23 As String = ""
    Public MesswertTyp24 As String = ""
    Public Messwert24 As String = ""
    Public MesswertTyp25 As String = ""
    Public Messwert25 As String = ""
    Public MesswertTyp26 As String = ""
    Public Messwert26 As String = ""
    Public MesswertTyp27 As String = ""
    Public Messwert27 As String = ""
    Public MesswertTyp28 As String = ""
    Public Messwert28 As String = ""
    Public MesswertTyp29 As String = ""
    Public Messwert29 As String = ""
    Public MesswertTyp30 As String = ""
    Public Messwert30 As String = ""
    Public MesswertTyp31 As String = ""
    Public Messwert31 As String = ""
    Public MesswertTyp32 As String = ""
    Public Messwert32 As String = ""
    Public MesswertTyp33 As String = ""
    Public Messwert33 As String = ""
    Public MesswertTyp34 As String = ""
    Public Messwert34 As String = ""
    Public MesswertTyp35 As String = ""
    Public Messwert35 As String = ""
    Public MesswertTyp36 As String = ""
    Public Messwert36 As String = ""
    Public MesswertTyp37 As String = ""
    Public Messwert37 As String = ""
    Public MesswertTyp38 As String = ""
    Public Messwert38 As String = ""
    Public MesswertTyp39 As String = ""
    Public Messwert39 As String = ""
    Public MesswertTyp40 As String = ""
    Public Messwert40 As String = ""
    Public MesswertTyp41 As String = ""
    Public Messwert41 As String = ""
    Public MesswertTyp42 As String = ""
    Public Messwert42 As String = ""
    Public MesswertTyp43 As String = ""
    Public Messwert43 As String = ""
    Public MesswertTyp44 As String = ""
    Public Messwert44 As String = ""
    Public MesswertTyp45 As String = ""
    Public Messwert45 As String = ""
    Public MesswertTyp46 As String = ""
    Public Messwert46 As String = ""
    Public MesswertTyp47 As String = ""
    Public Messwert47 As String = ""
    Public MesswertTyp48 As String = ""
    Public Messwert48 As String = ""
    Public MesswertTyp49 As String = ""
    Public Messwert49 As String = ""
    Public MesswertTyp50 As String = ""
    Public Messwert50 As String = ""
    ''' <summary>
    ''' The Date stamps have no initializer and stay at Date.MinValue until assigned.
    ''' </summary>
    Public ErfasstUser As String = ""
    Public ErfasstDatum As Date
    Public GeaendertUser As String = ""
    Public GeaendertDatum As Date

    ''' <summary>
    ''' There is no parameterless constructor, so New cls_W2Messdaten() does not compile and every
    ''' caller must pick an origin.
    ''' </summary>
    Public Sub New(ByVal eHerkunft As eHerkunftstyp)
        _eHerkunftstyp = eHerkunft
    End Sub
End Class
