''' <summary>
''' Holds the settings of one flat-rate article as public fields. The constructor sets every string
''' to empty and most integers to -1; the cost type alone starts at 90. clsMOBPauschalartikelListe
''' keeps these objects in a list and filters them by iArt.
''' </summary>
Public Class clsMOBPauschalartikel
    Public sBezeichnung As String
    Public sBemerkung As String
    Public iArt As Integer
    Public iAktionBeiFehlen As Integer

    Public sArtikelnr As String
    Public sManArtikelKurztext1 As String
    Public sManArtikelKurztext2 As String
    Public sManArtikelEinheit As String
    Public iManArtikelKostenart As Integer

    Public iLohnartverknuepfung As Integer

    Public sGueltigJaBeiKategorien As String
    Public sGueltigNeinBeiKategorien As String

    Public sParam1 As String
    Public sParam2 As String
    Public sParam3 As String

    Public Sub New()
        sBezeichnung = ""
        sBemerkung = ""
        iArt = -1
        iAktionBeiFehlen = -1

        sArtikelnr = ""
        sManArtikelKurztext1 = ""
        sManArtikelKurztext2 = ""
        sManArtikelEinheit = ""
        iManArtikelKostenart = 90

        iLohnartverknuepfung = -1

        sGueltigJaBeiKategorien = ""
        sGueltigNeinBeiKategorien = ""

        sParam1 = ""
        sParam2 = ""
        sParam3 = ""
    End Sub
End Class

Public Class clsMOBPauschalartikelListe
    ''' <summary>
    ''' This list is never created in this class, so it may be Nothing until a caller assigns it.
    ''' getPauschalartikelByArt checks for that case.
    ''' </summary>
    Public lPauschalartikel As List(Of clsMOBPauschalartikel)

    ''' <summary>
    ''' Always returns a new list, never Nothing. It is empty when lPauschalartikel is Nothing or
    ''' nothing matches. Matches keep their list order and are the same objects, not copies. For
    ''' example, entries with iArt 1, 2 and 1 return the first and third for iArt = 1. Entries left
    ''' at the default of -1 are returned only for iArt = -1.
    ''' </summary>
    Public Function getPauschalartikelByArt(iArt As Integer) As List(Of clsMOBPauschalartikel)
        getPauschalartikelByArt = New List(Of clsMOBPauschalartikel)
        If Not IsNothing(lPauschalartikel) Then
            For Each pauschalArt In lPauschalartikel
                If pauschalArt.iArt = iArt Then getPauschalartikelByArt.Add(pauschalArt)
            Next
        End If
    End Function
End Class
