''' <summary>
''' Holds the measurement rows of a project and the types used alongside them. These are explanation
''' and extra-info entries that can be tied to one sheet number, and a named collection of key/text
''' pairs. The collection converts between a sorted dictionary and a list. Building it from a
''' SortedDictionary and then calling getDic yields the same keys and texts again.
''' </summary>
Public Class cls_ProjektAufmass
    Public ID As Integer = -1
    Public fk_MontAuftragID As Integer = -1
    Public AufmassKey As String = ""
    Public ProjektNr As String = ""
    Public Nummer As Integer = 0
    Public Blatt As Integer = 0
    Public ZwBlatt As Integer = 0
    Public Menge As Double = 0.0
    Public Ergebnis As Double = 0.0
    Public ErstDatum As DateTime
    Public AendDatum As DateTime
    Public Summe As Double = 0.0
    Public PosKey As String = ""
    Public Zeile As String = ""
    Public HeaderMK As String = ""
    Public PosAnzeige As String = ""
    Public Titel As String = ""
    Public Position As String = ""
    Public UPosition As String = ""
    Public Erlaeuterung As String = ""
    Public RechenAnsatz As String = ""
    Public Formel As String = ""
    Public TextNrKey As String = ""
    Public TextNr As String = ""
    Public Text As String = ""
    Public Kennung As String = ""
    Public BearbeiterErst As String = ""
    Public BearbeiterAend As String = ""
    Public Grunddaten As String = ""
    Public ZeileInt As Integer = -1

End Class

''' <summary>
''' An explanation text that can be sorted. When AufmassNrSpezifisch is set, AufmassNrGueltig holds
''' the sheet number it belongs to.
''' </summary>
Public Class cls_ProjektAufmassErläuterung
    Implements IComparable(Of cls_ProjektAufmassErläuterung)

    Public Erlaeuterung As String = ""
    Public AufmassNrSpezifisch As Boolean = False
    Public AufmassNrGueltig As Integer = -1

    ''' <summary>
    ''' Orders entries by explanation text, ignoring case by uppercasing both sides first, so "abc"
    ''' and "ABC" return 0 and count as equal when sorting. The "&gt;" comparison follows the file's
    ''' Option Compare setting. Both Erlaeuterung values must be non-Nothing, because ToUpper is
    ''' called on each.
    ''' </summary>
    Public Function CompareTo(other As cls_ProjektAufmassErläuterung) As Integer Implements IComparable(Of cls_ProjektAufmassErläuterung).CompareTo
        If Erlaeuterung.ToUpper = other.Erlaeuterung.ToUpper Then
            Return 0
        ElseIf Erlaeuterung.ToUpper > other.Erlaeuterung.ToUpper Then
            Return 1
        Else
            Return -1
        End If
    End Function
End Class

Public Class cls_ProjektAufmassZusatzinfo
    Public ZusatzinfoNummer As String = ""
    Public Zusatzinfo As String = ""
    Public AufmassNrSpezifisch As Boolean = False
    Public AufmassNrGueltig As Integer = -1


End Class

Public Class cls_ProjektAufmassSammlung
    Public Name As String = ""
    Public lSammler As List(Of cls_ProjektAufmassSammler)

    ''' <summary>
    ''' This constructor leaves lSammler Nothing, so getDic cannot be called until a list is
    ''' assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(sName As String, dListe As SortedDictionary(Of String, String))
        Name = sName
        lSammler = New List(Of cls_ProjektAufmassSammler)
        ' The keys come from a SortedDictionary, so lSammler is filled in ascending key order.
        For Each entry In dListe.Keys
            lSammler.Add(New cls_ProjektAufmassSammler(entry, dListe(entry)))
        Next
    End Sub

    ''' <summary>
    ''' Builds a new SortedDictionary from lSammler, sorted by sPosKey whatever the list order. If
    ''' two entries share a key, Add throws an ArgumentException. An empty list gives an empty
    ''' dictionary.
    ''' </summary>
    Public Function getDic() As SortedDictionary(Of String, String)
        getDic = New SortedDictionary(Of String, String)
        For Each entry In lSammler
            getDic.Add(entry.sPosKey, entry.sPosText)
        Next
    End Function
End Class

Public Class cls_ProjektAufmassSammler
    Public sPosKey As String = ""
    Public sPosText As String = ""

    Public Sub New()

    End Sub

    Public Sub New(Key As String, Text As String)
        sPosKey = Key
        sPosText = Text
    End Sub
End Class
