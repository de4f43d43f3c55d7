' Stand-in for the row and column objects of the ComponentOne grid C1.Win.C1FlexGrid (RowCol, Row,
' Column, Node and the Rows/Cols collections). Row and column indexes count the fixed rows and
' columns: Rows(0) is the fixed header row that holds the column captions.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid
    Public MustInherit Class RowCol
        Friend _grid As C1FlexGridBase
        Friend _index As Integer = -1
        Private _visible As Boolean = True
        Private _allowEditing As Boolean = True
        Private _style As CellStyle
        Private _selected As Boolean
        Private _userData As Object

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public ReadOnly Property Grid As C1FlexGridBase
            Get
                Return _grid
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                Changed()
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
            End Set
        End Property

        Public Property UserData As Object
            Get
                Return _userData
            End Get
            Set(value As Object)
                _userData = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                If _selected = value Then Return
                _selected = value
                Changed()
            End Set
        End Property

        ''' <summary>The own style of the row or column (Nothing when it has none).</summary>
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(value As CellStyle)
                _style = value
                Changed()
            End Set
        End Property

        ''' <summary>The own style, created on first use.</summary>
        Public ReadOnly Property StyleNew As CellStyle
            Get
                If _style Is Nothing Then
                    If _grid IsNot Nothing Then
                        _style = _grid.Styles.NewPrivate(Nothing)
                    Else
                        _style = New CellStyle(Nothing, "", Nothing)
                    End If
                End If
                Return _style
            End Get
        End Property

        ''' <summary>The style the row or column is shown with; its settings apply to all its cells.</summary>
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                ' In the ComponentOne grid, StyleDisplay gives the style the cell is actually
                ' shown with, combined from the grid's styles. This stub returns only the row's or
                ' column's own style, and creates that style on first read through StyleNew. So
                ' reading StyleDisplay gives the row or column an own style, and changes to the
                ' returned style change it.
                Return StyleNew
            End Get
        End Property

        Public Property Format As String
            Get
                If _style Is Nothing Then Return Nothing
                Return _style.Format
            End Get
            Set(value As String)
                StyleNew.Format = value
                Changed()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                If _style Is Nothing Then Return TextAlignEnum.GeneralCenter
                Return _style.TextAlign
            End Get
            Set(value As TextAlignEnum)
                StyleNew.TextAlign = value
                Changed()
            End Set
        End Property

        Public Property ImageAlign As ImageAlignEnum
            Get
                If _style Is Nothing Then Return ImageAlignEnum.LeftCenter
                Return _style.ImageAlign
            End Get
            Set(value As ImageAlignEnum)
                StyleNew.ImageAlign = value
                Changed()
            End Set
        End Property

        Public Property ComboList As String
            Get
                If _style Is Nothing Then Return Nothing
                Return _style.ComboList
            End Get
            Set(value As String)
                StyleNew.ComboList = value
                Changed()
            End Set
        End Property

        Public Overridable Property DataType As Type
            Get
                If _style Is Nothing Then Return Nothing
                Return _style.DataType
            End Get
            Set(value As Type)
                StyleNew.DataType = value
            End Set
        End Property

        Friend Sub Changed()
            If _grid IsNot Nothing Then _grid.LayoutChanged()
        End Sub
    End Class

    Public Class Row
        Inherits RowCol

        Friend ReadOnly _data As New Dictionary(Of Column, Object)
        Friend ReadOnly _cellStyles As New Dictionary(Of Column, CellStyle)
        Friend ReadOnly _images As New Dictionary(Of Column, Image)
        Private _height As Integer = -1
        Friend _dataIndex As Integer = -1
        ' subtotal node data
        Friend _isNode As Boolean
        Friend _level As Integer
        Friend _groupCol As Column
        Friend _groupValue As Object
        Friend _node As Node
        Friend _hiddenByNode As Boolean

        Public Sub New()
        End Sub

        Public Property Height As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value
                Changed()
            End Set
        End Property

        ''' <summary>The height shown: Height, or the collection's DefaultSize when it is -1, within Min/MaxSize.</summary>
        Public ReadOnly Property HeightDisplay As Integer
            Get
                Dim h = _height
                If h < 0 AndAlso _grid IsNot Nothing Then h = _grid.Rows.DefaultSize
                If _grid IsNot Nothing Then
                    If _grid.Rows.MinSize > 0 AndAlso h < _grid.Rows.MinSize Then h = _grid.Rows.MinSize
                    If _grid.Rows.MaxSize > 0 AndAlso h > _grid.Rows.MaxSize AndAlso _height < 0 Then h = _grid.Rows.MaxSize
                End If
                Return h
            End Get
        End Property

        ''' <summary>Index of the bound list item this row shows (-1 when unbound).</summary>
        Public ReadOnly Property DataIndex As Integer
            Get
                Return _dataIndex
            End Get
        End Property

        Public ReadOnly Property DataSource As Object
            Get
                If _grid Is Nothing OrElse _dataIndex < 0 Then Return Nothing
                Return _grid.BoundItem(_dataIndex)
            End Get
        End Property

        Default Public Property Item(col As Integer) As Object
            Get
                Return _grid.GetData(_index, col)
            End Get
            Set(value As Object)
                _grid.SetData(_index, col, value)
            End Set
        End Property

        Default Public Property Item(colName As String) As Object
            Get
                Return _grid.GetData(_index, colName)
            End Get
            Set(value As Object)
                _grid.SetData(_index, colName, value)
            End Set
        End Property

        Public ReadOnly Property IsNode As Boolean
            Get
                Return _isNode
            End Get
        End Property

        Public ReadOnly Property Node As Node
            Get
                If Not _isNode Then Return Nothing
                If _node Is Nothing Then _node = New Node(Me)
                Return _node
            End Get
        End Property

        Friend ReadOnly Property IsShown As Boolean
            Get
                Return Visible AndAlso Not _hiddenByNode
            End Get
        End Property

        ''' <summary>Removes the row's own data, styles and images.</summary>
        Public Sub Clear()
            _data.Clear() : _cellStyles.Clear() : _images.Clear()
            Changed()
        End Sub
    End Class

    Public Class Column
        Inherits RowCol

        Private _name As String = ""
        Private _caption As String = ""
        Private _width As Integer = -1
        Private _dataType As Type
        Private _allowSorting As Boolean = True
        Private _allowResizing As Boolean = True
        Private _dataMap As IDictionary
        Private _editor As Control
        Friend _binding As PropertyDescriptor
        Friend _sort As SortFlags

        Public Sub New()
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property WidthDisplay As Integer
            Get
                If _width >= 0 Then Return _width
                If _grid IsNot Nothing Then Return _grid.Cols.DefaultSize
                Return 75
            End Get
        End Property

        Public Overrides Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(value As Type)
                _dataType = value
                Changed()
            End Set
        End Property

        Public Property AllowSorting As Boolean
            Get
                Return _allowSorting
            End Get
            Set(value As Boolean)
                _allowSorting = value
            End Set
        End Property

        Public Property AllowResizing As Boolean
            Get
                Return _allowResizing
            End Get
            Set(value As Boolean)
                _allowResizing = value
            End Set
        End Property

        Public Property AllowDragging As Boolean = True

        ''' <summary>Moves the column to another index.</summary>
        Public Sub Move(indexNew As Integer)
            If _grid IsNot Nothing Then _grid.Cols.Move(_index, indexNew)
        End Sub

        ''' <summary>Value -> shown text; the editor offers the texts and stores the values.</summary>
        Public Property DataMap As IDictionary
            Get
                Return _dataMap
            End Get
            Set(value As IDictionary)
                _dataMap = value
                Changed()
            End Set
        End Property

        ''' <summary>A control of the caller's that edits this column's cells.</summary>
        Public Property Editor As Control
            Get
                Return _editor
            End Get
            Set(value As Control)
                _editor = value
            End Set
        End Property

        Public ReadOnly Property Sort As SortFlags
            Get
                Return _sort
            End Get
        End Property

        Public ReadOnly Property Left As Integer
            Get
                If _grid Is Nothing Then Return 0
                Return _grid.ColLeft(_index)
            End Get
        End Property

        ''' <summary>Name of the bound field (the column's name when bound).</summary>
        Public ReadOnly Property DataField As String
            Get
                If _binding Is Nothing Then Return ""
                Return _binding.Name
            End Get
        End Property
    End Class

    ''' <summary>A subtotal (node) row: collapsing hides the data rows of its group.</summary>
    Public Class Node
        Private ReadOnly _row As Row
        Private _collapsed As Boolean
        Friend ReadOnly _children As New List(Of Row)

        Friend Sub New(row As Row)
            _row = row
        End Sub

        Public ReadOnly Property Row As Row
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Return _row._level
            End Get
        End Property

        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                _collapsed = value
                For Each r In _children
                    r._hiddenByNode = value
                Next
                _row.Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return Not _collapsed
            End Get
            Set(value As Boolean)
                Collapsed = Not value
            End Set
        End Property
    End Class

    Public Class GridTree
        Private ReadOnly _grid As C1FlexGridBase
        Private _column As Integer = -1
        Private _style As TreeStyleFlags = TreeStyleFlags.Complete

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub

        Public Property Column As Integer
            Get
                Return _column
            End Get
            Set(value As Integer)
                _column = value
                _grid.Invalidate()
            End Set
        End Property

        Public Property Style As TreeStyleFlags
            Get
                Return _style
            End Get
            Set(value As TreeStyleFlags)
                _style = value
                _grid.Invalidate()
            End Set
        End Property

        Public Property Indent As Integer = 12
    End Class

    ''' <summary>Common base of the Rows and Cols collections.</summary>
    Public MustInherit Class RowColCollection
        Implements IEnumerable

        Friend ReadOnly _grid As C1FlexGridBase
        Private _fixed As Integer = 1
        Private _frozen As Integer
        Private _defaultSize As Integer
        Private _minSize As Integer
        Private _maxSize As Integer

        Friend Sub New(grid As C1FlexGridBase, defaultSize As Integer)
            _grid = grid
            _defaultSize = defaultSize
        End Sub

        Friend MustOverride ReadOnly Property Items As IList

        Public Overridable ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(value As Integer)
                _defaultSize = value
                If _grid IsNot Nothing Then _grid.LayoutChanged()
            End Set
        End Property

        Public Property MinSize As Integer
            Get
                Return _minSize
            End Get
            Set(value As Integer)
                _minSize = value
                If _grid IsNot Nothing Then _grid.LayoutChanged()
            End Set
        End Property

        Public Property MaxSize As Integer
            Get
                Return _maxSize
            End Get
            Set(value As Integer)
                _maxSize = value
                If _grid IsNot Nothing Then _grid.LayoutChanged()
            End Set
        End Property

        Public Overridable Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = Math.Max(0, value)
                If _grid IsNot Nothing Then
                    EnsureCount(_fixed)
                    _grid.LayoutChanged()
                End If
            End Set
        End Property

        Public Property Frozen As Integer
            Get
                Return _frozen
            End Get
            Set(value As Integer)
                _frozen = value
                If _grid IsNot Nothing Then _grid.LayoutChanged()
            End Set
        End Property

        Friend MustOverride Sub EnsureCount(n As Integer)

        Friend Sub Renumber(Optional from As Integer = 0)
            Dim l = Items
            For i = Math.Max(0, from) To l.Count - 1
                CType(l(i), RowCol)._index = i
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection

        Friend ReadOnly _list As New List(Of Row)
        Private ReadOnly _detached As Boolean

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 17)
        End Sub

        ''' <summary>A plain list of rows of the grid (e.g. the selected rows).</summary>
        Friend Sub New(grid As C1FlexGridBase, rows As IEnumerable(Of Row))
            MyBase.New(grid, grid.Rows.DefaultSize)
            _detached = True
            _list.AddRange(rows)
        End Sub

        Friend Overrides ReadOnly Property Items As IList
            Get
                Return _list
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return _list(index)
            End Get
        End Property

        Public Shadows Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(value As Integer)
                If _detached Then Return
                If value < 0 Then value = 0
                If _grid.IsBound Then
                    ' bound rows come from the data source; only the fixed rows can be set
                    Return
                End If
                While _list.Count > value
                    RemoveRowAt(_list.Count - 1)
                End While
                EnsureCount(value)
                _grid.RowsChanged()
            End Set
        End Property

        Friend Overrides Sub EnsureCount(n As Integer)
            While _list.Count < n
                Dim r = NewRow()
                r._index = _list.Count
                _list.Add(r)
            End While
        End Sub

        Private Function NewRow() As Row
            Dim r As New Row
            r._grid = _grid
            Return r
        End Function

        Private Sub RemoveRowAt(i As Integer)
            _list(i)._grid = Nothing
            _list.RemoveAt(i)
        End Sub

        ''' <summary>Adds a row at the end (in a bound grid: a new item of the data source).</summary>
        Public Function Add() As Row
            If _grid.IsBound Then
                _grid.AddBoundItem()
                Return _list(_list.Count - 1)
            End If
            Dim r = NewRow()
            r._index = _list.Count
            _list.Add(r)
            _grid.RowsChanged()
            Return r
        End Function

        Public Function Insert(index As Integer) As Row
            Dim r = NewRow()
            _list.Insert(Math.Min(Math.Max(0, index), _list.Count), r)
            Renumber(index)
            _grid.RowsChanged()
            Return r
        End Function

        Public Sub Remove(index As Integer)
            Dim r = _list(index)
            If r._dataIndex >= 0 AndAlso _grid.IsBound Then
                _grid.RemoveBoundItem(r._dataIndex)
                Return
            End If
            RemoveRowAt(index)
            Renumber(index)
            _grid.RowsChanged()
        End Sub

        Public Sub Remove(row As Row)
            If row IsNot Nothing AndAlso row._grid Is _grid AndAlso row._index >= 0 Then Remove(row._index)
        End Sub

        Public Sub RemoveRange(index As Integer, count As Integer)
            For i = 1 To count
                Remove(index)
            Next
        End Sub

        Public Sub Move(indexOld As Integer, indexNew As Integer)
            Dim r = _list(indexOld)
            _list.RemoveAt(indexOld)
            _list.Insert(indexNew, r)
            Renumber(Math.Min(indexOld, indexNew))
            _grid.RowsChanged()
        End Sub

        ''' <summary>The rows marked Selected (ListBox mode) or, else, the rows of the selection.</summary>
        Public ReadOnly Property Selected As RowCollection
            Get
                Return New RowCollection(_grid, _grid.SelectedRowList())
            End Get
        End Property

        Friend Sub Replace(rows As IEnumerable(Of Row))
            For Each r In _list
                If Not rows.Contains(r) Then r._grid = Nothing
            Next
            _list.Clear()
            _list.AddRange(rows)
            For Each r In _list
                r._grid = _grid
            Next
            Renumber()
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection

        Friend ReadOnly _list As New List(Of Column)

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 75)
        End Sub

        Friend Overrides ReadOnly Property Items As IList
            Get
                Return _list
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>The column of that name (Nothing when there is none).</summary>
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Return Nothing
                Return _list(i)
            End Get
        End Property

        Public Shadows Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                While _list.Count > value
                    RemoveAtCore(_list.Count - 1)
                End While
                EnsureCount(value)
                _grid.LayoutChanged()
            End Set
        End Property

        Friend Overrides Sub EnsureCount(n As Integer)
            While _list.Count < n
                Dim c As New Column
                c._grid = _grid
                c._index = _list.Count
                _list.Add(c)
            End While
        End Sub

        Public Function IndexOf(name As String) As Integer
            If name Is Nothing Then Return -1
            For i = 0 To _list.Count - 1
                If String.Equals(_list(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function

        Public Function Add() As Column
            Dim c As New Column
            c._grid = _grid
            c._index = _list.Count
            _list.Add(c)
            _grid.LayoutChanged()
            Return c
        End Function

        ''' <summary>Appends count columns and returns the last one added.</summary>
        Public Function Add(count As Integer) As Column
            Dim c As Column = Nothing
            For i As Integer = 1 To count
                c = Add()
            Next
            Return c
        End Function

        Public Function Insert(index As Integer) As Column
            Dim c As New Column
            c._grid = _grid
            _list.Insert(index, c)
            Renumber(index)
            _grid.LayoutChanged()
            Return c
        End Function

        Private Sub RemoveAtCore(i As Integer)
            Dim c = _list(i)
            For Each r In _grid.Rows._list
                r._data.Remove(c) : r._cellStyles.Remove(c) : r._images.Remove(c)
            Next
            c._grid = Nothing
            _list.RemoveAt(i)
        End Sub

        Public Sub Remove(index As Integer)
            RemoveAtCore(index)
            Renumber(index)
            _grid.LayoutChanged()
        End Sub

        Public Sub Remove(name As String)
            Dim i = IndexOf(name)
            If i >= 0 Then Remove(i)
        End Sub

        Public Sub Remove(col As Column)
            If col IsNot Nothing AndAlso col._grid Is _grid Then Remove(col._index)
        End Sub

        Public Sub Move(indexOld As Integer, indexNew As Integer)
            If indexOld = indexNew Then Return
            Dim c = _list(indexOld)
            _list.RemoveAt(indexOld)
            _list.Insert(Math.Min(Math.Max(0, indexNew), _list.Count), c)
            Renumber()
            _grid.LayoutChanged()
        End Sub

        Friend Sub Replace(cols As IEnumerable(Of Column))
            Dim keep = cols.ToList
            For Each c In _list.ToList
                If Not keep.Contains(c) Then RemoveAtCore(_list.IndexOf(c))
            Next
            _list.Clear()
            _list.AddRange(keep)
            For Each c In _list
                c._grid = _grid
            Next
            Renumber()
        End Sub
    End Class
End Namespace
