' Builds a lazily loaded tree of text-module folders and the texts filed in them, working from two
' DataTables. cls_TextbausteinStruktur fills its root folder list and root text list on first
' access by handing each list and its matching table field to clsFunctions. Each
' cls_TextbausteinVerzeichnis finds its subfolders by filtering its folder table on ParentID equal
' to its own IDVz, and it passes that same table to every child it creates. A folder's texts are
' found by filtering the structure's text table on fkIDVz, so the structure object has to be
' passed to TxtChildItems and HasTxtChilds. Each child list is built once per folder object and is
' then served from a cache.
Imports System.Data

''' <summary>
''' Holds one text module as read from a row. Integer fields start at -1 and dates at Date.MinValue,
''' and loadTxtChildItems leaves them there when the column is DBNull.
''' </summary>
Public Class cls_Textbaustein
    Public TextKey As String = ""
    Public Beschreibung As String = ""
    Public TextInhalt As String = ""
    Public Kennung As Integer = -1
    Public BenutzerID As String = ""
    Public Vorgangsart As Integer = -1
    Public fkIDVz As Integer = -1
    Public CreateUser As String = ""
    Public CreateDate As Date
    Public EditUser As String = ""
    Public EditDate As Date

    Public Sub New()

    End Sub
End Class

Public Class cls_TextbausteinStruktur
    Public ReadOnly Property TxtVzRootItems() As List(Of cls_TextbausteinVerzeichnis)
        Get
            ' The flag is set whatever Boolean the load returns, so this property runs
            ' clsFunctions.loadTxtVzRootItems at most once per instance.
            If Not TxtVzRootItemsAbgerufen Then
                loadTxtVzRootItems()
                TxtVzRootItemsAbgerufen = True
            End If
            Return _TxtVzRootItems
        End Get
    End Property
    Dim _TxtVzRootItems As New List(Of cls_TextbausteinVerzeichnis)
    Dim TxtVzRootItemsAbgerufen As Boolean = False
    Friend TxtVzStruktur As DataTable

    Public ReadOnly Property TxtRootItems() As List(Of cls_Textbaustein)
        Get
            If Not TxtRootItemsAbgerufen Then
                loadTxtRootItems()
                TxtRootItemsAbgerufen = True
            End If
            Return _TxtRootItems
        End Get
    End Property
    Dim _TxtRootItems As New List(Of cls_Textbaustein)
    Dim TxtRootItemsAbgerufen As Boolean = False
    Friend TxtStruktur As DataTable

    ''' <summary>
    ''' Default property: structure(5) returns a new table with the text table's schema and only the
    ''' rows whose fkIDVz is 5, and edits to that table do not reach TxtStruktur. It first runs the
    ''' root-text load, which is the only call in this class that receives TxtStruktur. It shares
    ''' the TxtRootItemsAbgerufen flag with TxtRootItems, so neither triggers a second load.
    ''' </summary>
    Default Public ReadOnly Property DataTable_TxtStruktur(ByVal ifkIDVz As Integer) As DataTable
        Get
            If Not TxtRootItemsAbgerufen Then
                loadTxtRootItems()
                TxtRootItemsAbgerufen = True
            End If

            Dim tmpDataTable As New DataTable

            ' Clone copies the columns and constraints but no rows; ImportRow then copies each
            ' matching row into the new table.
            tmpDataTable = TxtStruktur.Clone

            ' The filter is built by string concatenation, so TxtStruktur needs a numeric fkIDVz
            ' column. An id with no matching rows gives an empty table that still has the schema.
            Dim tmpDataRows As DataRow() = TxtStruktur.Select("fkIDVz=" & ifkIDVz.ToString)
            For Each aTmpDataRow As DataRow In tmpDataRows
                tmpDataTable.ImportRow(aTmpDataRow)
            Next
            Return tmpDataTable
        End Get
    End Property

    ''' <summary>
    ''' Returns whatever clsFunctions reports. Calling this directly does not set
    ''' TxtVzRootItemsAbgerufen, so the property will still load again on its first read.
    ''' </summary>
    Public Function loadTxtVzRootItems() As Boolean
        Dim myRet As Boolean = True
        myRet = clsFunctions.loadTxtVzRootItems(_TxtVzRootItems, TxtVzStruktur)
        Return myRet
    End Function

    Public Function loadTxtRootItems() As Boolean
        Dim myRet As Boolean = True
        myRet = clsFunctions.loadTxtRootItems(_TxtRootItems, TxtStruktur)
        Return myRet
    End Function

    Public Sub New()

    End Sub
