''' <summary>
''' Enthält den Ziel- und Quellpfad eines Artikelstammes
''' </summary>
''' <remarks></remarks>
Public Class cls_Katalog

    'katalogbasis
    Public KatZ As String = ""
    ''' <summary>
    ''' KatB and KatZ start empty; KatZ is the key every lazy loader below hands to clsFunctions, so
    ''' set it before reading any ArtVz property.
    ''' </summary>
    Public KatB As String = ""

    Public PfadA As String = ""
    Public PfadB As String = ""
    Public PfadC As String = ""

    Public PfadP As String = ""

    Public AktualisierungDatum As Date
    Public AktualisierungUser As String = ""

    'LogIn
    Public Adresse As String = ""

    Public OCI As Boolean = False
    Public OCIKennung As String = ""
    Public OCIBenutzer As String = ""
    Public OCIPasswort As String = ""
    Public OCIKdNr As String = ""
    Public OCIParameter As String = ""

    Public Kataloggruppe As String = ""


    'ArtVz
    Public ReadOnly Property AnzahlArtikel As Integer
        Get
            ' Not cached: each read calls clsFunctions.getAnzahlArtikel with this catalog, so
            ' repeated reads repeat that work.
            Return clsFunctions.getAnzahlArtikel(Me)
        End Get
    End Property

    Private _ArtVzRootItems As New List(Of cls_ArtVzStruktur)
    ''' <summary>
    ''' Set after the first load whatever loadArtVzRootItems returns, so a failed load is not
    ''' retried through the property; calling loadArtVzRootItems directly loads again.
    ''' </summary>
    Private ArtVzRootItemsAbgerufen As Boolean = False
    Public ReadOnly Property ArtVzRootItems As List(Of cls_ArtVzStruktur)
        Get
            If ArtVzRootItemsAbgerufen = False Then
                loadArtVzRootItems()
                ArtVzRootItemsAbgerufen = True
            End If
            Return _ArtVzRootItems
        End Get
    End Property

    ''' <summary>
    ''' Filled by the same clsFunctions call that fills the root item list.
    ''' </summary>
    Friend ArtVzStruktur As DataTable

    Private _ArtVzDetails As New List(Of cls_ArtVzDetails)
    ''' <summary>
    ''' Single-entry cache key shared by both detail properties; -1 means nothing loaded yet.
    ''' Example: ArtVzDetails(5) loads, ArtVzDetailsBezugsart(5) reuses it, ArtVzDetails(7) replaces
    ''' it.
    ''' </summary>
    Private _ArtVzFkStruktur As Integer = -1
    Private _ArtVzDetailsBezugsart As Integer = -1
    ''' <summary>
    ''' Default property, so catalog(5) returns the Bezugsart value loaded together with the details
    ''' for 5.
    ''' </summary>
    Default Public ReadOnly Property ArtVzDetailsBezugsart(fkStruktur As Integer) As Integer
        Get
            If Not _ArtVzFkStruktur = fkStruktur Then
                loadArtVzDetails(fkStruktur)
                _ArtVzFkStruktur = fkStruktur
            End If
            Return _ArtVzDetailsBezugsart
        End Get
    End Property

    Public ReadOnly Property ArtVzDetails(fkStruktur As Integer) As List(Of cls_ArtVzDetails)
        Get
            If Not _ArtVzFkStruktur = fkStruktur Then
                loadArtVzDetails(fkStruktur)
                _ArtVzFkStruktur = fkStruktur
            End If
            Return _ArtVzDetails
        End Get
    End Property

    Private _ArtVzFavoritenItem As cls_ArtVzStruktur
    Public ReadOnly Property ArtVzFavoritenItem As cls_ArtVzStruktur
        Get
            ' A favourites item that stays Nothing after loading is requested again on every read.
            If _ArtVzFavoritenItem Is Nothing Then
                clsFunctions.loadArtVzFavoritenItem(Me.KatZ, _ArtVzFavoritenItem)
            End If
            Return _ArtVzFavoritenItem
        End Get
    End Property
    Public Function loadArtVzRootItems() As Boolean
        Dim bResult As Boolean = True
        bResult = clsFunctions.loadArtVzRootItems(Me.KatZ, _ArtVzRootItems, ArtVzStruktur)
        Return bResult
    End Function
    ''' <summary>
    ''' A direct call replaces the list and Bezugsart without updating _ArtVzFkStruktur; only the
    ''' properties set that key, after calling this.
    ''' </summary>
    Public Function loadArtVzDetails(fkArtVzItem As Integer) As Boolean
        Dim bResult As Boolean = True
        bResult = clsFunctions.loadArtVzDetails(fkArtVzItem, _ArtVzDetails, _ArtVzDetailsBezugsart)
        Return bResult
    End Function

End Class
