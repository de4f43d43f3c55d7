'######################################################################################################################
'Klasse Termin: beinhaltet Informationen eines Termins/Auftragskopfes
'######################################################################################################################

Public Class cls_Termin
    'grunddaten
    Public TerminID As Integer = -1
    Public Art As String = ""
    Public Typ As String = ""
    Public TypNr As String = ""
    Public TypBezeichnung As String = ""
    Public Status As String = ""
    Public StatusBezeichnung As String = ""
    Public TerminArt As String = ""
    Public TerminArtBezeichnung As String = ""
    ''' <summary>
    ''' WV and WVDatum are separate fields, so the flag can be set while the date is still
    ''' Date.MinValue, and the reverse.
    ''' </summary>
    Public WV As Boolean = False
    Public Kurzbezeichnung As String = ""
    Public Beschreibung As String = ""
    Public TerminDauertermin As String = "" 'template zur berechnung der in td.terminvonline1 & td.terminbislines1 angezeigten spanne
    Public Adresse As String = ""
    Public WartMK As Integer = -1 'terminart: wartung: Meisterkennung
    Public WartTerminNr As String = "" 'terminart wartung: termin-zbv nummer
    Public TerminVon As Date 'erster blog-txt-satz: begintermin von TACHKDB aus
    Public TerminBis As Date 'zweiter bis letzter blog-txt-satz: begintermin bis endtermin von TACHKDB aus
    Public WVDatum As Date 'wiedervorlage
    Public Privat As Boolean = False
    Public InternExtern As Boolean = False 'true=intern; false=extern
    ''' <summary>
    ''' BStatus and BTyp are Integer codes that sit beside the string fields Status and Typ, and
    ''' both start at -1.
    ''' </summary>
    Public BStatus As Integer = -1
    Public BTyp As Integer = -1

    'Serien
    Public TerminSerieID As Integer = -1

    'import
    Public Createuser As String = ""
    Public Createdate As Date
    Public Edituser As String = ""
    Public Editdate As Date

    Public PersID As Integer = -1
    Public PersNr As String = ""
    Public PersArt As String = ""

    ''' <summary>
    ''' The array is Nothing until the first add; after TerminPersContainerClear it is an empty
    ''' array instead.
    ''' </summary>
    Public TerminPersItemContainer() As cls_TerminPers

    ''' <summary>
    ''' Grows the array by one slot per call and copies the existing entries, so with 3 entries the
    ''' new one goes into index 3.
    ''' </summary>
    Friend Sub TerminPersItemsContainerAdd(ByVal newTP As cls_TerminPers)

        If Not TerminPersItemContainer Is Nothing Then
            Dim i As Integer = TerminPersItemContainer.Length + 1
            ReDim Preserve TerminPersItemContainer(i - 1)
            TerminPersItemContainer(i - 1) = newTP
        Else
            ReDim Preserve TerminPersItemContainer(0)
            TerminPersItemContainer(0) = newTP
        End If
    End Sub
    Friend Sub TerminPersContainerClear()
        ' An upper bound of -1 yields a zero-length array, so the next add writes index 0.
        ReDim Preserve TerminPersItemContainer(-1)
    End Sub

    Public Sub New()
    End Sub

End Class