End Class

''' <summary>
''' Every folder created by loadTxtVzChildItems receives the same folder table, so the whole subtree
''' filters one shared DataTable.
''' </summary>
Public Class cls_TextbausteinVerzeichnis

    Public IDVz As Integer = -1
    Public ParentID As Integer = -1
    Public KategorieKey As String = ""
    Public KategorieKeyGes As String = ""
    Public KategorieBez As String = ""
    Public BenutzerID As String = ""

    Friend TxtVzStruktur As DataTable

    ''' <summary>
    ''' Default property: folder(3) returns a copy of the rows whose ParentID is 3. It needs
    ''' TxtVzStruktur to be set, and in this class only the second constructor sets it.
    ''' </summary>
    Default Public ReadOnly Property DataTable_TxtVzStruktur(ByVal iParentID As Integer) As DataTable
        Get
            Dim tmpDataTable As New DataTable

            tmpDataTable = TxtVzStruktur.Clone

            Dim tmpDataRows As DataRow() = TxtVzStruktur.Select("ParentID=" & iParentID.ToString)
            For Each aTmpDataRow As DataRow In tmpDataRows
                tmpDataTable.ImportRow(aTmpDataRow)
            Next
            Return tmpDataTable
        End Get
    End Property

    Public ReadOnly Property TxtVzChildItems() As List(Of cls_TextbausteinVerzeichnis)
        Get
            If Not TxtVzChildItemsAbgerufen Then
                loadTxtVzChildItems()
                TxtVzChildItemsAbgerufen = True
            End If
            Return _TxtVzChildItems
        End Get
    End Property
    Dim _TxtVzChildItems As New List(Of cls_TextbausteinVerzeichnis)
    Dim TxtVzChildItemsAbgerufen As Boolean = False

    Public ReadOnly Property HasTxtVzChilds() As Boolean
        Get
            If TxtVzChildItems.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The list is cached after the first call, so a different structure passed on a later call is
    ''' ignored and the first result comes back.
    ''' </summary>
    Public Function TxtChildItems(ByRef objTextbausteinStruktur As cls_TextbausteinStruktur) As List(Of cls_Textbaustein)
        If Not TxtChildItemsAbgerufen Then
            loadTxtChildItems(objTextbausteinStruktur)
            TxtChildItemsAbgerufen = True
        End If
        Return _TxtChildItems
    End Function
    Dim _TxtChildItems As New List(Of cls_Textbaustein)
    Dim TxtChildItemsAbgerufen As Boolean = False

    Public Function HasTxtChilds(ByRef objTextbausteinStruktur As cls_TextbausteinStruktur) As Boolean
        If TxtChildItems(objTextbausteinStruktur).Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the subfolder list from the rows whose ParentID equals this folder's IDVz; for
    ''' example, IDVz 7 picks the rows with ParentID 7.
    ''' </summary>
    Friend Function loadTxtVzChildItems() As Boolean
        Dim myret As Boolean = True

        _TxtVzChildItems.Clear()
        Dim dtTxtVz As DataTable = DataTable_TxtVzStruktur(IDVz)
        If dtTxtVz.Rows.Count > 0 Then
            For Each row As DataRow In dtTxtVz.Rows
                Dim objTxtVz As New cls_TextbausteinVerzeichnis(TxtVzStruktur)
                ' IDVz is parsed strictly, so a DBNull or non-numeric IDVz throws, while the other
                ' columns fall back to their defaults when DBNull.
                objTxtVz.IDVz = Integer.Parse(row("IDVz").ToString)
                If Not row("ParentID") Is System.DBNull.Value Then
                    ' On a non-numeric value, TryParse stores 0 rather than keeping the -1
                    ' default.
                    Integer.TryParse(row("ParentID").ToString, objTxtVz.ParentID)
                End If
                If Not row("KategorieKey") Is System.DBNull.Value Then
                    objTxtVz.KategorieKey = row("KategorieKey").ToString
                End If
                If Not row("KategorieKeyGes") Is System.DBNull.Value Then
                    objTxtVz.KategorieKeyGes = row("KategorieKeyGes").ToString
                End If
                If Not row("KategorieBez") Is System.DBNull.Value Then
                    objTxtVz.KategorieBez = row("KategorieBez").ToString
                End If
                If Not row("BenutzerID") Is System.DBNull.Value Then
                    objTxtVz.BenutzerID = row("BenutzerID").ToString
                End If
                _TxtVzChildItems.Add(objTxtVz)
            Next
        End If
        Return myret
    End Function

    Friend Function loadTxtChildItems(ByRef objTextbausteinStruktur As cls_TextbausteinStruktur)
        Dim myret As Boolean = True

        _TxtChildItems.Clear()
        ' The texts come from the structure's text table, filtered on fkIDVz equal to this
        ' folder's IDVz.
        Dim dtTxt As DataTable = objTextbausteinStruktur.DataTable_TxtStruktur(IDVz)
        If dtTxt.Rows.Count > 0 Then
            For Each row As DataRow In dtTxt.Rows
                Dim objTxt As New cls_Textbaustein
                ' TextKey is read without a DBNull check, and DBNull.ToString yields an empty
                ' string.
                objTxt.TextKey = row("TextKey").ToString
                If Not row("Beschreibung") Is System.DBNull.Value Then
                    objTxt.Beschreibung = row("Beschreibung").ToString
                End If
                If Not row("TextInhalt") Is System.DBNull.Value Then
                    objTxt.TextInhalt = row("TextInhalt").ToString
                End If
                If Not row("Kennung") Is System.DBNull.Value Then
                    Integer.TryParse(row("Kennung").ToString, objTxt.Kennung)
                End If
                If Not row("BenutzerID") Is System.DBNull.Value Then
                    objTxt.BenutzerID = row("BenutzerID").ToString
                End If
                If Not row("Vorgangsart") Is System.DBNull.Value Then
                    Integer.TryParse(row("Vorgangsart").ToString, objTxt.Vorgangsart)
                End If
                If Not row("fkIDVz") Is System.DBNull.Value Then
                    Integer.TryParse(row("fkIDVz").ToString, objTxt.fkIDVz)
                End If
                If Not row("CreateUser") Is System.DBNull.Value Then
                    objTxt.CreateUser = row("CreateUser").ToString
                End If
                If Not row("CreateDate") Is System.DBNull.Value Then
                    ' A date that fails to parse leaves Date.MinValue, which is the same as an
                    ' absent value.
                    DateTime.TryParse(row("CreateDate").ToString, objTxt.CreateDate)
                End If
                If Not row("EditUser") Is System.DBNull.Value Then
                    objTxt.EditUser = row("EditUser").ToString
                End If
                If Not row("EditDate") Is System.DBNull.Value Then
                    DateTime.TryParse(row("EditDate").ToString, objTxt.EditDate)
                End If

                _TxtChildItems.Add(objTxt)
            Next
        End If
        Return myret
    End Function


    Public Sub New()

    End Sub
    ''' <summary>
    ''' The table is kept by reference, so a folder and all its descendants see any later change to
    ''' it.
    ''' </summary>
    Public Sub New(ByRef dsTxtVzStruktur As DataTable)
        TxtVzStruktur = dsTxtVzStruktur
    End Sub
End Class
