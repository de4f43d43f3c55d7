''' <summary>
''' Holds the master data of one plant: twenty free Benutzerfeld strings, owner and billing
''' addresses with their contact ids, and on-site contact details. It also holds project numbers, a
''' lock user and date, and creation and change stamps.
''' </summary>
Public Class cls_W2Rahmenanlage
    Public AnlagenNr As String = ""
    Public Abteilungsnummer As Integer = -1
    Public Bemerkung As String = ""
    Public Bezeichnung As String = ""
    ''' <summary>
    ''' All twenty Benutzerfeld slots are Strings whatever they hold, so numbers or dates stored in
    ''' them are kept as text.
    ''' </summary>
    Public Benutzerfeld1 As String = ""
    Public Benutzerfeld2 As String = ""
    Public Benutzerfeld3 As String = ""
    Public Benutzerfeld4 As String = ""
    Public Benutzerfeld5 As String = ""
    Public Benutzerfeld6 As String = ""
    Public Benutzerfeld7 As String = ""
    Public Benutzerfeld8 As String = ""
    Public Benutzerfeld9 As String = ""
    Public Benutzerfeld10 As String = ""
    Public Benutzerfeld11 As String = ""
    Public Benutzerfeld12 As String = ""
    Public Benutzerfeld13 As String = ""
    Public Benutzerfeld14 As String = ""
    Public Benutzerfeld15 As String = ""
    Public Benutzerfeld16 As String = ""
    Public Benutzerfeld17 As String = ""
    Public Benutzerfeld18 As String = ""
    Public Benutzerfeld19 As String = ""
    Public Benutzerfeld20 As String = ""
    Public AdresseEigentuemer As String = ""
    Public AdresseRechnung As String = ""
    Public ErfasstDatum As Date
    Public ErfasstUser As String = ""
    Public GeaendertDatum As Date
    Public GeaendertUser As String = ""
    Public InfoText As String = ""
    Public Monteur As String = ""
    Public Selekt As String = ""
    Public ZuProjNr As String = ""
    Public Rufname As String = ""
    Public EntstandenAusProjNr As String = ""
    Public Ansprechzeiten As String = ""
    Public AnsprechpartnerVorOrt As String = ""
    Public PositionAnsprechpartnerVorOrt As String = ""
    Public RufnummerAnsprechpartnerVorOrt As String = ""
    Public Organisation As String = ""
    Public ZuBeachten As String = ""
    Public fkAnsprechpartnerIDEigentuemer As Integer = -1
    Public fkAnsprechpartnerIDRechnung As Integer = -1
    Public EmailAdresse As String = ""
    ''' <summary>
    ''' A new instance has an empty LockUser and, with no initializer, LockDatum at Date.MinValue.
    ''' </summary>
    Public LockUser As String = ""
    Public LockDatum As Date
    ''' <summary>
    ''' Kondition and Abteilungsnummer start at -1, while the same-named fields in cls_W2Vertrag
    ''' start at 0. A new plant therefore does not match the Standard condition 0.
    ''' </summary>
    Public Kondition As Integer = -1
End Class
