' Stand-in for C1FlexGridBase / C1FlexGrid of the ComponentOne grid assembly C1.Win.C1FlexGrid.
' A grid control drawn by itself: rows and columns (fixed ones included in the indexes), cell data,
' captions, styles, images, binding to a DataTable/DataView/BindingSource/list, selection, editing
' with a text box, combo box, date picker or the column's own editor, sorting, subtotals, and the
' grid events the project's code handles. This file holds the data model and the programming API;
' C1FlexGridBase.View.vb draws it and takes mouse and keyboard input.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1FlexGrid
    <ToolboxItem(True)>
    Partial Public Class C1FlexGridBase
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private ReadOnly _styles As CellStyleCollection
        Private ReadOnly _tree As GridTree

        Private _row As Integer = -1
        Private _col As Integer = -1
        Private _rowSel As Integer = -1
        Private _colSel As Integer = -1
        Private _redraw As Boolean = True
        Private _initCount As Integer

        ' binding
        Private _dataSource As Object
        Private _dataMember As String = ""
        Private _boundList As IList
        Private _props As PropertyDescriptorCollection

        Public Sub New()
            _styles = New CellStyleCollection(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _tree = New GridTree(Me)
            _rows.EnsureCount(50)
            _cols.EnsureCount(10)
            _rows.Fixed = 1
            _cols.Fixed = 1
            InitView()
        End Sub

#Region "Properties"
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property

        Public Property SelectionMode As SelectionModeEnum = SelectionModeEnum.Default
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property AllowMerging As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowMergingFixed As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowEditing As Boolean = True
        Public Property AllowDelete As Boolean
        Public Property ShowButtons As ShowButtonsEnum = ShowButtonsEnum.WithFocus
        Public Property ShowCellLabels As Boolean
        Public Property ShowSortPosition As ShowSortPositionEnum = ShowSortPositionEnum.Default
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property ScrollOptions As ScrollFlags
        Public Property SubtotalPosition As SubtotalPositionEnum = SubtotalPositionEnum.AboveData
        Public Property AutoClipboard As Boolean
        Public Property AutoResize As Boolean
        Public Property AutoGenerateColumns As Boolean = True
        Public Property Language As Global.C1.Util.Localization.Language
        Public Property NewRowWatermark As String = ""

        Private _extendLastCol As Boolean
        Public Property ExtendLastCol As Boolean
            Get
                Return _extendLastCol
            End Get
            Set(value As Boolean)
                _extendLastCol = value
                LayoutChanged()
            End Set
        End Property

        Private _borderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Fixed3D
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return _borderStyle
            End Get
            Set(value As Util.BaseControls.BorderStyleEnum)
                _borderStyle = value
                LayoutChanged()
            End Set
        End Property

        ''' <summary>False stops drawing while the code fills the grid; True draws it again.</summary>
        <Browsable(False)>
        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(value As Boolean)
                _redraw = value
                If value Then LayoutChanged()
            End Set
        End Property

        Private _allowAddNew As Boolean
        ''' <summary>Adds a template row at the end; typing into it adds a row (AfterAddRow).</summary>
        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(value As Boolean)
                If _allowAddNew = value Then Return
                _allowAddNew = value
                If value Then
                    Dim r = _rows.Add()
                    _newRow = r
                ElseIf _newRow IsNot Nothing Then
                    If _newRow._grid Is Me Then
                        _rows._list.Remove(_newRow)
                        _newRow._grid = Nothing
                        _rows.Renumber()
                    End If
                    _newRow = Nothing
                    RowsChanged()
                End If
            End Set
        End Property
        Friend _newRow As Row

        ''' <summary>Column layout: "Name{Key:Value;...}" entries, see ColumnInfoText.</summary>
        <Browsable(False)>
        Public Property ColumnInfo As String
            Get
                Return BuildColumnInfo()
            End Get
            Set(value As String)
                ParseColumnInfo(value)
            End Set
        End Property

        <Browsable(False)>
        Public Property StyleInfo As String
            Get
                Return _styles.BuildString()
            End Get
            Set(value As String)
                _styles.ParseString(value)
                Invalidate()
            End Set
        End Property
#End Region

#Region "ColumnInfo"
        ' ColumnInfo format (written by BuildColumnInfo, read by ParseColumnInfo):
        '   "<cols>,<fixedCols>,<rows>,<fixedRows>,0,<defaultRowHeight>,Columns:" followed by one entry per
        '   column "<index>{Name:"x";Caption:"y";Width:80;Visible:False;DataType:System.Int32;
        '   AllowEditing:False;AllowSorting:False;Format:"d";ComboList:"a|b";TextAlign:LeftCenter;}" and a tab.
        '   The leading counts may be left out; then the entries give the column count.
        Private Function BuildColumnInfo() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append(_cols.Count & "," & _cols.Fixed & "," & _rows.Count & "," & _rows.Fixed & ",0," & _rows.DefaultSize & ",Columns:")
            For Each c As Column In _cols
                sb.Append(c.Index & "{")
                If c.Name <> "" Then sb.Append("Name:""" & c.Name & """;")
                If c.Caption <> "" Then sb.Append("Caption:""" & c.Caption & """;")
                If c.Width >= 0 Then sb.Append("Width:" & c.Width & ";")
                If Not c.Visible Then sb.Append("Visible:False;")
                If Not c.AllowEditing Then sb.Append("AllowEditing:False;")
                If c.DataType IsNot Nothing Then sb.Append("DataType:" & c.DataType.FullName & ";")
                If c.Format IsNot Nothing Then sb.Append("Format:""" & c.Format & """;")
                If c.ComboList IsNot Nothing Then sb.Append("ComboList:""" & c.ComboList & """;")
                sb.Append("}" & vbTab)
            Next
            Return sb.ToString
        End Function

        Private Sub ParseColumnInfo(text As String)
            If String.IsNullOrEmpty(text) Then Return
            Dim head = text
            Dim p = text.IndexOf("Columns:", StringComparison.OrdinalIgnoreCase)
            If p >= 0 Then head = text.Substring(0, p)
            Dim nums = head.Split(","c).Select(Function(s) s.Trim).Where(Function(s) s <> "").ToArray
            Dim entries = InfoParser.Entries(If(p >= 0, text.Substring(p + 8), text))
            Dim colCount = entries.Count
            Dim n As Integer
            If nums.Length >= 1 AndAlso Integer.TryParse(nums(0), n) Then colCount = Math.Max(colCount, n)
            _cols.Count = colCount
            If nums.Length >= 2 AndAlso Integer.TryParse(nums(1), n) Then _cols.Fixed = n
            If nums.Length >= 4 AndAlso Integer.TryParse(nums(3), n) Then _rows.Fixed = n
            If nums.Length >= 3 AndAlso Integer.TryParse(nums(2), n) Then _rows.Count = n
            If nums.Length >= 6 AndAlso Integer.TryParse(nums(5), n) AndAlso n > 0 Then _rows.DefaultSize = n
            Dim k = 0
            For Each e In entries
                Dim idx As Integer
                If Not Integer.TryParse(e.Key, idx) Then idx = k
                k = idx + 1
                If idx >= _cols.Count Then _cols.Count = idx + 1
                Dim c = _cols(idx)
                For Each kv In InfoParser.Pairs(e.Value)
                    Try
                        Select Case kv.Key.ToLowerInvariant
                            Case "name" : c.Name = kv.Value
                            Case "caption" : c.Caption = kv.Value
                            Case "width" : c.Width = Integer.Parse(kv.Value, CultureInfo.InvariantCulture)
                            Case "visible" : c.Visible = Boolean.Parse(kv.Value)
                            Case "allowediting" : c.AllowEditing = Boolean.Parse(kv.Value)
                            Case "allowsorting" : c.AllowSorting = Boolean.Parse(kv.Value)
                            Case "allowresizing" : c.AllowResizing = Boolean.Parse(kv.Value)
                            Case "datatype" : c.DataType = InfoParser.ToType(kv.Value)
                            Case "format" : c.Format = kv.Value
                            Case "combolist" : c.ComboList = kv.Value
                            Case "textalign" : c.TextAlign = CType([Enum].Parse(GetType(TextAlignEnum), kv.Value, True), TextAlignEnum)
                            Case "imagealign" : c.ImageAlign = CType([Enum].Parse(GetType(ImageAlignEnum), kv.Value, True), ImageAlignEnum)
                            Case "style" : c.StyleNew.ParseString(kv.Value)
                        End Select
                    Catch ex As Exception
                        ' a value that can't be read keeps the column's default
                    End Try
                Next
            Next
            LayoutChanged()
        End Sub
#End Region

#Region "Cell data"
        Friend Function ColByName(name As String) As Integer
            Dim i = _cols.IndexOf(name)
            If i < 0 Then Throw New ArgumentException("Column '" & name & "' not found.", "col")
            Return i
        End Function

        Public Function GetData(row As Integer, col As Integer) As Object
            Dim r = _rows(row)
            Dim c = _cols(col)
            If row = 0 AndAlso _rows.Fixed > 0 Then Return c.Caption
            If c._binding IsNot Nothing AndAlso r._dataIndex >= 0 AndAlso _boundList IsNot Nothing AndAlso r._dataIndex < _boundList.Count Then
                Return c._binding.GetValue(_boundList(r._dataIndex))
            End If
            Dim v As Object = Nothing
            r._data.TryGetValue(c, v)
            Return v
        End Function

        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, ColByName(colName))
        End Function

        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Return SetData(row, col, value, True)
        End Function

        Public Function SetData(row As Integer, colName As String, value As Object) As Boolean
            Return SetData(row, ColByName(colName), value, True)
        End Function

        Public Function SetData(row As Integer, colName As String, value As Object, coerce As Boolean) As Boolean
            Return SetData(row, ColByName(colName), value, coerce)
        End Function

        ''' <summary>Sets a cell; with coerce the value is changed to the column's DataType first.</summary>
        Public Function SetData(row As Integer, col As Integer, value As Object, coerce As Boolean) As Boolean
            Dim r = _rows(row)
            Dim c = _cols(col)
            Dim ok = True
            If row = 0 AndAlso _rows.Fixed > 0 Then
                c.Caption = If(value Is Nothing, "", value.ToString)
                Return True
            End If
            If coerce AndAlso c.DataType IsNot Nothing AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                Dim conv As Object = Nothing
                If TryConvert(value, c.DataType, conv) Then value = conv Else ok = False
            End If
            If c._binding IsNot Nothing AndAlso r._dataIndex >= 0 AndAlso _boundList IsNot Nothing AndAlso r._dataIndex < _boundList.Count Then
                Dim item = _boundList(r._dataIndex)
                Dim pt = c._binding.PropertyType
                Dim v = value
                If v Is Nothing AndAlso TypeOf item Is DataRowView Then v = DBNull.Value
                If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                    Dim conv As Object = Nothing
                    If TryConvert(v, pt, conv) Then v = conv
                End If
                c._binding.SetValue(item, v)
                If TypeOf item Is IEditableObject AndAlso TypeOf item Is DataRowView Then CType(item, IEditableObject).EndEdit()
            Else
                If value Is Nothing Then r._data.Remove(c) Else r._data(c) = value
            End If
            If _redraw Then InvalidateCell(row, col)
            Return ok
        End Function

        Friend Shared Function TryConvert(value As Object, t As Type, ByRef result As Object) As Boolean
            Dim target = If(Nullable.GetUnderlyingType(t), t)
            If target.IsInstanceOfType(value) OrElse target Is GetType(Object) Then result = value : Return True
            Try
                If TypeOf value Is String Then
                    Dim s = CStr(value)
                    If s.Trim = "" AndAlso target IsNot GetType(String) Then result = Nothing : Return True
                    If target Is GetType(Boolean) Then
                        result = (s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("wahr", StringComparison.OrdinalIgnoreCase))
                        Return True
                    End If
                End If
                If target.IsEnum Then
                    result = If(TypeOf value Is String, [Enum].Parse(target, CStr(value), True), [Enum].ToObject(target, value))
                    Return True
                End If
                result = Convert.ChangeType(value, target, CultureInfo.CurrentCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Default Public Property Item(row As Integer, colName As String) As Object
            Get
                Return GetData(row, colName)
            End Get
            Set(value As Object)
                SetData(row, colName, value)
            End Set
        End Property

        ''' <summary>The text the cell shows (data map, format, check boxes show no text).</summary>
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            Dim v = GetData(row, col)
            Return FormatValue(v, _cols(col), GetCellStyleDisplay(row, col).Format)
        End Function

        Public Function GetDataDisplay(row As Integer, colName As String) As String
            Return GetDataDisplay(row, ColByName(colName))
        End Function

        Friend Function FormatValue(v As Object, c As Column, fmt As String) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If c IsNot Nothing AndAlso c.DataMap IsNot Nothing AndAlso c.DataMap.Contains(v) Then
                Dim m = c.DataMap(v)
                Return If(m Is Nothing, "", m.ToString)
            End If
            If TypeOf v Is Image Then Return ""
            If Not String.IsNullOrEmpty(fmt) AndAlso TypeOf v Is IFormattable Then
                Try
                    Return CType(v, IFormattable).ToString(fmt, CultureInfo.CurrentCulture)
                Catch ex As FormatException
                End Try
            End If
            If TypeOf v Is Date Then
                Dim d = CDate(v)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString
                Return d.ToString(CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Public Sub SetCellImage(row As Integer, col As Integer, newImage As Image)
            Dim r = _rows(row), c = _cols(col)
            If newImage Is Nothing Then r._images.Remove(c) Else r._images(c) = newImage
            InvalidateCell(row, col)
        End Sub

        Public Function GetCellImage(row As Integer, col As Integer) As Image
            Dim img As Image = Nothing
            _rows(row)._images.TryGetValue(_cols(col), img)
            Return img
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, newStyle As CellStyle)
            Dim r = _rows(row), c = _cols(col)
            If newStyle Is Nothing Then r._cellStyles.Remove(c) Else r._cellStyles(c) = newStyle
            InvalidateCell(row, col)
        End Sub

        Public Sub SetCellStyle(row As Integer, col As Integer, styleName As String)
            SetCellStyle(row, col, _styles(styleName))
        End Sub

        ''' <summary>The style set on the cell itself (Nothing when it has none).</summary>
        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim s As CellStyle = Nothing
            _rows(row)._cellStyles.TryGetValue(_cols(col), s)
            Return s
        End Function

        ''' <summary>The style a cell is drawn with: cell over row over column over Normal/Fixed.</summary>
        Public Function GetCellStyleDisplay(row As Integer, col As Integer) As CellStyle
            Dim r = _rows(row), c = _cols(col)
            Dim baseStyle As CellStyle
            If row < _rows.Fixed OrElse col < _cols.Fixed Then
                baseStyle = _styles.Fixed
            ElseIf r._isNode Then
                baseStyle = _styles("Subtotal" & Math.Min(3, Math.Max(0, r._level)))
            Else
                baseStyle = _styles.Normal
            End If
            Dim cs As CellStyle = Nothing
            r._cellStyles.TryGetValue(c, cs)
            Dim layers = {cs, r.Style, If(row < _rows.Fixed, Nothing, c.Style)}
            If layers.All(Function(x) x Is Nothing) Then Return baseStyle
            Dim res = New CellStyle(Nothing, "", baseStyle) ' a throw-away style: changing it must not redraw the grid
            For i = layers.Length - 1 To 0 Step -1
                res.MergeWith(Flatten(layers(i)))
            Next
            Return res
        End Function

        ' a named style's inherited values count as its own when it is put on a cell
        Private Function Flatten(s As CellStyle) As CellStyle
            If s Is Nothing OrElse s.BasedOn Is Nothing Then Return s
            Dim f = New CellStyle(Nothing, "", Nothing)
            Dim chain As New List(Of CellStyle)
            Dim x = s
            While x IsNot Nothing
                If x IsNot _styles.Normal Then chain.Insert(0, x)
                x = x.BasedOn
            End While
            For Each y In chain
                Dim own = New CellStyle(Nothing, "", Nothing)
                own.MergeWith(y)
                f.MergeWith(own)
            Next
            Return f
        End Function

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public Function FindRow(value As Object, rowStart As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean, wrap As Boolean) As Integer
            Dim s = If(value Is Nothing, "", value.ToString)
            Dim cmp = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For i = Math.Max(rowStart, _rows.Fixed) To _rows.Count - 1
                Dim t = GetDataDisplay(i, col)
                If If(fullMatch, String.Equals(t, s, cmp), t.StartsWith(s, cmp)) Then Return i
            Next
            If wrap Then Return FindRow(value, _rows.Fixed, col, caseSensitive, fullMatch, False)
            Return -1
        End Function

        Public Sub Clear()
            For Each r In _rows._list
                r._data.Clear() : r._cellStyles.Clear() : r._images.Clear()
            Next
            Invalidate()
        End Sub
#End Region

#Region "Selection"
        <Browsable(False)>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                [Select](value, If(_col < 0, _cols.Fixed, _col))
            End Set
        End Property

        <Browsable(False)>
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                [Select](_row, value)
            End Set
        End Property

        <Browsable(False)>
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                [Select](_row, _col, value, _colSel)
            End Set
        End Property

        <Browsable(False)>
        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                [Select](_row, _col, _rowSel, value)
            End Set
        End Property

        <Browsable(False)>
        Public Property Selection As CellRange
            Get
                Select Case SelectionMode
                    Case SelectionModeEnum.Row, SelectionModeEnum.RowRange, SelectionModeEnum.ListBox
                        Return New CellRange(Me, _row, _cols.Fixed, _rowSel, _cols.Count - 1)
                    Case SelectionModeEnum.Column, SelectionModeEnum.ColumnRange
                        Return New CellRange(Me, _rows.Fixed, _col, _rows.Count - 1, _colSel)
                    Case Else
                        Return New CellRange(Me, _row, _col, _rowSel, _colSel)
                End Select
            End Get
            Set(value As CellRange)
                [Select](value.r1, value.c1, value.r2, value.c2)
            End Set
        End Property

        Public Sub [Select](row As Integer, col As Integer)
            [Select](row, col, row, col)
        End Sub

        Public Sub [Select](row As Integer, col As Integer, show As Boolean)
            [Select](row, col, row, col)
            If show Then ShowCell(row, col)
        End Sub

        Public Sub [Select](rg As CellRange)
            [Select](rg.r1, rg.c1, rg.r2, rg.c2)
        End Sub

        Public Sub [Select](rg As CellRange, show As Boolean)
            [Select](rg.r1, rg.c1, rg.r2, rg.c2)
            If show Then ShowCell(rg.r1, rg.c1)
        End Sub

        Public Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer)
            SelectCore(row, col, rowSel, colSel, False)
        End Sub

        Public Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer, show As Boolean)
            SelectCore(row, col, rowSel, colSel, False)
            If show Then ShowCell(row, col)
        End Sub

        ''' <summary>markRows (list-box mode) marks the rows once BeforeSelChange has let the change pass.</summary>
        Friend Function SelectCore(row As Integer, col As Integer, rowSel As Integer, colSel As Integer, byUser As Boolean, Optional markRows As Action = Nothing) As Boolean
            row = Math.Min(Math.Max(row, -1), _rows.Count - 1)
            rowSel = Math.Min(Math.Max(rowSel, -1), _rows.Count - 1)
            col = Math.Min(Math.Max(col, -1), _cols.Count - 1)
            colSel = Math.Min(Math.Max(colSel, -1), _cols.Count - 1)
            If markRows Is Nothing AndAlso row = _row AndAlso col = _col AndAlso rowSel = _rowSel AndAlso colSel = _colSel Then Return True
            If _editor IsNot Nothing AndAlso Not FinishEditing(False) Then Return False
            Dim oldRange = New CellRange(Me, _row, _col, _rowSel, _colSel)
            Dim newRange = New CellRange(Me, row, col, rowSel, colSel)
            Dim e As New RangeEventArgs(oldRange, newRange)
            OnBeforeSelChange(e)
            If e.Cancel Then Return False
            Dim rowColChanged = (row <> _row OrElse col <> _col)
            If rowColChanged Then
                Dim e2 As New RangeEventArgs(oldRange, newRange)
                OnBeforeRowColChange(e2)
                If e2.Cancel Then Return False
            End If
            _row = row : _col = col : _rowSel = rowSel : _colSel = colSel
            If markRows IsNot Nothing Then markRows()
            If SelectionMode = SelectionModeEnum.ListBox AndAlso Not byUser Then
                For Each r In _rows._list
                    r.Selected = (r._index >= Math.Min(row, rowSel) AndAlso r._index <= Math.Max(row, rowSel) AndAlso r._index >= _rows.Fixed)
                Next
            End If
            Invalidate()
            If rowColChanged Then
                OnRowColChange(EventArgs.Empty)
                OnAfterRowColChange(New RangeEventArgs(oldRange, newRange))
            End If
            OnSelChange(EventArgs.Empty)
            OnAfterSelChange(New RangeEventArgs(oldRange, newRange))
            Return True
        End Function

        Friend Function SelectedRowList() As List(Of Row)
            If SelectionMode = SelectionModeEnum.ListBox Then
                Return _rows._list.Where(Function(r) r.Selected AndAlso r._index >= _rows.Fixed).ToList
            End If
            Dim res As New List(Of Row)
            If _row < 0 Then Return res
            For i = Math.Max(_rows.Fixed, Math.Min(_row, _rowSel)) To Math.Max(_row, _rowSel)
                If i >= 0 AndAlso i < _rows.Count Then res.Add(_rows(i))
            Next
            Return res
        End Function

        ' keeps the cursor inside the rows after rows were added or removed (without scrollable rows
        ' there is none); a grid without a cursor row that gets rows puts it on the first scrollable row
        Private Sub ClampSelection()
            Dim maxRow = _rows.Count - 1
            If _row > maxRow OrElse _rowSel > maxRow OrElse _col > _cols.Count - 1 Then
                Dim r = Math.Min(_row, maxRow)
                If r < _rows.Fixed Then r = -1
                Dim c = If(r < 0, -1, Math.Min(_col, _cols.Count - 1))
                _row = r : _rowSel = r : _col = c : _colSel = c
            ElseIf _row < _rows.Fixed AndAlso maxRow >= _rows.Fixed Then
                _row = _rows.Fixed : _rowSel = _row
            Else
                Return
            End If
            OnRowColChange(EventArgs.Empty)
            OnSelChange(EventArgs.Empty)
        End Sub
#End Region

#Region "Rows and columns changed"
        Friend Sub RowsChanged()
            If _allowAddNew AndAlso _newRow IsNot Nothing AndAlso Not _rows._list.Contains(_newRow) Then
                ' clearing the rows keeps the template row of AllowAddNew
                _newRow._data.Clear() : _newRow._grid = Me
                _rows._list.Add(_newRow)
                _rows.Renumber()
            ElseIf _newRow IsNot Nothing AndAlso _newRow._grid Is Me AndAlso _rows._list.Count > 0 AndAlso _rows._list(_rows._list.Count - 1) IsNot _newRow Then
                ' the template row of AllowAddNew stays last
                _rows._list.Remove(_newRow)
                _rows._list.Add(_newRow)
                _rows.Renumber()
            End If
            ClampSelection()
            LayoutChanged()
        End Sub

        Friend Sub LayoutChanged()
            If Not _redraw OrElse _initCount > 0 Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            LayoutChanged()
        End Sub

        Public Sub RemoveItem(index As Integer)
            _rows.Remove(index)
        End Sub

        Public Sub RemoveItem()
            _rows.Remove(_rows.Count - 1)
        End Sub

        Public Function AddItem(item As String) As Row
            Dim r = _rows.Add()
            Dim parts = If(item, "").Split(vbTab(0))
            For i = 0 To Math.Min(parts.Length, _cols.Count) - 1
                SetData(r.Index, i, parts(i))
            Next
            Return r
        End Function
#End Region

#Region "Binding"
        Friend ReadOnly Property IsBound As Boolean
            Get
                Return _boundList IsNot Nothing
            End Get
        End Property

        Friend Function BoundItem(index As Integer) As Object
            If _boundList Is Nothing OrElse index < 0 OrElse index >= _boundList.Count Then Return Nothing
            Return _boundList(index)
        End Function

        <DefaultValue(CStr(Nothing)), AttributeProvider(GetType(IListSource))>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                Unbind()
                _dataSource = value
                Bind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                If _dataSource IsNot Nothing Then DataSource = _dataSource
            End Set
        End Property

        Private Sub Unbind()
            If TypeOf _boundList Is IBindingList Then RemoveHandler CType(_boundList, IBindingList).ListChanged, AddressOf BoundListChanged
            _boundList = Nothing
            _props = Nothing
            For Each c In _cols._list
                c._binding = Nothing
            Next
            ' the rows of the old source go
            Dim keep = _rows._list.Where(Function(r) r._index < _rows.Fixed).ToList
            _rows.Replace(keep)
            If _allowAddNew AndAlso _newRow IsNot Nothing Then
                _rows._list.Add(_newRow) : _newRow._grid = Me : _rows.Renumber()
            End If
        End Sub

        Private Sub Bind()
            If _dataSource Is Nothing Then
                RowsChanged()
                Return
            End If
            _boundList = TryCast(ListBindingHelper.GetList(_dataSource, _dataMember), IList)
            If _boundList Is Nothing Then
                RowsChanged()
                Return
            End If
            BindColumns()
            If TypeOf _boundList Is IBindingList Then AddHandler CType(_boundList, IBindingList).ListChanged, AddressOf BoundListChanged
            BuildBoundRows()
            If _boundList.Count > 0 Then SelectCore(_rows.Fixed, Math.Max(_cols.Fixed, If(_col < _cols.Fixed, _cols.Fixed, _col)), _rows.Fixed, Math.Max(_cols.Fixed, If(_col < _cols.Fixed, _cols.Fixed, _col)), False)
        End Sub

        ' the properties of the list's items (a DataView's columns, a class's public properties)
        Private Shared Function ItemProperties(list As IList) As PropertyDescriptorCollection
            If TypeOf list Is ITypedList Then Return CType(list, ITypedList).GetItemProperties(Nothing)
            Dim itemType As Type = Nothing
            For Each t In list.GetType.GetInterfaces.Concat({list.GetType})
                If t.IsGenericType AndAlso t.GetGenericTypeDefinition Is GetType(IList(Of )) Then itemType = t.GetGenericArguments(0) : Exit For
            Next
            If itemType Is Nothing Then
                Dim idx = list.GetType.GetProperty("Item", New Type() {GetType(Integer)})
                If idx IsNot Nothing AndAlso idx.PropertyType IsNot GetType(Object) Then itemType = idx.PropertyType
            End If
            If itemType Is Nothing AndAlso list.Count > 0 AndAlso list(0) IsNot Nothing Then Return TypeDescriptor.GetProperties(list(0))
            If itemType Is Nothing Then Return New PropertyDescriptorCollection(Nothing)
            Return TypeDescriptor.GetProperties(itemType)
        End Function

        Private Sub BindColumns()
            _props = ItemProperties(_boundList)
            Dim newCols As New List(Of Column)
            For i = 0 To Math.Min(_cols.Fixed, _cols.Count) - 1
                newCols.Add(_cols(i))
            Next
            For Each pd As PropertyDescriptor In _props
                If GetType(IList).IsAssignableFrom(pd.PropertyType) AndAlso pd.PropertyType IsNot GetType(Byte()) Then Continue For
                Dim c = _cols(pd.Name)
                If c Is Nothing OrElse c.Index < _cols.Fixed Then
                    If Not AutoGenerateColumns Then Continue For
                    c = New Column With {.Name = pd.Name, .Caption = pd.DisplayName}
                    c._grid = Me
                End If
                If c.Caption = "" Then c.Caption = pd.DisplayName
                c.DataType = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
                If pd.IsReadOnly Then c.AllowEditing = False
                c._binding = pd
                newCols.Add(c)
            Next
            If Not AutoGenerateColumns Then
                ' unbound columns stay where they are
                For Each c In _cols._list
                    If Not newCols.Contains(c) Then newCols.Add(c)
                Next
            End If
            _cols.Replace(newCols)
        End Sub

        Private Sub BuildBoundRows()
            Dim rows As New List(Of Row)
            For i = 0 To Math.Min(_rows.Fixed, _rows.Count) - 1
                rows.Add(_rows(i))
            Next
            For i = 0 To _boundList.Count - 1
                Dim r As New Row With {._dataIndex = i}
                r._grid = Me
                rows.Add(r)
            Next
            If _allowAddNew Then
                If _newRow Is Nothing Then _newRow = New Row
                _newRow._dataIndex = -1
                _newRow._data.Clear()
                rows.Add(_newRow)
            End If
            _rows.Replace(rows)
            RowsChanged()
        End Sub

        Private Sub BoundListChanged(sender As Object, e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    Invalidate()
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    BindColumns()
                    BuildBoundRows()
                Case Else
                    Dim newProps = ItemProperties(_boundList)
                    If _props Is Nothing OrElse newProps.Count <> _props.Count Then BindColumns()
                    BuildBoundRows()
            End Select
        End Sub

        Friend Sub AddBoundItem()
            Dim bl = TryCast(_boundList, IBindingList)
            If bl Is Nothing OrElse Not bl.AllowNew Then Throw New InvalidOperationException("The data source takes no new rows.")
            Dim item = bl.AddNew()
            If TypeOf item Is IEditableObject Then CType(item, IEditableObject).EndEdit()
            If TypeOf _dataSource Is BindingSource Then CType(_dataSource, BindingSource).EndEdit()
            If Not TypeOf _boundList Is IBindingList Then BuildBoundRows()
        End Sub

        Friend Sub RemoveBoundItem(index As Integer)
            _boundList.RemoveAt(index)
            If Not TypeOf _boundList Is IBindingList Then BuildBoundRows()
        End Sub
#End Region

#Region "Sorting"
        Public Sub Sort(order As SortFlags, col As Integer)
            Sort(order, col, col)
        End Sub

        Public Sub Sort(order As SortFlags, colName As String)
            Sort(order, ColByName(colName))
        End Sub

        ''' <summary>Sorts the data rows by the columns col1..col2 (bound: through the data source).</summary>
        Public Sub Sort(order As SortFlags, col1 As Integer, col2 As Integer)
            If _editor IsNot Nothing Then FinishEditing(True)
            ' Only the Descending and IgnoreCase bits of order are read in this stub, so every
            ' column from col1 to col2 is sorted in the same direction. C1FlexGrid also honours
            ' other flags, such as UseColSort, which sorts each column by its own sort setting.
            Dim desc = (order And SortFlags.Descending) <> 0
            For Each c In _cols._list
                c._sort = SortFlags.None
            Next
            _cols(col1)._sort = If(desc, SortFlags.Descending, SortFlags.Ascending)
            Dim bl = TryCast(_boundList, IBindingList)
            Dim c1 = _cols(col1)
            Dim curItem = If(_row >= _rows.Fixed AndAlso _row < _rows.Count, _rows(_row), Nothing)
            If bl IsNot Nothing AndAlso c1._binding IsNot Nothing AndAlso bl.SupportsSorting Then
                Dim curData = If(curItem IsNot Nothing, BoundItem(curItem._dataIndex), Nothing)
                bl.ApplySort(c1._binding, If(desc, ListSortDirection.Descending, ListSortDirection.Ascending))
                If curData IsNot Nothing Then
                    Dim i = _boundList.IndexOf(curData)
                    If i >= 0 Then _row = i + _rows.Fixed : _rowSel = _row
                End If
                Invalidate()
                Return
            End If
            Dim fixedRows = _rows._list.Take(_rows.Fixed).ToList
            Dim dataRows = _rows._list.Skip(_rows.Fixed).Where(Function(r) r IsNot _newRow AndAlso Not r._isNode).ToList
            Dim ignoreCase = (order And SortFlags.IgnoreCase) <> 0
            Dim keyed = dataRows.Select(Function(r, i) New With {.Row = r, .Pos = i}).ToList
            keyed.Sort(Function(a, b)
                           For c = col1 To col2
                               Dim res = CompareValues(GetData(a.Row._index, c), GetData(b.Row._index, c), ignoreCase)
                               If res <> 0 Then Return If(desc, -res, res)
                           Next
                           Return a.Pos.CompareTo(b.Pos)
                       End Function)
            Dim all As New List(Of Row)(fixedRows)
            all.AddRange(keyed.Select(Function(k) k.Row))
            If _newRow IsNot Nothing AndAlso _rows._list.Contains(_newRow) Then all.Add(_newRow)
            _rows.Replace(all)
            If curItem IsNot Nothing AndAlso curItem._grid Is Me Then _row = curItem._index : _rowSel = _row
            LayoutChanged()
        End Sub

        ''' <summary>Sorts the data rows with a comparer of Row objects; Nothing repeats the column sort last set.</summary>
        Public Sub Sort(comparer As IComparer)
            If comparer Is Nothing Then
                For Each c In _cols._list
                    If c._sort <> SortFlags.None Then Sort(c._sort, c._index) : Return
                Next
                Return
            End If
            If _editor IsNot Nothing Then FinishEditing(True)
            Dim fixedRows = _rows._list.Take(_rows.Fixed).ToList
            Dim dataRows = _rows._list.Skip(_rows.Fixed).Where(Function(r) r IsNot _newRow AndAlso Not r._isNode).ToList
            Dim keyed = dataRows.Select(Function(r, i) New With {.Row = r, .Pos = i}).ToList
            keyed.Sort(Function(a, b)
                           Dim res = comparer.Compare(a.Row, b.Row)
                           Return If(res <> 0, res, a.Pos.CompareTo(b.Pos))
                       End Function)
            Dim all As New List(Of Row)(fixedRows)
            all.AddRange(keyed.Select(Function(k) k.Row))
            If _newRow IsNot Nothing AndAlso _rows._list.Contains(_newRow) Then all.Add(_newRow)
            _rows.Replace(all)
            LayoutChanged()
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object, ignoreCase As Boolean) As Integer
            Dim na = (a Is Nothing OrElse TypeOf a Is DBNull), nb = (b Is Nothing OrElse TypeOf b Is DBNull)
            If na OrElse nb Then Return If(na, 0, 1) - If(nb, 0, 1)
            If a.GetType Is b.GetType AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Dim da, db As Double
            If Double.TryParse(a.ToString, da) AndAlso Double.TryParse(b.ToString, db) Then Return da.CompareTo(db)
            Return String.Compare(a.ToString, b.ToString, ignoreCase, CultureInfo.CurrentCulture)
        End Function
#End Region

#Region "Subtotals"
        ''' <summary>Clear removes the subtotal rows; an aggregate adds one node row per group of equal
        ''' values in groupOn (or fills in the totalOn column of the node rows already there).</summary>
        Public Sub Subtotal(aggType As AggregateEnum)
            If aggType = AggregateEnum.Clear Then
                Dim keep = _rows._list.Where(Function(r) Not r._isNode).ToList
                For Each r In keep
                    r._hiddenByNode = False
                Next
                _rows.Replace(keep)
                RowsChanged()
            End If
        End Sub

        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As String, totalOn As String, caption As String)
            Subtotal(aggType, level, ColByName(groupOn), ColByName(totalOn), caption)
        End Sub

        Public Sub Subtotal(aggType As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer, caption As String)
            If aggType = AggregateEnum.Clear OrElse aggType = AggregateEnum.None Then Subtotal(AggregateEnum.Clear) : Return
            Dim gCol = _cols(groupOn), tCol = _cols(totalOn)
            Dim below = (SubtotalPosition = SubtotalPositionEnum.BelowData)
            Dim dataRows = _rows._list.Skip(_rows.Fixed).Where(Function(r) Not r._isNode AndAlso r IsNot _newRow).ToList
            ' groups of consecutive rows with equal values
            Dim groups As New List(Of List(Of Row))
            Dim lastKey As String = Nothing
            For Each r In dataRows
                Dim key = Convert.ToString(GetData(r._index, groupOn))
                If groups.Count = 0 OrElse key <> lastKey Then groups.Add(New List(Of Row))
                groups(groups.Count - 1).Add(r)
                lastKey = key
            Next
            Dim existing = _rows._list.Where(Function(r) r._isNode AndAlso r._level = level AndAlso r._groupCol Is gCol).ToList
            Dim nodes As New List(Of Row)
            For gi = 0 To groups.Count - 1
                Dim g = groups(gi)
                Dim gv = GetData(g(0)._index, groupOn)
                Dim node As Row = existing.FirstOrDefault(Function(n) n._node IsNot Nothing AndAlso n._node._children.Count > 0 AndAlso n._node._children(0) Is g(0))
                If node Is Nothing Then
                    node = New Row With {._isNode = True, ._level = level, ._groupCol = gCol, ._groupValue = gv}
                    node._grid = Me
                    node.Node._children.AddRange(g)
                    Dim capCol = If(_tree.Column >= 0 AndAlso _tree.Column < _cols.Count, _cols(_tree.Column), gCol)
                    node._data(capCol) = String.Format(If(caption, "{0}"), gv)
                    Dim pos = _rows._list.IndexOf(If(below, g(g.Count - 1), g(0)))
                    If below Then
                        ' after the group's last row and after node rows of deeper levels that follow it
                        pos += 1
                        While pos < _rows._list.Count AndAlso _rows._list(pos)._isNode AndAlso _rows._list(pos)._level > level
                            pos += 1
                        End While
                    End If
                    _rows._list.Insert(pos, node)
                    _rows.Renumber()
                End If
                nodes.Add(node)
                node._data(tCol) = Aggregate(aggType, g.Select(Function(r) GetData(r._index, totalOn)))
            Next
            RowsChanged()
        End Sub

        Private Shared Function Aggregate(aggType As AggregateEnum, values As IEnumerable(Of Object)) As Object
            Dim nums As New List(Of Double)
            Dim count = 0
            For Each v In values
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                count += 1
                Dim d As Double
                If TypeOf v Is IConvertible AndAlso Double.TryParse(Convert.ToString(v, CultureInfo.CurrentCulture), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then nums.Add(d)
            Next
            Select Case aggType
                Case AggregateEnum.Count : Return count
                Case AggregateEnum.Average : Return If(nums.Count = 0, 0.0, nums.Average)
                Case AggregateEnum.Max : Return If(nums.Count = 0, 0.0, nums.Max)
                Case AggregateEnum.Min : Return If(nums.Count = 0, 0.0, nums.Min)
                ' In this stub, any aggregate not named above (a standard deviation, a variance or
                ' a percentage, for instance) returns the plain sum of the numeric values.
                ' C1FlexGrid computes the aggregate that was asked for.
                Case Else : Return nums.Sum
            End Select
        End Function
#End Region

#Region "Events"
        Public Event BeforeEdit As RowColEventHandler
        Public Event StartEdit As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event ChangeEdit As EventHandler
        Public Event KeyDownEdit As KeyEditEventHandler
        Public Event KeyPressEdit As KeyPressEditEventHandler
        Public Event CellButtonClick As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event AfterAddRow As RowColEventHandler
        Public Event BeforeSelChange As RangeEventHandler
        Public Event SelChange As EventHandler
        Public Event AfterSelChange As RangeEventHandler
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event RowColChange As EventHandler
        Public Event AfterRowColChange As RangeEventHandler
        Public Event BeforeSort As SortColEventHandler
        Public Event AfterSort As SortColEventHandler
        Public Event BeforeDragColumn As DragRowColEventHandler
        Public Event AfterDragColumn As DragRowColEventHandler
        Public Event BeforeDoubleClick As BeforeMouseDownEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler
        Public Event OwnerDrawCell As OwnerDrawCellEventHandler

        Protected Overridable Sub OnBeforeEdit(e As RowColEventArgs)
            RaiseEvent BeforeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnStartEdit(e As RowColEventArgs)
            RaiseEvent StartEdit(Me, e)
        End Sub
        Protected Overridable Sub OnSetupEditor(e As RowColEventArgs)
            RaiseEvent SetupEditor(Me, e)
        End Sub
        Protected Overridable Sub OnValidateEdit(e As ValidateEditEventArgs)
            RaiseEvent ValidateEdit(Me, e)
        End Sub
        Protected Overridable Sub OnAfterEdit(e As RowColEventArgs)
            RaiseEvent AfterEdit(Me, e)
        End Sub
        Protected Overridable Sub OnChangeEdit(e As EventArgs)
            RaiseEvent ChangeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnKeyDownEdit(e As KeyEditEventArgs)
            RaiseEvent KeyDownEdit(Me, e)
        End Sub
        Protected Overridable Sub OnKeyPressEdit(e As KeyPressEditEventArgs)
            RaiseEvent KeyPressEdit(Me, e)
        End Sub
        Protected Overridable Sub OnCellButtonClick(e As RowColEventArgs)
            RaiseEvent CellButtonClick(Me, e)
        End Sub
        Protected Overridable Sub OnCellChanged(e As RowColEventArgs)
            RaiseEvent CellChanged(Me, e)
        End Sub
        Protected Overridable Sub OnAfterAddRow(e As RowColEventArgs)
            RaiseEvent AfterAddRow(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeSelChange(e As RangeEventArgs)
            RaiseEvent BeforeSelChange(Me, e)
        End Sub
        Protected Overridable Sub OnSelChange(e As EventArgs)
            RaiseEvent SelChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSelChange(e As RangeEventArgs)
            RaiseEvent AfterSelChange(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeRowColChange(e As RangeEventArgs)
            RaiseEvent BeforeRowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnRowColChange(e As EventArgs)
            RaiseEvent RowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterRowColChange(e As RangeEventArgs)
            RaiseEvent AfterRowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeSort(e As SortColEventArgs)
            RaiseEvent BeforeSort(Me, e)
        End Sub
        Protected Overridable Sub OnAfterSort(e As SortColEventArgs)
            RaiseEvent AfterSort(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeDragColumn(e As DragRowColEventArgs)
            RaiseEvent BeforeDragColumn(Me, e)
        End Sub
        Protected Overridable Sub OnAfterDragColumn(e As DragRowColEventArgs)
            RaiseEvent AfterDragColumn(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeDoubleClick(e As BeforeMouseDownEventArgs)
            RaiseEvent BeforeDoubleClick(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeMouseDown(e As BeforeMouseDownEventArgs)
            RaiseEvent BeforeMouseDown(Me, e)
        End Sub
        Protected Overridable Sub OnOwnerDrawCell(e As OwnerDrawCellEventArgs)
            RaiseEvent OwnerDrawCell(Me, e)
        End Sub
#End Region
    End Class
End Namespace
