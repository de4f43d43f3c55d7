''' <summary>
''' Groups plain data holders for project postings: one pairs a posting with its document, one
''' totals postings of a catalogue and article number, and one lists material left unused at an
''' inventory date.
''' </summary>
Public Class cls_ProjektBstLagerBuchungUndBeleg

    Public oBuchung As cls_ProjektBstLagerBelegBuchung = Nothing
    Public oBeleg As cls_ProjektBstLagerBeleg = Nothing

End Class


Public Class cls_ProjektBstLagerKumulierung

    Public Gesamtmenge As Double = 0
    Public Gesamtanzahl As Integer = 0
    Public Katalog As String = ""

    Public ArtNr As String = ""

    ''' <summary>
    ''' The first and last contributing postings are kept as posting-and-document pairs and start as
    ''' Nothing.
    ''' </summary>
    Public ErsteBuchung As cls_ProjektBstLagerBuchungUndBeleg = Nothing
    Public LetzteBuchung As cls_ProjektBstLagerBuchungUndBeleg = Nothing
    Public ReferenzInfo As cls_Referenzen = Nothing
    Public iAnzahlZukumlierteVorkommen As Integer = 0

End Class

Public Class cls_ProjektBstLagerUnverbautesMaterial

    Public ProjNr As String = ""
    Public InventurDatum As DateTime
    Public CreateUser As String = ""
    Public CreateDate As DateTime
    Public EditUser As String = ""
    Public EditDate As DateTime

    Public Items As Generic.List(Of cls_ProjektBstLagerUnverbautesMaterialItem) = Nothing


    ''' <summary>
    ''' Replaces the Nothing initialiser with an empty list, so Items is never Nothing right after
    ''' construction.
    ''' </summary>
    Public Sub New()
        Items = New Generic.List(Of cls_ProjektBstLagerUnverbautesMaterialItem)
    End Sub


End Class

Public Class cls_ProjektBstLagerUnverbautesMaterialItem

    Public GUID As String = ""
    Public oBuchung As cls_ProjektBstLagerBelegBuchung = Nothing
    Public dMengeUnverbaut As Double = 0

End Class
