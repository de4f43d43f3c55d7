' Stand-in for C1FlexGridBase of the ComponentOne grid assembly C1.Win.C1FlexGrid: drawing,
' scrolling, mouse and keyboard input and cell editing (the data model is in C1FlexGridBase.vb).
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1FlexGrid
    Public Enum HitTestTypeEnum
        None = 0
        Cell = 1
        ColumnHeader = 2
        RowHeader = 3
        ColumnResize = 4
        TreeNode = 5
        Checkbox = 6
        EditButton = 7
    End Enum

    Public Structure HitTestInfo
        Public ReadOnly Row As Integer
        Public ReadOnly Column As Integer
        Public ReadOnly Type As HitTestTypeEnum
        Public ReadOnly Point As Point

        Friend Sub New(row As Integer, col As Integer, type As HitTestTypeEnum, pt As Point)
            Me.Row = row : Me.Column = col : Me.Type = type : Me.Point = pt
        End Sub
    End Structure

    Partial Public Class C1FlexGridBase
        Private ReadOnly _vScroll As New VScrollBar With {.Visible = False}
        Private ReadOnly _hScroll As New HScrollBar With {.Visible = False}
        Private _scrollX As Integer
        ' own flags: Control.Visible reads False while the grid itself is not shown
        Private _vOn As Boolean
        Private _hOn As Boolean
        Private _scrollY As Integer
        Private _editor As Control
        Private _editRow As Integer = -1
        Private _editCol As Integer = -1
        Private _editButton As Button
        Private _mouseRow As Integer = -1
        Private _mouseCol As Integer = -1
        Private _resizeCol As Integer = -1
        Private _resizeStartX As Integer
        Private _resizeStartW As Integer
        Private _dragCol As Integer = -1
        Private _lastMouseDown As MouseEventArgs
        Private _finishing As Boolean

        Private Sub InitView()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.StandardDoubleClick Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = SystemColors.Window
            Size = New Size(240, 150)
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            AddHandler _vScroll.ValueChanged, Sub() SetScroll(_scrollX, _vScroll.Value)
            AddHandler _hScroll.ValueChanged, Sub() SetScroll(_hScroll.Value, _scrollY)
        End Sub

