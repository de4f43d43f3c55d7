''' <summary>
''' Builds a tree of nodes lazily from one shared DataTable, which every node references rather than
''' copies. The default indexer filters the table for rows whose parent column equals a given id.
''' loadArtVzChildItems turns those rows into child nodes that carry the same table and iArt.
''' ArtVzChildItems loads the children on first read and caches them. iArt selects the column
''' layout: 0 uses IDVz/ParentID/Bezeichnung/KatalogBezug, 1 uses ID/Besitzer/Lagername, and any
''' other value yields no children.
''' </summary>
Public Class cls_ArtVzStruktur

#Region " Felder "
    Public IDVz As Integer = -1
    Public ParentID As Integer = -1
    Public Bezeichnung As String = ""
    Public KatalogBezug As String = ""
    Public iArt As Integer = 0
    ''' <summary>
    ''' This table must be assigned through the DataTable constructor before the indexer or the
    ''' child properties are used; the parameterless constructor leaves it Nothing.
    ''' </summary>
    Friend ArtVzStruktur As System.Data.DataTable
    Private _ArtVzChildItems As New Collections.ArrayList
    ''' <summary>
    ''' Becomes True after the first load, so later reads return the cached list even if the table
    ''' changes.
    ''' </summary>
    Private ArtVzChildItemsAbgerufen As Boolean = False
#End Region


#Region " Konstruktor "
    Public Sub New()
    End Sub
    Public Sub New(ByRef dsArtVzStruktur As DataTable)
        ArtVzStruktur = dsArtVzStruktur
    End Sub
#End Region



#Region " Indexer "
    ''' <summary>
    ''' Clone copies only the schema, and ImportRow then copies the matching rows, so editing the
    ''' returned table leaves the shared one untouched. The filter is built as text, for example
    ''' iParentID 7 becomes "ParentID=7" when iArt is 0 or "Besitzer=7" when iArt is 1.
    ''' </summary>
    Default Public ReadOnly Property DataTable_ArtVzStruktur(ByVal iParentID As Integer) As DataTable
        Get
            Dim dsRet As New DataTable
            dsRet = ArtVzStruktur.Clone
            If iArt = 0 Then
                For Each tmpRow As DataRow In ArtVzStruktur.Select("ParentID=" & iParentID.ToString)
                    dsRet.ImportRow(tmpRow)
                Next
            ElseIf iArt = 1 Then
                For Each tmpRow As DataRow In ArtVzStruktur.Select("Besitzer=" & iParentID.ToString)
                    dsRet.ImportRow(tmpRow)
                Next
            End If
            Return dsRet
        End Get
    End Property
#End Region


#Region " Child Items "
    ''' <summary>
    ''' Loads the children on first access only. To refresh them, call loadArtVzChildItems directly;
    ''' it clears the list first, so a repeated load replaces the children rather than appending.
    ''' </summary>
    Public ReadOnly Property ArtVzChildItems() As Collections.ArrayList
        Get
            If Not ArtVzChildItemsAbgerufen Then
                loadArtVzChildItems()
                ArtVzChildItemsAbgerufen = True
            End If
            Return _ArtVzChildItems
        End Get
    End Property
    ''' <summary>
    ''' Reading this triggers the child load if it has not happened yet.
    ''' </summary>
    Public ReadOnly Property HasChilds() As Boolean
        Get
            If ArtVzChildItems.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Friend Function loadArtVzChildItems() As Boolean
        Dim bolret As Boolean = True

        _ArtVzChildItems.Clear()

        ' Children are the rows whose parent column equals this node's IDVz. A root left at the
        ' default IDVz -1 therefore lists the rows whose parent is -1.
        Dim dsTmpArtVz As DataTable = DataTable_ArtVzStruktur(IDVz)
        If dsTmpArtVz.Rows.Count > 0 Then
            For Each tmpRow As DataRow In dsTmpArtVz.Rows
                If iArt = 0 Then
                    ' Passing the same table and iArt on lets each child filter its own children
                    ' with the same column layout.
                    Dim newMontJournArtVz As New cls_ArtVzStruktur(ArtVzStruktur)
                    ' A DBNull column leaves the child's default (-1 or an empty string) in place.
                    If Not tmpRow("IDVz") Is System.DBNull.Value Then
                        newMontJournArtVz.IDVz = Integer.Parse(tmpRow("IDVz").ToString)
                    End If
                    If Not tmpRow("ParentID") Is System.DBNull.Value Then
                        newMontJournArtVz.ParentID = Integer.Parse(tmpRow("ParentID").ToString)
                    End If
                    If Not tmpRow("Bezeichnung") Is System.DBNull.Value Then
                        newMontJournArtVz.Bezeichnung = tmpRow("Bezeichnung").ToString
                    End If
                    If Not tmpRow("KatalogBezug") Is System.DBNull.Value Then
                        newMontJournArtVz.KatalogBezug = tmpRow("KatalogBezug").ToString
                    End If

                    newMontJournArtVz.iArt = 0
                    _ArtVzChildItems.Add(newMontJournArtVz)
                ElseIf iArt = 1 Then
                    Dim newMontJournArtVz As New cls_ArtVzStruktur(ArtVzStruktur)
                    If Not tmpRow("ID") Is System.DBNull.Value Then
                        newMontJournArtVz.IDVz = Integer.Parse(tmpRow("ID").ToString)
                    End If
                    If Not tmpRow("Besitzer") Is System.DBNull.Value Then
                        newMontJournArtVz.ParentID = Integer.Parse(tmpRow("Besitzer").ToString)
                    End If
                    If Not tmpRow("Lagername") Is System.DBNull.Value Then
                        newMontJournArtVz.Bezeichnung = tmpRow("Lagername").ToString
                    End If
                    ' Layout 1 has no catalog column, so the reference is set to empty.
                    newMontJournArtVz.KatalogBezug = ""

                    newMontJournArtVz.iArt = 1
                    _ArtVzChildItems.Add(newMontJournArtVz)
                End If
            Next
        End If


        ' Always True; the method reports no failure.
        Return bolret
    End Function
#End Region


End Class
