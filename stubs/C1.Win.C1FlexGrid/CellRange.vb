' Stand-in for CellRange of the ComponentOne grid C1.Win.C1FlexGrid: a block of cells (r1,c1)-(r2,c2)
' of a grid, through which its data, style and image are read and set.
Namespace C1.Win.C1FlexGrid
    ''' <summary>
    ''' Holds four corner indices, put in order on each read by TopRow, BottomRow, LeftCol and
    ''' RightCol, and reads or writes cells through the owning grid. When IsValid fails, getters
    ''' return Nothing or an empty string and setters do nothing.
    ''' </summary>
    Public Structure CellRange
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer
        Friend _grid As C1FlexGridBase

        Friend Sub New(grid As C1FlexGridBase, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            _grid = grid
            r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        Public ReadOnly Property IsValid As Boolean
            Get
                Return _grid IsNot Nothing AndAlso r1 >= 0 AndAlso c1 >= 0 AndAlso r2 >= 0 AndAlso c2 >= 0 AndAlso
                    BottomRow < _grid.Rows.Count AndAlso RightCol < _grid.Cols.Count
            End Get
        End Property

        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        Public Function Contains(row As Integer, col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function

        Public Function ContainsRow(row As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow
        End Function

        Public Function ContainsCol(col As Integer) As Boolean
            Return col >= LeftCol AndAlso col <= RightCol
        End Function

        ''' <summary>Data of the top-left cell; setting it sets every cell of the range.</summary>
        Public Property Data As Object
            Get
                If Not IsValid Then Return Nothing
                Return _grid.GetData(TopRow, LeftCol)
            End Get
            Set(value As Object)
                If Not IsValid Then Return
                For r = TopRow To BottomRow
                    For c = LeftCol To RightCol
                        _grid.SetData(r, c, value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>The shown text of the range: cells separated by tabs, rows by new lines.</summary>
        Public Property Clip As String
            Get
                If Not IsValid Then Return ""
                Dim sb As New System.Text.StringBuilder
                For r = TopRow To BottomRow
                    If r > TopRow Then sb.Append(vbCr)
                    For c = LeftCol To RightCol
                        If c > LeftCol Then sb.Append(vbTab)
                        sb.Append(_grid.GetDataDisplay(r, c))
                    Next
                Next
                Return sb.ToString
            End Get
            Set(value As String)
                If Not IsValid OrElse value Is Nothing Then Return
                Dim lines = value.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(vbCr(0))
                For i = 0 To Math.Min(lines.Length, BottomRow - TopRow + 1) - 1
                    Dim cells = lines(i).Split(vbTab(0))
                    For j = 0 To Math.Min(cells.Length, RightCol - LeftCol + 1) - 1
                        _grid.SetData(TopRow + i, LeftCol + j, cells(j))
                    Next
                Next
            End Set
        End Property

        Public Property Style As CellStyle
            Get
                If Not IsValid Then Return Nothing
                Return _grid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(value As CellStyle)
                If Not IsValid Then Return
                For r = TopRow To BottomRow
                    For c = LeftCol To RightCol
                        _grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property

        Public ReadOnly Property StyleNew As CellStyle
            Get
                If Not IsValid Then Return Nothing
                Dim s = _grid.GetCellStyle(TopRow, LeftCol)
                If s Is Nothing OrElse s.Name <> "" Then
                    s = _grid.Styles.NewPrivate(s)
                    Style = s
                End If
                Return s
            End Get
        End Property

        Public Property Image As Image
            Get
                If Not IsValid Then Return Nothing
                Return _grid.GetCellImage(TopRow, LeftCol)
            End Get
            Set(value As Image)
                If Not IsValid Then Return
                For r = TopRow To BottomRow
                    For c = LeftCol To RightCol
                        _grid.SetCellImage(r, c, value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>
        ''' Takes no ClearFlags argument and only sets each cell's data to Nothing, leaving styles
        ''' and images in place. ComponentOne's CellRange.Clear instead takes flags that choose what
        ''' to clear.
        ''' </summary>
        Public Sub Clear()
            If Not IsValid Then Return
            For r = TopRow To BottomRow
                For c = LeftCol To RightCol
                    _grid.SetData(r, c, Nothing, False)
                Next
            Next
        End Sub

        Public Sub Normalize()
            Dim a = TopRow, b = BottomRow, c = LeftCol, d = RightCol
            r1 = a : r2 = b : c1 = c : c2 = d
        End Sub
    End Structure
End Namespace