#Region "Geometry"
        Private ReadOnly Property BorderWidth As Integer
            Get
                Return If(_borderStyle = Util.BaseControls.BorderStyleEnum.None, 0, If(_borderStyle = Util.BaseControls.BorderStyleEnum.Fixed3D, 2, 1))
            End Get
        End Property

        ''' <summary>The area the cells are drawn in (inside border and scroll bars).</summary>
        Friend ReadOnly Property CellArea As Rectangle
            Get
                Dim b = BorderWidth
                Dim w = ClientSize.Width - 2 * b - If(_vOn, _vScroll.Width, 0)
                Dim h = ClientSize.Height - 2 * b - If(_hOn, _hScroll.Height, 0)
                Return New Rectangle(b, b, Math.Max(0, w), Math.Max(0, h))
            End Get
        End Property

        Private Function RowShown(i As Integer) As Boolean
            Return _rows(i).IsShown AndAlso _rows(i).HeightDisplay > 0
        End Function

        Private Function ColW(i As Integer) As Integer
            Dim c = _cols(i)
            If Not c.Visible Then Return 0
            Dim w = c.WidthDisplay
            If _extendLastCol AndAlso i = LastVisibleCol() Then
                Dim total = 0
                For j = 0 To _cols.Count - 1
                    If _cols(j).Visible Then total += _cols(j).WidthDisplay
                Next
                Dim free = CellArea.Width - total
                If free > 0 Then w += free
            End If
            Return w
        End Function

        Private Function LastVisibleCol() As Integer
            For i = _cols.Count - 1 To 0 Step -1
                If _cols(i).Visible Then Return i
            Next
            Return -1
        End Function

        Private Function FixedWidth() As Integer
            Dim w = 0
            For i = 0 To Math.Min(_cols.Fixed, _cols.Count) - 1
                w += ColW(i)
            Next
            Return w
        End Function

        Private Function FixedHeight() As Integer
            Dim h = 0
            For i = 0 To Math.Min(_rows.Fixed, _rows.Count) - 1
                If RowShown(i) Then h += _rows(i).HeightDisplay
            Next
            Return h
        End Function

        Private Function ScrollWidth() As Integer
            Dim w = 0
            For i = _cols.Fixed To _cols.Count - 1
                w += ColW(i)
            Next
            Return w
        End Function

        Private Function ScrollHeight() As Integer
            Dim h = 0
            For i = _rows.Fixed To _rows.Count - 1
                If RowShown(i) Then h += _rows(i).HeightDisplay
            Next
            Return h
        End Function

        ''' <summary>Left edge of a column in client coordinates.</summary>
        Friend Function ColLeft(col As Integer) As Integer
            Dim x = CellArea.Left
            If col < _cols.Fixed Then
                For i = 0 To col - 1
                    x += ColW(i)
                Next
                Return x
            End If
            ' Only Fixed columns stay in place when scrolling; frozen columns, which C1FlexGrid
            ' keeps in view, scroll here with the rest.
            x += FixedWidth() - _scrollX
            For i = _cols.Fixed To col - 1
                x += ColW(i)
            Next
            Return x
        End Function

        Friend Function RowTop(row As Integer) As Integer
            Dim y = CellArea.Top
            If row < _rows.Fixed Then
                For i = 0 To row - 1
                    If RowShown(i) Then y += _rows(i).HeightDisplay
                Next
                Return y
            End If
            y += FixedHeight() - _scrollY
            For i = _rows.Fixed To row - 1
                If RowShown(i) Then y += _rows(i).HeightDisplay
            Next
            Return y
        End Function

        Public Function GetCellRect(row As Integer, col As Integer) As Rectangle
            Return New Rectangle(ColLeft(col), RowTop(row), ColW(col), If(RowShown(row), _rows(row).HeightDisplay, 0))
        End Function

        Public Function GetCellRect(row As Integer, col As Integer, show As Boolean) As Rectangle
            If show Then ShowCell(row, col)
            Return GetCellRect(row, col)
        End Function

        Friend Sub InvalidateCell(row As Integer, col As Integer)
            If Not _redraw OrElse _initCount > 0 Then Return
            ' The whole grid is repainted, not only the cell's rectangle as in C1FlexGrid.
            Invalidate()
        End Sub

        Private Sub UpdateScrollBars()
            If Not IsHandleCreated AndAlso Not Visible Then
                ' still worked out so that the cell area is right once shown
            End If
            Dim b = BorderWidth
            Dim sh = ScrollHeight()
            Dim fw = FixedWidth(), fh = FixedHeight()
            Dim availW = ClientSize.Width - 2 * b, availH = ClientSize.Height - 2 * b
            Dim needV = fh + sh > availH
            ' ExtendLastCol only fills free space: the columns' own widths decide the horizontal bar
            Dim ownW = 0
            For j = 0 To _cols.Count - 1
                If _cols(j).Visible Then ownW += _cols(j).WidthDisplay
            Next
            Dim needH = ownW > availW - If(needV, _vScroll.Width, 0)
            If needH AndAlso Not needV Then needV = fh + sh > availH - _hScroll.Height
            _vOn = needV : _vScroll.Visible = needV
            _hOn = needH : _hScroll.Visible = needH
            Dim area = CellArea
            _vScroll.SetBounds(ClientSize.Width - b - _vScroll.Width, b, _vScroll.Width, area.Height)
            _hScroll.SetBounds(b, ClientSize.Height - b - _hScroll.Height, area.Width, _hScroll.Height)
            Dim maxY = Math.Max(0, sh - (area.Height - fh))
            Dim maxX = Math.Max(0, ScrollWidth() - (area.Width - fw))
            _vScroll.Minimum = 0 : _vScroll.SmallChange = Math.Max(1, _rows.DefaultSize)
            _vScroll.LargeChange = Math.Max(1, area.Height - fh)
            _vScroll.Maximum = maxY + _vScroll.LargeChange - 1
            _hScroll.Minimum = 0 : _hScroll.SmallChange = 20
            _hScroll.LargeChange = Math.Max(1, area.Width - fw)
            _hScroll.Maximum = maxX + _hScroll.LargeChange - 1
            SetScroll(Math.Min(_scrollX, maxX), Math.Min(_scrollY, maxY))
        End Sub

        ''' <summary>
        ''' No BeforeScroll or AfterScroll event is raised here, unlike C1FlexGrid.
        ''' </summary>
        Private Sub SetScroll(x As Integer, y As Integer)
            x = Math.Max(0, x) : y = Math.Max(0, y)
            If _vOn Then y = Math.Min(y, Math.Max(0, _vScroll.Maximum - _vScroll.LargeChange + 1)) Else y = 0
            If _hOn Then x = Math.Min(x, Math.Max(0, _hScroll.Maximum - _hScroll.LargeChange + 1)) Else x = 0
            If x = _scrollX AndAlso y = _scrollY Then Return
            _scrollX = x : _scrollY = y
            If _vScroll.Value <> y Then _vScroll.Value = y
            If _hScroll.Value <> x Then _hScroll.Value = x
            PlaceEditor()
            Invalidate()
        End Sub

        <Browsable(False)>
        Public Property ScrollPosition As Point
            Get
                Return New Point(-_scrollX, -_scrollY)
            End Get
            Set(value As Point)
                SetScroll(-value.X, -value.Y)
            End Set
        End Property

        ''' <summary>First scrollable row shown at the top.</summary>
        <Browsable(False)>
        Public Property TopRow As Integer
            Get
                Dim y = 0
                For i = _rows.Fixed To _rows.Count - 1
                    If RowShown(i) Then
                        If y + _rows(i).HeightDisplay > _scrollY Then Return i
                        y += _rows(i).HeightDisplay
                    End If
                Next
                Return -1
            End Get
            Set(value As Integer)
                Dim y = 0
                For i = _rows.Fixed To Math.Min(value, _rows.Count) - 1
                    If RowShown(i) Then y += _rows(i).HeightDisplay
                Next
                SetScroll(_scrollX, y)
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property BottomRow As Integer
            Get
                Dim area = CellArea
                Dim last = -1
                For i = Math.Max(TopRow, _rows.Fixed) To _rows.Count - 1
                    If i < 0 Then Exit For
                    If RowTop(i) >= area.Bottom Then Exit For
                    last = i
                Next
                Return last
            End Get
        End Property

        ''' <summary>Scrolls so that the cell is in view.</summary>
        Public Sub ShowCell(row As Integer, col As Integer)
            If row < 0 OrElse row >= _rows.Count Then Return
            UpdateScrollBars()
            Dim area = CellArea
            Dim y = _scrollY, x = _scrollX
            If row >= _rows.Fixed AndAlso RowShown(row) Then
                Dim top = RowTop(row) + _scrollY - area.Top - FixedHeight()
                Dim h = _rows(row).HeightDisplay
                Dim visH = area.Height - FixedHeight()
                If top < y Then y = top
                If top + h > y + visH Then y = top + h - visH
            End If
            If col >= _cols.Fixed AndAlso col < _cols.Count Then
                Dim left = ColLeft(col) + _scrollX - area.Left - FixedWidth()
                Dim w = ColW(col)
                Dim visW = area.Width - FixedWidth()
                If left + w > x + visW Then x = left + w - visW
                If left < x Then x = left
            End If
            SetScroll(x, y)
        End Sub

        Public Function HitTest() As HitTestInfo
            Return HitTest(PointToClient(Control.MousePosition))
        End Function

        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            Return HitTest(New Point(x, y))
        End Function

        Public Function HitTest(pt As Point) As HitTestInfo
            Dim area = CellArea
            If Not area.Contains(pt) Then Return New HitTestInfo(-1, -1, HitTestTypeEnum.None, pt)
            Dim row = -1, col = -1
            For i = 0 To _rows.Count - 1
                If Not RowShown(i) Then Continue For
                Dim t = RowTop(i)
                If i >= _rows.Fixed AndAlso t > area.Bottom Then Exit For
                If pt.Y >= t AndAlso pt.Y < t + _rows(i).HeightDisplay Then
                    If i >= _rows.Fixed AndAlso pt.Y < area.Top + FixedHeight() Then Continue For
                    row = i : Exit For
                End If
            Next
            For j = 0 To _cols.Count - 1
                Dim w = ColW(j)
                If w = 0 Then Continue For
                Dim l = ColLeft(j)
                If pt.X >= l AndAlso pt.X < l + w Then
                    If j >= _cols.Fixed AndAlso pt.X < area.Left + FixedWidth() Then Continue For
                    col = j : Exit For
                End If
            Next
            Dim type = HitTestTypeEnum.None
            If row >= 0 AndAlso col >= 0 Then
                type = HitTestTypeEnum.Cell
                If row < _rows.Fixed Then
                    type = HitTestTypeEnum.ColumnHeader
                    ' Only column borders in the header rows can be dragged here; C1FlexGrid also
                    ' resizes rows when AllowResizing includes them.
                    If AllowResizing <> AllowResizingEnum.None AndAlso _cols(col).AllowResizing AndAlso ColLeft(col) + ColW(col) - pt.X <= 4 Then type = HitTestTypeEnum.ColumnResize
                ElseIf col < _cols.Fixed Then
                    type = HitTestTypeEnum.RowHeader
                ElseIf _rows(row)._isNode AndAlso col = TreeCol() AndAlso pt.X < ColLeft(col) + 14 + _rows(row)._level * _tree.Indent Then
                    type = HitTestTypeEnum.TreeNode
                ElseIf IsBoolCell(row, col) Then
                    type = HitTestTypeEnum.Checkbox
                End If
            End If
            Return New HitTestInfo(row, col, type, pt)
        End Function

        <Browsable(False)>
        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Private Function TreeCol() As Integer
            If _tree.Column >= 0 AndAlso _tree.Column < _cols.Count Then Return _tree.Column
            Return -1
        End Function

        Private Function IsBoolCell(row As Integer, col As Integer) As Boolean
            If row < _rows.Fixed OrElse col < _cols.Fixed Then Return False
            Dim c = _cols(col)
            If c.DataType Is GetType(Boolean) AndAlso c.DataMap Is Nothing Then Return True
            Return c.DataType Is Nothing AndAlso TypeOf GetData(row, col) Is Boolean
        End Function
#End Region

#Region "Auto size"
        Public Sub AutoSizeCols()
            AutoSizeCols(0, 0, _rows.Count - 1, _cols.Count - 1, 0, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeCols(extraSpace As Integer)
            AutoSizeCols(0, 0, _rows.Count - 1, _cols.Count - 1, extraSpace, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeCols(col1 As Integer, col2 As Integer, extraSpace As Integer)
            AutoSizeCols(0, col1, _rows.Count - 1, col2, extraSpace, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            ' flags is not read: hidden rows are always skipped and SameSize never gives the
            ' columns one width, unlike C1FlexGrid.
            If _cols.Count = 0 Then Return
            Using g = CreateGraphics()
                For c = Math.Max(0, col1) To Math.Min(col2, _cols.Count - 1)
                    If Not _cols(c).Visible Then Continue For
                    Dim w = 8
                    For r = Math.Max(0, row1) To Math.Min(row2, _rows.Count - 1)
                        If Not RowShown(r) Then Continue For
                        Dim st = GetCellStyleDisplay(r, c)
                        Dim t = GetDataDisplay(r, c)
                        Dim sz = TextRenderer.MeasureText(g, t, If(st.Font, Font))
                        Dim extra = If(GetCellImage(r, c) IsNot Nothing, GetCellImage(r, c).Width + 2, 0)
                        If IsBoolCell(r, c) Then extra += 14
                        w = Math.Max(w, sz.Width + 6 + extra)
                    Next
                    _cols(c).Width = w + extraSpace
                Next
            End Using
            LayoutChanged()
        End Sub

        Public Sub AutoSizeCol(col As Integer)
            AutoSizeCols(0, col, _rows.Count - 1, col, 0, AutoSizeFlags.None)
        End Sub

        Public Sub AutoSizeRows()
            AutoSizeRows(0, 0, _rows.Count - 1, _cols.Count - 1, 0, AutoSizeFlags.None)
        End Sub

        ''' <summary>
        ''' flags is not read here either, and hidden columns are always skipped, whatever
        ''' IgnoreHidden says.
        ''' </summary>
        Public Sub AutoSizeRows(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, flags As AutoSizeFlags)
            If _rows.Count = 0 Then Return
            Using g = CreateGraphics()
                For r = Math.Max(0, row1) To Math.Min(row2, _rows.Count - 1)
                    Dim h = _rows.DefaultSize
                    For c = Math.Max(0, col1) To Math.Min(col2, _cols.Count - 1)
                        If Not _cols(c).Visible Then Continue For
                        Dim st = GetCellStyleDisplay(r, c)
                        Dim t = GetDataDisplay(r, c)
                        If t = "" Then Continue For
                        Dim flagsT = TextFormatFlags.TextBoxControl Or If(st.WordWrap, TextFormatFlags.WordBreak, TextFormatFlags.Default)
                        Dim sz = TextRenderer.MeasureText(g, t, If(st.Font, Font), New Size(Math.Max(10, ColW(c) - 4), 0), flagsT)
                        h = Math.Max(h, sz.Height + 4)
                    Next
                    _rows(r).Height = h + extraSpace
                Next
            End Using
            LayoutChanged()
        End Sub

        Public Sub AutoSizeRow(row As Integer)
            AutoSizeRows(row, 0, row, _cols.Count - 1, 0, AutoSizeFlags.None)
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not _redraw Then Return
            Dim g = e.Graphics
            Dim area = CellArea
            Using bg As New SolidBrush(If(_styles.EmptyArea.BackColor.IsEmpty, SystemColors.AppWorkspace, _styles.EmptyArea.BackColor))
                g.FillRectangle(bg, ClientRectangle)
            End Using
            Dim fw = FixedWidth(), fh = FixedHeight()
            ' scrollable cells, then fixed columns, then fixed rows, then the corner
            PaintCells(g, area, New Rectangle(area.Left + fw, area.Top + fh, area.Width - fw, area.Height - fh), False, False)
            PaintCells(g, area, New Rectangle(area.Left, area.Top + fh, Math.Min(fw, area.Width), area.Height - fh), False, True)
            PaintCells(g, area, New Rectangle(area.Left + fw, area.Top, area.Width - fw, Math.Min(fh, area.Height)), True, False)
            PaintCells(g, area, New Rectangle(area.Left, area.Top, Math.Min(fw, area.Width), Math.Min(fh, area.Height)), True, True)
            If _vOn AndAlso _hOn Then
                g.FillRectangle(SystemBrushes.Control, _vScroll.Left, _hScroll.Top, _vScroll.Width, _hScroll.Height)
            End If
            Select Case _borderStyle
                Case Util.BaseControls.BorderStyleEnum.None
                Case Util.BaseControls.BorderStyleEnum.Fixed3D, Util.BaseControls.BorderStyleEnum.Light3D
                    ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
                Case Else
                    ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End Select
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintCells(g As Graphics, area As Rectangle, clip As Rectangle, fixedRows As Boolean, fixedCols As Boolean)
            If clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            Dim state = g.Save()
            g.SetClip(clip)
            ' Each cell is painted on its own, so cells are never merged here as C1FlexGrid does
            ' under AllowMerging.
            Dim r0 = If(fixedRows, 0, _rows.Fixed), r1 = If(fixedRows, _rows.Fixed, _rows.Count) - 1
            Dim c0 = If(fixedCols, 0, _cols.Fixed), c1 = If(fixedCols, _cols.Fixed, _cols.Count) - 1
            r1 = Math.Min(r1, _rows.Count - 1) : c1 = Math.Min(c1, _cols.Count - 1)
            Dim y = RowTop(Math.Max(0, r0))
            For r = r0 To r1
                If Not RowShown(r) Then Continue For
                Dim h = _rows(r).HeightDisplay
                If y >= clip.Bottom Then Exit For
                If y + h > clip.Top Then
                    Dim x = If(c0 < _cols.Count, ColLeft(c0), 0)
                    For c = c0 To c1
                        Dim w = ColW(c)
                        If w = 0 Then Continue For
                        If x >= clip.Right Then Exit For
                        If x + w > clip.Left Then PaintCell(g, r, c, New Rectangle(x, y, w, h))
                        x += w
                    Next
                End If
                y += h
            Next
            g.Restore(state)
        End Sub

        Private Function IsHighlighted(r As Integer, c As Integer) As Boolean
            If r < _rows.Fixed OrElse c < _cols.Fixed Then Return False
            If HighLight = HighLightEnum.Never Then Return False
            If HighLight = HighLightEnum.WithFocus AndAlso Not ContainsFocus Then Return False
            If _rows(r) Is _newRow Then Return False
            Select Case SelectionMode
                Case SelectionModeEnum.ListBox
                    Return _rows(r).Selected
                Case SelectionModeEnum.Row, SelectionModeEnum.RowRange
                    Return _row >= 0 AndAlso r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel)
                Case SelectionModeEnum.Column, SelectionModeEnum.ColumnRange
                    Return _col >= 0 AndAlso c >= Math.Min(_col, _colSel) AndAlso c <= Math.Max(_col, _colSel)
                Case Else
                    If _row < 0 OrElse _col < 0 Then Return False
                    If r = _row AndAlso c = _col AndAlso _rowSel = _row AndAlso _colSel = _col Then Return False
                    Return New CellRange(Me, _row, _col, _rowSel, _colSel).Contains(r, c)
            End Select
        End Function

        Private Sub PaintCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle)
            Dim st = GetCellStyleDisplay(r, c)
            Dim text = GetDataDisplay(r, c)
            Dim isNew = (_rows(r) Is _newRow)
            If isNew AndAlso c = Math.Max(_cols.Fixed, 0) AndAlso text = "" Then text = NewRowWatermark
            Dim ownE As New OwnerDrawCellEventArgs(r, c, g, rc, text, st)
            ownE.Image = GetCellImage(r, c)
            OnOwnerDrawCell(ownE)
            If ownE.Handled Then Return
            st = ownE.Style
            text = ownE.Text
            Dim back = st.BackColor, fore = st.ForeColor
            If IsHighlighted(r, c) Then
                back = _styles.Highlight.BackColor : fore = _styles.Highlight.ForeColor
            End If
            If isNew Then fore = _styles("NewRow").ForeColor
            If back.IsEmpty Then back = SystemColors.Window
            If fore.IsEmpty Then fore = SystemColors.WindowText
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            Dim fixedCell = (r < _rows.Fixed OrElse c < _cols.Fixed)
            ' Grid lines always take these two colours; the Border of the cell style, which
            ' C1FlexGrid draws with, is not read.
            Using p As New Pen(If(fixedCell, SystemColors.ControlDark, Color.FromArgb(220, 220, 220)))
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            Dim inner = Rectangle.FromLTRB(rc.Left + 2, rc.Top + 1, rc.Right - 3, rc.Bottom - 2)
            ' tree button of a subtotal row
            If _rows(r)._isNode AndAlso c = TreeCol() Then
                ' Only the plus/minus box is drawn; the connecting lines and other Tree.Style
                ' settings of C1FlexGrid are not.
                Dim ind = _rows(r)._level * _tree.Indent
                Dim box = New Rectangle(inner.Left + ind, inner.Top + (inner.Height - 9) \ 2, 9, 9)
                g.FillRectangle(Brushes.White, box)
                g.DrawRectangle(Pens.Gray, box)
                g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                If _rows(r).Node.Collapsed Then g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                inner = Rectangle.FromLTRB(box.Right + 3, inner.Top, inner.Right, inner.Bottom)
            End If
            ' check box of a Boolean cell
            If IsBoolCell(r, c) Then
                Dim v = GetData(r, c)
                Dim isOn = (TypeOf v Is Boolean AndAlso CBool(v))
                Dim box = New Rectangle(inner.Left + Math.Max(0, (inner.Width - 13) \ 2), inner.Top + (inner.Height - 13) \ 2, 13, 13)
                If Not isNew Then ControlPaint.DrawCheckBox(g, box, If(isOn, ButtonState.Checked Or ButtonState.Flat, ButtonState.Normal Or ButtonState.Flat))
                text = ""
            End If
            Dim img = ownE.Image
            If img IsNot Nothing Then
                Dim ih = Math.Min(img.Height, inner.Height), iw = If(img.Height = 0, 0, img.Width * ih \ img.Height)
                Dim ia = st.ImageAlign
                Dim ix = inner.Left
                If ia = ImageAlignEnum.CenterCenter OrElse ia = ImageAlignEnum.CenterTop OrElse ia = ImageAlignEnum.CenterBottom Then ix = inner.Left + (inner.Width - iw) \ 2
                If ia = ImageAlignEnum.RightCenter OrElse ia = ImageAlignEnum.RightTop OrElse ia = ImageAlignEnum.RightBottom Then ix = inner.Right - iw
                ' Scale stretches like Stretch here and images are always centred vertically;
                ' C1FlexGrid keeps the aspect ratio under Scale and honours Top and Bottom
                ' alignments.
                If ia = ImageAlignEnum.Stretch OrElse ia = ImageAlignEnum.Scale Then
                    g.DrawImage(img, inner)
                ElseIf ia <> ImageAlignEnum.Hide Then
                    g.DrawImage(img, New Rectangle(ix, inner.Top + (inner.Height - ih) \ 2, iw, ih))
                    If ix = inner.Left Then inner = Rectangle.FromLTRB(inner.Left + iw + 2, inner.Top, inner.Right, inner.Bottom)
                End If
            End If
            If text <> "" Then
                Dim flags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
                flags = flags Or If(st.WordWrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                Select Case AlignOf(st.TextAlign, GetData(r, c))
                    Case 0 : flags = flags Or TextFormatFlags.Left
                    Case 1 : flags = flags Or TextFormatFlags.HorizontalCenter
                    Case 2 : flags = flags Or TextFormatFlags.Right
                End Select
                Select Case st.TextAlign
                    Case TextAlignEnum.LeftTop, TextAlignEnum.CenterTop, TextAlignEnum.RightTop, TextAlignEnum.GeneralTop
                        flags = flags Or TextFormatFlags.Top
                    Case TextAlignEnum.LeftBottom, TextAlignEnum.CenterBottom, TextAlignEnum.RightBottom, TextAlignEnum.GeneralBottom
                        flags = flags Or TextFormatFlags.Bottom
                    Case Else
                        flags = flags Or TextFormatFlags.VerticalCenter
                End Select
                Dim f = If(st.Font, Font)
                ' Only Up is rotated; Down, which C1FlexGrid turns the other way, draws as normal
                ' text here.
                If st.TextDirection = TextDirectionEnum.Up Then
                    Dim s = g.Save()
                    g.TranslateTransform(inner.Left, inner.Bottom)
                    g.RotateTransform(-90)
                    TextRenderer.DrawText(g, text, f, New Rectangle(0, 0, inner.Height, inner.Width), fore, flags)
                    g.Restore(s)
                Else
                    TextRenderer.DrawText(g, text, f, inner, fore, flags)
                End If
            End If
            ' combo / ellipsis button
            If ShowButtons = ShowButtonsEnum.Always AndAlso Not fixedCell AndAlso Not String.IsNullOrEmpty(_cols(c).ComboList) Then
                ' Buttons are painted only under ShowButtons Always; C1FlexGrid also shows one on
                ' the cursor cell under WithFocus.
                Dim br = New Rectangle(rc.Right - 17, rc.Top + 1, 16, rc.Height - 3)
                ControlPaint.DrawButton(g, br, ButtonState.Flat)
                TextRenderer.DrawText(g, If(_cols(c).ComboList.StartsWith("..."), "…", "▾"), Font, br, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            ' Every FocusRect style other than None draws the same dotted rectangle here, where
            ' C1FlexGrid draws Light, Heavy, Solid, Raised and Inset differently.
            If r = _row AndAlso c = _col AndAlso FocusRect <> FocusRectEnum.None AndAlso Focused AndAlso Not fixedCell Then
                ControlPaint.DrawFocusRectangle(g, Rectangle.FromLTRB(rc.Left, rc.Top, rc.Right - 1, rc.Bottom - 1))
            End If
        End Sub

        ' 0 left, 1 centre, 2 right; General puts numbers right and the rest left
        Private Shared Function AlignOf(a As TextAlignEnum, v As Object) As Integer
            Select Case a
                Case TextAlignEnum.LeftTop, TextAlignEnum.LeftCenter, TextAlignEnum.LeftBottom : Return 0
                Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom : Return 1
                Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom : Return 2
            End Select
            If TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse
               TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return 2
            Return 0
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _redraw Then UpdateScrollBars()
            PlaceEditor()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            _styles.Normal.Font = Font
            LayoutChanged()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            UpdateScrollBars()
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _lastMouseDown = e
            Dim be As New BeforeMouseDownEventArgs(e)
            OnBeforeMouseDown(be)
            If be.Cancel Then Return
            If Not Focused AndAlso _editor Is Nothing Then Focus()
            Dim ht = HitTest(e.Location)
            _mouseRow = ht.Row : _mouseCol = ht.Column
            If e.Button = MouseButtons.Left Then
                Select Case ht.Type
                    Case HitTestTypeEnum.ColumnResize
                        _resizeCol = ht.Column : _resizeStartX = e.X : _resizeStartW = ColW(ht.Column)
                    Case HitTestTypeEnum.ColumnHeader
                        ' Only columns can be dragged; AllowDragging Rows, which C1FlexGrid
                        ' honours, has no effect here.
                        If AllowDragging = AllowDraggingEnum.Columns OrElse AllowDragging = AllowDraggingEnum.Both Then
                            If ht.Column >= _cols.Fixed Then _dragCol = ht.Column
                        End If
                        If _dragCol < 0 Then HeaderClicked(ht.Column)
                    Case HitTestTypeEnum.TreeNode
                        Dim n = _rows(ht.Row).Node
                        n.Collapsed = Not n.Collapsed
                        ClickCell(ht, e)
                    Case HitTestTypeEnum.Cell, HitTestTypeEnum.Checkbox, HitTestTypeEnum.RowHeader
                        ClickCell(ht, e)
                End Select
            ElseIf e.Button = MouseButtons.Right AndAlso ht.Row >= _rows.Fixed AndAlso ht.Column >= 0 Then
                ' a right click selects the row under the mouse unless it is already selected
                If Not Selection.ContainsRow(ht.Row) Then ClickCell(ht, e)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub ClickCell(ht As HitTestInfo, e As MouseEventArgs)
            Dim r = ht.Row, c = Math.Max(ht.Column, _cols.Fixed)
            If r < _rows.Fixed Then Return
            Dim wasCurrent = (r = _row AndAlso c = _col)
            Dim shift = (ModifierKeys And Keys.Shift) = Keys.Shift
            Dim ctrl = (ModifierKeys And Keys.Control) = Keys.Control
            If SelectionMode = SelectionModeEnum.ListBox Then
                ' the rows are marked only after BeforeSelChange, and not when its handler cancels
                Dim ok As Boolean
                If ctrl Then
                    ok = SelectCore(r, c, r, c, True, Sub() _rows(r).Selected = Not _rows(r).Selected)
                ElseIf shift AndAlso _row >= _rows.Fixed Then
                    Dim a = Math.Min(_row, r), b = Math.Max(_row, r)
                    ok = SelectCore(_row, c, r, c, True, Sub() MarkRows(a, b))
                Else
                    ok = SelectCore(r, c, r, c, True, Sub() MarkRows(r, r))
                End If
                Invalidate()
                If Not ok Then Return
            ElseIf shift AndAlso _row >= 0 AndAlso (SelectionMode = SelectionModeEnum.Default OrElse SelectionMode = SelectionModeEnum.CellRange OrElse SelectionMode = SelectionModeEnum.RowRange OrElse SelectionMode = SelectionModeEnum.ColumnRange) Then
                SelectCore(_row, _col, r, c, True)
            ElseIf Not SelectCore(r, c, r, c, True) Then
                Return
            End If
            If ht.Column < _cols.Fixed OrElse e.Button <> MouseButtons.Left Then Return
            If ht.Type = HitTestTypeEnum.Checkbox Then
                If CanEdit(r, c) Then ToggleCheck(r, c)
            ElseIf ShowButtons = ShowButtonsEnum.Always AndAlso Not String.IsNullOrEmpty(_cols(c).ComboList) AndAlso ht.Point.X >= ColLeft(c) + ColW(c) - 17 Then
                If _cols(c).ComboList.StartsWith("...") Then
                    OnCellButtonClick(New RowColEventArgs(r, c))
                Else
                    StartEditing(r, c)
                End If
            ElseIf wasCurrent AndAlso Not shift AndAlso Not ctrl AndAlso e.Clicks = 1 Then
                ' the press of a double click leaves the editor to OnDoubleClick, after BeforeDoubleClick
                StartEditing(r, c)
            End If
        End Sub

        Private Sub HeaderClicked(col As Integer)
            If AllowSorting = AllowSortingEnum.None OrElse col < 0 OrElse Not _cols(col).AllowSorting Then Return
            If _rows.Count <= _rows.Fixed Then Return
            Dim order = If(_cols(col)._sort = SortFlags.Ascending, SortFlags.Descending, SortFlags.Ascending)
            Dim e As New SortColEventArgs(col, order)
            OnBeforeSort(e)
            If e.Cancel Then Return
            If Not e.Handled Then Sort(order, col)
            OnAfterSort(New SortColEventArgs(col, order))
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim ht = HitTest(e.Location)
            _mouseRow = ht.Row : _mouseCol = ht.Column
            If _resizeCol >= 0 Then
                _cols(_resizeCol).Width = Math.Max(4, _resizeStartW + e.X - _resizeStartX)
            Else
                Cursor = If(ht.Type = HitTestTypeEnum.ColumnResize, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _resizeCol >= 0 Then
                _resizeCol = -1
            ElseIf _dragCol >= 0 Then
                Dim ht = HitTest(e.Location)
                Dim from = _dragCol
                _dragCol = -1
                If ht.Column = from OrElse ht.Column < 0 Then
                    HeaderClicked(from)
                ElseIf ht.Column >= _cols.Fixed Then
                    Dim be As New DragRowColEventArgs(-1, from, ht.Column)
                    OnBeforeDragColumn(be)
                    If Not be.Cancel Then
                        _cols.Move(from, ht.Column)
                        OnAfterDragColumn(New DragRowColEventArgs(-1, from, ht.Column))
                    End If
                End If
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _mouseRow = -1 : _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            Dim me2 = If(_lastMouseDown, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Dim be As New BeforeMouseDownEventArgs(New MouseEventArgs(me2.Button, 2, me2.X, me2.Y, 0))
            OnBeforeDoubleClick(be)
            If be.Cancel Then Return
            MyBase.OnDoubleClick(e)
            Dim ht = HitTest(me2.Location)
            If ht.Type = HitTestTypeEnum.ColumnResize Then
                AutoSizeCol(ht.Column)
            ElseIf ht.Type = HitTestTypeEnum.Cell AndAlso _editor Is Nothing AndAlso ht.Row = _row Then
                StartEditing(ht.Row, ht.Column)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _editor IsNot Nothing Then Return
            SetScroll(_scrollX, _scrollY - e.Delta \ 120 * 3 * _rows.DefaultSize)
        End Sub
#End Region

#Region "Keyboard"
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
                Case Keys.Enter
                    Return KeyActionEnter <> KeyActionEnum.None
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None AndAlso (keyData And (Keys.Control Or Keys.Alt)) = Keys.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim shift = e.Shift
            Dim r = If(_row < _rows.Fixed, _rows.Fixed - 1, _row), c = Math.Max(_col, _cols.Fixed)
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(PrevRow(If(shift, _rowSel, r)), c, shift) : e.Handled = True
                Case Keys.Down : MoveCursor(NextRow(If(shift, _rowSel, r)), c, shift) : e.Handled = True
                Case Keys.Left : MoveCursor(r, PrevCol(If(shift, _colSel, c)), shift) : e.Handled = True
                Case Keys.Right : MoveCursor(r, NextCol(If(shift, _colSel, c)), shift) : e.Handled = True
                Case Keys.Home : MoveCursor(If(e.Control, NextRow(_rows.Fixed - 1), r), NextCol(_cols.Fixed - 1), shift) : e.Handled = True
                Case Keys.End : MoveCursor(If(e.Control, LastShownRow(), r), PrevCol(_cols.Count), shift) : e.Handled = True
                Case Keys.PageDown
                    Dim n = r
                    For i = 1 To Math.Max(1, (CellArea.Height - FixedHeight()) \ Math.Max(1, _rows.DefaultSize) - 1)
                        n = NextRow(n)
                    Next
                    MoveCursor(n, c, shift) : e.Handled = True
                Case Keys.PageUp
                    Dim n = r
                    For i = 1 To Math.Max(1, (CellArea.Height - FixedHeight()) \ Math.Max(1, _rows.DefaultSize) - 1)
                        n = PrevRow(n)
                    Next
                    MoveCursor(n, c, shift) : e.Handled = True
                Case Keys.Enter
                    If KeyActionEnter <> KeyActionEnum.None Then KeyAction(KeyActionEnter, shift) : e.Handled = True
                Case Keys.Tab
                    If KeyActionTab <> KeyActionEnum.None Then KeyAction(KeyActionTab, shift) : e.Handled = True
                Case Keys.F2
                    If _row >= _rows.Fixed AndAlso _col >= _cols.Fixed Then StartEditing(_row, _col) : e.Handled = True
                Case Keys.Space
                    If _row >= _rows.Fixed AndAlso _col >= _cols.Fixed AndAlso IsBoolCell(_row, _col) AndAlso CanEdit(_row, _col) Then ToggleCheck(_row, _col) : e.Handled = True
                ' Only copy and paste with Ctrl+V are handled; C1FlexGrid with AutoClipboard also
                ' cuts with Ctrl+X or Shift+Delete and pastes with Shift+Insert.
                Case Keys.C, Keys.Insert
                    If e.Control AndAlso AutoClipboard Then
                        Dim t = Selection.Clip
                        If t <> "" Then Clipboard.SetText(t)
                        e.Handled = True
                    End If
                Case Keys.V
                    If e.Control AndAlso AutoClipboard AndAlso Clipboard.ContainsText AndAlso _row >= _rows.Fixed Then
                        Dim rg = Selection
                        If rg.IsSingleCell Then rg = GetCellRange(_row, _col, _rows.Count - 1, _cols.Count - 1)
                        rg.Clip = Clipboard.GetText
                        e.Handled = True
                    End If
                Case Keys.Delete
                    If AllowDelete AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso _row >= _rows.Fixed AndAlso _rows(_row) IsNot _newRow Then
                        _rows.Remove(_row) : e.Handled = True
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editor IsNot Nothing Then Return
            If Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c AndAlso IsBoolCell(_row, _col) Then Return
            If _row >= _rows.Fixed AndAlso _col >= _cols.Fixed Then
                If StartEditing(_row, _col) AndAlso TypeOf _editor Is TextBox Then
                    Dim tb = CType(_editor, TextBox)
                    tb.Text = e.KeyChar.ToString
                    tb.SelectionStart = tb.TextLength
                End If
                e.Handled = True
            End If
        End Sub

        Private Sub KeyAction(action As KeyActionEnum, back As Boolean)
            Dim r = _row, c = _col
            If r < _rows.Fixed Then Return
            If action = KeyActionEnum.MoveDown Then
                MoveCursor(If(back, PrevRow(r), NextRow(r)), c, False)
            Else
                If back Then
                    Dim pc = PrevCol(c)
                    If pc = c Then
                        Dim pr = PrevRow(r)
                        If pr <> r Then MoveCursor(pr, PrevCol(_cols.Count), False)
                    Else
                        MoveCursor(r, pc, False)
                    End If
                Else
                    Dim nc = NextCol(c)
                    If nc = c Then
                        Dim nr = NextRow(r)
                        If nr <> r Then
                            MoveCursor(nr, NextCol(_cols.Fixed - 1), False)
                        ElseIf action = KeyActionEnum.MoveAcrossOut Then
                            Parent?.SelectNextControl(Me, True, True, True, True)
                        End If
                    Else
                        MoveCursor(r, nc, False)
                    End If
                End If
            End If
        End Sub

        Private Sub MoveCursor(r As Integer, c As Integer, extend As Boolean)
            If r < _rows.Fixed OrElse r >= _rows.Count Then Return
            If extend AndAlso SelectionMode <> SelectionModeEnum.Cell AndAlso SelectionMode <> SelectionModeEnum.Row Then
                SelectCore(_row, _col, r, c, False)
            Else
                SelectCore(r, c, r, c, True, If(SelectionMode = SelectionModeEnum.ListBox, Sub() MarkRows(r, r), Nothing))
            End If
            ShowCell(r, c)
        End Sub

        ' list-box mode: the rows a to b are the marked ones
        Private Sub MarkRows(a As Integer, b As Integer)
            For Each x In _rows._list
                x.Selected = (x._index >= a AndAlso x._index <= b)
            Next
        End Sub

        Private Function NextRow(r As Integer) As Integer
            For i = Math.Max(r + 1, _rows.Fixed) To _rows.Count - 1
                If RowShown(i) Then Return i
            Next
            Return Math.Max(r, _rows.Fixed)
        End Function

        Private Function PrevRow(r As Integer) As Integer
            For i = r - 1 To _rows.Fixed Step -1
                If RowShown(i) Then Return i
            Next
            Return r
        End Function

        Private Function LastShownRow() As Integer
            For i = _rows.Count - 1 To _rows.Fixed Step -1
                If RowShown(i) Then Return i
            Next
            Return -1
        End Function

        Private Function NextCol(c As Integer) As Integer
            For i = Math.Max(c + 1, _cols.Fixed) To _cols.Count - 1
                If _cols(i).Visible Then Return i
            Next
            Return Math.Max(c, _cols.Fixed)
        End Function

        Private Function PrevCol(c As Integer) As Integer
            For i = Math.Min(c, _cols.Count) - 1 To _cols.Fixed Step -1
                If _cols(i).Visible Then Return i
            Next
            Return Math.Min(c, _cols.Count - 1)
        End Function
#End Region

#Region "Editing"
        ''' <summary>The control that edits the current cell (Nothing when no cell is edited).</summary>
        <Browsable(False)>
        Public Property Editor As Control
            Get
                Return _editor
            End Get
            Set(value As Control)
                _editor = value
            End Set
        End Property

        Private Function CanEdit(r As Integer, c As Integer) As Boolean
            If Not AllowEditing OrElse r < _rows.Fixed OrElse c < _cols.Fixed OrElse r >= _rows.Count OrElse c >= _cols.Count Then Return False
            Return _cols(c).AllowEditing AndAlso _rows(r).AllowEditing AndAlso Not _rows(r)._isNode
        End Function

        Private Sub ToggleCheck(r As Integer, c As Integer)
            Dim e As New RowColEventArgs(r, c)
            OnBeforeEdit(e)
            If e.Cancel Then Return
            Dim v = GetData(r, c)
            Dim newV = Not (TypeOf v Is Boolean AndAlso CBool(v))
            r = MaterializeNewRow(r)
            SetData(r, c, newV)
            OnCellChanged(New RowColEventArgs(r, c))
            OnAfterEdit(New RowColEventArgs(r, c))
        End Sub

        ' turns the template row of AllowAddNew into a real row before it takes data
        Private Function MaterializeNewRow(r As Integer) As Integer
            If _newRow Is Nothing OrElse _rows(r) IsNot _newRow Then Return r
            Dim row = _newRow
            If IsBound Then
                _newRow = Nothing
                AddBoundItem()
                _newRow = New Row
                _newRow._grid = Me
                If Not _rows._list.Contains(_newRow) Then _rows._list.Add(_newRow)
                _rows.Renumber()
                r = _rows.Count - 2
            Else
                _newRow = New Row
                _newRow._grid = Me
                _newRow._index = _rows._list.Count
                _rows._list.Add(_newRow)
                r = row._index
            End If
            RowsChanged()
            _row = r : _rowSel = r
            OnAfterAddRow(New RowColEventArgs(r, _col))
            Return r
        End Function

        Public Function StartEditing() As Boolean
            Return StartEditing(_row, _col)
        End Function

        ''' <summary>Opens the editor on a cell as if the key had been typed into it.</summary>
        Public Function StartEditing(row As Integer, col As Integer, key As Char) As Boolean
            If Not StartEditing(row, col) Then Return False
            If _editor IsNot Nothing AndAlso Not TypeOf _editor Is DateTimePicker Then
                _editor.Text = key.ToString
                If TypeOf _editor Is TextBoxBase Then CType(_editor, TextBoxBase).SelectionStart = _editor.Text.Length
            End If
            Return True
        End Function

        ''' <summary>Opens the editor on a cell: BeforeEdit, StartEdit, SetupEditor, then the editor shows.</summary>
        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            If _editor IsNot Nothing Then
                If row = _editRow AndAlso col = _editCol Then Return True
                If Not FinishEditing(False) Then Return False
            End If
            If Not CanEdit(row, col) Then Return False
            If row <> _row OrElse col <> _col Then
                If Not SelectCore(row, col, row, col, False) Then Return False
            End If
            Dim e As New RowColEventArgs(row, col)
            OnBeforeEdit(e)
            If e.Cancel Then Return False
            If IsBoolCell(row, col) Then ToggleCheck(row, col) : Return True
            e = New RowColEventArgs(row, col)
            OnStartEdit(e)
            If e.Cancel Then Return False
            Dim c = _cols(col)
            Dim value = GetData(row, col)
            Dim ed As Control
            Dim list = If(c.ComboList, GetCellStyleDisplay(row, col).ComboList)
            If c.Editor IsNot Nothing Then
                ed = c.Editor
                If TypeOf ed Is IC1EmbeddedEditor Then
                    CType(ed, IC1EmbeddedEditor).C1EditorInitialize(value, New Hashtable)
                Else
                    ed.Text = FormatValue(value, c, c.Format)
                End If
            ElseIf c.DataMap IsNot Nothing Then
                Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                For Each k In c.DataMap.Keys
                    cb.Items.Add(New MapItem(k, c.DataMap(k)))
                Next
                For Each it As MapItem In cb.Items
                    If Equals(it.Key, value) OrElse (value IsNot Nothing AndAlso it.Key IsNot Nothing AndAlso it.Key.ToString = value.ToString) Then cb.SelectedItem = it
                Next
                ed = cb
            ElseIf Not String.IsNullOrEmpty(list) AndAlso Not list.StartsWith("...") AndAlso Not list.StartsWith("|...") Then
                Dim editable = list.StartsWith("|")
                Dim cb As New ComboBox With {.DropDownStyle = If(editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)}
                For Each s In list.TrimStart("|"c).Split("|"c)
                    cb.Items.Add(s)
                Next
                Dim txt = FormatValue(value, c, c.Format)
                If editable Then cb.Text = txt Else cb.SelectedItem = If(cb.Items.Contains(txt), txt, Nothing)
                ed = cb
            ElseIf c.DataType Is GetType(Date) OrElse c.DataType Is GetType(DateTime?) Then
                Dim dp As New DateTimePicker With {.ShowCheckBox = True}
                If Not String.IsNullOrEmpty(c.Format) Then
                    dp.Format = DateTimePickerFormat.Custom
                    dp.CustomFormat = If(c.Format.Length = 1, ExpandDateFormat(c.Format), c.Format)
                    If c.Format = "t" OrElse c.Format = "T" Then dp.ShowUpDown = True
                Else
                    dp.Format = DateTimePickerFormat.Short
                End If
                If TypeOf value Is Date Then dp.Value = CDate(value) : dp.Checked = True Else dp.Checked = False
                ed = dp
            Else
                Dim tb As New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Text = EditText(value, c)}
                If GetCellStyleDisplay(row, col).WordWrap Then tb.Multiline = True : tb.WordWrap = True
                ed = tb
            End If
            _editRow = row : _editCol = col
            _editor = ed
            Dim st = GetCellStyleDisplay(row, col)
            If st.Font IsNot Nothing Then ed.Font = st.Font
            If Not ed.Parent Is Me Then Controls.Add(ed)
            ed.Visible = False
            OnSetupEditor(New RowColEventArgs(row, col))
            If _editor Is Nothing Then Return False
            AddHandler ed.KeyDown, AddressOf EditorKeyDown
            AddHandler ed.KeyPress, AddressOf EditorKeyPress
            AddHandler ed.Leave, AddressOf EditorLeave
            AddHandler ed.TextChanged, AddressOf EditorTextChanged
            If Not String.IsNullOrEmpty(list) AndAlso list.EndsWith("...") Then
                _editButton = New EditButton With {.Text = "…", .FlatStyle = FlatStyle.System, .TabStop = False}
                AddHandler _editButton.Click, AddressOf EditButtonClick
                Controls.Add(_editButton)
            End If
            ShowCell(row, col)
            PlaceEditor()
            ed.Visible = True
            ed.BringToFront()
            ed.Focus()
            If TypeOf ed Is TextBox Then CType(ed, TextBox).SelectAll()
            Return True
        End Function

        Private Shared Function ExpandDateFormat(f As String) As String
            Dim dtf = CultureInfo.CurrentCulture.DateTimeFormat
            Select Case f
                Case "t" : Return dtf.ShortTimePattern
                Case "T" : Return dtf.LongTimePattern
                Case "d" : Return dtf.ShortDatePattern
                Case "D" : Return dtf.LongDatePattern
                Case "g" : Return dtf.ShortDatePattern & " " & dtf.ShortTimePattern
                Case Else : Return dtf.ShortDatePattern & " " & dtf.LongTimePattern
            End Select
        End Function

        Private Function EditText(value As Object, c As Column) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            ' numbers are edited without group separators so that the text reads back
            If TypeOf value Is Double OrElse TypeOf value Is Decimal OrElse TypeOf value Is Single Then Return Convert.ToString(value, CultureInfo.CurrentCulture)
            Return FormatValue(value, c, c.Format)
        End Function

        Private Class MapItem
            Public ReadOnly Key As Object
            Public ReadOnly Text As Object
            Public Sub New(k As Object, t As Object)
                Key = k : Text = t
            End Sub
            Public Overrides Function ToString() As String
                Return If(Text Is Nothing, "", Text.ToString)
            End Function
        End Class

        Private Sub PlaceEditor()
            If _editor Is Nothing OrElse _editRow < 0 OrElse _editRow >= _rows.Count OrElse _editCol >= _cols.Count Then Return
            Dim rc = GetCellRect(_editRow, _editCol)
            rc = Rectangle.FromLTRB(rc.Left, rc.Top, rc.Right - 1, rc.Bottom - 1)
            If _editButton IsNot Nothing Then
                _editButton.SetBounds(rc.Right - 18, rc.Top, 18, rc.Height)
                rc.Width -= 18
            End If
            If TypeOf _editor Is IC1EmbeddedEditor Then
                CType(_editor, IC1EmbeddedEditor).C1EditorUpdateBounds(rc)
            ElseIf TypeOf _editor Is TextBox AndAlso Not CType(_editor, TextBox).Multiline Then
                _editor.SetBounds(rc.Left + 2, rc.Top + Math.Max(0, (rc.Height - _editor.Height) \ 2), rc.Width - 2, _editor.Height)
            Else
                _editor.SetBounds(rc.Left, rc.Top, rc.Width, Math.Max(rc.Height, _editor.Height))
            End If
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            OnChangeEdit(EventArgs.Empty)
        End Sub

        Private Sub EditorKeyPress(sender As Object, e As KeyPressEventArgs)
            Dim ke As New KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar)
            OnKeyPressEdit(ke)
            If ke.Handled Then e.Handled = True
            If e.KeyChar = vbCr OrElse e.KeyChar = vbTab OrElse e.KeyChar = ChrW(27) Then e.Handled = True
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Dim ke As New KeyEditEventArgs(_editRow, _editCol, e)
            OnKeyDownEdit(ke)
            If ke.Handled Then e.Handled = True : Return
            If TypeOf _editor Is IC1EmbeddedEditor AndAlso Not CType(_editor, IC1EmbeddedEditor).C1EditorKeyDownFinishEdit(e) AndAlso e.KeyCode <> Keys.Escape Then Return
            Dim dropped = TypeOf _editor Is ComboBox AndAlso CType(_editor, ComboBox).DroppedDown
            Select Case e.KeyCode
                Case Keys.Escape
                    e.Handled = True : e.SuppressKeyPress = True
                    FinishEditing(True)
                    Focus()
                Case Keys.Enter
                    If dropped Then Return
                    If TypeOf _editor Is TextBox AndAlso CType(_editor, TextBox).Multiline AndAlso e.Shift Then Return
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing(False) Then
                        Focus()
                        If KeyActionEnter <> KeyActionEnum.None Then KeyAction(KeyActionEnter, False)
                    End If
                Case Keys.Tab
                    e.Handled = True : e.SuppressKeyPress = True
                    If FinishEditing(False) Then
                        Focus()
                        KeyAction(If(KeyActionTab = KeyActionEnum.None, KeyActionEnum.MoveAcross, KeyActionTab), e.Shift)
                    End If
                Case Keys.Up, Keys.Down
                    If TypeOf _editor Is TextBox AndAlso Not CType(_editor, TextBox).Multiline Then
                        e.Handled = True
                        Dim down = (e.KeyCode = Keys.Down)
                        If FinishEditing(False) Then
                            Focus()
                            MoveCursor(If(down, NextRow(_row), PrevRow(_row)), _col, False)
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>The "…" beside the editor: the edit ends (its value into the cell), then CellButtonClick, so what the handler sets stays.</summary>
        Private Sub EditButtonClick(sender As Object, e As EventArgs)
            Dim r = _editRow, c = _editCol
            If FinishEditing(False) Then OnCellButtonClick(New RowColEventArgs(r, c))
        End Sub

        ''' <summary>The "…" button takes no focus, so pressing it leaves the editor open until its click.</summary>
        Private Class EditButton
            Inherits Button
            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
            End Sub
        End Class

        Private Sub EditorLeave(sender As Object, e As EventArgs)
            If _editor IsNot Nothing AndAlso Not _finishing Then FinishEditing(False)
        End Sub

        Private Function EditorValue() As Object
            Dim ed = _editor
            If TypeOf ed Is IC1EmbeddedEditor Then Return CType(ed, IC1EmbeddedEditor).C1EditorGetValue()
            If TypeOf ed Is DateTimePicker Then
                Dim dp = CType(ed, DateTimePicker)
                If dp.ShowCheckBox AndAlso Not dp.Checked Then Return Nothing
                Return dp.Value
            End If
            If TypeOf ed Is ComboBox AndAlso TypeOf CType(ed, ComboBox).SelectedItem Is MapItem Then Return CType(CType(ed, ComboBox).SelectedItem, MapItem).Key
            If TypeOf ed Is CheckBox Then Return CType(ed, CheckBox).Checked
            If TypeOf ed Is NumericUpDown Then Return CType(ed, NumericUpDown).Value
            Return ed.Text
        End Function

        ''' <summary>Ends editing: ValidateEdit, the value into the cell, AfterEdit (cancel drops the change).</summary>
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If _editor Is Nothing OrElse _finishing Then Return True
            _finishing = True
            Try
                Dim r = _editRow, c = _editCol
                If Not cancel Then
                    Dim ve As New ValidateEditEventArgs(r, c)
                    OnValidateEdit(ve)
                    If ve.Cancel Then
                        If _editor IsNot Nothing AndAlso _editor.CanFocus Then _editor.Focus()
                        Return False
                    End If
                    If TypeOf _editor Is IC1EmbeddedEditor AndAlso Not CType(_editor, IC1EmbeddedEditor).C1EditorValueIsValid() Then
                        cancel = True
                    End If
                End If
                Dim newValue = If(cancel OrElse _editor Is Nothing, Nothing, EditorValue())
                CloseEditor()
                If Not cancel AndAlso r >= 0 AndAlso r < _rows.Count AndAlso c < _cols.Count Then
                    Dim old = GetData(r, c)
                    Dim col = _cols(c)
                    Dim typed As Object = newValue
                    If col.DataType IsNot Nothing AndAlso newValue IsNot Nothing Then
                        If Not TryConvert(newValue, col.DataType, typed) Then Return True ' text that does not fit the column type is dropped
                    End If
                    Dim changed = Not Equals(If(old, ""), If(typed, "")) AndAlso Not (old IsNot Nothing AndAlso typed IsNot Nothing AndAlso old.ToString = typed.ToString AndAlso old.GetType Is typed.GetType)
                    If _rows(r) Is _newRow Then
                        If typed Is Nothing OrElse typed.ToString = "" Then Return True
                        r = MaterializeNewRow(r)
                    End If
                    SetData(r, c, typed, False)
                    If changed Then OnCellChanged(New RowColEventArgs(r, c))
                    OnAfterEdit(New RowColEventArgs(r, c))
                End If
                Return True
            Finally
                _finishing = False
            End Try
        End Function

        Private Sub CloseEditor()
            Dim ed = _editor
            If ed Is Nothing Then Return
            RemoveHandler ed.KeyDown, AddressOf EditorKeyDown
            RemoveHandler ed.KeyPress, AddressOf EditorKeyPress
            RemoveHandler ed.Leave, AddressOf EditorLeave
            RemoveHandler ed.TextChanged, AddressOf EditorTextChanged
            Dim own = (_editCol < 0 OrElse _editCol >= _cols.Count OrElse _cols(_editCol).Editor IsNot ed)
            _editor = Nothing
            _editRow = -1 : _editCol = -1
            Dim hadFocus = ed.ContainsFocus
            ed.Visible = False
            If own Then
                Controls.Remove(ed)
                ed.Dispose()
            End If
            If _editButton IsNot Nothing Then
                ' the button may be inside its own click (EditButtonClick): it goes once that has returned
                Dim btn = _editButton
                _editButton = Nothing
                btn.Visible = False
                Dim weg As MethodInvoker = Sub()
                                               Controls.Remove(btn)
                                               btn.Dispose()
                                           End Sub
                If IsHandleCreated Then BeginInvoke(weg) Else weg()
            End If
            If hadFocus Then Focus()
            Invalidate()
        End Sub
#End Region
    End Class

    <Flags()>
    Public Enum AutoSizeFlags
        None = 0
        IgnoreHidden = 1
        SameSize = 2
    End Enum
End Namespace
